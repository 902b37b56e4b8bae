' Stands in for the classic flex grid component: C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, its
' base C1.Win.C1FlexGrid.C1FlexGridBase, RowColEventArgs and the setting enums that Storm's code and
' designer files use. An unbound grid of text cells addressed through a current cell (Row, Col,
' Text), with fixed header rows and columns, merged captions, column alignment, bold cells, editing
' in a text box or drop-down list, export to comma- or tab-separated text and printing through the
' VB6 printer stand-in. Drawing and editing come from StubGrids.CellGrid (C1GridCore.vb).

Imports System.IO
Imports System.Text
Imports C1.Win.C1FlexGrid.Classic

Namespace C1.Win.C1FlexGrid

    Public Enum FileFormatEnum
        TextComma
        TextTab
    End Enum

    <Flags>
    Public Enum FileFlags
        None = 0
        IncludeFixedCells = 1
    End Enum

    Public Enum TreeStyleFlags
        None
    End Enum

    Public Enum FocusRectEnum
        None
        Light
        Solid
    End Enum

    Public Enum HighLightEnum
        Always
        Never
    End Enum

    Public Enum AllowFreezingEnum
        None
        Columns
    End Enum

    Public Enum VisualStyle
        Custom
    End Enum

    ''' <summary>Which cell an edit event is about; Cancel (BeforeEdit) stops the edit.</summary>
    Public Class RowColEventArgs
        Inherits EventArgs

        Public Sub New(row As Integer, col As Integer)
            Me.Row = row
            Me.Col = col
        End Sub

        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Col As Integer
        Public Property Cancel As Boolean
    End Class

    ''' <summary>The tree outline settings that the designer writes (no outline is drawn).</summary>
    Public Class GridTree
        Public Property Column As Integer
        Public Property LineColor As Color
        Public Property Style As TreeStyleFlags
    End Class

    ''' <summary>
    ''' The cell store, current cell and file export. The classic grid below adds its property set.
    ''' The code also calls the setters set_RowHeight, set_ColAlignment and set_FixedAlignment by
    ''' name. VB can't declare a property X and a method set_X in one class, and doesn't let code
    ''' call a property's own set_X, so these are plain methods here and the indexed properties of
    ''' the same names (in C1FlexGridClassic) store through them.
    ''' </summary>
    Public MustInherit Class C1FlexGridBase
        Inherits StubGrids.CellGrid

        Protected Class FlexCell
            Public Text As String = ""
            Public Bold As Boolean
        End Class

        Protected Class FlexRow
            Public Height As Integer = -1
            Public Merge As Boolean
            Public ReadOnly Cells As New List(Of FlexCell)
        End Class

        Protected Class FlexCol
            Public Width As Integer = -1
            Public Align As AlignmentSettings = AlignmentSettings.flexAlignGeneral
            Public FixedAlign As AlignmentSettings = AlignmentSettings.flexAlignGeneral
            Public Merge As Boolean
        End Class

        Protected ReadOnly RowList As New List(Of FlexRow)
        Protected ReadOnly ColList As New List(Of FlexCol)
        Protected FixedRowsValue As Integer = 1
        Protected FixedColsValue As Integer = 1
        Protected Const DefaultColWidth As Integer = 64

        Public Sub New()
            SetSize(2, 2)
        End Sub

        ''' <summary>Grows or shrinks the cell store to rows x cols, keeping what still fits.</summary>
        Protected Sub SetSize(rows As Integer, cols As Integer)
            rows = Math.Max(0, rows)
            cols = Math.Max(0, cols)
            Do While ColList.Count < cols
                ColList.Add(New FlexCol())
            Loop
            If ColList.Count > cols Then ColList.RemoveRange(cols, ColList.Count - cols)
            Do While RowList.Count < rows
                RowList.Add(New FlexRow())
            Loop
            If RowList.Count > rows Then RowList.RemoveRange(rows, RowList.Count - rows)
            For Each fr As FlexRow In RowList
                Do While fr.Cells.Count < cols
                    fr.Cells.Add(New FlexCell())
                Loop
                If fr.Cells.Count > cols Then fr.Cells.RemoveRange(cols, fr.Cells.Count - cols)
            Next
            ClampPosition()
            Changed()
        End Sub

        Protected Function Cell(r As Integer, c As Integer) As FlexCell
            Return RowList(r).Cells(c)
        End Function

        Protected Overrides ReadOnly Property RowCount As Integer
            Get
                Return RowList.Count
            End Get
        End Property

        Protected Overrides ReadOnly Property ColCount As Integer
            Get
                Return ColList.Count
            End Get
        End Property

        Protected Overrides ReadOnly Property FixedRowCount As Integer
            Get
                Return FixedRowsValue
            End Get
        End Property

        Protected Overrides ReadOnly Property FixedColCount As Integer
            Get
                Return FixedColsValue
            End Get
        End Property

        Protected Overrides Function RowPixels(r As Integer) As Integer
            Dim h As Integer = RowList(r).Height
            Return If(h < 0, DefaultRowHeight, h)
        End Function

        Protected Overrides Function ColPixels(c As Integer) As Integer
            Dim w As Integer = ColList(c).Width
            Return If(w < 0, DefaultColWidth, w)
        End Function

        Protected Overrides Function CellText(r As Integer, c As Integer) As String
            Return Cell(r, c).Text
        End Function

        Private Sub CheckCell(r As Integer, c As Integer)
            If r < 0 OrElse r >= RowCount Then Throw New ArgumentOutOfRangeException("Row", r, "Invalid row.")
            If c < 0 OrElse c >= ColCount Then Throw New ArgumentOutOfRangeException("Col", c, "Invalid column.")
        End Sub

        ''' <summary>Row of the current cell.</summary>
        Public Property Row As Integer
            Get
                Return CurRow
            End Get
            Set(value As Integer)
                CheckCell(value, 0)
                MoveTo(value, CurCol, False)
            End Set
        End Property

        ''' <summary>Column of the current cell.</summary>
        Public Property Col As Integer
            Get
                Return CurCol
            End Get
            Set(value As Integer)
                CheckCell(0, value)
                MoveTo(CurRow, value, False)
            End Set
        End Property

        Public Sub set_RowHeight(row As Integer, height As Integer)
            CheckCell(row, 0)
            RowList(row).Height = height
            Changed()
        End Sub

        Public Sub set_ColAlignment(col As Integer, align As AlignmentSettings)
            CheckCell(0, col)
            ColList(col).Align = align
            Repaint()
        End Sub

        Public Sub set_FixedAlignment(col As Integer, align As AlignmentSettings)
            CheckCell(0, col)
            ColList(col).FixedAlign = align
            Repaint()
        End Sub

        ''' <summary>
        ''' Writes the cells to a text file, one line per row, separated by commas (fields holding a
        ''' comma, quote or line break are quoted) or tabs. Fixed rows and columns are written only
        ''' with IncludeFixedCells.
        ''' </summary>
        Public Sub SaveGrid(fileName As String, format As FileFormatEnum, flags As FileFlags)
            Dim withFixed As Boolean = (flags And FileFlags.IncludeFixedCells) <> 0
            Dim sep As String = If(format = FileFormatEnum.TextTab, vbTab, ",")
            Dim sb As New StringBuilder()
            For r As Integer = If(withFixed, 0, Math.Min(FixedRowsValue, RowCount)) To RowCount - 1
                Dim fields As New List(Of String)
                For c As Integer = If(withFixed, 0, Math.Min(FixedColsValue, ColCount)) To ColCount - 1
                    Dim t As String = Cell(r, c).Text
                    If format = FileFormatEnum.TextComma AndAlso (t.Contains(",") OrElse t.Contains("""") OrElse t.Contains(vbCr) OrElse t.Contains(vbLf)) Then
                        t = """" & t.Replace("""", """""") & """"
                    End If
                    fields.Add(t)
                Next
                sb.Append(String.Join(sep, fields)).Append(vbCrLf)
            Next
            File.WriteAllText(fileName, sb.ToString())
        End Sub
    End Class

End Namespace

Namespace C1.Win.C1FlexGrid.Classic

    Public Enum AlignmentSettings
        flexAlignLeftCenter = 1
        flexAlignLeftBottom = 2
        flexAlignCenterCenter = 4
        ''' <summary>The default: text to the left, numbers to the right.</summary>
        flexAlignGeneral = 9
    End Enum

    Public Enum MergeSettings
        flexMergeNever = 0
        flexMergeFree = 1
        flexMergeRestrictRows = 2
        flexMergeRestrictColumns = 3
        flexMergeFixedOnly = 5
        flexMergeSpill = 6
        FixedOnly = 5
    End Enum

    Public Enum RedrawSettings
        flexRDNone = 0
        flexRDDirect = 1
        [False] = 0
        [True] = 1
    End Enum

    Public Enum EditableSettings
        flexEDNone = 0
        flexEDKbd = 1
        flexEDKbdMouse = 2
    End Enum

    Public Enum SelModeSettings
        flexSelectionFree = 0
        flexSelectionByRow = 1
        ByColumn = 2
    End Enum

    Public Enum TabBehaviorSettings
        flexTabControls = 0
        flexTabCells = 1
    End Enum

    Public Enum AutoSizeSettings
        flexAutoSizeColWidth = 0
    End Enum

    Public Enum ExplorerBarSettings
        flexExNone = 0
        None = 0
        Move = 1
    End Enum

    Public Enum OutlineBarSettings
        flexOutlineBarNone = 0
        None = 0
    End Enum

    Public Enum AllowUserResizeSettings
        flexResizeNone = 0
        None = 0
    End Enum

    ''' <summary>The classic grid: the VB6-style property set over C1FlexGridBase.</summary>
    Public Class C1FlexGridClassic
        Inherits C1FlexGridBase

        Private MergeValue As MergeSettings = MergeSettings.flexMergeNever
        Private EditableValue As EditableSettings = EditableSettings.flexEDNone
        Private FrozenColsValue As Integer
        Private ReadOnly WidthCache As New Dictionary(Of String, Integer)

        Public Event BeforeEdit As EventHandler(Of RowColEventArgs)
        Public Event AfterEdit As EventHandler(Of RowColEventArgs)
        Public Event EnterCell As EventHandler

        ' ---- cells ----
        ''' <summary>Text of the current cell.</summary>
        Public Shadows Property Text As String
            Get
                If CurRow >= RowCount OrElse CurCol >= ColCount Then Return ""
                Return Cell(CurRow, CurCol).Text
            End Get
            Set(value As String)
                Cell(CurRow, CurCol).Text = If(value, "")
                Repaint()
            End Set
        End Property

        ''' <summary>Bold type for the current cell.</summary>
        Public Property CellFontBold As Boolean
            Get
                Return Cell(CurRow, CurCol).Bold
            End Get
            Set(value As Boolean)
                Cell(CurRow, CurCol).Bold = value
                Repaint()
            End Set
        End Property

        Public Property Rows As Integer
            Get
                Return RowCount
            End Get
            Set(value As Integer)
                SetSize(value, ColCount)
            End Set
        End Property

        Public Property Cols As Integer
            Get
                Return ColCount
            End Get
            Set(value As Integer)
                SetSize(RowCount, value)
            End Set
        End Property

        Public Property FixedRows As Integer
            Get
                Return FixedRowsValue
            End Get
            Set(value As Integer)
                FixedRowsValue = Math.Max(0, value)
                ClampPosition()
                Changed()
            End Set
        End Property

        Public Property FixedCols As Integer
            Get
                Return FixedColsValue
            End Get
            Set(value As Integer)
                FixedColsValue = Math.Max(0, value)
                ClampPosition()
                Changed()
            End Set
        End Property

        ''' <summary>Columns after the fixed ones that stay in place while the rest scrolls.</summary>
        Public Property FrozenCols As Integer
            Get
                Return FrozenColsValue
            End Get
            Set(value As Integer)
                FrozenColsValue = Math.Max(0, value)
                ClampPosition()
                Changed()
            End Set
        End Property

        Protected Overrides ReadOnly Property ExtraFrozenCols As Integer
            Get
                Return FrozenColsValue
            End Get
        End Property

        ''' <summary>Empties every cell (text and bold); sizes and settings stay.</summary>
        Public Sub Clear()
            For Each fr As FlexRow In RowList
                For Each fc As FlexCell In fr.Cells
                    fc.Text = ""
                    fc.Bold = False
                Next
            Next
            Repaint()
        End Sub

        ' ---- rows and columns ----
#Disable Warning BC40012 ' the property accessors share their names with the base's set_ methods on purpose
        ''' <summary>Height of a row in pixels (-1 restores the default).</summary>
        Public Property RowHeight(row As Integer) As Integer
            Get
                Return RowPixels(row)
            End Get
            Set(value As Integer)
                set_RowHeight(row, value)
            End Set
        End Property

        Public Property ColAlignment(col As Integer) As AlignmentSettings
            Get
                Return ColList(col).Align
            End Get
            Set(value As AlignmentSettings)
                set_ColAlignment(col, value)
            End Set
        End Property

        ''' <summary>Alignment of the column's cells in the fixed rows.</summary>
        Public Property FixedAlignment(col As Integer) As AlignmentSettings
            Get
                Return ColList(col).FixedAlign
            End Get
            Set(value As AlignmentSettings)
                set_FixedAlignment(col, value)
            End Set
        End Property
#Enable Warning BC40012

        ''' <summary>Width of a column in pixels (-1 restores the default).</summary>
        Public Property ColWidth(col As Integer) As Integer
            Get
                Return ColPixels(col)
            End Get
            Set(value As Integer)
                ColList(col).Width = value
                Changed()
            End Set
        End Property

        ''' <summary>Setting it moves column col (cells and settings) to the given position.</summary>
        Public Property ColPosition(col As Integer) As Integer
            Get
                Return col
            End Get
            Set(value As Integer)
                If value = col Then Return
                Dim fc As FlexCol = ColList(col)
                ColList.RemoveAt(col)
                ColList.Insert(value, fc)
                For Each fr As FlexRow In RowList
                    Dim cellMoved As FlexCell = fr.Cells(col)
                    fr.Cells.RemoveAt(col)
                    fr.Cells.Insert(value, cellMoved)
                Next
                Changed()
            End Set
        End Property

        ''' <summary>Lets equal neighbouring cells of this row join (see MergeCells).</summary>
        Public Property MergeRow(row As Integer) As Boolean
            Get
                Return RowList(row).Merge
            End Get
            Set(value As Boolean)
                RowList(row).Merge = value
                Repaint()
            End Set
        End Property

        ''' <summary>Lets equal cells above each other in this column join (see MergeCells).</summary>
        Public Property MergeCol(col As Integer) As Boolean
            Get
                Return ColList(col).Merge
            End Get
            Set(value As Boolean)
                ColList(col).Merge = value
                Repaint()
            End Set
        End Property

        Public Property MergeCells As MergeSettings
            Get
                Return MergeValue
            End Get
            Set(value As MergeSettings)
                MergeValue = value
                Repaint()
            End Set
        End Property

        ' ---- sizing ----
        Public Property AutoSizeMode As AutoSizeSettings
        Public Property ColWidthMin As Integer

        ''' <summary>Fits the widths of columns col1 to col2 to their text.</summary>
        Public Shadows Sub AutoSize(col1 As Integer, col2 As Integer)
            AutoSize(col1, col2, False, 0)
        End Sub

        ''' <summary>As AutoSize(col1, col2); equal gives them all the widest width, extraSpace is added to each.</summary>
        Public Shadows Sub AutoSize(col1 As Integer, col2 As Integer, equal As Boolean, extraSpace As Integer)
            ' This stub only ever changes column widths and never reads AutoSizeMode. The real
            ' grid can size row heights instead when AutoSizeMode asks for that.
            Dim widths As New List(Of Integer)
            For c As Integer = Math.Max(0, col1) To Math.Min(col2, ColCount - 1)
                widths.Add(FitWidth(c) + extraSpace)
            Next
            If widths.Count = 0 Then Return
            Dim widest As Integer = widths.Max()
            For c As Integer = Math.Max(0, col1) To Math.Min(col2, ColCount - 1)
                ColList(c).Width = If(equal, widest, widths(c - Math.Max(0, col1)))
            Next
            Changed()
        End Sub

        Public Sub AutoSizeCol(col As Integer)
            AutoSize(col, col)
        End Sub

        Public Sub AutoSizeCols()
            AutoSize(0, ColCount - 1)
        End Sub

        ''' <summary>Widest text of column c, leaving out captions merged over several columns.</summary>
        Private Function FitWidth(c As Integer) As Integer
            Dim w As Integer = Math.Max(ColWidthMin, 8)
            For r As Integer = 0 To RowCount - 1
                Dim fc As FlexCell = Cell(r, c)
                If fc.Text.Length = 0 OrElse MergedRange(r, c).Width > 1 Then Continue For
                w = Math.Max(w, MeasureCell(fc.Text, fc.Bold).Width)
            Next
            Return w
        End Function

        ' ---- current cell and selection ----
        Public Property RowSel As Integer
            Get
                Return SelRow
            End Get
            Set(value As Integer)
                SelRow = value
                ClampPosition()
                Repaint()
            End Set
        End Property

        Public Property ColSel As Integer
            Get
                Return SelCol
            End Get
            Set(value As Integer)
                SelCol = value
                ClampPosition()
                Repaint()
            End Set
        End Property

        ''' <summary>The selected block, top-left and bottom-right.</summary>
        Public Sub GetSelection(ByRef row1 As Integer, ByRef col1 As Integer, ByRef row2 As Integer, ByRef col2 As Integer)
            row1 = Math.Min(CurRow, SelRow)
            row2 = Math.Max(CurRow, SelRow)
            col1 = Math.Min(CurCol, SelCol)
            col2 = Math.Max(CurCol, SelCol)
        End Sub

        ''' <summary>Row under the mouse pointer, or -1.</summary>
        Public ReadOnly Property MouseRow As Integer
            Get
                Return MouseCellRow
            End Get
        End Property

        Public ReadOnly Property MouseCol As Integer
            Get
                Return MouseCellCol
            End Get
        End Property

        Protected Overrides Sub CellEntered()
            RaiseEvent EnterCell(Me, EventArgs.Empty)
        End Sub

        ' ---- editing ----
        Public Property Editable As EditableSettings
            Get
                Return EditableValue
            End Get
            Set(value As EditableSettings)
                EditableValue = value
                If value = EditableSettings.flexEDNone AndAlso Editing Then FinishEdit(True)
            End Set
        End Property

        ''' <summary>"|"-separated entries: a cell edit offers them in a drop-down list (a leading "|" also allows typing).</summary>
        Public Property ComboList As String

        Protected Overrides Function BeginEditCell(r As Integer, c As Integer, ByRef items() As String, ByRef listOnly As Boolean) As Boolean
            If EditableValue = EditableSettings.flexEDNone OrElse IsFixed(r, c) Then Return False
            Dim e As New RowColEventArgs(r, c)
            RaiseEvent BeforeEdit(Me, e)
            If e.Cancel OrElse EditableValue = EditableSettings.flexEDNone Then Return False
            If Not String.IsNullOrEmpty(ComboList) Then
                listOnly = Not ComboList.StartsWith("|")
                items = ComboList.Split("|"c).Where(Function(s) s.Length > 0).ToArray()
            End If
            Return True
        End Function

        Protected Overrides Sub CommitCell(r As Integer, c As Integer, text As String)
            Cell(r, c).Text = text
            Repaint()
            RaiseEvent AfterEdit(Me, New RowColEventArgs(r, c))
        End Sub

        Protected Overrides ReadOnly Property MouseEdits As Boolean
            Get
                Return EditableValue = EditableSettings.flexEDKbdMouse
            End Get
        End Property

        Public Property TabBehavior As TabBehaviorSettings

        Protected Overrides ReadOnly Property TabMovesCells As Boolean
            Get
                Return TabBehavior = TabBehaviorSettings.flexTabCells
            End Get
        End Property

        ' ---- drawing ----
        ''' <summary>Off (flexRDNone/False) while many cells are filled; back on repaints once.</summary>
        Public Property Redraw As RedrawSettings
            Get
                Return If(RedrawOn, RedrawSettings.flexRDDirect, RedrawSettings.flexRDNone)
            End Get
            Set(value As RedrawSettings)
                RedrawOn = value <> RedrawSettings.flexRDNone
                Changed()
            End Set
        End Property

        ' Colours and drawing settings; a change shows with the next repaint.
        Public Property BackColorAlternate As Color = Color.Empty
        Public Property BackColorFixed As Color = SystemColors.Control
        Public Property BackColorSel As Color = SystemColors.Highlight
        Public Property ForeColorSel As Color = SystemColors.HighlightText
        Public Property GridColor As Color = SystemColors.ControlDark
        Public Property GridColorFixed As Color = SystemColors.ControlDark
        Public Property ScrollBars As ScrollBars = ScrollBars.Both
        Public Property SelectionMode As SelModeSettings
        Public Property HighLight As HighLightEnum
        Public Property FocusRect As FocusRectEnum = FocusRectEnum.Light
        ''' <summary>Widens the last column to the grid's right edge.</summary>
        Public Property ExtendLastCol As Boolean

        Protected Overrides Sub CellLook(r As Integer, c As Integer, ByRef back As Color, ByRef fore As Color, ByRef bold As Boolean, ByRef align As ContentAlignment)
            Dim fc As FlexCell = Cell(r, c)
            Dim fixedCell As Boolean = IsFixed(r, c)
            bold = fc.Bold
            If fixedCell Then
                back = BackColorFixed
            ElseIf Not BackColorAlternate.IsEmpty AndAlso (r - FixedRowsValue) Mod 2 = 1 Then
                back = BackColorAlternate
            End If
            Dim a As AlignmentSettings = ColList(c).Align
            If fixedCell AndAlso ColList(c).FixedAlign <> AlignmentSettings.flexAlignGeneral Then a = ColList(c).FixedAlign
            Select Case a
                Case AlignmentSettings.flexAlignLeftCenter : align = ContentAlignment.MiddleLeft
                Case AlignmentSettings.flexAlignLeftBottom : align = ContentAlignment.BottomLeft
                Case AlignmentSettings.flexAlignCenterCenter : align = ContentAlignment.MiddleCenter
                Case Else
                    align = If(Not fixedCell AndAlso IsNumeric(fc.Text), ContentAlignment.MiddleRight, ContentAlignment.MiddleLeft)
            End Select
        End Sub

        ''' <summary>
        ''' With MergeCells set, equal non-empty neighbours join: across a row whose MergeRow is set,
        ''' down a column whose MergeCol is set (fixed cells only for FixedOnly). With Spill, a text
        ''' too wide for its cell runs on over empty cells to its right.
        ''' </summary>
        Protected Overrides Function MergedRange(r As Integer, c As Integer) As Rectangle
            Dim one As New Rectangle(c, r, 1, 1)
            Select Case MergeValue
                Case MergeSettings.flexMergeNever
                    Return one
                Case MergeSettings.flexMergeSpill
                    Return SpillRange(r, c)
            End Select
            ' Free, RestrictRows and RestrictColumns all take the path below with no further
            ' check. In the real grid, the Restrict settings also make a cell merge only where the
            ' cells in the previous row or column merge as well; this stub ignores that condition.
            Dim fixedOnly As Boolean = MergeValue = MergeSettings.flexMergeFixedOnly
            If fixedOnly AndAlso Not IsFixed(r, c) Then Return one
            Dim t As String = Cell(r, c).Text
            If t.Length = 0 Then Return one
            If RowList(r).Merge Then
                Dim c1 As Integer = c, c2 As Integer = c
                Do While c1 > 0 AndAlso SameBand(c1 - 1, c, StillCols) AndAlso Cell(r, c1 - 1).Text = t AndAlso (Not fixedOnly OrElse IsFixed(r, c1 - 1))
                    c1 -= 1
                Loop
                Do While c2 < ColCount - 1 AndAlso SameBand(c2 + 1, c, StillCols) AndAlso Cell(r, c2 + 1).Text = t AndAlso (Not fixedOnly OrElse IsFixed(r, c2 + 1))
                    c2 += 1
                Loop
                If c2 > c1 Then Return New Rectangle(c1, r, c2 - c1 + 1, 1)
            End If
            If ColList(c).Merge Then
                Dim r1 As Integer = r, r2 As Integer = r
                Do While r1 > 0 AndAlso SameBand(r1 - 1, r, StillRows) AndAlso Cell(r1 - 1, c).Text = t AndAlso (Not fixedOnly OrElse IsFixed(r1 - 1, c))
                    r1 -= 1
                Loop
                Do While r2 < RowCount - 1 AndAlso SameBand(r2 + 1, r, StillRows) AndAlso Cell(r2 + 1, c).Text = t AndAlso (Not fixedOnly OrElse IsFixed(r2 + 1, c))
                    r2 += 1
                Loop
                If r2 > r1 Then Return New Rectangle(c, r1, 1, r2 - r1 + 1)
            End If
            Return one
        End Function

        ''' <summary>True when both indexes are on the same side of the frozen edge (merges don't cross it).</summary>
        Private Shared Function SameBand(i As Integer, j As Integer, frozen As Integer) As Boolean
            Return (i < frozen) = (j < frozen)
        End Function

        Private Function SpillRange(r As Integer, c As Integer) As Rectangle
            Dim one As New Rectangle(c, r, 1, 1)
            If IsFixed(r, c) Then Return one
            Dim s As Integer = c
            Do While s > 0 AndAlso Cell(r, s).Text.Length = 0 AndAlso SameBand(s - 1, c, StillCols) AndAlso Not IsFixed(r, s - 1)
                s -= 1
            Loop
            Dim t As String = Cell(r, s).Text
            If t.Length = 0 Then Return one
            Dim need As Integer
            If Not WidthCache.TryGetValue(t, need) Then
                If WidthCache.Count > 5000 Then WidthCache.Clear()
                need = MeasureCell(t, Cell(r, s).Bold).Width
                WidthCache(t) = need
            End If
            Dim e As Integer = s, w As Integer = ColPixels(s)
            Do While w < need AndAlso e < ColCount - 1 AndAlso SameBand(e + 1, c, StillCols) AndAlso Cell(r, e + 1).Text.Length = 0
                e += 1
                w += ColPixels(e)
            Loop
            If c > e Then Return one
            Return New Rectangle(s, r, e - s + 1, 1)
        End Function

        Protected Overrides Sub OnFontChanged(e As EventArgs)
            WidthCache.Clear()
            MyBase.OnFontChanged(e)
        End Sub

        Protected Overrides ReadOnly Property LineColor As Color
            Get
                Return GridColor
            End Get
        End Property

        Protected Overrides ReadOnly Property FixedLineColor As Color
            Get
                Return GridColorFixed
            End Get
        End Property

        Protected Overrides ReadOnly Property SelectionBack As Color
            Get
                Return BackColorSel
            End Get
        End Property

        Protected Overrides ReadOnly Property SelectionFore As Color
            Get
                Return ForeColorSel
            End Get
        End Property

        Protected Overrides ReadOnly Property ShowSelection As Boolean
            Get
                Return HighLight <> HighLightEnum.Never
            End Get
        End Property

        Protected Overrides ReadOnly Property ShowFocusFrame As Boolean
            Get
                Return FocusRect <> FocusRectEnum.None
            End Get
        End Property

        Protected Overrides ReadOnly Property SelectionShape As Integer
            Get
                Select Case SelectionMode
                    Case SelModeSettings.flexSelectionByRow : Return 1
                    Case SelModeSettings.ByColumn : Return 2
                End Select
                Return 0
            End Get
        End Property

        Protected Overrides ReadOnly Property StretchLastCol As Boolean
            Get
                Return ExtendLastCol
            End Get
        End Property

        Protected Overrides ReadOnly Property AllowedBars As ScrollBars
            Get
                Return ScrollBars
            End Get
        End Property

        ' ---- settings kept as given (the designer files write them) ----
        Public Property AllowBigSelection As Boolean = True
        ''' <summary>
        ''' These settings and the ones down to Tree are only stored, and nothing in this stub reads
        ''' them. In the real grid they take effect: AllowUserResizing lets the user drag row and
        ''' column edges, and ExplorerBar lets header clicks sort or move columns.
        ''' </summary>
        Public Property AllowSelection As Boolean = True
        Public Property AllowFreezing As AllowFreezingEnum
        Public Property AllowUserResizing As AllowUserResizeSettings
        Public Property AutoGenerateColumns As Boolean = True
        Public Property AutoResize As Boolean = True
        Public Property AutoSearchDelay As Double
        Public Property ExplorerBar As ExplorerBarSettings
        Public Property OutlineBar As OutlineBarSettings
        Public Property OutlineCol As Integer
        Public Property NodeOpenPicture As Image
        Public Property NodeClosedPicture As Image
        Public Property TreeColor As Color
        Public Property SheetBorder As Color
        Public Property StyleInfo As String
        Public Property VisualStyle As VisualStyle
        Public ReadOnly Property Tree As New GridTree()

        ' ---- printing ----
        ''' <summary>
        ''' Prints the cells through the VB6 printer stand-in: the title on top, then the rows with
        ''' their lines, the columns scaled down to the page width when needed, the fixed rows again
        ''' on every new page. Margins are in the printer's units (twips); orientation and the
        ''' dialog flag are not used.
        ''' </summary>
        Public Sub PrintGrid(docName As String, showDialog As Boolean, orientation As Integer, marginLR As Integer, marginTB As Integer)
            Dim prn As New Global.Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer()
            Const TwipsPerPixel As Single = 15
            Dim pageW As Single = prn.ScaleWidth - 2 * marginLR
            Dim pageH As Single = prn.ScaleHeight - 2 * marginTB
            Dim gridW As Single = 0
            For c As Integer = 0 To ColCount - 1
                gridW += ColPixels(c) * TwipsPerPixel
            Next
            Dim scale As Single = If(gridW > pageW AndAlso gridW > 0, pageW / gridW, 1)
            prn.FontName = Font.Name
            prn.FontSize = Math.Max(4, Font.SizeInPoints * scale)
            prn.FontBold = True
            prn.CurrentX = marginLR
            prn.CurrentY = marginTB
            prn.Print(docName)
            Dim titleBottom As Single = marginTB + prn.TextHeight(docName) * 1.5F
            prn.FontBold = False
            Dim y As Single = titleBottom
            Dim r As Integer = 0
            Do While r < RowCount
                Dim h As Single = RowPixels(r) * TwipsPerPixel * scale
                If y + h > marginTB + pageH AndAlso y > titleBottom + 1 Then
                    prn.NewPage()
                    y = marginTB
                    For f As Integer = 0 To Math.Min(FixedRowsValue, RowCount) - 1
                        If r > f Then y = PrintRow(prn, f, y, marginLR, scale)
                    Next
                End If
                y = PrintRow(prn, r, y, marginLR, scale)
                r += 1
            Loop
            prn.EndDoc()
        End Sub

        ''' <summary>Prints row r with its top at y and returns the y under it. Merged cells print once.</summary>
        Private Function PrintRow(prn As Global.Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer, r As Integer, y As Single, left As Single, scale As Single) As Single
            Const TwipsPerPixel As Single = 15
            Dim h As Single = RowPixels(r) * TwipsPerPixel * scale
            Dim lineH As Single = prn.TextHeight("X")
            Dim x As Single = left
            For c As Integer = 0 To ColCount - 1
                Dim w As Single = ColPixels(c) * TwipsPerPixel * scale
                Dim range As Rectangle = MergedRange(r, c)
                If range.Y = r Then prn.Line(x, y, x + w, y)
                If range.X = c Then prn.Line(x, y, x, y + h)
                Dim fc As FlexCell = Cell(r, c)
                If range.X = c AndAlso range.Y = r AndAlso fc.Text.Length > 0 Then
                    Dim spanW As Single = 0
                    For k As Integer = range.X To range.Right - 1
                        spanW += ColPixels(k) * TwipsPerPixel * scale
                    Next
                    Dim look As ContentAlignment, back As Color, fore As Color, bold As Boolean
                    CellLook(r, c, back, fore, bold, look)
                    prn.FontBold = fc.Bold
                    Dim lines As String() = fc.Text.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Split(ChrW(10))
                    Dim ty As Single = y + Math.Max(0, (h - lineH * lines.Length) / 2)
                    For Each part As String In lines
                        Dim tw As Single = prn.TextWidth(part)
                        Select Case look
                            Case ContentAlignment.MiddleCenter : prn.CurrentX = x + Math.Max(0, (spanW - tw) / 2)
                            Case ContentAlignment.MiddleRight : prn.CurrentX = x + Math.Max(0, spanW - tw - 30)
                            Case Else : prn.CurrentX = x + 30
                        End Select
                        prn.CurrentY = ty
                        prn.Print(part)
                        ty += lineH
                    Next
                    prn.FontBold = False
                End If
                x += w
            Next
            prn.Line(x, y, x, y + h)
            prn.Line(left, y + h, x, y + h)
            Return y + h
        End Function
    End Class

End Namespace
