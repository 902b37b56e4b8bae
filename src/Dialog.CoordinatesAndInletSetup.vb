' Partial form class code for one line's coordinates and its inlet. ComputeCoord and ComputePolar
' convert the end point of line EL both ways. One way turns an angle (relative to
' BEARING(DNSLN(EL))) and a length into Easting/Northing. The other turns Easting/Northing back
' into that angle and length. Both measure from XCRDD(EL)/YCRDD(EL) and clear AlignChanged
' afterwards. InletSet loads the stored arrays for line EL into the controls while JustLooking is
' True. It sets the grade/sag radio buttons first and then calls ControlSet, which enables or
' hides control groups by inlet type code. TcOption and EditLine adjust controls for the
' inlet-time choice and for editing, and record the focused control name in GlobalControl.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class Dialog
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Angles are in degrees, and the new end point is placed from XCRDD(EL)/YCRDD(EL). Example:
    ''' reference (100, 200), FBearing 0 and length 10 give Easting 110, Northing 200. FBearing 90
    ''' gives Easting about 100, Northing 190. ComputePolar undoes this.
    ''' </summary>
    Public Sub ComputeCoord()
        'the Azimuth button has been clicked and therefore the calculation being
        'requested is to fill in the northing and easting box given the length and austhing.
        'get the current azimuth value in the AngleTXT box
        Dim FAngle As Single = HHVal(AngleTXT.Text)
        'Calculate the bearing of this current alignment using the input angle value

        Dim FBearing As Single = BEARING(DNSLN(EL)) + FAngle
        'get the value of the Length box the user has input
        Dim FDistance As Single = HHVal(LineLength.Text)
        'calculate the easting and northing
        Dim FEasting As Single = XCRDD(EL) + FDistance * Math.Cos(FBearing * PI / 180)
        ' The sine term is negated, so a positive bearing lowers the northing. ComputePolar
        ' matches this by taking dy as YCRDD minus Northing.
        Dim FNorthing As Single = YCRDD(EL) + FDistance * Math.Sin(FBearing * PI / 180) * -1
        'put that northing and easting into the appropriate boxes
        Northing.Text = FNorthing.ToString(UnitFormat)
        ' Both boxes are formatted with UnitFormat. ComputePolar reads these values back with
        ' HHVal.
        Easting.Text = FEasting.ToString(UnitFormat)
        'block any edits until Add buttons are hit so no change is required.
        AlignChanged = False
    End Sub

    ''' <summary>
    ''' Reverses ComputeCoord. It finds the absolute azimuth from the reference point to the typed
    ''' Easting/Northing, makes it relative to BEARING(DNSLN(EL)), and computes the straight-line
    ''' distance. Both results are written back into AngleTXT and LineLength.
    ''' </summary>
    Public Sub ComputePolar()
        'For 2011 version, this routine should be called if the next button is hit and the Azimuth/length data is not the default data.  If the FB button is hit or they try to create
        'a intersection between the the current line and the previous its assumed that this information is correct


        Dim dx As Single = HHVal(Easting.Text) - XCRDD(EL) 'Delta X is the change in X coordinate
        ' The order (reference minus typed northing) matches the negated sine in ComputeCoord, so
        ' the two methods round-trip.
        Dim dy As Single = YCRDD(EL) - HHVal(Northing.Text) 'Delta Y is the change in Y coordinate


        ' Azimuth_Renamed ends up in the range -180 to 180 degrees, measured the same way
        ' ComputeCoord uses its bearing.
        Dim Azimuth_Renamed, RelBearing As Single
        ' The axis cases are handled separately because Atan(dy/dx) would divide by zero when dx
        ' is 0.
        If dx = 0 Or dy = 0 Then
            ' A vertical offset gives +90 or -90 by the sign of dy. When both deltas are 0 the
            ' point coincides with the reference, and the azimuth becomes 0.
            If dx = 0 Then
                If dy > 0 Then Azimuth_Renamed = 90
                If dy < 0 Then Azimuth_Renamed = -90
                If dy = 0 Then Azimuth_Renamed = 0
            End If
            ' When both deltas are zero this block also runs. It leaves 0 because dx >= 0.
            If dy = 0 Then
                ' A purely horizontal offset points at 0 degrees to the east (dx >= 0) or 180
                ' degrees to the west.
                If dx >= 0 Then Azimuth_Renamed = 0
                If dx < 0 Then Azimuth_Renamed = 180
            End If
        Else
            ' Atan returns -90..90 degrees here, and 4*Atan(1) is pi, so this is a
            ' radians-to-degrees conversion. Quadrants where dx is negative are corrected below.
            Azimuth_Renamed = Math.Atan(dy / dx) * 180 / (4 * Math.Atan(1))

        End If

        ' Example: dx = -10, dy = -10 gives Atan(1) = 45, then 45 - 180 = -135. Feeding -135 into
        ' ComputeCoord puts the point 7.07 west and 7.07 north of the reference, which reproduces
        ' these deltas.
        If dx < 0 And dy < 0 Then Azimuth_Renamed = Azimuth_Renamed - 180
        ' Example: dx = -10, dy = 10 gives Atan(-1) = -45, then 180 + (-45) = 135.
        If dx < 0 And dy > 0 Then Azimuth_Renamed = 180 + Azimuth_Renamed

        ' The absolute azimuth is made relative to the bearing that ComputeCoord adds back.
        RelBearing = Azimuth_Renamed - BEARING(DNSLN(EL))
        ' A single ±360 step brings the difference into -180..180. Example: azimuth -170 minus
        ' bearing 30 is -200, which becomes 160.
        If RelBearing > 180 Then RelBearing = RelBearing - 360 Else If RelBearing < -180 Then RelBearing = RelBearing + 360

        ' Despite its name, lenmSQ holds the distance after the square root below. Example: deltas
        ' of 3 and 4 give 9 + 16 = 25, then 5.
        Dim lenmSQ As Single = (XCRDD(EL) - HHVal(Easting.Text)) ^ 2
        lenmSQ += (YCRDD(EL) - HHVal(Northing.Text)) ^ 2
        ' Raising to 0.5 is a square root. With Option Strict Off the Double result is narrowed
        ' back into the Single.
        lenmSQ ^= 0.5
        ' Writes the angle and length in UnitFormat, the same format ComputeCoord uses for
        ' coordinates.
        AngleTXT.Text = RelBearing.ToString(UnitFormat)
        LineLength.Text = lenmSQ.ToString(UnitFormat)
        AlignChanged = False
    End Sub

    ''' <summary>
    ''' Sets up the inlet time box and the TCBut button for whichever inlet time option is checked.
    ''' If no option is checked, nothing changes.
    ''' </summary>
    Private Sub TcOption()
        ' For a user-entered time, the compute button is hidden and the Inltime box becomes
        ' editable, pre-filled with the stored INTM(EL).
        If OptionTcUser.Checked = True Then
            'Disappear button
            TCBut.Text = String.Empty
            TCBut.Enabled = False
            TCBut.Visible = False
            'set parameters
            Inltime.Enabled = True
            ' Stored inlet times are shown with two decimals in every branch.
            Inltime.Text = INTM(EL).ToString("0.00")
            ' Focus moves to the box only when OK is set or when the stored method for this line
            ' is not the user method.
            If OK Or TcMethod(EL) <> TcMethodType.StormApp_User Then Inltime.Focus()
            ' ActiveControl can be Nothing, so it is checked before its name is copied into
            ' GlobalControl.
            If Not ActiveControl Is Nothing Then GlobalControl = ActiveControl.Name
        ElseIf OptionTcFAA.Checked = True Then
            ' For FAA the time is computed through TCBut, so Inltime is disabled below and acts
            ' only as a display.
            TCBut.Text = My.Resources.StormApp_FAA
            ' If this line's input structure using FAA, display the computed inlet time
            If TcMethod(EL) = TcMethodType.StormApp_FAA Then
                Inltime.Text = INTM(EL).ToString("0.00")
            Else
                Inltime.Text = String.Empty
            End If
            TCBut.Enabled = True
            TCBut.Visible = True
            Inltime.Enabled = False
            If Not ActiveControl Is Nothing Then GlobalControl = ActiveControl.Name
        ElseIf OptionTcTR55.Checked = True Then
            ' This branch mirrors the FAA branch but uses the TR55 caption and method.
            TCBut.Text = My.Resources.StormApp_TR55
            ' If this line uses TR55 inlet time, display the computed inlet time
            If TcMethod(EL) = TcMethodType.StormApp_TR55 Then
                Inltime.Text = INTM(EL).ToString("0.00")
            Else
                Inltime.Text = String.Empty
            End If
            TCBut.Enabled = True
            TCBut.Visible = True
            Inltime.Enabled = False
            If Not ActiveControl Is Nothing Then GlobalControl = ActiveControl.Name
        End If
    End Sub

    ''' <summary>
    ''' Enables or disables control groups by inlet type code CEL. The groups are curb (InletFrames
    ''' 1), grate (InletFrames 2), gutter (InletFrames 4), capacity (InletFrames 5) and structure
    ''' (SSFrame1). It also shows the design buttons that fit the type. It reads GRADE.Checked and
    ''' SAG.Checked, so those must already be set, as InletSet does. CEL is passed ByRef but never
    ''' changed here.
    ''' </summary>
    Public Sub ControlSet(ByRef CEL As Short)
        ' The structure group starts enabled. Only types 5 and 6 turn it off. Codes not listed in
        ' the Select keep just this and the SAG rule at the end.
        SSFrame1.Enabled = True
        Label1(37).Enabled = True
        Label1(38).Enabled = True
        Label1(39).Enabled = True
        UnitFtLabel(12).Enabled = True
        UnitFtLabel(13).Enabled = True
        StrShape.Enabled = True
        StrLength.Enabled = True
        StrWidth.Enabled = True
        Select Case CEL
            ' Types 0, 5 and 6 get no inlet input at all. All curb, grate, gutter and capacity
            ' controls are disabled and every design button is hidden.
            Case 0, 5, 6
                BYPASS.Enabled = False
                Label1(28).Enabled = False
                GRADE.Enabled = False
                SAG.Enabled = False
                InletFrames(1).Enabled = False
                Label1(23).Enabled = False
                Label1(24).Enabled = False
                CURBLENTXT.Enabled = False
                THROATHTTXT.Enabled = False
                UnitFtLabel(4).Enabled = False
                UnitInLabel(2).Enabled = False
                InletFrames(2).Enabled = False
                Label1(25).Enabled = False
                Label1(26).Enabled = False
                Label1(27).Enabled = False
                OPENAREATXT.Enabled = False
                GWIDTHTXT.Enabled = False
                GLENGTHTXT.Enabled = False
                UnitSqftLabel.Enabled = False
                UnitFtLabel(5).Enabled = False
                UnitFtLabel(6).Enabled = False
                InletFrames(4).Enabled = False
                Label1(29).Enabled = False
                Label1(30).Enabled = False
                Label1(31).Enabled = False
                Label1(0).Enabled = False
                Label1(33).Enabled = False
                Label1(34).Enabled = False
                CSlopeSx.Enabled = False
                CSlopeSw.Enabled = False
                DEPRESSEDTXT.Enabled = False
                GWidth.Enabled = False
                GSlope.Enabled = False
                GUTTERN.Enabled = False
                UnitSlopeLabel(0).Enabled = False
                UnitSlopeLabel(1).Enabled = False
                UnitInLabel(3).Enabled = False
                UnitFtLabel(7).Enabled = False
                UnitSlopeLabel(2).Enabled = False
                InletFrames(5).Enabled = False
                Label1(35).Enabled = False
                CAPTXT.Enabled = False
                UnitQLabel(1).Enabled = False
                ' Type 0 keeps the structure fields enabled. Types 5 and 6 disable them too.
                If CEL = 5 Or CEL = 6 Then
                    SSFrame1.Enabled = False
                    Label1(37).Enabled = False
                    Label1(38).Enabled = False
                    Label1(39).Enabled = False
                    UnitFtLabel(12).Enabled = False
                    UnitFtLabel(13).Enabled = False
                    StrShape.Enabled = False
                    StrLength.Enabled = False
                    StrWidth.Enabled = False
                Else
                    SSFrame1.Enabled = True
                    Label1(37).Enabled = True
                    Label1(38).Enabled = True
                    Label1(39).Enabled = True
                    UnitFtLabel(12).Enabled = True
                    UnitFtLabel(13).Enabled = True
                    StrShape.Enabled = True
                    StrLength.Enabled = True
                    StrWidth.Enabled = True
                End If


                DefaultBut.Visible = False
                CLBUT.Visible = False
                GABUT.Visible = False
                GLBUT.Visible = False
                CAPBUT.Visible = False
            ' Types 1 and 7 use the curb and gutter groups. The grate and capacity groups are off,
            ' and only DefaultBut and CLBUT are shown.
            Case 1, 7   'CEL=1 is tye one inlet without multispread
                BYPASS.Enabled = True
                Label1(28).Enabled = True
                GRADE.Enabled = True
                SAG.Enabled = True
                InletFrames(1).Enabled = True
                Label1(23).Enabled = True
                Label1(24).Enabled = True
                CURBLENTXT.Enabled = True
                THROATHTTXT.Enabled = True
                UnitFtLabel(4).Enabled = True
                UnitInLabel(2).Enabled = True

                InletFrames(2).Enabled = False
                Label1(25).Enabled = False
                Label1(26).Enabled = False
                Label1(27).Enabled = False
                OPENAREATXT.Enabled = False
                GWIDTHTXT.Enabled = False
                GLENGTHTXT.Enabled = False
                UnitSqftLabel.Enabled = False
                UnitFtLabel(5).Enabled = False
                UnitFtLabel(6).Enabled = False
                InletFrames(4).Enabled = True
                Label1(29).Enabled = True
                Label1(30).Enabled = True
                Label1(31).Enabled = True
                Label1(0).Enabled = True
                Label1(33).Enabled = True
                Label1(34).Enabled = True
                CSlopeSx.Enabled = True
                CSlopeSw.Enabled = True
                DEPRESSEDTXT.Enabled = True
                GWidth.Enabled = True
                GSlope.Enabled = True
                GUTTERN.Enabled = True
                UnitSlopeLabel(0).Enabled = True
                UnitSlopeLabel(1).Enabled = True
                UnitInLabel(3).Enabled = True
                UnitFtLabel(7).Enabled = True
                UnitSlopeLabel(2).Enabled = True

                InletFrames(5).Enabled = False
                Label1(35).Enabled = False
                CAPTXT.Enabled = False
                UnitQLabel(1).Enabled = False
                DefaultBut.Visible = True
                CLBUT.Visible = True
                GABUT.Visible = False
                GLBUT.Visible = False
                CAPBUT.Visible = False
                ' Type 7 forces the sag condition. It checks SAG, disables GRADE and turns off the
                ' depression, gutter slope, gutter width and Sw fields, leaving curb length,
                ' throat and Sx.
                If CEL = 7 Then
                    SAG.Enabled = True
                    SAG.Checked = True
                    GRADE.Enabled = False
                    DEPRESSEDTXT.Enabled = False
                    Label1(0).Enabled = False
                    Label1(29).Enabled = False
                    GSlope.Enabled = False
                    Label1(34).Enabled = False
                    GUTTERN.Enabled = False
                    Label1(33).Enabled = False
                    GWidth.Enabled = False
                    Label1(30).Enabled = False
                    CSlopeSw.Enabled = False
                    UnitSlopeLabel(1).Enabled = False
                    UnitInLabel(3).Enabled = False
                    UnitFtLabel(7).Enabled = False
                    UnitSlopeLabel(2).Enabled = False
                End If

                ' Bypass is only possible on grade. For type 7, GRADE was just disabled, so BYPASS
                ' ends up disabled.
                If GRADE.Checked = True And GRADE.Enabled = True Then
                    BYPASS.Enabled = True
                Else
                    BYPASS.Enabled = False
                End If
            ' Types 2 and 8 use the grate and gutter groups. GABUT and GLBUT are shown, and the
            ' curb fields are off.
            Case 2, 8
                BYPASS.Enabled = True
                Label1(28).Enabled = True
                GRADE.Enabled = True
                SAG.Enabled = True
                InletFrames(1).Enabled = False
                Label1(23).Enabled = False
                Label1(24).Enabled = False
                CURBLENTXT.Enabled = False
                THROATHTTXT.Enabled = False
                UnitFtLabel(4).Enabled = False
                UnitInLabel(2).Enabled = False

                InletFrames(2).Enabled = True
                Label1(25).Enabled = True
                Label1(26).Enabled = True
                Label1(27).Enabled = True
                OPENAREATXT.Enabled = True
                GWIDTHTXT.Enabled = True
                GLENGTHTXT.Enabled = True
                UnitSqftLabel.Enabled = True
                UnitFtLabel(5).Enabled = True
                UnitFtLabel(6).Enabled = True
                InletFrames(4).Enabled = True
                Label1(29).Enabled = True
                Label1(30).Enabled = True
                Label1(31).Enabled = True
                Label1(0).Enabled = True
                Label1(33).Enabled = True
                Label1(34).Enabled = True
                CSlopeSx.Enabled = True
                CSlopeSw.Enabled = True
                DEPRESSEDTXT.Enabled = True
                GWidth.Enabled = True
                GSlope.Enabled = True
                GUTTERN.Enabled = True
                UnitSlopeLabel(0).Enabled = True
                UnitSlopeLabel(1).Enabled = True
                UnitInLabel(3).Enabled = True
                UnitFtLabel(7).Enabled = True
                UnitSlopeLabel(2).Enabled = True

                InletFrames(5).Enabled = False
                Label1(35).Enabled = False
                CAPTXT.Enabled = False
                UnitQLabel(1).Enabled = False
                DefaultBut.Visible = True
                CLBUT.Visible = False
                GABUT.Visible = True
                GLBUT.Visible = True
                CAPBUT.Visible = False

                ' On grade, the opening area is not entered, and GABUT is hidden while bypass is
                ' allowed. In sag, the area and GABUT return and bypass is disabled.
                If GRADE.Checked = True Then
                    OPENAREATXT.Enabled = False
                    GABUT.Visible = False
                    Label1(25).Enabled = False
                    BYPASS.Enabled = True
                    UnitSqftLabel.Enabled = False
                Else
                    OPENAREATXT.Enabled = True
                    Label1(25).Enabled = True
                    GABUT.Visible = True
                    BYPASS.Enabled = False
                    UnitSqftLabel.Enabled = True
                End If

                ' Type 8 also disables the depression and Sw fields. It then repeats the same
                ' grade/sag rule for the area, GABUT and bypass.
                If CEL = 8 Then
                    DEPRESSEDTXT.Enabled = False
                    Label1(0).Enabled = False
                    UnitInLabel(3).Enabled = False
                    If GRADE.Checked = True Then
                        OPENAREATXT.Enabled = False
                        GABUT.Visible = False
                        Label1(25).Enabled = False
                        BYPASS.Enabled = True
                        UnitSqftLabel.Enabled = False
                    Else
                        OPENAREATXT.Enabled = True
                        Label1(25).Enabled = True
                        GABUT.Visible = True
                        BYPASS.Enabled = False
                        UnitSqftLabel.Enabled = True
                    End If
                    Label1(30).Enabled = False
                    CSlopeSw.Enabled = False
                    UnitSlopeLabel(1).Enabled = False
                End If
            ' The combination type enables both the curb and grate groups plus the gutter group.
            ' The grade/sag block below decides GABUT and bypass.
            Case 3 'type 3 is a combination inlet
                BYPASS.Enabled = True
                Label1(28).Enabled = True
                GRADE.Enabled = True
                SAG.Enabled = True
                InletFrames(1).Enabled = True
                Label1(23).Enabled = True
                Label1(24).Enabled = True
                CURBLENTXT.Enabled = True
                THROATHTTXT.Enabled = True
                UnitFtLabel(4).Enabled = True
                UnitInLabel(2).Enabled = True

                InletFrames(2).Enabled = True
                Label1(25).Enabled = True
                Label1(26).Enabled = True
                Label1(27).Enabled = True
                OPENAREATXT.Enabled = True
                GWIDTHTXT.Enabled = True
                GLENGTHTXT.Enabled = True
                UnitSqftLabel.Enabled = True
                UnitFtLabel(5).Enabled = True
                UnitFtLabel(6).Enabled = True
                UnitSqftLabel.Enabled = True
                InletFrames(4).Enabled = True
                Label1(29).Enabled = True
                Label1(30).Enabled = True
                Label1(31).Enabled = True
                Label1(0).Enabled = True
                Label1(33).Enabled = True
                Label1(34).Enabled = True
                CSlopeSx.Enabled = True
                CSlopeSw.Enabled = True
                DEPRESSEDTXT.Enabled = True
                GWidth.Enabled = True
                GSlope.Enabled = True
                GUTTERN.Enabled = True
                UnitSlopeLabel(0).Enabled = True
                UnitSlopeLabel(1).Enabled = True
                UnitInLabel(3).Enabled = True
                UnitFtLabel(7).Enabled = True
                UnitSlopeLabel(2).Enabled = True

                InletFrames(5).Enabled = False
                Label1(35).Enabled = False
                CAPTXT.Enabled = False
                UnitQLabel(1).Enabled = False
                DefaultBut.Visible = True
                CLBUT.Visible = True
                GLBUT.Visible = True
                CAPBUT.Visible = False

                If GRADE.Checked = True Then
                    OPENAREATXT.Enabled = False
                    Label1(25).Enabled = False
                    GABUT.Visible = False
                    BYPASS.Enabled = True
                    UnitSqftLabel.Enabled = False
                Else
                    OPENAREATXT.Enabled = True
                    Label1(25).Enabled = True
                    GABUT.Visible = True
                    BYPASS.Enabled = False
                    UnitSqftLabel.Enabled = True
                End If
            ' The slotted type uses only the gutter and capacity groups, with CAPBUT shown. It has
            ' no grade/sag branch, so BYPASS stays enabled in both cases.
            Case 4 'type 4 is a slotted drain inlet
                BYPASS.Enabled = True
                Label1(28).Enabled = True
                GRADE.Enabled = True
                SAG.Enabled = True
                InletFrames(1).Enabled = False
                Label1(23).Enabled = False
                Label1(24).Enabled = False
                CURBLENTXT.Enabled = False
                THROATHTTXT.Enabled = False
                UnitFtLabel(4).Enabled = False
                UnitInLabel(2).Enabled = False

                InletFrames(2).Enabled = False
                Label1(25).Enabled = False
                Label1(26).Enabled = False
                Label1(27).Enabled = False
                OPENAREATXT.Enabled = False
                GWIDTHTXT.Enabled = False
                GLENGTHTXT.Enabled = False
                UnitSqftLabel.Enabled = False
                UnitFtLabel(5).Enabled = False
                UnitFtLabel(6).Enabled = False
                InletFrames(4).Enabled = True
                Label1(29).Enabled = True
                Label1(30).Enabled = True
                Label1(31).Enabled = True
                Label1(0).Enabled = True
                Label1(33).Enabled = True
                Label1(34).Enabled = True
                CSlopeSx.Enabled = True
                CSlopeSw.Enabled = True
                DEPRESSEDTXT.Enabled = True
                GWidth.Enabled = True
                GSlope.Enabled = True
                GUTTERN.Enabled = True
                UnitSlopeLabel(0).Enabled = True
                UnitSlopeLabel(1).Enabled = True
                UnitInLabel(3).Enabled = True
                UnitFtLabel(7).Enabled = True
                UnitSlopeLabel(2).Enabled = True
                InletFrames(5).Enabled = True
                Label1(35).Enabled = True
                CAPTXT.Enabled = True
                UnitQLabel(1).Enabled = True
                DefaultBut.Visible = True
                CLBUT.Visible = False
                GABUT.Visible = False
                GLBUT.Visible = False
                CAPBUT.Visible = True

        End Select
        ' Applied after every type: in sag the gutter slope, its unit label and the GUTTERN field
        ' are disabled, whatever the type enabled.
        If SAG.Checked = True Then
            GSlope.Enabled = False
            GUTTERN.Enabled = False
            Label1(29).Enabled = False
            Label1(34).Enabled = False
            UnitSlopeLabel(2).Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Puts the form in edit mode when OK is False. Add and the Next/Back/Home/End navigation are
    ''' locked, and OK and Global are enabled. The name of the focused control is kept in
    ''' GlobalControl.
    ''' </summary>
    Public Sub EditLine()
        If OK = False Then
            AddBut.Enabled = False
            OKButton.Enabled = True
            GlobalBut.Enabled = True
            NEXTBUT.Enabled = False
            BACK.Enabled = False
            HOMEBUT.Enabled = False
            ENDBUT.Enabled = False
            ' Unlike TcOption, this reads ActiveControl.Name with no Nothing check, so a control
            ' must have focus when EditLine is called.
            GlobalControl = ActiveControl.Name
        End If
    End Sub

    ''' <summary>
    ''' Fills every inlet and structure control from the stored arrays at index EL. It then lets
    ''' ControlSet enable or hide controls to match the inlet type and grade/sag state.
    ''' </summary>
    Public Sub InletSet()
        'This procedure sets information based on the inlet current values

        Dim Jset As Short
        ' JustLooking stays True for the whole load and is reset only at the end. Any change
        ' handler fired by the assignments below runs while it is True.
        JustLooking = True
        LineNo(0).Text = CStr(EL)
        'Read inlet data
        BYPASS.Items.Clear()
        BYPASS.Items.Add(My.Resources.StormApp_Offsite)
        For Jset = 1 To LOP
            ' Inlet types 0 and 6 are listed as having no inlet. Other lines show the JTYPEI item
            ' text at their type index. Str adds a leading space to positive numbers.
            If INLTYPE(Jset) <> 0 And INLTYPE(Jset) <> 6 Then
                BYPASS.Items.Add(String.Format(My.Resources.Dialog_Line_0_______1_, Str(Jset), JTYPEI.Items(INLTYPE(Jset)).ToString))
            Else
                BYPASS.Items.Add(String.Format(My.Resources.Dialog_Line_0___No_inlet__, Str(Jset)))
            End If
        Next Jset
        INLETIDTXT.Text = INLID(EL)
        JTYPEI.SelectedIndex = INLTYPE(EL)
        JTYPE.Text = JTYPEI.Text
        ' A stored 0 here and for the area, grate length and capacity below is shown as the
        ' StormApp_Design text instead of a number.
        If INL(EL) = 0 Then
            CURBLENTXT.Text = My.Resources.StormApp_Design
        Else
            CURBLENTXT.Text = INL(EL).ToString(UnitFormat)
        End If
        THROATHTTXT.Text = INTH(EL).ToString(UnitFormat)
        If GAREA(EL) = 0 Then
            OPENAREATXT.Text = My.Resources.StormApp_Design
        Else
            OPENAREATXT.Text = GAREA(EL).ToString(UnitFormat)
        End If
        GWIDTHTXT.Text = GTW(EL).ToString(UnitFormat)
        If GTL(EL) = 0 Then
            GLENGTHTXT.Text = My.Resources.StormApp_Design
        Else
            GLENGTHTXT.Text = GTL(EL).ToString(UnitFormat)
        End If
        If INLCAP(EL) = 0 Then
            CAPTXT.Text = My.Resources.StormApp_Design
        Else
            CAPTXT.Text = INLCAP(EL).ToString("0.00")
        End If
        ' Relies on the list built above, where index 0 is offsite and index n is line n.
        BYPASS.SelectedIndex = DNINL(EL)
        GUTTERN.Text = GUTTERNV(EL)
        DEPRESSEDTXT.Text = DEPINL(EL).ToString("0.00")
        GSlope.Text = INGS(EL)
        GWidth.Text = INGW(EL).ToString(UnitFormat)
        CSlopeSw.Text = INSW(EL).ToString("0.000")
        CSlopeSx.Text = INSX(EL).ToString("0.000")
        ' INLSAG 0 means on grade and 1 means sag. Any other value leaves both radio buttons as
        ' they were. The enablement set here can be overridden by ControlSet right after.
        Select Case INLSAG(EL)

            Case 0 'the inlet is graded
                GRADE.Checked = True
                OPENAREATXT.Enabled = False
                Label1(25).Enabled = False
                GABUT.Visible = False
                GWIDTHTXT.Enabled = True
                Label1(26).Enabled = True
                GLENGTHTXT.Enabled = True
                Label1(27).Enabled = True
                GLBUT.Visible = True
                Label1(34).Enabled = True
                GSlope.Text = INGS(EL)
                GSlope.Enabled = True
                BYPASS.Enabled = True
            Case 1
                SAG.Checked = True
                OPENAREATXT.Enabled = True
                Label1(25).Enabled = True
                GABUT.Visible = True
                GWIDTHTXT.Enabled = True
                Label1(26).Enabled = True
                GLENGTHTXT.Enabled = True
                Label1(27).Enabled = True
                GLBUT.Visible = True
                Label1(34).Enabled = False
                ' Under Option Strict Off the integer 0 is converted to the text "0".
                GSlope.Text = 0
                GSlope.Enabled = False
                BYPASS.Enabled = False

        End Select
        ' Called after the grade/sag radio buttons are set, because ControlSet reads GRADE.Checked
        ' and SAG.Checked to decide bypass, area and gutter slope fields.
        ControlSet(INLTYPE(EL))
        ' XCRD/YCRD may be shorter than EL. The bound check leaves the coordinate boxes unchanged
        ' instead of indexing past the end.
        If EL <= UBound(XCRD) Then
            Northing.Text = YCRD(EL).ToString(UnitFormat)
            Easting.Text = XCRD(EL).ToString(UnitFormat)
        End If

        If StrType(EL) = StructureType.StormApp_Cir Then StrShape.SelectedIndex = 0 Else StrShape.SelectedIndex = 1
        ' The handler is called directly because SelectedIndexChanged is raised only when the
        ' index changes. Setting the same shape again would otherwise skip it.
        StrShape_SelectedIndexChanged(StrShape, New System.EventArgs())

        ' Length and width are filled after the shape handler has run, so the stored values are
        ' what these boxes show at the end of the load.
        StrLength.Text = StrLen(EL).ToString(UnitFormat)
        StrWidth.Text = StrWid(EL).ToString(UnitFormat)
        JustLooking = False
    End Sub
End Class
