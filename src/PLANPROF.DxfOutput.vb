Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports C1.Win.C1FlexGrid
Partial Friend Class PLANPROF
    Inherits System.Windows.Forms.Form
    '
    Private Sub DXFOUT()
        'DXF OUTPUT SUBROUTINE
        Dim ThtR As Single
        ' Drawing-unit extents of the grid: XleftR is the left margin, YoffR the bottom margin,
        ' and XmaxR and YmaxR the rounded-up plot width and total height. They are Short, so each
        ' value is truncated to a whole unit.
        Dim XmaxR, YmaxR, XleftR, YoffR As Short
        ' Ratio of horizontal scale to vertical scale. Elevation differences are multiplied by it
        ' to get vertical exaggeration in drawing units.
        Dim UnitRhXS As Single
        ' Vertical scale value, used as the elevation step between major horizontal grid lines.
        Dim UnitRhY As Single
        ' YmaxScalePF counts vertical grid intervals and XmaxPF counts horizontal ones. Both are
        ' rounded up so the grid covers every point that is drawn.
        Dim YmaxScalePF, XmaxPF As Short
        Dim StaGrd As String
        Dim TextScaleX, TextScaleY As Single
        ' Base multiplier for grid text height (THT). Label text instead uses 7 * ThtR (THTL).
        Dim THTScaleX As Single = 12
        '
        Dim LL As Boolean = True
        '
        ThtR = HHVal(ProfExp.HSCALE.Text) * 0.01
        '
        XleftR = CShort(ThtR * 125)
        ' With HSCALE = 40, ThtR = 0.4, so XleftR = 50 and YoffR = 40 drawing units. The station
        ' step of the grid is 100 * ThtR = 40, which equals the horizontal scale value.
        YoffR = CShort(ThtR * 100)
        ' Counts whole station steps in XMAX. For XMAX = 250 and a step of 40, Int(6.25) = 6.
        XmaxPF = CShort(Int(XMAX / (ThtR * 100)))
        '
        If (XmaxPF * ThtR * 100) < XMAX Then XmaxPF += 1
        ' The step count is bumped when it falls short: 6 * 40 = 240 < 250 gives XmaxPF = 7, and
        ' then XmaxR = 280.
        XmaxR = CShort(XmaxPF * ThtR * 100)
        '
        UnitRhXS = (HHVal(ProfExp.HSCALE.Text) / HHVal(ProfExp.VSCALE.Text))
        ' For HSCALE 40 and VSCALE 4, UnitRhXS = 10, so one elevation unit is ten drawing units
        ' tall. The next statement rounds StartY down to a multiple of UnitRhY with integer
        ' division (98 \ 4 = 24, so StartY = 96), which makes grid lines fall on round elevations.
        UnitRhY = HHVal(ProfExp.VSCALE.Text)
        '
        StartY = CShort((StartY \ UnitRhY) * UnitRhY)
        '
        YmaxScalePF = CShort((HHVal(YScaleMax.Text) - StartY) \ UnitRhY)
        ' Counts vertical intervals between the snapped StartY and YScaleMax and rounds up. For
        ' YScaleMax 130: 34 \ 4 = 8, then 8 * 4 = 32 < 34 gives 9. YmaxR then becomes 40 + 9 * 4 *
        ' 10 + 40 = 440.
        If (YmaxScalePF * UnitRhY) < (HHVal(YScaleMax.Text) - StartY) Then YmaxScalePF += 1
        '
        YmaxR = CShort(YoffR + YmaxScalePF * UnitRhY * UnitRhXS + YoffR)
        '
        TextScaleX = HHVal(ProfExp.TextScaleS.Text)
        ' A zero, negative or unparsed text scale falls back to 1, so text heights never collapse
        ' to zero.
        If TextScaleX <= 0 Then TextScaleX = 1
        '
        TextScaleY = HHVal(ProfExp.TextScaleL.Text)
        ' Same fallback for the label text scale, which drives THTL and the label spacing derived
        ' from it.
        If TextScaleY <= 0 Then TextScaleY = 1
        '
        THTL = 7 * ThtR
        THTL *= TextScaleY
        '
        'CHECK FOR MH OR JB SOLIDS
        MHDepth = If(GoMetric, 0.17, 0.5)
        '
        'Get digitized x-coordinates for bottom-of-label line and correct for conflicts
        ReDim LabelX(NLINES)
        ' The clearance each rim label needs is four text heights on its right and two on its left
        ' (11.2 and 5.6 at THTL 2.8). LabelWidthUp is overwritten later, so these values hold only
        ' for the LabelX pass.
        LabelWidthUp = 4 * THTL
        LabelWidthDn = 2 * THTL
        ' The first label sits LabelWidthDn to the right of station XCORD(0), which keeps it clear
        ' of the left edge.
        LabelX(0) = XCORD(0) + LabelWidthDn
        '
        For X = 1 To NLINES - 1
            ' Checks whether there is room between the previous label and this station. If not,
            ' the label is pushed right to keep spacing.
            If LabelX(X - 1) + LabelWidthUp < XCORD(X) - LabelWidthDn Then
                ' With room on both sides, including before the next station XCORD(X + 1), the
                ' label stays on its station. This look-ahead is why the loop stops at NLINES - 1.
                If XCORD(X + 1) - LabelWidthDn > XCORD(X) + LabelWidthUp Then
                    LabelX(X) = XCORD(X)
                Else
                    ' When the next station is too close, the label moves left by LabelWidthUp,
                    ' but only if that still clears the previous label.
                    If XCORD(X) - LabelWidthUp - LabelWidthDn > LabelX(X - 1) + LabelWidthUp Then
                        LabelX(X) = XCORD(X) - LabelWidthUp
                    Else
                        ' Otherwise the label is stacked right of its predecessor. With previous
                        ' 100, Up 11.2 and Dn 5.6, it goes to 116.8.
                        LabelX(X) = LabelX(X - 1) + LabelWidthUp + LabelWidthDn
                    End If
                End If
            Else
                ' No room before the station either, so the label is spaced from the previous one.
                ' Labels therefore only ever move rightward along the chain, never back over each
                ' other.
                LabelX(X) = LabelX(X - 1) + LabelWidthUp + LabelWidthDn
            End If
            '
        Next
        '
        X = NLINES
        ' The last station has no successor to check, so only the gap to the previous label
        ' decides whether it stays on its station.
        If LabelX(X - 1) + LabelWidthUp < XCORD(X) - LabelWidthDn Then
            LabelX(X) = XCORD(X)
        Else
            LabelX(X) = LabelX(X - 1) + LabelWidthUp + LabelWidthDn
        End If
        '
        'Get digitized y-coordinates for labels and correct for conflicts
        ReDim LabelY(NLINES)
        ' Decides for each pipe whether its label fits along the pipe (LabelY = 0) or goes on a
        ' leader at elevation LabelY. The text is built exactly as in the pipe-label step below,
        ' so the two must stay in step.
        For X = 1 To NLINES
            ' Metric text appends the inch display string and an "m - " length prefix. Imperial
            ' text uses quote marks and "Lf - ".
            If GoMetric Then
                If LL = GoMetric Then
                    If LTYPE(LINUM(X)) = LineType.StormApp_Cir Then
                        ' PRISE times InchPerFt, rounded to whole units. With PRISE 1.5 and
                        ' InchPerFt 12 the size reads 18.
                        LabelText = (PRISE(LINUM(X)) * InchPerFt).ToString("0") & EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitIn)
                    Else
                        LabelText = (PRISE(LINUM(X)) * InchPerFt).ToString("0") & " x " & (PSPAN(LINUM(X)) * InchPerFt).ToString("0") & EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitIn)
                    End If
                    ' More than one barrel appends the count, for example " (2b)".
                    If Nb(LINUM(X)) > 1 Then LabelText = LabelText & " (" & Nb(LINUM(X)).ToString("0") & "b)"
                    LabelText = RLC(LINUM(X)).ToString(LineFormat) & "m - " & LabelText
                End If
            Else
                If LTYPE(LINUM(X)) = LineType.StormApp_Cir Then
                    LabelText = (PRISE(LINUM(X)) * InchPerFt).ToString("0") & ControlChars.Quote
                Else
                    LabelText = (PRISE(LINUM(X)) * InchPerFt).ToString("0") & ControlChars.Quote & " x " & (PSPAN(LINUM(X)) * InchPerFt).ToString("0") & ControlChars.Quote
                End If
                If Nb(LINUM(X)) > 1 Then LabelText = LabelText & " (" & Nb(LINUM(X)).ToString("0") & "b)"
                LabelText = RLC(LINUM(X)).ToString(LineFormat) & "Lf - " & LabelText
            End If
            ' The slope is shown as a percentage: SLINV 0.005 becomes 0.5 before UnitFormat is
            ' applied.
            LabelText = LabelText & " @ " & (SLINV(LINUM(X)) * 100).ToString(UnitFormat) & "%"
            ' Estimated text width is 0.9 of a text height per character. A 30-character label at
            ' THTL 2.8 is about 75.6 drawing units.
            LabelWidthUp = CSng(Len(LabelText) * THTL * 0.9)

            ' Pipe angle in degrees (57.29578 degrees per radian), multiplied by the exaggeration
            ' so it matches the drawn slope. Slope 0.01 with UnitRhXS 10 gives about 5.73 degrees.
            Angle = CSng(System.Math.Atan(SLINV(LINUM(X))))
            Angle = CSng(Angle * 57.29578)
            Angle *= UnitRhXS
            '
            If LabelWidthUp > (XCORD(X) - StrLen(LINUM(X)) * 0.5 - (XCORD(X - 1) + StrLen(DNSLN(LINUM(X))) * 0.5)) Or Angle >= 45 Then
                ' LabelY is an elevation, not drawing units, so text heights are divided by
                ' UnitRhXS. At THTL 2.8 and UnitRhXS 10, one text height is 0.28 elevation units.
                If INVD(LINUM(X)) > StartY + UnitRhY Then
                    ' Places the label 5 text heights below the downstream invert. For INVD 103
                    ' that is 101.6.
                    LabelY(X) = INVD(LINUM(X)) - 5 * THTL / UnitRhXS
                Else
                    ' A pipe near the bottom of the grid puts its label just above the grid floor
                    ' instead, so it never drops below StartY.
                    LabelY(X) = StartY + 2 * THTL / UnitRhXS
                End If
                ' Labels closer than one text height to the previous pipe's label would overlap.
                ' LabelY(0) is 0 after the ReDim, so the first pipe is compared with 0.
                If Not (LabelY(X - 1) + THTL / UnitRhXS <= LabelY(X) - THTL / UnitRhXS) Then
                    ' Stacks this label two text heights above the previous one.
                    LabelY(X) = LabelY(X - 1) + 2 * THTL / UnitRhXS
                    ' If stacking would lift the label to or above the invert, it resets to the
                    ' bottom position.
                    If LabelY(X) >= INVD(LINUM(X)) Then LabelY(X) = StartY + 2 * THTL / UnitRhXS
                End If
            Else
                ' Zero is the sentinel meaning "draw along the pipe". The pipe-label step tests
                ' LabelY(X) <> 0 to choose the layout.
                LabelY(X) = 0
            End If
        Next ' for X
        '
        FileOpen(1, DXFFILNPP, OpenMode.Output)
        'write header
        PrintLine(1, "  0")
        ' The file carries only an ENTITIES section. Layer, linetype and colour are given on each
        ' entity. Output mode creates or overwrites DXFFILNPP, and file number 1 must not already
        ' be open.
        PrintLine(1, "SECTION")
        PrintLine(1, "  2")
        PrintLine(1, "ENTITIES")
        '
        If ProfExp.BorderCheck.CheckState = CheckState.Checked Then
            'Vertical line left
            PrintLine(1, "  0")
            ' DXF group codes used throughout: 0 starts an entity, 8 is the layer, 10/20 and 11/21
            ' are the first and second points, 6 is the linetype and 62 the colour index.
            PrintLine(1, "LINE")
            PrintLine(1, "  8")
            PrintLine(1, "STORMBORDER")
            PrintLine(1, " 10")
            PrintLine(1, "0")
            PrintLine(1, " 20")
            PrintLine(1, "0")
            PrintLine(1, " 11")
            PrintLine(1, "0")
            PrintLine(1, " 21")
            ' The border rectangle runs from (0, 0) to (XmaxR + 2 * XleftR, YmaxR). It is 380 by
            ' 440 in the running example.
            PrintLine(1, YmaxR)
            PrintLine(1, "  6")
            PrintLine(1, "CONTINUOUS")
            PrintLine(1, " 62")
            PrintLine(1, "7")
            'Horizontal line at top
            PrintLine(1, "  0")
            PrintLine(1, "LINE")
            PrintLine(1, "  8")
            PrintLine(1, "STORMBORDER")
            PrintLine(1, " 10")
            PrintLine(1, "0")
            PrintLine(1, " 20")
            PrintLine(1, YmaxR)
            PrintLine(1, " 11")
            ' The right edge leaves an XleftR margin on both sides of the XmaxR-wide grid.
            PrintLine(1, XmaxR + 2 * XleftR)
            PrintLine(1, " 21")
            PrintLine(1, YmaxR)
            PrintLine(1, "  6")
            PrintLine(1, "CONTINUOUS")
            PrintLine(1, " 62")
            PrintLine(1, "7")
            'Vertical line right
            PrintLine(1, "  0")
            PrintLine(1, "LINE")
            PrintLine(1, "  8")
            PrintLine(1, "STORMBORDER")
            PrintLine(1, " 10")
            PrintLine(1, XmaxR + 2 * XleftR)
            PrintLine(1, " 20")
            PrintLine(1, YmaxR)
            PrintLine(1, " 11")
            PrintLine(1, XmaxR + 2 * XleftR)
            PrintLine(1, " 21")
            PrintLine(1, "0")
            PrintLine(1, "  6")
            PrintLine(1, "CONTINUOUS")
            PrintLine(1, " 62")
            PrintLine(1, "7")
            'Horizontal line at bottom
            PrintLine(1, "  0")
            PrintLine(1, "LINE")
            PrintLine(1, "  8")
            PrintLine(1, "STORMBORDER")
            PrintLine(1, " 10")
            PrintLine(1, XmaxR + 2 * XleftR)
            PrintLine(1, " 20")
            PrintLine(1, "0")
            PrintLine(1, " 11")
            PrintLine(1, "0")
            PrintLine(1, " 21")
            PrintLine(1, "0")
            PrintLine(1, "  6")
            PrintLine(1, "CONTINUOUS")
            PrintLine(1, " 62")
            PrintLine(1, "7")
        End If
        '
        THT = THTScaleX * ThtR
        ' THT is the grid text height, 12 * ThtR * TextScaleS, so 4.8 at ThtR 0.4 and scale 1.
        THT *= TextScaleX
        '
        'draw horizontal grid lines
        If LabelBut(4).Checked = False Then
            ' Number of minor lines per vertical interval, starting from twice the vertical scale.
            ' VSCALE 4 gives 8.
            InterYScale = CShort(UnitRhY * 2)
            ' Large counts are halved. VSCALE 10 gives 20, which is halved to 10.
            If InterYScale > 10 Then
                InterYScale /= 2
            End If
            ' A count still 10 or more is capped at 5, so VSCALE 10 ends with 5 minor lines per
            ' interval.
            If InterYScale >= 10 Then
                InterYScale = 5
            End If
            '
            For V = 0 To YmaxScalePF - 1
                ' IncV counts in units of whole intervals. Each inner pass adds 1/InterYScale, so
                ' with 8 subdivisions the lines fall 5 drawing units apart (40 / 8). The last one
                ' lands on the next major line.
                IncV = V
                For Y = 1 To InterYScale
                    IncV += 1 / InterYScale
                    PrintLine(1, "  0")
                    PrintLine(1, "LINE")
                    PrintLine(1, "  8")
                    PrintLine(1, "STORMGRID")
                    PrintLine(1, " 10")
                    PrintLine(1, XleftR)
                    PrintLine(1, " 20")
                    ' The same Y is used at both ends, so each grid line is horizontal across the
                    ' full grid width.
                    PrintLine(1, YoffR + IncV * UnitRhY * UnitRhXS)
                    PrintLine(1, " 11")
                    ' The grid's right edge is XmaxPF station steps from XleftR, which equals
                    ' XleftR + XmaxR before Short truncation.
                    PrintLine(1, XleftR + XmaxPF * 100 * ThtR)
                    PrintLine(1, " 21")
                    PrintLine(1, YoffR + IncV * UnitRhY * UnitRhXS)
                    PrintLine(1, "  6")
                    PrintLine(1, "CONTINUOUS")
                    PrintLine(1, " 62")
                    PrintLine(1, "9")
                Next Y
            Next V
        End If
        '
        'draw vertical grid lines and scale labels
        For V = 0 To XmaxPF
            ' With LabelBut(5) checked, only the first and last vertical lines are drawn, keeping
            ' the grid frame. Station text is written for every step either way.
            If LabelBut(5).Checked = False Or (V = 0 Or V = XmaxPF) Then
                PrintLine(1, "  0")
                PrintLine(1, "LINE")
                PrintLine(1, "  8")
                PrintLine(1, "STORMGRID")
                PrintLine(1, " 10")
                ' Vertical lines are one station step (100 * ThtR drawing units) apart and span
                ' the grid height only, not the margins.
                PrintLine(1, XleftR + V * (100 * ThtR))
                PrintLine(1, " 20")
                PrintLine(1, YoffR)
                PrintLine(1, " 11")
                PrintLine(1, XleftR + V * (100 * ThtR))
                PrintLine(1, " 21")
                PrintLine(1, YoffR + YmaxScalePF * UnitRhY * UnitRhXS)
                PrintLine(1, "  6")
                PrintLine(1, "CONTINUOUS")
                PrintLine(1, " 62")
                PrintLine(1, "7")
            End If
            'write station letters
            StaH = CShort(Fix(V * ThtR))
            ' Splits the station V * ThtR (in hundreds) into whole hundreds and two-digit
            ' remainder. With ThtR 0.4 and V = 5: 2.0 gives StaH 2 and StaF 0, so the text is
            ' "2+00".
            StaF = Fix((V * ThtR - StaH) * 100)
            StaGrd = StaH.ToString("0") & "+" & StaF.ToString("00")
            PrintLine(1, "  0")
            PrintLine(1, "TEXT")
            PrintLine(1, "  8")
            PrintLine(1, "STORMGRID")
            PrintLine(1, " 10")
            PrintLine(1, XleftR + V * (100 * ThtR))
            PrintLine(1, " 11")
            PrintLine(1, XleftR + V * (100 * ThtR))
            PrintLine(1, " 20")
            ' Station text sits two grid text heights below the grid floor.
            PrintLine(1, YoffR - 2 * THT)
            PrintLine(1, " 21")
            PrintLine(1, YoffR - 2 * THT)
            PrintLine(1, " 40")
            PrintLine(1, THT)
            PrintLine(1, "  1")
            PrintLine(1, StaGrd)
            PrintLine(1, " 50")
            PrintLine(1, "0")
            PrintLine(1, " 72")
            ' Group 72 = 1 centres the text horizontally on points 10/20 and 11/21, so each
            ' station sits under its grid line.
            PrintLine(1, "1")
        Next V
        '
        For V = 0 To YmaxScalePF
            'draw horizontal labels
            PrintLine(1, "  0")
            ' Major horizontal lines, one per interval including the top and bottom. Each extends
            ' one grid text height past both grid edges as a tick for the elevation text.
            PrintLine(1, "LINE")
            PrintLine(1, "  8")
            PrintLine(1, "STORMGRID")
            PrintLine(1, " 10")
            PrintLine(1, XleftR - THT)
            PrintLine(1, " 20")
            PrintLine(1, YoffR + V * UnitRhY * UnitRhXS)
            PrintLine(1, " 11")
            PrintLine(1, XleftR + XmaxPF * 100 * ThtR + THT)
            PrintLine(1, " 21")
            PrintLine(1, YoffR + V * UnitRhY * UnitRhXS)
            PrintLine(1, "  6")
            PrintLine(1, "CONTINUOUS")
            PrintLine(1, " 62")
            PrintLine(1, "7")

            'write profile elevation letters
            StaGrd = (V * UnitRhY + StartY).ToString(UnitFormat)

            ' Left-side elevation text, placed two text heights left of the grid.
            PrintLine(1, "  0")
            PrintLine(1, "TEXT")
            PrintLine(1, "  8")
            PrintLine(1, "STORMGRID")
            PrintLine(1, " 10")
            PrintLine(1, XleftR - 2 * THT)
            PrintLine(1, " 20")
            ' Lowered by 0.3 of a text height so the text sits roughly level with its grid line.
            PrintLine(1, YoffR + V * UnitRhY * UnitRhXS - 0.3 * THT)
            PrintLine(1, " 11")
            PrintLine(1, XleftR - 2 * THT)
            PrintLine(1, " 21")
            PrintLine(1, YoffR + V * UnitRhY * UnitRhXS - 0.3 * THT)
            PrintLine(1, " 40")
            PrintLine(1, THT)
            PrintLine(1, "  1")
            PrintLine(1, StaGrd)
            PrintLine(1, " 50")
            PrintLine(1, "0")
            PrintLine(1, " 72")
            ' Group 72 = 2 right-justifies, so the text ends at the alignment point and grows
            ' leftward away from the grid.
            PrintLine(1, "2")

            PrintLine(1, "  0")
            PrintLine(1, "TEXT")
            PrintLine(1, "  8")
            PrintLine(1, "STORMGRID")
            PrintLine(1, " 10")
            ' Matching elevation text on the right side, two text heights outside the grid.
            PrintLine(1, XleftR + XmaxPF * 100 * ThtR + 2 * THT)
            PrintLine(1, " 20")
            PrintLine(1, YoffR + V * UnitRhY * UnitRhXS - 0.3 * THT)
            PrintLine(1, " 11")
            PrintLine(1, XleftR + XmaxPF * 100 * ThtR + 2 * THT)
            PrintLine(1, " 21")
            PrintLine(1, YoffR + V * UnitRhY * UnitRhXS - 0.3 * THT)
            PrintLine(1, " 40")
            PrintLine(1, THT)
            PrintLine(1, "  1")
            PrintLine(1, StaGrd)
            PrintLine(1, " 50")
            PrintLine(1, "0")
            PrintLine(1, " 72")
            ' Group 72 = 0 left-justifies, so this copy grows rightward away from the grid.
            PrintLine(1, "0")
        Next V
        '
        'write letters text scale and plain ga. note
        THT = 7 * ThtR
        ' THT is reused at label size (7 * ThtR * TextScaleL) for the scale note that follows.
        THT *= TextScaleY
        '
        StaGrd = "SCALE: 1" & EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitIn) & " = " & (ThtR * 100).ToString("0") & " " & EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet) & " H, 1" & EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitIn) & " = " & UnitRhY.ToString("0") & EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet) & " V"

        ' The scale note reads like "SCALE: 1 in = 40 ft H, 1 in = 4 ft V", using the display
        ' strings of the unit map. It sits two text heights above the grid top.
        PrintLine(1, "  0")
        PrintLine(1, "TEXT")
        PrintLine(1, "  8")
        PrintLine(1, "STORMGRID")
        PrintLine(1, " 10")
        ' The note is offset a fixed 10 drawing units right of the grid's left edge, whatever the
        ' scale.
        PrintLine(1, XleftR + 10)
        PrintLine(1, " 20")
        PrintLine(1, YoffR + YmaxScalePF * UnitRhY * UnitRhXS + 2 * THT)
        PrintLine(1, " 40")
        PrintLine(1, THT)
        PrintLine(1, "  1")
        PrintLine(1, StaGrd)
        PrintLine(1, " 50")
        PrintLine(1, "0")


        '***********************************************************
        'writing the profile
        '***********************************************************
        If GED(LINUM(1)) = 0 Then
            GRND = MCV + INVD(LINUM(1)) + PRISE(LINUM(1))
        Else
            GRND = GED(LINUM(1))
        End If
        '
        Select Case INLTYPE(DNSLN(LINUM(1)))
            ' Inlet types 5 and 6 are drawn with zero width. Any other type uses half of its
            ' StrLen as the half-width.
            Case 5, 6
                MHRadD = 0
            Case Else
                ' MHRadD is the half-width of the structure at the downstream end. Pipe ends and
                ' ground lines stop at its walls.
                MHRadD = StrLen(DNSLN(LINUM(1))) * 0.5
        End Select
        '
        'draw the structure at the downstream end of line 1
        If DNSLN(LINUM(1)) <> 0 And INLTYPE(DNSLN(LINUM(1))) <> 5 And INLTYPE(DNSLN(LINUM(1))) <> 6 Then
            PrintLine(1, "  0")
            PrintLine(1, "SOLID")
            PrintLine(1, "  8")
            PrintLine(1, "STORMPROFILE")
            PrintLine(1, " 10")
            PrintLine(1, XCORD(0) - MHRadD + XleftR)
            PrintLine(1, " 20")
            PrintLine(1, (INVD(LINUM(1)) - StartY) * UnitRhXS + YoffR)
            PrintLine(1, " 11")
            PrintLine(1, XCORD(0) + MHRadD + XleftR)
            PrintLine(1, " 21")
            PrintLine(1, (INVD(LINUM(1)) - StartY) * UnitRhXS + YoffR)
            PrintLine(1, " 12")
            ' SOLID corners are listed top-left, top-right, bottom-left, bottom-right. This is the
            ' crossed order DXF SOLID needs to fill a rectangle rather than a bow tie.
            PrintLine(1, XCORD(0) - MHRadD + XleftR)
            PrintLine(1, " 22")
            ' MHDepth is 0.5 elevation units, or 0.17 when metric, so the base is 5 drawing units
            ' tall at UnitRhXS 10.
            PrintLine(1, (INVD(LINUM(1)) - StartY - MHDepth) * UnitRhXS + YoffR)
            PrintLine(1, " 13")
            PrintLine(1, XCORD(0) + MHRadD + XleftR)
            PrintLine(1, " 23")
            PrintLine(1, (INVD(LINUM(1)) - StartY - MHDepth) * UnitRhXS + YoffR)
            PrintLine(1, " 62")
            PrintLine(1, "5")

            PrintLine(1, "  0")
            ' Left wall of the structure, from the invert up to the ground elevation.
            PrintLine(1, "LINE")
            PrintLine(1, "  8")
            PrintLine(1, "STORMPROFILE")
            PrintLine(1, " 10")
            PrintLine(1, XCORD(0) - MHRadD + XleftR)
            PrintLine(1, " 20")
            PrintLine(1, (INVD(LINUM(1)) - StartY) * UnitRhXS + YoffR)
            PrintLine(1, " 11")
            PrintLine(1, XCORD(0) - MHRadD + XleftR)
            PrintLine(1, " 21")
            If GED(LINUM(1)) = 0 Then
                GRND = MCV + INVD(LINUM(1)) + PRISE(LINUM(1))
            Else
                GRND = GED(LINUM(1))
            End If
            PrintLine(1, (GRND - StartY) * UnitRhXS + YoffR)
            PrintLine(1, "  6")
            PrintLine(1, "CONTINUOUS")
            PrintLine(1, " 62")
            PrintLine(1, "5")

            PrintLine(1, "  0")
            PrintLine(1, "LINE")
            PrintLine(1, "  8")
            PrintLine(1, "STORMPROFILE")
            ' Top of the structure at ground level, spanning the full width 2 * MHRadD.
            PrintLine(1, " 10")
            PrintLine(1, XCORD(0) - MHRadD + XleftR)
            PrintLine(1, " 20")
            PrintLine(1, (GRND - StartY) * UnitRhXS + YoffR)
            PrintLine(1, " 11")
            PrintLine(1, XCORD(0) + MHRadD + XleftR)
            PrintLine(1, " 21")
            PrintLine(1, (GRND - StartY) * UnitRhXS + YoffR)
            PrintLine(1, "  6")
            PrintLine(1, "CONTINUOUS")
            PrintLine(1, " 62")
            PrintLine(1, "5")

            PrintLine(1, "  0")
            PrintLine(1, "LINE")
            PrintLine(1, "  8")
            PrintLine(1, "STORMPROFILE")
            PrintLine(1, " 10")
            ' Right wall, from ground back down to the invert, which closes the outline.
            PrintLine(1, XCORD(0) + MHRadD + XleftR)
            PrintLine(1, " 20")
            PrintLine(1, (GRND - StartY) * UnitRhXS + YoffR)
            PrintLine(1, " 11")
            PrintLine(1, XCORD(0) + MHRadD + XleftR)
            PrintLine(1, " 21")
            PrintLine(1, (INVD(LINUM(1)) - StartY) * UnitRhXS + YoffR)
            PrintLine(1, "  6")
            PrintLine(1, "CONTINUOUS")
            PrintLine(1, " 62")
            PrintLine(1, "5")

        End If
        '**************End of downstream structure drawing

        'write ga. note 1
        If LabelBut(0).Checked = False Then
            ' X is fixed at 1 because this block labels only the downstream end of the first line.
            ' Per-structure labels for upstream ends come later in the main loop.
            X = 1
            If GED(LINUM(X)) = 0 Then
                GRNDD = MCV + INVD(LINUM(X)) + PRISE(LINUM(X))
            Else
                GRNDD = GED(LINUM(X))
            End If
            '
            'write top of profile line 1
            LabelWidthDn = 2 * THTScaleX * ThtR * TextScaleY
            '
            PrintLine(1, "  0")
            PrintLine(1, "LINE")
            PrintLine(1, "  8")
            PrintLine(1, "STORMLABELS")
            PrintLine(1, " 10")
            PrintLine(1, XCORD(0) + XleftR)
            PrintLine(1, " 20")
            ' The tick starts a tenth of a vertical interval above ground and ends at three tenths
            ' (4 to 12 drawing units in the example).
            PrintLine(1, (GRND - StartY) * UnitRhXS + YoffR + 0.1 * UnitRhY * UnitRhXS)
            PrintLine(1, " 11")
            PrintLine(1, XCORD(0) + XleftR)
            PrintLine(1, " 21")
            PrintLine(1, (GRND - StartY) * UnitRhXS + YoffR + 0.3 * UnitRhY * UnitRhXS)
            '
            PrintLine(1, "  6")
            PrintLine(1, "CONTINUOUS")
            PrintLine(1, " 62")
            PrintLine(1, "7")
            PrintLine(1, "  0")
            ' Diagonal from the station to the label position LabelX(0), rising by LabelWidthDn.
            PrintLine(1, "LINE")
            PrintLine(1, "  8")
            PrintLine(1, "STORMLABELS")
            PrintLine(1, " 10")
            PrintLine(1, XCORD(0) + XleftR)
            PrintLine(1, " 20")
            PrintLine(1, (GRND - StartY) * UnitRhXS + YoffR + 0.3 * UnitRhY * UnitRhXS)
            PrintLine(1, " 11")
            PrintLine(1, LabelX(0) + XleftR)
            PrintLine(1, " 21")
            PrintLine(1, (GRND - StartY) * UnitRhXS + YoffR + 0.3 * UnitRhY * UnitRhXS + LabelWidthDn)
            PrintLine(1, "  6")
            PrintLine(1, "CONTINUOUS")
            PrintLine(1, " 62")
            PrintLine(1, "7")
            ' Vertical leg at LabelX(0), up to 1.5 vertical intervals above ground. The rotated
            ' text hangs from this leg.
            PrintLine(1, "  0")
            PrintLine(1, "LINE")
            PrintLine(1, "  8")
            PrintLine(1, "STORMLABELS")
            PrintLine(1, " 10")
            PrintLine(1, LabelX(0) + XleftR)
            PrintLine(1, " 20")
            PrintLine(1, (GRND - StartY) * UnitRhXS + YoffR + 0.3 * UnitRhY * UnitRhXS + LabelWidthDn)
            PrintLine(1, " 11")
            PrintLine(1, LabelX(0) + XleftR)
            PrintLine(1, " 21")
            PrintLine(1, (GRND - StartY) * UnitRhXS + YoffR + 1.5 * UnitRhY * UnitRhXS)
            PrintLine(1, "  6")
            PrintLine(1, "CONTINUOUS")
            PrintLine(1, " 62")
            PrintLine(1, "7")

            ' THTL is reset to the label height because LabelWidthDn above no longer follows it.
            THTL = 7 * ThtR
            THTL *= TextScaleY
            '
            Sta = XCORD(0)
            ' Station split into hundreds and remainder. XCORD(0) = 1234.5 gives StaH 12 and StaF
            ' 34.5, shown as "Sta 12+34.50".
            StaH = CShort(Fix(Sta / 100))
            StaF = Sta - StaH * 100
            StaGrd = "Sta " & StaH.ToString("0") & "+" & StaF.ToString("00.00#")
            StaGrd = StaGrd & " - Ln: " & LINUM(X).ToString("0")

            PrintLine(1, "  0")
            PrintLine(1, "TEXT")
            PrintLine(1, "  8")
            PrintLine(1, "STORMLABELS")
            PrintLine(1, " 10")
            ' Three texts at 90 degrees, stacked 1.5 text heights apart from just left of the
            ' leader: station and line number, then ground or rim elevation, then invert.
            PrintLine(1, LabelX(0) + XleftR - 0.5 * THTL)
            PrintLine(1, " 20")
            PrintLine(1, (GRND - StartY) * UnitRhXS + YoffR + 0.3 * UnitRhY * UnitRhXS + LabelWidthDn + THTL)
            PrintLine(1, " 40")
            PrintLine(1, THTL)
            PrintLine(1, "  1")
            PrintLine(1, StaGrd)
            ' Group 50 is the rotation in degrees. At 90 the text reads upward from its start
            ' point.
            Angle = 90
            PrintLine(1, " 50")
            PrintLine(1, Angle)
            ' "Grnd. El." is used when there is no downstream structure or it is type 5 or 6. A
            ' drawn structure gets "Rim El.".
            If DNSLN(LINUM(1)) = 0 Then
                StaGrd = "Grnd. El. " & GRND.ToString(UnitFormat)
            Else
                Select Case INLTYPE(DNSLN(LINUM(X)))
                    Case 5, 6
                        StaGrd = "Grnd. El. " & GRND.ToString(UnitFormat)
                    Case Else
                        StaGrd = "Rim El. " & GRND.ToString(UnitFormat)
                End Select
            End If
            '
            PrintLine(1, "  0")
            PrintLine(1, "TEXT")
            PrintLine(1, "  8")
            PrintLine(1, "STORMLABELS")
            PrintLine(1, " 10")
            PrintLine(1, LabelX(0) + XleftR + 1.5 * THTL)
            PrintLine(1, " 20")
            PrintLine(1, (GRND - StartY) * UnitRhXS + YoffR + 0.3 * UnitRhY * UnitRhXS + LabelWidthDn + THTL)
            PrintLine(1, " 40")
            PrintLine(1, THTL)
            PrintLine(1, "  1")
            PrintLine(1, StaGrd)
            Angle = 90
            PrintLine(1, " 50")
            PrintLine(1, Angle)
            '
            StaGrd = "Inv. El. " & INVD(LINUM(X)).ToString(UnitFormat)
            PrintLine(1, "  0")
            PrintLine(1, "TEXT")
            PrintLine(1, "  8")
            PrintLine(1, "STORMLABELS")
            PrintLine(1, " 10")
            PrintLine(1, LabelX(0) + XleftR + 3 * THTL)
            PrintLine(1, " 20")
            PrintLine(1, (GRND - StartY) * UnitRhXS + YoffR + 0.3 * UnitRhY * UnitRhXS + LabelWidthDn + THTL)
            PrintLine(1, " 40")
            PrintLine(1, THTL)
            PrintLine(1, "  1")
            PrintLine(1, StaGrd)
            Angle = 90
            PrintLine(1, " 50")
            PrintLine(1, Angle)
        End If
        '
        For X = 1 To NLINES
            ' GRND is now the ground at the upstream end of line X: GE when non-zero, otherwise
            ' MCV above the upstream crown.
            If GE(LINUM(X)) = 0 Then
                GRND = MCV + INVU(LINUM(X)) + PRISE(LINUM(X))
            Else
                GRND = GE(LINUM(X))
            End If
            '
            Select Case INLTYPE(DNSLN(LINUM(X)))
                ' Half-width of the structure at the downstream end of this line. It sets where
                ' the pipe, ground line and HGL meet that structure.
                Case 5, 6
                    MHRadD = 0
                Case Else
                    MHRadD = StrLen(DNSLN(LINUM(X))) * 0.5
            End Select
            '
            Select Case INLTYPE(LINUM(X))
                ' Half-width of the upstream structure of this line, zero for types 5 and 6.
                Case 5, 6
                    MHRad = 0
                Case Else
                    MHRad = StrLen(LINUM(X)) * 0.5
            End Select

            'write the pipe lines
            PrintLine(1, "  0")
            ' The pipe is drawn as a closed outline of four lines. It runs from the upstream wall
            ' at XCORD(X) - MHRad to the downstream wall at XCORD(X - 1) + MHRadD, so the pipe
            ' stops at each structure's face.
            PrintLine(1, "LINE")
            PrintLine(1, "  8")
            PrintLine(1, "STORMPROFILE")
            PrintLine(1, " 10")
            PrintLine(1, XCORD(X) - MHRad + XleftR)
            PrintLine(1, " 20")
            PrintLine(1, (INVU(LINUM(X)) - StartY) * UnitRhXS + YoffR)
            PrintLine(1, " 11")
            PrintLine(1, XCORD(X) - MHRad + XleftR)
            PrintLine(1, " 21")
            ' Upstream end: a vertical line from invert INVU to crown INVU + PRISE.
            PrintLine(1, (INVU(LINUM(X)) - StartY + PRISE(LINUM(X))) * UnitRhXS + YoffR)
            '
            PrintLine(1, "  6")
            PrintLine(1, "CONTINUOUS")
            PrintLine(1, " 62")
            PrintLine(1, "5")
            '
            PrintLine(1, "  0")
            PrintLine(1, "LINE")
            PrintLine(1, "  8")
            PrintLine(1, "STORMPROFILE")
            PrintLine(1, " 10")
            PrintLine(1, XCORD(X) - MHRad + XleftR)
            PrintLine(1, " 20")
            PrintLine(1, (INVU(LINUM(X)) - StartY + PRISE(LINUM(X))) * UnitRhXS + YoffR)
            PrintLine(1, " 11")
            ' The crown runs to the downstream crown INVD + PRISE, so it slopes with the pipe.
            PrintLine(1, XCORD(X - 1) + MHRadD + XleftR)
            PrintLine(1, " 21")
            PrintLine(1, (INVD(LINUM(X)) - StartY + PRISE(LINUM(X))) * UnitRhXS + YoffR)
            PrintLine(1, "  6")
            PrintLine(1, "CONTINUOUS")
            PrintLine(1, " 62")
            PrintLine(1, "5")
            '
            PrintLine(1, "  0")
            PrintLine(1, "LINE")
            PrintLine(1, "  8")
            PrintLine(1, "STORMPROFILE")
            PrintLine(1, " 10")
            PrintLine(1, XCORD(X - 1) + MHRadD + XleftR)
            PrintLine(1, " 20")
            PrintLine(1, (INVD(LINUM(X)) - StartY + PRISE(LINUM(X))) * UnitRhXS + YoffR)
            PrintLine(1, " 11")
            PrintLine(1, XCORD(X - 1) + MHRadD + XleftR)
            PrintLine(1, " 21")
            ' The downstream end drops from crown to invert.
            PrintLine(1, (INVD(LINUM(X)) - StartY) * UnitRhXS + YoffR)
            PrintLine(1, "  6")
            PrintLine(1, "CONTINUOUS")
            PrintLine(1, " 62")
            PrintLine(1, "5")
            '
            PrintLine(1, "  0")
            PrintLine(1, "LINE")
            PrintLine(1, "  8")
            PrintLine(1, "STORMPROFILE")
            PrintLine(1, " 10")
            PrintLine(1, XCORD(X - 1) + MHRadD + XleftR)
            PrintLine(1, " 20")
            PrintLine(1, (INVD(LINUM(X)) - StartY) * UnitRhXS + YoffR)
            PrintLine(1, " 11")
            PrintLine(1, XCORD(X) - MHRad + XleftR)
            PrintLine(1, " 21")
            ' The invert line back to the upstream wall closes the outline.
            PrintLine(1, (INVU(LINUM(X)) - StartY) * UnitRhXS + YoffR)
            PrintLine(1, "  6")
            PrintLine(1, "CONTINUOUS")
            PrintLine(1, " 62")
            PrintLine(1, "5")
            '
            Select Case INLTYPE(LINUM(X))
                ' Type 5 gets only a single vertical line from the pipe crown up to ground at the
                ' upstream wall, with no solid base.
                Case 5
                    PrintLine(1, "  0")
                    PrintLine(1, "LINE")
                    PrintLine(1, "  8")
                    PrintLine(1, "STORMPROFILE")
                    PrintLine(1, " 10")
                    PrintLine(1, XCORD(X) - MHRad + XleftR)
                    PrintLine(1, " 20")
                    '
                    PrintLine(1, (INVU(LINUM(X)) + PRISE(LINUM(X)) - StartY) * UnitRhXS + YoffR)
                    PrintLine(1, " 11")
                    PrintLine(1, XCORD(X) - MHRad + XleftR)
                    PrintLine(1, " 21")
                    If GE(LINUM(X)) = 0 Then
                        GRND = MCV + INVU(LINUM(X)) + PRISE(LINUM(X))
                    Else
                        GRND = GE(LINUM(X))
                    End If

                    PrintLine(1, (GRND - StartY) * UnitRhXS + YoffR)
                    PrintLine(1, "  6")
                    PrintLine(1, "CONTINUOUS")
                    PrintLine(1, " 62")
                    PrintLine(1, "5")
                ' Type 6 draws nothing at the upstream end.
                Case 6
                Case Else
                    ' Every other type gets the full structure: solid base below INVU, two walls
                    ' to ground and a top, in the same layout as the line-1 downstream structure.
                    PrintLine(1, "  0")
                    PrintLine(1, "SOLID")
                    PrintLine(1, "  8")
                    PrintLine(1, "STORMPROFILE")
                    PrintLine(1, " 10")
                    PrintLine(1, XCORD(X) - MHRad + XleftR)
                    PrintLine(1, " 20")
                    PrintLine(1, (INVU(LINUM(X)) - StartY) * UnitRhXS + YoffR)
                    PrintLine(1, " 11")
                    PrintLine(1, XCORD(X) + MHRad + XleftR)
                    PrintLine(1, " 21")
                    PrintLine(1, (INVU(LINUM(X)) - StartY) * UnitRhXS + YoffR)
                    PrintLine(1, " 12")
                    PrintLine(1, XCORD(X) - MHRad + XleftR)
                    PrintLine(1, " 22")
                    PrintLine(1, (INVU(LINUM(X)) - StartY - MHDepth) * UnitRhXS + YoffR)
                    PrintLine(1, " 13")
                    PrintLine(1, XCORD(X) + MHRad + XleftR)
                    PrintLine(1, " 23")
                    PrintLine(1, (INVU(LINUM(X)) - StartY - MHDepth) * UnitRhXS + YoffR)
                    PrintLine(1, " 62")
                    PrintLine(1, "5")
                    '
                    PrintLine(1, "  0")
                    PrintLine(1, "LINE")
                    PrintLine(1, "  8")
                    PrintLine(1, "STORMPROFILE")
                    PrintLine(1, " 10")
                    PrintLine(1, XCORD(X) - MHRad + XleftR)
                    PrintLine(1, " 20")
                    PrintLine(1, (INVU(LINUM(X)) - StartY) * UnitRhXS + YoffR)
                    PrintLine(1, " 11")
                    PrintLine(1, XCORD(X) - MHRad + XleftR)
                    PrintLine(1, " 21")
                    If GE(LINUM(X)) = 0 Then
                        GRND = MCV + INVU(LINUM(X)) + PRISE(LINUM(X))
                    Else
                        GRND = GE(LINUM(X))
                    End If

                    PrintLine(1, (GRND - StartY) * UnitRhXS + YoffR)
                    PrintLine(1, "  6")
                    PrintLine(1, "CONTINUOUS")
                    PrintLine(1, " 62")
                    PrintLine(1, "5")
                    '
                    PrintLine(1, "  0")
                    PrintLine(1, "LINE")
                    PrintLine(1, "  8")
                    PrintLine(1, "STORMPROFILE")
                    PrintLine(1, " 10")
                    PrintLine(1, XCORD(X) - MHRad + XleftR)
                    PrintLine(1, " 20")
                    PrintLine(1, (GRND - StartY) * UnitRhXS + YoffR)
                    PrintLine(1, " 11")
                    PrintLine(1, XCORD(X) + MHRad + XleftR)
                    PrintLine(1, " 21")
                    PrintLine(1, (GRND - StartY) * UnitRhXS + YoffR)
                    PrintLine(1, "  6")
                    PrintLine(1, "CONTINUOUS")
                    PrintLine(1, " 62")
                    PrintLine(1, "5")
                    '
                    PrintLine(1, "  0")
                    PrintLine(1, "LINE")
                    PrintLine(1, "  8")
                    PrintLine(1, "STORMPROFILE")
                    PrintLine(1, " 10")
                    PrintLine(1, XCORD(X) + MHRad + XleftR)
                    PrintLine(1, " 20")
                    PrintLine(1, (GRND - StartY) * UnitRhXS + YoffR)
                    PrintLine(1, " 11")
                    PrintLine(1, XCORD(X) + MHRad + XleftR)
                    PrintLine(1, " 21")
                    PrintLine(1, (INVU(LINUM(X)) - StartY) * UnitRhXS + YoffR)
                    PrintLine(1, "  6")
                    PrintLine(1, "CONTINUOUS")
                    PrintLine(1, " 62")
                    PrintLine(1, "5")
            End Select
            '
            'write jump lines
            If CurrentCalc And LabelBut(2).Checked = False Then
                ' HGL lines are drawn only when CurrentCalc is set and LabelBut(2) is unchecked. A
                ' line with Jump set is drawn through the jump points HGJ2 and HGJ1 at JmpLoc and
                ' JmpLoc + JmpLen from the downstream station.
                If Jump(LINUM(X)) = True Then
                    'write down stream HGL segment if discharge into the current structure
                    PrintLine(1, "  0")
                    PrintLine(1, "LINE")
                    PrintLine(1, "  8")
                    PrintLine(1, "STORMHGL")
                    ' With a downstream structure, the HGL starts at that structure's HGJ at its
                    ' centre and steps to HGDN at its wall.
                    If DNSLN(LINUM(X)) > 0 Then
                        PrintLine(1, " 10")
                        PrintLine(1, XCORD(X - 1) + XleftR)
                        PrintLine(1, " 20")
                        PrintLine(1, (HGJ(DNSLN(LINUM(X))) - StartY) * UnitRhXS + YoffR)
                        PrintLine(1, " 11")
                        PrintLine(1, XCORD(X - 1) + MHRadD + XleftR)
                        PrintLine(1, " 21")
                        '
                        PrintLine(1, (HGDN(LINUM(X)) - StartY) * UnitRhXS + YoffR)
                        PrintLine(1, "  6")
                        PrintLine(1, "CONTINUOUS")
                        PrintLine(1, " 62")
                        PrintLine(1, "1")

                        PrintLine(1, "  0")
                        PrintLine(1, "LINE")
                        PrintLine(1, "  8")
                        PrintLine(1, "STORMHGL")
                        PrintLine(1, " 10")
                        PrintLine(1, XCORD(X - 1) + MHRadD + XleftR)
                        PrintLine(1, " 20")
                        PrintLine(1, (HGDN(LINUM(X)) - StartY) * UnitRhXS + YoffR)
                        PrintLine(1, " 11")
                        ' From HGDN the line runs straight to HGJ1 at the end of the jump, XCORD(X
                        ' - 1) + JmpLoc + JmpLen.
                        PrintLine(1, XCORD(X - 1) + JmpLoc(LINUM(X)) + JmpLen(LINUM(X)) + XleftR)
                        PrintLine(1, " 21")
                        PrintLine(1, (HGJ1(LINUM(X)) - StartY) * UnitRhXS + YoffR)
                        PrintLine(1, "  6")
                        PrintLine(1, "CONTINUOUS")
                        PrintLine(1, " 62")
                        PrintLine(1, "1")
                    Else
                        ' With no downstream structure, the line starts at HGDN on the station and
                        ' rises to HGJ2 at the jump location.
                        PrintLine(1, " 10")
                        PrintLine(1, XCORD(X - 1) + XleftR)
                        PrintLine(1, " 20")
                        PrintLine(1, (HGDN(LINUM(X)) - StartY) * UnitRhXS + YoffR)
                        PrintLine(1, " 11")
                        PrintLine(1, XCORD(X - 1) + JmpLoc(LINUM(X)) + XleftR)
                        PrintLine(1, " 21")
                        PrintLine(1, (HGJ2(LINUM(X)) - StartY) * UnitRhXS + YoffR)
                        PrintLine(1, "  6")
                        PrintLine(1, "CONTINUOUS")
                        PrintLine(1, " 62")
                        PrintLine(1, "1")
                        PrintLine(1, "  0")
                        PrintLine(1, "LINE")
                        PrintLine(1, "  8")
                        PrintLine(1, "STORMHGL")
                        '
                        PrintLine(1, " 10")
                        ' Second leg, from HGJ2 at JmpLoc to HGJ1 at the jump end.
                        PrintLine(1, XCORD(X - 1) + JmpLoc(LINUM(X)) + XleftR)
                        PrintLine(1, " 20")
                        PrintLine(1, (HGJ2(LINUM(X)) - StartY) * UnitRhXS + YoffR)
                        PrintLine(1, " 11")
                        PrintLine(1, XCORD(X - 1) + JmpLoc(LINUM(X)) + JmpLen(LINUM(X)) + XleftR)
                        PrintLine(1, " 21")
                        '
                        PrintLine(1, (HGJ1(LINUM(X)) - StartY) * UnitRhXS + YoffR)
                        PrintLine(1, "  6")
                        PrintLine(1, "CONTINUOUS")
                        PrintLine(1, " 62")
                        PrintLine(1, "1")
                    End If
                    'write second horizontal segment of the HGL line
                    PrintLine(1, "  0")
                    PrintLine(1, "LINE")
                    PrintLine(1, "  8")
                    PrintLine(1, "STORMHGL")
                    PrintLine(1, " 10")
                    PrintLine(1, XCORD(X - 1) + JmpLoc(LINUM(X)) + JmpLen(LINUM(X)) + XleftR)
                    PrintLine(1, " 20")
                    PrintLine(1, (HGJ1(LINUM(X)) - StartY) * UnitRhXS + YoffR)
                    '
                    PrintLine(1, " 11")
                    PrintLine(1, XCORD(X - 1) + JmpLoc(LINUM(X)) + JmpLen(LINUM(X)) + XleftR)
                    PrintLine(1, " 21")
                    PrintLine(1, (HGJ1(LINUM(X)) - StartY) * UnitRhXS + YoffR)
                    PrintLine(1, "  6")
                    PrintLine(1, "CONTINUOUS")
                    PrintLine(1, " 62")
                    PrintLine(1, "1")
                    '1 Vert line from HGJ1 to HGUP line

                    PrintLine(1, "  0")
                    ' From the jump end to HGUP at the upstream wall.
                    PrintLine(1, "LINE")
                    PrintLine(1, "  8")
                    PrintLine(1, "STORMHGL")
                    PrintLine(1, " 10")
                    PrintLine(1, XCORD(X - 1) + JmpLoc(LINUM(X)) + JmpLen(LINUM(X)) + XleftR)
                    PrintLine(1, " 20")
                    PrintLine(1, (HGJ1(LINUM(X)) - StartY) * UnitRhXS + YoffR)
                    PrintLine(1, " 11")
                    PrintLine(1, XCORD(X) - MHRad + XleftR)
                    PrintLine(1, " 21")
                    PrintLine(1, (HGUP(LINUM(X)) - StartY) * UnitRhXS + YoffR)
                    PrintLine(1, "  6")
                    PrintLine(1, "CONTINUOUS")
                    PrintLine(1, " 62")
                    PrintLine(1, "1")
                    '
                    'write structure HGL lines
                    PrintLine(1, "  0")
                    ' Across the upstream structure, from HGUP at its wall to HGJ at its centre.
                    ' This is the point the next line upstream starts from when it drains into
                    ' this structure.
                    PrintLine(1, "LINE")
                    PrintLine(1, "  8")
                    PrintLine(1, "STORMHGL")
                    PrintLine(1, " 10")
                    PrintLine(1, XCORD(X) - MHRad + XleftR)
                    PrintLine(1, " 20")
                    PrintLine(1, (HGUP(LINUM(X)) - StartY) * UnitRhXS + YoffR)

                    PrintLine(1, " 11")
                    PrintLine(1, XCORD(X) + XleftR)
                    PrintLine(1, " 21")
                    PrintLine(1, (HGJ(LINUM(X)) - StartY) * UnitRhXS + YoffR)
                    PrintLine(1, "  6")
                    PrintLine(1, "CONTINUOUS")
                    PrintLine(1, " 62")
                    PrintLine(1, "1")
                ElseIf DNSLN(LINUM(X)) > 0 Then
                    PrintLine(1, "  0")
                    PrintLine(1, "LINE")
                    PrintLine(1, "  8")
                    PrintLine(1, "STORMHGL")
                    ' Here the linetype and colour codes come before the coordinates. DXF
                    ' identifies each value by its group code, so this ordering still describes
                    ' the same LINE.
                    PrintLine(1, "  6")
                    PrintLine(1, "CONTINUOUS")
                    PrintLine(1, " 62")
                    PrintLine(1, "1")
                    '
                    PrintLine(1, " 10")
                    PrintLine(1, XCORD(X - 1) + XleftR)
                    PrintLine(1, " 20")
                    PrintLine(1, (HGJ(DNSLN(LINUM(X))) - StartY) * UnitRhXS + YoffR)
                    PrintLine(1, " 11")
                    PrintLine(1, XCORD(X - 1) + MHRadD + XleftR)
                    PrintLine(1, " 21")
                    PrintLine(1, (HGDN(LINUM(X)) - StartY) * UnitRhXS + YoffR)
                    PrintLine(1, "  0")
                    PrintLine(1, "LINE")
                    PrintLine(1, "  8")
                    PrintLine(1, "STORMHGL")
                    PrintLine(1, "  6")
                    PrintLine(1, "CONTINUOUS")
                    PrintLine(1, " 62")
                    PrintLine(1, "1")
                    PrintLine(1, " 10")
                    PrintLine(1, XCORD(X - 1) + MHRadD + XleftR)
                    PrintLine(1, " 20")
                    PrintLine(1, (HGDN(LINUM(X)) - StartY) * UnitRhXS + YoffR)
                    PrintLine(1, " 11")
                    PrintLine(1, XCORD(X) - MHRad + XleftR)
                    PrintLine(1, " 21")
                    PrintLine(1, (HGUP(LINUM(X)) - StartY) * UnitRhXS + YoffR)

                    PrintLine(1, "  0")
                    PrintLine(1, "LINE")
                    PrintLine(1, "  8")
                    PrintLine(1, "STORMHGL")
                    PrintLine(1, "  6")
                    PrintLine(1, "CONTINUOUS")
                    PrintLine(1, " 62")
                    PrintLine(1, "1")
                    PrintLine(1, " 10")
                    PrintLine(1, XCORD(X) - MHRad + XleftR)
                    PrintLine(1, " 20")
                    PrintLine(1, (HGUP(LINUM(X)) - StartY) * UnitRhXS + YoffR)
                    PrintLine(1, " 11")
                    PrintLine(1, XCORD(X) + XleftR)
                    PrintLine(1, " 21")
                    PrintLine(1, (HGJ(LINUM(X)) - StartY) * UnitRhXS + YoffR)
                Else
                    ' With no jump and no downstream structure, there are two segments: HGDN at
                    ' the downstream station, then HGUP at the upstream wall, then HGJ at the
                    ' upstream centre.
                    PrintLine(1, "  0")
                    PrintLine(1, "LINE")
                    PrintLine(1, "  8")
                    PrintLine(1, "STORMHGL")
                    PrintLine(1, "  6")
                    PrintLine(1, "CONTINUOUS")
                    PrintLine(1, " 62")
                    PrintLine(1, "1")

                    PrintLine(1, " 10")
                    PrintLine(1, XCORD(X - 1) + XleftR)
                    PrintLine(1, " 20")
                    PrintLine(1, (HGDN(LINUM(X)) - StartY) * UnitRhXS + YoffR)
                    PrintLine(1, " 11")
                    PrintLine(1, XCORD(X) - MHRad + XleftR)
                    PrintLine(1, " 21")
                    PrintLine(1, (HGUP(LINUM(X)) - StartY) * UnitRhXS + YoffR)
                    PrintLine(1, "  0")
                    PrintLine(1, "LINE")
                    PrintLine(1, "  8")
                    PrintLine(1, "STORMHGL")
                    PrintLine(1, "  6")
                    PrintLine(1, "CONTINUOUS")
                    PrintLine(1, " 62")
                    PrintLine(1, "1")

                    PrintLine(1, " 10")
                    PrintLine(1, XCORD(X) - MHRad + XleftR)
                    PrintLine(1, " 20")
                    PrintLine(1, (HGUP(LINUM(X)) - StartY) * UnitRhXS + YoffR)
                    PrintLine(1, " 11")
                    PrintLine(1, XCORD(X) + XleftR)
                    PrintLine(1, " 21")
                    PrintLine(1, (HGJ(LINUM(X)) - StartY) * UnitRhXS + YoffR)
                End If
            End If
            '
            If GED(LINUM(X)) = 0 Then
                ' Downstream ground for this line, with the same fallback as GRND: MCV above the
                ' crown when GED is zero.
                GRNDD = MCV + INVD(LINUM(X)) + PRISE(LINUM(X))
            Else
                GRNDD = GED(LINUM(X))
            End If

            'write the ground lines between structures GRND
            If LabelBut(3).Checked = False Then
                ' Ground line between the two structure walls, from GRNDD downstream to GRND
                ' upstream. It is suppressed when LabelBut(3) is checked.
                PrintLine(1, "  0")
                PrintLine(1, "LINE")
                PrintLine(1, "  8")
                PrintLine(1, "STORMGRND")

                PrintLine(1, " 10")
                PrintLine(1, XCORD(X - 1) + MHRadD + XleftR)
                PrintLine(1, " 20")
                PrintLine(1, (GRNDD - StartY) * UnitRhXS + YoffR)
                PrintLine(1, " 11")
                PrintLine(1, XCORD(X) - MHRad + XleftR)
                PrintLine(1, " 21")
                PrintLine(1, (GRND - StartY) * UnitRhXS + YoffR)
                PrintLine(1, "  6")
                PrintLine(1, "CONTINUOUS")
                PrintLine(1, " 62")
                PrintLine(1, "3")
            End If
            'end of checking LabelBut(3) grnd check box - do not draw grnd if checked
            '
            'write pipe labels
            If LabelBut(1).Checked = False Then
                ' THTL is set again because the rim-label block of the previous pass and the
                ' first-line block rely on it being the label height.
                THTL = 7 * ThtR
                THTL *= TextScaleY
                '
                XDN = CSng(XCORD(X - 1) + 0.5 * (XCORD(X) - XCORD(X - 1)) + XleftR)
                ' YDN is the elevation of the pipe centreline at midspan: the average invert plus
                ' half the rise. The next line converts it to drawing units.
                YDN = CSng((INVU(LINUM(X)) - INVD(LINUM(X))) * 0.5 + PRISE(LINUM(X)) * 0.5 + INVD(LINUM(X)))
                YDN = (YDN - StartY) * UnitRhXS + YoffR
                If GoMetric Then
                    If LL = GoMetric Then
                        If LTYPE(LINUM(X)) = LineType.StormApp_Cir Then
                            StaGrd = (PRISE(LINUM(X)) * InchPerFt).ToString("0") & EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitIn)
                        Else
                            StaGrd = (PRISE(LINUM(X)) * InchPerFt).ToString("0") & " x " & (PSPAN(LINUM(X)) * InchPerFt).ToString("0") & EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitIn)
                        End If
                        If Nb(LINUM(X)) > 1 Then StaGrd = StaGrd & " (" & Nb(LINUM(X)).ToString("0") & "b)"
                        StaGrd = RLC(LINUM(X)).ToString(LineFormat) & "m - " & StaGrd
                    End If
                Else
                    If LTYPE(LINUM(X)) = LineType.StormApp_Cir Then
                        StaGrd = (PRISE(LINUM(X)) * InchPerFt).ToString("0") & ControlChars.Quote
                    Else
                        StaGrd = (PRISE(LINUM(X)) * InchPerFt).ToString("0") & ControlChars.Quote & " x " & (PSPAN(LINUM(X)) * InchPerFt).ToString("0") & ControlChars.Quote
                    End If
                    If Nb(LINUM(X)) > 1 Then StaGrd = StaGrd & " (" & Nb(LINUM(X)).ToString("0") & "b)"
                    StaGrd = RLC(LINUM(X)).ToString(LineFormat) & "Lf - " & StaGrd
                End If
                ' The label text is built the same way as in the LabelY pass, so the width test
                ' made there holds for this text.
                StaGrd = StaGrd & " @ " & (SLINV(LINUM(X)) * 100).ToString(UnitFormat) & "%"
                ' A non-zero LabelY means the label did not fit along the pipe. It is drawn level
                ' on a leader instead.
                If LabelY(X) <> 0 Then
                    ' Midpoint values are recomputed without the margin and as an elevation,
                    ' because the leader below adds XleftR and converts YDN itself.
                    XDN = CSng(XCORD(X - 1) + 0.5 * (XCORD(X) - XCORD(X - 1)))
                    YDN = CSng((INVU(LINUM(X)) - INVD(LINUM(X))) * 0.5 + PRISE(LINUM(X)) * 0.5 + INVD(LINUM(X)))
                    PrintLine(1, "  0")
                    PrintLine(1, "LINE")
                    PrintLine(1, "  8")
                    PrintLine(1, "STORMLABELS")
                    PrintLine(1, "  6")
                    PrintLine(1, "CONTINUOUS")
                    PrintLine(1, " 62")
                    PrintLine(1, "7")

                    PrintLine(1, " 10")
                    PrintLine(1, XleftR + XDN)
                    PrintLine(1, " 20")
                    ' The leader runs vertically from the pipe centre to the label elevation
                    ' LabelY, which may be below or above the pipe.
                    PrintLine(1, (YDN - StartY) * UnitRhXS + YoffR)
                    PrintLine(1, " 11")
                    PrintLine(1, XleftR + XDN)
                    PrintLine(1, " 21")
                    PrintLine(1, (LabelY(X) - StartY) * UnitRhXS + YoffR)

                    PrintLine(1, "  0")
                    PrintLine(1, "LINE")
                    PrintLine(1, "  8")
                    PrintLine(1, "STORMLABELS")
                    PrintLine(1, "  6")
                    PrintLine(1, "CONTINUOUS")
                    PrintLine(1, " 62")
                    PrintLine(1, "7")
                    PrintLine(1, " 10")
                    PrintLine(1, XleftR + XDN)
                    PrintLine(1, " 20")
                    PrintLine(1, (LabelY(X) - StartY) * UnitRhXS + YoffR)
                    PrintLine(1, " 11")
                    ' A short horizontal tick, one text height long, at the label elevation.
                    PrintLine(1, XleftR + XDN + THTL)
                    PrintLine(1, " 21")
                    PrintLine(1, (LabelY(X) - StartY) * UnitRhXS + YoffR)

                    ' The text starts two text heights right of the leader, one height past the
                    ' tick.
                    XDN = XleftR + XDN + 2 * THTL
                    ' Dropped half a text height so the tick points at the middle of the text.
                    YDN = CSng((LabelY(X) - StartY) * UnitRhXS - 0.5 * THTL + YoffR)
                    PrintLine(1, "  0")
                    PrintLine(1, "TEXT")
                    PrintLine(1, "  8")
                    PrintLine(1, "STORMLABELS")
                    PrintLine(1, " 10")
                    PrintLine(1, XDN)
                    PrintLine(1, " 11")
                    PrintLine(1, XDN)
                    PrintLine(1, " 20")
                    PrintLine(1, YDN)
                    PrintLine(1, " 21")
                    PrintLine(1, YDN)

                    PrintLine(1, " 40")
                    PrintLine(1, THTL)
                    PrintLine(1, "  1")
                    PrintLine(1, StaGrd)
                    Angle = 0
                    PrintLine(1, " 50")
                    PrintLine(1, Angle)
                    PrintLine(1, " 72")
                    ' Left-justified and horizontal, so the text reads away from the leader.
                    PrintLine(1, "0")
                Else
                    ' Drawn angle of the exaggerated pipe, computed the same way as in the LabelY
                    ' pass.
                    Angle = CSng(System.Math.Atan(SLINV(LINUM(X))))
                    Angle = CSng(Angle * 57.29578)
                    Angle *= UnitRhXS
                    ' When the HGL or the LabelBut(7) group is shown for a calculated run, the
                    ' label moves below the pipe so it does not sit on those lines.
                    If (LabelBut(2).Checked = False Or LabelBut(7).Checked = False) And CurrentCalc Then
                        ' Dividing the drawn angle by 57.29578 turns it back into radians. Half
                        ' the rise divided by the cosine is half the pipe height measured
                        ' vertically on the tilted pipe. That shifts YDN from the centreline down
                        ' to the invert.
                        YDN = CSng(YDN - 0.5 * PRISE(LINUM(X)) / Cos(Angle / 57.29578) * UnitRhXS)
                        ' A further 1.5 text heights down leaves a gap between the invert and the
                        ' text.
                        YDN = CSng(YDN - THTL * 1.5)
                    End If

                    PrintLine(1, "  0")
                    PrintLine(1, "TEXT")
                    PrintLine(1, "  8")
                    PrintLine(1, "STORMLABELS")
                    PrintLine(1, " 10")
                    PrintLine(1, XDN)
                    PrintLine(1, " 11")
                    PrintLine(1, XDN)
                    PrintLine(1, " 20")
                    PrintLine(1, YDN)
                    PrintLine(1, " 21")
                    PrintLine(1, YDN)
                    PrintLine(1, " 40")
                    PrintLine(1, THTL)
                    PrintLine(1, "  1")
                    PrintLine(1, StaGrd)
                    PrintLine(1, " 50")
                    PrintLine(1, Angle)
                    PrintLine(1, " 72")
                    ' Centred (72 = 1) on the midpoint and rotated to the pipe's drawn angle, so
                    ' the text runs parallel to the pipe.
                    PrintLine(1, "1")
                End If
            End If

            'write lines between structures RIM
            If LabelBut(0).Checked = False Then
                ' Rim leader at the upstream structure of each line. It has the same shape as the
                ' first-line leader: a tick from 0.1 to 0.3 of a vertical interval above ground, a
                ' diagonal to LabelX(X), and a vertical leg.
                PrintLine(1, "  0")
                PrintLine(1, "LINE")
                PrintLine(1, "  8")
                PrintLine(1, "STORMLABELS")
                PrintLine(1, "  6")
                PrintLine(1, "CONTINUOUS")
                PrintLine(1, " 62")
                PrintLine(1, "7")
                PrintLine(1, " 10")
                PrintLine(1, XCORD(X) + XleftR)
                PrintLine(1, " 20")
                PrintLine(1, (GRND - StartY) * UnitRhXS + YoffR + 0.1 * UnitRhY * UnitRhXS)
                PrintLine(1, " 11")
                PrintLine(1, XCORD(X) + XleftR)
                PrintLine(1, " 21")
                PrintLine(1, (GRND - StartY) * UnitRhXS + YoffR + 0.3 * UnitRhY * UnitRhXS)
                PrintLine(1, "  0")
                PrintLine(1, "LINE")
                PrintLine(1, "  8")
                PrintLine(1, "STORMLABELS")
                PrintLine(1, "  6")
                PrintLine(1, "CONTINUOUS")
                PrintLine(1, " 62")
                PrintLine(1, "7")
                PrintLine(1, " 10")
                PrintLine(1, XCORD(X) + XleftR)
                PrintLine(1, " 20")
                PrintLine(1, (GRND - StartY) * UnitRhXS + YoffR + 0.3 * UnitRhY * UnitRhXS)
                PrintLine(1, " 11")
                PrintLine(1, LabelX(X) + XleftR)
                PrintLine(1, " 21")
                ' The diagonal rises by as much as it runs sideways, Abs(LabelX - XCORD), so it is
                ' drawn at 45 degrees. With no shift it is zero length.
                PrintLine(1, (GRND - StartY) * UnitRhXS + YoffR + 0.3 * UnitRhY * UnitRhXS + Abs(LabelX(X) - XCORD(X)))
                PrintLine(1, "  0")
                PrintLine(1, "LINE")
                PrintLine(1, "  8")
                PrintLine(1, "STORMLABELS")
                PrintLine(1, "  6")
                PrintLine(1, "CONTINUOUS")
                PrintLine(1, " 62")
                PrintLine(1, "7")
                PrintLine(1, " 10")
                PrintLine(1, LabelX(X) + XleftR)
                PrintLine(1, " 20")
                PrintLine(1, (GRND - StartY) * UnitRhXS + YoffR + 0.3 * UnitRhY * UnitRhXS + Abs(LabelX(X) - XCORD(X)))
                PrintLine(1, " 11")
                PrintLine(1, LabelX(X) + XleftR)
                PrintLine(1, " 21")
                ' The vertical leg ends 1.5 vertical intervals above ground. A large sideways
                ' shift can make its start higher than this end.
                PrintLine(1, (GRND - StartY) * UnitRhXS + YoffR + 1.5 * UnitRhY * UnitRhXS)
                '
                Sta = XCORD(X)
                ' Same hundreds-and-remainder split as for the first station, applied to the
                ' upstream station XCORD(X).
                StaH = CShort(Fix(Sta / 100))
                StaF = Sta - StaH * 100
                StaGrd = "Sta " & StaH.ToString("0") & "+" & StaF.ToString("00.00#")
                StaGrd = StaGrd & " - Ln: " & LINUM(X).ToString("0")

                PrintLine(1, "  0")
                PrintLine(1, "TEXT")
                PrintLine(1, "  8")
                PrintLine(1, "STORMLABELS")
                PrintLine(1, " 10")
                PrintLine(1, LabelX(X) + XleftR - 0.5 * THTL)
                PrintLine(1, " 20")
                PrintLine(1, (GRND - StartY) * UnitRhXS + YoffR + 0.3 * UnitRhY * UnitRhXS + Abs(LabelX(X) - XCORD(X)) + THTL)
                PrintLine(1, " 40")
                PrintLine(1, THTL)
                PrintLine(1, "  1")
                PrintLine(1, StaGrd)
                Angle = 90
                PrintLine(1, " 50")
                PrintLine(1, Angle)

                ' These labels always say "Rim El." even for types 5 and 6, unlike the first-line
                ' label.
                StaGrd = "Rim El. " & GRND.ToString(UnitFormat)
                PrintLine(1, "  0")
                PrintLine(1, "TEXT")
                PrintLine(1, "  8")
                PrintLine(1, "STORMLABELS")
                PrintLine(1, " 10")
                PrintLine(1, LabelX(X) + XleftR + 1.5 * THTL)
                PrintLine(1, " 20")
                PrintLine(1, (GRND - StartY) * UnitRhXS + YoffR + 0.3 * UnitRhY * UnitRhXS + Abs(LabelX(X) - XCORD(X)) + THTL)
                PrintLine(1, " 40")
                PrintLine(1, THTL)
                PrintLine(1, "  1")
                PrintLine(1, StaGrd)
                Angle = 90
                PrintLine(1, " 50")
                PrintLine(1, Angle)
                '
                StaGrd = "Inv. El. " & INVU(LINUM(X)).ToString(UnitFormat)
                ' The upstream invert of line X is labelled "Out" at this structure.
                StaGrd = StaGrd & " Out"
                PrintLine(1, "  0")
                PrintLine(1, "TEXT")
                PrintLine(1, "  8")
                PrintLine(1, "STORMLABELS")
                PrintLine(1, " 10")
                PrintLine(1, LabelX(X) + XleftR + 3 * THTL)
                PrintLine(1, " 20")
                PrintLine(1, (GRND - StartY) * UnitRhXS + YoffR + 0.3 * UnitRhY * UnitRhXS + Abs(LabelX(X) - XCORD(X)) + THTL)
                PrintLine(1, " 40")
                PrintLine(1, THTL)
                PrintLine(1, "  1")
                PrintLine(1, StaGrd)
                Angle = 90
                PrintLine(1, " 50")
                PrintLine(1, Angle)
                '
                If X < NLINES Then
                    ' Any line after X gets an "In" label with its downstream invert, at 4.5 text
                    ' heights. The last line has no following line, so the check skips it.
                    StaGrd = "Inv. El. " & INVD(LINUM(X + 1)).ToString(UnitFormat)
                    StaGrd = StaGrd & " In"
                    PrintLine(1, "  0")
                    PrintLine(1, "TEXT")
                    PrintLine(1, "  8")
                    PrintLine(1, "STORMLABELS")
                    PrintLine(1, " 10")
                    PrintLine(1, LabelX(X) + XleftR + 4.5 * THTL)
                    PrintLine(1, " 20")
                    PrintLine(1, (GRND - StartY) * UnitRhXS + YoffR + 0.3 * UnitRhY * UnitRhXS + Abs(LabelX(X) - XCORD(X)) + THTL)
                    PrintLine(1, " 40")
                    PrintLine(1, THTL)
                    PrintLine(1, "  1")
                    PrintLine(1, StaGrd)
                    Angle = 90
                    PrintLine(1, " 50")
                    PrintLine(1, Angle)
                End If
            End If
        Next X
        '
        PrintLine(1, "  0")
        ' Closes the ENTITIES section and marks the end of the DXF file.
        PrintLine(1, "ENDSEC")
        PrintLine(1, "  0")
        PrintLine(1, "EOF")
        ' FileClose with no arguments closes every file opened with FileOpen, including file 1.
        FileClose()
        WriteDXF = 0
    End Sub
End Class
