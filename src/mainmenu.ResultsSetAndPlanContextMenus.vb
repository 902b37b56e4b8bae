' Builds the on-screen views of a mainmenu user control for a plan of numbered lines (1 to LOP)
' with coordinate arrays and user labels. ResultsSet styles the report grid, sets button states
' and dispatches on RepType to one display routine, keeping grid redraw off until it finishes or
' fails. ButtonSize stacks the tool-panel buttons in equal heights whenever the panel resizes.
' Four context menus borrow the items of matching main-menu drop-downs when filled and hand them
' back when closed. PlanPic_MouseClick zooms, ends a label move, or hit-tests lines and then
' labels, highlighting the hit line in red; ABox mouse events are re-mapped into PlanPic
' coordinates.
Partial Class mainmenu
    Inherits System.Windows.Forms.UserControl

    Sub ResultsSet()
        ' Redraw stays off while the grid is restyled and refilled, and every exit path below,
        ' including the error handler, turns it back to direct redraw.
        Grid.Redraw = C1.Win.C1FlexGrid.Classic.RedrawSettings.flexRDNone
        ButtonSet()
        Grid.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 255, 235))
        ' With GridRowAlt off, the alternate row colour equals the normal back colour, so rows
        ' show no banding.
        If GridRowAlt = True Then
            Grid.BackColorAlternate = System.Drawing.ColorTranslator.FromOle(RGB(215, 255, 215))
        Else
            Grid.BackColorAlternate = System.Drawing.ColorTranslator.FromOle(RGB(255, 255, 235))
        End If
        Grid.BackColorFixed = System.Drawing.ColorTranslator.FromOle(RGB(249, 250, 253))
        Grid.GridColor = System.Drawing.ColorTranslator.FromOle(RGB(192, 192, 255))
        Grid.BackColorSel = System.Drawing.ColorTranslator.FromOle(RGB(225, 225, 205))
        Grid.ForeColorSel = System.Drawing.Color.Black
        Grid.FrozenCols = 1
        Grid.SheetBorder = Grid.GridColor
        CostScenarioBut.Enabled = False
        ' A zero scenario index is treated as unset and defaults to the first scenario.
        If ScenarioD = 0 Then
            ScenarioD = 1
        End If
        REPBUT(5).Text = My.Resources.StormApp_Cost
        REPBUT(6).Text = CustomTitle
        ' Save, print and run make sense only when the plan has at least one line; LOP of zero
        ' disables all three.
        If LOP > 0 Then
            SAVEBUT.Enabled = True
            PRINTBUT.Enabled = True
            RUNBUT.Enabled = True
        Else
            SAVEBUT.Enabled = False
            PRINTBUT.Enabled = False
            RUNBUT.Enabled = False
        End If

        ' A return-period value of 1 or more is shown rounded to whole years, for example 2.6
        ' displays as 3; anything below 1 shows the known-flows text instead.
        If HHVal(RTNP) >= 1 Then
            NoLines.Text = String.Format(My.Resources.mainmenu_Freq_____0__yrs, HHVal(RTNP).ToString("0"))
        Else
            NoLines.Text = My.Resources.StormApp_Known_Qs_only
        End If

        ' DoEvents lets the wait cursor paint before the possibly slow grid build starts.
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        System.Windows.Forms.Application.DoEvents()
        Grid.Clear()
        Grid.FixedRows = 2
        Grid.FixedCols = 1
        ' An unset report range, with either end zero, defaults to all lines, 1 through LOP.
        If RepFirst = 0 Or RepLast = 0 Then
            RepFirst = 1
            RepLast = LOP
        End If
        If RepLast > 1 And RepLast < LOP Then
            RepLast = LOP
            RepFirst = 1
        End If
        If RepFirst > 1 And RepFirst < LOP Then
            RepFirst = LOP
            RepLast = 1
        End If
        ' CalcBox is shown only when results are not current and there are lines to calculate.
        If CurrentCalc = False And LOP > 0 Then
            CalcBox.Visible = True
        Else
            CalcBox.Visible = False
        End If
        System.Windows.Forms.Application.DoEvents()

        ' Only errors raised from here on reach ErrHandler; the styling steps above are not
        ' covered.
        On Error GoTo ErrHandler
        REPBUT(RepType).Focus()

        ' Each report type clears the fixed column set just above and fills the grid through its
        ' own display routine.
        Select Case RepType
            Case Is = 0
                Grid.FixedCols = 0
                SUMMARYDISPLAY()
            Case Is = 1
                Grid.FixedCols = 0
                DOTDISPLAY()
            Case Is = 2
                Grid.FixedCols = 0
                INLETDISPLAY()
            Case Is = 3
                Grid.FixedCols = 0
                FLDOTDISPLAY()
            Case Is = 4
                Grid.FixedCols = 0
                CALCDISPLAY()
            ' The cost report runs CostCalc before displaying, then re-evaluates CalcBox against
            ' CurrentCalc and enables the cost scenario button, which is disabled for every other
            ' report type.
            Case 5
                Grid.FixedCols = 0
                CostCalc()
                If CurrentCalc = False And LOP > 0 Then
                    CalcBox.Visible = True
                Else
                    CalcBox.Visible = False
                End If
                CostScenarioBut.Enabled = True
                COSTDISPLAY()
            Case 6
                Grid.FixedCols = 0
                CustomDisplay()
            ' Type 7 builds no grid content and only restores the cursor and turns redraw back on.
            Case 7
                Me.Cursor = System.Windows.Forms.Cursors.Default
                Grid.Redraw = C1.Win.C1FlexGrid.Classic.RedrawSettings.flexRDDirect
                Exit Sub
        End Select
        ' Places the current row on the first data row, just below the two fixed header rows.
        Grid.Row = Grid.FixedRows
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Grid.Redraw = C1.Win.C1FlexGrid.Classic.RedrawSettings.flexRDDirect
        Exit Sub

