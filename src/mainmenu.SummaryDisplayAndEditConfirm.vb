' Builds the per-line results summary in the flex grid and runs the edit and confirm cycle for the
' plan view, the lines table and the inlets table. Edit opens line LineNo for editing. It saves
' backups of that line's downstream link, length and angle, may take an undo snapshot, and unlocks
' the controls or grid columns that suit the active data mode. GOKBUT_ClickEvent then commits the
' edit. In plan mode it rewrites label data and recomputes lengths, angles, inverts and ground
' elevations of the affected lines; in table mode it writes the table edits back through the
' update routines. It then redraws and, on its full path, clears CurrentCalc. Shared state lives
' in MAINMOD arrays indexed by line number and in form flags such as currentMenuMode, PlanAng and
' ImInsertingAJunction.
Option Strict Off
Option Explicit On
Imports C1.Win.C1TrueDBGrid
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports VB = Microsoft.VisualBasic
Imports Storm.StringTable
Partial Public Class mainmenu
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' Fills Grid with one row per line, from RepFirst to RepLast. Row 0 holds two-line headers,
    ''' row 1 holds unit labels, data starts at row 2, and the last row carries the footnote that
    ''' explains the markers placed in the data cells.
    ''' </summary>
    Private Sub SUMMARYDISPLAY()

        Dim I As Short
        Dim bo As Boolean = True
        Dim NoteY As String
        Dim stepValue As Short


        With Grid
            ' Painting is suspended while the cells are filled and is restored with flexRDDirect
            ' at the end.
            .Redraw = RedrawSettings.flexRDNone

            ' The note flags are raised while rows are written and read back when the footnote is
            ' composed, so they must be reset before any row is filled.
            MAINMOD.Note1 = False
            MAINMOD.Note2 = False
            MAINMOD.Note3 = False
            MAINMOD.Note4 = False

            .Cols = 14
            .AutoSizeMode = AutoSizeSettings.flexAutoSizeColWidth
            ' At least 22 rows are kept. Otherwise the grid gets two header rows, LOP data rows
            ' and spare rows, so LOP 25 gives 30 rows: data in rows 2 to 26 and the notes in row
            ' 29.
            If MAINMOD.LOP >= 18 Then
                .Rows = MAINMOD.LOP + 5
            Else
                .Rows = 22
            End If
            .Row = 0
            .set_RowHeight(0, 30)
            .Col = 0
            .Text = My.Resources.Resources.StormApp_Line & vbCrLf & My.Resources.Resources.StormApp_No_

            .Col = 1
            Dim maxlineIDWidth As Short = PlanPic.TextWidth(My.Resources.Resources.StormApp_Line_ID)
            For I = 1 To MAINMOD.LOP
                If PlanPic.TextWidth(MAINMOD.LID(I)) > maxlineIDWidth Then maxlineIDWidth = PlanPic.TextWidth(MAINMOD.LID(I))
            Next
            .Text = My.Resources.Resources.StormApp_Line_ID
            .Col = 2
            .Text = My.Resources.Resources.StormApp_Flow & vbCrLf & My.Resources.Resources.StormApp_Rate
            .Col = 3
            .Text = My.Resources.Resources.StormApp_Line_Size & vbCrLf & My.Resources.Resources.mainmenu__Rise_x_Span_
            .Col = 4
            .Text = My.Resources.Resources.StormApp_Line & vbCrLf & My.Resources.Resources.StormApp_Type
            .Col = 5
            .Text = My.Resources.Resources.StormApp_Line & vbCrLf & My.Resources.Resources.StormApp_Length
            .Col = 6
            .Text = My.Resources.Resources.mainmenu_Invert_Elev_ & vbCrLf & My.Resources.Resources.StormApp_Down
            .Col = 7
            .Text = My.Resources.Resources.mainmenu_Invert_Elev_ & vbCrLf & My.Resources.Resources.StormApp_Up
            .Col = 8
            .Text = My.Resources.Resources.StormApp_Line & vbCrLf & My.Resources.Resources.StormApp_Slope
            .Col = 9
            .Text = My.Resources.Resources.StormApp_HGL & vbCrLf & My.Resources.Resources.StormApp_Down
            .Col = 10
            .Text = My.Resources.Resources.StormApp_HGL & vbCrLf & My.Resources.Resources.StormApp_Up
            .Col = 11
            .Text = My.Resources.Resources.StormApp_Minor & vbCrLf & My.Resources.Resources.StormApp_Loss
            .Col = 12
            .Text = My.Resources.Resources.StormApp_HGL & vbCrLf & My.Resources.Resources.StormApp_Junct
            .Col = 13
            .Text = My.Resources.Resources.mainmenu_Dn_Str & vbCrLf & My.Resources.Resources.StormApp_Line_No_
            .Row = 1
            .set_RowHeight(1, 20)
            .Col = 2
            ' Unit labels come from the current unit settings. Line type (column 4) and downstream
            ' line (column 13) have none, and slope shows a percent label.
            .Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitQ)
            .Col = 3
            .Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitIn)
            .Col = 5
            .Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet)
            .Col = 6
            .Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet)
            .Col = 7
            .Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet)
            .Col = 8
            .Text = My.Resources.Resources.StormApp_PercentBracket
            .Col = 9
            .Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet)
            .Col = 10
            .Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet)
            .Col = 11
            .Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet)
            .Col = 12
            .Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet)
            .Row = 3
            ' Every column is centred first, and then column 1, which holds the line IDs, is
            ' switched to left alignment.
            For I = 0 To .Cols - 1
                .set_ColAlignment(I, AlignmentSettings.flexAlignCenterCenter)
                .set_FixedAlignment(I, AlignmentSettings.flexAlignCenterCenter)
            Next
            .set_ColAlignment(1, AlignmentSettings.flexAlignLeftCenter)
            .Row = 1
            ' stepValue lets RepFirst exceed RepLast, so the report can list lines in descending
            ' order. Each pass moves down one grid row, starting from row 1.
            If MAINMOD.LOP <> 0 Then
                If RepFirst > RepLast Then
                    stepValue = -1
                Else
                    stepValue = 1
                End If
                For I = RepFirst To RepLast Step stepValue
                    .Row = .Row + 1
                    .Col = 0
                    .Text = CStr(I)
                    .Col = 1
                    .Text = MAINMOD.LID(I)
                    .Col = 2
                    .Text = MAINMOD.QCH(I).ToString(MAINMOD.UnitFormat)

                    .Col = 3
                    ' Sizes are stored in feet and shown in whole inches. A circular line shows
                    ' only its rise; other shapes show rise x span. For example, PRISE 1.5 with
                    ' InchPerFt 12 shows as 18.
                    If MAINMOD.LTYPE(I) = LineType.StormApp_Cir Then
                        .Text = (MAINMOD.PRISE(I) * MAINMOD.InchPerFt).ToString("0")
                    Else
                        .Text = (MAINMOD.PRISE(I) * MAINMOD.InchPerFt).ToString("0") & My.Resources.Resources.mainmenu___X_ & (MAINMOD.PSPAN(I) * MAINMOD.InchPerFt).ToString("0")
                    End If

                    ' When Nb is greater than one, the barrel count is appended in brackets after
                    ' the size.
                    If MAINMOD.Nb(I) > 1 Then .Text = .Text & My.Resources.Resources.StormApp_BlankLeftBracket & (MAINMOD.Nb(I).ToString("0")) & My.Resources.Resources.StormApp_b_RightBracket

                    .Col = 4
                    .Text = EnumFuncs.EnumToString(GetType(LineType), MAINMOD.LTYPE(I), True)
                    .Col = 5
                    .Text = MAINMOD.RLC(I).ToString(MAINMOD.LineFormat)
                    .Col = 6
                    .Text = MAINMOD.INVD(I).ToString(MAINMOD.UnitFormat)
                    .Col = 7
                    .Text = MAINMOD.INVU(I).ToString(MAINMOD.UnitFormat)

                    .Col = 8
                    ' SLINV is a fraction, and multiplying it by 100 gives a percent, so 0.0045
                    ' shows as 0.45.
                    .Text = (MAINMOD.SLINV(I) * 100).ToString("0.00")

                    .Col = 9
                    .Text = MAINMOD.HGDN(I).ToString(MAINMOD.UnitFormat)
                    .Col = 10
                    .Text = MAINMOD.HGUP(I).ToString(MAINMOD.UnitFormat)

                    ' An upstream HGL above the crown (upstream invert plus rise) gets a star and
                    ' raises Note1 for the surcharge footnote.
                    If MAINMOD.HGUP(I) > MAINMOD.INVU(I) + MAINMOD.PRISE(I) Then
                        .Text = .Text & My.Resources.Resources.StormApp_StarMark
                        MAINMOD.Note1 = True
                    End If

                    .Col = 11
                    ' bo is True, so Case bo matches lines under inlet control, and these show
                    ' n/a. For other lines, JL times the upstream velocity head is shown only when
                    ' DEPU exceeds CD and the line has no jump.
                    Select Case MAINMOD.InlControl(I)
                        Case bo
                            .Text = My.Resources.Resources.StormApp_n_a
                        Case Else
                            If MAINMOD.DEPU(I) > MAINMOD.CD(I) And Not MAINMOD.Jump(I) Then
                                .Text = (MAINMOD.JL(I) * MAINMOD.HVUP(I)).ToString(MAINMOD.UnitFormat)
                            Else
                                .Text = My.Resources.Resources.StormApp_n_a
                            End If
                    End Select

                    .Col = 12
                    .Text = MAINMOD.HGJ(I).ToString(MAINMOD.UnitFormat)
                    ' Inlet control takes precedence over a jump. A line with both gets only the i
                    ' suffix, and only Note2 is raised.
                    If MAINMOD.InlControl(I) = True Then
                        .Text = .Text & My.Resources.Resources.StormApp_i
                        MAINMOD.Note2 = True
                    ElseIf MAINMOD.Jump(I) = True Then
                        .Text = .Text & " j"
                        MAINMOD.Note3 = True
                    End If

                    .Col = 13
                    ' A downstream line number of zero or less marks the line as discharging to
                    ' the outfall.
                    If MAINMOD.DNSLN(I) > 0 Then
                        .Text = CStr(MAINMOD.DNSLN(I))
                    Else
                        .Text = My.Resources.Resources.StormApp_Outfall
                    End If

                Next I
            End If


            ' Columns are sized only after all text is in place, so their widths fit the data rows
            ' as well as the headers.
            .AutoSizeCols()
            .MergeCells = C1.Win.C1FlexGrid.Classic.MergeSettings.flexMergeRestrictColumns

            .Col = 1
            .Row = .Rows - 1
            ' The surcharge text comes first if Note1 is set, then the inlet-control and jump
            ' texts are appended in that order. The cell is left empty when no flag is set.
            NoteY = String.Empty
            If MAINMOD.Note1 Then NoteY = My.Resources.Resources.mainmenu___Surcharged__HGL_above_crown__
            If MAINMOD.Note2 Then NoteY = NoteY & My.Resources.Resources.StormApp___i_Inlet_control_
            If MAINMOD.Note3 Then NoteY = NoteY & My.Resources.Resources.StormApp___j_Line_contains_hyd__jump_
            If NoteY <> String.Empty Then
                NoteY = String.Format(My.Resources.Resources.StormApp_Notes___0_, NoteY)

                ' Only the first semicolon in the formatted note is removed, wherever it falls;
                ' any later ones stay.
                Dim index As Integer = NoteY.IndexOf(";")
                If index <> -1 Then
                    NoteY = NoteY.Remove(index, 1)
                End If
            End If
            .Text = NoteY

            .Redraw = RedrawSettings.flexRDDirect
        End With
    End Sub
    ''' <summary>
    ''' Puts line LineNo into edit mode. It records EL and backup copies of the downstream line,
    ''' downstream inlet, length and angle before anything changes. When currentMenuMode is already
    ''' EDIT, it also takes an undo snapshot through UndoTemp and enables the Undo menu. The rest of
    ''' the work depends on m_DataMode.
    ''' </summary>
    Private Sub Edit()
        Dim I As Short
        EditButtonSet()

        EL = LineNo
        DNLNBACKUP = DNSLN(EL)
        DNINLBACKUP = DNINL(EL)
        RLCBACKUP = RLC(EL)
        ANGBACKUP = ANG(EL)
        If currentMenuMode = MenuMode.EDIT Then
            UndoTemp()
            MNUUNDO.Enabled = True
            MNUUNDO.Text = My.Resources.Resources.mainmenu_Undo_Edit
        End If

        Select Case m_DataMode
            Case EnumDataMode.Plan
                ' GOKBUT_ClickEvent tests PlanAng together with ManholeLock to decide whether
                ' upstream lengths and angles are recomputed. C10 converts radians to degrees, and
                ' C180 and C360 are used there for quadrant correction and wrapping.
                PlanAng = True
                C10 = 180 / PI
                C180 = 180.0
                C360 = 360.0
                PlanPic.Focus()
                'clear out the existing listing of junctions

                For I = 1 To Image1.Count - 1
                    Image1(I).Visible = False
                Next I

                ' The downstream field shows the Outfall text when DNSLN is zero or less, matching
                ' the summary grid.
                If DNSLN(EL) > 0 Then
                    DNLNTXT.Text = CStr(DNSLN(EL))
                Else
                    DNLNTXT.Text = My.Resources.Resources.StormApp_Outfall
                End If

                DNLNTXT.Enabled = True
                DeflAngle.Text = ANG(EL).ToString(MAINMOD.LineFormat)
                Length.Text = RLC(EL).ToString(MAINMOD.LineFormat)
                EDITBUT.Enabled = False
                DELETEBUT.Enabled = False
                FontBut.Enabled = False
                Annotate.Enabled = False
                GOKBUT.Enabled = True
                CANCELBUT.Enabled = True
                ' An add in progress keeps its ADD or ADDFIRST mode; any other mode becomes EDIT.
                If currentMenuMode <> MenuMode.ADD And currentMenuMode <> MenuMode.ADDFIRST Then currentMenuMode = MenuMode.EDIT
            Case EnumDataMode.Lines

                ' In the lines table, columns 1 to 6 are opened for entry, and column 5 is a
                ' drop-down list.
                currentMenuMode = MenuMode.EDIT
                EDITBUT.Enabled = False
                GOKBUT.Enabled = True
                CANCELBUT.Enabled = True

                For I = 1 To 6
                    TDBGrid1.Splits(0).DisplayColumns(I).Locked = False
                    TDBGrid1.Splits(0).DisplayColumns(I).AllowFocus = True
                Next I

                TDBGrid1.Splits(0).DisplayColumns(5).Button = True
                TDBGrid1.Splits(0).DisplayColumns(5).DropDownList = True


                For I = 7 To 8
                    ' The condition does not depend on I. Columns 7 and 8 stay locked whenever
                    ' DA1, DA2 or DA3 of the line is positive, and open only when all three are
                    ' zero or less.
                    If MAINMOD.DA1(EL) > 0.0 Or MAINMOD.DA2(EL) > 0.0 Or MAINMOD.DA3(EL) > 0.0 Then
                        TDBGrid1.Splits(0).DisplayColumns(I).Locked = True
                    Else
                        TDBGrid1.Splits(0).DisplayColumns(I).Locked = False
                    End If
                Next I

                TDBGrid1.Splits(0).DisplayColumns(9).Locked = False
                TDBGrid1.Splits(0).DisplayColumns(9).Button = True
                TDBGrid1.Splits(0).DisplayColumns(9).DropDownList = True
                'The Tc method column offers a drop-down list; the Tp cell
                'is only open for data entry when the chosen method uses it.
                'It is locked if not applicable or if Tp is calculated.

                'The Tc method can be changed via the drop-down list, so Tp is
                'locked for the FAA and TR-55 methods.
                If TDBGrid1.Columns(9).Text = EnumFuncs.EnumToString(GetType(TcMethodType), TcMethodType.StormApp_FAA, False) Or TDBGrid1.Columns(9).Text = EnumFuncs.EnumToString(GetType(TcMethodType), TcMethodType.StormApp_TR55, False) Then
                    TDBGrid1.Splits(0).DisplayColumns(10).Locked = True
                Else
                    TDBGrid1.Splits(0).DisplayColumns(10).Locked = False
                End If

                For I = 11 To 18
                    TDBGrid1.Splits(0).DisplayColumns(I).Locked = False
                    TDBGrid1.Splits(0).DisplayColumns(I).AllowFocus = True
                Next I

                ' Columns 15 and 17 are drop-down lists, while column 18 has a button but is not
                ' restricted to a list.
                TDBGrid1.Splits(0).DisplayColumns(15).Button = True
                TDBGrid1.Splits(0).DisplayColumns(15).DropDownList = True
                TDBGrid1.Splits(0).DisplayColumns(17).Button = True
                TDBGrid1.Splits(0).DisplayColumns(17).DropDownList = True
                TDBGrid1.Splits(0).DisplayColumns(18).Button = True


                I = 19


                ' Column 19 is editable only when the junction loss method is neither Auto nor
                ' Composite. Under those two methods it is locked, cannot take focus and is
                ' greyed.
                If kJunctionLossMethod = eJunctionLossCalculationMethod.kAuto Or kJunctionLossMethod = eJunctionLossCalculationMethod.kComposite Then
                    TDBGrid1.Splits(0).DisplayColumns(I).Locked = True
                    TDBGrid1.Splits(0).DisplayColumns(I).AllowFocus = False
                    TDBGrid1.Splits(0).DisplayColumns(I).Style.ForeColor = Color.DarkGray
                Else
                    TDBGrid1.Splits(0).DisplayColumns(I).Locked = False
                    TDBGrid1.Splits(0).DisplayColumns(I).AllowFocus = True
                    TDBGrid1.Splits(0).DisplayColumns(I).Style.ForeColor = Color.Black
                End If


                ' Column 20 is always read-only and greyed in edit mode.
                I = 20
                TDBGrid1.Splits(0).DisplayColumns(I).Locked = True
                TDBGrid1.Splits(0).DisplayColumns(I).AllowFocus = False
                TDBGrid1.Splits(0).DisplayColumns(I).Style.ForeColor = Color.DarkGray

                TDBGrid1.MarqueeStyle = MarqueeEnum.FloatingEditor
                TDBGrid1.Focus()


                I = 21

                TDBGrid1.Splits(0).DisplayColumns(I).Locked = False
                TDBGrid1.Splits(0).DisplayColumns(I).AllowFocus = True
                TDBGrid1.MarqueeStyle = MarqueeEnum.FloatingEditor
                TDBGrid1.Focus()
                Exit Select


            ' In the inlets table, columns 1 to 19 are opened. Columns 2, 3 and 17 are drop-down
            ' lists and column 16 gets a button only. Unlike the other modes, currentMenuMode is
            ' not changed here.
            Case EnumDataMode.Inlets
                EDITBUT.Enabled = False
                GOKBUT.Enabled = True
                CANCELBUT.Enabled = True
                For I = 1 To 19
                    TDBGrid2.Splits(0).DisplayColumns(I).Locked = False
                    TDBGrid2.Splits(0).DisplayColumns(I).AllowFocus = True
                Next I
                TDBGrid2.Splits(0).DisplayColumns(2).Button = True
                TDBGrid2.Splits(0).DisplayColumns(2).DropDownList = True
                TDBGrid2.Splits(0).DisplayColumns(3).Button = True
                TDBGrid2.Splits(0).DisplayColumns(3).DropDownList = True
                TDBGrid2.Splits(0).DisplayColumns(16).Button = True
                TDBGrid2.Splits(0).DisplayColumns(17).Button = True
                TDBGrid2.Splits(0).DisplayColumns(17).DropDownList = True
                TDBGrid2.MarqueeStyle = MarqueeEnum.FloatingEditor
                TDBGrid2.Focus()
        End Select

    End Sub
    Private Sub fpBtn1_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles fpBtn1.Click
        ' The point is in the button's own coordinates, so the menu opens at the button's
        ' lower-right corner.
        ContextMenuImpButton.Show(fpBtn1, New Point(fpBtn1.Size.Width, fpBtn1.Size.Height))
    End Sub
    ''' <summary>
    ''' Commits the pending edit or label change for the active data mode. The click sound plays
    ''' asynchronously unless the mode is CANCEL. The mode is then reset to NONE before anything
    ''' else, so later code sees no edit in progress. During start-up the handler stops right after
    ''' marking the data as needing a save.
    ''' </summary>
    Private Sub GOKBUT_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GOKBUT.Click
        Tab1.Focus()
        If currentMenuMode <> MenuMode.CANCEL Then
            If SoundEffects Then
                Dim szPath As String
                szPath = AppRootFolder & "\Click.wav"
                sndPlaySound(szPath, SND_ASYNC)
            End If
        End If

        currentMenuMode = MenuMode.NONE

        BackScale = False
        BackScaleMove = False
        INeedSaved = True
        Dim I As Short
        If JustStarting = True Then
            Exit Sub
        End If
        LOPBACKUP = 0

        EditButtonSet()

        Select Case m_DataMode
            Case EnumDataMode.Plan


                ' A plan label being typed is committed first, and committing it ends the handler.
                ' Empty text drops the label by clearing LabelIndex and lowering max_index;
                ' otherwise the label's text, font, colour and position are stored.
                If TextEdit And LabelIndex > 0 Then
                    If Text1.Text = String.Empty Then
                        LabelIndex = 0
                        max_index = max_index - 1
                    Else
                        UserLab(LabelIndex).Text = Text1.Text
                        ' Text1's pixel position is converted to plan scale units and offset by
                        ' ScaleLeft and ScaleTop, so the label is stored in drawing coordinates
                        ' rather than control coordinates.
                        UserLab(LabelIndex).X = PlanPic.ScaleX(Text1.Left, vbPixels, PlanPic.ScaleMode) + PlanPic.ScaleLeft
                        UserLab(LabelIndex).Y = PlanPic.ScaleY(Text1.Top, vbPixels, PlanPic.ScaleMode) + PlanPic.ScaleTop
                        UserLab(LabelIndex).FName = Text1.Font.Name
                        UserLab(LabelIndex).FSize = Text1.Font.SizeInPoints
                        UserLab(LabelIndex).FBold = Text1.Font.Bold
                        UserLab(LabelIndex).FItalic = Text1.Font.Italic
                        UserLab(LabelIndex).FUnder = Text1.Font.Underline
                        UserLab(LabelIndex).FColor = System.Drawing.ColorTranslator.ToOle(Text1.ForeColor)
                    End If
                    TextEdit = False
                    LabelIndex = 0
                    GOKBUT.Enabled = False
                    CANCELBUT.Enabled = False
                    EDITBUT.Enabled = False
                    DELETEBUT.Enabled = False
                    FontBut.Enabled = False
                    Annotate.Enabled = True
                    INeedSaved = True
                    DrawPlan()
                    Exit Sub
                End If
                ' With ManholeLock during a plan angle edit, or while inserting a junction, the
                ' lines numbered above LineNo are realigned to the new geometry.
                If (ManholeLock And PlanAng) Or ImInsertingAJunction Then
                    For I = LineNo + 1 To MAINMOD.LOP
                        ' Lines that drain straight into LineNo get their length reset to the
                        ' straight distance between the two coordinate pairs; offsets of 3 and 4
                        ' give 5.
                        If DNSLN(I) = LineNo Then
                            RLC(I) = CSng((XCRD(LineNo) - XCRD(I)) ^ 2)
                            RLC(I) = CSng(RLC(I) + (YCRD(LineNo) - YCRD(I)) ^ 2)
                            RLC(I) = CSng(RLC(I) ^ (0.5))
                        End If
                    Next I
                    For I = LineNo + 1 To MAINMOD.LOP
                        ' A zero X difference is replaced by 0.0001 to avoid dividing by zero,
                        ' which yields an angle close to plus or minus 90 degrees.
                        DEX = XCRD(I) - XCRDD(I)
                        If DEX = 0 Then DEX = 0.0001
                        DEY = YCRDD(I) - YCRD(I)
                        ANGL = CSng(System.Math.Atan(DEY / DEX) * C10)
                        ' Atan only covers -90 to 90, so a non-positive X difference shifts the
                        ' result by 180 toward the side given by DEY. For example, DEX -1 and DEY
                        ' 1 give -45, which becomes 135.
                        If DEX <= 0 Then
                            If DEY >= 0 Then
                                ANGL = C180 + ANGL
                            Else
                                ANGL = -1 * C180 + ANGL
                            End If
                        End If
                        ' Subtracting the downstream line's bearing turns the absolute direction
                        ' into a deflection angle relative to that line.
                        ANGL = ANGL - BEARING(DNSLN(I))
                        ' Values outside -180 to 180 are wrapped. For example, a raw 170 minus a
                        ' downstream bearing of -170 gives 340, which becomes -20.
                        If ANGL > C180 Then
                            ANGL = ANGL - C360
                        ElseIf ANGL < -1 * C180 Then
                            ANGL = ANGL + C360
                        End If
                        ANG(I) = ANGL
                        BEARING(I) = BEARING(DNSLN(I)) + ANGL
                    Next I
                End If

                ' Inserting a junction splits the run into LineNo and LineNo + 1. The inverts are
                ' chained so the new line starts where LineNo ends and keeps LineNo's slope. For
                ' example, INVD 100, RLC 50 and SLINV 0.01 give 100.5, and a new line of length 30
                ' then rises to 100.8. A zero upstream invert leaves both inverts of the new line
                ' at zero.
                If ImInsertingAJunction Then
                    If INVU(LineNo) <> 0 Then
                        INVU(LineNo) = INVD(LineNo) + (RLC(LineNo) * SLINV(LineNo))
                        INVD(LineNo + 1) = INVU(LineNo)
                        INVU(LineNo + 1) = INVD(LineNo + 1) + (RLC(LineNo + 1) * SLINV(LineNo))
                    Else
                        INVD(LineNo + 1) = 0.0#
                        INVU(LineNo + 1) = 0.0#
                    End If

                    ' The old upstream ground elevation passes to the new line before GE(LineNo)
                    ' is overwritten. The split point's ground is then interpolated by length
                    ' between GED and that value. For example, GED 100, upper ground 106 and
                    ' lengths 40 and 20 give 104, which also becomes the new line's downstream
                    ' ground.
                    GE(LineNo + 1) = GE(LineNo)

                    GE(LineNo) = CSng((GE(LineNo + 1) - GED(LineNo)) / (RLC(LineNo) + RLC(LineNo + 1)))
                    GE(LineNo) = GED(LineNo) + (GE(LineNo) * RLC(LineNo))
                    GED(LineNo + 1) = GE(LineNo)

                End If


                PlanAng = False
                EDITBUT.Enabled = False
                DELETEBUT.Enabled = False
                DNLNTXT.Text = String.Empty
                DNLNTXT.Enabled = False
                DeflAngle.Text = String.Empty
                Length.Text = String.Empty

                ZOOMBUT.Enabled = True
                Cursor = System.Windows.Forms.Cursors.Default
                AlreadySet = True
                ImInsertingAJunction = False


                ' When SwitchTabs is set, the handler leaves before the length default, layout
                ' check, screen refresh and junction-loss recalculation.
                If SwitchTabs = True Then Exit Sub


                ' A line left with zero length gets the default length scaled by SIFeet, and its
                ' coordinates are rebuilt from that length.
                If RLC(LineNo) = 0 Then
                    RLC(LineNo) = DefaultLength * SIFeet
                    ComputeCoords(LineNo)
                End If

                CheckLayout()

                SETSCREEN()
                GOKBUT.Enabled = False
                CANCELBUT.Enabled = False
                FontBut.Enabled = False
                Annotate.Enabled = True

                ' DoEvents lets pending window messages run before junction losses are
                ' recalculated. Methods other than Auto and Composite trigger no recalculation
                ' here.
                System.Windows.Forms.Application.DoEvents()

                Select Case kJunctionLossMethod
                    Case eJunctionLossCalculationMethod.kAuto
                        JLCalc_Approximate()
                    Case eJunctionLossCalculationMethod.kComposite
                        JLCalc_CompositeEnergyLoss()
                End Select

                PlanPic.Focus()
            Case EnumDataMode.Lines
                ' Table edits are written back to the arrays first, and coordinates and layout are
                ' rebuilt from them before the grid is reloaded. The inlets branch follows the
                ' same order.
                LineTableUpdate()
                ComputeCoords(LineNo)
                CheckLayout()
                TABLEGRID()
                TDBGrid1.Focus()
            Case EnumDataMode.Inlets
                InletTableUpdate()
                ComputeCoords(LineNo)
                CheckLayout()
                InletGrid()
                TDBGrid2.Focus()

        End Select

        ' Only paths without an early exit reach this line; the start-up, label-edit and
        ' SwitchTabs exits leave CurrentCalc unchanged.
        CurrentCalc = False


    End Sub
End Class
