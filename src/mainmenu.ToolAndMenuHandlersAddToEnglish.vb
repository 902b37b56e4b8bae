' Event handlers for the main plan control: grid and plan-picture tooltips and clicks, line
' insertion, deletion and editing, lock toggles, background colours, DXF import, the switch to US
' customary units, and the four computation runs. The four runs share one shape: each sets CAP,
' saves it in PreCAP and shows INITIAL under MenuMode.RUN, and treats a CAP of 10 on return as a
' cancel. A run then steps through FlowCalc or CapacityCalc, CALC and CostCalc, moving ProgressBar
' between them. ErrorCalcStop is checked after each stage, and an early exit clears it. Almost
' every path ends in mainmenu_Activated, so menus and the display follow the changed shared state
' such as LOP, EL, CurrentCalc and m_DataMode.
Option Strict Off
Option Explicit On
Imports System.IO
Imports System.Collections.Generic
Imports System.Drawing.Printing

Partial Public Class mainmenu
    Inherits System.Windows.Forms.UserControl

    Private Sub Grid_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Grid.MouseMove
        Dim CurrentCalc As Boolean = True

        ' The checks run in order, so the hint to drag a column wins over every other tooltip. The
        ' report check for RepType 5 comes next, and only after it does the state of the results
        ' decide between no tooltip and the prompt to update.
        If Grid.MouseRow <= Grid.FixedRows - 1 And Grid.MouseCol > Grid.FixedCols - 1 Then
            ToolTip1.SetToolTip(Grid, My.Resources.mainmenu_Drag_column_to_move)
        ElseIf RepType = 5 Then
            ToolTip1.SetToolTip(Grid, String.Format(My.Resources.mainmenu_Cost_report____0_, MAINMOD.CDescr(ScenarioD)))
        ElseIf MAINMOD.CurrentCalc = CurrentCalc Then
            ToolTip1.SetToolTip(Grid, String.Empty)
        Else
            If MAINMOD.LOP > 0 Then
                ToolTip1.SetToolTip(Grid, My.Resources.mainmenu_Update_calculations)
            Else
                ToolTip1.SetToolTip(Grid, String.Empty)
            End If
        End If

    End Sub

    Private Sub IDFBUT_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles IDFBUT.Click
        IDFCOEFF.ShowDialog()
    End Sub

    Private Sub Image1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Short
        ' The index comes from the PictureBox's position in the Image1 collection, so every lookup
        ' below into XCRD, YCRD or INLTYPE uses that position.
        Index = Image1.IndexOf(CType(eventSender, System.Windows.Forms.PictureBox))
        ' While zoom is armed, a click on a picture only disarms it and restores the cursor, and
        ' the click is not passed on to the plan.
        If ZoomOn Then
            ZoomOn = False
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Return
        End If
        ZX1 = XCRD(Index)
        ZY1 = YCRD(Index)
        ' The click is replayed on PlanPic as a single left click at the stored XCRD and YCRD, so
        ' clicking a picture acts like clicking the plan at that point. CInt rounds half to even,
        ' so 12.5 becomes 12 and 13.5 becomes 14.
        PlanPic_MouseClick(PlanPic, New MouseEventArgs(MouseButtons.Left, 1, CInt(ZX1), CInt(ZY1), 0))
    End Sub

    Private Sub Image1_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        ToolTip1.SetToolTip(eventSender, String.Empty)
        ' EL is set to the picture's index before DialgBut_ClickEvent runs, so the dialog opens
        ' for that picture even if another line was selected.
        EL = Image1.IndexOf(CType(eventSender, System.Windows.Forms.PictureBox))
        DialgBut_ClickEvent(DialgBut, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' The first click of the double-click picked the line there (EL), whose dialog opens.
    ''' </summary>
    Private Sub PlanPic_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PlanPic.DoubleClick
        If EL > 0 Then DialgBut_ClickEvent(DialgBut, New System.EventArgs())
    End Sub

    Private Sub Image1_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs)
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim tmpX As Single = VB6Compatability.PixelsToTwipsX(eventArgs.X)
        Dim tmpY As Single = VB6Compatability.PixelsToTwipsY(eventArgs.Y)
        Dim Index As Short
        Index = Image1.IndexOf(CType(eventSender, System.Windows.Forms.PictureBox))

        ' GetInletType supplies the base text. Only INLTYPE values 0 to 4, 7 and 8 add the
        ' structure type and size, and any other value shows the base text alone.
        Dim InletTemp As String = GetInletType(Index)

        Select Case INLTYPE(Index)
            Case 0, 1, 2, 3, 4, 7, 8
                ' Rectangular structures show length by width and every other type shows length
                ' only. The "0.0##" format keeps one to three decimals, so 4 shows as "4.0" and
                ' 4.12345 as "4.123".
                If StrType(Index) = StructureType.StormApp_Rect Then
                    InletTemp = String.Format(My.Resources.mainmenu__0____1_____2__x__3_, InletTemp, EnumFuncs.EnumToString(GetType(StructureType), StrType(Index), True), StrLen(Index).ToString("0.0##"), StrWid(Index).ToString("0.0##"))
                Else
                    InletTemp = String.Format(My.Resources.mainmenu__0____1_____2__ida, InletTemp, EnumFuncs.EnumToString(GetType(StructureType), StrType(Index), True), StrLen(Index).ToString("0.0##"))
                End If
        End Select

        ToolTip1.SetToolTip(Image1.Item(Index), InletTemp)

    End Sub

    Private Sub INSERTBUT_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles INSERTBUT.Click

        ' Inserting a junction needs a selected line, at least one line but fewer than Max, and plan
        ' mode.
        If EL = 0 Or LOP = 0 Or LOP >= Max Or m_DataMode <> EnumDataMode.Plan Then
            MNUINSJ.Enabled = False
        Else
            MNUINSJ.Enabled = True
        End If
        ' Inserting is not offered when the selected line is the last one, at Max lines or when results are
        ' shown.
        If EL = LOP Or LOP = 0 Or LOP >= Max Or m_DataMode = EnumDataMode.Results Then
            MNUIns.Enabled = False
        Else
            MNUIns.Enabled = True
        End If

        ' The insert items are moved onto ContextMenuInsert just before it is shown, and
        ' ContextMenuInsert_Closed moves them back. A ToolStripItem belongs to only one ToolStrip,
        ' so adding it to one removes it from the other.
        FillContextMenuInsert()

        ContextMenuInsert.Show(Cursor.Position.X, Cursor.Position.Y)
    End Sub

    Private Sub ContextMenuInsert_Closed(sender As Object, e As System.Windows.Forms.ToolStripDropDownClosedEventArgs) Handles ContextMenuInsert.Closed
        ' The items are copied to an array first because AddRange on the other strip takes each
        ' item out of this collection, which would otherwise change while it is being read.
        ' Clearing the target before AddRange keeps an item from appearing twice.
        Dim Arr(ContextMenuInsert.Items.Count - 1) As System.Windows.Forms.ToolStripItem
        Me.ContextMenuInsert.Items.CopyTo(Arr, 0)

        MNUInsertMenu.DropDownItems.Clear()

        MNUInsertMenu.DropDownItems.AddRange(Arr)
    End Sub

    Private Sub FillContextMenuInsert()
        Dim Arr(MNUInsertMenu.DropDownItems.Count - 1) As System.Windows.Forms.ToolStripItem
        Me.MNUInsertMenu.DropDownItems.CopyTo(Arr, 0)

        ContextMenuInsert.Items.Clear()

        ContextMenuInsert.Items.AddRange(Arr)
    End Sub

    Private Sub JTYPEBUT_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _JTYPEBUT_0.Click, _JTYPEBUT_1.Click, _JTYPEBUT_2.Click, _JTYPEBUT_3.Click, _JTYPEBUT_4.Click, _JTYPEBUT_5.Click, _JTYPEBUT_6.Click, _JTYPEBUT_7.Click, _JTYPEBUT_8.Click
        Dim index As Short
        ' Any sender other than _JTYPEBUT_0 to _JTYPEBUT_7 maps to 8, which suits the handler list
        ' because _JTYPEBUT_8 is the only one left.
        index = If(eventSender.Equals(_JTYPEBUT_0), 0, If(eventSender.Equals(_JTYPEBUT_1), 1, If(eventSender.Equals(_JTYPEBUT_2), 2, If(eventSender.Equals(_JTYPEBUT_3), 3, If(eventSender.Equals(_JTYPEBUT_4), 4, If(eventSender.Equals(_JTYPEBUT_5), 5, If(eventSender.Equals(_JTYPEBUT_6), 6, If(eventSender.Equals(_JTYPEBUT_7), 7, 8))))))))
        ' And binds tighter than Or, so the handler beeps and stops when the menu mode is neither
        ' 0 nor VIEWING, or results are shown, or text is being edited.
        If currentMenuMode <> 0 And currentMenuMode <> MenuMode.VIEWING Or m_DataMode = EnumDataMode.Results Or TextEdit Then Beep() : Exit Sub
        ' JTypeIndex has to be set before AddLine, because AddLine is the call that runs with the
        ' chosen index.
        JTypeIndex = index
        AddLine()
    End Sub

    Private Sub LabOptionBut_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LabOptionBut.Click
        FillContextMenuLabels()
        ContextMenuLabels.Show(Cursor.Position.X, Cursor.Position.Y)
    End Sub

    Private Sub Length_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Length.TextChanged


        If PlanAng = True And ImDrawing = False Then
            ' The absolute value is used, so "-25" gives a length of 25. Zero and anything above
            ' 10000 leave the line and the drawing as they were.
            If Math.Abs(HHVal(Length.Text)) > 0 And Math.Abs(HHVal(Length.Text)) <= 10000 Then
                RLC(LineNo) = Math.Abs(HHVal(Length.Text))
                ' The bearing is the bearing of the line at DNSLN(LineNo) plus this line's own
                ' ANG, so turning a line downstream turns every line that hangs off it.
                BEARING(LineNo) = BEARING(DNSLN(LineNo)) + ANG(LineNo)
                ' The end point is the start point plus the length along the bearing. With a
                ' bearing of 0 and a length of 50, X becomes XCRDD + 50 and Y stays at YCRDD.
                XCRD(LineNo) = XCRDD(LineNo) + RLC(LineNo) * Math.Cos(BEARING(LineNo) * PI / C180)
                ' The sine term is negated, so a positive sine moves the end point toward a
                ' smaller YCRD.
                YCRD(LineNo) = YCRDD(LineNo) + RLC(LineNo) * Math.Sin(BEARING(LineNo) * PI / C180) * -1
                DrawPlan()
            End If
        End If
    End Sub

    Private Sub Length_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Length.Click

        'Note: Added in 2013 so that if a line is selected, and thus LineNo is filled with a line,
        'and you then click in the Length Text Box, it immediately puts you in EDIT mode
        If MAINMOD.currentMenuMode <> 0 Then
            EditLine()
        End If

    End Sub

    Private Sub LengthLockBut_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LengthLockBut.Click
        ' Locking also disables the Length box, so a locked length cannot be typed over.
        ' LockImages image 1 marks the locked state and image 0 the unlocked one.
        If LengthLock = False Then
            LengthLock = True
            Length.Enabled = False
            LengthLockBut.Image = LockImages.Images(1)
        Else
            LengthLock = False
            Length.Enabled = True
            LengthLockBut.Image = LockImages.Images(0)
        End If
    End Sub

    Private Sub MHLockBut_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MHLockBut.Click
        ' Unlike the length lock, this toggle changes only the ManholeLock flag and the button
        ' image, and no control is disabled.
        If ManholeLock = False Then
            ManholeLock = True
            MHLockBut.Image = LockImages.Images(1)
        Else
            ManholeLock = False
            MHLockBut.Image = LockImages.Images(0)
        End If
    End Sub

    Public Sub MNUADD_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUAdd.Click
        AddLine()
    End Sub

    Public Sub MNUAddingAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUAddingAdd.Click
        ' The line being added is committed through GOKBUT first. DoEvents then lets the form
        ' process pending messages before AddLine starts the next line.
        GOKBUT_ClickEvent(GOKBUT, New System.EventArgs())
        System.Windows.Forms.Application.DoEvents()
        AddLine()
        ' ConnectLine takes DNSLN at index LOP as it stands after AddLine, and the mode is then
        ' put back to ADD.
        ConnectLine = DNSLN(LOP)
        currentMenuMode = MenuMode.ADD
    End Sub

    Public Sub MNUAddingCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUAddingCancel.Click
        CANCELBUT_ClickEvent(CANCELBUT, New System.EventArgs())

    End Sub

    Public Sub MNUAddingOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUAddingOk.Click
        GOKBUT_ClickEvent(GOKBUT, New System.EventArgs())

    End Sub

    Public Sub MNUANAL_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUANAL.Click

        ' When the mode is already RUN, the INITIAL dialog is skipped and the run starts at once
        ' with whatever CAP already holds.
        If currentMenuMode = MenuMode.RUN Then GoTo Jump

        ' CAP is 1 for this run, and the design, EMS and capacity runs use 3, 2 and 4. PreCAP
        ' keeps it so a cancel, signalled by CAP = 10 on return, can restore it.
        CAP = 1
        PreCAP = CAP
        currentMenuMode = MenuMode.RUN
        INITIAL.ShowDialog()
        currentMenuMode = MenuMode.NONE
        If CAP = 10 Then CAP = PreCAP : ProgressBar.Value = 0 : mainmenu_Activated() : Exit Sub
Jump:
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        'Pre pass to compute flows
        ProgressBar.Minimum = 0
        ProgressBar.Maximum = 100


        ProgressBar.Value = 10
        ' FlowCalc is a pre-pass, and CALC further down depends on its flows. If it sets
        ' ErrorCalcStop, the flag is cleared here and the run ends.
        FlowCalc()
        ProgressBar.Value = 25

        If ErrorCalcStop = True Then
            ErrorCalcStop = False
            Me.Cursor = System.Windows.Forms.Cursors.Default
            ProgressBar.Value = 0
            mainmenu_Activated()
            Exit Sub
        End If

        ' CheckForLinesWithNoFlow returning False ends the run without calculating. It does not
        ' clear ErrorCalcStop, because it is not that flag that stopped the run.
        If CheckForLinesWithNoFlow() = False Then
            Me.Cursor = System.Windows.Forms.Cursors.Default
            ProgressBar.Value = 0
            mainmenu_Activated()
            Exit Sub
        End If

        System.Windows.Forms.Application.DoEvents()

        'no need to check lines with no flow
        If UseInteract = True Then

            ' When UseInteract is set, the INTERACT dialog takes the place of both CALC and
            ' CostCalc, and only its ErrorCalcStop is checked.
            INTERACT.ShowDialog()

            If ErrorCalcStop = True Then
                GoTo EndWithError
            End If
        Else
            Designing = False
            ProgressBar.Value = 35

            CALC()

            ProgressBar.Value = 75


            If ErrorCalcStop = True Then
                GoTo EndWithError
            End If

            CostCalc()
            ProgressBar.Value = 100
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End If

        Me.Cursor = System.Windows.Forms.Cursors.Default
        System.Windows.Forms.Application.DoEvents()
        ProgressBar.Value = 0

        ' CurrentCalc is set only on success, and Grid_MouseMove reads it to decide whether to
        ' offer an update of the calculations.
        CurrentCalc = True
        mainmenu_Activated()

        If SoundEffects = True Then
            Dim sWavFile As String
            sWavFile = AppRootFolder & "\Compute.wav"
            sndPlaySound(sWavFile, 1)
        End If

        Exit Sub

EndWithError:
        ' The error path clears ErrorCalcStop, so a later run does not stop at once on a leftover
        ' flag.
        ProgressBar.Value = 0
        ErrorCalcStop = False
        Me.Cursor = System.Windows.Forms.Cursors.Default
        mainmenu_Activated()
        Exit Sub

    End Sub

    Public Sub MNUBackBlk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUBackBlk.Click
        MNUBackBlk.Checked = True
        MNUBackWht.Checked = False
        ' Text1's background is made to match PlanPic, so the text control blends into the plan in
        ' either colour scheme.
        PlanPic.BackColor = System.Drawing.Color.Black
        Text1.ForeColor = System.Drawing.Color.White
        Text1.BackColor = PlanPic.BackColor
        DrawPlan()
    End Sub

    Public Sub MNUBackClear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUBackClear.Click
        ClearBackground()
        mainmenu_Activated()
    End Sub

    Public Sub MNUBackWht_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUBackWht.Click
        MNUBackBlk.Checked = False
        MNUBackWht.Checked = True
        PlanPic.BackColor = System.Drawing.Color.White
        Text1.ForeColor = System.Drawing.Color.Black
        Text1.BackColor = PlanPic.BackColor
        DrawPlan()
    End Sub

    Public Sub MNUCAP_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUCAP.Click

        ' CAP = 4 runs CapacityCalc instead of FlowCalc. Unlike the analysis and design runs, a
        ' cancel here leaves without calling mainmenu_Activated.
        If currentMenuMode = MenuMode.RUN Then GoTo Jump

        CAP = 4
        PreCAP = CAP
        currentMenuMode = MenuMode.RUN

        INITIAL.ShowDialog()
        currentMenuMode = MenuMode.NONE
        If CAP = 10 Then CAP = PreCAP : ProgressBar.Value = 0 : Exit Sub

Jump:

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        'Pre pass to compute flows
        ProgressBar.Minimum = 0
        ProgressBar.Maximum = 100


        ProgressBar.Value = 10


        CapacityCalc()
        ProgressBar.Value = 25

        If ErrorCalcStop = True Then
            ErrorCalcStop = False
            Me.Cursor = System.Windows.Forms.Cursors.Default
            ProgressBar.Value = 0
            mainmenu_Activated()
            Exit Sub
        End If

        ' The lines are checked from LOP down to 1, so if several have no flow, the
        ' highest-numbered one is reported. Str puts a leading space before a positive number.
        For I As Short = LOP To 1 Step -1
            If QCH(I) <= 0 Then
                Msg = String.Format(My.Resources.mainmenu_Line_0__has_no_flow__Check_pipe_size_s__and_slope_s__, Str(I))
                MsgBox(Msg, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, My.Resources.StormApp_Data_Error)
                Me.Cursor = System.Windows.Forms.Cursors.Default
                ProgressBar.Value = 0
                mainmenu_Activated()
                Exit Sub
            End If
        Next

        System.Windows.Forms.Application.DoEvents()
        Designing = False

        ProgressBar.Value = 35

        CALC()

        ProgressBar.Value = 75


        If ErrorCalcStop = True Then
            ProgressBar.Value = 0
            ErrorCalcStop = False
            Me.Cursor = System.Windows.Forms.Cursors.Default
            mainmenu_Activated()
            Exit Sub
        End If

        CostCalc()
        ProgressBar.Value = 100
        Me.Cursor = System.Windows.Forms.Cursors.Default

        Me.Cursor = System.Windows.Forms.Cursors.Default
        System.Windows.Forms.Application.DoEvents()
        ProgressBar.Value = 0
        CurrentCalc = True

        mainmenu_Activated()


        If SoundEffects = True Then
            Dim sWavFile As String
            sWavFile = AppRootFolder & "\Compute.wav"
            sndPlaySound(sWavFile, 1)
        End If


    End Sub


    Public Sub MNUCODES_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUCODES.Click
        codes.ShowDialog()
    End Sub

    Public Sub MNUCOMP_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUCOMP.Click
        ' With no lines, the analysis, EMS and design items are disabled each time the menu opens.
        If LOP = 0 Then
            MNUANAL.Enabled = False
            MNUEMS.Enabled = False
            MNUDESIGN.Enabled = False
        Else
            MNUANAL.Enabled = True
            MNUEMS.Enabled = True
            MNUDESIGN.Enabled = True
        End If
    End Sub

    Public Sub MNUCostCodes_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUCostCodes.Click
        COST.ShowDialog()
    End Sub

    Public Sub MNUCustomReport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUCustomReport.Click
        CustomReport.ShowDialog()
    End Sub

    Public Sub MNUDEFAULT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUDEFAULT.Click

        ' Only the line and inlet colours and the white background are reset here, and DrawPlan
        ' repaints with them.
        LineColor = RGB(49, 106, 197)
        InlColor = QBColor(2)

        PlanPic.BackColor = Color.White
        Text1.ForeColor = Color.Black
        Text1.BackColor = PlanPic.BackColor

        MNUBackWht.Checked = True
        MNUBackBlk.Checked = False
        DrawPlan()
    End Sub

    Public Sub MNUDEL_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUDEL.Click

        ' A selected label takes precedence, so the delete removes the text and no line is
        ' touched.
        If LabelIndex > 0 Then
            DeleteText()
            Exit Sub
        End If

        ' The undo copy is taken before anything changes, so Undo Delete brings back the network
        ' as it was before the delete.
        UndoTemp()
        MNUUNDO.Enabled = True
        MNUUNDO.Text = My.Resources.mainmenu_Undo_Delete

        Dim I As Short

        For I = EL + 1 To LOP
            If DNSLN(I) = EL Then
                DNSLN(I) = DNSLN(EL)
                ANG(I) = ANG(I) + ANG(EL)
            End If

            If DNINL(I) = EL Then
                DNINL(I) = DNINL(EL)
            End If

        Next


        For I = EL + 1 To LOP
            If DNSLN(I) > EL Then
                DNSLN(I) = DNSLN(I) - 1
            End If

            If DNINL(I) > EL Then
                DNINL(I) = DNINL(I) - 1
            End If
        Next


        ' CopyData moves each row down into the slot below it, starting at EL, so the last row is
        ' left as a duplicate until SetEmptyData clears it.
        For I = EL To LOP - 1
            CopyData(I, I + 1)
        Next

        I = LOP
        SetEmptyData(I)

        BEARING(I) = 0

        ' Whichever of RepFirst and RepLast is the larger is pulled down to the new LOP, so the
        ' report range stays within the remaining lines.
        LOP = LOP - 1

        If RepFirst < RepLast Then
            RepLast = LOP
        Else
            RepFirst = LOP
        End If


        LineNo = EL

        ' Any DNINL left above the new LOP is clamped to LOP.
        For I = 1 To LOP
            If DNINL(I) > LOP Then DNINL(I) = LOP
        Next I

        If SoundEffects = True Then
            Dim sWavFile As String
            sWavFile = AppRootFolder & "\DelLine.wav"
            sndPlaySound(sWavFile, 1)
        End If

        mainmenu_Activated()

        ' Deleting a line marks the data as unsaved and the results as out of date.
        INeedSaved = True

        CurrentCalc = False
    End Sub

    Public Sub MNUDESIGN_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUDESIGN.Click

        If currentMenuMode = MenuMode.RUN Then GoTo Jump

        ' CAP = 3 runs the design. Before sizing, every line must have both GE and GED non-zero,
        ' and the first line that fails is reported and stops the run.
        CAP = 3
        PreCAP = CAP
        currentMenuMode = MenuMode.RUN
        INITIAL.ShowDialog()
        currentMenuMode = MenuMode.NONE

        If CAP = 10 Then CAP = PreCAP : ProgressBar.Value = 0 : Exit Sub

Jump:

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        FlowCalc()

        If ErrorCalcStop = True Then
            ProgressBar.Value = 0
            ErrorCalcStop = False
            Me.Cursor = System.Windows.Forms.Cursors.Default
            mainmenu_Activated()
            Exit Sub
        End If

        If CheckForLinesWithNoFlow() = False Then
            Me.Cursor = Cursors.Default
            ProgressBar.Value = 0
            mainmenu_Activated()
            Exit Sub
        End If

        Dim I As Short

        For I = 1 To LOP
            If GE(I) = 0 Or GED(I) = 0 Then
                Msg = String.Format(My.Resources.mainmenu_Ground___Rim_elevation_missing_at_Line__0_, Str(I))
                MsgBox(Msg, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, My.Resources.StormApp_Data_Error)
                Me.Cursor = Cursors.Default
                mainmenu_Activated()
                Exit Sub
            End If
        Next

        Me.Cursor = Cursors.WaitCursor

        'Estimate N pipe and manhole cost
        ReDim MAINMOD.INVD(Max)
        ' ReDim without Preserve makes fresh arrays of zeros for indices 0 to Max, so no sizes
        ' from an earlier design carry over.
        ReDim MAINMOD.INVU(Max)
        ReDim MAINMOD.PRISE(Max)
        ReDim MAINMOD.PSPAN(Max)

        ' The loop decrements before calling, so with LOP = 3 it calls DESIGN3 for 3, 2 and 1,
        ' from the highest index down.
        I = LOP + 1
        Do While I > 1
            I = I - 1
            DESIGN3(I)
        Loop

        ' CALC and CostCalc run on the designed sizes. INTERACT, when enabled, comes only after
        ' that and runs with CAP set to 1.
        Designing = False
        CALC()

        If ErrorCalcStop = True Then
            ProgressBar.Value = 0
            ErrorCalcStop = False
            Me.Cursor = System.Windows.Forms.Cursors.Default
            mainmenu_Activated()
            Exit Sub
        End If

        CostCalc()

        Me.Cursor = System.Windows.Forms.Cursors.Default
        ProgressBar.Value = 0

        If UseInteract = True Then
            CAP = 1
            INTERACT.ShowDialog()
            If ErrorCalcStop = True Then
                ProgressBar.Value = 0
                ErrorCalcStop = False
                Me.Cursor = System.Windows.Forms.Cursors.Default
                mainmenu_Activated()
                Exit Sub
            End If
        End If

        CurrentCalc = True
        ProgressBar.Value = 0
        Me.Cursor = System.Windows.Forms.Cursors.Default

        mainmenu_Activated()

        If SoundEffects = True Then
            Dim sWavFile As String
            sWavFile = AppRootFolder & "\Compute.wav"
            sndPlaySound(sWavFile, 1)
        End If


    End Sub

    Public Sub MNUDialog_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUDialog.Click
        DialgBut_ClickEvent(DialgBut, New System.EventArgs())
    End Sub

    Public Sub MNUDXFBACK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUDXFBACK.Click, ToolStripMenuItemBakDXF.Click
        Dim TempCult As Globalization.CultureInfo

        ' The old background is cleared before the file is chosen, so cancelling the dialog still
        ' leaves no background.
        ClearBackground()

        TempCult = Threading.Thread.CurrentThread.CurrentCulture

        CMDialog1Open.FileName = String.Empty

        Dim res As DialogResult = Nothing

        ' Errors from the dialog setup and ShowDialog are skipped over. Error number 32755 sends
        ' control to 202, which clears DXFBackOn, both background names and the redraw buttons.
        On Error Resume Next

        CMDialog1Open.Title = My.Resources.mainmenu_Add_DXF_Background_Image
        CMDialog1Open.Filter = My.Resources.StormApp__dxf_Files____dxf_Filter
        CMDialog1Open.FilterIndex = 1
        CMDialog1Open.DefaultExt = "dxf"

        res = CMDialog1Open.ShowDialog()

        If res <> DialogResult.OK Then Exit Sub

        If Err.Number = 32755 Then
            GoTo 202
        End If

        If CMDialog1Open.FileName = String.Empty Then
            Exit Sub
        End If

        DXFBACKFILN = CMDialog1Open.FileName

        DXFBACKTITLE = Path.GetFileName(CMDialog1Open.FileName)

        On Error GoTo 0

        ' PreDXFBack runs under the invariant culture, so decimals in the file are read with a
        ' period whatever the user's regional settings are. The saved culture is restored right
        ' after.
        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.InvariantCulture
        PreDXFBack()
        Threading.Thread.CurrentThread.CurrentCulture = TempCult

        mainmenu_Activated()

        m_DXFForm = Nothing
        Exit Sub
202:    On Error GoTo 0
        DXFBackOn = False
        DXFBACKFILN = String.Empty
        DXFBACKTITLE = String.Empty
        mainmenu_Activated()

        _REDRAWDXF_0.Enabled = False
        _REDRAWDXF_1.Enabled = False
        m_DXFForm = Nothing

    End Sub

    Public Sub MNUDXFIN_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUDXFIN.Click, ToolStripMenuItemPipeDXF.Click
        Dim TempCult As Globalization.CultureInfo

        ' The culture is saved first, so it can be restored after the DXF dialog, which runs under
        ' the invariant culture like the background import.
        TempCult = Threading.Thread.CurrentThread.CurrentCulture

        Dim res As DialogResult = Nothing

        CMDialog1Open.FileName = String.Empty

        On Error Resume Next
        CMDialog1Open.Title = My.Resources.mainmenu_Import_DXF
        CMDialog1Open.Filter = My.Resources.StormApp__dxf_Files____dxf_Filter
        CMDialog1Open.FilterIndex = 1
        CMDialog1Open.DefaultExt = "dxf"

        res = CMDialog1Open.ShowDialog()

        If res <> DialogResult.OK Then Exit Sub

        If Err.Number = 32755 Then
            GoTo 202
        End If

        If CMDialog1Open.FileName = String.Empty Then
            Exit Sub
        End If

        DXFFILN = CMDialog1Open.FileName
        DXFTITLE = Path.GetFileName(CMDialog1Open.FileName)

        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.InvariantCulture

        DXF.ShowDialog()

        Threading.Thread.CurrentThread.CurrentCulture = TempCult

202:    On Error GoTo 0

        ' mainmenu_Activated runs after the import and also after a jump to 202, and m_DXFForm is
        ' released on both paths.
        mainmenu_Activated()

        m_DXFForm = Nothing
    End Sub

    Public Sub MNUDXFOptionsAuto_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUDXFOptionsAuto.Click

        If MNUDXFOptionsAuto.Checked = True Then
            MNUDXFOptionsAuto.Checked = False
        Else
            MNUDXFOptionsAuto.Checked = True
        End If
        ' Off, the plan is drawn without its DXF or LandXML background.
        DXFAutoOff = Not MNUDXFOptionsAuto.Checked
        DrawPlan()

    End Sub

    Public Sub MNUEDL_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUEDL.Click
        ' The mode is set to EDIT before Edit runs.
        currentMenuMode = MenuMode.EDIT
        Edit()
    End Sub


    Public Sub MNUEMS_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUEMS.Click

        If currentMenuMode = MenuMode.RUN Then GoTo Jump

        ' CAP = 2 selects this run. It is the only one that repeats FlowCalc and CALC in a loop
        ' before costing.
        CAP = 2
        PreCAP = CAP
        currentMenuMode = MenuMode.RUN
        INITIAL.ShowDialog()

        currentMenuMode = MenuMode.NONE
        If CAP = 10 Then CAP = PreCAP : ProgressBar.Value = 0 : Exit Sub

Jump:
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor


        'Pre pass to compute flows
        ProgressBar.Minimum = 0
        ProgressBar.Maximum = 100


        ProgressBar.Value = 10

        ' The Tc-HGL balance: SYST counts its passes. The first takes its travel times from the
        ' design velocity, each later one from the velocities of the grades before it.
        SYST = 1
' Each pass starts here again, with SYST one higher, so FlowCalc and CALC both see the pass
' number. Any error or line without flow on any pass ends the whole run.
Balance:
        Dim PassTc() As Single = TC
        FlowCalc()
        ProgressBar.Value = 25

        If ErrorCalcStop = True Then
            ErrorCalcStop = False
            Me.Cursor = System.Windows.Forms.Cursors.Default
            ProgressBar.Value = 0
            mainmenu_Activated()
            Exit Sub
        End If

        If CheckForLinesWithNoFlow() = False Then
            Me.Cursor = System.Windows.Forms.Cursors.Default
            ProgressBar.Value = 0
            mainmenu_Activated()
            Exit Sub
        End If

        'no need to check lines with no flow

        ProgressBar.Value = 35

        CALC()

        ProgressBar.Value = 75

        If ErrorCalcStop = True Then
            ErrorCalcStop = False
            Me.Cursor = System.Windows.Forms.Cursors.Default
            ProgressBar.Value = 0
            mainmenu_Activated()
            Exit Sub
        End If
        ' Flows and grades again until no time of concentration moves (50 passes at most).
        If SYST = 1 OrElse (SYST < 50 AndAlso TC.Zip(PassTc, Function(T, P) Math.Abs(T - P)).Max() > 0.001) Then SYST += 1 : GoTo Balance

        ' Costs are computed once, after the passes have stopped, on the flows and grades of the
        ' last pass.
        CostCalc()
        ProgressBar.Value = 100

        ProgressBar.Value = 0

        If SoundEffects = True Then
            Dim sWavFile As String
            sWavFile = AppRootFolder & "\Compute.wav"
            sndPlaySound(sWavFile, 1)
        End If

        CurrentCalc = True
        mainmenu_Activated()

    End Sub

    Public Sub MNUENGLISH_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUENGLISH.Click

        ' Choosing the unit system that is already checked does nothing.
        If MNUENGLISH.Checked = True Then Exit Sub

        ' With no lines there is nothing to convert, so the switch happens without asking.
        If LOP > 0 Then
            Msg = My.Resources.mainmenu_Convert_data_
            Beep()
            If MsgBox(Msg, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.mainmenu_Switch_to_US_Customary) <> MsgBoxResult.Yes Then Exit Sub
        End If

        MNUENGLISH.Checked = True
        MNUMETRIC.Checked = False
        ' GoMetric is cleared before CONVERT runs.
        GoMetric = False
        CONVERT()

    End Sub

End Class