' On a build error, redraw is restored first so the partly built grid is visible behind the
' message, then the cursor and progress bar are reset.
ErrHandler:
        Grid.Redraw = C1.Win.C1FlexGrid.Classic.RedrawSettings.flexRDDirect
        Msg = My.Resources.mainmenu_There_was_an_error_building_this_report__Please_check_data_
        MsgBox(Msg, MsgBoxStyle.Critical, My.Resources.StormApp_Data_Error)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        ProgressBar.Value = 0
    End Sub

    ''' <summary>
    ''' Lays out the 13 tool-panel controls as one column of equal heights in twips, starting 60
    ''' twips from the top and leaving 60 at the bottom. For example, a panel 4020 twips high gives
    ''' H = (4020 - 120) / 13 = 300, so the column spans 60 to 3960.
    ''' </summary>
    Sub ButtonSize()
        Dim H As Short
        H = (VB6Compatability.PixelsToTwipsY(ToolPanel.Height) - 120) / 13
        DialgBut.Height = VB6Compatability.TwipsToPixelsY(H)
        DialgBut.Top = VB6Compatability.TwipsToPixelsY(60)
        ' Each control's Top is the previous control's Top plus its Height, so this order must be
        ' kept. Moving a line above the one that sets its predecessor's size would place it from
        ' stale values.
        _JTYPEBUT_0.Top = VB6Compatability.TwipsToPixelsY(VB6Compatability.PixelsToTwipsY(DialgBut.Top) + VB6Compatability.PixelsToTwipsY(DialgBut.Height))
        _JTYPEBUT_0.Height = VB6Compatability.TwipsToPixelsY(H)
        _JTYPEBUT_1.Height = VB6Compatability.TwipsToPixelsY(H)
        _JTYPEBUT_2.Height = VB6Compatability.TwipsToPixelsY(H)
        _JTYPEBUT_3.Height = VB6Compatability.TwipsToPixelsY(H)
        _JTYPEBUT_4.Height = VB6Compatability.TwipsToPixelsY(H)
        _JTYPEBUT_5.Height = VB6Compatability.TwipsToPixelsY(H)
        _JTYPEBUT_6.Height = VB6Compatability.TwipsToPixelsY(H)
        _JTYPEBUT_7.Height = VB6Compatability.TwipsToPixelsY(H)
        _JTYPEBUT_8.Height = VB6Compatability.TwipsToPixelsY(H)
        _JTYPEBUT_1.Top = VB6Compatability.TwipsToPixelsY(VB6Compatability.PixelsToTwipsY(_JTYPEBUT_0.Top) + VB6Compatability.PixelsToTwipsY(_JTYPEBUT_0.Height))
        _JTYPEBUT_2.Top = VB6Compatability.TwipsToPixelsY(VB6Compatability.PixelsToTwipsY(_JTYPEBUT_1.Top) + VB6Compatability.PixelsToTwipsY(_JTYPEBUT_1.Height))
        _JTYPEBUT_3.Top = VB6Compatability.TwipsToPixelsY(VB6Compatability.PixelsToTwipsY(_JTYPEBUT_2.Top) + VB6Compatability.PixelsToTwipsY(_JTYPEBUT_2.Height))
        _JTYPEBUT_4.Top = VB6Compatability.TwipsToPixelsY(VB6Compatability.PixelsToTwipsY(_JTYPEBUT_3.Top) + VB6Compatability.PixelsToTwipsY(_JTYPEBUT_3.Height))
        _JTYPEBUT_5.Top = VB6Compatability.TwipsToPixelsY(VB6Compatability.PixelsToTwipsY(_JTYPEBUT_4.Top) + VB6Compatability.PixelsToTwipsY(_JTYPEBUT_4.Height))
        _JTYPEBUT_6.Top = VB6Compatability.TwipsToPixelsY(VB6Compatability.PixelsToTwipsY(_JTYPEBUT_5.Top) + VB6Compatability.PixelsToTwipsY(_JTYPEBUT_5.Height))
        _JTYPEBUT_7.Top = VB6Compatability.TwipsToPixelsY(VB6Compatability.PixelsToTwipsY(_JTYPEBUT_6.Top) + VB6Compatability.PixelsToTwipsY(_JTYPEBUT_6.Height))
        _JTYPEBUT_8.Top = VB6Compatability.TwipsToPixelsY(VB6Compatability.PixelsToTwipsY(_JTYPEBUT_7.Top) + VB6Compatability.PixelsToTwipsY(_JTYPEBUT_7.Height))
        RunoffGrid.Height = VB6Compatability.TwipsToPixelsY(H)
        RunoffGrid.Top = VB6Compatability.TwipsToPixelsY(VB6Compatability.PixelsToTwipsY(_JTYPEBUT_8.Top) + VB6Compatability.PixelsToTwipsY(_JTYPEBUT_8.Height))
        CANCELBUT.Height = VB6Compatability.TwipsToPixelsY(H)
        CANCELBUT.Top = VB6Compatability.TwipsToPixelsY(VB6Compatability.PixelsToTwipsY(RunoffGrid.Top) + VB6Compatability.PixelsToTwipsY(RunoffGrid.Height))
        GOKBUT.Height = VB6Compatability.TwipsToPixelsY(H)
        GOKBUT.Top = VB6Compatability.TwipsToPixelsY(VB6Compatability.PixelsToTwipsY(CANCELBUT.Top) + VB6Compatability.PixelsToTwipsY(CANCELBUT.Height))
    End Sub

    ''' <summary>
    ''' Only the end of a scroll gesture is forwarded here, so dragging the thumb does not call
    ''' SCROLLX_Change on every intermediate position.
    ''' </summary>
    Private Sub SCROLLX_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles SCROLLX.Scroll
        Select Case eventArgs.Type
            Case System.Windows.Forms.ScrollEventType.EndScroll
                SCROLLX_Change(eventArgs.NewValue)
        End Select
    End Sub

    Private Sub SCROLLY_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles SCROLLY.Scroll
        Select Case eventArgs.Type
            Case System.Windows.Forms.ScrollEventType.EndScroll
                SCROLLY_Change(eventArgs.NewValue)
        End Select
    End Sub

    ''' <summary>
    ''' Creates EndNo + 1 picture boxes, indexed 0 through EndNo, as hidden 24 by 24 children of
    ''' PlanPic, and replaces the Image1 list with them. All boxes share the same three handlers, so
    ''' those handlers must tell boxes apart through the sender.
    ''' </summary>
    Private Sub InitPictureBoxArray(ByVal EndNo As Short)
        Dim i As Short
        Dim NewPictureBox As System.Windows.Forms.PictureBox
        Dim PictureBoxName As String

        Image1 = New List(Of System.Windows.Forms.PictureBox)

        For i = 0 To EndNo
            NewPictureBox = New System.Windows.Forms.PictureBox()
            PictureBoxName = "_Image1_" & i.ToString
            CType(NewPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
            PlanPic.Controls.Add(NewPictureBox)
            With NewPictureBox
                .BackColor = System.Drawing.Color.Transparent
                .Cursor = System.Windows.Forms.Cursors.Hand
                .Name = PictureBoxName
                .TabStop = False
                .Visible = False
                ' EndInit is called before the size is set, so the 24 by 24 size is applied after
                ' initialization completes.
                CType(NewPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
                .Height = 24
                .Width = 24
            End With
            AddHandler NewPictureBox.Click, AddressOf Image1_Click
            AddHandler NewPictureBox.DoubleClick, AddressOf Image1_DoubleClick
            AddHandler NewPictureBox.MouseMove, AddressOf Image1_MouseMove

            Image1.Add(NewPictureBox)
        Next i

    End Sub

    ''' <summary>
    ''' A ToolStripItem has one owner, so adding the items to ContextMenuLine takes them out of
    ''' MNULine. They are first copied to an array because moving them changes the source collection
    ''' during the transfer.
    ''' </summary>
    Private Sub FillContextMenuLine()
        Dim Items(MNULine.DropDownItems.Count - 1) As System.Windows.Forms.ToolStripItem
        'Fill the context menu with a copy of the main menu.
        MNULine.DropDownItems.CopyTo(Items, 0)
        ContextMenuLine.Items.Clear()
        ContextMenuLine.Items.AddRange(Items)
    End Sub

    ''' <summary>
    ''' Returns the borrowed items to MNULine when the context menu closes; without this, the main
    ''' menu would stay empty after the first popup.
    ''' </summary>
    Private Sub ContextMenuLine_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripDropDownClosedEventArgs) Handles ContextMenuLine.Closed
        Dim Items(ContextMenuLine.Items.Count - 1) As System.Windows.Forms.ToolStripItem

        'Put the items back into the main menu.
        ContextMenuLine.Items.CopyTo(Items, 0)

        MNULine.DropDownItems.Clear()
        MNULine.DropDownItems.AddRange(Items)

    End Sub

    ''' <summary>
    ''' Mirrors ContextMenuLine_Closed for the adding menu: the items are moved back into MNUAdding
    ''' so the main menu is whole again.
    ''' </summary>
    Private Sub ContextMenuAdding_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripDropDownClosedEventArgs) Handles ContextMenuAdding.Closed
        Dim Items(ContextMenuAdding.Items.Count - 1) As System.Windows.Forms.ToolStripItem

        'Put the items back into the main menu.
        ContextMenuAdding.Items.CopyTo(Items, 0)

        MNUAdding.DropDownItems.Clear()
        MNUAdding.DropDownItems.AddRange(Items)

    End Sub

    Private Sub FillContextMenuAdding()
        Dim Items(MNUAdding.DropDownItems.Count - 1) As System.Windows.Forms.ToolStripItem
        'Fill the context menu with a copy of the main menu.
        MNUAdding.DropDownItems.CopyTo(Items, 0)
        ContextMenuAdding.Items.Clear()
        ContextMenuAdding.Items.AddRange(Items)
    End Sub

    ''' <summary>
    ''' An open text edit is cancelled first: either the current label already has text, or it is
    ''' the newest label and no annotation is in progress.
    ''' </summary>
    Private Sub PlanPic_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PlanPic.MouseClick
        If TextEdit = True And UserLab(LabelIndex).Text <> vbNullString Then
            CANCELBUT_ClickEvent(CANCELBUT, New System.EventArgs())
        ElseIf TextEdit = True And max_index = LabelIndex And Annotating = False Then
            CANCELBUT_ClickEvent(CANCELBUT, New System.EventArgs())
        End If

        Dim MinDist As Single
        Dim Xvl As Single
        Dim Yvl As Single
        Dim J As Single
        ' These statics keep the endpoints and index of the line highlighted by the previous
        ' click, so the next click can repaint it in the normal colour before anything else is
        ' selected.
        Static Xvl1 As Single
        Static Yvl1 As Single
        Static Xvl2 As Single
        Static Yvl2 As Single
        Static LVL As Short

        ' In zoom mode the click becomes the centre of a new view half as wide and half as high as
        ' the current one. For example, with X1 = 0, X2 = 400 and a click at x = 100, the new span
        ' is 0 to 200.
        If ZoomOn = True Then
            Xvl = PlanPic.ScaleX(e.X, VB6Constants.vbPixels, PlanPic.ScaleMode) + PlanPic.ScaleLeft
            Yvl = PlanPic.ScaleY(e.Y, VB6Constants.vbPixels, PlanPic.ScaleMode) + PlanPic.ScaleTop

            ZX1 = CSng(Xvl - 0.25 * (X2 - X1))
            ZY1 = CSng(Yvl + 0.25 * (Y1 - Y2))

            ZX2 = CSng(Xvl + 0.25 * (X2 - X1))
            ZY2 = CSng(Yvl - 0.25 * (Y1 - Y2))
            ' A zoom that would make either side of the view 15 * SIFeet or smaller is refused
            ' with a beep, and the current extents are kept.
            If Math.Abs(ZX2 - ZX1) <= 15 * SIFeet Or Math.Abs(ZY1 - ZY2) <= 15 * SIFeet Then
                Beep()
            Else
                X1 = ZX1
                Y1 = ZY1
                X2 = ZX2
                Y2 = ZY2
                ' Change is held at 1 while both scroll bars are reset to a range centred on 0,
                ' and it is cleared afterwards. InitialScrollX2 and InitialScrollY1 record the new
                ' view edges.
                Change = 1
                InitialScrollX2 = X2
                InitialScrollY1 = Y1
                SCROLLX.Minimum = -50
                SCROLLX.Maximum = 50 + SCROLLX.LargeChange - 1
                SCROLLX.Value = 0
                SCROLLY.Minimum = -50
                SCROLLY.Maximum = 50 + SCROLLY.LargeChange - 1
                SCROLLY.Value = 0
                Change = 0
                PlanPic.Cursor = System.Windows.Forms.Cursors.Default
            End If
            DrawPlan()

            Exit Sub
        End If
        ' A click that ends a label move or a zero-point move only finishes that mode, and no
        ' hit-testing follows.
        If MoveLabel = True Then
            MoveLabel = False
            LabelIndex = 0
            Exit Sub
        End If
        If MoveZero = True Then
            MoveZero = False
            LabelIndex = 0
            DrawPlan()
            Exit Sub
        End If
        If PlanAng = True Then
            Exit Sub
        End If
        ' The pick tolerance is 1% of the visible width, but never less than 1 * SIFeet. A view
        ' 500 units wide gives 5.
        MinDist = 0.01 * PlanPic.ScaleWidth
        If MinDist < 1 * SIFeet Then
            MinDist = 1 * SIFeet
        End If
        Me.Cursor = System.Windows.Forms.Cursors.Default
        ' After an edit, the remembered highlighted line is forgotten, so it is not repainted on
        ' this click.
        If IWasEdited = 1 Then
            LVL = 0
            Xvl2 = 0.0#
            Yvl2 = 0.0#
        End If
        IWasEdited = 0
        PlanPic.FillStyle = 0
        PlanPic.DrawStyle = 0
        PlanPic.DrawWidth = 1
        ' The hit test uses ZX1 and ZY1, which this handler does not set outside the zoom branch.
        ' It runs only when the cursor is not SizeAll, and the first line within tolerance wins.
        If PlanPic.Cursor <> System.Windows.Forms.Cursors.SizeAll Then
            For J = 1 To LOP
                ' A hit on the end point of line J, compared as squared distances to avoid a
                ' square root, selects the line directly.
                If ((ZX1 - XCRD(J)) * (ZX1 - XCRD(J))) + ((ZY1 - YCRD(J)) * (ZY1 - YCRD(J))) < (MinDist * MinDist) Then
                    GoTo KillLine
                End If
                ' Lines whose x-extent exceeds 10% of RLC are parameterised along x and others
                ' along y, which avoids dividing by a near-zero span. For example, a line from
                ' (0,0) to (100,50) clicked at (40,22) gives t = 0.4 and an interpolated y of 20,
                ' which is within 5 of 22, so it is a hit.
                If Math.Abs(XCRD(J) - XCRDD(J)) > 0.1 * RLC(J) Then
                    Xvl = (ZX1 - XCRDD(J)) / (XCRD(J) - XCRDD(J))
                    If Xvl < 0 Or Xvl > 1 Then
                        Continue For
                    End If
                    Yvl = YCRDD(J) + (Xvl * (YCRD(J) - YCRDD(J)))
                    If ZY1 <= Yvl + MinDist And ZY1 >= Yvl - MinDist Then
                        GoTo KillLine
                    End If
                Else
                    ' Here the y-extent is used as the divisor, and the click must fall between
                    ' the two ends (0 to 1) before the horizontal distance is checked.
                    Yvl = (ZY1 - YCRDD(J)) / (YCRD(J) - YCRDD(J))
                    If Yvl < 0 Or Yvl > 1 Then Continue For
                    Xvl = XCRDD(J) + (Yvl * (XCRD(J) - XCRDD(J)))
                    If ZX1 <= Xvl + MinDist And ZX1 >= Xvl - MinDist Then GoTo KillLine
                End If
            Next J
        End If
        ' Labels are hit-tested as boxes running from X to X + Wid and from Y down to Y - Hgt, so
        ' Y is the top edge. The first matching label is selected and the line selection is
        ' cleared.
        If MoveLabel = False Then
            For J = 1 To max_index
                If ZX1 >= UserLab(J).X And ZX1 <= UserLab(J).X + UserLab(J).Wid Then
                    If ZY1 <= UserLab(J).Y And ZY1 >= UserLab(J).Y - UserLab(J).Hgt Then
                        LabelIndex = J
                        LineNo = 0
                        Annotate.Enabled = False
                        DrawPlan()
                        EDITBUT.Enabled = True
                        DELETEBUT.Enabled = True
                        Exit Sub
                    End If
                End If
            Next J
        Else
            MoveLabel = False
        End If
        System.Windows.Forms.Application.DoEvents()
        LabelIndex = 0
        FontBut.Enabled = False
        Annotate.Enabled = True
        DrawPlan()

        ' A click on empty space with no remembered highlight just resets the line counters and
        ' the status text.
        If Xvl2 = 0.0# And Yvl2 = 0.0# Then  'No line selected
            NoLines.Text = String.Format(My.Resources.mainmenu_No__Lines___0_, Str(LOP))
            LineNo = 0
            EL = 0
            PlanPic.Focus()
            Exit Sub
        End If

        ' The remembered line is painted in background colour and then in LineColor, together with
        ' its structure and any DNSLN structure, so the red highlight is removed after DrawPlan.
        PlanPic.DrawWidth = LineWidth
        PlanPic.Line(Xvl1, Yvl1, Xvl2, Yvl2, System.Drawing.ColorTranslator.ToOle(PlanPic.BackColor), False, False)
        PlanPic.DrawWidth = LineWidth
        PlanPic.Line(Xvl1, Yvl1, Xvl2, Yvl2, LineColor, False, False)
        PlanPic.FillColor = LineColor
        PlanPic.PSet(Xvl2, Yvl2, LineColor)
        DrawStruct(LVL, LineColor)
        If DNSLN(LVL) Then
            PlanPic.PSet(Xvl1, Yvl1, LineColor)
            DrawStruct(DNSLN(LVL), LineColor)
        End If
        ' Clear variables
        Xvl1 = 0.0#
        Yvl1 = 0.0#
        Xvl2 = 0.0#
        Yvl2 = 0.0#
        LVL = 0
        EL = 0
        NoLines.Text = String.Format(My.Resources.mainmenu_No__Lines___0_, Str(LOP))
        EDITBUT.Enabled = False
        DELETEBUT.Enabled = False
        DeflAngle.Text = vbNullString
        Length.Text = vbNullString
        PlanPic.Focus()
        Exit Sub

' Reached with J still holding the index of the line that was hit. The previous highlight is
' repainted normally first, then line J is erased and redrawn in red.
KillLine:  ' Draw Killed label and background color on the line and alt.stucture using redraw code
        LabelIndex = 0
        FontBut.Enabled = False
        Annotate.Enabled = True
        DrawPlan()
        If Xvl2 = 0.0# And Yvl2 = 0.0# Then  'No line selected
            '  does not need any code
        Else
            PlanPic.DrawWidth = LineWidth
            PlanPic.Line(Xvl1, Yvl1, Xvl2, Yvl2, System.Drawing.ColorTranslator.ToOle(PlanPic.BackColor), False, False)
            PlanPic.DrawWidth = LineWidth
            PlanPic.Line(Xvl1, Yvl1, Xvl2, Yvl2, LineColor, False, False)
            PlanPic.FillColor = LineColor
            PlanPic.PSet(Xvl2, Yvl2, LineColor)
            DrawStruct(LVL, LineColor)
            ' For a line with no DNSLN entry, the filled black circle at its upstream point is
            ' drawn again after the normal repaint.
            If DNSLN(LVL) = 0 Then   ' not a altn. structure so put back the killed structure circle
                PlanPic.FillColor = QBColor(0)
                PlanPic.PSet(XCRDD(LVL), YCRDD(LVL), QBColor(0))
                PlanPic.Circle(True, 0, 0, 0.5 * DStrWid, QBColor(0), Single.NaN, Single.NaN, 1)
                PlanPic.FillColor = LineColor
            End If
            If DNSLN(LVL) Then
                PlanPic.PSet(Xvl1, Yvl1, LineColor)
                DrawStruct(DNSLN(LVL), LineColor)
            End If
        End If

        ' Line J and its structure are painted in background colour before the red pass, so no
        ' traces of the earlier colour show at the edges.
        PlanPic.Line(XCRDD(J), YCRDD(J), XCRD(J), YCRD(J), System.Drawing.ColorTranslator.ToOle(PlanPic.BackColor), False, False)

        PlanPic.FillColor = System.Drawing.ColorTranslator.ToOle(PlanPic.BackColor)
        PlanPic.PSet(XCRD(J), YCRD(J), System.Drawing.ColorTranslator.ToOle(PlanPic.BackColor))
        DrawStruct(J, System.Drawing.ColorTranslator.ToOle(PlanPic.BackColor))
        PlanPic.DrawWidth = LineWidth
        ' Killed line red
        PlanPic.Line(XCRDD(J), YCRDD(J), XCRD(J), YCRD(J), RGB(255, 0, 0), False, False)
        PlanPic.DrawWidth = LineWidth
        PlanPic.FillColor = RGB(255, 0, 0)
        PlanPic.PSet(XCRD(J), YCRD(J), RGB(255, 0, 0))
        DrawStruct(J, RGB(255, 0, 0))

        ' The hit line's endpoints and index are stored in the statics, so the next click can undo
        ' this highlight. EL and LineNo mark it as the current line for the edit and delete
        ' buttons.
        Xvl1 = XCRDD(J)
        Yvl1 = YCRDD(J)
        Xvl2 = XCRD(J)
        Yvl2 = YCRD(J)
        LVL = J
        EL = J
        LineNo = EL

        EDITBUT.Enabled = True
        DELETEBUT.Enabled = True

        DeflAngle.Text = ANG(EL).ToString(LineFormat)
        Length.Text = RLC(EL).ToString(LineFormat)
        NoLines.Text = String.Format(My.Resources.mainmenu_Line_0__of_1_, Str(J), Str(LOP))
        If LabelIndex > 0 Then
            LabelIndex = 0
            DrawPlan()
        End If
    End Sub

    Private Sub FillContextMenuLabels()
        Dim Items(MNUPLANLABELS.DropDownItems.Count - 1) As System.Windows.Forms.ToolStripItem
        'Fill the context menu with a copy of the main menu.
        MNUPLANLABELS.DropDownItems.CopyTo(Items, 0)
        ContextMenuLabels.Items.Clear()
        ContextMenuLabels.Items.AddRange(Items)
    End Sub

    Private Sub ContextMenuLabels_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripDropDownClosedEventArgs) Handles ContextMenuLabels.Closed
        Dim Items(ContextMenuLabels.Items.Count - 1) As System.Windows.Forms.ToolStripItem

        'Put the items back into the main menu.
        ContextMenuLabels.Items.CopyTo(Items, 0)

        MNUPLANLABELS.DropDownItems.Clear()
        MNUPLANLABELS.DropDownItems.AddRange(Items)

    End Sub

    ''' <summary>
    ''' Every value change, including those set in code such as the zoom reset, also reaches
    ''' SCROLLY_Change, in addition to the EndScroll path.
    ''' </summary>
    Private Sub SCROLLY_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SCROLLY.ValueChanged
        SCROLLY_Change(SCROLLY.Value)
    End Sub

    Private Sub SCROLLX_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SCROLLX.ValueChanged
        SCROLLX_Change(SCROLLX.Value)
    End Sub

    Private Sub ToolPanel_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolPanel.Resize
        ' Layout is skipped until Initialized is set, so resize events raised during construction
        ' do not run ButtonSize.
        If Initialized Then
            ButtonSize()
        End If
    End Sub

    ''' <summary>
    ''' ABox forwards its mouse events to the PlanPic handlers, so clicks over it act as if made on
    ''' the plan itself.
    ''' </summary>
    Private Sub ABox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ABox.MouseDown
        PlanPic_MouseDown(PlanPic, TransMouseEventBetweenControls(e, ABox, PlanPic))
    End Sub

    Private Sub ABox_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ABox.MouseUp
        PlanPic_MouseUp(PlanPic, TransMouseEventBetweenControls(e, ABox, PlanPic))
    End Sub

    Private Sub ABox_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ABox.MouseClick
        PlanPic_MouseClick(PlanPic, TransMouseEventBetweenControls(e, ABox, PlanPic))
    End Sub

    Private Sub ABox_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ABox.MouseMove
        PlanPic_MouseMove(PlanPic, TransMouseEventBetweenControls(e, ABox, PlanPic))
    End Sub

    ''' <summary>
    ''' Converts the event point through screen coordinates from the source control to the
    ''' destination's client area, keeping the button, click count and wheel delta. For example, if
    ''' ABox sits at (50,30) in PlanPic, a point at (10,5) becomes (60,35).
    ''' </summary>
    Private Function TransMouseEventBetweenControls(ByRef e As System.Windows.Forms.MouseEventArgs, ByRef source As Object, ByRef dest As System.Windows.Forms.Control) As System.Windows.Forms.MouseEventArgs
        Dim pt As New System.Drawing.Point(e.X, e.Y)
        pt = source.PointToScreen(pt)
        pt = dest.PointToClient(pt)
        Return New System.Windows.Forms.MouseEventArgs(e.Button, e.Clicks, pt.X, pt.Y, e.Delta)
    End Function

End Class
