' Redraws the plan view of the line network on PlanPic and handles a group of tool-bar controls.
' DrawPlan works from shared arrays indexed by line number: XCRDD/YCRDD is the start point of a
' line, which carries the outfall mark when the line has no downstream line. XCRD/YCRD is the far
' end, and BEARING and DNSLN give each line's direction and downstream line. Drawing runs in
' layers: background geometry, line bodies, gutter stubs, junction icons or structures, text, user
' labels and status controls. DeflAngle edits move a line's end point and call DrawPlan again,
' while the button handlers pass work to menu handlers or modal dialogs.
Option Strict Off
Option Explicit On
Imports Microsoft.Win32
Imports System.Drawing.Imaging

Partial Public Class mainmenu
	Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' DELETEBUT_ClickEvent passes this item to MNUDEL_Click, so the Delete button and the menu
    ''' share one code path.
    ''' </summary>
    Public WithEvents MNUDEL As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' While checked, DrawPlan prints each line's number along that line.
    ''' </summary>
    Public WithEvents MNUPLANLINENUMBERS As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' While checked, DrawPlan prints the non-empty UserLab entries.
    ''' </summary>
    Public WithEvents MNUShowUserLab As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Repaints the whole plan; it is called again after each change of a line's angle.
    ''' </summary>
    Public Sub DrawPlan()
        PlanPic.CreateHydroGraphics()
        ' A LineColor of 0 counts as unset and is replaced with the default blue, so black can't
        ' be kept as the line colour.
        If LineColor = 0 Then
            LineColor = RGB(49, 106, 197)
        End If

        PlanPic.ForeColor = LineColor
        PlanPic.FontName = "Arial"
        PlanPic.FontBold = False
        PlanPic.FontItalic = False
        PlanPic.FontUnderline = False
        PlanPic.DrawStyle = DrawStyleConstants.vbSolid
        PlanPic.DrawWidth = 1
        PlanPic.FillStyle = FillStyleConstants.vbFSSolid
        PlanPic.FillColor = LineColor


        EL = 0

        Dim TStr As String
        Dim I As Integer
        Dim J As Short
        Dim K As Short
        Dim CC As Short
        Dim LODR As Short
        Dim USx As Single
        Dim USy As Single
        Dim Slope As Single
        Dim SSX As Single
        Dim SSY As Single
        Dim DDx As Single
        Dim DDy As Single
        Dim BStr As Short

        Dim asiZ As Short = 1
        Dim lop1 As Short
        If currentMenuMode = MenuMode.ADDFIRST Then
            lop1 = LOP - 1
        Else
            lop1 = LOP
        End If

        PlanPic.Scale(X1, Y1, X2, Y2)
        ' Paints corner to corner of the new scale in the back colour before anything else is
        ' drawn.
        PlanPic.Line(X1, Y1, X2, Y2, System.Drawing.ColorTranslator.ToOle(PlanPic.BackColor), False, False)
        ' Text colour is chosen for contrast: white on a black background, black on any other.
        If System.Drawing.ColorTranslator.ToOle(PlanPic.BackColor) = System.Drawing.ColorTranslator.ToOle(Color.Black) Then
            PlanPic.ForeColor = System.Drawing.ColorTranslator.ToOle(Color.White)
        Else
            PlanPic.ForeColor = System.Drawing.ColorTranslator.ToOle(Color.Black)
        End If
        Dim BCol As Integer
        Dim TX, TY As Single
        Dim Wid As Single
        Wid = X2 - X1

        ' The font and pen width follow the visible width; with Wid = 400*SIFeet the 300–500 case
        ' gives font 10 and width 1. A value on a boundary, such as exactly 200*SIFeet, takes the
        ' first case that matches.
        Select Case Math.Abs(Wid)
            Case 0 To 200 * SIFeet
                PlanPic.FontSize = 12
                LineWidth = 2
            Case 200 * SIFeet To 300 * SIFeet
                PlanPic.FontSize = 10
                LineWidth = 2
            Case 300 * SIFeet To 500 * SIFeet
                PlanPic.FontSize = 10
                LineWidth = 1
            Case 500 * SIFeet To 750 * SIFeet
                PlanPic.FontSize = 10
                LineWidth = 1
            Case 750 * SIFeet To 1500 * SIFeet
                PlanPic.FontSize = 8
                LineWidth = 1
            Case Is > 1500 * SIFeet
                PlanPic.FontSize = 6
                LineWidth = 1
            Case Else
                PlanPic.FontSize = 8
                LineWidth = 1
        End Select

        ' A positive PlanFontSize overrides the font size picked from the scale.
        If PlanFontSize > 0 Then
            PlanPic.FontSize = PlanFontSize
        End If

        PlanPic.DrawWidth = LineWidth
        If DXFBackOn And Not DXFAutoOff Then
            ' At most 32000 DXF lines and 32000 DXF arcs are drawn. Column 5 of DXFL and column 6
            ' of DXFA hold a QBColor index, and arc columns 4 and 5 are passed as the start and
            ' end angles.
            If UBound(DXFL, 2) > 32000 Then
                K = 32000
            Else
                K = UBound(DXFL, 2)
            End If

            For I = 1 To K
                PlanPic.Line(DXFL(1, I), DXFL(2, I), DXFL(3, I), DXFL(4, I), QBColor(DXFL(5, I)), False, False)
            Next I
            If UBound(DXFA, 2) > 32000 Then
                K = 32000
            Else
                K = UBound(DXFA, 2)
            End If

            For I = 1 To K
                PlanPic.Circle(False, DXFA(1, I), DXFA(2, I), DXFA(3, I), QBColor(DXFA(6, I)), DXFA(4, I), DXFA(5, I), 1)
            Next I
        End If
        If XMLBackOn And Not DXFAutoOff Then

            For I = 1 To UBound(XMLL, 2)
                PlanPic.Line(XMLL(1, I), XMLL(2, I), XMLL(3, I), XMLL(4, I), XMLColor, False, False)
            Next I

            For I = 1 To UBound(XMLC, 2)
                PlanPic.Circle(False, XMLC(1, I), XMLC(2, I), XMLC(3, I), XMLColor, XMLC(4, I), XMLC(5, I), 1)
            Next I
        End If

        ' With BackScale set, the junction icons are hidden and everything down to JumpOn is
        ' skipped, so only background geometry, user labels and the status controls are refreshed.
        If BackScale Then
            For I = 1 To lop1
                If I <= Image1.Count - 1 Then Image1(I).Visible = False
            Next I
            GoTo JumpOn

        End If

        For I = 1 To lop1
            ' While PlanAng is on, the selected line LineNo is drawn in red.
            If PlanAng And I = LineNo Then
                BCol = RGB(255, 0, 0)
                PlanPic.DrawWidth = LineWidth
            Else
                BCol = LineColor
                PlanPic.DrawWidth = LineWidth
            End If

            ' Nb selects the line's style. The offset (sin, cos) of the bearing is at right angles
            ' to the line's direction (cos, −sin), so the parallels sit ±0.3·StrWid apart for
            ' style 2. Style 3 puts them at the full width ±0.5·StrWid with a centre line, and
            ' style 4 adds inner lines at ±0.165·StrWid.
            Select Case Nb(I)
                Case 1
                    PlanPic.Line(XCRDD(I), YCRDD(I), XCRD(I), YCRD(I), BCol, False, False)
                Case 2
                    PlanPic.DrawWidth = 1
                    USx = StrWid(I) * 0.3 * Math.Sin(BEARING(I) * PI / 180)
                    USy = StrWid(I) * 0.3 * Math.Cos(BEARING(I) * PI / 180)
                    PlanPic.Line(XCRDD(I) - USx, YCRDD(I) - USy, XCRD(I) - USx, YCRD(I) - USy, BCol, False, False)
                    PlanPic.Line(XCRDD(I) + USx, YCRDD(I) + USy, XCRD(I) + USx, YCRD(I) + USy, BCol, False, False)
                Case 3
                    PlanPic.DrawWidth = 1
                    USx = StrWid(I) * 0.5 * Math.Sin(BEARING(I) * PI / 180)
                    USy = StrWid(I) * 0.5 * Math.Cos(BEARING(I) * PI / 180)
                    PlanPic.Line(XCRDD(I) - USx, YCRDD(I) - USy, XCRD(I) - USx, YCRD(I) - USy, BCol, False, False)
                    PlanPic.Line(XCRDD(I) + USx, YCRDD(I) + USy, XCRD(I) + USx, YCRD(I) + USy, BCol, False, False)
                    PlanPic.Line(XCRDD(I), YCRDD(I), XCRD(I), YCRD(I), BCol, False, False)
                Case 4
                    PlanPic.DrawWidth = 1
                    USx = StrWid(I) * 0.5 * Math.Sin(BEARING(I) * PI / 180)
                    USy = StrWid(I) * 0.5 * Math.Cos(BEARING(I) * PI / 180)
                    PlanPic.Line(XCRDD(I) - USx, YCRDD(I) - USy, XCRD(I) - USx, YCRD(I) - USy, BCol, False, False)
                    PlanPic.Line(XCRDD(I) + USx, YCRDD(I) + USy, XCRD(I) + USx, YCRD(I) + USy, BCol, False, False)
                    USx = StrWid(I) * 0.165 * Math.Sin(BEARING(I) * PI / 180)
                    USy = StrWid(I) * 0.165 * Math.Cos(BEARING(I) * PI / 180)
                    PlanPic.Line(XCRDD(I) - USx, YCRDD(I) - USy, XCRD(I) - USx, YCRD(I) - USy, BCol, False, False)
                    PlanPic.Line(XCRDD(I) + USx, YCRDD(I) + USy, XCRD(I) + USx, YCRD(I) + USy, BCol, False, False)
            End Select
            ' Style cases 2 to 4 set a one-pixel pen, so the pen width is put back before the next
            ' line.
            PlanPic.DrawWidth = LineWidth
        Next I
        If GutterLines And Not ImDrawing Then
            PlanPic.DrawWidth = LineWidth
            PlanPic.FillColor = InlColor
            For I = 1 To lop1
                ' A stub is drawn only where DNINL is set and differs from the downstream line. It
                ' runs 95% of the way from the far end toward line DNINL's far end: with XCRD(I) =
                ' 100 and XCRD(DNINL) = 0, SSX = 100 − 0.95·100 = 5.
                If DNSLN(I) <> DNINL(I) And DNINL(I) <> 0 Then
                    SSX = XCRD(I) - XCRD(DNINL(I))
                    SSX = XCRD(I) - SSX * 0.95
                    SSY = YCRD(I) - YCRD(DNINL(I))
                    SSY = YCRD(I) - SSY * 0.95
                    PlanPic.Line(XCRD(I), YCRD(I), SSX, SSY, InlColor, False, False)
                    ' Circle is called with the True flag and zero offsets just after the stub, so
                    ' the filled dot is placed at the current point, the stub's end.
                    PlanPic.Circle(True, 0, 0, DStrWid * 0.25, InlColor, Single.NaN, Single.NaN, 1)
                End If
            Next
            PlanPic.FillColor = LineColor
        End If

        ' The picture box array is enlarged before any index up to lop1 is used in the loop below.
        If lop1 > Image1.Count - 1 Then InitPictureBoxArray(lop1)
        If Not ImDrawing Or ImInsertingAJunction Or BranchMove Then
            For I = 1 To lop1
                ' Icons are used only below 2500*SIFeet of width, with PlanIcons on and PlanAng
                ' off. An INLTYPE outside 0–8 leaves the box's previous image, and each box is
                ' centred on the line's far end by half its size converted to user units.
                If Wid < 2500 * SIFeet And I <= Image1.Count - 1 And Not PlanAng And PlanIcons Then
                    Select Case INLTYPE(I)
                        Case 0
                            Image1(I).Image = Me._JTYPEBUT_0.Image
                        Case 1
                            Image1(I).Image = Me._JTYPEBUT_1.Image
                        Case 2
                            Image1(I).Image = Me._JTYPEBUT_2.Image
                        Case 3
                            Image1(I).Image = Me._JTYPEBUT_3.Image
                        Case 4
                            Image1(I).Image = Me._JTYPEBUT_4.Image
                        Case 5
                            Image1(I).Image = Me._JTYPEBUT_5.Image
                        Case 6
                            Image1(I).Image = Me._JTYPEBUT_6.Image
                        Case 7
                            Image1(I).Image = Me._JTYPEBUT_7.Image
                        Case 8
                            Image1(I).Image = Me._JTYPEBUT_8.Image
                    End Select
                    Image1(I).Top = PlanPic.YFromUserModeToPixels(YCRD(I) + PlanPic.HeightFromPixelsToUserMode(Image1(I).Height) * 0.5)
                    Image1(I).Left = PlanPic.XFromUserModeToPixels(XCRD(I) - PlanPic.WidthFromPixelsToUserMode(Image1(I).Width) * 0.5)
                    Image1(I).Visible = True
                Else
                    ' Lines without an icon have their box hidden and their structure drawn by
                    ' DrawStruct, and the solid white fill is set again afterwards.
                    If I <= Image1.Count - 1 Then Image1(I).Visible = False
                    DrawStruct(I, LineColor)
                    PlanPic.FillColor = QBColor(15)
                    PlanPic.FillStyle = 0 'SOLID FILL
                End If
            Next I
        End If

        If MNUPLANLINENUMBERS.Checked Or PlanLineId Then
            For I = 1 To lop1
                ' And binds tighter than Or, so when nothing is being drawn every line is
                ' labelled. During drawing only LineNo and its downstream line are labelled.
                If ImDrawing And I = DNSLN(LineNo) And I > 0 Or I = LineNo Or Not ImDrawing Then
                    USx = BEARING(I)
                    ' Wraps the bearing into −180..180: 200 gives Fix(380/360) = 1, so 200 − 360 =
                    ' −160, and −200 gives Fix(−380/360) = −1, so 160.
                    If USx > 180 Then USx = USx - Fix((USx + 180) / 360) * 360
                    If USx < -180 Then USx = USx - Fix((USx - 180) / 360) * 360
                    TStr = LTrim(Str(I))
                    If Not MoveZero Then
                        If MNUPLANLINENUMBERS.Checked Then
                            Slope = BEARING(I) * -1
                            ' The text angle is the negated bearing folded into (−90, 90] so
                            ' labels never read upside down. A bearing of 120 gives −120, then
                            ' +180 = 60, and a bearing of −100 gives 100, then −180 = −80.
                            If Slope <= -90 Then
                                Slope = Slope + 180
                            ElseIf Slope > 90 Then   'and not to 0 to -180 
                                Slope = Slope - 180
                            End If
                            TX = LXC(I)
                            TY = LYC(I)
                            ' The line number sits 1.25 text heights to the side of the label
                            ' point (LXC, LYC). It is converted to pixels measured from the scale
                            ' origin before PrintTextAtAnAngle.
                            TY = TY - 1.25 * PlanPic.TextHeight(TStr) * Math.Cos(Slope * PI / 180)
                            TX = TX + 1.25 * PlanPic.TextHeight(TStr) * Math.Sin(Slope * PI / 180)
                            TX = PlanPic.ScaleX(TX - PlanPic.ScaleLeft, PlanPic.ScaleMode, ScaleModeConstants.vbPixels)
                            TY = PlanPic.ScaleY(TY - PlanPic.ScaleTop, PlanPic.ScaleMode, ScaleModeConstants.vbPixels)
                            PlanPic.PrintTextAtAnAngle(Slope, TX, TY, TStr)
                            PlanPic.DrawStyle = DrawStyleConstants.vbSolid ' 0
                        End If
                        If PlanLineId Then
                            Slope = BEARING(I) * -1
                            If Slope <= -90 Then
                                Slope = Slope + 180
                            ElseIf Slope > 90 Then   'and not to 0 to -180 
                                Slope = Slope - 180
                            End If
                            ' Moving back half the text width along the slope centres the ID on
                            ' the label point LXC/LYC, and it is then nudged 0.1 text height to
                            ' the side.
                            Dim tw1 As Single = 0.5 * PlanPic.TextWidth(LID(I))
                            TX = LXC(I) - tw1 * Math.Cos(Slope * PI / 180)
                            TY = LYC(I) - tw1 * Math.Sin(Slope * PI / 180)
                            TY = TY + 0.1 * PlanPic.TextHeight(LID(I)) * Math.Cos(Slope * PI / 180)
                            TX = TX - 0.1 * PlanPic.TextHeight(LID(I)) * Math.Sin(Slope * PI / 180)
                            ' PrintTextAtAnAngle takes pixels measured from the scale origin, so
                            ' the user coordinates are shifted by ScaleLeft/ScaleTop and
                            ' converted.
                            TX = PlanPic.ScaleX(TX - PlanPic.ScaleLeft, PlanPic.ScaleMode, ScaleModeConstants.vbPixels)
                            TY = PlanPic.ScaleY(TY - PlanPic.ScaleTop, PlanPic.ScaleMode, ScaleModeConstants.vbPixels)
                            PlanPic.PrintTextAtAnAngle(Slope, TX, TY, LID(I))
                        End If
                    End If
                End If
            Next I
        End If

        ' Outfalls are marked when at least one finished line exists: one line outside ADDFIRST
        ' mode, or more than one in it.
        If LOP > 0 And currentMenuMode <> MenuMode.ADDFIRST Or LOP > 1 Then
            For I = 1 To lop1
                ' A DNSLN of 0 means the line has no downstream line, so its start point gets the
                ' outfall text and dot.
                If DNSLN(I) = 0 Then
                    USx = BEARING(I)
                    If USx > 180 Then USx = USx - Fix((USx + 180) / 360) * 360
                    If USx < -180 Then USx = USx - Fix((USx - 180) / 360) * 360
                    TStr = My.Resources.StormApp_Outfall
                    TW = Math.Abs(PlanPic.TextWidth(TStr))
                    TH = Math.Abs(PlanPic.TextHeight(TStr))
                    ' The text is placed according to the bearing's quadrant. A bearing that falls
                    ' on a boundary takes the first match, so 0 gets the −91..0 offset (−1.25·TW,
                    ' 0) and not a shift of TH.
                    Select Case USx
                        Case -91 To 0
                            DDx = -1.25 * TW
                            DDy = 0
                        Case 0 To 91
                            DDx = -1.25 * TW
                            DDy = TH
                        Case 91 To 180
                            DDx = 0.25 * TW
                            DDy = TH
                        Case -180 To -91
                            DDx = 0.25 * TW
                            DDy = 0
                    End Select
                    PlanPic.CurrentY = YCRDD(I) + DDy
                    PlanPic.CurrentX = XCRDD(I) + DDx
                    PlanPic.Print(TStr)
                    PlanPic.FillColor = PlanPic.ForeColor
                    PlanPic.PSet(XCRDD(I), YCRDD(I), PlanPic.ForeColor)
                    ' The dot radius is 0.5% of ScaleWidth, so its size on screen stays the same
                    ' at any zoom.
                    PlanPic.Circle(True, 0, 0, PlanPic.ScaleWidth * 0.005, PlanPic.ForeColor, Single.NaN, Single.NaN, 1)
                End If
            Next I
        End If
        If PlanInletId Then
            For I = 1 To lop1
                If ImDrawing And I = DNSLN(LineNo) And I > 0 Or I = LineNo Or Not ImDrawing Then
                    USx = BEARING(I)
                    If USx > 180 Then USx = USx - Fix((USx + 180) / 360) * 360
                    If USx < -180 Then USx = USx - Fix((USx - 180) / 360) * 360
                    ' TW and TH add half the line's StrLen and StrWid to the text size, which
                    ' moves the ID clear of the line's drawn width.
                    TStr = INLID(I)
                    TW = 1 * StrLen(I) * 0.5 + Math.Abs(PlanPic.TextWidth(TStr & My.Resources.mainmenu_T))
                    TH = 1 * StrWid(I) * 0.5 + Math.Abs(PlanPic.TextHeight(My.Resources.StormApp_Text_))
                    ' BStr picks the quadrant for the ID from the line's own bearing: 1 for
                    ' −90..0, 4 for −180..−90, 2 for 0..90, 3 for the rest.
                    Select Case USx
                        Case -90 To 0
                            BStr = 1
                        Case -180 To -90
                            BStr = 4
                        Case 0 To 90
                            BStr = 2
                        Case Else
                            BStr = 3
                    End Select
                    For J = I To lop1
                        If DNSLN(J) = I Then
                            USy = BEARING(J)
                            If USy > 180 Then USy = USy - Fix((USy + 180) / 360) * 360
                            If USy < -180 Then USy = USy - Fix((USy - 180) / 360) * 360
                            Select Case USy
                                Case -165 To -105
                                    If BStr = 4 Then BStr = 3
                                Case 15 To 75
                                    If BStr = 2 Then BStr = 1
                                Case -75 To -15
                                    If BStr = 1 Then BStr = 2
                                Case 105 To 165
                                    If BStr = 3 Then BStr = 4
                            End Select
                        End If
                    Next J
                    Select Case BStr
                        Case 3
                            DDx = -1.1 * TW
                            DDy = -0.25 * TH
                        Case 1
                            DDx = 0.5 * TH
                            DDy = 1.1 * TH
                        Case 2
                            DDx = 0.5 * TH
                            DDy = -0.25 * TH
                        Case 4
                            DDx = -1 * TW
                            DDy = 1.1 * TH
                    End Select
                    ' With MoveZero set, the inlet ID is not printed, and line numbers and IDs are
                    ' skipped the same way.
                    If Not MoveZero Then
                        PlanPic.CurrentY = YCRD(I) + DDy
                        PlanPic.CurrentX = XCRD(I) + DDx
                        PlanPic.Print(TStr)
                    End If

                End If
            Next I

        End If

' The BackScale path comes back here, so user labels and status updates run on every redraw.
JumpOn:
        Text1.Visible = False

        If MNUShowUserLab.Checked Then
            For I = 1 To max_index
                ' The label picked by LabelIndex is printed in QBColor(11) and the others in their
                ' own colour. Hgt and Wid are measured after printing with that label's font and
                ' stored back on the entry.
                If Not String.IsNullOrEmpty(UserLab(I).FName) Then
                    PlanPic.CurrentX = UserLab(I).X
                    PlanPic.CurrentY = UserLab(I).Y
                    PlanPic.Font = getFontFromLabel(UserLab(I))
                    If I = LabelIndex Then
                        PlanPic.ForeColor = QBColor(11)
                    Else
                        PlanPic.ForeColor = UserLab(I).FColor
                    End If

                    PlanPic.Print(UserLab(I).Text)

                    UserLab(I).Hgt = Math.Abs(PlanPic.TextHeight(UserLab(I).Text))
                    UserLab(I).Wid = PlanPic.TextWidth(UserLab(I).Text)

                End If
            Next I

        End If
        ' After the labels change ForeColor and Font, the line colour is set back as pen and fill
        ' for later drawing.
        PlanPic.ForeColor = LineColor


        PlanPic.FillColor = LineColor


        On Error GoTo 0
        If Not ImDrawing Then Me.Cursor = System.Windows.Forms.Cursors.Default
        ' The count shown is lop1, so a line still being added in ADDFIRST mode isn't counted.
        NoLines.Text = String.Format(My.Resources.mainmenu_No__Lines___0_, Str(lop1))


        ' Without a selected line, Edit and Delete are disabled and the angle and length boxes are
        ' cleared.
        If Not PlanAng Then
            EDITBUT.Enabled = False
            DELETEBUT.Enabled = False
            DeflAngle.Text = String.Empty
            Length.Text = String.Empty
        End If

        Exit Sub
    End Sub

    Private Sub CODEBUT_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CODEBUT.Click
        ' Sends the button to the Codes menu handler with fresh EventArgs.
        MNUCODES_Click(MNUCODES, New System.EventArgs())
    End Sub

    Private Sub CostScenarioBut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CostScenarioBut.Click
        ' Cycles the displayed cost scenario 1 → 2 → 3 → 1; from 3 the value becomes 4 and wraps
        ' to 1 before COSTDISPLAY runs.
        ScenarioD = ScenarioD + 1
        If ScenarioD > 3 Then ScenarioD = 1
        COSTDISPLAY()
    End Sub
    Private Sub CustomEditBut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CustomEditBut.Click
        ' The report dialog is modal, and mainmenu_Activated runs only after it closes, so the
        ' form is refreshed with any changes.
        CustomReport.ShowDialog()
        Me.mainmenu_Activated()
    End Sub

    Private Sub DeflAngle_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles DeflAngle.TextChanged
        ' Typing a deflection moves the selected line right away, only while an angle is selected
        ' and no line or junction is being drawn.
        If PlanAng And Not ImDrawing And Not ImInsertingAJunction Then
            ' An out-of-range angle is reported and the box cleared; the bearing is then taken
            ' from the cleared text.
            If HHVal(DeflAngle.Text) > 180 Or HHVal(DeflAngle.Text) < -180 Then
                Msg = My.Resources.mainmenu_Angle_must_be_between_Negative_180_and_Positive_180_deg
                MsgBox(Msg, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, My.Resources.StormApp_Data_Error)
                DeflAngle.Text = String.Empty
                DeflAngle.Focus()
            End If
            ' Bearing = downstream line's bearing + deflection. The far end is then placed RLC
            ' from the start with Y negated: bearing 30 plus 15 gives 45, and with RLC 100 the end
            ' moves +70.7 in X and −70.7 in Y.
            ANG(LineNo) = HHVal(DeflAngle.Text)
            BEARING(LineNo) = BEARING((DNSLN(LineNo))) + ANG(LineNo)
            XCRD(LineNo) = XCRDD(LineNo) + RLC(LineNo) * Math.Cos(BEARING(LineNo) * PI / C180)
            YCRD(LineNo) = YCRDD(LineNo) + RLC(LineNo) * Math.Sin(BEARING(LineNo) * PI / C180) * -1
            DrawPlan()
        End If

    End Sub

    Private Sub DeflAngle_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles DeflAngle.Click
        ' Clicking the angle box starts EditLine, except while a first line is being added.
        If currentMenuMode <> MenuMode.ADDFIRST Then EditLine()
    End Sub

    Private Sub DELETEBUT_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles DELETEBUT.Click
        ' Delete goes through the menu handler so the button and the menu share one path.
        MNUDEL_Click(MNUDEL, New System.EventArgs())
    End Sub

    Private Sub DialgBut_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles DialgBut.Click
        ' The dialog opens on the current line when nothing is being edited (NONE or VIEWING) and
        ' on the line being added (ADDFIRST), and not during a text edit nor with no lines, when
        ' the Edit menu's Dialog is off too. Anything else beeps.
        If LOP = 0 Or currentMenuMode <> MenuMode.NONE And currentMenuMode <> MenuMode.ADDFIRST And currentMenuMode <> MenuMode.VIEWING Then
            Beep()
            Exit Sub
        End If

        ' A text edit in progress also blocks the dialog.
        If TextEdit Then
            Beep()
            Exit Sub
        End If
        ' After the modal dialog closes, mainmenu_Activated refreshes the form, as after the
        ' custom report dialog.
        Dialog.ShowDialog()
        Me.mainmenu_Activated()
    End Sub


End Class
