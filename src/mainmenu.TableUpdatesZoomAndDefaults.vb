' Copies the line and inlet grids from the shared TableArray into the per-element arrays, cleaning
' and clamping values as it goes, and also handles toolbar state, zooming of the plan picture,
' sizing of the label edit box and resetting one element to defaults. LineTableUpdate and
' InletTableUpdate each walk rows 1 to LOP, with array index HIK fed by table row HIK-1, and read
' columns in ascending order so that a later column can use values already stored from earlier
' columns of the same row. LineTableUpdate clears AlignChanged and then runs the automatic or
' composite junction-loss calculation once every row is loaded. The two zoom handlers share
' ZoomOn, the view bounds X1, Y1, X2 and Y2, and the TextEdit flag, which makes both of them beep
' and return.
Partial Public Class mainmenu
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Wrnd limits the quote warning to one message per call, even when several line IDs contain
    ''' quotes.
    ''' </summary>
    Public Sub LineTableUpdate()
        Dim ICOL As Short, HIK As Short
        Wrnd = 0
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        CType(TDBGrid1, System.Windows.Forms.Control).Update()


        ' Column 12 has no case and is ignored. Column order matters here: column 13 divides by
        ' RLC from column 3, column 16 checks LTYPE from column 15, and column 21 uses DNSLN from
        ' column 2.
        For HIK = 1 To LOP
            For ICOL = 1 To 21
                Select Case ICOL
                    Case 1
                        'This makes sure that quotes are not
                        'put into the data file through a string concatenation loop
                        TempTxt = ""
                        ' Builds TempTxt from every character except the double quote, so a"b
                        ' becomes ab. Comparing the cleaned ID with the cell afterwards shows
                        ' whether anything was removed.
                        For LEX = 1 To Len(TableArray.Rows(HIK - 1).Item(ICOL))
                            If Asc(Mid(TableArray.Rows(HIK - 1).Item(ICOL), LEX, 1)) <> Asc(Chr(34)) Then TempTxt = TempTxt & Mid(TableArray.Rows(HIK - 1).Item(ICOL), LEX, 1)
                        Next LEX
                        LID(HIK) = TempTxt
                        ' The cleaned ID is stored either way. The message appears only for the
                        ' first changed ID in this call.
                        If LID(HIK) <> TableArray.Rows(HIK - 1).Item(ICOL) And Wrnd = 0 Then
                            Msg = My.Resources.StormApp_Cannot_use_quotes_in_Line_ID_s_
                            Wrnd = 1
                            MsgBox(Msg, MsgBoxStyle.Critical, My.Resources.StormApp_Data_Error)
                        End If

                    Case 2
                        ' Negative numbers are made positive, row 1 gets 0, and any value at or
                        ' above its own row is cut to the row before it. For example, on row 5 a
                        ' value of 5 or 7 becomes 4. A line therefore points only to an earlier
                        ' row or to 0.
                        DNSLN(HIK) = Math.Abs(HHVal(TableArray.Rows(HIK - 1).Item(ICOL)))
                        'prevents self referencing links
                        If HIK = 1 Then DNSLN(HIK) = 0 Else If DNSLN(HIK) >= HIK Then DNSLN(HIK) = HIK - 1
                    Case 3
                        ' Length and angle come from the grid only when AlignChanged is set;
                        ' otherwise the stored values are kept but still checked. Any length of
                        ' zero or less becomes DefaultLength * SIFeet, which keeps RLC positive
                        ' for the slope division in column 13.
                        If AlignChanged = True Then RLC(HIK) = HHVal(TableArray.Rows(HIK - 1).Item(ICOL))
                        If RLC(HIK) <= 0 Then RLC(HIK) = DefaultLength * SIFeet
                    Case 4
                        If AlignChanged = True Then ANG(HIK) = HHVal(TableArray.Rows(HIK - 1).Item(ICOL))
                        ' Angles outside -180 to 180 are reset to 0; exactly 180 or -180 is kept.
                        If Math.Abs(ANG(HIK)) > 180.0# Then ANG(HIK) = 0.0#
                    Case 5
                        INLTYPE(HIK) = HHVal(TableArray.Rows(HIK - 1).Item(ICOL))
                        ' Inlet types 5 and 7 are forced to sag here; InletTableUpdate does the
                        ' same for those types and also for types 0 and 6.
                        If INLTYPE(HIK) = 7 Or INLTYPE(HIK) = 5 Then INLSAG(HIK) = 1
                    Case 6
                        DQ(HIK) = HHVal(TableArray.Rows(HIK - 1).Item(ICOL))
                    Case 7
                        A(HIK) = HHVal(TableArray.Rows(HIK - 1).Item(ICOL))
                    Case 8
                        RC(HIK) = HHVal(TableArray.Rows(HIK - 1).Item(ICOL))
                    Case 9
                        TcMethod(HIK) = EnumFuncs.StringToEnum(GetType(TcMethodType), TableArray.Rows(HIK - 1).Item(ICOL), False)
                    Case 10
                        INTM(HIK) = HHVal(TableArray.Rows(HIK - 1).Item(ICOL))
                    Case 11
                        INVD(HIK) = HHVal(TableArray.Rows(HIK - 1).Item(ICOL))
                    Case 13
                        INVU(HIK) = HHVal(TableArray.Rows(HIK - 1).Item(ICOL))
                        ' Slope is (upstream invert - downstream invert) / length. For example,
                        ' INVU 102, INVD 100 and RLC 200 give 0.01. This needs column 11 and
                        ' column 3 of the same row to have been read already.
                        SLINV(HIK) = (INVU(HIK) - INVD(HIK)) / RLC(HIK)
                    Case 14
                        ' Rise and span are entered in inches and stored in feet by dividing by
                        ' InchPerFt.
                        PRISE(HIK) = HHVal(TableArray.Rows(HIK - 1).Item(ICOL)) / InchPerFt
                    Case 15
                        LTYPE(HIK) = EnumFuncs.StringToEnum(GetType(LineType), TableArray.Rows(HIK - 1).Item(ICOL), False)
                    Case 16
                        PSPAN(HIK) = HHVal(TableArray.Rows(HIK - 1).Item(ICOL)) / InchPerFt
                        ' For circular lines the span is replaced by the rise, which requires
                        ' LTYPE from column 15 to be read first.
                        If LTYPE(HIK) = LineType.StormApp_Cir Then PSPAN(HIK) = PRISE(HIK)
                    Case 17
                        Nb(HIK) = HHVal(TableArray.Rows(HIK - 1).Item(ICOL))
                        ' Barrel counts outside 1 to 4 fall back to 1, so 0 or 5 become 1.
                        If Nb(HIK) > 4 Or Nb(HIK) < 1 Then Nb(HIK) = 1
                    Case 18
                        NVC(HIK) = HHVal(TableArray.Rows(HIK - 1).Item(ICOL))
                    Case 19
                        'read the value only if junction losses are set to manual.
                        If kJunctionLossMethod = eJunctionLossCalculationMethod.kManual Then
                            JL(HIK) = HHVal(TableArray.Rows(HIK - 1).Item(ICOL))
                        End If
                    Case 20
                        GED(HIK) = HHVal(TableArray.Rows(HIK - 1).Item(ICOL))
                    Case 21
                        GE(HIK) = HHVal(TableArray.Rows(HIK - 1).Item(ICOL))
                        ' When there is a downstream line, the value read for GED is replaced by
                        ' that line's GE. Because DNSLN points only to an earlier row, that GE has
                        ' already been read in this call.
                        If DNSLN(HIK) <> 0 Then GED(HIK) = GE(DNSLN(HIK))
                        Exit Select
                End Select
            Next ICOL
        Next HIK

        ' Cleared so that the next call keeps the stored lengths and angles unless the alignment
        ' changes again.
        AlignChanged = False

        ' The junction-loss calculations run only after every row is loaded, so they see this
        ' call's values. In manual mode the JL values from column 19 stand.
        Select Case kJunctionLossMethod
            Case eJunctionLossCalculationMethod.kAuto
                JLCalc_Approximate()
            Case eJunctionLossCalculationMethod.kComposite
                JLCalc_CompositeEnergyLoss()
        End Select

        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' In ADD, ADDFIRST, EDIT and TextEdit modes every listed file, print, import, edit, options
    ''' and run command is disabled. In any other mode they are all enabled, except Delete, which
    ''' stays disabled while the data mode is Plan.
    ''' </summary>
    Public Sub EditButtonSet()
        Select Case (currentMenuMode)
            Case MenuMode.ADD, MenuMode.ADDFIRST, MenuMode.EDIT, MenuMode.TextEdit
                MNUOPEN.Enabled = False
                MNUSAVE.Enabled = False
                MNUSAVAS.Enabled = False
                MNUPRINT.Enabled = False
                IMPORT.Enabled = False
                MNUEDIT.Enabled = False
                MNUCOMP.Enabled = False
                MNUIDF.Enabled = False
                MNUOPTIONS.Enabled = False
                OPENBUT.Enabled = False
                SAVEBUT.Enabled = False
                CODEBUT.Enabled = False
                IDFBUT.Enabled = False
                RUNBUT.Enabled = False
                DELETEBUT.Enabled = False
                PRINTBUT.Enabled = False
            Case Else
                MNUOPEN.Enabled = True
                MNUSAVE.Enabled = True
                MNUSAVAS.Enabled = True
                MNUPRINT.Enabled = True
                IMPORT.Enabled = True
                MNUEDIT.Enabled = True
                MNUCOMP.Enabled = True
                MNUIDF.Enabled = True
                MNUOPTIONS.Enabled = True
                OPENBUT.Enabled = True
                SAVEBUT.Enabled = True
                CODEBUT.Enabled = True
                IDFBUT.Enabled = True
                RUNBUT.Enabled = True
                If m_DataMode = EnumDataMode.Plan Then
                    DELETEBUT.Enabled = False
                Else
                    DELETEBUT.Enabled = True
                End If
                PRINTBUT.Enabled = True
        End Select
    End Sub
    ''' <summary>
    ''' The NextHIK label sits just before Next ICOL, so each GoTo NextHIK skips only the rest of
    ''' the current column, namely its default substitution, and never the rest of the row.
    ''' </summary>
    Public Sub InletTableUpdate()
        Dim ICOL As Short, HIK As Short
        Wrnd = 0
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        CType(TDBGrid2, System.Windows.Forms.Control).Update()
        For HIK = 1 To LOP
            For ICOL = 1 To 19
                Select Case ICOL
                    Case 1
                        'This makes sure that quotes are not
                        'put into the data file through a string concatenation loop
                        TempTxt = ""
                        ' A cell that is not a string, such as a database null, gives an empty
                        ' inlet ID and no warning.
                        If TypeOf TableArray.Rows(HIK - 1).Item(ICOL) Is String Then
                            For LEX = 1 To Len(TableArray.Rows(HIK - 1).Item(ICOL))
                                If Asc(Mid(TableArray.Rows(HIK - 1).Item(ICOL), LEX, 1)) <> Asc(Chr(34)) Then TempTxt = TempTxt & Mid(TableArray.Rows(HIK - 1).Item(ICOL), LEX, 1)
                            Next LEX
                        End If
                        INLID(HIK) = TempTxt
                        If (TypeOf TableArray.Rows(HIK - 1).Item(ICOL) Is String) Then
                            If INLID(HIK) <> TableArray.Rows(HIK - 1).Item(ICOL) And Wrnd = 0 Then
                                Msg = My.Resources.StormApp_Cannot_use_quotes_in_Inlet_ID_s_
                                Wrnd = 1
                                MsgBox(Msg, MsgBoxStyle.Critical, My.Resources.StormApp_Data_Error)
                            End If
                        End If
                    Case 2
                        INLTYPE(HIK) = HHVal(TableArray.Rows(HIK - 1).Item(ICOL))
                    Case 3
                        INLSAG(HIK) = HHVal(TableArray.Rows(HIK - 1).Item(ICOL))
                        ' Types 0, 5, 6 and 7 are forced to sag whatever column 3 says. Later
                        ' columns rely on INLSAG, for example column 15 zeroes the gutter slope
                        ' and column 16 chooses whether to default n.
                        If INLTYPE(HIK) = 7 Or INLTYPE(HIK) = 5 Or INLTYPE(HIK) = 0 Or INLTYPE(HIK) = 6 Then INLSAG(HIK) = 1
                    Case 4
                        DNINL(HIK) = HHVal(TableArray.Rows(HIK - 1).Item(ICOL))
                        ' Self references, negatives and numbers above LOP become 0; with LOP 10,
                        ' a value of 11 becomes 0. Unlike lines, an inlet may point to a later
                        ' row.
                        If DNINL(HIK) = HIK Or DNINL(HIK) > LOP Or DNINL(HIK) < 0 Then DNINL(HIK) = 0
                    Case 5
                        INL(HIK) = HHVal(TableArray.Rows(HIK - 1).Item(ICOL))
                    Case 6
                        INTH(HIK) = HHVal(TableArray.Rows(HIK - 1).Item(ICOL))
                        ' For types other than 1, 3 and 7, the value read is kept as entered and
                        ' no default throat height is applied.
                        Select Case INLTYPE(HIK)
                            Case 1
                            Case 3
                            Case 7
                            Case Else
                                GoTo NextHIK
                        End Select
                        If INTH(HIK) <= 0 Then INTH(HIK) = DThroatHt
                    Case 7
                        GAREA(HIK) = HHVal(TableArray.Rows(HIK - 1).Item(ICOL))
                    Case 8
                        GTW(HIK) = HHVal(TableArray.Rows(HIK - 1).Item(ICOL))
                        ' A default grate width is applied only for types 2, 3 and 8.
                        Select Case INLTYPE(HIK)
                            Case 2
                            Case 3
                            Case 8
                            Case Else
                                GoTo NextHIK
                        End Select
                        If GTW(HIK) <= 0 Then GTW(HIK) = DGrateWidth
                    Case 9
                        GTL(HIK) = HHVal(TableArray.Rows(HIK - 1).Item(ICOL))
                    Case 10
                        INLCAP(HIK) = HHVal(TableArray.Rows(HIK - 1).Item(ICOL))
                    Case 11
                        INSX(HIK) = HHVal(TableArray.Rows(HIK - 1).Item(ICOL))
                        ' A default cross slope is applied only for types 1, 2, 3, 4, 7 and 8.
                        Select Case INLTYPE(HIK)
                            Case 1
                            Case 2
                            Case 3
                            Case 4
                            Case 7
                            Case 8
                            Case Else
                                GoTo NextHIK
                        End Select
                        If INSX(HIK) <= 0 Then INSX(HIK) = DSx
                    Case 12
                        INSW(HIK) = HHVal(TableArray.Rows(HIK - 1).Item(ICOL))
                        Select Case INLTYPE(HIK)
                            Case 1, 2, 3, 4
                                If INSW(HIK) <= 0 Then INSW(HIK) = DSw
                        End Select
                        ' For types 7 and above the width is replaced by INSX, read in column 11.
                        If INLTYPE(HIK) >= 7 Then
                            INSW(HIK) = INSX(HIK)
                        End If
                    Case 13
                        DEPINL(HIK) = HHVal(TableArray.Rows(HIK - 1).Item(ICOL))
                        If INLTYPE(HIK) >= 7 Then
                            DEPINL(HIK) = 0
                        End If
                    Case 14
                        INGW(HIK) = HHVal(TableArray.Rows(HIK - 1).Item(ICOL))
                        Select Case INLTYPE(HIK)
                            Case 1, 2, 3, 4, 8
                                If INGW(HIK) <= 0 Then INGW(HIK) = DGutterWidth
                        End Select
                        If INLTYPE(HIK) = 7 Then
                            INGW(HIK) = 0
                        End If
                    Case 15
                        INGS(HIK) = HHVal(TableArray.Rows(HIK - 1).Item(ICOL))
                        ' A sag inlet, including the types forced to sag in column 3, gets a
                        ' gutter slope of 0.
                        If INLSAG(HIK) = 1 Then INGS(HIK) = 0
                    Case 16
                        GUTTERNV(HIK) = HHVal(TableArray.Rows(HIK - 1).Item(ICOL))
                        ' A default gutter n is applied only for on-grade inlets, where INLSAG is
                        ' 0.
                        Select Case INLSAG(HIK)
                            Case Is = 0
                                If GUTTERNV(HIK) <= 0 Then GUTTERNV(HIK) = DGutterNv
                                Exit Select
                        End Select
                    Case 17
                        StrType(HIK) = EnumFuncs.StringToEnum(GetType(StructureType), TableArray.Rows(HIK - 1).Item(ICOL), False)
                        ' A conversion result of 0 is replaced with circular.
                        If StrType(HIK) = 0 Then StrType(HIK) = StructureType.StormApp_Cir
                    Case 18
                        StrLen(HIK) = HHVal(TableArray.Rows(HIK - 1).Item(ICOL))
                    Case 19
                        'If Structure is not rectangular, set the width the same as the length
                        Select Case StrType(HIK)
                            Case Is = StructureType.StormApp_Rect
                                StrWid(HIK) = HHVal(TableArray.Rows(HIK - 1).Item(ICOL))
                            Case Else
                                StrWid(HIK) = StrLen(HIK)
                        End Select
                End Select
NextHIK:
            Next ICOL
        Next HIK
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub
    Private Sub Text1_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text1.TextChanged
        Dim T As Single
        ' Ignored until Initialized is set.
        If Not Initialized Then Exit Sub
        'Size the width so the text fits
        T = PlanPic.TextWidth(Text1.Text & My.Resources.mainmenu_Wx)
        If T < UserLab(LabelIndex).Wid Then T = UserLab(LabelIndex).Wid
        Text1.Width = PlanPic.ScaleX(T, PlanPic.ScaleMode, VB6Constants.vbPixels)
        'size the height so the text fits
        Text1.Height = Math.Abs(PlanPic.ScaleY(PlanPic.TextHeight(Text1.Text), PlanPic.ScaleMode, VB6Constants.vbPixels))
    End Sub
    Private Sub XMLBUT_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles XMLBUT.Click
        ' Reuses the menu handler so the button and the menu item behave the same.
        MNUXML_Click(MNUXML, New System.EventArgs())
    End Sub
    Private Sub ZOOMBUT_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ZOOMBUT.Click
        If TextEdit Then
            Beep()
            Exit Sub
        End If

        LabelIndex = 0

        ' Turning zoom off clears the zoom rectangle and redraws. Turning it on saves the current
        ' image in oldImage and creates two fresh buffers the size of PlanPic.
        If ZoomOn Then
            ClearZoomInRectAndRedrawPlanPic()
            ZoomOn = False
            PlanPic.Cursor = Cursors.Default
        Else
            ZoomOn = True
            PlanPic.Cursor = System.Windows.Forms.Cursors.SizeAll
            oldImage = PlanPic.Image
            ImaBuf1 = New Bitmap(PlanPic.Width, PlanPic.Height)
            ImaBuf2 = New Bitmap(PlanPic.Width, PlanPic.Height)
        End If
    End Sub
    Public Sub AssignDefaults()
        ' Every field is set for element EL, except RLC, which is set for element LOP.
        TcMethod(EL) = TcMethodType.StormApp_User
        INLTYPE(EL) = JTypeIndex
        INL(EL) = DInletLength
        INTH(EL) = DThroatHt
        GAREA(EL) = DGrateArea
        GTW(EL) = DGrateWidth
        GTL(EL) = DGrateLength
        INSX(EL) = DSx
        INSW(EL) = DSw
        INGW(EL) = DGutterWidth
        DEPINL(EL) = DDepressed
        GUTTERNV(EL) = DGutterNv
        StrType(EL) = DStrType
        StrLen(EL) = DStrLen
        StrWid(EL) = DStrWid
        Nb(EL) = 1
        LTYPE(EL) = LineType.StormApp_Cir
        ' An existing nonzero n value is kept.
        If NVC(EL) = 0 Then NVC(EL) = DPipeNv
        'Set default length if new entery
        If m_DataMode <> EnumDataMode.Plan Then RLC(LOP) = DefaultLength * SIFeet
        INLSAG(EL) = 1
        INGS(EL) = 0
        LID(EL) = ""
        INLID(EL) = ""

        ' Clears flow entries 1 to 3 for element EL across the sheet, shallow and channel arrays.
        For I As Integer = 1 To 3
            SHEETNV(EL, I) = 0
            SHEETFL(EL, I) = 0
            SHEETPRECIP(EL, I) = 0
            SHEETSLOPE(EL, I) = 0
            SHALLOWFL(EL, I) = 0
            SHALLOWSLOPE(EL, I) = 0
            SHALLOWVEL(EL, I) = ShallowVelType.NONE
            CHANNELAREA(EL, I) = 0
            CHANNELWP(EL, I) = 0
            CHANNELSLOPE(EL, I) = 0
            CHANNELNV(EL, I) = 0
            CHANNELFL(EL, I) = 0
        Next I
    End Sub
    Private Sub ZOOMOUTBUT_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ZOOMOUTBUT.Click
        ' The zoom rectangle is cleared before the TextEdit check, so it is removed even when the
        ' zoom-out is refused.
        ClearZoomInRectAndRedrawPlanPic()
        If TextEdit = True Then
            Beep()
            Exit Sub
        End If
        LabelIndex = 0
        ' Widens the view by 10% of its span on each side, after truncating each bound with Int.
        ' For example, X1 0 and X2 100 give -10 and 110. Y1 is the upper bound, so it moves up and
        ' Y2 moves down.
        ZX1 = Int(X1) - 0.1 * (X2 - X1)
        ZY1 = Int(Y1) + 0.1 * (Y1 - Y2)
        ZX2 = Int(X2) + 0.1 * (X2 - X1)
        ZY2 = Int(Y2) - 0.1 * (Y1 - Y2)
        ' A span over 10000 is refused with a beep and the bounds are left unchanged, but DrawPlan
        ' below still runs.
        If (Math.Abs(ZX2 - ZX1) > 10000.0# Or Math.Abs(ZY1 - ZY2) > 10000.0#) Then
            Beep()
        Else
            X1 = ZX1
            Y1 = ZY1
            X2 = ZX2
            Y2 = ZY2
            ' Change stays 1 only while the scroll bars are reset. Each bar is centred at 0 with a
            ' range of -50 to 50; adding LargeChange - 1 to Maximum makes 50 the highest value the
            ' user can scroll to.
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
            Me.Cursor = System.Windows.Forms.Cursors.Default
            PlanPic.Cls()
        End If
        DrawPlan()
    End Sub

    ''' <summary>
    ''' Menu items whose Enabled state EditButtonSet switches.
    ''' </summary>
    Public WithEvents MNUEDIT As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNUCOMP As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNUIDF As System.Windows.Forms.ToolStripMenuItem
End Class
