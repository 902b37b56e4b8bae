' Shows and steps through the hydraulic results of one line at a time, and lets the user change
' its pipe values. DISPLAYLine fills two grids for line X: Grid holds the computed results and
' Grid2 holds the pipe inputs. It then forces a Grid2 click so the edit buttons and the plot match
' the selected column. The navigation handlers (start, end, image click) move LineIndex through
' the LINUM ordering. They rerun FlowCalc and CALC where needed, replot through PlotDirector, and
' take a fresh UndoSave snapshot, so UNDO starts disabled after each jump. All state is shared
' through module-level arrays and flags such as LineIndex, LOP, PlotLineNo, ElevChange, ColIndex
' and the Designing variables.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class INTERACT
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Builds the 1-based RadioButs array, centres the form, and stacks the drawing panel, picture
    ''' and buttons from the bottom edge upward before running the activation logic.
    ''' </summary>
    Private Sub INTERACT_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Index 0 is left unused; Grid2_Click reads RadioButs(1), so this array must be filled
        ' before any grid click can run.
        RadioButs(1) = RadioButtonProfile
        RadioButs(2) = RadioButtonInlet
        RadioButs(3) = RadioButtonPlan

        '------center
        Dim AboveTaskbar As Integer = SystemInformation.WorkingArea.Height
        ' X is centred on the full primary screen width, but Y is centred within the working area,
        ' which keeps the form above the taskbar. For example, a 1920-pixel screen and an
        ' 800-pixel form give X = 560. The width and height of 0 are ignored because only X and Y
        ' are specified.
        SetBounds(System.Math.Round((Screen.PrimaryScreen.Bounds.Width - Width) / 2), System.Math.Round((AboveTaskbar - Height) / 2), 0, 0, BoundsSpecified.X Or BoundsSpecified.Y)

        '----- so drawing is right on the screen
        Panel3D2.Top = Me.Height - VB6Compatability.TwipsToPixelsY(705) - Panel3D2.Height

        '-----Pic size
        Pic.Height = Panel3D2.Top - VB6Compatability.TwipsToPixelsY(195) - Pic.Top

        '---- line things up
        UNDO.Top = Panel3D2.Top
        ' UNDO and REDESIGN share the panel's top edge, which was already fixed relative to the
        ' form's height above.
        REDESIGN.Top = Panel3D2.Top

        ' EXITBUT and ENDBUT are bottom-aligned with Panel3D2 by subtracting each button's own
        ' height from the panel's bottom edge.
        EXITBUT.Top = Panel3D2.Top + Panel3D2.Height - EXITBUT.Height
        ENDBUT.Top = Panel3D2.Top + Panel3D2.Height - ENDBUT.Height
        ' Centres the button on the panel's midline. For example, a panel top of 400 and height of
        ' 60 give a midline of 430, so a 24-pixel button gets top 418. The other navigation
        ' buttons copy this top.
        GoToStartBut.Top = Panel3D2.Top + Panel3D2.Height * 0.5 - GoToStartBut.Height * 0.5
        GoToEndBut.Top = GoToStartBut.Top
        BACKBUT.Top = GoToStartBut.Top
        CONTINUEBUT.Top = GoToStartBut.Top

        ' ImLoading is raised only around the programmatic check, so code that consults the flag
        ' can tell this load-time change from a user click.
        If ALIGN = 1 Then
            ImLoading = True
            LockInvBut.Checked = True
            ImLoading = False
        End If

        ' The activation logic is called directly, so it also runs once as part of loading.
        INTERACT_Activated()
    End Sub
    ''' <summary>
    ''' Rebuilds both grids for line number X. Each grid has two header rows and one data row. Free
    ''' merging on row 0 lets equal adjacent captions, such as the two Q columns, join into one
    ''' spanning header above the Actual/Capacity and Dn/Up sub-captions. X is only read.
    ''' </summary>
    Public Sub DISPLAYLine(ByRef X As Short)
        ' With Jct equal to True, the Case Jct branch below matches whenever InlControl(X) is
        ' True.
        Const Jct As Boolean = True
        Note1 = False
        Grid.Cols = 15
        Grid.Rows = 3
        Grid.MergeCells = MergeSettings.flexMergeFree
        Grid.MergeRow(0) = True
        Dim Col As Short
        For Col = 0 To Grid.Cols - 1
            Grid.FixedAlignment(Col) = AlignmentSettings.flexAlignCenterCenter
            Grid.ColAlignment(Col) = AlignmentSettings.flexAlignCenterCenter
        Next Col

        Grid.ColWidth(0) = 30
        For Col = 1 To Grid.Cols - 1
            ' Column 0 keeps a fixed 30. The rest of the width is shared evenly by the other 14
            ' columns, less 1 each. For example, a width of 450 gives (450 - 30) / 14 - 1 = 29.
            Grid.ColWidth(Col) = System.Math.Round((((Grid.Width) - Grid.ColWidth(0)) / (Grid.Cols - 1)) - 1)
        Next Col

        Grid.Row = 0
        Grid.RowHeight(0) = 21
        Grid.Col = 0
        Grid.Text = My.Resources.Resources.StormApp_Line
        Grid.Col = 1
        Grid.Text = My.Resources.Resources.interact_Q_ & unitTypeMap.lookUpDisplayString(UnitQ)
        Grid.Col = 2
        Grid.Text = My.Resources.Resources.interact_Q_ & unitTypeMap.lookUpDisplayString(UnitQ)
        Grid.Col = 3
        Grid.Text = String.Format(My.Resources.Resources.interact_Invert_Elev__0_, unitTypeMap.lookUpDisplayString(UnitFeet))
        Grid.Col = 4
        Grid.Text = String.Format(My.Resources.Resources.interact_Invert_Elev__0_, unitTypeMap.lookUpDisplayString(UnitFeet))
        Grid.Col = 5
        Grid.Text = String.Format(My.Resources.Resources.interact_Depth__0_, unitTypeMap.lookUpDisplayString(UnitFeet))
        Grid.Col = 6
        Grid.Text = String.Format(My.Resources.Resources.interact_Depth__0_, unitTypeMap.lookUpDisplayString(UnitFeet))
        Grid.Col = 7
        Grid.Text = String.Format(My.Resources.Resources.interact_Depth__0_, unitTypeMap.lookUpDisplayString(UnitFeet))
        Grid.Col = 8
        Grid.Text = String.Format(My.Resources.Resources.interact_HGL__0_, unitTypeMap.lookUpDisplayString(UnitFeet))
        Grid.Col = 9
        Grid.Text = String.Format(My.Resources.Resources.interact_HGL__0_, unitTypeMap.lookUpDisplayString(UnitFeet))
        Grid.Col = 10
        Grid.Text = String.Format(My.Resources.Resources.interact_HGL__0_, unitTypeMap.lookUpDisplayString(UnitFeet))
        Grid.Col = 11
        Grid.Text = String.Format(My.Resources.Resources.StormApp_Velocity__0_, unitTypeMap.lookUpDisplayString(UnitVel))
        Grid.Col = 12
        Grid.Text = String.Format(My.Resources.Resources.StormApp_Velocity__0_, unitTypeMap.lookUpDisplayString(UnitVel))
        Grid.Col = 13
        Grid.Text = String.Format(My.Resources.Resources.interact_Cover__0_, unitTypeMap.lookUpDisplayString(UnitFeet))
        Grid.Col = 14
        Grid.Text = String.Format(My.Resources.Resources.interact_Cover__0_, unitTypeMap.lookUpDisplayString(UnitFeet))

        Grid.Row = 1
        Grid.RowHeight(1) = 21
        Grid.Col = 0
        ' Merging column 0 lets the two "Line" captions in rows 0 and 1 join vertically.
        Grid.MergeCol(0) = True
        Grid.Text = My.Resources.Resources.StormApp_Line
        Grid.Col = 1
        Grid.Text = My.Resources.Resources.StormApp_Actual
        Grid.Col = 2
        Grid.Text = My.Resources.Resources.StormApp_Capacity
        Grid.Col = 3
        Grid.Text = My.Resources.Resources.StormApp_Dn
        Grid.Col = 4
        Grid.Text = My.Resources.Resources.StormApp_Up
        Grid.Col = 5
        Grid.Text = My.Resources.Resources.StormApp_Dn
        Grid.Col = 6
        Grid.Text = My.Resources.Resources.StormApp_Up
        Grid.Col = 7
        Grid.Text = My.Resources.Resources.StormApp_Hw
        Grid.Col = 8
        Grid.Text = My.Resources.Resources.StormApp_Dn
        Grid.Col = 9
        Grid.Text = My.Resources.Resources.StormApp_Up
        Grid.Col = 10
        Grid.Text = My.Resources.Resources.StormApp_Jnct
        Grid.Col = 11
        Grid.Text = My.Resources.Resources.StormApp_Dn
        Grid.Col = 12
        Grid.Text = My.Resources.Resources.StormApp_Up
        Grid.Col = 13
        Grid.Text = My.Resources.Resources.StormApp_Dn
        Grid.Col = 14
        Grid.Text = My.Resources.Resources.StormApp_Up

        Grid.Row = 2
        For Col = 0 To Grid.Cols - 1
            Grid.ColAlignment(Col) = AlignmentSettings.flexAlignCenterCenter
        Next Col
        Grid.Row = 2
        Grid.RowHeight(2) = 28
        Grid.Col = 0
        ' The line number is written straight into the cell; Option Strict Off allows the implicit
        ' Short-to-String conversion.
        Grid.Text = X
        Grid.Col = 1
        Grid.Text = QCH(X).ToString(UnitFormat)
        Grid.Col = 2
        Grid.Text = QCAP(X).ToString(UnitFormat)
        Grid.Col = 3
        Grid.Text = INVD(X).ToString(UnitFormat)
        Grid.Col = 4
        Grid.Text = INVU(X).ToString(UnitFormat)
        Grid.Col = 5
        ' Note1 is raised when HGDN exactly equals INVD plus CD, NDepth, PRISE, or the mean of CD
        ' and PRISE truncated to three decimals. For example, CD 1.2345 and PRISE 2.0 give
        ' Fix(1617.25) / 1000 = 1.617. The test uses exact Single equality.
        Dim BS As Single = HGDN(X)
        If BS = INVD(X) + CD(X) Then
            Note1 = True
        ElseIf BS = INVD(X) + NDepth(X) Then
            Note1 = True
        ElseIf BS = INVD(X) + PRISE(X) Then
            Note1 = True
        ElseIf BS = INVD(X) + Fix((CD(X) + PRISE(X)) / 2 * 1000) / 1000 Then
            Note1 = True
        Else
            Note1 = False
        End If

        Grid.Text = DEPD(X).ToString(UnitFormat)

        Grid.Col = 6
        Grid.Text = DEPU(X).ToString(UnitFormat)
        Grid.Col = 7
        ' The Hw depth is the junction HGL measured from the upstream invert, not a stored depth.
        Grid.Text = (HGJ(X) - INVU(X)).ToString(UnitFormat)
        Grid.Col = 8
        Grid.Text = HGDN(X).ToString(UnitFormat)
        Grid.Col = 9
        ' A line flagged in Jump gets the StormApp_Blankj suffix appended after its upstream HGL.
        If Jump(X) Then
            Grid.Text = HGUP(X).ToString(UnitFormat) & My.Resources.Resources.StormApp_Blankj
        Else
            Grid.Text = HGUP(X).ToString(UnitFormat)
        End If
        Grid.Col = 10
        Select Case InlControl(X)
            Case Jct
                Grid.Text = HGJ(X).ToString(UnitFormat) & My.Resources.Resources.StormApp_Blanki
            Case Else
                Grid.Text = HGJ(X).ToString(UnitFormat)
        End Select
        Grid.Col = 11
        Grid.Text = VDN(X).ToString(UnitFormat)
        Grid.Col = 12
        Grid.Text = VUP(X).ToString(UnitFormat)
        Grid.Col = 13
        ' Cover is ground minus invert minus PRISE when a ground value is set. For example, GED
        ' 105.0, INVD 100.0 and PRISE 1.5 give 3.50. Without a ground value, MCV is shown, which
        ' matches the rim that Grid2 derives from MCV below.
        If GED(X) > 0 Then
            Grid.Text = (GED(X) - INVD(X) - PRISE(X)).ToString(UnitFormat)
        Else
            Grid.Text = MCV.ToString(UnitFormat)
        End If
        Grid.Col = 14
        If GE(X) > 0 Then
            Grid.Text = (GE(X) - INVU(X) - PRISE(X)).ToString(UnitFormat)
        Else
            Grid.Text = MCV.ToString(UnitFormat)
        End If
        ' Only columns 1 to 14 are auto-sized, so column 0 keeps its fixed width.
        Grid.AutoSize(1, Grid.Cols - 1)

        Grid2.Cols = 8
        Grid2.Rows = 3
        Grid2.MergeCells = MergeSettings.flexMergeFree
        Grid2.MergeRow(0) = True
        For Col = 0 To Grid2.Cols - 1
            Grid2.FixedAlignment(Col) = AlignmentSettings.flexAlignCenterCenter
            Grid2.ColAlignment(Col) = AlignmentSettings.flexAlignCenterCenter
        Next Col

        Grid2.ColWidth(0) = 53
        Dim TotalWidth2 As Single = VB6Compatability.PixelsToTwipsX(Grid2.Width)
        For Col = 1 To Grid2.Cols - 1
            ' Same even split as Grid: column 0 is fixed at 53 and the other 7 columns share the
            ' remainder.
            Grid2.ColWidth(Col) = System.Math.Round((((Grid2.Width) - Grid2.ColWidth(0)) / (Grid2.Cols - 1)) - 1)
        Next Col


        Grid2.Row = 0
        Grid2.RowHeight(0) = 21
        Grid2.Col = 0
        Grid2.Text = My.Resources.Resources.StormApp_Pipe
        Grid2.Col = 1
        Grid2.Text = My.Resources.Resources.StormApp_Pipe

        Grid2.Col = 2
        ' One caption is reused for all three invert columns so they merge into a single header.
        ' It reads "locked" while LockInvBut is checked, which means DISPLAYLine must be rerun to
        ' refresh it after the box changes.
        If LockInvBut.Checked = True Then
            strText = My.Resources.Resources.interact_Invert__locked_
        Else
            strText = My.Resources.Resources.StormApp_Invert
        End If
        Grid2.Text = strText

        Grid2.Col = 3
        Grid2.Text = strText

        Grid2.Col = 4
        Grid2.Text = strText

        Grid2.Col = 5
        Grid2.Text = My.Resources.Resources.interact_Inlet_Rim_Elev
        Grid2.Col = 6
        Grid2.Text = My.Resources.Resources.interact_Inlet_Rim_Elev
        Grid2.Col = 7
        Grid2.Text = My.Resources.Resources.StormApp_Known_Q
        Grid2.Row = 1
        Grid2.RowHeight(1) = 23
        Grid2.Col = 0
        ' Columns 0 and 1 both carry "Pipe" in row 0, so they merge across; Size and Barrels stay
        ' separate in row 1.
        Grid2.MergeCol(0) = True
        Grid2.Text = My.Resources.Resources.StormApp_Size
        Grid2.Col = 1
        Grid2.MergeCol(1) = True
        Grid2.Text = My.Resources.Resources.StormApp_Barrels
        Grid2.Col = 2
        Grid2.Text = My.Resources.Resources.StormApp_Dn
        Grid2.Col = 3
        Grid2.Text = My.Resources.Resources.interact_Dn___Up
        Grid2.Col = 4
        Grid2.Text = My.Resources.Resources.StormApp_Up
        Grid2.Col = 5
        Grid2.Text = My.Resources.Resources.StormApp_Dn
        Grid2.Col = 6
        Grid2.Text = My.Resources.Resources.StormApp_Up
        Grid2.Col = 7
        Grid2.Text = unitTypeMap.lookUpDisplayString(UnitQ)
        Grid2.Row = 2
        For Col = 0 To Grid2.Cols - 1
            Grid2.ColAlignment(Col) = AlignmentSettings.flexAlignCenterCenter
        Next Col
        Grid2.Row = 2
        Grid2.RowHeight(2) = 31
        Grid2.Col = 0
        ' Size is PRISE multiplied by InchPerFt and shown as a whole number by the "0" format.
        Grid2.Text = (PRISE(X) * InchPerFt).ToString("0")
        Grid2.Col = 1
        Grid2.Text = Nb(X).ToString("0")
        Grid2.Col = 2
        Grid2.Text = INVD(X).ToString(UnitFormat)
        Grid2.Col = 3
        ' A positive ElevChange gets an explicit plus-sign resource. Negative values already carry
        ' their minus, and zero is shown plainly.
        If ElevChange > 0 Then
            Grid2.Text = My.Resources.Resources.StormApp_Plus & ElevChange.ToString(UnitFormat)
        Else
            Grid2.Text = ElevChange.ToString(UnitFormat)
        End If
        Grid2.Col = 4
        Grid2.Text = INVU(X).ToString(UnitFormat)
        Grid2.Col = 5
        ' Without a ground value, the rim is derived as INVD + PRISE + MCV. For example, 100.0 +
        ' 1.5 + 3.0 gives 104.5, so the cover column in Grid then shows MCV.
        If GED(X) > 0 Then
            Grid2.Text = GED(X).ToString(UnitFormat)
        Else
            Grid2.Text = (INVD(X) + PRISE(X) + MCV).ToString(UnitFormat)
        End If
        Grid2.Col = 6
        If GE(X) > 0 Then
            Grid2.Text = GE(X).ToString(UnitFormat)
        Else
            Grid2.Text = (INVU(X) + PRISE(X) + MCV).ToString(UnitFormat)
        End If
        Grid2.Col = 7
        Grid2.Text = DQ(X).ToString(UnitFormat)

        Grid2.AutoSize(0, Grid2.Cols - 1)
        ' ColIndex is a 1-based Grid2 column. A value of 0 or one past the 8 columns falls back to
        ' the Size column, and the data-row cell at ColIndex - 1 is then selected.
        If ColIndex = 0 Or ColIndex > Grid2.Cols Then
            ColIndex = 1
        End If
        Grid2.Row = 2
        Grid2.Col = ColIndex - 1
        Grid2.RowSel = 2
        Grid2.ColSel = ColIndex - 1
        ' Simulates a click so that button enablement and the plot follow the restored selection.
        ' Grid2_Click recomputes ColIndex from ColSel, so the value round-trips unchanged.
        Grid2_Click(Grid2, New System.EventArgs())
        ' Leaves IveBeenClicked cleared whichever branch Grid2_Click took.
        IveBeenClicked = False
    End Sub
    ''' <summary>
    ''' Any close that is not an OK result runs the Exit button's logic, so closing from the title
    ''' bar behaves like pressing Exit.
    ''' </summary>
    Private Sub INTERACT_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Me.DialogResult <> System.Windows.Forms.DialogResult.OK Then
            EXITBUT_Click(EXITBUT, New System.EventArgs())
        End If
    End Sub

    ''' <summary>
    ''' Recalculates every line number from LINUM(LineIndex) up to LOP one at a time, then jumps to
    ''' the last position. It beeps and does nothing when already there.
    ''' </summary>
    Private Sub GoToEndBut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GoToEndBut.Click

        If LineIndex = LOP Then
            Beep()
            Exit Sub
        End If
        Cursor = Cursors.WaitCursor
        FlowCalc()
        ' X holds line numbers, not LINUM positions. Each pass points both DesigningLine and
        ' DesigningLine2 at the same single line before CALC.
        For X = LINUM(LineIndex) To LOP
            Designing = True
            DesigningLine = X
            DesigningLine2 = X
            CALC()
            ' A CALC error stops the walk at once, leaving LineIndex, the plot and the undo state
            ' untouched.
            If ErrorCalcStop = True Then
                ErrorCalcStop = False
                Cursor = Cursors.Default
                Exit Sub
            End If
            ' Progress scales linearly with X. For example, a range of 100 with LOP 20 puts X = 5
            ' at 25.
            mainmenu.GetCurrentInstance.ProgressBar.Value = (mainmenu.GetCurrentInstance.ProgressBar.Maximum - mainmenu.GetCurrentInstance.ProgressBar.Minimum) / LOP * X
        Next

        Designing = False
        Cursor = Cursors.Default
        LineIndex = LOP
        mainmenu.GetCurrentInstance.ProgressBar.Value = (mainmenu.GetCurrentInstance.ProgressBar.Maximum - mainmenu.GetCurrentInstance.ProgressBar.Minimum) / LOP * LineIndex
        ' A new current line starts with no pending elevation change, so later Carry buttons stay
        ' disabled until the user edits again.
        ElevChange = 0
        PlotLineNo = LINUM(LineIndex)
        PlotDirector()

        ' The snapshot is taken after the move, and UNDO is disabled, so undo cannot step back
        ' across the jump.
        UndoSave()
        UNDO.Enabled = False

    End Sub
    ''' <summary>
    ''' Moves to the first position without recalculating, unlike the jump to the end. It beeps when
    ''' already at position 1.
    ''' </summary>
    Private Sub GoToStartBut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GoToStartBut.Click

        If LineIndex = 1 Then
            Beep()
            Exit Sub
        End If
        LineIndex = 1
        ' With LineIndex at 1, the bar shows one LOP-th of its range. For example, 100 / 20 gives
        ' 5.
        mainmenu.GetCurrentInstance.ProgressBar.Value = (mainmenu.GetCurrentInstance.ProgressBar.Maximum - mainmenu.GetCurrentInstance.ProgressBar.Minimum) / LOP * LineIndex
        ElevChange = 0
        PlotLineNo = LINUM(LineIndex)
        PlotDirector()

        UndoSave()
        UNDO.Enabled = False
    End Sub
    ''' <summary>
    ''' ColIndex becomes the 1-based selected column. Only in profile mode do the buttons follow
    ''' that column and the plot refresh. Other modes disable every edit button, LockInvBut
    ''' included, which this handler never re-enables.
    ''' </summary>
    Private Sub Grid2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Grid2.Click
        ColIndex = Grid2.ColSel + 1
        If RadioButs(1).Checked = True Then
            Select Case ColIndex
                ' Size, Barrels (2) and Known Q (8) enable no alignment or carry buttons.
                Case 1
                    AlignMCVDnBut.Enabled = False
                    ABUT.Enabled = False
                    CarryUpBut.Enabled = False
                    CarryDnBut.Enabled = False
                Case 2
                    AlignMCVDnBut.Enabled = False
                    ABUT.Enabled = False
                    CarryUpBut.Enabled = False
                    CarryDnBut.Enabled = False
                ' Downstream invert: ABUT needs a nonzero DNSLN entry for the plotted line, and
                ' CarryDn additionally needs a pending ElevChange.
                Case 3
                    If DNSLN(PlotLineNo) = 0 Then
                        ABUT.Enabled = False
                    Else
                        ABUT.Enabled = True
                    End If
                    AlignMCVDnBut.Enabled = NatGrd
                    CarryUpBut.Enabled = False
                    If ElevChange <> 0 And DNSLN(PlotLineNo) > 0 Then
                        CarryDnBut.Enabled = True
                    Else
                        CarryDnBut.Enabled = False
                    End If
                ' ABUT is always enabled for the change column. CarryUp is possible only when the
                ' next line in LINUM order drains into the plotted line, checked by DNSLN of that
                ' line equalling PlotLineNo, and an elevation change is pending.
                Case 4
                    AlignMCVDnBut.Enabled = NatGrd
                    ABUT.Enabled = True
                    If ElevChange <> 0 And DNSLN(PlotLineNo) > 0 Then
                        CarryDnBut.Enabled = True
                    Else
                        CarryDnBut.Enabled = False
                    End If
                    CarryUpBut.Enabled = False
                    If LineIndex < LOP Then
                        If DNSLN(LINUM(LineIndex + 1)) = PlotLineNo Then
                            ABUT.Enabled = True
                            If ElevChange <> 0 Then
                                CarryUpBut.Enabled = True
                            Else
                                CarryUpBut.Enabled = False
                            End If
                        End If
                    End If
                ' Upstream invert: ABUT is enabled only through the same upstream-neighbour test,
                ' so a line with no such neighbour has it disabled.
                Case 5
                    ABUT.Enabled = False
                    CarryUpBut.Enabled = False
                    CarryDnBut.Enabled = False
                    If LineIndex < LOP Then
                        If DNSLN(LINUM(LineIndex + 1)) = PlotLineNo Then
                            ABUT.Enabled = True
                            If ElevChange <> 0 Then
                                CarryUpBut.Enabled = True
                            Else
                                CarryUpBut.Enabled = False
                            End If
                        End If
                    End If
                    AlignMCVDnBut.Enabled = NatGrd
                ' Rim columns allow only AlignMCVDnBut, and only when NatGrd is set.
                Case 6, 7
                    AlignMCVDnBut.Enabled = NatGrd
                    ABUT.Enabled = False
                    CarryUpBut.Enabled = False
                    CarryDnBut.Enabled = False
                Case 8
                    AlignMCVDnBut.Enabled = False
                    ABUT.Enabled = False
                    CarryUpBut.Enabled = False
                    CarryDnBut.Enabled = False
            End Select

            ' IveBeenClicked is True only while Plot13D runs, so that call can tell a grid click
            ' from other plots.
            IveBeenClicked = True
            Plot13D()
            IveBeenClicked = False

        Else
            AlignMCVDnBut.Enabled = False
            ABUT.Enabled = False
            LockInvBut.Enabled = False
            CarryUpBut.Enabled = False
            CarryDnBut.Enabled = False
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Pans the plot window horizontally while keeping its span. For example, with SX1 0, SX2 200,
    ''' InitialScrollSX2 200 and a value of 50, SX2 becomes 200 + 0.5 × 200 = 300 and SX1 becomes
    ''' 100. The step size scales with the current span, so a zoomed-in view moves in finer steps.
    ''' Nothing happens while Change is 1.
    ''' </summary>
    Private Sub HScroll1_Change(ByVal newScrollValue As Integer)
        If Change <> 1 Then
            Dim RR As Single = SX2 - SX1
            SX2 = InitialScrollSX2 + newScrollValue * 0.01 * RR
            SX1 = SX2 - RR
            PlotDirector()
        End If
    End Sub

    Private Sub Image1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _Image1_0.Click, _Image1_1.Click, _Image1_2.Click, _Image1_3.Click, _Image1_4.Click, _Image1_5.Click, _Image1_6.Click, _Image1_7.Click, _Image1_8.Click, _Image1_9.Click, _Image1_10.Click, _Image1_11.Click, _Image1_12.Click, _Image1_13.Click, _Image1_14.Click, _Image1_15.Click, _Image1_16.Click, _Image1_17.Click, _Image1_18.Click, _Image1_19.Click, _Image1_20.Click, _Image1_21.Click, _Image1_22.Click, _Image1_23.Click, _Image1_24.Click, _Image1_25.Click, _Image1_26.Click, _Image1_27.Click, _Image1_28.Click, _Image1_29.Click, _Image1_30.Click, _Image1_31.Click, _Image1_32.Click, _Image1_33.Click, _Image1_34.Click, _Image1_35.Click, _Image1_36.Click, _Image1_37.Click, _Image1_38.Click, _Image1_39.Click, _Image1_40.Click, _Image1_41.Click, _Image1_42.Click, _Image1_43.Click, _Image1_44.Click, _Image1_45.Click, _Image1_46.Click, _Image1_47.Click, _Image1_48.Click, _Image1_49.Click, _Image1_50.Click, _Image1_51.Click, _Image1_52.Click, _Image1_53.Click, _Image1_54.Click, _Image1_55.Click, _Image1_56.Click, _Image1_57.Click, _Image1_58.Click, _Image1_59.Click, _Image1_60.Click, _Image1_61.Click, _Image1_62.Click, _Image1_63.Click, _Image1_64.Click, _Image1_65.Click, _Image1_66.Click, _Image1_67.Click, _Image1_68.Click, _Image1_69.Click, _Image1_70.Click, _Image1_71.Click, _Image1_72.Click, _Image1_73.Click, _Image1_74.Click, _Image1_75.Click, _Image1_76.Click, _Image1_77.Click, _Image1_78.Click, _Image1_79.Click, _Image1_80.Click, _Image1_81.Click, _Image1_82.Click, _Image1_83.Click, _Image1_84.Click, _Image1_85.Click, _Image1_86.Click, _Image1_87.Click, _Image1_88.Click, _Image1_89.Click, _Image1_90.Click, _Image1_91.Click, _Image1_92.Click, _Image1_93.Click, _Image1_94.Click, _Image1_95.Click, _Image1_96.Click, _Image1_97.Click, _Image1_98.Click, _Image1_99.Click, _Image1_100.Click
        ' The sender's position in the Image1 control array is taken as a line number.
        Dim X As Short = Image1.IndexOf(eventSender)
        ' While zoom mode is on, a click only cancels zoom and selects nothing.
        If ZoomOn Then
            ZoomOn = False
            Cursor = Cursors.Default
            Exit Sub
        End If

        Dim LineCounter As Short
        ' Finds the LINUM position holding that line number. If it is already the current
        ' position, or no position matches, LineIndex and ElevChange stay as they were, but the
        ' recalculation below still runs.
        For LineCounter = 1 To LOP
            If LINUM(LineCounter) = X And LineIndex <> LineCounter Then
                LineIndex = LineCounter
                PlotLineNo = LINUM(LineIndex)
                ElevChange = 0
                Exit For
            End If
        Next LineCounter

        ' A new undo baseline is taken on every click that gets past the zoom check, even when the
        ' line did not change.
        UndoSave()
        UNDO.Enabled = False

        ' DesigningLine holds the selected line through FlowCalc and GetUp, and is switched to 1
        ' only for CALC. CALC therefore runs with DesigningLine 1 and DesigningLine2 equal to
        ' GetUp's result.
        DesigningLine = LINUM(LineIndex)
        FlowCalc()
        Designing = True
        DesigningLine2 = GetUp()
        DesigningLine = 1
        CALC()
        Designing = False
        ' The progress bar is set in proportion to LineIndex, as in the start and end handlers,
        ' before the replot.
        mainmenu.GetCurrentInstance.ProgressBar.Value = (mainmenu.GetCurrentInstance.ProgressBar.Maximum - mainmenu.GetCurrentInstance.ProgressBar.Minimum) / LOP * LineIndex
        PlotDirector()

    End Sub

End Class
