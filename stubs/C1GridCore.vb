' Shared drawing and editing core of the two grid stand-ins (C1TrueDBGrid.vb and C1FlexGrid.vb),
' which stand in for the commercial data grid and the classic flex grid. It is a plain WinForms
' control that paints a matrix of cells (fixed header rows and columns stay put while the rest
' scrolls), keeps a current cell and a selection, moves with the keyboard and the mouse, and edits
' a cell in a text box or a drop-down list laid over it. What the cells hold is left to the grid
' classes that inherit it.

Imports System.ComponentModel

Namespace StubGrids

    Public MustInherit Class CellGrid
        Inherits Control
        Implements ISupportInitialize

        ' Current cell, the other corner of the selection, and the first scrolling row and column
        ' shown at the top left of the scrolling area.
        Protected CurRow As Integer
        Protected CurCol As Integer
        Protected SelRow As Integer
        Protected SelCol As Integer
        Protected TopRow As Integer
        Protected LeftCol As Integer
        ' While False, changes don't repaint (the grids' Redraw).
        Protected RedrawOn As Boolean = True

        Private ReadOnly VBar As New VScrollBar()
        Private ReadOnly HBar As New HScrollBar()
        Private Editor As Control
        Private EditRow, EditCol As Integer
        Private EditOriginal As String
        Private Ending As Boolean
        Private HoverRow As Integer = -1
        Private HoverCol As Integer = -1
        Private DragSelecting As Boolean
        Private SettingBars As Boolean
        Private BoldFont As Font
        Private Shared ReadOnly Measurer As Graphics = Graphics.FromImage(New Bitmap(1, 1))

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.UserPaint Or ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            BackColor = SystemColors.Window
            ForeColor = SystemColors.WindowText
            VBar.Visible = False
            HBar.Visible = False
            VBar.TabStop = False
            HBar.TabStop = False
            Controls.Add(VBar)
            Controls.Add(HBar)
            AddHandler VBar.ValueChanged, Sub() If Not SettingBars Then ScrollTo(StillRows + VBar.Value, LeftCol)
            AddHandler HBar.ValueChanged, Sub() If Not SettingBars Then ScrollTo(TopRow, StillCols + HBar.Value)
        End Sub

        ' ---- what the inheriting grid supplies ----
        Protected MustOverride ReadOnly Property RowCount As Integer
        Protected MustOverride ReadOnly Property ColCount As Integer
        ''' <summary>Rows drawn as headers, which also stay at the top while scrolling.</summary>
        Protected MustOverride ReadOnly Property FixedRowCount As Integer
        ''' <summary>Columns drawn as headers, which also stay at the left while scrolling.</summary>
        Protected MustOverride ReadOnly Property FixedColCount As Integer
        Protected MustOverride Function RowPixels(r As Integer) As Integer
        Protected MustOverride Function ColPixels(c As Integer) As Integer
        Protected MustOverride Function CellText(r As Integer, c As Integer) As String

        ''' <summary>Columns after the fixed ones that don't scroll either (drawn as normal cells).</summary>
        Protected Overridable ReadOnly Property ExtraFrozenCols As Integer
            Get
                Return 0
            End Get
        End Property

        ''' <summary>Colours, weight and alignment of one cell, before selection is drawn on it.</summary>
        Protected Overridable Sub CellLook(r As Integer, c As Integer, ByRef back As Color, ByRef fore As Color,
                                           ByRef bold As Boolean, ByRef align As ContentAlignment)
            If IsFixed(r, c) Then back = SystemColors.Control
        End Sub

        ''' <summary>The block of cells drawn as one with cell (r, c); X/Y are the first column/row.</summary>
        Protected Overridable Function MergedRange(r As Integer, c As Integer) As Rectangle
            Return New Rectangle(c, r, 1, 1)
        End Function

        Protected Overridable Function CanFocusCell(r As Integer, c As Integer) As Boolean
            Return Not IsFixed(r, c)
        End Function

        ''' <summary>
        ''' Asked when the user starts editing a cell. Returns False when the cell can't be edited.
        ''' items is Nothing for a text box, else the drop-down entries; listOnly forbids free text.
        ''' </summary>
        Protected MustOverride Function BeginEditCell(r As Integer, c As Integer, ByRef items As String(), ByRef listOnly As Boolean) As Boolean
        ''' <summary>Stores the text the user entered into cell (r, c).</summary>
        Protected MustOverride Sub CommitCell(r As Integer, c As Integer, text As String)

        ''' <summary>Called after the current cell moved.</summary>
        Protected Overridable Sub CellEntered()
        End Sub

        ''' <summary>Called while the user types in the editor or picks from its list.</summary>
        Protected Overridable Sub EditorChanged()
        End Sub

        Protected Overridable ReadOnly Property TabMovesCells As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>Whether Enter on a cell that isn't being edited opens the editor.</summary>
        Protected Overridable ReadOnly Property EnterEdits As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>Whether a click on the current cell (or a double-click) starts editing.</summary>
        Protected Overridable ReadOnly Property MouseEdits As Boolean
            Get
                Return True
            End Get
        End Property

        Protected Overridable ReadOnly Property LineColor As Color
            Get
                Return SystemColors.ControlDark
            End Get
        End Property

        Protected Overridable ReadOnly Property FixedLineColor As Color
            Get
                Return SystemColors.ControlDark
            End Get
        End Property

        Protected Overridable ReadOnly Property SelectionBack As Color
            Get
                Return SystemColors.Highlight
            End Get
        End Property

        Protected Overridable ReadOnly Property SelectionFore As Color
            Get
                Return SystemColors.HighlightText
            End Get
        End Property

        ''' <summary>Whether the selected block is shaded (the current cell gets a frame).</summary>
        Protected Overridable ReadOnly Property ShowSelection As Boolean
            Get
                Return True
            End Get
        End Property

        Protected Overridable ReadOnly Property ShowFocusFrame As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>Selection spans whole rows (1), whole columns (2) or just the cells (0).</summary>
        Protected Overridable ReadOnly Property SelectionShape As Integer
            Get
                Return 0
            End Get
        End Property

        ''' <summary>Widen the last column to the right edge.</summary>
        Protected Overridable ReadOnly Property StretchLastCol As Boolean
            Get
                Return False
            End Get
        End Property

        Protected Overridable ReadOnly Property AllowedBars As ScrollBars
            Get
                Return ScrollBars.Both
            End Get
        End Property

        ''' <summary>Draws a drop-down arrow in cell (r, c) when it is the current cell.</summary>
        Protected Overridable Function ShowsDropButton(r As Integer, c As Integer) As Boolean
            Return False
        End Function

        ' ---- helpers for the inheriting grid ----
        Protected Function IsFixed(r As Integer, c As Integer) As Boolean
            Return r < FixedRowCount OrElse c < FixedColCount
        End Function

        Protected ReadOnly Property StillRows As Integer
            Get
                Return Math.Min(FixedRowCount, RowCount)
            End Get
        End Property

        Protected ReadOnly Property StillCols As Integer
            Get
                Return Math.Min(FixedColCount + ExtraFrozenCols, ColCount)
            End Get
        End Property

        Protected ReadOnly Property Editing As Boolean
            Get
                Return Editor IsNot Nothing
            End Get
        End Property

        ''' <summary>Repaints (a change of cell content) unless Redraw is off.</summary>
        Protected Sub Repaint()
            If RedrawOn Then Invalidate()
        End Sub

        ''' <summary>Repaints and re-lays the scroll bars (a change of sizes) unless Redraw is off.</summary>
        Protected Sub Changed()
            If RedrawOn Then
                UpdateScrollBars()
                Invalidate()
            End If
        End Sub

        ''' <summary>Keeps the current cell, selection and scroll position inside the grid.</summary>
        Protected Sub ClampPosition()
            CurRow = Math.Max(0, Math.Min(CurRow, RowCount - 1))
            CurCol = Math.Max(0, Math.Min(CurCol, ColCount - 1))
            SelRow = Math.Max(0, Math.Min(SelRow, RowCount - 1))
            SelCol = Math.Max(0, Math.Min(SelCol, ColCount - 1))
            TopRow = Math.Max(StillRows, Math.Min(TopRow, LastTopRow()))
            LeftCol = Math.Max(StillCols, Math.Min(LeftCol, LastLeftCol()))
        End Sub

        ''' <summary>Width and height of a text in the grid font (bold or not), with cell padding.</summary>
        Protected Function MeasureCell(text As String, bold As Boolean) As Size
            If String.IsNullOrEmpty(text) Then Return New Size(0, 0)
            Dim s As SizeF = Measurer.MeasureString(text.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf), If(bold, GetBoldFont(), Font))
            Return New Size(CInt(Math.Ceiling(s.Width)) + 6, CInt(Math.Ceiling(s.Height)) + 4)
        End Function

        Protected ReadOnly Property DefaultRowHeight As Integer
            Get
                Return Font.Height + 5
            End Get
        End Property

        ''' <summary>Makes (r, c) current. extend keeps the other selection corner where it is.</summary>
        Protected Sub MoveTo(r As Integer, c As Integer, extend As Boolean)
            If RowCount = 0 OrElse ColCount = 0 Then Return
            r = Math.Max(0, Math.Min(r, RowCount - 1))
            c = Math.Max(0, Math.Min(c, ColCount - 1))
            Dim moved As Boolean = r <> CurRow OrElse c <> CurCol
            CurRow = r
            CurCol = c
            If Not extend Then
                SelRow = r
                SelCol = c
            End If
            If moved Then CellEntered()
            Repaint()
        End Sub

        Protected Sub ScrollTo(top As Integer, left As Integer)
            Dim oldTop As Integer = TopRow, oldLeft As Integer = LeftCol
            TopRow = top
            LeftCol = left
            ClampPosition()
            If TopRow <> oldTop OrElse LeftCol <> oldLeft Then
                If Editor IsNot Nothing Then FinishEdit(True)
                Changed()
            End If
        End Sub

        ''' <summary>Scrolls so that cell (r, c) is in view.</summary>
        Protected Sub ShowCell(r As Integer, c As Integer)
            Dim area As Rectangle = ScrollArea()
            Dim top As Integer = TopRow, left As Integer = LeftCol
            If r >= StillRows Then
                If r < top Then top = r
                Do While top < r AndAlso RowTop(r, top) + RowPixels(r) > area.Bottom
                    top += 1
                Loop
            End If
            If c >= StillCols Then
                If c < left Then left = c
                Do While left < c AndAlso ColLeft(c, left) + ColPixels(c) > area.Right
                    left += 1
                Loop
            End If
            ScrollTo(top, left)
        End Sub

        ' ---- geometry ----
        Private Function FixedHeight() As Integer
            Dim h As Integer = 0
            For r As Integer = 0 To StillRows - 1
                h += RowPixels(r)
            Next
            Return h
        End Function

        Private Function FixedWidth() As Integer
            Dim w As Integer = 0
            For c As Integer = 0 To StillCols - 1
                w += ColPixels(c)
            Next
            Return w
        End Function

        Private Function RowTop(r As Integer, Optional top As Integer = -1) As Integer
            If top < 0 Then top = TopRow
            If r < StillRows Then
                Dim y As Integer = 0
                For i As Integer = 0 To r - 1
                    y += RowPixels(i)
                Next
                Return y
            End If
            Dim p As Integer = FixedHeight()
            If r >= top Then
                For i As Integer = top To r - 1
                    p += RowPixels(i)
                Next
            Else
                For i As Integer = r To top - 1
                    p -= RowPixels(i)
                Next
            End If
            Return p
        End Function

        Private Function ColLeft(c As Integer, Optional left As Integer = -1) As Integer
            If left < 0 Then left = LeftCol
            If c < StillCols Then
                Dim x As Integer = 0
                For i As Integer = 0 To c - 1
                    x += ColPixels(i)
                Next
                Return x
            End If
            Dim p As Integer = FixedWidth()
            If c >= left Then
                For i As Integer = left To c - 1
                    p += ColPixels(i)
                Next
            Else
                For i As Integer = c To left - 1
                    p -= ColPixels(i)
                Next
            End If
            Return p
        End Function

        ''' <summary>Width of column c as drawn (the last one may stretch to the edge).</summary>
        Private Function DrawnWidth(c As Integer) As Integer
            Dim w As Integer = ColPixels(c)
            If StretchLastCol AndAlso c = ColCount - 1 Then
                Dim room As Integer = ScrollArea().Right - ColLeft(c)
                If room > w Then w = room
            End If
            Return w
        End Function

        ''' <summary>The client area less the scroll bars.</summary>
        Private Function ScrollArea() As Rectangle
            Dim r As Rectangle = ClientRectangle
            If VBar.Visible Then r.Width -= VBar.Width
            If HBar.Visible Then r.Height -= HBar.Height
            Return r
        End Function

        Private Function CellBounds(range As Rectangle) As Rectangle
            Dim x As Integer = ColLeft(range.X), y As Integer = RowTop(range.Y)
            Dim w As Integer = 0, h As Integer = 0
            For c As Integer = range.X To range.Right - 1
                w += DrawnWidth(c)
            Next
            For r As Integer = range.Y To range.Bottom - 1
                h += RowPixels(r)
            Next
            Return New Rectangle(x, y, w, h)
        End Function

        ''' <summary>Row and column under a point, or -1.</summary>
        Private Sub HitTest(p As Point, ByRef row As Integer, ByRef col As Integer)
            row = -1
            col = -1
            Dim area As Rectangle = ScrollArea()
            If Not area.Contains(p) Then Return
            Dim y As Integer = 0
            For r As Integer = 0 To StillRows - 1
                If p.Y < y + RowPixels(r) Then row = r : Exit For
                y += RowPixels(r)
            Next
            If row < 0 Then
                For r As Integer = TopRow To RowCount - 1
                    If p.Y < y + RowPixels(r) Then row = r : Exit For
                    y += RowPixels(r)
                    If y > area.Bottom Then Exit For
                Next
            End If
            Dim x As Integer = 0
            For c As Integer = 0 To StillCols - 1
                If p.X < x + ColPixels(c) Then col = c : Exit For
                x += ColPixels(c)
            Next
            If col < 0 Then
                For c As Integer = LeftCol To ColCount - 1
                    If p.X < x + DrawnWidth(c) Then col = c : Exit For
                    x += ColPixels(c)
                    If x > area.Right Then Exit For
                Next
            End If
            If row < 0 OrElse col < 0 Then
                row = -1
                col = -1
            End If
        End Sub

        Protected ReadOnly Property MouseCellRow As Integer
            Get
                Return HoverRow
            End Get
        End Property

        Protected ReadOnly Property MouseCellCol As Integer
            Get
                Return HoverCol
            End Get
        End Property

        Private Sub UpdateScrollBars()
            Dim rows As Integer = RowCount, cols As Integer = ColCount
            Dim needV As Boolean = False, needH As Boolean = False
            Dim totalH As Integer = 0, totalW As Integer = 0
            For r As Integer = 0 To rows - 1
                totalH += RowPixels(r)
            Next
            For c As Integer = 0 To cols - 1
                totalW += ColPixels(c)
            Next
            Dim bars As ScrollBars = AllowedBars
            Dim w As Integer = ClientSize.Width, h As Integer = ClientSize.Height
            For pass As Integer = 1 To 2
                needV = (bars And ScrollBars.Vertical) <> 0 AndAlso totalH > h - If(needH, HBar.Height, 0)
                needH = (bars And ScrollBars.Horizontal) <> 0 AndAlso totalW > w - If(needV, VBar.Width, 0)
            Next
            VBar.Visible = needV
            HBar.Visible = needH
            VBar.SetBounds(w - VBar.Width, 0, VBar.Width, h - If(needH, HBar.Height, 0))
            HBar.SetBounds(0, h - HBar.Height, w - If(needV, VBar.Width, 0), HBar.Height)
            If Not needV Then TopRow = StillRows
            If Not needH Then LeftCol = StillCols
            ClampPosition()
            SettingBars = True
            SetBar(VBar, needV, rows - StillRows, rows - LastTopRow(), TopRow - StillRows)
            SetBar(HBar, needH, cols - StillCols, cols - LastLeftCol(), LeftCol - StillCols)
            SettingBars = False
        End Sub

        Private Shared Sub SetBar(bar As ScrollBar, shown As Boolean, count As Integer, page As Integer, value As Integer)
            If Not shown Then Return
            bar.Minimum = 0
            bar.SmallChange = 1
            bar.Maximum = Math.Max(0, count - 1)
            bar.LargeChange = Math.Max(1, Math.Min(page, count))
            bar.Value = Math.Max(0, Math.Min(value, bar.Maximum - bar.LargeChange + 1))
        End Sub

        ''' <summary>The top row that shows the last row at the bottom (scrolling stops there).</summary>
        Private Function LastTopRow() As Integer
            Dim room As Integer = ScrollArea().Height - FixedHeight()
            Dim r As Integer = RowCount - 1
            Do While r > StillRows AndAlso room - RowPixels(r) >= RowPixels(r - 1)
                room -= RowPixels(r)
                r -= 1
            Loop
            Return Math.Max(StillRows, r)
        End Function

        Private Function LastLeftCol() As Integer
            Dim room As Integer = ScrollArea().Width - FixedWidth()
            Dim c As Integer = ColCount - 1
            Do While c > StillCols AndAlso room - ColPixels(c) >= ColPixels(c - 1)
                room -= ColPixels(c)
                c -= 1
            Loop
            Return Math.Max(StillCols, c)
        End Function

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            UpdateScrollBars()
            If Editor IsNot Nothing Then FinishEdit(True)
            Invalidate()
        End Sub

        Protected Overrides Sub OnFontChanged(e As EventArgs)
            BoldFont = Nothing
            MyBase.OnFontChanged(e)
        End Sub

        Private Function GetBoldFont() As Font
            If BoldFont Is Nothing Then BoldFont = New Font(Font, FontStyle.Bold)
            Return BoldFont
        End Function

        ' ---- painting ----
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            Dim area As Rectangle = ScrollArea()
            g.Clear(BackColor)
            If RowCount = 0 OrElse ColCount = 0 Then Return
            ClampPosition()
            Dim fh As Integer = FixedHeight(), fw As Integer = FixedWidth()
            Dim scrollRows As New List(Of Integer), scrollCols As New List(Of Integer)
            Dim fixRows As New List(Of Integer), fixCols As New List(Of Integer)
            For r As Integer = 0 To StillRows - 1
                fixRows.Add(r)
            Next
            Dim y As Integer = fh
            For r As Integer = TopRow To RowCount - 1
                If y >= area.Bottom Then Exit For
                scrollRows.Add(r)
                y += RowPixels(r)
            Next
            For c As Integer = 0 To StillCols - 1
                fixCols.Add(c)
            Next
            Dim x As Integer = fw
            For c As Integer = LeftCol To ColCount - 1
                If x >= area.Right Then Exit For
                scrollCols.Add(c)
                x += ColPixels(c)
            Next
            PaintBlock(g, scrollRows, scrollCols, Rectangle.FromLTRB(fw, fh, area.Right, area.Bottom))
            PaintBlock(g, fixRows, scrollCols, Rectangle.FromLTRB(fw, 0, area.Right, Math.Min(fh, area.Bottom)))
            PaintBlock(g, scrollRows, fixCols, Rectangle.FromLTRB(0, fh, Math.Min(fw, area.Right), area.Bottom))
            PaintBlock(g, fixRows, fixCols, Rectangle.FromLTRB(0, 0, Math.Min(fw, area.Right), Math.Min(fh, area.Bottom)))
            g.ResetClip()
            If VBar.Visible AndAlso HBar.Visible Then
                g.FillRectangle(SystemBrushes.Control, area.Right, area.Bottom, ClientSize.Width - area.Right, ClientSize.Height - area.Bottom)
            End If
        End Sub

        Private Sub PaintBlock(g As Graphics, rows As List(Of Integer), cols As List(Of Integer), clip As Rectangle)
            If rows.Count = 0 OrElse cols.Count = 0 OrElse clip.Width <= 0 OrElse clip.Height <= 0 Then Return
            g.SetClip(clip)
            Dim done As New HashSet(Of Rectangle)
            For Each r As Integer In rows
                For Each c As Integer In cols
                    Dim range As Rectangle = MergedRange(r, c)
                    If done.Add(range) Then PaintCell(g, range)
                Next
            Next
        End Sub

        Private Sub PaintCell(g As Graphics, range As Rectangle)
            Dim r As Integer = range.Y, c As Integer = range.X
            Dim bounds As Rectangle = CellBounds(range)
            Dim back As Color = BackColor, fore As Color = ForeColor
            Dim bold As Boolean = False
            Dim align As ContentAlignment = ContentAlignment.MiddleLeft
            CellLook(r, c, back, fore, bold, align)
            Dim fixedCell As Boolean = IsFixed(r, c)
            Dim isCurrent As Boolean = range.Contains(CurCol, CurRow)
            If Not fixedCell AndAlso ShowSelection AndAlso InSelection(range) AndAlso Not (isCurrent AndAlso ShowFocusFrame) Then
                back = SelectionBack
                fore = SelectionFore
            End If
            If Not Enabled Then fore = SystemColors.GrayText
            Using b As New SolidBrush(back)
                g.FillRectangle(b, bounds)
            End Using
            Using p As New Pen(If(fixedCell, FixedLineColor, LineColor))
                g.DrawLine(p, bounds.Right - 1, bounds.Top, bounds.Right - 1, bounds.Bottom - 1)
                g.DrawLine(p, bounds.Left, bounds.Bottom - 1, bounds.Right - 1, bounds.Bottom - 1)
            End Using
            Dim textRect As Rectangle = Rectangle.Inflate(bounds, -3, -2)
            Dim drop As Boolean = isCurrent AndAlso ShowsDropButton(r, c) AndAlso Editor Is Nothing
            If drop Then
                Dim btn As New Rectangle(bounds.Right - 17, bounds.Top + 1, 16, bounds.Height - 3)
                ControlPaint.DrawComboButton(g, btn, ButtonState.Normal)
                textRect.Width -= 16
            End If
            Dim text As String = CellText(r, c)
            If Not String.IsNullOrEmpty(text) Then
                Using sf As New StringFormat()
                    Select Case align
                        Case ContentAlignment.TopLeft, ContentAlignment.MiddleLeft, ContentAlignment.BottomLeft
                            sf.Alignment = StringAlignment.Near
                        Case ContentAlignment.TopCenter, ContentAlignment.MiddleCenter, ContentAlignment.BottomCenter
                            sf.Alignment = StringAlignment.Center
                        Case Else
                            sf.Alignment = StringAlignment.Far
                    End Select
                    Select Case align
                        Case ContentAlignment.TopLeft, ContentAlignment.TopCenter, ContentAlignment.TopRight
                            sf.LineAlignment = StringAlignment.Near
                        Case ContentAlignment.MiddleLeft, ContentAlignment.MiddleCenter, ContentAlignment.MiddleRight
                            sf.LineAlignment = StringAlignment.Center
                        Case Else
                            sf.LineAlignment = StringAlignment.Far
                    End Select
                    sf.Trimming = StringTrimming.None
                    sf.FormatFlags = StringFormatFlags.LineLimit
                    Using b As New SolidBrush(fore)
                        g.DrawString(text.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf), If(bold, GetBoldFont(), Font), b, textRect, sf)
                    End Using
                End Using
            End If
            If isCurrent AndAlso ShowFocusFrame AndAlso Not fixedCell Then
                Using p As New Pen(If(Focused, SystemColors.Highlight, SystemColors.ControlDarkDark), 2)
                    g.DrawRectangle(p, bounds.X + 1, bounds.Y + 1, bounds.Width - 3, bounds.Height - 3)
                End Using
            End If
        End Sub

        Private Function InSelection(range As Rectangle) As Boolean
            Dim r1 As Integer = Math.Min(CurRow, SelRow), r2 As Integer = Math.Max(CurRow, SelRow)
            Dim c1 As Integer = Math.Min(CurCol, SelCol), c2 As Integer = Math.Max(CurCol, SelCol)
            Select Case SelectionShape
                Case 1
                    c1 = 0 : c2 = ColCount - 1
                Case 2
                    r1 = 0 : r2 = RowCount - 1
            End Select
            Return range.Y <= r2 AndAlso range.Bottom - 1 >= r1 AndAlso range.X <= c2 AndAlso range.Right - 1 >= c1
        End Function

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnLostFocus(e As EventArgs)
            MyBase.OnLostFocus(e)
            Invalidate()
        End Sub

        ' ---- mouse ----
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            ' A click only moves the current cell, starts a drag selection or opens the editor.
            ' Dragging a column border does nothing in this stub, unlike the flex grid, whose
            ' AllowResizing by default lets the user resize columns with the mouse.
            Dim r, c As Integer
            HitTest(e.Location, r, c)
            If Editor IsNot Nothing Then FinishEdit(True)
            If Not Focused Then Focus()
            If r >= 0 AndAlso e.Button = MouseButtons.Left Then
                Dim wasCurrent As Boolean = r = CurRow AndAlso c = CurCol
                If CanFocusCell(r, c) Then
                    MoveTo(r, c, (ModifierKeys And Keys.Shift) <> 0)
                    DragSelecting = True
                    If wasCurrent AndAlso MouseEdits Then StartEdit(Nothing)
                End If
            End If
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            HitTest(e.Location, HoverRow, HoverCol)
            If DragSelecting AndAlso e.Button = MouseButtons.Left AndAlso HoverRow >= 0 AndAlso Not IsFixed(HoverRow, HoverCol) Then
                If HoverRow <> SelRow OrElse HoverCol <> SelCol Then
                    SelRow = HoverRow
                    SelCol = HoverCol
                    Repaint()
                End If
            End If
            MyBase.OnMouseMove(e)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            DragSelecting = False
            MyBase.OnMouseUp(e)
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            If Editor Is Nothing AndAlso MouseEdits AndAlso e.Button = MouseButtons.Left Then
                Dim r, c As Integer
                HitTest(e.Location, r, c)
                If r = CurRow AndAlso c = CurCol Then StartEdit(Nothing)
            End If
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            If VBar.Visible Then ScrollTo(TopRow - Math.Sign(e.Delta) * 3, LeftCol)
        End Sub

        ' ---- keyboard ----
        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.PageUp, Keys.PageDown, Keys.Home, Keys.End, Keys.Enter
                    Return True
                Case Keys.Tab
                    Return TabMovesCells
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled Then Return
            Dim extend As Boolean = e.Shift AndAlso e.KeyCode <> Keys.Tab
            Select Case e.KeyCode
                Case Keys.Up : MoveBy(-1, 0, extend)
                Case Keys.Down : MoveBy(1, 0, extend)
                Case Keys.Left : MoveBy(0, -1, extend)
                Case Keys.Right : MoveBy(0, 1, extend)
                Case Keys.Tab : MoveBy(0, If(e.Shift, -1, 1), False)
                Case Keys.PageUp : MoveBy(-PageRows(), 0, extend)
                Case Keys.PageDown : MoveBy(PageRows(), 0, extend)
                Case Keys.Home : MoveBy(0, -ColCount, extend)
                Case Keys.End : MoveBy(0, ColCount, extend)
                Case Keys.F2 : StartEdit(Nothing)
                Case Keys.Enter
                    If Not EnterEdits Then Return
                    StartEdit(Nothing)
                Case Else : Return
            End Select
            e.Handled = True
        End Sub

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If Not e.Handled AndAlso Editor Is Nothing AndAlso Not Char.IsControl(e.KeyChar) Then
                e.Handled = True
                StartEdit(e.KeyChar.ToString())
            End If
        End Sub

        Private Function PageRows() As Integer
            Dim area As Rectangle = ScrollArea()
            Dim n As Integer = 0, y As Integer = FixedHeight()
            For r As Integer = TopRow To RowCount - 1
                y += RowPixels(r)
                If y > area.Bottom Then Exit For
                n += 1
            Next
            Return Math.Max(1, n)
        End Function

        ''' <summary>Moves the current cell by rows/cols, skipping cells that can't take focus.</summary>
        Private Sub MoveBy(dr As Integer, dc As Integer, extend As Boolean)
            Dim r As Integer = If(extend, SelRow, CurRow), c As Integer = If(extend, SelCol, CurCol)
            Dim nr As Integer = Math.Max(FirstCellRow(), Math.Min(r + dr, RowCount - 1))
            Dim nc As Integer = c
            If dc <> 0 Then
                Dim dirn As Integer = Math.Sign(dc)
                Dim target As Integer = Math.Max(0, Math.Min(c + dc, ColCount - 1))
                nc = c
                Dim probe As Integer = c
                Do
                    probe += dirn
                    If probe < 0 OrElse probe >= ColCount Then Exit Do
                    If CanFocusCell(nr, probe) Then
                        nc = probe
                        If (dirn > 0 AndAlso probe >= target) OrElse (dirn < 0 AndAlso probe <= target) Then Exit Do
                    End If
                Loop
            End If
            If Not CanFocusCell(nr, nc) Then Return
            If extend Then
                SelRow = nr
                SelCol = nc
                Repaint()
            Else
                MoveTo(nr, nc, False)
            End If
            ShowCell(nr, nc)
        End Sub

        Private Function FirstCellRow() As Integer
            Return Math.Min(FixedRowCount, RowCount - 1)
        End Function

        ' ---- editing ----
        ''' <summary>Opens the editor on the current cell; initial replaces the text when given.</summary>
        Protected Sub StartEdit(initial As String)
            If Editor IsNot Nothing OrElse RowCount = 0 OrElse ColCount = 0 Then Return
            Dim items As String() = Nothing
            Dim listOnly As Boolean = False
            If Not BeginEditCell(CurRow, CurCol, items, listOnly) Then Return
            ShowCell(CurRow, CurCol)
            EditRow = CurRow
            EditCol = CurCol
            EditOriginal = CellText(CurRow, CurCol)
            Dim bounds As Rectangle = Rectangle.Intersect(CellBounds(MergedRange(CurRow, CurCol)), ScrollArea())
            If items Is Nothing Then
                Dim box As New EditBox()
                box.BorderStyle = BorderStyle.None
                box.Multiline = EditOriginal IsNot Nothing AndAlso EditOriginal.Contains(vbLf)
                box.Text = If(initial, EditOriginal)
                box.Font = Font
                Editor = box
                box.Bounds = New Rectangle(bounds.X + 2, bounds.Y + Math.Max(1, (bounds.Height - box.PreferredHeight) \ 2), bounds.Width - 4, Math.Min(bounds.Height - 2, box.PreferredHeight))
                If box.Multiline Then box.Bounds = Rectangle.Inflate(bounds, -1, -1)
                AddHandler box.TextChanged, AddressOf EditorTextChanged
            Else
                Dim combo As New EditCombo()
                combo.DropDownStyle = If(listOnly, ComboBoxStyle.DropDownList, ComboBoxStyle.DropDown)
                combo.Items.AddRange(items)
                combo.Font = Font
                combo.Bounds = New Rectangle(bounds.X, bounds.Y, Math.Max(bounds.Width, 60), bounds.Height)
                Dim startText As String = If(initial, EditOriginal)
                Dim found As Integer = Array.IndexOf(items, startText)
                If initial IsNot Nothing AndAlso listOnly Then
                    ' A typed letter picks the first entry that starts with it.
                    found = Array.FindIndex(items, Function(it) it.StartsWith(initial, StringComparison.CurrentCultureIgnoreCase))
                End If
                If found >= 0 Then
                    combo.SelectedIndex = found
                ElseIf Not listOnly Then
                    combo.Text = startText
                End If
                Editor = combo
                AddHandler combo.SelectedIndexChanged, AddressOf EditorTextChanged
                AddHandler combo.TextChanged, AddressOf EditorTextChanged
            End If
            AddHandler Editor.KeyDown, AddressOf EditorKeyDown
            AddHandler Editor.KeyUp, AddressOf EditorKeyUp
            AddHandler Editor.KeyPress, AddressOf EditorKeyPress
            AddHandler Editor.Leave, AddressOf EditorLeave
            Controls.Add(Editor)
            Editor.Focus()
            If TypeOf Editor Is EditBox Then
                Dim box As EditBox = DirectCast(Editor, EditBox)
                If initial Is Nothing Then box.SelectAll() Else box.SelectionStart = box.TextLength
            ElseIf initial Is Nothing Then
                DirectCast(Editor, ComboBox).DroppedDown = True
            End If
            If initial IsNot Nothing Then EditorChanged()
            Invalidate()
        End Sub

        ''' <summary>Closes the editor, storing its text through CommitCell when commit is True.</summary>
        Protected Sub FinishEdit(commit As Boolean)
            If Editor Is Nothing OrElse Ending Then Return
            Ending = True
            Try
                Dim ed As Control = Editor
                Dim text As String = ed.Text
                Dim hadFocus As Boolean = ed.ContainsFocus
                Editor = Nothing
                RemoveHandler ed.Leave, AddressOf EditorLeave
                If hadFocus Then Focus()
                Controls.Remove(ed)
                ed.Dispose()
                If commit AndAlso EditRow < RowCount AndAlso EditCol < ColCount AndAlso text <> EditOriginal Then
                    CommitCell(EditRow, EditCol, text)
                End If
            Finally
                Ending = False
            End Try
            Invalidate()
        End Sub

        Private Sub EditorTextChanged(sender As Object, e As EventArgs)
            If Editor IsNot Nothing AndAlso Not Ending Then EditorChanged()
        End Sub

        Private Sub EditorLeave(sender As Object, e As EventArgs)
            FinishEdit(True)
        End Sub

        Private Sub EditorKeyDown(sender As Object, e As KeyEventArgs)
            Dim combo As ComboBox = TryCast(Editor, ComboBox)
            Select Case e.KeyCode
                Case Keys.Escape
                    e.Handled = True
                    FinishEdit(False)
                Case Keys.Enter
                    e.Handled = True
                    FinishEdit(True)
                Case Keys.Tab
                    e.Handled = True
                    FinishEdit(True)
                    If TabMovesCells Then MoveBy(0, If(e.Shift, -1, 1), False) Else Parent?.SelectNextControl(Me, Not e.Shift, True, True, True)
                Case Keys.Up, Keys.Down
                    If combo Is Nothing Then
                        e.Handled = True
                        FinishEdit(True)
                        MoveBy(If(e.KeyCode = Keys.Up, -1, 1), 0, False)
                    End If
            End Select
            If e.Handled Then e.SuppressKeyPress = True
        End Sub

        Private Sub EditorKeyUp(sender As Object, e As KeyEventArgs)
            OnKeyUp(e)
        End Sub

        Private Sub EditorKeyPress(sender As Object, e As KeyPressEventArgs)
            If e.KeyChar = ChrW(13) OrElse e.KeyChar = ChrW(27) OrElse e.KeyChar = ChrW(9) Then e.Handled = True
        End Sub

        ' The editors take Enter, Escape, Tab and the arrows themselves, so a form's accept or
        ' cancel button doesn't fire while a cell is being edited.
        Private Class EditBox
            Inherits TextBox
            Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
                Select Case keyData And Keys.KeyCode
                    Case Keys.Enter, Keys.Escape, Keys.Tab, Keys.Up, Keys.Down
                        Return True
                End Select
                Return MyBase.IsInputKey(keyData)
            End Function
        End Class

        Private Class EditCombo
            Inherits ComboBox
            Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
                Select Case keyData And Keys.KeyCode
                    Case Keys.Enter, Keys.Escape, Keys.Tab
                        Return True
                End Select
                Return MyBase.IsInputKey(keyData)
            End Function
        End Class

        ' ---- ISupportInitialize (the designer brackets its settings with these) ----
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            RedrawOn = False
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            RedrawOn = True
            Changed()
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso BoldFont IsNot Nothing Then BoldFont.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
