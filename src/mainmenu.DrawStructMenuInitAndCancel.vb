' Part of the main user control that handles plan-view structure drawing, startup menu and unit
' settings, and editing commands. DeleteText removes the selected annotation label by shifting the
' later labels down, then redraws the plan. DrawStruct paints one structure in a given colour.
' INIT copies the global option flags into menu check marks and loads either metric or English
' constants. The click handlers toggle angle lock, enter annotation mode and autosize the grid.
' CANCELBUT rolls back a pending add or edit, using the LOPBACKUP sentinel and the backup fields
' that those actions fill in.
Partial Public Class mainmenu
    Inherits System.Windows.Forms.UserControl

    ''Vars for cancel/undo features

    Public WithEvents MNUPLANLINEIDS As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' INIT sets the Checked state of this item and the one below from the PlanInletId and
    ''' PlanIcons flags.
    ''' </summary>
    Public WithEvents MNUPLANINLETIDS As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNUShowIcons As System.Windows.Forms.ToolStripMenuItem


    Private Sub DeleteText()
        ' UndoTemp runs before any label is touched, and the Undo item is then enabled and
        ' relabelled for a delete.
        UndoTemp()
        MNUUNDO.Enabled = True
        MNUUNDO.Text = My.Resources.mainmenu_Undo_Delete_Label
        Dim I As Short
        'Shift all text better not to use DELIFF here as make loop to slow
        For I = LabelIndex To max_index - 1
            UserLab(I).X = UserLab(I + 1).X
            UserLab(I).Y = UserLab(I + 1).Y
            UserLab(I).FBold = UserLab(I + 1).FBold
            UserLab(I).FItalic = UserLab(I + 1).FItalic
            UserLab(I).FUnder = UserLab(I + 1).FUnder
            UserLab(I).FColor = UserLab(I + 1).FColor
            UserLab(I).FName = UserLab(I + 1).FName
            UserLab(I).FSize = UserLab(I + 1).FSize
            UserLab(I).Hgt = UserLab(I + 1).Hgt
            UserLab(I).Wid = UserLab(I + 1).Wid
            UserLab(I).Text = UserLab(I + 1).Text
        Next

        FontBut.Enabled = False
        Annotate.Enabled = True
        EDITBUT.Enabled = False
        DELETEBUT.Enabled = False
        ' Only position and text are cleared in the freed last slot. Its font fields keep the old
        ' copies, which are beyond max_index after the decrement.
        UserLab(max_index).X = 0
        UserLab(max_index).Y = 0
        UserLab(max_index).Text = System.String.Empty
        ' No label is selected after a delete, which is why the font, edit and delete buttons are
        ' disabled above.
        LabelIndex = 0
        max_index = max_index - 1
        If SoundEffects = True Then
            sndPlaySound(AppRootFolder & "\DelLine.wav", 1)
        End If
        DrawPlan()
        INeedSaved = True
    End Sub

    Public Sub DrawStruct(ByRef ELine As Short, ByRef EColor As Integer)

        ' Nothing is drawn while icon display is on.
        If PlanIcons Then Exit Sub

        Dim tempA, tempX, tempY As Object
        Dim Fore As Integer = PlanPic.ForeColor

        Select Case INLTYPE(ELine)
            ' Circle-type structures become a filled circle with a diameter of StrLen. All other
            ' types in this group become a filled rectangle StrLen long and StrWid wide, turned to
            ' the structure's bearing.
            Case 0, 1, 2, 3, 4, 7, 8
                'draw
                If StrType(ELine) = StructureType.StormApp_Cir Then
                    PlanPic.FillColor = EColor
                    PlanPic.FillStyle = 0

                    ' PSet makes the structure's coordinates the current point, so the relative
                    ' Circle call below, with centre 0,0, lands there.
                    PlanPic.PSet(XCRD(ELine), YCRD(ELine), EColor)

                    PlanPic.Circle(True, 0, 0, StrLen(ELine) * 0.5F, EColor, System.Single.NaN, System.Single.NaN, 1)
                Else
                    Dim x, Y As Object
                    ' The start point is the centre moved back half the length along the bearing.
                    ' The sine term is added because screen Y grows downward.
                    x = XCRD(ELine) - (StrLen(ELine) * 0.5) * Math.Cos((BEARING(ELine) * PI) / 180)
                    Y = YCRD(ELine) + (StrLen(ELine) * 0.5) * Math.Sin((BEARING(ELine) * PI) / 180)

                    ' The corners are walked in turn: half width at bearing minus 90, full length
                    ' along the bearing, full width at plus 90, then full length back. For
                    ' example, with a centre of 100,50, length 20, width 10 and bearing 0, the
                    ' corners are (90,55), (110,55), (110,45) and (90,45).
                    tempA = BEARING(ELine) - 90
                    tempX = (StrWid(ELine) * 0.5) * Math.Cos((tempA * PI) / 180)
                    tempY = ((StrWid(ELine) * 0.5) * Math.Sin((tempA * PI) / 180)) * -1

                    points(0).X = x + tempX
                    points(0).Y = Y + tempY

                    tempA = BEARING(ELine)
                    tempX = StrLen(ELine) * Math.Cos((tempA * PI) / 180)
                    tempY = (StrLen(ELine) * Math.Sin((tempA * PI) / 180)) * -1

                    points(1).X = points(0).X + tempX
                    points(1).Y = points(0).Y + tempY

                    tempA = BEARING(ELine) + 90
                    tempX = StrWid(ELine) * Math.Cos((tempA * PI) / 180)
                    tempY = (StrWid(ELine) * Math.Sin((tempA * PI) / 180)) * -1

                    points(2).X = points(1).X + tempX
                    points(2).Y = points(1).Y + tempY

                    tempA = BEARING(ELine) - 180
                    tempX = StrLen(ELine) * Math.Cos((tempA * PI) / 180)
                    tempY = (StrLen(ELine) * Math.Sin((tempA * PI) / 180)) * -1

                    points(3).X = points(2).X + tempX
                    points(3).Y = points(2).Y + tempY

                    PlanPic.FillColor = EColor
                    PlanPic.ForeColor = EColor
                    PlanPic.FillStyle = 0

                    HHPolygon(PlanPic, points, EColor)

                    ' The fill colour is reset to white after the polygon.
                    PlanPic.FillColor = QBColor(15)
                    PlanPic.FillStyle = 0
                End If

            ' Type 5 uses the default sizes DStrWid and DStrLen rather than per-structure ones.
            ' Each relative Line starts where the previous one ended, so the 45-degree stroke
            ' continues from the tip of the 90-degree stroke. The second PSet returns to the
            ' centre for the mirrored pair.
            Case 5
                PlanPic.PSet(XCRD(ELine), YCRD(ELine), EColor)
                tempA = BEARING(ELine) - 90
                tempX = (DStrWid * 0.5) * Math.Cos((tempA * PI) / 180)
                tempY = ((DStrWid * 0.5) * Math.Sin((tempA * PI) / 180)) * -1
                PlanPic.Line(True, 0.0F, 0.0F, True, tempX, tempY, EColor, False, False)

                tempA = BEARING(ELine) - 45
                tempX = (DStrLen * 0.5) * Math.Cos((tempA * PI) / 180)
                tempY = ((DStrLen * 0.5) * Math.Sin((tempA * PI) / 180)) * -1
                PlanPic.Line(True, 0.0F, 0.0F, True, tempX, tempY, EColor, False, False)

                PlanPic.PSet(XCRD(ELine), YCRD(ELine), EColor)
                tempA = BEARING(ELine) + 90
                tempX = (DStrWid * 0.5) * Math.Cos((tempA * PI) / 180)
                tempY = ((DStrWid * 0.5) * Math.Sin((tempA * PI) / 180)) * -1
                PlanPic.Line(True, 0.0F, 0.0F, True, tempX, tempY, EColor, False, False)

                tempA = BEARING(ELine) + 45
                tempX = (DStrLen * 0.5) * Math.Cos((tempA * PI) / 180)
                tempY = ((DStrLen * 0.5) * Math.Sin((tempA * PI) / 180)) * -1
                PlanPic.Line(True, 0.0F, 0.0F, True, tempX, tempY, EColor, False, False)
                ' DrawWidth is set only on this path.
                PlanPic.DrawWidth = LineWidth
        End Select
        ' Put back the caller's colour (DrawPlan's white on black) so later drawing does not
        ' inherit EColor.
        PlanPic.ForeColor = Fore
    End Sub

    Private Sub INIT()
        MNUINLETON.Checked = GutterLines

        MNUSOUND.Checked = SoundEffects

        MNUPLANINLETIDS.Checked = PlanInletId

        MNUGridRowAlt.Checked = GridRowAlt

        MNUPLANLINEIDS.Checked = PlanLineId

        MNUShowIcons.Checked = PlanIcons

        ' An empty format falls back to whole numbers. Any value other than the four listed leaves
        ' every decimal item unchecked.
        If LineFormat = System.String.Empty Then
            LineFormat = "0"
        End If
        Select Case LineFormat
            Case "0"
                MNULine0Dec.Checked = True
            Case "0.0"
                MNULine1Dec.Checked = True
            Case "0.00"
                MNULine2Dec.Checked = True
            Case "0.000"
                MNULine3Dec.Checked = True
        End Select

        Select Case GoMetric

            Case True
                Text = HydCaptionM
                MNUENGLISH.Checked = False
                MNUMETRIC.Checked = True
                ' Metric constants: millimetres per metre, gravity in m/s² and the Manning factor
                ' 1. The SI factors below are conversion multipliers.
                InchPerFt = 1000
                g = 9.8
                ManEq = 1
                RatK = 0.0277
                Cw = 1.25
                CurbK = 0.817
                CWw = 1.66
                ManDia = 3.2
                GutterKc = 0.376
                SIQ = 0.0283
                SIFeet = 0.3048
                SIIntensity = 2.54
                SIAcre = 0.4047
                SIInch = 25.4
                UnitFormat = "0.000"
                UnitFeet = UnitTypes.emainmenu__meterUnit_
                UnitIn = UnitTypes.emainmenu__mmUnit_
                UnitArea = UnitTypes.emainmenu__sqMeterUnit_
                UnitAcre = UnitTypes.emainmenu__hektareUnit_
                UnitQ = UnitTypes.emainmenu__cmsUnit_
                UnitSlope = UnitTypes.emainmenu__meterSlopeUnit
                UnitVel = UnitTypes.emainmenu__m_Per_s_velocity
                UnitIntensity = UnitTypes.emainmenu__cm_Per_h_IntensityUnit
                UnitVol = UnitTypes.emainmenu__cum_VoumeUnit
            Case Else
                Text = HydCaptionE
                MNUENGLISH.Checked = True
                MNUMETRIC.Checked = False
                ' In English units, every SI factor is 1, so values pass through unconverted.
                SIAcre = 1.0#
                SIQ = 1.0#
                SIFeet = 1.0#
                SIIntensity = 1.0#
                SIInch = 1.0#
                UnitFormat = "0.00"
                UnitIn = UnitTypes.emainmenu__inchUnitWithBracket_
                UnitFeet = UnitTypes.emainmenu__ftUnitWithBracket_
                UnitAcre = UnitTypes.emainmenu__acreUnitWithBracket_
                UnitArea = UnitTypes.emainmenu__squrefootUnitWithBracket_
                UnitQ = UnitTypes.emainmenu__cfsUnitWithBracket_
                UnitSlope = UnitTypes.emainmenu__ftSlopeUnit_
                UnitVel = UnitTypes.emainmenu__ftPerSecVelocyUnit
                UnitIntensity = UnitTypes.emainmenu__in_Per_hr_IntensityUnit
                UnitVol = UnitTypes.emainmenu__cftVolumeUnit_
                InchPerFt = 12
                ' English gravity is in ft/s², and 1.486 is the Manning factor for feet.
                g = 32.16
                ManEq = 1.486
                RatK = 1
                Cw = 2.3
                CurbK = 0.6
                CWw = 3.0
                ManDia = 2.16
                GutterKc = 0.56
        End Select

    End Sub

#Region "Angle Lock"

    Private Sub AngleLockBut_ClickEvent(eventSender As Object, eventArgs As EventArgs) Handles AngleLockBut.Click

        ' While the angle is locked, the deflection-angle entry is disabled. Image index 1 shows
        ' the locked state and index 0 the unlocked state.
        If AngleLock = False Then 'locking angle

            AngleLock = True
            DeflAngle.Enabled = False
            AngleLockBut.Image = LockImages.Images(1)
        Else
            AngleLock = False
            DeflAngle.Enabled = True
            AngleLockBut.Image = LockImages.Images(0)
        End If
    End Sub

#End Region


#Region "Title Text"

    Private Sub Annotate_ClickEvent(eventSender As Object, eventArgs As EventArgs) Handles Annotate.Click
        ' Labels are capped at 250, so a new one is refused once max_index has reached 250.
        If max_index + 1 > 250 Then
            Msg = My.Resources.mainmenu_Max_number_of_labels_EqualTo_250
            MsgBox(Msg, MsgBoxStyle.Information, My.Resources.mainmenu_No_Lines)
            Exit Sub
        End If
        ' Only the mode flag and the crosshair cursor are set here. No label is created.
        Annotating = True
        Me.PlanPic.Cursor = System.Windows.Forms.Cursors.Cross
    End Sub
#End Region


    Private Sub AUTOSIZEBUT_ClickEvent(eventSender As Object, eventArgs As EventArgs) Handles AUTOSIZEBUT.Click

        ' Autosizing covers columns 1 through the last, and the results display is then refreshed.
        Grid.AutoSize(1, Grid.Cols - 1, False, 0)
        ResultsSet()
    End Sub

    Private Sub CANCELBUT_ClickEvent(eventSender As Object, eventArgs As EventArgs) Handles CANCELBUT.Click

        If SoundEffects = True Then
            sndPlaySound(AppRootFolder & "\Click.wav", 1)
        End If

        MNUUNDO.Text = My.Resources.mainmenu_Undo
        MNUUNDO.Enabled = False

        ' LOPBACKUP is the rollback sentinel. A value of -1 marks a line being newly added, -2
        ' means the state is restored with UndoFromTempFile, and any other value during Edit
        ' restores the single-field backups.
        Select Case m_DataMode
            Case EnumDataMode.Plan
                BackScale = False
                BackScaleMove = False

                If TextEdit = True Then
                    TextEdit = False
                    ' A label that was started but never given text is dropped by shrinking
                    ' max_index.
                    If UserLab(LabelIndex).Text = System.String.Empty Then
                        max_index = max_index - 1
                    End If
                    LabelIndex = 0
                    Text1.Visible = False
                    FontBut.Enabled = False
                    Annotate.Enabled = True
                End If

                'undo vars - dont enable undo if moving down line
                If (currentMenuMode = MenuMode.ADDFIRST Or currentMenuMode = MenuMode.ADD) And LOPBACKUP = -1 Then

                    RLC(LOP) = 0
                    DNSLN(LOP) = 0
                    DNINL(LOP) = 0
                    ANG(LOP) = 0

                    LOP = LOP - 1
                ElseIf LOPBACKUP = -2 Then
                    UndoFromTempFile()
                Else
                    If currentMenuMode = MenuMode.EDIT Then
                        DNSLN(LineNo) = DNLNBACKUP
                        RLC(LineNo) = RLCBACKUP
                        ANG(LineNo) = ANGBACKUP
                        DNINL(LineNo) = DNINLBACKUP
                        ' The restored line's geometry is recomputed from its downstream line. For
                        ' example, with a downstream bearing of 60 and ANG 30, the bearing is 90,
                        ' so X equals XCRDD and Y is YCRDD minus RLC.
                        BEARING(LineNo) = BEARING(DNSLN(LineNo)) + ANG(LineNo)
                        XCRD(LineNo) = XCRDD(LineNo) + RLC(LineNo) * Math.Cos((BEARING(LineNo) * PI) / 180)
                        YCRD(LineNo) = YCRDD(LineNo) + RLC(LineNo) * Math.Sin((BEARING(LineNo) * PI) / 180) * -1
                    End If
                End If

                ' The backups are cleared so a later cancel cannot reapply stale values.
                DNLNBACKUP = 0
                DNINLBACKUP = 0
                RLCBACKUP = 0
                ANGBACKUP = 0
                LOPBACKUP = 0

                currentMenuMode = MenuMode.CANCEL
                PlanAng = False

                ImInsertingAJunction = False
                ' The OK handler is run to finish leaving the plan operation. The CANCEL mode set
                ' just before it is overwritten with NONE at the end of this handler.
                GOKBUT_ClickEvent(GOKBUT, New System.EventArgs())

            Case EnumDataMode.Lines
                If LOPBACKUP = -1 Then 'new line being added so delete
                    RLC(LOP) = 0
                    DNSLN(LOP) = 0
                    DNINL(LOP) = 0
                    ANG(LOP) = 0

                    LOP = LOP - 1
                    ' EL is kept equal to the reduced line count.
                    EL = LOP
                ElseIf LOPBACKUP = -2 Then
                    UndoFromTempFile()
                End If

                DNLNBACKUP = 0
                DNINLBACKUP = 0
                RLCBACKUP = 0
                ANGBACKUP = 0
                ' When switching tabs, the handler returns before the grid refresh, the NONE mode
                ' reset and EditButtonSet. In this branch it also disables the runoff grid.
                If SwitchTabs = True Then
                    LOPBACKUP = 0
                    RunoffGrid.Enabled = False
                    Exit Sub
                End If

                TABLEGRID()
                TDBGrid1.EditActive = False
                LOPBACKUP = 0

            Case EnumDataMode.Inlets
                If LOPBACKUP = -1 Then 'new line being added so delete
                    RLC(LOP) = 0
                    DNSLN(LOP) = 0
                    DNINL(LOP) = 0
                    ANG(LOP) = 0

                    LOP = LOP - 1
                    EL = LOP
                ElseIf LOPBACKUP = -2 Then
                    UndoFromTempFile()
                End If

                DNLNBACKUP = 0
                DNINLBACKUP = 0
                RLCBACKUP = 0
                ANGBACKUP = 0
                ' The same early exit applies for inlets, but the runoff grid is left as it is.
                If SwitchTabs = True Then
                    LOPBACKUP = 0
                    Exit Sub
                End If

                InletGrid()
                TDBGrid1.EditActive = False
                LOPBACKUP = 0
        End Select

        ' Every path that does not exit early ends with no menu mode and refreshed edit buttons.
        currentMenuMode = MenuMode.NONE

        EditButtonSet()

    End Sub

End Class
