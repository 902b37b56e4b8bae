' These handlers let the user relink a line to a different downstream line and recompute its plan
' geometry, edit a text label, change its font, refresh the form when it is shown or resized,
' decide whether it may close, and append a new line. They share form-level state: EL and LineNo
' pick the current line, LOP is the line count, and parallel arrays indexed by line number (DNSLN,
' DNINL, XCRD, YCRD, XCRDD, YCRDD, BEARING, ANG, RLC, LXC, LYC) hold links and coordinates.
' mainmenu_Resize calls mainmenu_Activated, which picks the tab and grid from m_DataMode.
Imports C1.Win.C1TrueDBGrid
Partial Public Class mainmenu
    Inherits System.Windows.Forms.UserControl

    Private Sub DNLNApplyBut_ClickEvent(eventSender As Object, eventArgs As EventArgs) Handles DNLNApplyBut.Click
        Dim LineIdx As Short

        ' EL is aligned with LineNo so the checks and updates below act on the line being edited.
        EL = LineNo
        ' All three checks apply only when PlanAng is True. On a failure the text box is reset to
        ' the stored DNSLN(EL), and execution still falls through to the update below, which then
        ' reads that old value back. For example, with LOP = 5 and EL = 3, entering 4 fails the
        ' second check because downstream numbers must be lower than the line's own.
        If HHVal(DNLNTXT.Text) > LOP And PlanAng = True Then
            Msg = String.Format(My.Resources.mainmenu_Line_0__does_not_exist, Str(CDbl(DNLNTXT.Text)))

            MsgBox(Msg, MsgBoxStyle.Critical, My.Resources.StormApp_Data_Error)
            DNLNTXT.Text = CStr(DNSLN(EL))
            DNLNTXT.Focus()
        ElseIf HHVal(DNLNTXT.Text) >= EL And PlanAng = True Then
            Msg = String.Format(My.Resources.mainmenu_Downstream_Line_Number_must_be_less_than_0___Try_Renumbering_Line_s__, Str(EL))
            MsgBox(Msg, MsgBoxStyle.Critical, My.Resources.StormApp_Data_Error)
            DNLNTXT.Focus()
            DNLNTXT.Text = CStr(DNSLN(EL))
        ElseIf HHVal(DNLNTXT.Text) < 0 And LOP > 1 And PlanAng = True Then
            Msg = My.Resources.mainmenu_Downstream_Line_Number_cannot_be_LessThan_0
            MsgBox(Msg, MsgBoxStyle.Critical, My.Resources.StormApp_Data_Error)
            DNLNTXT.Focus()
            DNLNTXT.Text = CStr(DNSLN(EL))
        End If
        ' DNINL follows the new downstream number only when it matched the old one; a DNINL that
        ' had been set to something else is kept.
        If DNINL(EL) = DNSLN(EL) Then DNINL(EL) = HHVal(DNLNTXT.Text)
        DNSLN(EL) = HHVal(DNLNTXT.Text)
        DNLNApplyBut.Enabled = False
        Cursor = Cursors.WaitCursor

        ' With ManholeLock off, the line keeps both end points and only its deflection ANG(EL) is
        ' recomputed against the new downstream line's bearing before ComputeCoords runs. With it
        ' on, the line's XCRDD/YCRDD end is moved onto the XCRD/YCRD point of the new downstream
        ' line.
        If ManholeLock = False Then
            DEX = XCRD(EL) - XCRDD(EL)
            ' A zero DEX would divide by zero. 0.0001 is positive, so a vertical segment is not
            ' sent into the DEX <= 0 branch.
            If DEX = 0 Then DEX = 0.0001
            DEY = YCRDD(EL) - YCRD(EL)
            ' Atan alone cannot tell opposite directions apart. When DEX <= 0, C180 is added or
            ' subtracted depending on the sign of DEY to place the angle on the correct side. For
            ' example, DEX = -1 and DEY = 1 give a negative Atan result, which becomes C180 plus
            ' that value.
            ANGL = Math.Atan(DEY / DEX) * C10

            If DEX <= 0 Then
                If DEY >= 0 Then
                    ANGL = C180 + ANGL
                Else
                    ANGL = -1 * C180 + ANGL
                End If
            End If
            ' The angle becomes a deflection from the downstream line's bearing. Values outside -C180
            ' to C180 are wrapped back by C360.
            ANGL = ANGL - BEARING(DNSLN(EL))
            If ANGL > C180 Then ANGL = ANGL - C360
            If ANGL < C180 * -1 Then ANGL = ANGL + C360
            ANG(EL) = ANGL
            ComputeCoords(LineNo)
        Else
            DELTAX = XCRD(DNSLN(LineNo)) - XCRDD(LineNo)
            DELTAY = YCRD(DNSLN(LineNo)) - YCRDD(LineNo)
            ' Adding DELTAX and DELTAY leaves XCRDD/YCRDD equal to the downstream line's
            ' XCRD/YCRD.
            XCRDD(LineNo) = XCRDD(LineNo) + DELTAX
            YCRDD(LineNo) = YCRDD(LineNo) + DELTAY
            ' These are the same quadrant and wrap steps as the unlocked branch. Here the bearing
            ' subtraction is repeated inside each branch.
            DEX = XCRD(LineNo) - XCRDD(LineNo)
            If DEX = 0 Then DEX = 0.0001
            DEY = YCRDD(LineNo) - YCRD(LineNo)
            ANGL = Math.Atan(DEY / DEX) * C10
            If DEX <= 0 Then
                If DEY >= 0 Then
                    ANGL = C180 + ANGL
                    ANGL = ANGL - BEARING(DNSLN(LineNo))
                    If ANGL > C180 Then ANGL = ANGL - C360
                    If ANGL < C180 * -1 Then ANGL = ANGL + C360
                Else
                    ANGL = -1 * C180 + ANGL
                    ANGL = ANGL - BEARING(DNSLN(LineNo))
                    If ANGL > C180 Then ANGL = ANGL - C360
                    If ANGL < C180 * -1 Then ANGL = ANGL + C360
                End If
            Else
                ANGL = ANGL - BEARING(DNSLN(LineNo))
                If ANGL > C180 Then
                    ANGL = ANGL - C360
                ElseIf ANGL < C180 * -1 Then
                    ANGL = ANGL + C360
                End If
            End If
            ' The line's own bearing is stored because the loop below measures each upstream
            ' line's deflection from it.
            BEARING(LineNo) = BEARING(DNSLN(LineNo)) + ANGL
            ' RLC becomes the straight distance between the line's two end points, built as dx²,
            ' plus dy², then a square root. For example, dx = 3 and dy = 4 give 9, then 34 is not
            ' reached: 9 + 16 = 25, and the root is 5.
            RLC(LineNo) = CSng(Math.Pow(XCRDD(LineNo) - XCRD(LineNo), 2))
            RLC(LineNo) = CSng(RLC(LineNo) + Math.Pow(YCRDD(LineNo) - YCRD(LineNo), 2))
            RLC(LineNo) = CSng(Math.Pow(CDbl(RLC(LineNo)), 0.5))
            ANG(LineNo) = ANGL

            ' Only lines numbered above LineNo are scanned, matching the rule that a downstream
            ' number is lower. Each line draining into LineNo gets its ANG and BEARING redone
            ' because LineNo's bearing has changed.
            For LineIdx = LineNo + 1 To LOP
                If DNSLN(LineIdx) <> LineNo Then GoTo NextEL
                DEX = XCRD(LineIdx) - XCRDD(LineIdx)
                If DEX = 0 Then DEX = 0.0001
                DEY = YCRDD(LineIdx) - YCRD(LineIdx)
                ANGL = Math.Atan(DEY / DEX) * C10

                If DEX <= 0 Then
                    If DEY >= 0 Then
                        ANGL = C180 + ANGL
                    Else
                        ANGL = -1 * C180 + ANGL
                    End If
                End If
                ANGL = ANGL - BEARING(DNSLN(LineIdx))
                If ANGL > C180 Then ANGL = ANGL - C360
                If ANGL < C180 * -1 Then ANGL = ANGL + C360
                ANG(LineIdx) = ANGL
                BEARING(LineIdx) = BEARING(DNSLN(LineIdx)) + ANGL
