' Draws an elevation profile of one chain of lines onto PlanPic. It takes the downstream and
' upstream line numbers from the DOWN and UP boxes and follows MAINMOD.DNSLN from the upstream
' line back toward the downstream one to build an ordered list in LINUM. From that list it derives
' X positions, a vertical range and grid spacing, and places node and pipe labels so they step
' clear of each other. It then draws the grid, structures, pipes, the optional HGL and EGL,
' ground, cut bands and labels, and finally prints or exports DXF when the Printing or WriteDXF
' flags are set. All intermediate results live in form-level fields (LEG, LINUM, XCORD, LabelX,
' LabelY, SX1 to SY2) that other members of the class also read.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class PLANPROF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Any exception thrown while drawing lands in the Catch at the end, which shows a single plot
    ''' error and restores the pen and font. Whatever was drawn before the failure stays on PlanPic.
    ''' </summary>
    Sub DrawProfile()
        ' ek holds True only so that it can serve as the second Case of the Select on
        ' YScaleMin.Enabled further down.
        Dim ek As Boolean = True
        Try
            ' The wait cursor is cleared once the canvas has been wiped, and again in the Catch.
            ' The two early Exit Sub paths come after that reset, so neither leaves the wait
            ' cursor showing.
            Cursor = System.Windows.Forms.Cursors.WaitCursor

            ' Only LEG(1) is filled below. Xx is raised to 1 when it is 0 before LEG(Xx) is read.
            ReDim LEG(1)
            MHDepth = 0.0#
            DATUM = 0.0#
            HT = 0.0#
            THT = 0.0#
            THTL = 0.0#
            Angle = 0.0#
            Sta = 0.0#

            ' The box texts are rebuilt only when both MAINMOD picks are set. Both picks are
            ' zeroed right after, so a later redraw, such as one after a scale change, reads the
            ' boxes as they already stand.
            If (MAINMOD.PPDOWN > 0 And MAINMOD.PPUP > 0) Then
                If Not LabelBut(6).Checked Then
                    ' Each box text starts with the line number, which HHVal reads back a few
                    ' lines down. VB.Left keeps at most 12 characters of the LID entry.
                    DOWN.Text = MAINMOD.PPDOWN.ToString("0") & My.Resources.StormApp_BlankLinkBlank & VB.Left(MAINMOD.LID(MAINMOD.PPDOWN), 12)
                    UP.Text = MAINMOD.PPUP.ToString("0") & My.Resources.StormApp_BlankLinkBlank & VB.Left(MAINMOD.LID(MAINMOD.PPUP), 12)
                Else
                    ' The station is split into hundreds and a remainder for display. For example,
                    ' Sta 1234.5 gives StaH = Fix(12.345) = 12 and StaF = 34.5, which prints as
                    ' "34.50" with the "00.00#" format.
                    Sta = MAINMOD.USta(System.Math.Abs(1), MAINMOD.PPDOWN)
                    StaH = CShort(Fix(CSng(Sta / 100.0!)))
                    StaF = (Sta - StaH * 100)
                    DOWN.Text = String.Format(My.Resources.planprof__0____Sta__1___2_, MAINMOD.PPDOWN.ToString("0"), StaH.ToString("0"), StaF.ToString("00.00#"))
                    Sta = MAINMOD.USta(System.Math.Abs(1), MAINMOD.PPUP)
                    StaH = CShort(Fix(CSng(Sta / 100.0!)))
                    StaF = (Sta - StaH * 100)
                    UP.Text = String.Format(My.Resources.planprof__0____Sta__1___2_, MAINMOD.PPUP.ToString("0"), StaH.ToString("0"), StaF.ToString("00.00#"))
                End If

            End If

            ' Clearing the picks means the next call skips the block above unless new picks are
            ' made first.
            MAINMOD.PPDOWN = 0
            MAINMOD.PPUP = 0
            UpLineNo = MAINMOD.HHVal(UP.Text)
            DnLineNo = MAINMOD.HHVal(DOWN.Text)
            'Getting u/s line #
            For X = DnLineNo + 1 To UpLineNo
                If MAINMOD.DNSLN(X) = 0 Then
                    UpLineNo = X - 1
                    UP.Text = UpLineNo.ToString("0")
                    GoTo JUMPOUT
                End If
            Next
JUMPOUT:

            ' LEG(1) becomes a space-separated list of line numbers. Str puts a leading space
            ' before each non-negative number, and the counting loop below depends on that.
            LEG(1) = String.Empty
            LEG(1) = LEG(1) + Str(UpLineNo)
            'Finding the lowest pipe line #
            For X = UpLineNo To DnLineNo Step -1
                If X = DnLineNo Then GoTo JUMPOUTofLOOP
                LEG(1) = Str(MAINMOD.DNSLN(X)) & LEG(1)
                X = MAINMOD.DNSLN(X) + 1
            Next

