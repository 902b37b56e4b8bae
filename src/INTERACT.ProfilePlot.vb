' Draws an elevation profile of one line, index SS, on the Pic surface. Plot13D first works out
' axis limits and tick spacing from the line's elevations, but only while AlreadySet is False, so
' later redraws keep the zoom and scroll window. It then draws, in order: the grid and labels; the
' downstream structure with a stub of its line; the current pipe; the upstream structure; the
' ground lines; the HGL with any jump; the optional EGL; and a stub of the next line in LINUM when
' that line drains into SS. It ends by printing a one-line flow status under the plot and placing
' a cross-hair marker at the point that matches ColIndex. Most shapes are built as chains: a PSet
' sets the pen position, then Line calls that take only an end point continue from it, so the
' order of those calls decides the shape.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System.Management
Imports Storm.ExtensionMethods
Partial Friend Class INTERACT
    Inherits System.Windows.Forms.Form
    Private Sub Plot13D()
        Const eu As Boolean = True
        Dim X As Single
        Dim X1, Y1, X2, Y2, cx As Object
        Dim LineString As String
        Dim UnitString As String
        Dim TicNo As Short
        Dim UpLineNo As Short
        Dim Chk1, PipeAngle As Single
        Dim TicMark As Single
        Dim teststr As String
        Dim TickValue As Single

        QPRINTBUT.Visible = True
        CodeBut.Visible = True
        Pic.CreateHydroGraphics()

        ' SSU is cleared before anything else, so it stays zero unless the next LINUM entry is
        ' found to drain into SS.
        SSU = 0

        ' SS keeps its previous value when PlotLineNo is zero, and falls back to 1 when it is
        ' still zero.
        If MAINMOD.PlotLineNo <> 0 Then SS = MAINMOD.PlotLineNo

        If SS = 0 Then SS = 1

        GEDN = MAINMOD.GED(SS) '7-26-94
        GEUP = MAINMOD.GE(SS)
        NatGrd = True
        ' A GE or GED of zero is replaced by MCV + PRISE + invert, for example 3 + 1.5 + 100 =
        ' 104.5, and NatGrd is cleared so the dotted natural ground lines are skipped later.
        If MAINMOD.GE(SS) = 0 Then
            GEUP = MAINMOD.MCV + MAINMOD.PRISE(SS) + MAINMOD.INVU(SS)
            NatGrd = False
        End If

        If MAINMOD.GED(SS) = 0 Then
            GEDN = MAINMOD.MCV + MAINMOD.PRISE(SS) + MAINMOD.INVD(SS)
            NatGrd = False
        End If
        If MAINMOD.GoMetric Then
            UnitString = My.Resources.StormApp_m
        Else
            UnitString = My.Resources.StormApp_Lf
        End If

        ' The axis set-up inside this block runs once. After AlreadySet is raised, zooming and
        ' scrolling reuse DATUM, HT, XMAXV, SCX, LIMIT, YSCALE and StartY from the first pass.
        If Not AlreadySet Then
            ' The limits start inverted so the first candidate always replaces them. YMAXV takes
            ' the highest of ground, pipe tops and the HGDN, HGUP and HGJ values.
            YMAXV = -10000
            YMINV = 10000

            If GEUP > YMAXV Then YMAXV = GEUP
            If GEDN > YMAXV Then YMAXV = GEDN
            If MAINMOD.INVD(SS) + MAINMOD.PRISE(SS) > YMAXV Then YMAXV = MAINMOD.INVD(SS) + MAINMOD.PRISE(SS)
            If MAINMOD.INVU(SS) + MAINMOD.PRISE(SS) > YMAXV Then YMAXV = MAINMOD.INVU(SS) + MAINMOD.PRISE(SS)
            If MAINMOD.HGDN(SS) > YMAXV Then YMAXV = MAINMOD.HGDN(SS)
            If MAINMOD.HGUP(SS) > YMAXV Then YMAXV = MAINMOD.HGUP(SS)
            If MAINMOD.HGJ(SS) > YMAXV Then YMAXV = MAINMOD.HGJ(SS)

            ' Fix truncates toward zero. A maximum of 112.6 becomes Fix(114.6) = 114. For negative
            ' elevations the margin shrinks by the dropped fraction instead of rounding up.
            YMAXV = Fix(YMAXV + 2) '7-26-94 '6-8-98 changed from 3

            ' The low limit also takes the ground minus MCV, the downstream line's INVU when DNSLN
            ' is nonzero, and the INVD of an upstream line draining into SS.
            If GEUP - MAINMOD.MCV < YMINV Then YMINV = GEUP - MAINMOD.MCV
            If GEDN - MAINMOD.MCV < YMINV Then YMINV = GEDN - MAINMOD.MCV
            If MAINMOD.INVD(SS) < YMINV Then YMINV = MAINMOD.INVD(SS)
            If MAINMOD.INVU(SS) < YMINV Then YMINV = MAINMOD.INVU(SS)
            If MAINMOD.INVU(MAINMOD.DNSLN(SS)) < YMINV And MAINMOD.DNSLN(SS) > 0 Then YMINV = MAINMOD.INVU(MAINMOD.DNSLN(SS))
            UpLineNo = 0
            ' Only the next LINUM entry is checked, and it counts only if its DNSLN points back to
            ' SS.
            If LineIndex < MAINMOD.LOP Then
                If MAINMOD.DNSLN(LINUM(LineIndex + 1)) = SS Then UpLineNo = LINUM(LineIndex + 1)
            End If
            If UpLineNo > 0 And MAINMOD.INVD(UpLineNo) < YMINV Then YMINV = MAINMOD.INVD(UpLineNo)
            ' Same truncation as for the top. A minimum of 101.3 gives Fix(99.3) = 99.
            YMINV = Fix(YMINV - 2) '7-26-94 '6-8-98 changed from 3

            DATUM = YMINV
            HT = YMAXV
            '----------------------------------------------------
            XMAXV = MAINMOD.RLC(SS) 'Setting up minv and maxv for plot screen
            Select Case MAINMOD.GoMetric
                Case True
                    ' The minimum horizontal extent is 5 in metric and 20 otherwise, so very short
                    ' lines still get a readable grid.
                    If XMAXV < 5 Then XMAXV = 5
                Case False
                    If XMAXV < 20 Then XMAXV = 20
            End Select

            Pic.FontSize = 8
            Pic.DrawWidth = 2
            Pic.DrawStyle = 0
            Pic.FillStyle = 0
            Pic.FillColor = RGB(0, 0, 255)

            PADX = XMAXV - XMINV

            Pic.DrawStyle = 0
            Pic.DrawWidth = 1

            ' The tick spacing SCX comes from the horizontal extent. Select Case takes the first
            ' matching range, so a boundary value such as 100 gets the lower spacing: 5 in English
            ' units, 2 in metric. The Case eu branch handles the metric case, because eu is the
            ' constant True.
            Select Case MAINMOD.GoMetric
                Case False
                    Select Case XMAXV
                        Case 1 To 100
                            SCX = 5
                        Case 100 To 200
                            SCX = 10

                        Case 200 To 400
                            SCX = 20
                        Case 400 To 800
                            SCX = 50

                        Case Is > 800
                            SCX = 100
                        Case Else
                            SCX = 5
                    End Select
                Case eu
                    Select Case XMAXV
                        Case 1 To 50
                            SCX = 2
                        Case 50 To 100
                            SCX = 5
                        Case 100 To 200
                            SCX = 10

                        Case 200 To 800
                            SCX = 50
                        Case Is > 800
                            SCX = 100
                        Case Else
                            SCX = 5
                    End Select
            End Select

            YScaleTicks = 5

            ' Two extra tick spacings are added. The downstream structure is centred at x = SCX,
            ' so without them the upstream structure and next-line stub would fall past the right
            ' edge.
            XMAXV = XMAXV + 2 * SCX '7-26-94

            If MAINMOD.GoMetric Then
                StartY = Fix(DATUM)
            Else
                ' In English units the bottom is lowered by a further 20% of the range, for
                ' example Int(99 - 0.2*15) = 96. If Int lands on or above DATUM, it is pushed down
                ' by one.
                StartY = Int(DATUM - 0.2! * (HT - DATUM)) '10-5-99
                If StartY >= DATUM Then StartY -= 1
            End If

            ' YSCALE is the height of each of the five major bands, rounded up so the bands reach
            ' HT. For a range of 96 to 114 that is 18/5 = 3.6, so YSCALE = 4.
            YSCALE = Fix((HT - StartY) / YScaleTicks)

            If YSCALE * YScaleTicks < HT - StartY Then YSCALE = YSCALE + 1 '10-20-99

            ' LIMIT is the count of vertical grid lines, rounded up. For example 175/10 = 17.5
            ' gives LIMIT = 18, and XMAXV is widened to 180 so the grid ends on a tick.
            LIMIT = Int(XMAXV / SCX)
            If LIMIT * SCX < XMAXV Then
                LIMIT = LIMIT + 1
                If LIMIT * SCX >= XMAXV Then XMAXV = LIMIT * SCX
            End If

            PADX = XMAXV - XMINV '7-26-94 '12-16-96

            ' This simplifies to StartY minus 0.2 × YSCALE × 5. For StartY 96 and YSCALE 4 it
            ' gives 92, which leaves room under the axis for labels and the status line.
            Bottom_Renamed = StartY - 0.1! * (StartY + 2 * (YSCALE * YScaleTicks) - StartY) '12-16-96

        End If

        AspectRatio = 0.3
        ' The plot window is set only on the first unzoomed draw: 14% side margins, top at StartY
        ' + 1.2 × five bands, bottom at Bottom_Renamed. SY1 above SY2 makes elevations increase
        ' upward.
        If Not ZoomOn And Not ImZoomed And Not AlreadySet Then

            SX1 = XMINV - 0.14 * PADX
            SY1 = StartY + 1.2 * (YSCALE * YScaleTicks) '12-16-96
            SX2 = XMAXV + 0.14 * PADX
            SY2 = Bottom_Renamed

            SetScroll()
            AlreadySet = True
        End If


        ' The scale is reset to its default before the scroll bars are positioned, so their layout
        ' uses the control's own size. The user window is applied only afterwards.
        Pic.Scale()
        HScroll1.Top = Pic.Height - HScroll1.Height
        HScroll1.Left = 0
        HScroll1.Width = Pic.Width - VScroll1.Width
        ' The scroll bars and the corner panel are shown only while ImZoomed is set.
        HScroll1.Visible = ImZoomed

        VScroll1.Height = Pic.Height - HScroll1.Height
        VScroll1.Top = 0
        VScroll1.Left = Pic.Width - VScroll1.Width
        VScroll1.Visible = ImZoomed

        ScrollPanel.Top = HScroll1.Top
        ScrollPanel.Left = VScroll1.Left
        ScrollPanel.Width = VScroll1.Width
        ScrollPanel.Height = HScroll1.Height
        ScrollPanel.Visible = ImZoomed

        Pic.Scale(SX1, SY1, SX2, SY2)


        Pic.ForeColor = QBColor(0)
        Pic.DrawWidth = 1
        Pic.FillStyle = 1

        'This section plots the gridlines
        TicMark = YSCALE * 2

        If TicMark > 10 Then TicMark /= 2
        If TicMark >= 10 Then TicMark = 5

        For X = 0 To YScaleTicks - 1

            IncV = X

            ' IncV grows by 1/TicMark per step, so each band X gets lines from X + 1/TicMark up to
            ' X + 1, all in units of YSCALE.
            For TicNo = 1 To TicMark
                IncV += 1 / TicMark

                Pic.Line(XMINV, StartY + IncV * YSCALE, LIMIT * SCX, StartY + IncV * YSCALE, RGB(200, 200, 200), False, False)

            Next TicNo
        Next X

        Pic.ForeColor = QBColor(0)
        Pic.DrawWidth = 1

        ' The vertical grid lines fall at multiples of SCX. Each value label is centred on its
        ' line, half a text height under StartY.
        For X = 0 To LIMIT Step 1
            Pic.Line(X * SCX, StartY, X * SCX, StartY + YSCALE * YScaleTicks, RGB(0, 0, 0), False, False)

            Pic.CurrentX = X * SCX
            teststr = Str(X * SCX)

            Pic.CurrentY = StartY - 0.5! * Math.Abs(Pic.TextHeight(teststr))
            Pic.CurrentX = Pic.CurrentX - 0.5! * Pic.TextWidth(teststr)
            Pic.Print(teststr)
        Next X

        teststr = String.Format(My.Resources.StormApp_Elev__0_, EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(MAINMOD.UnitFeet)) '3-17-20
        ' The elevation caption goes 0.75 band above the top grid line, which sits at StartY + 5 ×
        ' YSCALE, and is right-aligned just left of x = 0.
        Pic.CurrentY = StartY + YSCALE * 5.75
        Pic.CurrentX = 0
        Pic.CurrentX = Pic.CurrentX - 0.012 * Pic.ScaleWidth - 1.25 * Math.Abs(Pic.TextWidth(teststr))
        Pic.Print(teststr)
        LineString = String.Format(My.Resources.StormApp_Line__0_, SS.ToString("0")) '3-26-97 '7-25-98
        If MAINMOD.LID(SS) <> "" Then LineString = LineString & My.Resources.StormApp_BlankLinkBlank & MAINMOD.LID(SS)

        Pic.FontBold = True
        Pic.FontSize = 10
        Pic.CurrentY = StartY + YSCALE * 5.75
        ' The line title is centred over the grid span from XMINV to LIMIT × SCX, in bold 10
        ' point, then the font is restored to 8 point.
        Pic.CurrentX = XMINV + (LIMIT * SCX - XMINV) * 0.5! - 0.5! * Math.Abs(Pic.TextWidth(LineString))
        Pic.Print(LineString)
        Pic.FontSize = 8
        Pic.FontBold = False

        ' Each major elevation gets a black line that overhangs the grid by 1.2% of the scale
        ' width on both sides. Its value is truncated to two decimals and printed at both ends.
        For X = 0 To YScaleTicks Step 1
            Pic.Line(XMINV - 0.012 * Pic.ScaleWidth, StartY + X * YSCALE, LIMIT * SCX + 0.012 * Pic.ScaleWidth, StartY + X * YSCALE, RGB(0, 0, 0), False, False)
            TickValue = StartY + X * YSCALE
            TickValue = Fix(TickValue * 100) / 100
            teststr = TickValue.ToString(MAINMOD.UnitFormat)
            Pic.CurrentY = StartY + X * YSCALE + 0.5! * Math.Abs(Pic.TextHeight(teststr))
            Pic.CurrentX = XMINV - 0.012 * Pic.ScaleWidth - 1.25 * Pic.TextWidth(teststr)
            Pic.Print(teststr)
            Pic.CurrentY = StartY + X * YSCALE + 0.5! * Math.Abs(Pic.TextHeight(teststr))
            Pic.CurrentX = LIMIT * SCX + 0.012 * Pic.ScaleWidth + Pic.TextWidth("A")
            Pic.Print(teststr)
        Next X


        ' The reach caption is centred on the last vertical grid line, half a band below the axis.
        teststr = String.Format(My.Resources.StormApp_Reach__0_, EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(MAINMOD.UnitFeet)) '3-27-20
        Pic.CurrentX = LIMIT * SCX - 0.5! * Math.Abs(Pic.TextWidth(teststr))
        Pic.CurrentY = StartY - 0.5! * YSCALE
        Pic.Print(teststr)

        ' The downstream structure is centred at x = SCX. Inlet types 5 and 6 have no width; other
        ' types get half their StrLen as radius. With no downstream line, the centre and radius
        ' are both zero.
        Select Case MAINMOD.INLTYPE(MAINMOD.DNSLN(SS))
            Case 5, 6
                MHCenterD = SCX
                MHRadD = 0
            Case Else
                MHCenterD = SCX
                MHRadD = MAINMOD.StrLen(MAINMOD.DNSLN(SS)) * 0.5!
                If MAINMOD.DNSLN(SS) = 0 Then
                    MHCenterD = 0
                    MHRadD = 0
                End If
        End Select

        Select Case MAINMOD.INLTYPE(SS)
            Case 5, 6
                ' The upstream structure centre is the RLC of SS to the right of the downstream
                ' centre.
                MHCenter = MHCenterD + MAINMOD.RLC(SS)
                MHRad = 0
            Case Else

                MHRad = MAINMOD.StrLen(SS) * 0.5!
                MHCenter = MHCenterD + MAINMOD.RLC(SS)
        End Select

        PipeLenD = MAINMOD.RLC(MAINMOD.DNSLN(SS))

        ' The neighbouring lines are drawn only as stubs, at most half a tick spacing long, so
        ' they never crowd the grid.
        If PipeLenD > SCX / 2 Then PipeLenD = SCX / 2

        ' The visible pipe runs between the structure walls. For RLC 100 and two radii of 2,
        ' PipeLen is 96 and runs from SCX + 2 to SCX + 98.
        PipeLen = MAINMOD.RLC(SS) - MHRadD - MHRad

        ' SSU is found again here because the lookup in the axis block is skipped once AlreadySet
        ' is True.
        If LineIndex < MAINMOD.LOP Then
            If MAINMOD.DNSLN(LINUM(LineIndex + 1)) = SS Then SSU = LINUM(LineIndex + 1)
        Else
            SSU = 0
        End If

        PipeLenU = MAINMOD.RLC(SSU)
        If PipeLenU > SCX / 2 Then PipeLenU = SCX / 2

        If MAINMOD.DNSLN(SS) > 0 Then
            Pic.ForeColor = QBColor(8)
            Pic.DrawWidth = 2
            Pic.DrawStyle = 0

            ' The base of the downstream structure is the lower of its own INVU and INVD(SS). Its
            ' height reaches GEDN but is never less than either connected PRISE.
            If MAINMOD.INVU(MAINMOD.DNSLN(SS)) < MAINMOD.INVD(SS) Then
                MHBottom = MAINMOD.INVU(MAINMOD.DNSLN(SS))
            Else
                MHBottom = MAINMOD.INVD(SS)
            End If

            MHBaseHt = GEDN - MHBottom

            If MHBaseHt < MAINMOD.PRISE(SS) Then MHBaseHt = MAINMOD.PRISE(SS)

            If MAINMOD.DNSLN(SS) > 0 And MHBaseHt < MAINMOD.PRISE(MAINMOD.DNSLN(SS)) Then MHBaseHt = MAINMOD.PRISE(MAINMOD.DNSLN(SS))

            If MHRadD <> 0 Then
                Pic.FillStyle = 1
                Pic.ForeColor = QBColor(8)
                If MAINMOD.StrType(MAINMOD.DNSLN(SS)) = StructureType.StormApp_Cir Then
                    ' For a circular structure, the base is a half ellipse (flattening 0.4) and
                    ' the top a full ellipse (0.2). The side walls are drawn in two pieces,
                    ' leaving a gap where each pipe meets the wall.
                    Pic.Circle(MHCenterD, MHBottom, MHRadD, -1, 3.141, 6.283, 0.4)
                    Pic.Circle(MHCenterD, MHBottom + MHBaseHt, MHRadD, -1, 0, 0, 0.2)
                    Pic.Line(MHCenterD - MHRadD, MHBottom, MHCenterD - MHRadD, MAINMOD.INVU(MAINMOD.DNSLN(SS)), -1, False, False)
                    Pic.Line(MHCenterD - MHRadD, MAINMOD.INVU(MAINMOD.DNSLN(SS)) + MAINMOD.PRISE(MAINMOD.DNSLN(SS)), MHCenterD - MHRadD, MHBottom + MHBaseHt, -1, False, False)

                    Pic.Line(MHCenterD + MHRadD, MHBottom, MHCenterD + MHRadD, MAINMOD.INVD(SS), -1, False, False)

                    Pic.Line(MHCenterD + MHRadD, MAINMOD.INVD(SS) + MAINMOD.PRISE(SS), MHCenterD + MHRadD, MHBottom + MHBaseHt, -1, False, False)
                Else
                    ' For other structures, a box is drawn from the corner just placed with PSet
                    ' up to GEDN. A lid outline is then traced: up and in by 0.2 × radius, across,
                    ' and back down to the top right corner.
                    H = (MHCenterD - MHRadD)
                    K = MHBottom
                    Pic.DrawWidth = 1
                    Pic.PSet(H, K)
                    Pic.DrawWidth = 2
                    Pic.Line(True, 0, 0, False, MHCenterD + MHRadD, GEDN, -1, True, False)
                    H = (MHCenterD - MHRadD)
                    K = GEDN
                    Pic.DrawWidth = 1
                    Pic.PSet(H, K)
                    Pic.DrawWidth = 2

                    H = H + 0.2 * MHRadD
                    K = K + 0.2 * MHRadD
                    Pic.Line(H, K, -1)
                    H = MHCenterD + MHRadD - 0.2 * MHRadD
                    Pic.Line(H, K, -1)
                    H = (MHCenterD + MHRadD)
                    K = GEDN
                    Pic.Line(H, K, -1)
                End If
            End If

            Pic.ForeColor = QBColor(8)
            ' R is half the downstream line's PRISE. It sets the size of the pipe-end ellipses
            ' drawn at that line's wall and at the end of its stub.
            R = MAINMOD.PRISE(MAINMOD.DNSLN(SS)) * 0.5!

            If MAINMOD.StrType(MAINMOD.DNSLN(SS)) = StructureType.StormApp_Cir Then
                H = MHCenterD - MHRadD
                K = MAINMOD.INVU(MAINMOD.DNSLN(SS)) + R

                ' With no structure width, the wall-side end ellipse is drawn thin and dotted, so
                ' it does not read as a structure wall.
                If MHRadD = 0 Then
                    Pic.DrawWidth = 1
                    Pic.DrawStyle = 2
                End If
                Pic.PSet(H, K - R)


                If MAINMOD.LTYPE(MAINMOD.DNSLN(SS)) <> LineType.StormApp_Box Then
                    ' The ellipse has a horizontal semi-axis of 0.3R and a vertical semi-axis of
                    ' R, plotted at 11 points 0.2R apart. For R = 1 the half width is 0.3 at the
                    ' centre and 0 at the ends. The positive root draws the right half.
                    For YC = -R To R + 0.01 Step R * 2 * 0.1!
                        XC = (1 * (R * AspectRatio) ^ 2 - (YC) ^ 2 * ((R * AspectRatio) ^ 2 / R ^ 2))
                        XC = Math.Abs(XC)
                        XC = XC ^ 0.5

                        XXC = H + XC
                        YYC = YC + K
                        Pic.Line(XXC, YYC, -1)
                    Next YC
                Else

                    ' Box-type lines are closed with a straight vertical edge instead of an
                    ' ellipse.
                    Pic.Line(H, K + R, -1)

                End If

            End If

            Pic.DrawWidth = 2
            Pic.FillStyle = 0
            Pic.ForeColor = QBColor(8)

            ' The stub's bottom and top lines drop by SLINV × PipeLenD as they go left. For SLINV
            ' 0.01 and a stub of 5, the far end sits 0.05 lower.
            Pic.Line(MHCenterD - MHRadD, MAINMOD.INVU(MAINMOD.DNSLN(SS)), MHCenterD - MHRadD - PipeLenD, MAINMOD.INVU(MAINMOD.DNSLN(SS)) - MAINMOD.SLINV(MAINMOD.DNSLN(SS)) * PipeLenD, -1, False, False)
            Pic.Line(MHCenterD - MHRadD, MAINMOD.INVU(MAINMOD.DNSLN(SS)) + MAINMOD.PRISE(MAINMOD.DNSLN(SS)), MHCenterD - MHRadD - PipeLenD, MAINMOD.INVU(MAINMOD.DNSLN(SS)) - MAINMOD.SLINV(MAINMOD.DNSLN(SS)) * PipeLenD + MAINMOD.PRISE(MAINMOD.DNSLN(SS)), -1, False, False)

            H = (MHCenterD - MHRadD - PipeLenD)
            K = MAINMOD.INVU(MAINMOD.DNSLN(SS)) + R - MAINMOD.SLINV(MAINMOD.DNSLN(SS)) * PipeLenD

            Pic.DrawWidth = 1
            Pic.PSet(H, K - R)
            Pic.DrawWidth = 2
            ' At the far end of the stub a full ellipse is traced: up the right half, then back
            ' down the left half using the negative root.
            If MAINMOD.LTYPE(MAINMOD.DNSLN(SS)) <> LineType.StormApp_Box Then
                For YC = -R To R + 0.01 Step R * 2 * 0.1!
                    XC = (1 * (R * AspectRatio) ^ 2 - (YC) ^ 2 * ((R * AspectRatio) ^ 2 / R ^ 2))
                    XC = Math.Abs(XC)
                    XC = XC ^ 0.5

                    XXC = H + XC
                    YYC = YC + K
                    Pic.Line(XXC, YYC, -1)
                Next YC
                For YC = R To -R - 0.01 Step -R * 2 * 0.1!

                    XC = (1 * (R * AspectRatio) ^ 2 - (YC) ^ 2 * ((R * AspectRatio) ^ 2 / R ^ 2))
                    XC = Math.Abs(XC)
                    XC = XC ^ 0.5 * -1

                    XXC = H + XC
                    YYC = YC + K
                    Pic.Line(XXC, YYC, -1)
                Next YC
            Else
                Pic.Line(H, K + R, -1)
            End If
            'GE Line............................
            If NatGrd Then
                Pic.ForeColor = QBColor(2)

                Pic.DrawWidth = 2
                Pic.DrawStyle = 0
                H = MHCenterD - MHRadD - PipeLenD
                ' Ground at the stub's far end is found by linear interpolation along the
                ' downstream line. That value falls short of GE by the GE-to-GED change times
                ' PipeLenD / RLC.
                K = MAINMOD.GE(MAINMOD.DNSLN(SS)) - (MAINMOD.GE(MAINMOD.DNSLN(SS)) - MAINMOD.GED(MAINMOD.DNSLN(SS))) / MAINMOD.RLC(MAINMOD.DNSLN(SS)) * PipeLenD
                Pic.Line(H, K, H + PipeLenD, MAINMOD.GE(MAINMOD.DNSLN(SS)), -1, False, False)

            End If
            If MAINMOD.CurrentCalc Then
                Pic.ForeColor = QBColor(12)

                Pic.DrawWidth = 2
                Pic.DrawStyle = 0
                H = MHCenterD - MHRadD - PipeLenD
                ' The HGL chain runs: the interpolated stub value; HGUP at the wall; HGJ across
                ' the middle half of the structure (from half a radius left of centre to half a
                ' radius right); then HGDN(SS) at the right wall. For centre 10 and radius 2, HGJ
                ' spans 9 to 11.
                K = MAINMOD.HGUP(MAINMOD.DNSLN(SS)) - (MAINMOD.HGUP(MAINMOD.DNSLN(SS)) - MAINMOD.HGDN(MAINMOD.DNSLN(SS))) / MAINMOD.RLC(MAINMOD.DNSLN(SS)) * PipeLenD

                Pic.DrawWidth = 1
                Pic.PSet(H, K)

                H = H + PipeLenD
                K = MAINMOD.HGUP(MAINMOD.DNSLN(SS))
                Pic.DrawWidth = 2
                Pic.Line(H, K, -1)
                H = H + MHRadD * 0.5!
                K = MAINMOD.HGJ(MAINMOD.DNSLN(SS))
                Pic.Line(H, K, -1)
                H = H + MHRadD
                Pic.Line(H, K, -1)

                H = MHCenterD + MHRadD
                K = MAINMOD.HGDN(SS)
                Pic.Line(H, K, -1)

                'EGL Line............................
                If EGLBUT.Checked Then
                    Pic.ForeColor = QBColor(0)

                    Pic.DrawWidth = 1
                    Pic.DrawStyle = 1
                    H = MHCenterD - MHRadD - PipeLenD
                    K = MAINMOD.EGU(MAINMOD.DNSLN(SS)) - (MAINMOD.EGU(MAINMOD.DNSLN(SS)) - MAINMOD.EGD(MAINMOD.DNSLN(SS))) / MAINMOD.RLC(MAINMOD.DNSLN(SS)) * PipeLenD
                    Pic.PSet(H, K)

                    H = H + PipeLenD
                    K = MAINMOD.EGU(MAINMOD.DNSLN(SS))
                    Pic.Line(H, K, -1)
                    H = H + MHRadD * 0.5!
                    K = MAINMOD.EGJ(MAINMOD.DNSLN(SS))
                    Pic.Line(H, K, -1)
                    H = H + MHRadD
                    Pic.Line(H, K, -1)

                    H = MHCenterD + MHRadD
                    K = MAINMOD.EGD(SS)
                    Pic.Line(H, K, -1)
                    Pic.DrawStyle = 0
                End If
            End If

            ' An empty INLID is replaced by the inlet type text. The leader rises 0.21 band above
            ' GEDN, climbs 0.61 band, turns right by 0.35 SCX, and the label is printed from
            ' there.
            LineString = MAINMOD.INLID(MAINMOD.DNSLN(SS))
            If LineString = "" Then LineString = Module1.GetInletType(MAINMOD.DNSLN(SS))

            Pic.ForeColor = QBColor(8)
            Pic.DrawWidth = 1
            Pic.DrawStyle = 0
            H = MHCenterD
            K = GEDN + 0.21 * YSCALE
            Pic.Line(H, K, H, K + 0.61 * YSCALE, -1, False, False)
            Pic.Line(H + 0.35 * SCX, K + 0.61 * YSCALE, -1)
            Pic.CurrentY = K + 0.61 * YSCALE + 0.5! * Math.Abs(Pic.TextHeight(LineString))
            Pic.Print(My.Resources.StormApp_SingleBlank & LineString)

            LineString = String.Format(My.Resources.StormApp_Line__0_, MAINMOD.DNSLN(SS).ToString("0"))

            Pic.ForeColor = QBColor(8)
            Pic.DrawWidth = 1
            Pic.DrawStyle = 0
            H = MHCenterD - MHRadD - PipeLenD
            ' The downstream line's number is hung below its stub end, with a leader that drops
            ' 0.41 band from just under INVU.
            K = MAINMOD.INVU(MAINMOD.DNSLN(SS)) - 0.1! * YSCALE



            Pic.Line(H, K, H, K - 0.41 * YSCALE, -1, False, False)
            Pic.Line(H + 0.35 * SCX, K - 0.41 * YSCALE, -1)
            Pic.CurrentY = K - 0.41 * YSCALE + 0.5! * Math.Abs(Pic.TextHeight(LineString))



            Pic.Print(My.Resources.StormApp_SingleBlank & LineString)

        End If

        Pic.DrawStyle = 0
        Pic.ForeColor = RGB(49, 106, 197)
        Pic.DrawWidth = 2
        R = MAINMOD.PRISE(SS) * 0.5!

        ' The current pipe's left end ellipse is drawn only if the downstream structure is
        ' circular or there is no downstream line. Only the left half is drawn, except when there
        ' is no downstream line, in which case the right half is added to close it.
        If MAINMOD.StrType(MAINMOD.DNSLN(SS)) = StructureType.StormApp_Cir Or MAINMOD.DNSLN(SS) = 0 Then
            H = MHCenterD + MHRadD 'Center of pipe
            K = MAINMOD.INVD(SS) + R 'Invert center of circle

            Pic.DrawWidth = 1
            Pic.PSet(H, K - R)

            Pic.DrawWidth = 2

            If MAINMOD.LTYPE(SS) <> LineType.StormApp_Box Then
                For YC = -R To R + 0.01 Step R * 2 * 0.1!
                    XC = (1 * (R * AspectRatio) ^ 2 - (YC) ^ 2 * ((R * AspectRatio) ^ 2 / R ^ 2))
                    XC = Math.Abs(XC)
                    XC = XC ^ 0.5 * -1

                    XXC = H + XC
                    YYC = YC + K

                    Pic.Line(XXC, YYC, -1)
                Next YC
                If MAINMOD.DNSLN(SS) = 0 Then
                    Pic.DrawWidth = 1

                    Pic.PSet(H, K - R)
                    Pic.DrawWidth = 2
                    For YC = -R To R + 0.01 Step R * 2 * 0.1!

                        XC = (1 * (R * AspectRatio) ^ 2 - (YC) ^ 2 * ((R * AspectRatio) ^ 2 / R ^ 2))
                        XC = Math.Abs(XC)
                        XC = XC ^ 0.5

                        XXC = H + XC
                        YYC = YC + K

                        Pic.Line(XXC, YYC, -1)
                    Next YC
                End If

            Else

                Pic.Line(H, K + R, -1)

            End If
        End If

        Pic.DrawWidth = 2

        Pic.FillStyle = 0
        ' The bottom line runs from INVD at the downstream wall to INVU at the upstream wall. The
        ' top line is the same line raised by PRISE(SS).
        Pic.Line(MHCenterD + MHRadD, MAINMOD.INVD(SS), MHCenterD + MHRadD + PipeLen, MAINMOD.INVU(SS), -1, False, False)
        Pic.Line(MHCenterD + MHRadD, MAINMOD.INVD(SS) + MAINMOD.PRISE(SS), MHCenterD + MHRadD + PipeLen, MAINMOD.INVU(SS) + MAINMOD.PRISE(SS), -1, False, False)

        If MAINMOD.StrType(SS) = StructureType.StormApp_Cir Then


            H = MHCenterD + MHRadD + PipeLen 'Center of pipe
            K = MAINMOD.INVU(SS) + R 'Invert center of circle

            Pic.DrawWidth = 1
            Pic.PSet(H, K - R)

            Pic.DrawWidth = 2

            If MAINMOD.LTYPE(SS) <> LineType.StormApp_Box Then
                ' At a circular upstream structure, the right half of the end ellipse is skipped
                ' for inlet type 5, whose own outline is drawn below.
                If MAINMOD.INLTYPE(SS) <> 5 Then
                    For YC = -R To R + 0.01 Step R * 2 * 0.1!
                        XC = (1 * (R * AspectRatio) ^ 2 - (YC) ^ 2 * ((R * AspectRatio) ^ 2 / R ^ 2))
                        XC = Math.Abs(XC)
                        XC = XC ^ 0.5

                        XXC = H + XC
                        YYC = YC + K

                        Pic.Line(XXC, YYC, -1)
                    Next YC
                End If

            Else

                Pic.Line(H, K + R, -1)

            End If
        End If

        '______________________________________________________

        Pic.DrawStyle = 0
        Pic.DrawWidth = 2
        Pic.FillStyle = 0
        ' The upstream structure is drawn by inlet type. Type 5 is a closed outline built from 0.5
        ' × SIFeet and PRISE offsets, starting and ending at MHCenter, INVU. Type 6 is only the
        ' left half of the pipe-end ellipse. Every other type is drawn as a manhole.
        Select Case MAINMOD.INLTYPE(SS)
            Case 5
                Pic.Line(MHCenter, MAINMOD.INVU(SS), MHCenter, GEUP, -1, False, False)

                Pic.Line(MHCenter + (0.5!) * MAINMOD.SIFeet, GEUP, -1)
                Pic.Line(MHCenter + (0.5!) * MAINMOD.SIFeet, MAINMOD.INVU(SS) + MAINMOD.PRISE(SS), -1)

                Pic.Line(MHCenter + (0.5!) * MAINMOD.SIFeet + MAINMOD.PRISE(SS), MAINMOD.INVU(SS) + (0.5!) * MAINMOD.SIFeet, -1)

                Pic.Line(MHCenter + (0.5!) * MAINMOD.SIFeet + MAINMOD.PRISE(SS), MAINMOD.INVU(SS), -1)

                Pic.Line(MHCenter, MAINMOD.INVU(SS), -1)


            Case 6
                Pic.DrawWidth = 1
                H = (MHCenterD + MHRadD + PipeLen)
                K = MAINMOD.INVU(SS) + R
                Pic.PSet(H, K - R)
                Pic.DrawWidth = 2

                If MAINMOD.LTYPE(SS) <> LineType.StormApp_Box Then
                    For YC = -R To R + 0.01 Step R * 2 * 0.1!
                        XC = (1 * (R * AspectRatio) ^ 2 - (YC) ^ 2 * ((R * AspectRatio) ^ 2 / R ^ 2))
                        XC = Math.Abs(XC)
                        XC = XC ^ 0.5 * -1

                        XXC = H + XC
                        YYC = YC + K

                        Pic.Line(XXC, YYC, -1)
                    Next YC
                    Pic.DrawStyle = 0

                Else

                    Pic.Line(H, K + R, -1)

                End If
            Case Else
                ' The manhole height is GEUP - INVU, never less than PRISE. Its base drops to the
                ' next line's INVD when that line enters lower.
                MHBaseHt = (GEUP - MAINMOD.INVU(SS))
                If MHBaseHt < MAINMOD.PRISE(SS) Then MHBaseHt = MAINMOD.PRISE(SS)

                If SSU > 0 Then
                    If MAINMOD.INVU(SS) < MAINMOD.INVD(SSU) Then
                        MHBaseBt = MAINMOD.INVU(SS)
                    Else
                        MHBaseBt = MAINMOD.INVD(SSU)
                    End If
                Else
                    MHBaseBt = MAINMOD.INVU(SS)
                End If


                Pic.FillStyle = 1

                If MAINMOD.StrType(SS) = StructureType.StormApp_Cir Then

                    Pic.Circle(MHCenter, MHBaseBt, MHRad, 0, 3.141, 6.283, 0.4)

                    Pic.Circle(MHCenter, GEUP, MHRad, 0, 0, 0, 0.2)
                    ' With an upstream line, both walls leave gaps for the pipes. Without one, the
                    ' right wall is drawn solid and the left wall starts at the pipe top.
                    If SSU > 0 Then
                        Pic.Line(MHCenter - MHRad, MHBaseBt, MHCenter - MHRad, MAINMOD.INVU(SS), -1, False, False)
                        Pic.Line(MHCenter - MHRad, MAINMOD.INVU(SS) + MAINMOD.PRISE(SS), MHCenter - MHRad, GEUP, -1, False, False)

                        Pic.Line(MHCenter + MHRad, MHBaseBt, MHCenter + MHRad, MAINMOD.INVD(SSU), -1, False, False)
                        Pic.Line(MHCenter + MHRad, MAINMOD.INVD(SSU) + MAINMOD.PRISE(SSU), MHCenter + MHRad, GEUP, -1, False, False) 'GE To Invert+Prise Slot
                    Else
                        Pic.Line(MHCenter - MHRad, MAINMOD.INVU(SS) + MAINMOD.PRISE(SS), MHCenter - MHRad, MAINMOD.INVU(SS) + MHBaseHt, -1, False, False)

                        Pic.Line(MHCenter + MHRad, MAINMOD.INVU(SS), MHCenter + MHRad, MAINMOD.INVU(SS) + MHBaseHt, -1, False, False) 'GE To Invert Slot
                    End If
                Else

                    Pic.Line(MHCenter - MHRad, MHBaseBt, MHCenter + MHRad, GEUP, -1, True, False)
                    H = (MHCenter - MHRad)
                    K = GEUP
                    Pic.DrawWidth = 1
                    Pic.PSet(H, K)
                    Pic.DrawWidth = 2

                    H = H + 0.2 * MHRad
                    K = K + 0.2 * MHRad
                    Pic.Line(H, K, -1)
                    H = MHCenter + MHRad - 0.2 * MHRad
                    Pic.Line(H, K, -1)
                    H = (MHCenter + MHRad)
                    K = GEUP
                    Pic.Line(H, K, -1)
                End If

        End Select

        Pic.ForeColor = QBColor(0)
        Pic.FontSize = 10

        Y1 = MAINMOD.INVD(SS)
        Y2 = MAINMOD.INVU(SS) + MAINMOD.PRISE(SS)
        X1 = MHCenter + MHRad
        X2 = MHCenter + MHRad + PipeLen

        If PipeLen > 0 Then
            ' The slope is measured in pixels, not elevation units, so the label tilts the way the
            ' pipe looks on screen. With a run of 400 px and a rise of 60 px the angle is
            ' atan(0.15) ≈ 8.5°.
            PipeAngle = Pic.ScaleX(CSng(X2 - X1), VB6Constants.vbUser, VB6Constants.vbPixels)
            PipeAngle = Math.Abs(Pic.ScaleY(CSng(Y2 - MAINMOD.PRISE(SS) - Y1), VB6Constants.vbUser, VB6Constants.vbPixels)) / PipeAngle
            If Y2 - MAINMOD.PRISE(SS) - Y1 < 0 Then PipeAngle = PipeAngle * -1
            PipeAngle = Math.Atan(PipeAngle)
            PipeAngle = PipeAngle * 57.29578
        Else
            PipeAngle = 0
        End If

        ' Tilts under 5° are flattened to zero, so nearly level pipes get horizontal text. For
        ' example, a rise of 20 px over 400 px gives 2.9°.
        If Math.Abs(PipeAngle) < 5 Then PipeAngle = 0

        ' The size text is PRISE in InchPerFt units for circular lines, and rise by span with the
        ' type for others. The barrel count is added only when Nb exceeds 1.
        Select Case MAINMOD.GoMetric
            Case False
                If MAINMOD.LTYPE(SS) = LineType.StormApp_Cir Then
                    LineString = (MAINMOD.PRISE(SS) * MAINMOD.InchPerFt).ToString("0") & """"
                Else
                    LineString = String.Format(My.Resources.StormApp__0____x__1_____2_, (MAINMOD.PRISE(SS) * MAINMOD.InchPerFt).ToString("0"), (MAINMOD.PSPAN(SS) * MAINMOD.InchPerFt).ToString("0"), EnumFuncs.EnumToString(GetType(LineType), MAINMOD.LTYPE(SS), False))
                End If
            Case eu
                If MAINMOD.LTYPE(SS) = LineType.StormApp_Cir Then
                    LineString = (MAINMOD.PRISE(SS) * MAINMOD.InchPerFt).ToString("0") & EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(MAINMOD.UnitIn)
                Else
                    LineString = String.Format(My.Resources.StormApp__0__x__1__2___3_, (MAINMOD.PRISE(SS) * MAINMOD.InchPerFt).ToString("0"), (MAINMOD.PSPAN(SS) * MAINMOD.InchPerFt).ToString("0"), EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(MAINMOD.UnitIn), EnumFuncs.EnumToString(GetType(LineType), MAINMOD.LTYPE(SS), True))
                End If
        End Select

        If MAINMOD.Nb(SS) > 1 Then LineString = LineString & String.Format(My.Resources.interact____0_b_, MAINMOD.Nb(SS).ToString("0"))

        ' SLINV is shown as a percentage with two decimals, so 0.005 reads 0.50%.
        LineString = LineString & " @ " & (MAINMOD.SLINV(SS) * 100).ToString("0.00") & "%"

        H = MAINMOD.RLC(SS)
        K = Math.Abs(Pic.TextWidth(LineString))
        ' The length is added to the label only if the pipe is longer than 1.8 times the text
        ' width. If it is not, the font drops to 8 point and the test is repeated.
        If H > K * 1.8 Then
            LineString = MAINMOD.RLC(SS).ToString(MAINMOD.LineFormat) & UnitString & My.Resources.StormApp_BlankLinkBlank & LineString
            H = Pic.TextWidth(LineString)
        Else
            Pic.FontSize = 8
            H = MAINMOD.RLC(SS)
            K = Math.Abs(Pic.TextWidth(LineString))
            If H > K * 1.8 Then
                LineString = MAINMOD.RLC(SS).ToString(MAINMOD.LineFormat) & UnitString & My.Resources.StormApp_BlankLinkBlank & LineString
            End If
        End If

        ' MHCenter - MHRad - PipeLen × 0.5 is the pipe midpoint. The label is centred there, at
        ' mid elevation, lowered by half its height, and lowered further in proportion to the
        ' slope when the text is tilted.
        H = MHCenter - MHRad - PipeLen * 0.5! - 0.5! * Pic.TextWidth(LineString)
        K = MAINMOD.INVD(SS) + 0.5! * (MAINMOD.INVU(SS) - MAINMOD.INVD(SS))
        K = K - 0.5! * Math.Abs(Pic.TextHeight(LineString))
        If Math.Abs(PipeAngle) > 0 Then
            K = K - 0.5! * Pic.TextWidth(LineString) * Math.Atan(MAINMOD.SLINV(SS))
        End If

        ' H and K are computed in plot units. ConvertToPixels runs before they are rounded to
        ' integers for the angled text call.
        ConvertToPixels()
        Pic.PrintTextAtAnAngle(CInt(PipeAngle), CInt(H), CInt(K), LineString)

        Pic.FontSize = 8
        LineString = MAINMOD.INLID(SS)
        If LineString = "" Then LineString = Module1.GetInletType(SS)

        Pic.ForeColor = QBColor(0)
        Pic.DrawWidth = 1
        Pic.DrawStyle = 0
        H = MHCenter
        K = GEUP + 0.21 * YSCALE
        Pic.Line(H, K, H, K + 0.61 * YSCALE, -1, False, False)
        ' If the upstream inlet label would run past the last grid line, the leader turns left
        ' instead, and the print position is moved back by the text width.
        If H + 0.35 * SCX + Pic.TextWidth(LineString) >= LIMIT * SCX Then
            Pic.Line(H - 0.35 * SCX, K + 0.61 * YSCALE, -1)
            Pic.CurrentX = Pic.CurrentX - 1 - Pic.TextWidth(LineString)
        Else
            Pic.Line(H + 0.35 * SCX, K + 0.61 * YSCALE, -1)
        End If
        Pic.CurrentY = K + 0.61 * YSCALE + 0.5! * Math.Abs(Pic.TextHeight(LineString))
        Pic.Print(My.Resources.StormApp_SingleBlank & LineString)

        '________________________________________

        Pic.ForeColor = QBColor(2)
        Pic.DrawWidth = 2
        Pic.DrawStyle = 0
        ' H is the downstream wall of the current pipe. The solid ground line runs from GEDN there
        ' to GEUP at the upstream wall.
        H = MHCenter - MHRad - PipeLen
        K = GEDN
        Pic.Line(H, K, H + PipeLen, GEUP, -1, False, False)

        If NatGrd Then
            Pic.ForeColor = QBColor(2)
            Pic.DrawWidth = 1
            Pic.DrawStyle = 2
            ' The dotted line sits MCV below ground. At the far downstream end, with MCVZeroOut
            ' set, it starts at GEDN instead.
            If (MAINMOD.MCVZeroOut And MAINMOD.DNSLN(SS) = 0) Then
                K = (GEDN)
            Else
                K = (GEDN - MAINMOD.MCV)
            End If

            Pic.Line(H, K, H + PipeLen, GEUP - MAINMOD.MCV, -1, False, False)
        End If

        'Jump.................3-31-93...........................
        Pic.ForeColor = QBColor(12)
        Pic.DrawWidth = 2
        Pic.DrawStyle = 0
        H = (MHCenter - MHRad - PipeLen)
        K = MAINMOD.HGDN(SS)
        Pic.DrawWidth = 1
        Pic.PSet(H, K)
        H = H + PipeLen

        ' With a jump, the HGL steps from HGDN to HGJ2 at JmpLoc along the pipe, then to HGJ1
        ' JmpLen further on, then to HGUP at the upstream wall. Without a jump it runs straight
        ' from HGDN to HGUP.
        If MAINMOD.Jump(SS) Then
            cx = H - PipeLen + MAINMOD.JmpLoc(SS)
            K = (MAINMOD.HGJ2(SS))
            Pic.DrawWidth = 2
            Pic.Line(CSng(cx), K, -1)
            K = (MAINMOD.HGJ1(SS))
            cx = cx + MAINMOD.JmpLen(SS)

            Pic.Line(CSng(cx), K, -1)
            K = (MAINMOD.HGUP(SS))
            Pic.Line(H, K, -1)
        Else

            K = (MAINMOD.HGUP(SS))
            Pic.DrawWidth = 2
            Pic.Line(H, K, -1)

        End If

        ' Past the upstream wall, HGJ is held across a segment half a radius in and one radius
        ' long, or half a PRISE in and one PRISE long for inlet type 5.
        If MAINMOD.INLTYPE(SS) = 5 Then
            H = H + MAINMOD.PRISE(SS) * 0.5!
        Else
            H = H + MHRad * 0.5!
        End If
        K = (MAINMOD.HGJ(SS))
        Pic.Line(H, K, -1)

        If MAINMOD.INLTYPE(SS) = 5 Then
            H = H + MAINMOD.PRISE(SS)
        Else
            H = H + MHRad
        End If
        Pic.Line(H, K, -1)

        'EGL Line............................
        If EGLBUT.Checked = True Then
            Pic.ForeColor = QBColor(0)
            Pic.DrawWidth = 1
            Pic.DrawStyle = 1
            H = MHCenter - MHRad - PipeLen
            K = MAINMOD.EGD(SS)

            Pic.DrawWidth = 1
            Pic.PSet(H, K)
            H = H + PipeLen

            'Jump
            If MAINMOD.Jump(SS) Then
                cx = H - PipeLen + MAINMOD.JmpLoc(SS)
                ' Across the jump the EGL uses HGJ2 + HVJ2 and HGJ1 + HVJ1, matching the HGL jump
                ' points.
                K = (MAINMOD.HGJ2(SS) + MAINMOD.HVJ2(SS))
                Pic.Line(CSng(cx), K, -1)
                K = (MAINMOD.HGJ1(SS) + MAINMOD.HVJ1(SS))
                cx = cx + MAINMOD.JmpLen(SS)

                Pic.Line(CSng(cx), K, -1)

                K = (MAINMOD.EGU(SS))
                Pic.Line(H, K, -1)
            Else

                K = (MAINMOD.EGU(SS))

                Pic.Line(H, K, -1)
            End If

            If MAINMOD.INLTYPE(SS) = 5 Then
                H = H + MAINMOD.PRISE(SS) * 0.5!
            Else
                H = H + MHRad * 0.5!
            End If
            K = (MAINMOD.EGJ(SS))

            Pic.Line(H, K, -1)
            ' For inlet type 6 the EGJ level is drawn only up to its first point, not carried
            ' across the structure.
            If MAINMOD.INLTYPE(SS) <> 6 Then
                If MAINMOD.INLTYPE(SS) = 5 Then
                    H = H + MAINMOD.PRISE(SS)
                Else
                    H = H + MHRad
                End If
                Pic.Line(H, K, -1)
            End If
            Pic.DrawStyle = 0
        End If

        'Next line.............................................7-19-95
        If LineIndex < MAINMOD.LOP Then
            ' The next line's stub is drawn only when the next LINUM entry drains into SS. It
            ' leaves the upstream wall and rises by SLINV(SSU) × PipeLenU.
            If MAINMOD.DNSLN(LINUM(LineIndex + 1)) = SS Then
                SSU = LINUM(LineIndex + 1)

                Pic.ForeColor = QBColor(8)
                Pic.DrawWidth = 2
                Pic.DrawStyle = 0

                Pic.ForeColor = QBColor(8)


                R = MAINMOD.PRISE(SSU) * 0.5!
                If MAINMOD.StrType(SS) = StructureType.StormApp_Cir Then
                    H = MHCenter + MHRad 'Center of pipe
                    K = MAINMOD.INVD(SSU) + R 'Invert center of circle

                    If MHRad = 0 Then
                        Pic.DrawWidth = 1
                        Pic.DrawStyle = 2
                    End If
                    ' At the wall, the left half of the entering pipe's end is traced from top to
                    ' bottom. It is drawn only for a circular upstream structure, and dotted when
                    ' that structure has no width.
                    Pic.PSet(H, K + R)
                    If MAINMOD.LTYPE(SSU) <> LineType.StormApp_Box Then
                        For YC = R To -R - 0.01 Step -R * 2 * 0.1!
                            XC = (1 * (R * AspectRatio) ^ 2 - (YC) ^ 2 * ((R * AspectRatio) ^ 2 / R ^ 2))
                            XC = Math.Abs(XC)
                            XC = XC ^ 0.5 * -1

                            XXC = H + XC
                            YYC = YC + K
                            Pic.Line(XXC, YYC, -1)
                        Next YC
                    Else

                        Pic.Line(H, K - R, -1)

                    End If
                End If

                Pic.DrawWidth = 2

                Pic.FillStyle = 0
                Pic.ForeColor = QBColor(8)
                Pic.Line(MHCenter + MHRad, MAINMOD.INVD(SSU), MHCenter + MHRad + PipeLenU, MAINMOD.INVD(SSU) + MAINMOD.SLINV(SSU) * PipeLenU, -1, False, False)
                Pic.Line(MHCenter + MHRad, MAINMOD.INVD(SSU) + MAINMOD.PRISE(SSU), MHCenter + MHRad + PipeLenU, MAINMOD.INVD(SSU) + MAINMOD.SLINV(SSU) * PipeLenU + MAINMOD.PRISE(SSU), -1, False, False)
                H = (MHCenter + MHRad + PipeLenU)
                K = MAINMOD.INVD(SSU) + R + MAINMOD.SLINV(SSU) * PipeLenU

                Pic.DrawWidth = 1
                Pic.PSet(H, K - R)
                Pic.DrawWidth = 2

                If MAINMOD.LTYPE(SSU) <> LineType.StormApp_Box Then
                    For YC = -R To R + 0.01 Step R * 2 * 0.1!
                        XC = (1 * (R * AspectRatio) ^ 2 - (YC) ^ 2 * ((R * AspectRatio) ^ 2 / R ^ 2))
                        XC = Math.Abs(XC)
                        XC = XC ^ 0.5

                        XXC = H + XC
                        YYC = YC + K

                        Pic.Line(XXC, YYC, -1)
                    Next YC
                    For YC = R To -R - 0.01 Step -R * 2 * 0.1!
                        XC = (1 * (R * AspectRatio) ^ 2 - (YC) ^ 2 * ((R * AspectRatio) ^ 2 / R ^ 2))
                        XC = Math.Abs(XC)
                        XC = XC ^ 0.5 * -1

                        XXC = H + XC
                        YYC = YC + K

                        Pic.Line(XXC, YYC, -1)
                    Next YC
                Else

                    Pic.Line(H, K + R, -1)

                End If

                LineString = String.Format(My.Resources.StormApp_Line__0_, SSU.ToString("0")) '3-26-97
                Pic.ForeColor = QBColor(8)
                Pic.DrawWidth = 1
                Pic.DrawStyle = 0
                H = MHCenter + MHRad + PipeLenU
                K = MAINMOD.INVD(SSU) - (0.1!) * YSCALE

                Pic.Line(H, K, H, K - 0.41 * YSCALE, -1, False, False)
                Pic.Line(H + 0.35 * SCX, K - 0.41 * YSCALE, -1)
                Pic.CurrentY = K - 0.41 * YSCALE + 0.5! * Math.Abs(Pic.TextHeight(LineString))

                Pic.Print(My.Resources.StormApp_SingleBlank & LineString)

                If NatGrd Then
                    Pic.ForeColor = QBColor(2)
                    Pic.DrawWidth = 1
                    Pic.DrawStyle = 0
                    H = (MHCenter + MHRad)
                    K = (MAINMOD.GED(SSU))
                    Pic.PSet(H, K)
                    ' Ground, HGL and EGL on the stub are interpolated from the downstream end of
                    ' SSU by PipeLenU / RLC(SSU). HGL and EGL start from this structure's HGJ and
                    ' EGJ, half a radius right of centre.
                    K = (MAINMOD.GED(SSU) + (MAINMOD.GE(SSU) - MAINMOD.GED(SSU)) / MAINMOD.RLC(SSU) * PipeLenU)
                    Pic.DrawWidth = 2
                    Pic.Line(H + PipeLenU, K, -1)
                End If
                Pic.ForeColor = QBColor(12)
                Pic.DrawWidth = 1
                Pic.DrawStyle = 0
                H = (MHCenter + MHRad * 0.5!)
                K = (MAINMOD.HGJ(SS))
                Pic.PSet(H, K)
                H = (MHCenter + MHRad)

                K = (MAINMOD.HGDN(SSU))
                Pic.DrawWidth = 2
                Pic.Line(H, K, -1)
                K = (MAINMOD.HGDN(SSU) + (MAINMOD.HGUP(SSU) - MAINMOD.HGDN(SSU)) / MAINMOD.RLC(SSU) * PipeLenU)

                Pic.Line(H + PipeLenU, K, -1)

                If EGLBUT.Checked Then
                    Pic.ForeColor = QBColor(0)
                    Pic.DrawWidth = 1
                    Pic.DrawStyle = 1
                    H = (MHCenter + MHRad * 0.5!)
                    K = (MAINMOD.EGJ(SS))

                    Pic.PSet(H, K)
                    H = (MHCenter + MHRad)

                    K = (MAINMOD.EGD(SSU))
                    Pic.Line(H, K, -1)
                    K = (MAINMOD.EGD(SSU) + (MAINMOD.EGU(SSU) - MAINMOD.EGD(SSU)) / MAINMOD.RLC(SSU) * PipeLenU)

                    Pic.Line(H + PipeLenU, K, -1)
                End If
                Pic.DrawStyle = 0
            End If

        End If

        ' DISPLAYLine runs only when IveBeenClicked is False.
        If IveBeenClicked = False Then
            DISPLAYLine(SS)
        End If


        strText = String.Empty
        ' The status text is built from notes in order: the assumed downstream depth or the
        ' starting HGL, critical depth, the upstream flow regime, and inlet or outlet control.
        ' Depth comparisons use a tolerance of 0.001 × SIFeet.
        If Note1 And MAINMOD.DNSLN(SS) > 0 Then
            strText = String.Format(My.Resources.interact__0__depth_assumed_downstream__, EnumFuncs.EnumToString(GetType(HGLOptionType), MAINMOD.HGLOption, False))

        ElseIf MAINMOD.DNSLN(SS) = 0 Then
            If MAINMOD.StartHG(SS).startHGCode = StartHGType.StormApp_Enter_elevEllipsis Then
                strText = String.Format(My.Resources.interact_Starting_HGL____0__, MAINMOD.HGDN(SS).ToString(MAINMOD.UnitFormat))
            Else
                strText = String.Format(My.Resources.interact_Starting_HGL____0__, MAINMOD.StartHG(SS).StartHGToString(True))
            End If


            If Math.Abs(MAINMOD.DEPD(SS) - MAINMOD.CD(SS)) < 0.001 * MAINMOD.SIFeet And Not MAINMOD.StartHG(SS).startHGCode = StartHGType.StormApp_Critical Then
                strText = strText & My.Resources.interact_Critical_depth_assumed__
            End If
        End If
        If MAINMOD.IsSuperCritical(SS) Then
            strText = strText & My.Resources.interact_Supercritical_flow_upstream__
        Else
            ' When DEPU matches CD and there is no jump, no regime note is added.
            If Math.Abs(MAINMOD.DEPU(SS) - MAINMOD.CD(SS)) < 0.001 * MAINMOD.SIFeet Then

                If MAINMOD.Jump(SS) Then strText = strText & My.Resources.interact_Supercritical_flow_w__jump__

            Else
                strText = strText & My.Resources.interact_Subcritical_flow_upstream__
            End If
        End If

        If MAINMOD.InletCheck Then
            If MAINMOD.InlControl(SS) = True Then
                strText = strText & My.Resources.interact_Inlet_control_
            Else
                strText = strText & My.Resources.interact_Outlet_control_
            End If
        End If

        Pic.FontSize = 8
        Pic.FontBold = False
        Pic.FontUnderline = False
        Pic.ForeColor = QBColor(0)
        Pic.CurrentX = Pic.ScaleLeft + Pic.TextWidth("w")
        ' ScaleTop plus 95% of ScaleHeight lands near the lower edge of the plot window whichever
        ' way the axis runs, so the status line sits below the profile.
        Pic.CurrentY = Pic.ScaleTop + Pic.ScaleHeight * 0.95
        Pic.Print(strText)

        Pic.DrawWidth = 1
        Pic.DrawStyle = 0
        Pic.FillStyle = 1
        Pic.ForeColor = VB6Constants.vbBlack

        ' ColIndex picks where the cross-hair marker goes. Cases 1, 2 and 4 draw one marker at the
        ' downstream pipe end here and then leave H and K at the upstream end for the shared
        ' marker below. Cases 3, 5, 6 and 7 only set the single point. With LockInvBut checked,
        ' cases 1 and 2 mark INVD or INVU plus PRISE instead of the invert.
        Select Case ColIndex
            Case 1, 2
                Chk1 = (0.015 * Pic.ScaleWidth)
                H = MHCenterD + MHRadD


                If LockInvBut.Checked Then
                    K = MAINMOD.INVD(SS) + MAINMOD.PRISE(SS)
                Else
                    K = MAINMOD.INVD(SS)
                End If
                Pic.PSet(H - Chk1, K)
                Pic.Line(H + Chk1, K, -1)
                ' The horizontal arm is 1.5% of the scale width. The vertical arm and the circle
                ' radius are that length divided by PixelsToTwipsX(Width) and multiplied by
                ' PixelsToTwipsY(Height).
                Chk1 = (Chk1 / VB6Compatability.PixelsToTwipsX(Pic.Width)) * VB6Compatability.PixelsToTwipsY(Pic.Height)
                Pic.Circle(H, K, Chk1, -1, Single.NaN, Single.NaN, 1)
                Pic.PSet(H, K + Chk1)
                Pic.Line(H, K - Chk1, -1)

                H = MHCenterD + MHRadD + PipeLen
                If LockInvBut.Checked Then
                    K = MAINMOD.INVU(SS) + MAINMOD.PRISE(SS)
                Else
                    K = MAINMOD.INVU(SS)
                End If
            Case 3
                H = MHCenterD + MHRadD
                K = MAINMOD.INVD(SS)
            Case 4
                Chk1 = (0.015 * Pic.ScaleWidth)
                H = MHCenterD + MHRadD
                K = MAINMOD.INVD(SS)
                Pic.PSet(H - Chk1, K)
                Pic.Line(H + Chk1, K, -1)
                Chk1 = (Chk1 / VB6Compatability.PixelsToTwipsX(Pic.Width)) * VB6Compatability.PixelsToTwipsY(Pic.Height)
                Pic.Circle(H, K, Chk1, -1, Single.NaN, Single.NaN, 1)
                Pic.PSet(H, K + Chk1)
                Pic.Line(H, K - Chk1, -1)

                H = MHCenter - MHRad
                K = MAINMOD.INVU(SS)
            Case 5
                H = MHCenter - MHRad

                K = MAINMOD.INVU(SS)
            Case 6
                H = MHCenterD + MHRadD
                K = MAINMOD.GED(SS)
            Case 7
                H = MHCenter - MHRad
                K = MAINMOD.GE(SS)
        End Select

        ' This shared marker is drawn at whatever H and K were left by the ColIndex choice. The
        ' pen settings are then restored so later drawing starts from a known state.
        Chk1 = (0.015 * Pic.ScaleWidth)
        Pic.PSet(H - Chk1, K)
        Pic.Line(H + Chk1, K, -1)
        Chk1 = (Chk1 / VB6Compatability.PixelsToTwipsX(Pic.Width)) * VB6Compatability.PixelsToTwipsY(Pic.Height)
        Pic.PSet(H, K + Chk1)
        Pic.Line(H, K - Chk1, -1)
        Pic.Circle(H, K, Chk1, -1, Single.NaN, Single.NaN, 1)

        Pic.DrawWidth = 1
        Pic.DrawStyle = 0
        Pic.FillStyle = 0
        Pic.ForeColor = VB6Constants.vbBlack
    End Sub

End Class