NextEL:
            Next
        End If

        ' Midpoints are refreshed for LineNo through LOP. For example, XCRD = 10 and XCRDD = 4
        ' give 10 - 6/2 = 7.
        For LineIdx = LineNo To LOP
            LXC(LineIdx) = XCRD(LineIdx) - (XCRD(LineIdx) - XCRDD(LineIdx)) / 2
            LYC(LineIdx) = YCRD(LineIdx) - (YCRD(LineIdx) - YCRDD(LineIdx)) / 2
        Next
        Cursor = Cursors.Default
        DrawPlan()
    End Sub
    Private Sub DNLNTXT_Enter(eventSender As Object, eventArgs As EventArgs) Handles DNLNTXT.Click
        If EL = 1 Then Exit Sub
        EditLine()
        DNLNApplyBut.Enabled = True
    End Sub
    Private Sub EDITBUT_ClickEvent(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles EDITBUT.Click
        ' Label editing applies only when a user label is selected and no line is. Text1 is placed
        ' over the label by converting its plan position, offset by ScaleTop/ScaleLeft, into
        ' pixels.
        If LabelIndex > 0 And LineNo = 0 And EL = 0 Then
            Text1.Top = CInt(PlanPic.ScaleY(UserLab(LabelIndex).Y - PlanPic.ScaleTop, PlanPic.ScaleMode, VB6Constants.vbPixels))
            Text1.Left = CInt(PlanPic.ScaleX(UserLab(LabelIndex).X - PlanPic.ScaleLeft, PlanPic.ScaleMode, VB6Constants.vbPixels))
            Text1.Text = UserLab(LabelIndex).Text
            Text1.Font = getFontFromLabel(UserLab(LabelIndex))
            Text1.ForeColor = System.Drawing.ColorTranslator.FromOle(CInt(UserLab(LabelIndex).FColor))
            ' The width is measured on the text with a resource string appended, so the box is
            ' wider than the label text alone.
            Text1.Width = CInt(PlanPic.ScaleX(PlanPic.TextWidth(Text1.Text & My.Resources.mainmenu_Wx), PlanPic.ScaleMode, VB6Constants.vbPixels))
            ' Abs keeps the height positive whatever sign the scale conversion returns.
            Text1.Height = CInt(System.Math.Abs(PlanPic.ScaleY(PlanPic.TextHeight(Text1.Text), PlanPic.ScaleMode, VB6Constants.vbPixels)))
            Text1.Visible = True
            ' TextEdit mode is set only for the duration of EditButtonSet and then cleared back to
            ' NONE.
            currentMenuMode = MenuMode.TextEdit
            EditButtonSet()
            currentMenuMode = MenuMode.NONE
            EDITBUT.Enabled = False
            DELETEBUT.Enabled = False
            GOKBUT.Enabled = True
            CANCELBUT.Enabled = True
            Text1.Focus()
            FontBut.Enabled = True
            Annotate.Enabled = False
            TextEdit = True
            UndoTemp()
            MNUUNDO.Enabled = True
            MNUUNDO.Text = My.Resources.mainmenu_Undo_Edit_Label
            Exit Sub
        End If
        currentMenuMode = MenuMode.EDIT
        Edit()
    End Sub
    Public Sub EDTPLOT_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles EDTPLOT.Click
        ' The plot menu item reuses the plot button's handler.
        PLOTBUT_ClickEvent(PLOTBUT, New System.EventArgs())
    End Sub
    Private Sub FontBut_ClickEvent(eventSender As Object, eventArgs As EventArgs) Handles FontBut.Click
        Dim FD As New FontDialog
        FD.ShowColor = True
        FD.Font = Text1.Font
        FD.Color = Text1.ForeColor
        If FD.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Text1.Font = FD.Font
            Text1.ForeColor = FD.Color
            Text1.Focus()
            ' The text-changed handler is run by hand so a font or colour change is handled the
            ' same way as typing.
            Text1_TextChanged(Text1, New EventArgs())
        End If
    End Sub
    Public Sub mainmenu_Activated()
        PrintOrigin = String.Empty
        ' IllBeBack works as a one-shot flag: it is cleared and this single refresh is skipped.
        If IllBeBack Then IllBeBack = False : Exit Sub
        IWasCalculated = 0
        FILENAME.Text = Title
        PlanPic.DrawStyle = 0
        NoLines.Text = String.Format(My.Resources.mainmenu_No__Lines___0_, Str(LOP))
        PlotLineNo = 0
        If GoMetric = True Then
            LengthLabel.Text = My.Resources.mainmenu_Length__m__EqualTO
        Else
            LengthLabel.Text = My.Resources.mainmenu_Length__ft__EqualTo
        End If
        ButtonSize()
        ' Junction losses are recomputed for the automatic and composite methods. The manual
        ' method only records its choice.
        Select Case kJunctionLossMethod
            Case eJunctionLossCalculationMethod.kAuto
                JLCalc_Approximate()
            Case eJunctionLossCalculationMethod.kManual
                kJunctionLossMethodBindingWithResult = eJunctionLossCalculationMethod.kManual
            Case eJunctionLossCalculationMethod.kComposite
                JLCalc_CompositeEnergyLoss()
        End Select

        If LOP = 0 Then EL = 0
        Select Case m_DataMode
            Case EnumDataMode.Plan
                Tab1.SelectedIndex = 0
                currentMenuMode = MenuMode.NONE
                SETSCREEN()
            Case EnumDataMode.Lines
                Tab1.SelectedIndex = 1
                Call TABLEGRID()
            Case EnumDataMode.Inlets
                Tab1.SelectedIndex = 2
                Call InletGrid()
            Case EnumDataMode.Results
                Tab1.SelectedIndex = 3
                Call ResultsSet()
        End Select
        SetCaption()
    End Sub
    Public Sub SetCaption()

        If GoMetric = True Then
            Me.Text = HydCaptionM & My.Resources.StormApp_Subtraction_Sign & ProjectName
        Else
            Me.Text = HydCaptionE & My.Resources.StormApp_Subtraction_Sign & ProjectName
        End If
    End Sub

    Public Function ReadyToClose() As Boolean

        ' Purpose : This function will return TRUE if it's OK to close the mainmenu form,
        ' otherwise it returns FALSE.

        Dim lDialogStyle As Integer

        ' Outside C3D the form closes without any save prompt.
        If Not m_bRunningFromC3D Then
            Return True
        End If

        If CostCodesChanged Then

            Msg = My.Resources.mainmenu_Cost_Codes_have_changed__Ok_to_save_

            Beep()
            ' Under RunInVista only Yes/No is offered. Otherwise Cancel leaves through Exit
            ' Function with no Return, so the result is False and the form stays open.
            If RunInVista Then
                lDialogStyle = MsgBoxStyle.YesNo + MsgBoxStyle.Question
            Else
                lDialogStyle = MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question
            End If
            Dim msgResponse As MsgBoxResult = MsgBox(Msg, lDialogStyle, My.Resources.mainmenu_Save_Codes)
            Select Case msgResponse
                Case MsgBoxResult.Yes
                    ' Errors from SaveINIFile are ignored, and the flow continues to the project
                    ' prompt.
                    On Error Resume Next
                    SaveINIFile()
                    On Error GoTo 0
                    GoTo EXITSUB1
                Case MsgBoxResult.Cancel : Exit Function
            End Select
        End If
EXITSUB1:
        ' The project prompt appears only when there are unsaved changes and at least one line. No
        ' skips saving, and an empty FILN routes Yes to Save As.
        If INeedSaved And LOP > 0 Then

            Msg = String.Format(My.Resources.mainmenu_Save_changes_to__0___, Title)
            Beep()
            If RunInVista Then
                lDialogStyle = MsgBoxStyle.YesNo + MsgBoxStyle.Question
            Else
                lDialogStyle = MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question
            End If
            Dim msgResponse As MsgBoxResult = MsgBox(Msg, lDialogStyle, My.Resources.mainmenu_Save_changes)
            Select Case msgResponse
                Case MsgBoxResult.Cancel
                    Exit Function
                Case MsgBoxResult.Yes
                    If FILN = String.Empty Then
                        MNUSAVAS_Click(MNUSAVAS, New System.EventArgs)
                    Else
                        SaveFile()
                    End If
            End Select
        End If
        ' The temporary file is removed before True is returned, and any error during deletion is
        ' ignored.
        On Error Resume Next
        If System.IO.File.Exists(LocalRootFolderStormSewers & "\TempStorm.tmp") Then
            Kill(LocalRootFolderStormSewers & "\TempStorm.tmp")
        End If
        On Error GoTo 0

        Return True
    End Function
    Private Sub mainmenu_Resize(eventSender As Object, eventArgs As EventArgs) Handles Me.Resize
        System.Windows.Forms.Application.DoEvents()
        If IllBeBack Then Exit Sub
        ' A zero width ends the handler early; otherwise the form is refreshed and the edit
        ' buttons are disabled.
        If Me.Size.Width = 0 Then Exit Sub
        mainmenu_Activated()
        System.Windows.Forms.Application.DoEvents()
        On Error Resume Next
        JustStarting = False
        GOKBUT.Enabled = False
        CANCELBUT.Enabled = False
        DNLNApplyBut.Enabled = False
        On Error GoTo 0
    End Sub

    Private Sub AddLine()
        ' When LOP has reached Max, a new line is refused with a beep.
        If LOP >= Max Then Beep() : Exit Sub
        Dim SAF As String
        If SoundEffects = True Then SAF = AppRootFolder & "\AddLine.wav" : sndPlaySound(SAF, 1)
        currentMenuMode = MenuMode.ADD
        UndoTemp()
        MNUUNDO.Enabled = True
        MNUUNDO.Text = My.Resources.StormApp_Undo_Add
        ' The new line drains by default into the selected line, or, with none selected, into the
        ' previous last line.
        If EL > 0 Then
            DNSLN(LOP + 1) = EL
            DNINL(LOP + 1) = EL
        Else
            DNSLN(LOP + 1) = LOP
            DNINL(LOP + 1) = LOP
        End If
        LOPBACKUP = -1
        LOP = LOP + 1
        EL = LOP
        LineNo = EL
        ReDim Preserve BEARING(LOP)
        ReDim Preserve XCRD(LOP)
        ReDim Preserve YCRD(LOP)
        ReDim Preserve XCRDD(LOP)
        ReDim Preserve YCRDD(LOP)
        ReDim Preserve LXC(LOP)
        ReDim Preserve LYC(LOP)
        ' Inlet types 0, 5 and 6 get no DNINL link.
        Select Case INLTYPE(EL)
            Case 0, 5, 6 : DNINL(EL) = 0
        End Select

        If LineNo = 1 Then DNSLN(1) = 0 : DNINL(1) = 0
        AssignDefaults()
        Select Case m_DataMode
            ' In Plan mode the links are cleared again and DNLNTXT is emptied, so the downstream
            ' line is entered afterwards. The Lines and Inlets modes instead compute coordinates
            ' from the defaults and open the grid at column 1.
            Case EnumDataMode.Plan
                PlanAng = True
                currentMenuMode = MenuMode.ADDFIRST
                SETSCREEN()
                CANCELBUT.Enabled = True
                Edit()
                DNSLN(EL) = 0
                DNINL(EL) = 0
                DNLNTXT.Text = String.Empty
                DeflAngle.Focus()
            Case EnumDataMode.Lines
                currentMenuMode = MenuMode.ADD
                ComputeCoords(LineNo)
                EDITBUT.Enabled = False
                GOKBUT.Enabled = True
                CANCELBUT.Enabled = True
                TABLEGRID()
                Edit()
                TDBGrid1.Col = 1
            Case EnumDataMode.Inlets
                currentMenuMode = MenuMode.ADD
                EDITBUT.Enabled = False
                GOKBUT.Enabled = True
                CANCELBUT.Enabled = True
                InletGrid()
                Edit()
                TDBGrid2.Col = 1
        End Select
    End Sub

End Class
