' Stands in for the commercial data-bound grid C1.Win.C1TrueDBGrid.C1TrueDBGrid with its split,
' display and data columns, Style, ValueItem and the setting enums that Storm's code and designer
' files use. It shows the rows of a bound DataTable under a caption row built from the column
' names, lets the user edit them (a drop-down list where a column has combo-box value items, with
' stored values translated to display texts) and writes each edit into the table when the cell is
' left or Update() is called. Drawing and editing come from StubGrids.CellGrid (C1GridCore.vb).

Namespace C1.Win.C1TrueDBGrid

    Public Enum AlignHorzEnum
        General
        Center
        Far
    End Enum

    Public Enum AlignVertEnum
        Center
    End Enum

    Public Enum MarqueeEnum
        FloatingEditor
        SolidCellBorder
    End Enum

    Public Enum PresentationEnum
        Normal
        ComboBox
    End Enum

    Public Enum LineStyleEnum
        [Single]
    End Enum

    Public Enum CellStyleFlag
        AllCells
    End Enum

    Public Enum MultiSelectEnum
        Simple
    End Enum

    Public Enum TabActionEnum
        ControlNavigation
        GridNavigation
    End Enum

    Public Enum CellTipEnum
        Floating
    End Enum

    ''' <summary>Alignment and colours for a column's cells or heading, or for all cells.</summary>
    Public Class Style
        Public Property HorizontalAlignment As AlignHorzEnum
        Public Property VerticalAlignment As AlignVertEnum
        Public Property BackColor As Color = Color.Empty
        Public Property ForeColor As Color = Color.Empty
    End Class

    ''' <summary>A stored value and the text shown for it.</summary>
    Public Class ValueItem
        Public Sub New(value As Object, displayValue As Object)
            Me.Value = If(value, "").ToString()
            Me.DisplayValue = If(displayValue, "").ToString()
        End Sub

        Friend ReadOnly Value As String
        Friend ReadOnly DisplayValue As String
    End Class

    ''' <summary>A column's value list: shown as a drop-down (ComboBox), translated, limited to the list (Validate).</summary>
    Public Class ValueItemSettings
        Public Property Presentation As PresentationEnum
        Public Property Translate As Boolean
        Public Property Validate As Boolean
        Public ReadOnly Property Values As New List(Of ValueItem)

        Friend ReadOnly Property IsList As Boolean
            Get
                Return Presentation = PresentationEnum.ComboBox AndAlso Values.Count > 0
            End Get
        End Property

        ''' <summary>The text shown for a stored value.</summary>
        Friend Function Show(stored As String) As String
            If Translate Then
                For Each v As ValueItem In Values
                    If v.Value = stored AndAlso v.DisplayValue.Length > 0 Then Return v.DisplayValue
                Next
            End If
            Return stored
        End Function

        ''' <summary>The value stored for a text the user entered (Nothing when Validate rejects it).</summary>
        Friend Function Store(text As String) As String
            For Each v As ValueItem In Values
                If Translate AndAlso v.DisplayValue.Length > 0 AndAlso v.DisplayValue = text Then Return v.Value
                If v.Value = text Then Return v.Value
            Next
            Return If(Validate AndAlso IsList, Nothing, text)
        End Function

        ''' <summary>The entries of the drop-down list.</summary>
        Friend Function Entries() As String()
            Return Values.Select(Function(v) If(Translate AndAlso v.DisplayValue.Length > 0, v.DisplayValue, v.Value)).ToArray()
        End Function
    End Class

    ''' <summary>A bound column of the table: its value list and the text in the current row.</summary>
    Public Class C1DataColumn
        Private ReadOnly Grid As C1TrueDBGrid
        Friend ReadOnly Index As Integer

        Friend Sub New(grid As C1TrueDBGrid, index As Integer)
            Me.Grid = grid
            Me.Index = index
        End Sub

        Public ReadOnly Property ValueItems As New ValueItemSettings()

        ''' <summary>The shown text of this column in the current row; setting it stores into the table.</summary>
        Public Property Text As String
            Get
                Return Grid.ShownText(Grid.Bookmark, Index)
            End Get
            Set(value As String)
                Grid.StoreText(Grid.Bookmark, Index, value)
            End Set
        End Property
    End Class

    ''' <summary>How a column looks and behaves in the split.</summary>
    Public Class C1DisplayColumn
        Private ReadOnly Grid As C1TrueDBGrid
        Private ReadOnly Index As Integer
        Private LockedValue, ButtonValue As Boolean
        Friend Width As Integer

        Friend Sub New(grid As C1TrueDBGrid, index As Integer)
            Me.Grid = grid
            Me.Index = index
        End Sub

        Public Property Locked As Boolean
            Get
                Return LockedValue
            End Get
            Set(value As Boolean)
                LockedValue = value
                Grid.Invalidate()
            End Set
        End Property

        ''' <summary>Shows a drop-down button in the current cell of this column.</summary>
        Public Property Button As Boolean
            Get
                Return ButtonValue
            End Get
            Set(value As Boolean)
                ButtonValue = value
                Grid.Invalidate()
            End Set
        End Property

        Public Property AllowFocus As Boolean = True
        ''' <summary>The drop-down takes no typed text.</summary>
        Public Property DropDownList As Boolean
        Public Property AllowSizing As Boolean = True
        Public ReadOnly Property HeadingStyle As New Style()
        Public ReadOnly Property Style As New Style()

        ''' <summary>Fits the width to the heading and the shown texts.</summary>
        Public Sub AutoSize()
            Width = Grid.FitWidth(Index)
            Grid.Invalidate()
        End Sub
    End Class

    ''' <summary>The grid's one split: the heading height and the display columns.</summary>
    Public Class Split
        Private ReadOnly Grid As C1TrueDBGrid
        Private CaptionHeight As Integer = -1

        Friend Sub New(grid As C1TrueDBGrid)
            Me.Grid = grid
        End Sub

        Public ReadOnly Property DisplayColumns As New List(Of C1DisplayColumn)

        ''' <summary>Height of the caption row in pixels (captions may hold several lines).</summary>
        Public Property ColumnCaptionHeight As Integer
            Get
                Return If(CaptionHeight < 0, Grid.FitCaptionHeight(), CaptionHeight)
            End Get
            Set(value As Integer)
                CaptionHeight = value
                Grid.Invalidate()
            End Set
        End Property
    End Class

    Public Class GridLines
        Public Property Color As Color = Color.Empty
        Public Property Style As LineStyleEnum
    End Class

    Public Class PrintInfo
        Public Property PageSettings As System.Drawing.Printing.PageSettings
    End Class

    Public Class PreviewInfo
        Public Property Location As Point
        Public Property Size As Size
        Public Property ZoomFactor As Double
    End Class

    Public Class C1TrueDBGrid
        Inherits StubGrids.CellGrid

        Private Table As DataTable
        Private CellStyleValue As Style
        Private AlternatingValue As Boolean

        ''' <summary>Raised while the user changes a cell.</summary>
        Public Event Change As EventHandler
        ''' <summary>Raised when the current cell moves to another row or column.</summary>
        Public Event RowColChange As EventHandler

        Protected Overrides Sub CellEntered()
            RaiseEvent RowColChange(Me, EventArgs.Empty)
        End Sub

        Public Sub New()
            Splits.Add(New Split(Me))
        End Sub

        Public ReadOnly Property Columns As New List(Of C1DataColumn)
        Public ReadOnly Property Splits As New List(Of Split)
        Public ReadOnly Property RowDivider As New GridLines()
        Public ReadOnly Property Images As New List(Of Image)
        Public ReadOnly Property PrintInfo As New PrintInfo()
        Public ReadOnly Property PreviewInfo As New PreviewInfo()
        Public Property MultiSelect As MultiSelectEnum
        Public Property CellTips As CellTipEnum
        Public Property TabAction As TabActionEnum
        Public Property MarqueeStyle As MarqueeEnum
        ''' <summary>The designer's saved layout text; kept, not read.</summary>
        Public Property PropBag As String

        ' ---- binding ----
        ''' <summary>Shows the given DataTable, with one column per table column.</summary>
        Public Sub SetDataBinding(dataSource As Object, dataMember As String)
            FinishEdit(False)
            Table = TryCast(dataSource, DataTable)
            If Table Is Nothing AndAlso TypeOf dataSource Is DataSet Then Table = DirectCast(dataSource, DataSet).Tables(dataMember)
            BuildColumns()
            MoveTo(1, 0, False)
        End Sub

        ''' <summary>Reads the table again; without holdFields the columns are made anew.</summary>
        Public Sub Rebind(holdFields As Boolean)
            FinishEdit(False)
            If Not holdFields OrElse Table Is Nothing OrElse Columns.Count <> Table.Columns.Count Then BuildColumns()
            ClampPosition()
            Changed()
        End Sub

        Private Sub BuildColumns()
            Columns.Clear()
            Dim shown As List(Of C1DisplayColumn) = Splits(0).DisplayColumns
            shown.Clear()
            If Table IsNot Nothing Then
                For i As Integer = 0 To Table.Columns.Count - 1
                    Columns.Add(New C1DataColumn(Me, i))
                    shown.Add(New C1DisplayColumn(Me, i))
                Next
                For i As Integer = 0 To shown.Count - 1
                    shown(i).Width = FitWidth(i)
                Next
            End If
            ClampPosition()
            Changed()
        End Sub

        Private Function DataRowAt(row As Integer) As DataRow
            If Table Is Nothing OrElse row < 0 OrElse row >= Table.Rows.Count Then Return Nothing
            Dim dr As DataRow = Table.Rows(row)
            Return If(dr.RowState = DataRowState.Deleted OrElse dr.RowState = DataRowState.Detached, Nothing, dr)
        End Function

        ''' <summary>Text shown for table row/column (value items translated).</summary>
        Friend Function ShownText(row As Integer, col As Integer) As String
            Dim dr As DataRow = DataRowAt(row)
            If dr Is Nothing OrElse col < 0 OrElse col >= Table.Columns.Count OrElse col >= Columns.Count Then Return ""
            Dim raw As Object = dr(col)
            Dim s As String = If(raw Is Nothing OrElse IsDBNull(raw), "", raw.ToString())
            Dim items As ValueItemSettings = Columns(col).ValueItems
            Return If(items.Presentation = PresentationEnum.ComboBox, items.Show(s), s)
        End Function

        ''' <summary>Stores a shown text into table row/column; False when the value list refuses it.</summary>
        Friend Function StoreText(row As Integer, col As Integer, text As String) As Boolean
            Dim dr As DataRow = DataRowAt(row)
            If dr Is Nothing OrElse col < 0 OrElse col >= Table.Columns.Count OrElse col >= Columns.Count Then Return False
            Dim items As ValueItemSettings = Columns(col).ValueItems
            Dim stored As String = If(items.Presentation = PresentationEnum.ComboBox, items.Store(text), text)
            If stored Is Nothing Then Return False
            Try
                If stored.Length = 0 AndAlso Table.Columns(col).DataType IsNot GetType(String) Then
                    dr(col) = DBNull.Value
                Else
                    dr(col) = stored
                End If
            Catch ex As ArgumentException
                Return False
            End Try
            Invalidate()
            Return True
        End Function

        Private Function Caption(col As Integer) As String
            If Table Is Nothing OrElse col >= Table.Columns.Count Then Return ""
            Return Table.Columns(col).Caption
        End Function

        Friend Function FitWidth(col As Integer) As Integer
            Dim w As Integer = Math.Max(40, MeasureCell(Caption(col), False).Width)
            If Table IsNot Nothing Then
                For r As Integer = 0 To Math.Min(Table.Rows.Count, 500) - 1
                    w = Math.Max(w, MeasureCell(ShownText(r, col), False).Width)
                Next
            End If
            If Columns.Count > col AndAlso Columns(col).ValueItems.IsList Then w += 16
            Return Math.Min(w, 400)
        End Function

        Friend Function FitCaptionHeight() As Integer
            Dim h As Integer = DefaultRowHeight
            For c As Integer = 0 To Columns.Count - 1
                h = Math.Max(h, MeasureCell(Caption(c), False).Height)
            Next
            Return h
        End Function

        ' ---- the cell matrix for CellGrid: row 0 is the caption row ----
        Protected Overrides ReadOnly Property RowCount As Integer
            Get
                Return 1 + If(Table Is Nothing, 0, Table.Rows.Count)
            End Get
        End Property

        Protected Overrides ReadOnly Property ColCount As Integer
            Get
                Return Splits(0).DisplayColumns.Count
            End Get
        End Property

        Protected Overrides ReadOnly Property FixedRowCount As Integer
            Get
                Return 1
            End Get
        End Property

        Protected Overrides ReadOnly Property FixedColCount As Integer
            Get
                Return 0
            End Get
        End Property

        Protected Overrides Function RowPixels(r As Integer) As Integer
            Return If(r = 0, Splits(0).ColumnCaptionHeight, DefaultRowHeight)
        End Function

        Protected Overrides Function ColPixels(c As Integer) As Integer
            Return Splits(0).DisplayColumns(c).Width
        End Function

        Protected Overrides Function CellText(r As Integer, c As Integer) As String
            Return If(r = 0, Caption(c), ShownText(r - 1, c))
        End Function

        Protected Overrides Sub CellLook(r As Integer, c As Integer, ByRef back As Color, ByRef fore As Color, ByRef bold As Boolean, ByRef align As ContentAlignment)
            Dim dc As C1DisplayColumn = Splits(0).DisplayColumns(c)
            Dim st As Style = If(r = 0, dc.HeadingStyle, dc.Style)
            Dim h As AlignHorzEnum = st.HorizontalAlignment
            If r = 0 Then
                back = If(st.BackColor.IsEmpty, SystemColors.Control, st.BackColor)
            Else
                If Not st.BackColor.IsEmpty Then back = st.BackColor
                If AlternatingValue AndAlso r Mod 2 = 0 Then back = Color.FromArgb(back.R * 9 \ 10, back.G * 19 \ 20, back.B)
                If h = AlignHorzEnum.General AndAlso CellStyleValue IsNot Nothing Then h = CellStyleValue.HorizontalAlignment
            End If
            If Not st.ForeColor.IsEmpty Then fore = st.ForeColor
            Select Case h
                Case AlignHorzEnum.Center : align = ContentAlignment.MiddleCenter
                Case AlignHorzEnum.Far : align = ContentAlignment.MiddleRight
                Case Else : align = ContentAlignment.MiddleLeft
            End Select
        End Sub

        Protected Overrides Function CanFocusCell(r As Integer, c As Integer) As Boolean
            Return r > 0 AndAlso Splits(0).DisplayColumns(c).AllowFocus
        End Function

        Protected Overrides Function ShowsDropButton(r As Integer, c As Integer) As Boolean
            Dim dc As C1DisplayColumn = Splits(0).DisplayColumns(c)
            Return r > 0 AndAlso dc.Button AndAlso Not dc.Locked
        End Function

        Protected Overrides Function BeginEditCell(r As Integer, c As Integer, ByRef items() As String, ByRef listOnly As Boolean) As Boolean
            If r = 0 OrElse DataRowAt(r - 1) Is Nothing OrElse c >= Columns.Count Then Return False
            Dim dc As C1DisplayColumn = Splits(0).DisplayColumns(c)
            If dc.Locked Then Return False
            Dim vi As ValueItemSettings = Columns(c).ValueItems
            If vi.IsList Then
                items = vi.Entries()
                listOnly = vi.Validate OrElse dc.DropDownList
            End If
            Return True
        End Function

        Protected Overrides Sub CommitCell(r As Integer, c As Integer, text As String)
            StoreText(r - 1, c, text)
        End Sub

        Protected Overrides Sub EditorChanged()
            RaiseEvent Change(Me, EventArgs.Empty)
        End Sub

        Protected Overrides ReadOnly Property TabMovesCells As Boolean
            Get
                Return TabAction = TabActionEnum.GridNavigation
            End Get
        End Property

        ' Enter is left to the form (its KeyUp handlers); F2, typing or a click opens the editor.
        Protected Overrides ReadOnly Property EnterEdits As Boolean
            Get
                Return False
            End Get
        End Property

        Protected Overrides ReadOnly Property LineColor As Color
            Get
                Return If(RowDivider.Color.IsEmpty, SystemColors.ControlDark, RowDivider.Color)
            End Get
        End Property

        Protected Overrides ReadOnly Property ShowSelection As Boolean
            Get
                Return MarqueeStyle = MarqueeEnum.FloatingEditor
            End Get
        End Property

        ' ---- position and editing ----
        ''' <summary>Index of the current table row.</summary>
        Public Property Bookmark As Integer
            Get
                Return CurRow - 1
            End Get
            Set(value As Integer)
                MoveTo(value + 1, CurCol, False)
                ShowCell(CurRow, CurCol)
            End Set
        End Property

        ''' <summary>Index of the current column.</summary>
        Public Property Col As Integer
            Get
                Return CurCol
            End Get
            Set(value As Integer)
                MoveTo(CurRow, value, False)
                ShowCell(CurRow, CurCol)
            End Set
        End Property

        ''' <summary>Scrolls so that this table row is the first one shown.</summary>
        Public WriteOnly Property FirstRow As Integer
            Set(value As Integer)
                ScrollTo(value + 1, LeftCol)
            End Set
        End Property

        Public Sub MoveFirst()
            ScrollTo(1, LeftCol)
            Bookmark = 0
        End Sub

        ''' <summary>Whether a cell editor is open; False closes it without storing.</summary>
        Public Property EditActive As Boolean
            Get
                Return Editing
            End Get
            Set(value As Boolean)
                If value Then StartEdit(Nothing) Else FinishEdit(False)
            End Set
        End Property

        ''' <summary>Stores the cell being edited into the table.</summary>
        Public Shadows Sub Update()
            FinishEdit(True)
            MyBase.Update()
        End Sub

        Public Property AlternatingRows As Boolean
            Get
                Return AlternatingValue
            End Get
            Set(value As Boolean)
                AlternatingValue = value
                Invalidate()
            End Set
        End Property

        ''' <summary>A style for all cells: its alignment applies where a column sets none.</summary>
        Public Sub AddCellStyle(condition As CellStyleFlag, style As Style)
            CellStyleValue = style
            Invalidate()
        End Sub
    End Class

End Namespace