' ArrayProf(Xx) keeps an untouched copy of LEG(Xx), because the parsing below consumes LEG(Xx).
' The copy is put back right after parsing.
JUMPOUTofLOOP:
            COUNT1 = 1
            ReDim ArrayProf(COUNT1)
            If Xx = 0 Then Xx = 1
            ' Both PlanPic and the form surface are wiped. The form's Graphics object is disposed
            ' as soon as it has been cleared.
            PlanPic.Cls()
            Dim ProfilGraphics As System.Drawing.Graphics = Me.CreateGraphics
            ProfilGraphics.Clear(Me.BackColor)
            ProfilGraphics.Dispose()
            Cursor = System.Windows.Forms.Cursors.Default

            ArrayProf(Xx) = LEG(Xx)

            ' Each pass turns the first remaining space into "+", so NLINES ends up equal to the
            ' number of line numbers. For example, " 3 5 8" becomes "+3+5+8" with NLINES = 3.
            NLINES = 0
            For II = 1 To Len(LEG(Xx))
                Start = InStr(LEG(Xx), Chr(32))
                If Start > 0 Then
                    Mid(LEG(Xx), CInt(Start), 1) = "+"
                    NLINES += 1
                End If
            Next II
            ' LINUM uses indices 1 to NLINES. XCORD also uses index 0, for the downstream end of
            ' the first line.
            ReDim LINUM(NLINES)
            ReDim XCORD(NLINES)
            'Getting the line numbers of the reach
            For Z = 1 To NLINES
                L = Len(LEG(Xx))
                LINUM(Z) = MAINMOD.HHVal(LEG(Xx))
                ZZ = Str(Z)
                'Remove the line number just read
                If ZZ <> LEG(Xx) Then
                    ZZ = Str(LINUM(Z))
                    LL = Len(ZZ)
                    LEG(Xx) = VB.Right(LEG(Xx), CShort(L - LL))
                End If
            Next Z

            ' LEG(Xx) is restored from the copy so that it keeps its space-separated form for
            ' other users.
            LEG(Xx) = ArrayProf(Xx)

            'Loading the X coordinates in plot screen
            If LabelBut(6).Checked Then
                XCORD(0) = MAINMOD.USta(System.Math.Abs(0), LINUM(1))
                For X = 1 To NLINES
                    XCORD(X) = MAINMOD.USta(System.Math.Abs(1), LINUM(X))
                Next
            Else
                XCORD(0) = 0
                For X = 1 To NLINES
                    XCORD(X) = XCORD(X - 1) + MAINMOD.RLC(LINUM(X))
                Next
            End If
            'Finding the lowest invert (datum)
            'let datum be large # initially
            DATUM = 100000
            HT = 0
            For X = 1 To NLINES
                If (MAINMOD.INVD(LINUM(X)) < DATUM) Then DATUM = MAINMOD.INVD(LINUM(X))
                If (MAINMOD.INVU(LINUM(X)) < DATUM) Then DATUM = MAINMOD.INVU(LINUM(X))

                If (MAINMOD.HGUP(LINUM(X)) > HT) Then HT = MAINMOD.HGUP(LINUM(X))
                If (MAINMOD.HGDN(LINUM(X)) > HT) Then HT = MAINMOD.HGDN(LINUM(X))

                If (MAINMOD.GE(LINUM(X)) > HT) Then HT = MAINMOD.GE(LINUM(X))
                If (MAINMOD.GED(LINUM(X)) > HT) Then HT = MAINMOD.GED(LINUM(X))

                Other = MAINMOD.INVD(LINUM(X)) + MAINMOD.PRISE(LINUM(X)) + MAINMOD.MCV
                If Other > HT Then HT = Other
                Other = MAINMOD.INVU(LINUM(X)) + MAINMOD.PRISE(LINUM(X)) + MAINMOD.MCV
                If Other > HT Then HT = Other
            Next X

            XMAX = 0.0#
            YMAX = 0.0#

            ' YMIN moves below 0 only for a negative DATUM.
            If DATUM < 0 Then YMIN = DATUM Else YMIN = 0.0#
            XMIN = XCORD(0)
            ' XMAX starts at 0, so it never goes below 0. XMAXMIN keeps the true extent before the
            ' minimum widths below are applied.
            For X = 0 To NLINES
                If XCORD(X) > XMAX Then XMAX = XCORD(X)
                If XCORD(X) < XMIN Then XMIN = XCORD(X)
            Next
            XMAXMIN = XMAX
            ' Very short reaches are widened to at least 25 (metric) or 100 (not metric) so the
            ' grid keeps a usable width.
            Select Case MAINMOD.GoMetric
                Case True
                    If XMAX < 25.0# Then XMAX = 25.0#
                    LText = My.Resources.StormApp_m
                Case Else
                    If XMAX < 100.0# Then XMAX = 100.0#
                    LText = My.Resources.StormApp_Lf
            End Select

            PlanPic.FontSize = 8
            PlanPic.DrawWidth = 1
            PlanPic.DrawStyle = 0
            PlanPic.FillStyle = 0
            PlanPic.FillColor = RGB(0, 0, 255)
            ' A user-chosen X extent replaces the computed one, while XMIN stays as found.
            If ChangeXScale Then
                XMAX = NewXMAX
            End If
            PADX = XMAX - XMIN
            ' When XCOMBO is enabled, the tick spacing is picked from the range of XMAX. Select
            ' Case takes the first Case that matches, so a shared bound goes to the lower band.
            ' For example, US 150 gives 10, US 600 gives 50, and metric 120 gives 10. Otherwise
            ' the spacing typed in XCOMBO is used.
            If XCOMBO.Enabled = True Then
                Select Case MAINMOD.GoMetric
                    Case False

                        Select Case XMAX
                            Case 10.0# To 150.0#
                                SCX = 10.0#
                            Case 150.0# To 400.0#
                                SCX = 25.0#
                            Case 400.0# To 800.0#
                                SCX = 50.0#
                            Case 800.0# To 1500.0#
                                SCX = 100.0#
                            Case 1500.0# To 3000.0#
                                SCX = 200.0#
                            Case 3000.0# To 5000.0#
                                SCX = 400.0#
                            Case Is > 4000.0#
                                SCX = 500.0#
                            Case Else
                                SCX = 10.0#
                        End Select
                    Case True
                        Select Case XMAX
                            Case 5.0 To 50.0
                                SCX = 5.0
                            Case 50.0 To 200.0
                                SCX = 10.0
                            Case 200.0 To 400.0
                                SCX = 25.0
                            Case 400.0 To 800.0
                                SCX = 50.0
                            Case Is > 800.0
                                SCX = 100.0
                            Case Else
                                SCX = 5.0
                        End Select
                End Select
            Else
                SCX = MAINMOD.HHVal(XCOMBO.Text)
            End If
            ' Integer division snaps XMIN to a multiple of SCX. For example, XMIN 137 with SCX 50
            ' gives 2 × 50 = 100.
            XMIN = (XMIN \ SCX) * SCX
            ' Five major Y intervals are used unless the user has changed the Y scale.
            If Not ChangeYScale Then
                YScaleTicks = 5.0#
            End If
            ' Metric uses the truncated DATUM. Otherwise the span is padded by a quarter below
            ' DATUM and one more unit is taken off. For example, DATUM 100 and HT 120 give
            ' CShort(95) - 1 = 94.
            If MAINMOD.GoMetric = True Then
                StartY = CShort(Fix(DATUM))
            Else
                StartY = CShort(DATUM - 0.25# * (HT - DATUM))
                StartY = StartY - 1
            End If

            ' A disabled YScaleMin holds a user value. If that value is not below YScaleMax, it
            ' beeps and falls back to the computed StartY. When enabled, the box just shows the
            ' computed StartY, which the Case ek branch handles.
            Select Case YScaleMin.Enabled
                Case False
                    If MAINMOD.HHVal(YScaleMin.Text) >= MAINMOD.HHVal(YScaleMax.Text) Then
                        VB.Beep()
                        YScaleMin.Text = StartY.ToString(MAINMOD.UnitFormat)
                    End If
                    StartY = CShort(MAINMOD.HHVal(YScaleMin.Text))
                    YScaleMin.Text = StartY.ToString(MAINMOD.UnitFormat)
                Case ek
                    YScaleMin.Text = StartY.ToString(MAINMOD.UnitFormat)
            End Select

            ' Headroom of half the span above StartY is added. With HT 120 and StartY 94, HT
            ' becomes 133.
            HT += (HT - StartY) * 0.5

            ' A user maximum sets YSCALE exactly. The computed case rounds up with Fix + 1 so that
            ' five intervals cover HT. For example, (133 - 94) / 5 = 7.8 gives 8, and YScaleMax
            ' shows 94 + 40 = 134. A zero or negative interval stops the draw with a message.
            Select Case YScaleMax.Enabled
                Case False
                    HT = MAINMOD.HHVal(YScaleMax.Text)
                    YSCALE = (HT - StartY) / YScaleTicks
                    If YSCALE <= 0.0# Then
                        MAINMOD.Msg = My.Resources.planprof_Invalid_Y_Scale_settings__Cannot_plot_
                        VB.MsgBox(MAINMOD.Msg, VB.MsgBoxStyle.Critical, My.Resources.StormApp_Plotting_Error)
                        Exit Sub
                    End If
                    YScaleMax.Text = HT.ToString(MAINMOD.UnitFormat)
                Case True
                    YSCALE = Fix((HT - StartY) / YScaleTicks) + 1
                    If YSCALE <= 0.0# Then
                        MAINMOD.Msg = My.Resources.planprof_Invalid_Y_Scale_settings__Cannot_plot_
                        VB.MsgBox(MAINMOD.Msg, VB.MsgBoxStyle.Critical, My.Resources.StormApp_Plotting_Error)
                        Exit Sub
                    End If
                    YScaleMax.Text = (StartY + YSCALE * YScaleTicks).ToString(MAINMOD.UnitFormat)
            End Select
            'Calculating optimum scale factor for x axis
            LIMIT = CShort(Int(XMAX / SCX))
            ' LIMIT is the number of whole ticks to the right end. When XMAX is not a multiple,
            ' LIMIT is raised by one and XMAX grows by one tick. For example, XMAX 620 with SCX 50
            ' gives LIMIT 13 and XMAX 670. A user X scale keeps LIMIT as truncated.
            If Not ChangeXScale Then
                If LIMIT * SCX < XMAX Then
                    LIMIT = LIMIT + 1
                    If LIMIT * SCX >= XMAX Then
                        XMAX += SCX
                    End If
                End If
            End If
            ' The spacing actually used is written back to XCOMBO, including the auto-picked
            ' value.
            XCOMBO.Text = SCX.ToString("0")
            PADX = XMAX - XMIN

            ' StartY cancels in Bottom_Renamed, leaving StartY minus a fifth of the grid height.
            ' For example, 94 - 0.1 × 80 = 86.
            dx = XMAX - XMIN
            RAD = (0.005 * dx)
            Bottom_Renamed = (StartY - 0.1 * (StartY + 2 * (YSCALE * YScaleTicks) - StartY))
            ' When not zoomed, the window spans from 14% of the width left of XMIN to 8% right of
            ' XMAX. Vertically it runs from StartY + 1.4 × grid height at the top (150 in the
            ' example) down to Bottom_Renamed, so elevation rises upward. When zoomed, the SX and
            ' SY values already set are kept.
            If Not ZoomOn = True Then
                SX1 = XMIN - 0.14 * PADX
                SY1 = StartY + 1.4 * (YSCALE * YScaleTicks)
                SX2 = XMAX + 0.08 * PADX
                SY2 = (Bottom_Renamed)
                SetScroll()
            End If

            'setting coordinates
            PlanPic.Scale(SX1, SY1, SX2, SY2)

            'Position the zoom scroll bars and the corner panel around the plot
            VScroll1.Top = TableLayoutPanel1.Height + MainMenu1.Height
            ' The scroll bars sit inside PlanPic below the top panel and menu, and ScrollPanel
            ' fills the corner where they meet. All three show only while zoomed.
            VScroll1.Height = PlanPic.Height - HScroll1.Height - TableLayoutPanel1.Height - MainMenu1.Height
            VScroll1.Left = PlanPic.Width - VScroll1.Width
            VScroll1.Visible = ZoomOn

            HScroll1.Top = PlanPic.Height - HScroll1.Height
            HScroll1.Left = 0
            HScroll1.Width = PlanPic.Width - VScroll1.Width
            HScroll1.Visible = ZoomOn

            ScrollPanel.Top = HScroll1.Top
            ScrollPanel.Left = VScroll1.Left
            ScrollPanel.Width = VScroll1.Width
            ScrollPanel.Height = HScroll1.Height
            ScrollPanel.Visible = ZoomOn

            ' The label font depends on PFontSize, and the widths of "WMWA" and "AAA" in user
            ' units serve as the space reserved on each side of a node label. The first label sits
            ' 0.67 of the narrow width right of the first node.
            ReDim LabelX(NLINES)
            FontSizeBak = PlanPic.Font.SizeInPoints
            PlanPic.FontBold = False
            If PFontSize < 8 Then
                PlanPic.FontName = "Small Fonts"
            Else
                PlanPic.FontName = "MS Sans Serif"
            End If
            PlanPic.FontSize = PFontSize
            LabelWidthUp = PlanPic.TextWidth("WMWA")
            LabelWidthDn = PlanPic.TextWidth("AAA")
            LabelX(0) = XCORD(0) + LabelWidthDn * 0.67
            ' A label stays on its node when it clears the previous label and the next node.
            ' Otherwise it moves one wide width left if there is room. Failing that, it goes just
            ' right of the previous label, snapping back to the node when within the narrow width.
            ' When the previous label already crowds the node, the label is stacked to its right,
            ' so labels only march rightward and never overlap.
            For X = 1 To NLINES - 1
                'Find out where the node label can be placed
                If LabelX(X - 1) + LabelWidthUp < XCORD(X) - LabelWidthDn Then
                    If XCORD(X + 1) - LabelWidthDn > XCORD(X) + LabelWidthUp Then
                        'next node has no problem
                        LabelX(X) = XCORD(X)
                    ElseIf XCORD(X) - LabelWidthDn - LabelWidthUp > (LabelX(X - 1) + LabelWidthUp) Then
                        LabelX(X) = XCORD(X) - LabelWidthUp
                    Else
                        LabelX(X) = LabelX(X - 1) + LabelWidthUp + LabelWidthDn
                        If System.Math.Abs(LabelX(X) - XCORD(X)) <= LabelWidthDn Then LabelX(X) = XCORD(X)
                    End If
                Else
                    LabelX(X) = LabelX(X - 1) + LabelWidthUp + LabelWidthDn
                End If
            Next X

            ' The last node has no following node to check, so only the gap to the previous label
            ' decides where it goes.
            X = NLINES
            If LabelX(X - 1) + LabelWidthUp < XCORD(X) - LabelWidthDn Then
                LabelX(X) = XCORD(X)
            Else
                LabelX(X) = LabelX(X - 1) + LabelWidthUp + LabelWidthDn
            End If

            ' LabelY(X) = 0 means the pipe label is drawn along the pipe. A nonzero value is the
            ' height of a leader-line label, which is tested later with If LabelY(X). LabelY(0)
            ' stays 0 from the ReDim.
            ReDim LabelY(NLINES)

            ' The text is built the same way as the drawn label, so its width here matches what is
            ' printed later.
            For X = 1 To NLINES
                Select Case MAINMOD.GoMetric
                    Case True
                        Select Case MAINMOD.LTYPE(LINUM(X))
                            Case LineType.StormApp_Cir
                                LabelText = (MAINMOD.PRISE(LINUM(X)) * MAINMOD.InchPerFt).ToString("0") & EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(MAINMOD.UnitIn) & My.Resources.StormApp_BlankAtBlank
                            Case Else
                                LabelText = (MAINMOD.PRISE(LINUM(X)) * MAINMOD.InchPerFt).ToString("0") & " x " & (MAINMOD.PSPAN(LINUM(X)) * MAINMOD.InchPerFt).ToString("0") & EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(MAINMOD.UnitIn) & " @ "
                        End Select
                    Case False
                        If MAINMOD.LTYPE(LINUM(X)) = LineType.StormApp_Cir Then
                            LabelText = (MAINMOD.PRISE(LINUM(X)) * MAINMOD.InchPerFt).ToString("0") & "" & Chr(34) & " @ "
                        Else
                            LabelText = (MAINMOD.PRISE(LINUM(X)) * MAINMOD.InchPerFt).ToString("0") & "" & Chr(34) & " x " & (MAINMOD.PSPAN(LINUM(X)) * MAINMOD.InchPerFt).ToString("0") & "" & Chr(34) & " @ "
                        End If
                End Select
                LabelText = LabelText & (MAINMOD.SLINV(LINUM(X)) * 100).ToString(MAINMOD.UnitFormat) & My.Resources.StormApp_PercentMark
                LabelText = MAINMOD.RLC(LINUM(X)).ToString(MAINMOD.LineFormat) & LText & My.Resources.StormApp_BlankLinkBlank & LabelText
                'testing out whether need labeling or not
                LabelWidthUp = PlanPic.TextWidth(LabelText)
                ' The label goes on a leader when 1.1 × its width exceeds the clear run between
                ' the two structures, which is the node gap minus half of each StrLen.
                If LabelWidthUp * 1.1 > XCORD(X) - MAINMOD.StrLen(LINUM(X)) * 0.5 - (XCORD(X - 1) + MAINMOD.StrLen(MAINMOD.DNSLN(LINUM(X))) * 0.5) Then
                    ' The leader height is one YSCALE under INVD plus one text height, or 1.5 text
                    ' heights above StartY for low pipes.
                    If MAINMOD.INVD(LINUM(X)) > StartY + YSCALE Then
                        LabelY(X) = MAINMOD.INVD(LINUM(X)) - YSCALE + System.Math.Abs(PlanPic.TextHeight(LabelWidthUp))
                    Else
                        LabelY(X) = StartY + 1.5 * System.Math.Abs(PlanPic.TextHeight(LabelWidthUp))
                    End If
                    'See no problems w the previous label
                    If Not LabelY(X - 1) + System.Math.Abs(PlanPic.TextHeight(LabelWidthUp)) <= LabelY(X) - System.Math.Abs(PlanPic.TextHeight(LabelWidthUp)) Then
                        LabelY(X) = LabelY(X - 1) + 1.5 * System.Math.Abs(PlanPic.TextHeight(LabelWidthUp))
                        If LabelY(X) >= MAINMOD.INVD(LINUM(X)) Then LabelY(X) = StartY + 1.5 * System.Math.Abs(PlanPic.TextHeight(LabelWidthUp))
                    End If
                Else
                    LabelY(X) = 0.0#
                End If
            Next X
            PlanPic.FontSize = FontSizeBak
            PlanPic.FontName = "MS Sans Serif"

            '''''''''''''''''''''''''''''''''''''''''
            'Drawing the grid start from here

            PlanPic.DrawWidth = 1
            PlanPic.DrawStyle = 0
            PlanPic.FillStyle = 0

            ' Minor lines per major interval start at twice YSCALE, are halved above 10, and are
            ' capped at 5 if still 10 or more. For example, YSCALE 8 gives 16, then 8. YSCALE 12
            ' gives 24, then 12, then 5.
            InterYScale = CShort(YSCALE * 2)
            If InterYScale > 10.0# Then InterYScale = InterYScale / 2
            If InterYScale >= 10.0# Then InterYScale = 5


            ' Minor lines are drawn at fractions k / InterYScale of each interval. The last one
            ' falls on the next major line. LabelBut(4) suppresses them.
            For V = 0 To CShort(YScaleTicks - 1)
                If Not (LabelBut(4).Checked) Then
                    IncV = V
                    For Y = 1 To CShort(InterYScale)
                        IncV += 1 / InterYScale

                        PlanPic.Line(XMIN, StartY + IncV * YSCALE, LIMIT * SCX, StartY + IncV * YSCALE, RGB(200, 200, 200), False, False)
                    Next Y
                End If
            Next V
            PlanPic.FontBold = True
            ' Both end verticals are always drawn, and LabelBut(5) hides only the interior ones.
            ' Each tick gets a plain reach value or a station label. For example, 1250 reads
            ' "12+50".
            For V = XMIN \ SCX To LIMIT
                If V = XMIN \ SCX Or V = LIMIT Then
                    PlanPic.Line(V * SCX, StartY, V * SCX, StartY + YSCALE * YScaleTicks, RGB(110, 110, 110), False, False)
                Else
                    If Not (LabelBut(5).Checked) Then PlanPic.Line(V * SCX, StartY, V * SCX, StartY + YSCALE * YScaleTicks, RGB(110, 110, 110), False, False)
                End If
                PlanPic.CurrentX = V * SCX
                If Not LabelBut(6).Checked Then
                    GridText = Str(V * SCX)
                Else
                    Sta = V * SCX
                    StaH = CShort(Fix(CSng(Sta / 100.0!)))
                    StaF = (Sta - StaH * 100)
                    GridText = StaH.ToString("0") & "+" & StaF.ToString("00")
                End If

                ' Abs keeps the text offsets pointing the same way whatever sign TextHeight has
                ' under the upward-positive scale. The label is centred under its tick.
                PlanPic.CurrentY = StartY - 0.5 * System.Math.Abs(PlanPic.TextHeight(GridText))
                PlanPic.CurrentX = PlanPic.CurrentX - 0.5 * PlanPic.TextWidth(GridText)
                PlanPic.Print(GridText)
            Next V


            ' The elevation axis title is placed above the top-left corner of the grid.
            GridText = String.Format(My.Resources.StormApp_Elev__0_, EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(MAINMOD.UnitFeet))

            PlanPic.CurrentY = StartY + YSCALE * YScaleTicks + 2 * System.Math.Abs(PlanPic.TextHeight(GridText))
            PlanPic.CurrentX = (XMIN \ SCX) * SCX - 0.01 * PlanPic.ScaleWidth - 1.25 * System.Math.Abs(PlanPic.TextWidth(GridText))
            PlanPic.Print(GridText)

            PlanPic.DrawWidth = 1

            ' Horizontal major lines reach 1% of ScaleWidth left of XMIN as a tick, and both
            ' branches draw the same line. Values are cut to hundredths, so 94.567 shows as 94.56.
            For V = 0 To CShort(YScaleTicks)
                If V = 0 Or V = YScaleTicks Then
                    PlanPic.Line(XMIN - 0.01 * PlanPic.ScaleWidth, StartY + V * YSCALE, LIMIT * SCX, StartY + V * YSCALE, RGB(110, 110, 110), False, False)
                Else
                    PlanPic.Line(XMIN - 0.01 * PlanPic.ScaleWidth, StartY + V * YSCALE, LIMIT * SCX, StartY + V * YSCALE, RGB(110, 110, 110), False, False)
                End If
                YLAB = StartY + V * YSCALE
                YLAB = Fix(YLAB * 100) / 100
                GridText = YLAB.ToString(MAINMOD.UnitFormat)
                PlanPic.CurrentY = StartY + V * YSCALE + 0.5 * System.Math.Abs(PlanPic.TextHeight(GridText))
                PlanPic.CurrentX = XMIN - 0.01 * PlanPic.ScaleWidth - 1.25 * PlanPic.TextWidth(GridText)
                PlanPic.Print(GridText)

            Next V

            ' The X axis title goes at the right end, below the grid.
            If Not LabelBut(6).Checked Then
                GridText = String.Format(My.Resources.StormApp_Reach__0_, EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(MAINMOD.UnitFeet))
            Else
                GridText = String.Format(My.Resources.planprof_Sta__0_, EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(MAINMOD.UnitFeet))
            End If
            PlanPic.CurrentX = LIMIT * SCX - 0.5 * System.Math.Abs(PlanPic.TextHeight(GridText))
            PlanPic.CurrentY = StartY - 2 * System.Math.Abs(PlanPic.TextHeight(GridText))

            PlanPic.Print(GridText)

            '''''''''''''''GRID OVER'''''''''''''''''''''
            PlanPic.DrawWidth = 2
            ' MHDepth is how far each structure box extends below its invert.
            If MAINMOD.GoMetric Then
                MHDepth = 0.17
            Else
                MHDepth = 0.5
            End If
            ' Types 5 and 6 get zero width, so pipes and ground meet them at the node itself.
            Select Case MAINMOD.INLTYPE(MAINMOD.DNSLN(LINUM(1)))
                'Outfall H & W are invalid, so set radius to 0.0
                Case 5, 6
                    MHRadD = 0.0#
                Case Else
                    MHRadD = MAINMOD.StrLen(MAINMOD.DNSLN(LINUM(1))) * 0.5
            End Select
            ' A zero GED is treated as absent, and the top then defaults to MCV above the pipe
            ' crown at that end.
            If MAINMOD.GED(LINUM(1)) = 0 Then GRND = MAINMOD.MCV + MAINMOD.INVD(LINUM(1)) + MAINMOD.PRISE(LINUM(1)) Else GRND = MAINMOD.GED(LINUM(1))
            'Starting line
            If (MAINMOD.DNSLN(LINUM(1)) <> 0 And MAINMOD.INLTYPE(MAINMOD.DNSLN(LINUM(1))) <> 5 And MAINMOD.INLTYPE(MAINMOD.DNSLN(LINUM(1))) <> 6) Then
                PlanPic.Line(XCORD(0) - MHRadD, MAINMOD.INVD(LINUM(1)), _
                      XCORD(0) + MHRadD, MAINMOD.INVD(LINUM(1)) - MHDepth, _
                      RGB(49, 106, 197), True, True)
                PlanPic.Line(XCORD(0) - MHRadD, MAINMOD.INVD(LINUM(1)), _
                      XCORD(0) - MHRadD, GRND, RGB(49, 106, 197), False, False)
                PlanPic.Line(XCORD(0) + MHRadD, GRND, RGB(49, 106, 197))
                PlanPic.Line(XCORD(0) + MHRadD, MAINMOD.INVD(LINUM(1)), RGB(49, 106, 197))
            End If
            ' MHRadD belongs to the structure at the downstream end of this line, and MHRad to the
            ' one at its upstream end.
            For X = 1 To NLINES
                Select Case MAINMOD.INLTYPE(MAINMOD.DNSLN(LINUM(X)))
                    'Outfall H & W are invalid, so set radius to 0.0
                    Case 5, 6
                        MHRadD = 0.0#
                    Case Else
                        MHRadD = MAINMOD.StrLen(MAINMOD.DNSLN(LINUM(X))) * 0.5
                End Select
                Select Case MAINMOD.INLTYPE(LINUM(X))
                    'Outfall H & W are invalid, so set radius to 0.0
                    Case 5, 6
                        MHRad = 0.0#
                    Case Else
                        MHRad = MAINMOD.StrLen(LINUM(X)) * 0.5
                End Select
                ' Each pipe is drawn as a closed outline: up the upstream face, along the crown
                ' downstream, down to the downstream invert, and back. Without a downstream
                ' structure, the outline starts right at the node rather than offset by MHRadD.
                ' Type 5 uses PRISE as its horizontal offset at the upstream end.
                If MAINMOD.DNSLN(LINUM(X)) = 0 Then
                    PlanPic.Line(XCORD(X) - MHRad, MAINMOD.INVU(LINUM(X)), XCORD(X) - MHRad, MAINMOD.INVU(LINUM(X)) + MAINMOD.PRISE(LINUM(X)), RGB(49, 106, 197), False, False)
                    PlanPic.Line(XCORD(X - 1), MAINMOD.INVD(LINUM(X)) + MAINMOD.PRISE(LINUM(X)), RGB(49, 106, 197))
                    PlanPic.Line(XCORD(X - 1), MAINMOD.INVD(LINUM(X)), RGB(49, 106, 197))
                    PlanPic.Line(XCORD(X) - MHRad, MAINMOD.INVU(LINUM(X)), RGB(49, 106, 197))
                Else
                    Select Case MAINMOD.INLTYPE(LINUM(X))
                        Case 5
                            PlanPic.Line(XCORD(X) + MAINMOD.PRISE(LINUM(X)), MAINMOD.INVU(LINUM(X)), XCORD(X) - MHRad, MAINMOD.INVU(LINUM(X)) + MAINMOD.PRISE(LINUM(X)), RGB(49, 106, 197), False, False)
                            PlanPic.Line(XCORD(X - 1) + MHRadD, MAINMOD.INVD(LINUM(X)) + MAINMOD.PRISE(LINUM(X)), RGB(49, 106, 197))
                            PlanPic.Line(XCORD(X - 1) + MHRadD, MAINMOD.INVD(LINUM(X)), RGB(49, 106, 197))
                            PlanPic.Line(XCORD(X) + MAINMOD.PRISE(LINUM(X)), MAINMOD.INVU(LINUM(X)), _
                                        RGB(49, 106, 197))
                        Case Else
                            PlanPic.Line(XCORD(X) - MHRad, MAINMOD.INVU(LINUM(X)), XCORD(X) - MHRad, MAINMOD.INVU(LINUM(X)) + MAINMOD.PRISE(LINUM(X)), RGB(49, 106, 197), False, False)
                            PlanPic.Line(XCORD(X - 1) + MHRadD, MAINMOD.INVD(LINUM(X)) + MAINMOD.PRISE(LINUM(X)), RGB(49, 106, 197))
                            PlanPic.Line(XCORD(X - 1) + MHRadD, MAINMOD.INVD(LINUM(X)), RGB(49, 106, 197))
                            PlanPic.Line(XCORD(X) - MHRad, MAINMOD.INVU(LINUM(X)), _
                                       RGB(49, 106, 197))
                    End Select
                End If

                ' GRND is this line's upstream top. It is reused by the ground line, the cut bands
                ' and the node labels below.
                If MAINMOD.GE(LINUM(X)) = 0.0# Then GRND = MAINMOD.MCV + MAINMOD.INVU(LINUM(X)) + MAINMOD.PRISE(LINUM(X)) Else GRND = MAINMOD.GE(LINUM(X))
                ' Type 5 gets only a wall from the crown up to GRND, type 6 gets nothing, and
                ' other types get a sump box and a full outline.
                Select Case MAINMOD.INLTYPE(LINUM(X))
                    Case 5
                        PlanPic.Line(XCORD(X) - MHRad, MAINMOD.INVU(LINUM(X)) + MAINMOD.PRISE(LINUM(X)), XCORD(X) - MHRad, GRND, RGB(49, 106, 197), False, False)
                    Case 6 'Nothing is drawn for this inlet type
                    Case Else
                        PlanPic.Line(XCORD(X) - MHRad, MAINMOD.INVU(LINUM(X)), XCORD(X) + MHRad, MAINMOD.INVU(LINUM(X)) - MHDepth, RGB(49, 106, 197), True, True)
                        PlanPic.Line(XCORD(X) - MHRad, MAINMOD.INVU(LINUM(X)), XCORD(X) - MHRad, GRND, RGB(49, 106, 197), False, False)
                        PlanPic.Line(XCORD(X) + MHRad, GRND, RGB(49, 106, 197))
                        PlanPic.Line(XCORD(X) + MHRad, MAINMOD.INVU(LINUM(X)), RGB(49, 106, 197))
                End Select
                ' The HGL is drawn in red, but only when results exist and LabelBut(2) is off.
                ' With a jump, the path goes to the jump point, skips JmpLen, and carries on to
                ' HGUP. A downstream structure adds a step from its HGJ at the node centre. Each
                ' line ends with a step to its own HGJ at the upstream node.
                If Not LabelBut(2).Checked And MAINMOD.CurrentCalc Then
                    If MAINMOD.Jump(LINUM(X)) Then
                        If MAINMOD.DNSLN(LINUM(X)) > 0 Then
                            PlanPic.Line(XCORD(X - 1), MAINMOD.HGJ(MAINMOD.DNSLN(LINUM(X))), XCORD(X - 1) + MHRadD, MAINMOD.HGDN(LINUM(X)), RGB(255, 0, 0), False, False)
                        Else
                            PlanPic.Line(XCORD(X - 1), MAINMOD.HGDN(LINUM(X)), XCORD(X - 1) + MAINMOD.JmpLoc(LINUM(X)), MAINMOD.HGJ2(LINUM(X)), RGB(255, 0, 0), False, False)
                        End If
                        PlanPic.Line(XCORD(X - 1) + MAINMOD.JmpLoc(LINUM(X)) + MAINMOD.JmpLen(LINUM(X)), MAINMOD.HGJ1(LINUM(X)), RGB(255, 0, 0))
                        PlanPic.Line(XCORD(X) - MHRad, MAINMOD.HGUP(LINUM(X)), RGB(255, 0, 0))
                    Else
                        If MAINMOD.DNSLN(LINUM(X)) > 0 Then
                            PlanPic.Line(XCORD(X - 1), MAINMOD.HGJ(MAINMOD.DNSLN(LINUM(X))), XCORD(X - 1) + MHRadD, MAINMOD.HGDN(LINUM(X)), RGB(255, 0, 0), False, False)
                            PlanPic.Line(XCORD(X - 1) + MHRadD, MAINMOD.HGDN(LINUM(X)), XCORD(X) - MHRad, MAINMOD.HGUP(LINUM(X)), RGB(255, 0, 0), False, False)
                        Else
                            PlanPic.Line(XCORD(X - 1), MAINMOD.HGDN(LINUM(X)), XCORD(X) - MHRad, MAINMOD.HGUP(LINUM(X)), RGB(255, 0, 0), False, False)
                        End If
                    End If
                    PlanPic.Line(XCORD(X), MAINMOD.HGJ(LINUM(X)), RGB(255, 0, 0))
                End If

                ' The EGL follows the same path as the HGL using EG values, or HGJ plus HVJ at the
                ' jump ends. It is thin and dashed, and the pen is restored to solid width 2
                ' afterwards for the pipes.
                If Not LabelBut(7).Checked And MAINMOD.CurrentCalc Then
                    PlanPic.DrawWidth = 1
                    PlanPic.DrawStyle = 1
                    If MAINMOD.Jump(LINUM(X)) Then
                        If MAINMOD.DNSLN(LINUM(X)) > 0 Then
                            PlanPic.Line(XCORD(X - 1), MAINMOD.EGJ(MAINMOD.DNSLN(LINUM(X))), XCORD(X - 1) + MHRadD, MAINMOD.EGD(LINUM(X)), RGB(0, 0, 0), False, False)
                        Else
                            PlanPic.Line(XCORD(X - 1), MAINMOD.EGD(LINUM(X)), XCORD(X - 1) + MAINMOD.JmpLoc(LINUM(X)), MAINMOD.HGJ2(LINUM(X)) + MAINMOD.HVJ2(LINUM(X)), RGB(0, 0, 0), False, False)
                        End If
                        PlanPic.Line(XCORD(X - 1) + MAINMOD.JmpLoc(LINUM(X)) + MAINMOD.JmpLen(LINUM(X)), MAINMOD.HGJ1(LINUM(X)) + MAINMOD.HVJ1(LINUM(X)), RGB(0, 0, 0))
                        PlanPic.Line(XCORD(X) - MHRad, MAINMOD.EGU(LINUM(X)), RGB(0, 0, 0))
                    Else
                        If MAINMOD.DNSLN(LINUM(X)) > 0 Then
                            PlanPic.Line(XCORD(X - 1), MAINMOD.EGJ(MAINMOD.DNSLN(LINUM(X))), XCORD(X - 1) + MHRadD, MAINMOD.EGD(LINUM(X)), RGB(0, 0, 0), False, False)
                            PlanPic.Line(XCORD(X - 1) + MHRadD, MAINMOD.EGD(LINUM(X)), XCORD(X) - MHRad, MAINMOD.EGU(LINUM(X)), RGB(0, 0, 0), False, False)
                        Else
                            PlanPic.Line(XCORD(X - 1), MAINMOD.EGD(LINUM(X)), XCORD(X) - MHRad, MAINMOD.EGU(LINUM(X)), RGB(0, 0, 0), False, False)
                        End If
                    End If
                    PlanPic.Line(XCORD(X), MAINMOD.EGJ(LINUM(X)), RGB(0, 0, 0))
                    PlanPic.DrawStyle = 0
                    PlanPic.DrawWidth = 2
                End If

                ' GRNDD is the downstream top and uses the same fallback as GRND.
                If MAINMOD.GED(LINUM(X)) = 0 Then
                    GRNDD = MAINMOD.MCV + MAINMOD.INVD(LINUM(X)) + MAINMOD.PRISE(LINUM(X))
                Else
                    GRNDD = MAINMOD.GED(LINUM(X))
                End If
                ' The ground line runs between the structure edges rather than the node centres.
                If Not LabelBut(3).Checked Then
                    PlanPic.Line(XCORD(X - 1) + MHRadD, GRNDD, XCORD(X) - MHRad, GRND, RGB(0, 175, 0), False, False)
                End If

                ' S selects which of the three cut sets to show, with 0 meaning none. Station mode
                ' always turns them off.
                If MENUCUT1.Checked Then
                    S = 1
                Else
                    If MENUCUT2.Checked Then
                        S = 2
                    Else
                        If MENUCUT3.Checked Then
                            S = 3
                        Else
                            S = 0
                        End If
                    End If
                End If

                If LabelBut(6).Checked Then S = 0

                ' The cut bands sit in a row half a YSCALE below the top of the grid. Each band
                ' with positive CutLength adds a segment and a circle and moves XDN to its end. A
                ' drop line runs to GRND when the band ends on the node, and otherwise to INVD +
                ' SLINV × distance + 1.25 × PRISE.
                If S > 0 Then
                    PlanPic.FontBold = False
                    PlanPic.FontSize = 8
                    PlanPic.FontName = "MS Sans Serif"
                    Radi = PlanPic.TextWidth("X") * 0.25
                    PlanPic.DrawWidth = 1
                    PlanPic.FontBold = False
                    PlanPic.FillColor = RGB(0, 0, 0)
                    YUP = StartY + (YScaleTicks - 0.5) * YSCALE
                    YDN = YUP
                    XDN = XCORD(X - 1)
                    PlanPic.PSet(XDN, YDN)
                    PlanPic.Circle(XDN, YDN, Radi, RGB(0, 0, 0), , , 1)


                    CVDN = GRNDD - MAINMOD.INVD(LINUM(X))

                    CVUP = GRND - MAINMOD.INVU(LINUM(X))
                    ' The bands are walked from 9 down to 1 when the downstream cover is deeper,
                    ' so the order matches which end is deeper.
                    If CVDN > CVUP Then
                        YBegin = 9
                        YEnd = 1
                        YStep = -1
                    Else
                        YBegin = 1
                        YEnd = 9
                        YStep = 1
                    End If
                    For Y = YBegin To YEnd Step YStep
                        If MAINMOD.CutLength(S, LINUM(X), Y) > 0.0# Then
                            XUP = XDN + MAINMOD.CutLength(S, LINUM(X), Y)
                            PlanPic.Line(XDN, YDN, XUP, YUP, RGB(0, 0, 0), False, False)
                            PlanPic.Circle(XUP, YUP, Radi, RGB(0, 0, 0), , , 1)
                            If XUP = XCORD(X) Then
                                PlanPic.Line(XUP, YUP + 1.0 * Radi, XUP, GRND + 1.0 * Radi, RGB(0, 0, 0), False, False)
                            Else
                                PlanPic.Line(XUP, YUP + 1.0 * Radi, XUP, MAINMOD.INVD(LINUM(X)) + (MAINMOD.SLINV(LINUM(X)) * (XUP - XCORD(X - 1))) + (1.25 * MAINMOD.PRISE(LINUM(X))), RGB(0, 0, 0), False, False)
                            End If
                            ' Band 1 shows 0 to CDepth, bands 2 to 8 show steps of CIncr, and band
                            ' 9 shows an open upper range. For example, CDepth 4 and CIncr 2 give
                            ' (0-4), (4-6), and so on up to (16-18), then (>22).
                            Select Case Y
                                Case 1
                                    LabelText = "(0-" & MAINMOD.CDepth(S).ToString("0") & ")"
                                Case 2 To 8
                                    LabelText = "(" & (MAINMOD.CDepth(S) + (Y - 2) * MAINMOD.CIncr(S)).ToString("0")
                                    LabelText = LabelText & "-" & (MAINMOD.CDepth(S) + (Y - 2) * MAINMOD.CIncr(S) + MAINMOD.CIncr(S)).ToString("0")
                                    LabelText = LabelText & ")"
                                Case 9
                                    LabelText = (MAINMOD.CDepth(S) + Y * MAINMOD.CIncr(S)).ToString("0")
                                    LabelText = "(>" & LabelText & ")"
                            End Select

                            ' The depth range is printed above the band row and the length below
                            ' it, both centred on the segment.
                            PlanPic.CurrentY = YUP + 1.3 * System.Math.Abs(PlanPic.TextHeight(LabelText))
                            PlanPic.CurrentX = XUP - 0.5 * (XUP - XDN) - 0.5 * System.Math.Abs(PlanPic.TextWidth(LabelText))
                            PlanPic.Print(LabelText)
                            LabelText = MAINMOD.CutLength(S, LINUM(X), Y).ToString(MAINMOD.LineFormat) & " " & EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(MAINMOD.UnitFeet)
                            PlanPic.CurrentY = YUP - 0.15 * System.Math.Abs(PlanPic.TextHeight(LabelText))
                            PlanPic.CurrentX = XUP - 0.5 * (XUP - XDN) - 0.5 * System.Math.Abs(PlanPic.TextWidth(LabelText))
                            PlanPic.Print(LabelText)
                            XDN = XUP
                        End If
                    Next Y
                End If
                'Reset printpic
                PlanPic.DrawWidth = 2
                PlanPic.FillColor = RGB(0, 0, 255)
                PlanPic.FontBold = True
                ' Node labels are shown unless LabelBut(0) is checked. On the first line, the
                ' downstream start node is labelled too, using GRND1. Each rotated text is set up
                ' through XDN, YDN and Angle, then ConvertToPixels is called, then
                ' PrintTextAtAnAngle.
                If Not LabelBut(0).Checked Then
                    PlanPic.DrawWidth = 1
                    FontSizeBak = PlanPic.Font.SizeInPoints
                    PlanPic.FontSize = PFontSize
                    If PFontSize < 8 Then
                        PlanPic.FontName = "Small Fonts"
                    Else
                        PlanPic.FontName = "MS Sans Serif"
                    End If
                    PlanPic.FontBold = False
                    If X = 1 Then
                        If MAINMOD.GED(LINUM(X)) = 0.0# Then GRND1 = MAINMOD.MCV + MAINMOD.INVD(LINUM(X)) + MAINMOD.PRISE(LINUM(X)) Else GRND1 = MAINMOD.GED(LINUM(X))


                        XDN = XCORD(0)
                        YDN = GRND1 + (YSCALE * 0.1)
                        XUP = LabelX(0)
                        YUP = YDN - PlanPic.TextHeight("S")
                        PlanPic.Line(XDN, YDN, XUP, YUP, RGB(0, 0, 0), False, False)

                        ' The leader rises to 0.1 YSCALE below the top of the grid, where the
                        ' rotated text starts.
                        YUP = StartY + YSCALE * YScaleTicks
                        YUP = YUP - 0.1 * YSCALE
                        PlanPic.Line(XUP, YUP, RGB(0, 0, 0))

                        Sta = XCORD(0)
                        StaH = CShort(Fix(CSng(Sta / 100.0!)))
                        StaF = (Sta - StaH * 100)
                        LabelText = String.Format(My.Resources.planprof_Sta__0___1_, StaH.ToString("0"), StaF.ToString("00.00#"))
                        ' An outfall suffix is added when the first line has no downstream
                        ' structure. In that case the out-invert column is skipped and the
                        ' in-invert column moves closer.
                        If MAINMOD.DNSLN(LINUM(X)) = 0 Then
                            LabelText = LabelText & My.Resources.planprof_BlankLinkBlank_Outfall
                        End If
                        XDN = LabelX(0) - LabelWidthDn * 0.67
                        YDN = GRND1 + YSCALE - PlanPic.TextHeight("S")
                        Angle = 90
                        ConvertToPixels()
                        PlanPic.PrintTextAtAnAngle(Angle, XDN, YDN, LabelText)

                        XDN = LabelX(0)
                        YDN = GRND1 + YSCALE - PlanPic.TextHeight("S")
                        If MAINMOD.DNSLN(LINUM(X)) = 0 Then
                            LabelText = String.Format(My.Resources.planprof_Grnd__El___0_, GRND1.ToString(MAINMOD.UnitFormat))
                        Else
                            Select Case MAINMOD.INLTYPE(MAINMOD.DNSLN(LINUM(X)))
                                Case 5, 6
                                    LabelText = String.Format(My.Resources.planprof_Grnd__El___0_, GRND1.ToString(MAINMOD.UnitFormat))
                                Case Else
                                    LabelText = String.Format(My.Resources.planprof_Rim_El___0_, GRND1.ToString(MAINMOD.UnitFormat))

                            End Select
                        End If
                        ConvertToPixels()
                        PlanPic.PrintTextAtAnAngle(Angle, XDN, YDN, LabelText)
                        XDN = LabelX(0) + 1.5 * PlanPic.TextWidth("S")
                        YDN = GRND1 + YSCALE - PlanPic.TextHeight("S")
                        If MAINMOD.DNSLN(LINUM(X)) > 0 Then
                            LabelText = String.Format(My.Resources.planprof_Inv__El___0__Out, MAINMOD.INVU(MAINMOD.DNSLN(LINUM(X))).ToString(MAINMOD.UnitFormat))
                            ConvertToPixels()
                            PlanPic.PrintTextAtAnAngle(Angle, XDN, YDN, LabelText)
                        End If
                        ' The colon joins two statements. The in-invert column shifts by 2 or 0.9
                        ' character widths depending on whether an out-invert column precedes it.
                        XDN = LabelX(0) + PlanPic.TextWidth("S") : If MAINMOD.DNSLN(LINUM(X)) > 0 Then
                            XDN += 2 * PlanPic.TextWidth("S")
                        Else
                            XDN += 0.9 * PlanPic.TextWidth("S")
                        End If
                        YDN = GRND1 + YSCALE - PlanPic.TextHeight("S")
                        LabelText = String.Format(My.Resources.planprof_Inv__El___0__In, MAINMOD.INVD(LINUM(X)).ToString(MAINMOD.UnitFormat))
                        ConvertToPixels()
                        PlanPic.PrintTextAtAnAngle(Angle, XDN, YDN, LabelText)
                    End If

                    ' The leader makes a short tick above GRND, then slopes to LabelX(X). Its rise
                    ' is the horizontal offset converted through pixels and the form's aspect
                    ' ratio, capped at 0.9 YSCALE above GRND, before it goes up to the label row.
                    XDN = XCORD(X)
                    YDN = GRND + (YSCALE * 0.1)
                    XUP = XDN
                    YUP = GRND + (YSCALE * 0.2)
                    PlanPic.Line(XDN, YDN, XUP, YUP, RGB(0, 0, 0), False, False)
                    XDN = LabelX(X)
                    YDN = (YUP - PlanPic.ScaleY(PlanPic.ScaleX(System.Math.Abs(LabelX(X) - XCORD(X)), VB6Constants.vbUser, VB6Constants.vbPixels) * (VB6Compatability.PixelsToTwipsY(Me.Height) / VB6Compatability.PixelsToTwipsX(Me.Width)), VB6Constants.vbPixels, VB6Constants.vbUser))
                    If YDN > GRND + 0.9 * YSCALE Then YDN = GRND + 0.9 * YSCALE
                    PlanPic.Line(XDN, YDN, RGB(0, 0, 0))
                    'Calculating up stream label
                    YUP = StartY + YSCALE * YScaleTicks
                    YUP = YUP - 0.1 * YSCALE

                    PlanPic.Line(XDN, YUP, RGB(0, 0, 0))

                    Sta = XCORD(X)
                    StaH = CShort(Fix(CSng(Sta / 100.0!)))
                    StaF = (Sta - StaH * 100)

                    ' The columns are station and line number, rim or ground elevation, out
                    ' invert, and the next line's in invert. The last node has no next line, so it
                    ' gets no in invert.
                    LabelText = String.Format(My.Resources.planprof_Sta__0___1____Ln___2_, StaH.ToString("0"), StaF.ToString("00.00#"), LINUM(X).ToString("0"))

                    XDN = LabelX(X) - LabelWidthDn * 0.6
                    YDN = GRND + YSCALE
                    Angle = 90
                    ConvertToPixels()
                    PlanPic.PrintTextAtAnAngle(Angle, XDN, YDN, LabelText)

                    XDN = LabelX(X)
                    YDN = GRND + YSCALE

                    Select Case MAINMOD.INLTYPE(LINUM(X))
                        Case 5, 6
                            LabelText = String.Format(My.Resources.planprof_Grnd__El___0_, GRND.ToString(MAINMOD.UnitFormat))
                        Case Else
                            LabelText = String.Format(My.Resources.planprof_Rim_El___0_, GRND.ToString(MAINMOD.UnitFormat))
                    End Select
                    ConvertToPixels()
                    PlanPic.PrintTextAtAnAngle(Angle, XDN, YDN, LabelText)
                    XDN = LabelX(X) + 1.5 * PlanPic.TextWidth("S")
                    YDN = GRND + YSCALE
                    LabelText = String.Format(My.Resources.planprof_Inv__El___0__Out, MAINMOD.INVU(LINUM(X)).ToString(MAINMOD.UnitFormat))
                    ConvertToPixels()
                    PlanPic.PrintTextAtAnAngle(Angle, XDN, YDN, LabelText)
                    If X < NLINES Then
                        XDN = LabelX(X) + 3 * PlanPic.TextWidth("S")
                        YDN = GRND + YSCALE
                        LabelText = String.Format(My.Resources.planprof_Inv__El___0__In, MAINMOD.INVD(LINUM(X + 1)).ToString(MAINMOD.UnitFormat))
                        ConvertToPixels()
                        PlanPic.PrintTextAtAnAngle(Angle, XDN, YDN, LabelText)
                    End If

                    PlanPic.FontName = "MS Sans Serif"
                    PlanPic.FontBold = True
                    PlanPic.DrawWidth = 2
                    PlanPic.FontSize = FontSizeBak
                End If
                ' Pipe labels are shown unless LabelBut(1) is checked. Each label is anchored at
                ' the pipe's midpoint, half a PRISE above the mean invert, and reads: length,
                ' size, barrel count when Nb > 1, and slope as SLINV × 100 percent.
                If Not LabelBut(1).Checked Then
                    FontSizeBak = PlanPic.Font.SizeInPoints
                    PlanPic.FontBold = False
                    If PFontSize < 8 Then
                        PlanPic.FontName = "Small Fonts"
                    Else
                        PlanPic.FontName = "Arial"
                    End If
                    PlanPic.FontSize = PFontSize
                    XDN = XCORD(X - 1) + 0.5 * (XCORD(X) - XCORD(X - 1))
                    YDN = ((MAINMOD.INVU(LINUM(X)) - MAINMOD.INVD(LINUM(X))) * 0.5) + (MAINMOD.PRISE(LINUM(X)) * 0.5) + MAINMOD.INVD(LINUM(X))
                    Select Case MAINMOD.GoMetric
                        Case True
                            Select Case MAINMOD.LTYPE(LINUM(X))
                                Case LineType.StormApp_Cir
                                    LabelText = (MAINMOD.PRISE(LINUM(X)) * MAINMOD.InchPerFt).ToString("0") & EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(MAINMOD.UnitIn)
                                Case Else
                                    LabelText = (MAINMOD.PRISE(LINUM(X)) * MAINMOD.InchPerFt).ToString("0") & My.Resources.StormApp_BlankXBlank & (MAINMOD.PSPAN(LINUM(X)) * MAINMOD.InchPerFt).ToString("0") & EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(MAINMOD.UnitIn)
                            End Select
                        Case False
                            If MAINMOD.LTYPE(LINUM(X)) = LineType.StormApp_Cir Then
                                LabelText = (MAINMOD.PRISE(LINUM(X)) * MAINMOD.InchPerFt).ToString("0") & "" & Chr(34)
                            Else
                                LabelText = (MAINMOD.PRISE(LINUM(X)) * MAINMOD.InchPerFt).ToString("0") & "" & Chr(34) & " x " & (MAINMOD.PSPAN(LINUM(X)) * MAINMOD.InchPerFt).ToString("0") & "" & Chr(34)
                            End If
                    End Select

                    If MAINMOD.Nb(LINUM(X)) > 1 Then LabelText = LabelText & " (" & MAINMOD.Nb(LINUM(X)).ToString("0") & "b)"
                    LabelText = LabelText & My.Resources.StormApp_BlankAtBlank & (MAINMOD.SLINV(LINUM(X)) * 100).ToString(MAINMOD.UnitFormat) & My.Resources.StormApp_PercentMark
                    TextL = XCORD(X) - XCORD(X - 1)
                    LabelText = MAINMOD.RLC(LINUM(X)).ToString(MAINMOD.LineFormat) & LText & My.Resources.StormApp_BlankLinkBlank & LabelText
                    ' TextL ends as the printed width of the label, which is used to centre it.
                    TextL = PlanPic.TextWidth(LabelText)

                    ' Leader labels get a vertical line from the pipe to LabelY and a short
                    ' horizontal tick, with the text offset 2% of ScaleWidth to the right.
                    If LabelY(X) Then
                        PlanPic.DrawWidth = 1
                        XDN = XCORD(X - 1) + 0.5 * (XCORD(X) - XCORD(X - 1))
                        YDN = ((MAINMOD.INVU(LINUM(X)) - MAINMOD.INVD(LINUM(X))) * 0.5) + (MAINMOD.PRISE(LINUM(X)) * 0.5) + MAINMOD.INVD(LINUM(X))
                        PlanPic.Line(XDN, YDN, XDN, LabelY(X) + 0.5 * PlanPic.TextHeight(LabelText), RGB(0, 0, 0), False, False)
                        PlanPic.Line(XDN + 0.01 * PlanPic.ScaleWidth, LabelY(X) + 0.5 * PlanPic.TextHeight(LabelText), RGB(0, 0, 0))
                        XDN = XCORD(X - 1) + 0.5 * (XCORD(X) - XCORD(X - 1))
                        XDN += 0.02 * PlanPic.ScaleWidth
                        PlanPic.CurrentX = XDN
                        PlanPic.CurrentY = LabelY(X)
                        PlanPic.Print(LabelText)
                    Else
                        ' The inline label is rotated by the pipe's on-screen slope, measured in
                        ' pixels. For example, a 200 px run with a 20 px rise gives atan(0.1) ≈
                        ' 5.7°. Slopes under 2° print flat, and 57.29578 converts radians to
                        ' degrees.
                        XDN = XDN - 0.5 * TextL
                        YDN = YDN - 0.5 * PlanPic.TextHeight(LabelText)

                        Angle = PlanPic.ScaleX(XCORD(X) - XCORD(X - 1), VB6Constants.vbUser, VB6Constants.vbPixels)
                        Angle = System.Math.Abs(PlanPic.ScaleY(MAINMOD.INVU(LINUM(X)) - MAINMOD.INVD(LINUM(X)), VB6Constants.vbUser, VB6Constants.vbPixels)) / Angle
                        Angle = System.Math.Atan(Angle)

                        If System.Math.Abs(Angle * 57.29578) < 2.0# Then
                            Angle = 0.0#
                        Else
                            YDN = YDN - 0.5 * TextL * System.Math.Atan(MAINMOD.SLINV(LINUM(X)))
                            Angle = Angle * 57.29578
                        End If
                        ' When either grade line is shown, the label is moved by half PRISE over
                        ' cos(angle) and 0.6 of a text height, away from the crown area where the
                        ' lines run.
                        If (Not LabelBut(2).Checked Or Not LabelBut(7).Checked) And MAINMOD.CurrentCalc Then
                            YDN = YDN - 0.5 * MAINMOD.PRISE(LINUM(X)) / System.Math.Cos(Angle / 57.29578)
                            YDN = YDN + 0.6 * PlanPic.TextHeight(LabelText)
                        End If
                        ConvertToPixels()
                        PlanPic.PrintTextAtAnAngle(Angle, XDN, YDN, LabelText)
                    End If
                    PlanPic.FontSize = 8
                    PlanPic.FontName = "MS Sans Serif"
                    PlanPic.DrawWidth = 2
                End If
            Next X
            ' Legend samples start from XMIN \ (SCX × SCX). After the HGL text, CurrentX moves
            ' past it so the EGL sample follows on the same row.
            PlanPic.CurrentX = XMIN \ (SCX * SCX)
            If Not LabelBut(2).Checked And MAINMOD.CurrentCalc Then
                PlanPic.FontSize = 8
                PlanPic.FontBold = False
                PlanPic.DrawWidth = 2
                GridText = My.Resources.planprof___HGL____
                PlanPic.CurrentX = XMIN \ (SCX * SCX)
                PlanPic.CurrentY = StartY - 3 * System.Math.Abs(PlanPic.TextHeight(GridText))
                PlanPic.Line(PlanPic.CurrentX, PlanPic.CurrentY, PlanPic.CurrentX + (PlanPic.ScaleWidth * 0.05), PlanPic.CurrentY, RGB(255, 0, 0), False, False)

                PlanPic.CurrentY = StartY - 2.5 * System.Math.Abs(PlanPic.TextHeight(GridText))

                PlanPic.Print(GridText)
                PlanPic.CurrentX = PlanPic.CurrentX + 1.1 * Math.Abs(PlanPic.TextWidth(GridText))
            End If
            If Not LabelBut(7).Checked And MAINMOD.CurrentCalc Then
                PlanPic.FontSize = 8
                PlanPic.FontBold = False
                PlanPic.DrawWidth = 1
                PlanPic.DrawStyle = 1
                GridText = My.Resources.planprof___EGL____
                PlanPic.CurrentX = PlanPic.CurrentX + XMIN \ (SCX * SCX)
                PlanPic.CurrentY = StartY - 3 * System.Math.Abs(PlanPic.TextHeight(GridText))
                PlanPic.Line(PlanPic.CurrentX, PlanPic.CurrentY, PlanPic.CurrentX + (PlanPic.ScaleWidth * 0.05), PlanPic.CurrentY, RGB(0, 0, 0), False, False)
                PlanPic.CurrentY = StartY - 2.5 * System.Math.Abs(PlanPic.TextHeight(GridText))
                PlanPic.Print(GridText)
                PlanPic.DrawWidth = 2
                PlanPic.DrawStyle = 0
            End If

            ' Invalidate asks for a repaint of the finished drawing. A pending print request is
            ' carried out and then cleared, sending output to the printer with Preview off.
            PlanPic.Invalidate()
            If Printing = 1 Then
                MAINMOD.Preview = False
                MAINMOD.OPr = mainmenu.Printer
                PrintPP()
                Printing = 0
            End If
            ' A pending DXF export is written and then confirmed. The WriteDXF flag is left as it
            ' is here.
            If WriteDXF = 1 Then
                DXFOUT()
                MAINMOD.Msg = My.Resources.planprof_DXF_Export_was_successful_
                VB.MsgBox(MAINMOD.Msg, VB.MsgBoxStyle.Information, My.Resources.planprof_Export_Complete)
            End If

        Catch ex As Exception
            'Handle error
            Cursor = System.Windows.Forms.Cursors.Default
            ' Every failure while plotting ends up here with the same message. PPDOWN and PPUP are
            ' already cleared by then, and the pen and font are put back to their usual drawing
            ' state.
            VB.MsgBox(My.Resources.planprof_Invalid_data__Cannot_plot_, VB.MsgBoxStyle.Critical, My.Resources.StormApp_Plotting_Error)
            PlanPic.FontName = "MS Sans Serif"
            PlanPic.FontBold = True
            PlanPic.DrawWidth = 2
        End Try
    End Sub


End Class
