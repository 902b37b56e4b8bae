Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class Dialog
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads line EL when the dialog comes up. The mode is DIALOG while the dialog is open, so
    ''' coming back to it from Global edit, FAA, TR-55 or composite C keeps what is being edited.
    ''' Dialog_Load calls this too, as the window may not be activated (no window manager).
    ''' </summary>
    Private Sub Dialog_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        If currentMenuMode = mainmenu.MenuMode.DIALOG Then Exit Sub
        OK = False
        UndoIt = 0
        Me.Text = String.Format(My.Resources.Dialog_Add_Edit_Dialog____0_, Title)
        For Each Unit As Label In UnitFtLabel
            Unit.Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet)
        Next
        For Each Unit As Label In UnitInLabel
            Unit.Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitIn)
        Next
        For Each Unit As Label In UnitQLabel
            Unit.Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitQ)
        Next
        For Each Unit As Label In UnitSlopeLabel
            Unit.Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitSlope)
        Next
        UnitSqftLabel.Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitArea)
        ' UnitLabel(3) is the drainage area's.
        UnitLabel(3).Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitAcre)
        ' A line being added is the last one, as in COMPC.
        If currentMenuMode = mainmenu.MenuMode.ADD Or currentMenuMode = mainmenu.MenuMode.ADDFIRST Then EL = LOP
        If EL < 1 Or EL > LOP Then EL = 1
        currentMenuMode = mainmenu.MenuMode.DIALOG
        LineSet()
        InletSet()
        ' Until a field is edited, the user can move between lines and add; Global edit needs
        ' the field that was edited.
        AddBut.Enabled = True
        OKButton.Enabled = True
        GlobalBut.Enabled = False
        NEXTBUT.Enabled = True
        BACK.Enabled = True
        HOMEBUT.Enabled = True
        ENDBUT.Enabled = True
    End Sub

    ''' <summary>
    ''' Loads the line data of line EL into the dialog, as InletSet does for the inlet. A stored
    ''' zero invert, slope or size shows as Design.
    ''' </summary>
    Private Sub LineSet()
        JustLooking = True
        LineNo(1).Text = CStr(EL)
        LineID.Text = LID(EL)
        DNLN.Text = CStr(DNSLN(EL))
        LineLength.Text = RLC(EL).ToString(UnitFormat)
        AngleTXT.Text = ANG(EL).ToString(UnitFormat)
        _Station_0.Text = USta(0, EL).ToString(UnitFormat)
        _Station_1.Text = USta(1, EL).ToString(UnitFormat)
        KnownQ.Text = DQ(EL).ToString(UnitFormat)
        DA.Text = A(EL).ToString(UnitFormat)
        C.Text = RC(EL).ToString("0.00")
        ' Setting an option runs TcOption, which shows the inlet time for that method. It is
        ' called again in case the option was already set for the previous line.
        Select Case TcMethod(EL)
            Case TcMethodType.StormApp_FAA
                OptionTcFAA.Checked = True
            Case TcMethodType.StormApp_TR55
                OptionTcTR55.Checked = True
            Case Else
                OptionTcUser.Checked = True
        End Select
        TcOption()
        If INVD(EL) = 0 Then INVDN.Text = My.Resources.StormApp_Design Else INVDN.Text = INVD(EL).ToString(UnitFormat)
        If SLINV(EL) = 0 Then SINV.Text = My.Resources.StormApp_Design Else SINV.Text = (SLINV(EL) * 100).ToString(UnitFormat)
        If INVU(EL) = 0 Then INVUP.Text = My.Resources.StormApp_Design Else INVUP.Text = INVU(EL).ToString(UnitFormat)
        If PRISE(EL) = 0 Then Rise.Text = My.Resources.StormApp_Design Else Rise.Text = (PRISE(EL) * InchPerFt).ToString(LineFormat)
        If PSPAN(EL) = 0 Then Span.Text = My.Resources.StormApp_Design Else Span.Text = (PSPAN(EL) * InchPerFt).ToString(LineFormat)
        ' The combo index is the line type less one, as GlobalEdit reads it back; a line with no
        ' type shows none, which OK refuses.
        If LTYPE(EL) = LineType.NONE Then PType.SelectedIndex = -1 Else PType.SelectedIndex = LTYPE(EL) - 1
        If Nb(EL) >= 1 And Nb(EL) <= 4 Then Barrels.SelectedIndex = Nb(EL) - 1 Else Barrels.SelectedIndex = 0
        NValue.Text = NVC(EL).ToString("0.000")
        JLC.Text = JL(EL).ToString("0.00")
        ' Junction losses are typed only when they are not computed, as in the Lines grid.
        If kJunctionLossMethod = eJunctionLossCalculationMethod.kAuto Or kJunctionLossMethod = eJunctionLossCalculationMethod.kComposite Then
            JLC.Enabled = False
            AutoPanel.Text = My.Resources.Dialog_Auto
        Else
            JLC.Enabled = True
            AutoPanel.Text = My.Resources.Dialog_Man
        End If
        NGElev1.Text = GED(EL).ToString(UnitFormat)
        NGElev.Text = GE(EL).ToString(UnitFormat)
        XYChanged = False
        AlignChanged = False
        JustLooking = False
    End Sub

    ''' <summary>
    ''' Writes the line fields back to line EL: the inverse of LineSet, with the checks that the
    ''' Lines grid applies (LineTableUpdate).
    ''' </summary>
    Private Sub LineStore()
        LID(EL) = Unquoted(LineID.Text, My.Resources.StormApp_Cannot_use_quotes_in_Line_ID_s_)
        DNSLN(EL) = Math.Abs(HHVal(DNLN.Text))
        If EL = 1 Then DNSLN(EL) = 0 Else If DNSLN(EL) >= EL Then DNSLN(EL) = EL - 1
        RLC(EL) = HHVal(LineLength.Text)
        If RLC(EL) <= 0 Then RLC(EL) = DefaultLength * SIFeet
        ANG(EL) = HHVal(AngleTXT.Text)
        If Math.Abs(ANG(EL)) > 180.0# Then ANG(EL) = 0.0#
        USta(0, EL) = HHVal(_Station_0.Text)
        USta(1, EL) = HHVal(_Station_1.Text)
        DQ(EL) = HHVal(KnownQ.Text)
        A(EL) = HHVal(DA.Text)
        RC(EL) = HHVal(C.Text)
        ' FAA and TR-55 leave their computed time in INTM; a typed time is stored for the user
        ' method only.
        If OptionTcFAA.Checked Then
            TcMethod(EL) = TcMethodType.StormApp_FAA
        ElseIf OptionTcTR55.Checked Then
            TcMethod(EL) = TcMethodType.StormApp_TR55
        Else
            TcMethod(EL) = TcMethodType.StormApp_User
            INTM(EL) = HHVal(Inltime.Text)
        End If
        ' Design (text) stores as zero. The slope follows the inverts when both are given.
        INVD(EL) = HHVal(INVDN.Text)
        INVU(EL) = HHVal(INVUP.Text)
        SLINV(EL) = HHVal(SINV.Text) / 100
        If INVU(EL) <> 0 And INVD(EL) <> 0 Then SLINV(EL) = (INVU(EL) - INVD(EL)) / RLC(EL)
        PRISE(EL) = HHVal(Rise.Text) / InchPerFt
        LTYPE(EL) = CType(PType.SelectedIndex + 1, LineType)
        PSPAN(EL) = HHVal(Span.Text) / InchPerFt
        If LTYPE(EL) = LineType.StormApp_Cir Then PSPAN(EL) = PRISE(EL)
        Nb(EL) = HHVal(Barrels.Text)
        If Nb(EL) > 4 Or Nb(EL) < 1 Then Nb(EL) = 1
        NVC(EL) = HHVal(NValue.Text)
        If kJunctionLossMethod = eJunctionLossCalculationMethod.kManual Then JL(EL) = HHVal(JLC.Text)
        GE(EL) = HHVal(NGElev.Text)
        GED(EL) = HHVal(NGElev1.Text)
        If DNSLN(EL) <> 0 Then GED(EL) = GE(DNSLN(EL))
    End Sub

    ''' <summary>
    ''' Writes the inlet fields back to line EL: the inverse of InletSet, with the defaults and
    ''' checks that the Inlets grid applies (InletTableUpdate).
    ''' </summary>
    Private Sub InletStore()
        INLID(EL) = Unquoted(INLETIDTXT.Text, My.Resources.StormApp_Cannot_use_quotes_in_Inlet_ID_s_)
        INLTYPE(EL) = JTYPEI.SelectedIndex
        If SAG.Checked Then INLSAG(EL) = 1 Else INLSAG(EL) = 0
        Select Case INLTYPE(EL)
            Case 0, 5, 6, 7 : INLSAG(EL) = 1
        End Select
        DNINL(EL) = BYPASS.SelectedIndex
        If DNINL(EL) = EL Or DNINL(EL) > LOP Or DNINL(EL) < 0 Then DNINL(EL) = 0
        INL(EL) = HHVal(CURBLENTXT.Text)
        INTH(EL) = HHVal(THROATHTTXT.Text)
        Select Case INLTYPE(EL)
            Case 1, 3, 7 : If INTH(EL) <= 0 Then INTH(EL) = DThroatHt
        End Select
        GAREA(EL) = HHVal(OPENAREATXT.Text)
        GTW(EL) = HHVal(GWIDTHTXT.Text)
        Select Case INLTYPE(EL)
            Case 2, 3, 8 : If GTW(EL) <= 0 Then GTW(EL) = DGrateWidth
        End Select
        GTL(EL) = HHVal(GLENGTHTXT.Text)
        INLCAP(EL) = HHVal(CAPTXT.Text)
        INSX(EL) = HHVal(CSlopeSx.Text)
        Select Case INLTYPE(EL)
            Case 1, 2, 3, 4, 7, 8 : If INSX(EL) <= 0 Then INSX(EL) = DSx
        End Select
        INSW(EL) = HHVal(CSlopeSw.Text)
        Select Case INLTYPE(EL)
            Case 1, 2, 3, 4 : If INSW(EL) <= 0 Then INSW(EL) = DSw
        End Select
        If INLTYPE(EL) >= 7 Then INSW(EL) = INSX(EL)
        DEPINL(EL) = HHVal(DEPRESSEDTXT.Text)
        If INLTYPE(EL) >= 7 Then DEPINL(EL) = 0
        INGW(EL) = HHVal(GWidth.Text)
        Select Case INLTYPE(EL)
            Case 1, 2, 3, 4, 8 : If INGW(EL) <= 0 Then INGW(EL) = DGutterWidth
        End Select
        If INLTYPE(EL) = 7 Then INGW(EL) = 0
        INGS(EL) = HHVal(GSlope.Text)
        If INLSAG(EL) = 1 Then INGS(EL) = 0
        GUTTERNV(EL) = HHVal(GUTTERN.Text)
        If INLSAG(EL) = 0 And GUTTERNV(EL) <= 0 Then GUTTERNV(EL) = DGutterNv
        StrType(EL) = CType(StrShape.SelectedIndex + 1, StructureType)
        If StrType(EL) = 0 Then StrType(EL) = StructureType.StormApp_Cir
        StrLen(EL) = HHVal(StrLength.Text)
        If StrType(EL) = StructureType.StormApp_Rect Then StrWid(EL) = HHVal(StrWidth.Text) Else StrWid(EL) = StrLen(EL)
    End Sub

    ''' <summary>
    ''' An ID without double quotes, which would break the project file; the message says so.
    ''' </summary>
    Private Function Unquoted(ByVal ID As String, ByVal Message As String) As String
        Unquoted = Replace(ID, Chr(34), String.Empty)
        If Unquoted <> ID Then
            Msg = Message
            MsgBox(Msg, MsgBoxStyle.Critical, My.Resources.StormApp_Data_Error)
        End If
    End Function

    ''' <summary>
    ''' The checks that OK and Add make before storing. False when one fails; the field is then
    ''' shown with the message.
    ''' </summary>
    Private Function LineChecked() As Boolean
        If PType.SelectedIndex < 0 Then
            Msg = My.Resources.Dialog_A_valid_line_type_must_be_selected__Click_arrow_for_list_of_choices_
            MsgBox(Msg, MsgBoxStyle.Critical, My.Resources.StormApp_Data_Error)
            SSTab1.SelectedIndex = 0
            PType.Focus()
            Return False
        End If
        If GRADE.Checked And GSlope.Enabled And HHVal(GSlope.Text) <= 0 Then
            Msg = My.Resources.Dialog_Inlet_on_grade_must_have_longintudinal_gutter_slope_
            MsgBox(Msg, MsgBoxStyle.Critical, My.Resources.Dialog_Data_Error_Warning)
            SSTab1.SelectedIndex = 1
            GSlope.Focus()
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Stores the line being shown, with an undo copy taken before the first change in this
    ''' dialog, and recomputes the coordinates from it upward.
    ''' </summary>
    Private Sub StoreLine()
        If SoundEffects Then sndPlaySound(AppRootFolder & My.Resources.Dialog__Click_wav, SND_ASYNC)
        If UndoIt = 0 Then
            UndoTemp()
            mainmenu.GetCurrentInstance.MNUUNDO.Enabled = True
            mainmenu.GetCurrentInstance.MNUUNDO.Text = My.Resources.Dialog_Undo_Edit_s_
            UndoIt = 1
        End If
        LineStore()
        InletStore()
        ComputeCoords(EL)
        CurrentCalc = False
        INeedSaved = True
    End Sub

    Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
        If Not LineChecked() Then Exit Sub
        OK = True
        StoreLine()
        currentMenuMode = mainmenu.MenuMode.NONE
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Stores the line, then adds a line that drains into it and shows it, as the main window's
    ''' Add does (AddLine): defaults, the default length, and its coordinates.
    ''' </summary>
    Private Sub AddBut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AddBut.Click
        If Not LineChecked() Then Exit Sub
        StoreLine()
        If LOP >= Max Then Beep() : Exit Sub
        DNSLN(LOP + 1) = EL
        DNINL(LOP + 1) = EL
        LOP = LOP + 1
        EL = LOP
        ReDim Preserve BEARING(LOP)
        ReDim Preserve XCRD(LOP)
        ReDim Preserve YCRD(LOP)
        ReDim Preserve XCRDD(LOP)
        ReDim Preserve YCRDD(LOP)
        ReDim Preserve LXC(LOP)
        ReDim Preserve LYC(LOP)
        mainmenu.GetCurrentInstance.AssignDefaults()
        Select Case INLTYPE(EL)
            Case 0, 5, 6 : DNINL(EL) = 0
        End Select
        If RLC(EL) = 0 Then RLC(EL) = DefaultLength * SIFeet
        ComputeCoords(EL)
        LineSet()
        InletSet()
        AddBut.Enabled = True
        NEXTBUT.Enabled = True
        BACK.Enabled = True
        HOMEBUT.Enabled = True
        ENDBUT.Enabled = True
        LineID.Focus()
    End Sub

    ''' <summary>
    ''' Cancel, the title bar's close box or Escape: nothing more is stored and the main window
    ''' leaves the dialog mode.
    ''' </summary>
    Private Sub CancelButton_Renamed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelButton_Renamed.Click
        currentMenuMode = mainmenu.MenuMode.NONE
    End Sub

    Private Sub BACK_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BACK.Click
        If EL = 1 Then
            Beep()
        Else
            EL = EL - 1
            LineSet()
            InletSet()
        End If
    End Sub

    Private Sub ENDBUT_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ENDBUT.Click
        If EL = LOP Then
            Beep()
        Else
            EL = LOP
            LineSet()
            InletSet()
        End If
    End Sub

    Private Sub SSTab1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SSTab1.SelectedIndexChanged
        ' The line page shows the junction type chosen on the inlet page.
        JTYPE.Text = JTYPEI.Text
    End Sub

    ''' <summary>
    ''' Opens the worksheet of the chosen Tc method; it leaves its time in INTM(EL) and in
    ''' Inltime.
    ''' </summary>
    Private Sub TCBut_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TCBut.Click
        EditLine()
        If OptionTcFAA.Checked Then
            FAA.ShowDialog()
        ElseIf OptionTcTR55.Checked Then
            TR55.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Composite C: COMPC fills the drainage area and the runoff coefficient.
    ''' </summary>
    Private Sub Runoff_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Runoff.Click
        EditLine()
        COMPC.ShowDialog()
    End Sub

    Private Sub CNBut_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CNBut.Click
        ShowHelp(Me.Handle, 1500)
    End Sub

    ''' <summary>
    ''' Fills the inlet fields with the defaults that a new line gets (AssignDefaults).
    ''' </summary>
    Private Sub DefaultBut_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles DefaultBut.Click
        If DInletLength = 0 Then CURBLENTXT.Text = My.Resources.StormApp_Design Else CURBLENTXT.Text = DInletLength.ToString(UnitFormat)
        THROATHTTXT.Text = DThroatHt.ToString(UnitFormat)
        If DGrateArea = 0 Then OPENAREATXT.Text = My.Resources.StormApp_Design Else OPENAREATXT.Text = DGrateArea.ToString(UnitFormat)
        GWIDTHTXT.Text = DGrateWidth.ToString(UnitFormat)
        If DGrateLength = 0 Then GLENGTHTXT.Text = My.Resources.StormApp_Design Else GLENGTHTXT.Text = DGrateLength.ToString(UnitFormat)
        CSlopeSx.Text = DSx.ToString("0.000")
        CSlopeSw.Text = DSw.ToString("0.000")
        GWidth.Text = DGutterWidth.ToString(UnitFormat)
        DEPRESSEDTXT.Text = DDepressed.ToString("0.00")
        GUTTERN.Text = DGutterNv.ToString("0.000")
        EditLine()
    End Sub

    Private Sub PDBUT_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PDBUT.Click
        ' Rise and span are designed together.
        Rise.Text = My.Resources.StormApp_Design
        Span.Text = My.Resources.StormApp_Design
        EditLine()
    End Sub

    Private Sub CAPBUT_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CAPBUT.Click
        CAPTXT.Text = My.Resources.StormApp_Design
        EditLine()
    End Sub

    Private Sub CLBUT_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CLBUT.Click
        CURBLENTXT.Text = My.Resources.StormApp_Design
        EditLine()
    End Sub

    Private Sub TextField_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AngleTXT.Click, Easting.Click, C.Click, CAPTXT.Click, CSlopeSw.Click, CSlopeSx.Click, CURBLENTXT.Click, DA.Click, DEPRESSEDTXT.Click, DNLN.Click, OPENAREATXT.Click, Rise.Click, SINV.Click, Span.Click, StrLength.Click, StrWidth.Click, THROATHTTXT.Click, _Station_0.Click, _Station_1.Click
        SetSelected()
        EditLine()
    End Sub

    Private Sub ListField_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BYPASS.Enter, Barrels.Enter, PType.Enter, StrShape.Enter, StrShape.Click
        EditLine()
    End Sub

    Private Sub AlignField_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AngleTXT.TextChanged, Easting.TextChanged
        If JustLooking = False Then
            XYChanged = True
            AlignChanged = True
        End If
    End Sub

    Private Sub AngleTXT_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AngleTXT.Leave
        If Math.Abs(HHVal(AngleTXT.Text)) > 180 Then
            Msg = My.Resources.Dialog_Angle_must_be_between__180_and__180_deg__Angles_to_the_right_are_positive__Angles_to_the_left_are_negative_
            MsgBox(Msg, MsgBoxStyle.Critical, My.Resources.StormApp_Data_Error)
            AngleTXT.Text = ANG(EL).ToString(UnitFormat)
            AngleTXT.Focus()
            Exit Sub
        End If
        ' A changed angle moves the end point, as a changed length does.
        If AlignChanged Then Call ComputeCoord()
    End Sub

    Private Sub Easting_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Easting.Leave
        If AlignChanged Then Call ComputePolar()
    End Sub

    Private Sub C_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles C.Leave
        If HHVal(C.Text) < 0 Or HHVal(C.Text) > 1 Then
            Msg = String.Format(My.Resources.Dialog_Runoff_coefficient_must_be____0__and____1_, 0, 1)
            MsgBox(Msg, MsgBoxStyle.Critical, My.Resources.StormApp_Data_Error)
            C.Text = RC(EL).ToString("0.00")
            C.Focus()
        End If
    End Sub

    Private Sub DA_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles DA.Leave
        ' A negative area counts as none, as in composite C.
        If HHVal(DA.Text) < 0 Then DA.Text = (0).ToString(UnitFormat)
    End Sub

    Private Sub DNLN_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles DNLN.Leave
        ' A line drains into a lower-numbered line; line 1 drains to the outfall (0).
        If HHVal(DNLN.Text) >= EL Or HHVal(DNLN.Text) < 0 Then
            Msg = String.Format(My.Resources.Dialog_Downstream_Line_Number_must_be_less_than_0_, Str(EL))
            MsgBox(Msg, MsgBoxStyle.Critical, My.Resources.StormApp_Data_Error)
            DNLN.Text = CStr(DNSLN(EL))
            DNLN.Focus()
        End If
    End Sub

    Private Sub Station_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _Station_0.Leave, _Station_1.Leave
        Dim Index As Short = Station.IndexOf(CType(eventSender, TextBox))
        If HHVal(Station(Index).Text) < 0 Then
            Msg = My.Resources.Dialog_Stations_must_be_greater_than_zero_
            MsgBox(Msg, MsgBoxStyle.Critical, My.Resources.StormApp_Data_Error)
            Station(Index).Text = USta(Index, EL).ToString(UnitFormat)
            Station(Index).Focus()
        End If
    End Sub

    Private Sub BYPASS_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BYPASS.Leave
        ' Bypass flow goes to another line's inlet (item j is line j), or offsite (item 0).
        Dim Target As Short = BYPASS.SelectedIndex
        If Target > 0 AndAlso (Target = EL Or INLTYPE(Target) = 0 Or INLTYPE(Target) = 6) Then
            Msg = String.Format(My.Resources.Dialog_Line_0__is_not_a_valid_target_and_cannot_be_used_for_bypass_flows_, Str(Target)) & vbCrLf & vbCrLf & My.Resources.Dialog_Tip__If_the_bypass_target_has_not_been_entered_yet__temporarily_set_this_to__Offsite__
            MsgBox(Msg, MsgBoxStyle.Critical, My.Resources.StormApp_Data_Error)
            BYPASS.SelectedIndex = 0
            BYPASS.Focus()
        End If
    End Sub

    Private Sub PType_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PType.Leave
        If PType.SelectedIndex < 0 Then
            Msg = My.Resources.Dialog_Line_type_is_incorrect__Click_arrow_for_list_of_choices_
            MsgBox(Msg, MsgBoxStyle.Critical, My.Resources.StormApp_Data_Error)
            PType.Focus()
        End If
    End Sub

    Private Sub Rise_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Rise.Leave
        If HHVal(Rise.Text) = 0 Then Rise.Text = My.Resources.StormApp_Design
        ' A circular pipe's span is its rise.
        If PType.SelectedIndex + 1 = LineType.StormApp_Cir Then Span.Text = Rise.Text
    End Sub

    Private Sub Span_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Span.Leave
        If HHVal(Span.Text) = 0 Then Span.Text = My.Resources.StormApp_Design
        If PType.SelectedIndex + 1 = LineType.StormApp_Cir Then Rise.Text = Span.Text
    End Sub

    Private Sub SINV_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SINV.Leave
        ' A slope with a downstream invert gives the upstream invert, as INVUP_Enter computes it.
        If HHVal(SINV.Text) = 0 Then
            SINV.Text = My.Resources.StormApp_Design
        ElseIf HHVal(INVDN.Text) <> 0 Then
            INVUP.Text = (HHVal(INVDN.Text) + HHVal(LineLength.Text) * HHVal(SINV.Text) / 100).ToString(UnitFormat)
        End If
    End Sub

    Private Sub DesignField_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CURBLENTXT.Leave, OPENAREATXT.Leave, CAPTXT.Leave
        ' A zero size or capacity is designed, as InletSet shows it.
        Dim Field As TextBox = CType(eventSender, TextBox)
        If HHVal(Field.Text) = 0 Then Field.Text = My.Resources.StormApp_Design
    End Sub

    Private Sub StrLength_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles StrLength.Leave
        ' A structure length of zero or less is replaced by the default one.
        If HHVal(StrLength.Text) <= 0 Then StrLength.Text = DStrLen.ToString(UnitFormat)
    End Sub

    Private Sub StrShape_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles StrShape.SelectedIndexChanged
        ' A circular structure has a diameter and no width.
        If StrShape.SelectedIndex = 0 Then
            Label1(38).Text = My.Resources.Dialog_Diameter_EqualTo
            Label1(39).Enabled = False
            StrWidth.Enabled = False
            UnitFtLabel(13).Enabled = False
        Else
            Label1(38).Text = My.Resources.Dialog_Length_EqualTo
            Label1(39).Enabled = True
            StrWidth.Enabled = True
            UnitFtLabel(13).Enabled = True
        End If
    End Sub

    Private Sub SAG_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles SAG.MouseUp
        Call ControlSet(CShort(JTYPEI.SelectedIndex))
        EditLine()
    End Sub

    Private Sub OptionTc_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptionTcFAA.CheckedChanged, OptionTcTR55.CheckedChanged, OptionTcUser.CheckedChanged
        Dim Chosen As RadioButton = CType(eventSender, RadioButton)
        If Not Chosen.Checked Then Exit Sub
        ' The options sit in two panels, so setting one does not clear the others by itself.
        For Each Other As RadioButton In {OptionTcUser, OptionTcFAA, OptionTcTR55}
            If Other IsNot Chosen Then Other.Checked = False
        Next
        TcOption()
    End Sub

    Private Sub OptionTc_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles OptionTcFAA.MouseDown, OptionTcTR55.MouseDown, OptionTcUser.MouseDown
        EditLine()
    End Sub
End Class
