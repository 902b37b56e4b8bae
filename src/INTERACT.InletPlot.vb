' Draws the picture for the selected line on the form's Pic surface. Junction-type structures get
' a plan view with the pipes that meet there. Curb, grate, combination, generic and drop inlets
' get a cross-section showing gutter, curb, water and grate, followed by dimension marks, captions
' and an optional warning. INLPLOT reads the per-line arrays indexed by SS and form-level state
' such as ScaleXX, ScaleYY, the SX/SY window, PFactorX/PFactorY and AlreadySet, and writes several
' back so the next redraw keeps the same window. Geometry is built as 3-D points in the Gut,
' Inlet, Water, Depr and Grate arrays; unless ThreeDBut is checked, these are projected onto the
' screen plane before lines are drawn and regions are flood filled. Drawing sits between
' Pic.CreateHydroScreenGraphics and Pic.EndDraw on both exit paths, and DISPLAYLine or DISPLAYInl
' fills the side grid for the same line.
Option Strict Off
Option Explicit On
Imports BluePrintLib
Imports CrDatabaseLib
Imports CrUnitsLib
Imports FunctionsLib
Imports VB6Constants

Partial Friend Class INTERACT
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Takes no arguments; the line to draw comes from PlotLineNo. Results go onto Pic and into
	''' form fields such as SS, X1L, Y1L, ScaleXX, ScaleYY, SX1 to SY2, AlreadySet and the point
	''' arrays, which later redraws and other handlers read back.
	''' </summary>
	Private Sub INLPLOT()

        Dim ws As Single
        Dim cx, yh, Xspan, Yspan, wyl, bt As Single

        Dim j, N, m2, S, YY As Short
		Dim u As String
		' Resume Next stays in force through all the geometry and drawing, so a statement that
		' raises at run time is skipped and the next one runs with whatever the fields already
		' hold. It is switched off just before the plan-view exit and again before the caption
		' block near the end.
		On Error Resume Next

        Dim bp As Integer
        ' il becomes the curb top height above Y1L, C8 the inlet depth, and ccpp and CS the
        ' depressed-gutter slope and height; bp, CNT, LGN, CCY and CCOUT hold the colours used as
        ' fills and flood-fill boundaries.
        Dim il, C8, yyDH, ccpp As Single
        Dim CS As Single
        Dim LGN, CNT, CCY, CCOUT As Integer

        ws = 0
        Dim FIRSTIME As Boolean = True

        ' cx is the extra height added above the throat when sizing the curb top and the drop
        ' inlet box; in metric mode it, PipeWidth and TopCurbWidth are set from SIFeet or fixed
        ' values, otherwise the imperial values apply. cx is reused later as a label X position in
        ' the dimension section, after all geometry that needs it has been built.
        Select Case MAINMOD.GoMetric
            Case True
                'convert inches to meters
                cx = 0.4 * SIFeet
                PipeWidth = 47 ' may24/00
                TopCurbWidth = 1 * SIFeet
            Case Else
                If INLTYPE(SS) = MAINMOD.DRPWL Then
                    cx = 0.333 * SIFeet
                Else
                    cx = 0.333 * SIFeet
                End If
                PipeWidth = 15
                TopCurbWidth = 1
        End Select

        Cursor = System.Windows.Forms.Cursors.WaitCursor
		' A zero PlotLineNo is promoted to 1 and copied into the shared SS, which indexes every
		' per-line array below; the second guard also keeps SS at least 1.
		If PlotLineNo = 0 Then PlotLineNo = 1
		SS = PlotLineNo

		If SS = 0 Then SS = 1

		' INLTYPE values 0, 5 and 6 hide the whole set of view controls (3-D toggle, scale and
		' projection spinners, redo, zoom, redraw, print, code) and clear the picture; every other
		' type shows them and enables quick print.
		Select Case INLTYPE(SS)
			Case 0, 5, 6
				ThreeDBut.Visible = False
				SPINSCALEUP.Visible = False
				SPINSCALEDOWN.Visible = False
				SPINXLEFT.Visible = False
				SPINXRIGHT.Visible = False
				REDO.Visible = False
				EGLBUT.Visible = False
				ZOOMBUT.Visible = False
				ZOOMOUTBUT.Visible = False
				REDRAW.Visible = False
				QPRINTBUT.Visible = False
				CodeBut.Visible = False
				Pic.Cls()
			Case Else
				QPRINTBUT.Enabled = True
				ThreeDBut.Visible = True
				SPINSCALEUP.Visible = True
				SPINSCALEDOWN.Visible = True
				SPINXLEFT.Visible = True
				SPINXRIGHT.Visible = True
				REDO.Visible = True
				EGLBUT.Visible = True
				ZOOMBUT.Visible = True
				ZOOMOUTBUT.Visible = True
				REDRAW.Visible = True
				QPRINTBUT.Visible = True
				CodeBut.Visible = True

		End Select

		' Opens the drawing session on Pic. Both return paths below close it with Pic.EndDraw, so
		' any new early exit must also call EndDraw.
		Pic.CreateHydroScreenGraphics()

        Pic.DrawStyle = 0
        Pic.FillStyle = 1
        Pic.DrawWidth = 2
        Pic.FillColor = RGB(0, 0, 0)
        Pic.DrawStyle = 0
        Pic.ForeColor = QBColor(0)
        ' plot top view of device
        Select Case MAINMOD.INLTYPE(SS)
            ' Plan view for junction types uses a fixed window 15 wide and 11.25 high, with Y
            ' increasing upward and the structure node at (7.5, 5). ScaleXX is set to 26 so the
            ' pipe-number labels below sit 0.15 * 26 = 3.9 units from the node. Scroll controls
            ' are shown only when zoomed.
            Case MAINMOD.MANHOLE, MAINMOD.addition, MAINMOD.NOJUNCTION ' closed and no junct input
                HScroll1.Visible = ImZoomed
                VScroll1.Visible = ImZoomed
                ScrollPanel.Visible = ImZoomed
                X1L = 7.5
                ScaleXX = 26
                Y1L = 5
                Pic.Scale((0), 11.25, 15, (0))

                ' plot pipes draft type cross sections
                Pic.DrawWidth = CShort(PipeWidth * PSPAN(SS) * Nb(SS))
                Pic.ForeColor = RGB(200, 200, 200)
                ' The line's own pipe runs from the left edge to the node, first as a full-width
                ' light grey band whose width is PipeWidth * PSPAN * Nb.
                Pic.Line((0), Y1L, X1L, Y1L, -1, False, False)
                ' Multi-barrel pipes are shown by overdrawing narrower bands in alternating white
                ' and grey; band X is (2X - 1) / (2Nb - 1) of the full width. For Nb = 2 a white
                ' band one third as wide splits the grey into two barrels. For Nb = 3 the bands
                ' are 3/5 white, then 1/5 grey, leaving three grey barrels with two white stripes
                ' between them. With Nb = 1 the loop does not run.
                For X = Nb(SS) - 1 To 1 Step -1
                    Pic.DrawWidth = ((X * 2) - 1) * PipeWidth * PSPAN(SS) * Nb(SS) / (Nb(SS) * 2 - 1)
                    If Pic.ForeColor = RGB(200, 200, 200) Then
                        Pic.ForeColor = RGB(255, 255, 255)
                        Pic.Line((0), Y1L, X1L, Y1L, -1, False, False)
                    Else
                        Pic.ForeColor = RGB(200, 200, 200)
                        Pic.Line((0), Y1L, X1L, Y1L, -1, False, False)
                    End If
                Next

            Case Else
                ' Inlet types reset Pic to its default coordinates here; their real window is set
                ' further down, after the scales are computed.
                Pic.Scale()
        End Select

        Pic.ForeColor = vbBlack

        Select Case INLTYPE(SS)
            Case MAINMOD.MANHOLE, MAINMOD.addition, MAINMOD.NOJUNCTION
                ' Each line whose DNSLN equals SS flows into this structure and is drawn outward
                ' from the node, with length RLC and angle ANG in degrees. The sine term is
                ' negated, so with Y increasing upward a positive angle turns clockwise; for
                ' example, ANG = 90 puts the far end RLC units below the node. Barrels use the
                ' same band scheme as the outlet pipe, and looping from LOP down to 1 paints
                ' lower-numbered lines last.
                For X = LOP To 1 Step -1 ' plot pipes
                    If DNSLN(X) = SS Then
                        Pic.DrawWidth = PipeWidth * PSPAN(X) * Nb(X)
                        X2L = X1L + (RLC(X) * System.Math.Cos(ANG(X) * PI / 180))
                        Y2L = Y1L + ((RLC(X) * System.Math.Sin(ANG(X) * PI / 180)) * -1)
                        Pic.ForeColor = RGB(200, 200, 200)
                        Pic.Line(X1L, Y1L, X2L, Y2L, -1, False, False)
                        For j = Nb(X) - 1 To 1 Step -1
                            Pic.DrawWidth = ((j * 2) - 1) * PipeWidth * PSPAN(X) * Nb(X) / (Nb(X) * 2 - 1)
                            If Pic.ForeColor = RGB(200, 200, 200) Then
                                Pic.ForeColor = RGB(255, 255, 255)
                                Pic.Line(X1L, Y1L, X2L, Y2L, -1, False, False)
                            Else
                                Pic.ForeColor = RGB(200, 200, 200)
                                Pic.Line(X1L, Y1L, X2L, Y2L, -1, False, False)
                            End If
                        Next
                        Pic.ForeColor = vbBlack
                        ' The line number is centred on a point 0.15 * ScaleXX along the pipe
                        ' direction from the node, by subtracting half its text width and half its
                        ' text height.
                        Pic.CurrentX = X1L + (0.15 * ScaleXX * System.Math.Cos(ANG(X) * PI / 180))
                        Pic.CurrentX = Pic.CurrentX - (Pic.TextWidth(X.ToString("0")) / 2)
                        Pic.CurrentY = Y1L + (0.15 * ScaleXX * System.Math.Sin(ANG(X) * PI / 180) * -1)
                        Pic.CurrentY = Pic.CurrentY - (Pic.TextHeight(Str(X)) / 2)
                        Pic.Print((X.ToString("0")))
                    End If
                Next X
            Case Else
        End Select
        ' Only MANHOLE and addition get a structure outline from DrawPlanStruct; NOJUNCTION shows
        ' bare pipes.
        If INLTYPE(SS) = MAINMOD.MANHOLE Or INLTYPE(SS) = MAINMOD.addition Then DrawPlanStruct()
        Pic.FontSize = 8
        ' The caption gives the line number, the pipe size as PSPAN * InchPerFt with its unit
        ' label, and a barrel-count suffix when Nb exceeds 1. It is placed left of the node and
        ' centred vertically on Y1L. For inlet types this text is wiped by the Pic.Cls that
        ' follows.
        strText = String.Format(My.Resources.resources.interact_Line_0_____1___2_, SS, (PSPAN(SS) * InchPerFt), EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitIn))
        If Nb(SS) > 1 Then strText = strText & " (" & (Nb(SS).ToString("0")) & "b)"

        Dim tw = Pic.TextWidth(strText)

        Pic.CurrentX = ((((X1L - (INL(SS) * 0.5))) * 0.5) - ((tw * 0.75)))
        Pic.CurrentY = (Y1L - (0.5 * Pic.TextHeight(strText)))
        Pic.Print(strText)

        Cursor = System.Windows.Forms.Cursors.Arrow

        ' Junction types are finished here: the grid is filled, normal error handling is restored,
        ' the drawing session is closed and the method returns.
        Select Case INLTYPE(SS)
            Case MAINMOD.MANHOLE, MAINMOD.addition, MAINMOD.NOJUNCTION
                DISPLAYLine(SS)
                On Error GoTo 0
                Pic.EndDraw()
                Exit Sub
            Case Else
        End Select

        ' From here on only inlet types are drawn.
        Pic.Cls()

        ' takes into account gutter width

        If AlreadySet = False Then
            ' Scales are computed only while AlreadySet is False. Later redraws reuse ScaleXX,
            ' ScaleYY and the SX/SY window, so the zoomed or scrolled view is not undone.
            Pic.Scale()

            Select Case INLTYPE(SS)
                ' For curb, grate, combination and generic inlets, ScaleXX is 1.5 times the widest
                ' InletSpread among all such lines, with a floor of 5 * SIFeet. ScaleYY is 3 times
                ' the deepest CalcInletDepth among them, with floors of 1 * SIFeet and DesignD.
                ' Example with SIFeet at 1, spreads 4 and 9, depths up to 0.4 and a smaller
                ' DesignD: ScaleXX = 13.5 and ScaleYY = 3. Taking the maximum over the group keeps
                ' every such inlet at the same scale.
                Case MAINMOD.CURB, MAINMOD.GRATE, MAINMOD.COMB, MAINMOD.NATINL
                    yyDH = 0
                    For X = 1 To LOP
                        Select Case INLTYPE(X)
                            Case MAINMOD.CURB, MAINMOD.GRATE, MAINMOD.COMB, MAINMOD.NATINL
                                If InletSpread(X) > yyDH Then yyDH = InletSpread(X)
                        End Select
                    Next X

                    If yyDH < 5 * SIFeet Then yyDH = 5 * SIFeet

                    ScaleXX = (yyDH * 1.5)

                    yyDH = 1 * SIFeet
                    For X = 1 To LOP
                        Select Case INLTYPE(X)
                            Case MAINMOD.CURB, MAINMOD.GRATE, MAINMOD.COMB, MAINMOD.NATINL
                                bt = CalcInletDepth(X)
                                If bt > yyDH Then yyDH = bt
                        End Select
                    Next X

                    If yyDH < DesignD Then yyDH = DesignD

                    ScaleYY = (yyDH * 3)
                ' Drop inlets take their width from 2 * spread plus a quarter of INL for drop curb
                ' inlets, or the spread alone for drop grates. The width is capped at 25 * SIFeet
                ' and used directly as ScaleXX; for example, spread 6 and INL 8 give 14. Depth is
                ' the deepest CalcInletDepth with a DesignD floor only, times 4 for the current
                ' line on grade or 6 otherwise.
                Case MAINMOD.DRPWL, MAINMOD.DRPGR
                    yyDH = 0
                    For X = 1 To LOP
                        Select Case INLTYPE(X)
                            Case MAINMOD.DRPWL, MAINMOD.DRPGR
                                If INLTYPE(X) = MAINMOD.DRPWL Then
                                    If ((InletSpread(X) * 2) + (INL(X) * 4 / 16)) > yyDH Then yyDH = ((InletSpread(X) * 2) + (INL(X) * 4 / 16))
                                Else
                                    If InletSpread(X) > yyDH Then yyDH = InletSpread(X)
                                End If
                        End Select
                    Next X

                    If yyDH > 25 * SIFeet Then yyDH = 25 * SIFeet

                    ScaleXX = (yyDH * 1)

                    yyDH = 0
                    For X = 1 To LOP
                        Select Case INLTYPE(X)
                            Case MAINMOD.DRPWL, MAINMOD.DRPGR
                                bt = CalcInletDepth(X)
                                If bt > yyDH Then yyDH = bt
                        End Select
                    Next X
                    If yyDH < DesignD Then yyDH = DesignD
                    If INLSAG(SS) = MAINMOD.GRADE Then
                        ScaleYY = yyDH * 4
                    Else
                        ScaleYY = yyDH * 6
                    End If
            End Select

            ' Pic is reset to default coordinates so the scroll controls are laid out against
            ' Pic's plain Width and Height.
            Pic.Scale()
            ' The horizontal bar runs along the bottom edge and the vertical bar along the right
            ' edge; ScrollPanel fills the corner square between them. All three are visible only
            ' when zoomed.
            HScroll1.Top = Pic.Height - HScroll1.Height
            HScroll1.Left = 0
            HScroll1.Width = Pic.Width - VScroll1.Width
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

            ' XScaleFactor and YScaleFactor stretch the computed scales. They take effect only
            ' when the scales are recomputed in this block.
            ScaleYY = ScaleYY * YScaleFactor
            ScaleXX = ScaleXX * XScaleFactor
        End If

        ' The default window spans -0.5 to 1.5 times ScaleXX across and -0.25 to 1 times ScaleYY
        ' vertically; the first Y value is the top, so Y increases upward. Example with ScaleXX =
        ' 13.5 and ScaleYY = 3: X runs from -6.75 to 20.25 and Y from 3 at the top to -0.75 at the
        ' bottom. SetScroll runs once, and AlreadySet is raised so the window is not reset on the
        ' next pass.
        If ZoomOn = False And ImZoomed = False And AlreadySet = False Then
            SX1 = -0.5 * ScaleXX
            SX2 = ScaleXX * 1.5
            SY1 = ScaleYY
            SY2 = -0.25 * ScaleYY
            SetScroll()
            AlreadySet = True
        End If


        ' The stored window is applied on every draw, including values changed elsewhere by
        ' zooming or scrolling.
        Pic.Scale((SX1), (SY1), (SX2), (SY2))

        ' The section heading sits 95% of the scale height below the top edge. With the default
        ' window and ScaleYY = 3 that is 3 - 0.95 * 3.75 = -0.5625, near the bottom. The
        ' looking-downstream note is added only for inlets on grade.
        If ImZoomed = False And ThreeDBut.Checked Then
            Pic.FontSize = 10
            Pic.FontBold = True
            Pic.FontUnderline = True
            Pic.ForeColor = QBColor(0)
            strText = My.Resources.resources.StormApp_Inlet_Section
            Pic.CurrentX = Pic.ScaleLeft + (Pic.ScaleWidth * 0.5) - (0.5 * Pic.TextWidth(strText))
            Pic.CurrentY = (Pic.ScaleTop - System.Math.Abs(Pic.ScaleHeight * 0.95) - (1 * Pic.TextHeight(strText)))
            Pic.Print((strText))
            If INLSAG(SS) = MAINMOD.GRADE Then
                Pic.FontSize = 8
                Pic.FontBold = False
                Pic.FontUnderline = False
                Pic.ForeColor = QBColor(0)
                strText = My.Resources.resources.StormApp_Looking_downstream
                Pic.CurrentX = Pic.ScaleLeft + (Pic.ScaleWidth * 0.5) - (0.5 * Pic.TextWidth(strText))
                Pic.CurrentY = Pic.ScaleTop - System.Math.Abs(Pic.ScaleHeight * 0.95)
                Pic.Print((strText))
            End If
        End If

        ' Tooltips follow the mode: in projected mode all four spinners adjust the projection,
        ' while in 3-D mode the up and right spinners are described as scale controls.
        If Not ThreeDBut.Checked Then
            ToolTip1.SetToolTip(SPINSCALEUP, My.Resources.resources.StormApp_Adjust_Y_Projection)
            ToolTip1.SetToolTip(SPINSCALEDOWN, My.Resources.resources.StormApp_Adjust_Y_Projection)
            ToolTip1.SetToolTip(SPINXLEFT, My.Resources.resources.StormApp_Adjust_X_Projection)
            ToolTip1.SetToolTip(SPINXRIGHT, My.Resources.resources.StormApp_Adjust_X_Projection)
        Else
            ToolTip1.SetToolTip(SPINSCALEUP, My.Resources.resources.StormApp_Adjust_Y_Scale)
            ToolTip1.SetToolTip(SPINSCALEDOWN, My.Resources.resources.StormApp_Adjust_Y_Projection)
            ToolTip1.SetToolTip(SPINXLEFT, My.Resources.resources.StormApp_Adjust_X_Projection)
            ToolTip1.SetToolTip(SPINXRIGHT, My.Resources.resources.StormApp_Adjust_X_Scale)
        End If

        Pic.DrawWidth = 2
        Pic.FontSize = 8
        Pic.FontBold = False
        Pic.FontUnderline = False
        ' The curb face, or the reference height for drops, sits a quarter of each scale in from
        ' the origin; for example, ScaleXX = 13.5 gives X1L = 3.375. The water outlines later use
        ' the same colour as CCY, so fills bounded by CCY stop on them.
        X1L = ScaleXX * 0.25
        Y1L = ScaleYY * 0.25
        bp = RGB(244, 244, 244)
        CNT = RGB(100, 100, 100)
        LGN = RGB(146, 219, 255)
        CCY = RGB(49, 106, 197)
        CCOUT = RGB(50, 50, 50)
        ' C8 is the depth at the inlet. It sets the water surface height above the lip or opening
        ' and the value printed on the depth dimension.
        C8 = CalcInletDepth(SS)
        ' PFactorX and PFactorY place the vanishing point as fractions of the scales. Each gets a
        ' per-type default only when it is zero, so a non-zero value set elsewhere survives
        ' redraws. Example for a curb type with ScaleXX = 13.5 and ScaleYY = 3: Xu = 7.425 and Yu
        ' = 1.95.
        Select Case INLTYPE(SS)
            Case MAINMOD.CURB, MAINMOD.GRATE, MAINMOD.COMB, MAINMOD.NATINL
                If PFactorX = 0 Then PFactorX = 0.55
                If PFactorY = 0 Then PFactorY = 0.65
            Case MAINMOD.DRPWL
                If PFactorX = 0 Then PFactorX = 0.7
                If PFactorY = 0 Then PFactorY = 0.85
            Case MAINMOD.DRPGR
                If PFactorX = 0 Then
                    If INLSAG(SS) = MAINMOD.GRADE Then
                        PFactorX = 0.5
                    Else
                        PFactorX = 0.7
                    End If
                End If
                If PFactorY = 0 Then
                    If INLSAG(SS) = MAINMOD.GRADE Then
                        PFactorY = 0.5
                    Else
                        PFactorY = 0.85
                    End If

                End If
        End Select
        Xu = ScaleXX * (PFactorX) '     was .70 may19/00     was .75 sat may12-01
        Yu = ScaleYY * (PFactorY) '     was .85 may19/00     was .38 sat may12-01
        ' Zu is the depth of the eye point in the projection and is always negative. Drop curb
        ' inlets start at -25 and move further out to minus the spread when the spread is wider;
        ' for example, spread 30 gives Zu = -30. Drop grates in sag do the same starting from -18,
        ' and every other case uses -6.
        Select Case INLTYPE(SS)
            Case MAINMOD.DRPWL
                Zu = -25
                If System.Math.Abs(Zu) < InletSpread(SS) Then Zu = InletSpread(SS) * -1
            Case MAINMOD.DRPGR
                If INLSAG(SS) = MAINMOD.SAG Then
                    Zu = -18
                    If System.Math.Abs(Zu) < InletSpread(SS) Then Zu = InletSpread(SS) * -1
                Else
                    Zu = -6
                End If
            Case Else
                Zu = -6 ' may12/2000 added
        End Select

        'March22-01 zmin constraint implementation
        'Changed to be between z max and z min when they aren't touching
        ZMin = 0.9 * Zu

        ' ZMin sits at 0.9 * Zu, just in front of the eye point, and ZMax at -8 * Zu, far behind
        ' the section; with Zu = -6 they are -5.4 and 48. Clamping a point's Z to ZMin keeps the
        ' projection denominator Zt - Zu at least 0.1 * |Zu| away from zero.
        ZMax = -8 * Zu

        ' The Xn, Yn and Zn fields are cleared at the start of every inlet draw.
        Xn = 0 'may18/00
        Yn = 0 'may18/00
        Zn = 0 'may18/00

        ' For types ordered below addition, ccpp is INSW plus DEPINL / InchPerFt spread over the
        ' gutter width, and CS is (INSW - INSX) * INGW plus that same depression height. Example
        ' with INSW = 0.05, DEPINL = 2, InchPerFt = 12 and INGW = 2: ccpp = 0.1333, so INGW *
        ' (INSW - ccpp) = -0.1667 and the lip drops one depression height below Y1L. With INSX =
        ' 0.02, CS = 0.06 + 0.1667 = 0.2267. Without a depression, ccpp equals INSW and CS ends at
        ' 0.
        If INLTYPE(SS) < MAINMOD.addition Then
            If DEPINL(SS) <> 0 Then
                ccpp = INSW(SS) + (DEPINL(SS) / InchPerFt / INGW(SS))
                CS = ((INSW(SS) - INSX(SS)) * INGW(SS) + (DEPINL(SS) / InchPerFt))
            Else ' may27/00
                ccpp = INSW(SS)
                CS = (INSW(SS) * INGW(SS)) - (INSX(SS) * INGW(SS))
                CS = 0
            End If
        End If

        ' il is the curb top height above Y1L. An inclined curb opening uses 0.7071 (1/sqrt 2) of
        ' the throat height plus cx. Other curb, grate, combination and generic inlets add CS, the
        ' throat height INTH / InchPerFt and cx, while drop inlets use C8. A floor of 0.25 *
        ' SIFeet keeps the curb visible when these values are tiny.
        Select Case INLTYPE(SS)
            Case MAINMOD.CURB
                'Laterals depth is computed from Incline
                If DCurbOpening = DCurbOpeningType.StormApp_Inclined Then
                    ' Deduct one sqrt2 X lateral height
                    il = (0.7071 * (INTH(SS) / InchPerFt)) + cx
                Else
                    il = CS + (INTH(SS) / InchPerFt) + cx
                End If
            Case MAINMOD.GRATE, MAINMOD.COMB, MAINMOD.NATINL
                il = CS + (INTH(SS) / InchPerFt) + cx
            Case Else 'the drop inlets
                il = C8 ' no more diameter account
        End Select

        If il < 0.25 * SIFeet Then il = 0.25 * SIFeet 'ENSURE THAT CURB OPENING IS ALWAYS VISIBLE
        ' XRed sets how far the road surface runs past the gutter, as a fraction of ScaleXX: 1.05
        ' times the spread, but never below 0.5. Example with spread 8 and ScaleXX 13.5: 8.4 /
        ' 13.5 = 0.622, so the road runs 8.4 units beyond the gutter edge. A spread of 4 gives
        ' 0.311, which is raised to 0.5, or 6.75 units.
        XRed = InletSpread(SS) * 1.05 / ScaleXX 'may18-99
        If XRed < 0.5 Then XRed = 0.5
        Xspan = 0
        Select Case INLTYPE(SS)
            ' Xspan is the inlet length along the flow (the Z axis): INL for curb and combination
            ' inlets, GTL for grate and generic inlets, and DInletLength when that is zero. Yspan
            ' extends the curb block one SIFeet past each end.
            Case MAINMOD.CURB, MAINMOD.GRATE, MAINMOD.COMB, MAINMOD.NATINL
                Select Case INLTYPE(SS)
                    Case MAINMOD.CURB, MAINMOD.COMB
                        Xspan = INL(SS)
                        Yspan = 1 * SIFeet
                    Case MAINMOD.GRATE, MAINMOD.NATINL
                        Xspan = GTL(SS)
                        Yspan = 1 * SIFeet
                End Select
                'Excluded Inllength accountfor combo...consider
                If Xspan = 0 Then Xspan = DInletLength
                'the numbering can be changed by altering the first dim
                '1-17. to change the subscripting of theGutCord array
                'You must change the DQARRAY statement in qpicinlmod
                Gut(1, 1) = X1L - (3 * TopCurbWidth)
                ' Gut holds the curb and gutter outline as (X across, Y elevation, Z along the
                ' flow) points. Points 1 to 4 are the curb top, 3 * TopCurbWidth wide and spanning
                ' ZMin to ZMax. Points 5 and 6 are the base of the curb face at Y1L, 7 and 8 the
                ' lip at its depressed height over the inlet length, and 9 the far end of the
                ' face. Points 10 to 12 are the gutter edge, INGW out and INGW * INSW up, and 13
                ' and 14 the road rising at INSX for ScaleXX * XRed beyond it.
                Gut(1, 2) = Y1L + il
                Gut(1, 3) = ZMin
                Gut(2, 1) = X1L - (3 * TopCurbWidth)
                Gut(2, 2) = Y1L + il
                Gut(2, 3) = ZMax
                Gut(3, 1) = X1L
                Gut(3, 2) = Y1L + il
                Gut(3, 3) = ZMax
                Gut(4, 1) = X1L
                Gut(4, 2) = Y1L + il
                Gut(4, 3) = ZMin
                Gut(5, 1) = X1L
                Gut(5, 2) = Y1L
                Gut(5, 3) = ZMin
                Gut(6, 1) = X1L
                Gut(6, 2) = Y1L
                Gut(6, 3) = -Yspan
                Gut(7, 1) = X1L
                Gut(7, 2) = Y1L + (INGW(SS) * (INSW(SS) - ccpp))
                Gut(7, 3) = 0
                Gut(8, 1) = X1L
                Gut(8, 2) = Y1L + (INGW(SS) * (INSW(SS) - ccpp))
                Gut(8, 3) = Xspan
                Gut(9, 1) = X1L
                Gut(9, 2) = Y1L
                Gut(9, 3) = Xspan + Yspan
                Gut(10, 1) = X1L ' March22-01
                Gut(10, 2) = Y1L ' March22-01
                Gut(10, 3) = ZMax ' March22-01
                Gut(11, 1) = X1L + INGW(SS)
                Gut(11, 2) = Y1L + (INGW(SS) * INSW(SS))
                Gut(11, 3) = ZMax ' March22-01
                Gut(12, 1) = X1L + INGW(SS)
                Gut(12, 2) = Y1L + (INGW(SS) * INSW(SS))
                Gut(12, 3) = ZMin
                Gut(13, 1) = X1L + INGW(SS) + (ScaleXX * XRed)
                Gut(13, 2) = Gut(12, 2) + (ScaleXX * XRed * INSX(SS))
                Gut(13, 3) = ZMin
                Gut(14, 1) = X1L + INGW(SS) + (ScaleXX * XRed)
                Gut(14, 2) = Gut(13, 2)
                Gut(14, 3) = ZMax ' March22-01

                ' With a depression, points 15 and 16 mark the gutter edge at both ends of the
                ' inlet so the depressed panel can be outlined. Without one they coincide with
                ' point 14, so the lines drawn to them have zero length.
                If DEPINL(SS) > 0 Then
                    Gut(15, 1) = X1L + INGW(SS) ' March22-01
                    Gut(15, 2) = Y1L + (INGW(SS) * INSW(SS)) ' March22-01
                    Gut(15, 3) = 0
                    Gut(16, 1) = X1L + INGW(SS) ' March22-01
                    Gut(16, 2) = Y1L + (INGW(SS) * INSW(SS))
                    Gut(16, 3) = Xspan ' March22-01
                Else
                    Gut(15, 1) = Gut(14, 1) ' March22-01
                    Gut(15, 2) = Gut(14, 2) ' March22-01
                    Gut(15, 3) = Gut(14, 3)
                    Gut(16, 1) = Gut(14, 1) ' March22-01
                    Gut(16, 2) = Gut(14, 2) ' March22-01
                    Gut(16, 3) = Gut(14, 3)
                End If
                Gut(17, 1) = Gut(5, 1) + (Gut(13, 1) - Gut(5, 1))
                ' Point 17 is the flood-fill seed for the gutter face. Its X ends up 0 and its Y
                ' at Y1L, and in projected mode its Z is clamped to ZMin like every other point.
                Gut(17, 2) = Gut(5, 2)

                'projection onto the line of the screen
                Gut(17, 1) = 0 ' coz it might be filled with stuff before hand.
                If Not ThreeDBut.Checked Then
                    ' Each point moves toward the vanishing point (Xu, Yu) by depth: X' = (Xu * Zt
                    ' - Xt * Zu) / (Zt - Zu), and likewise for Y. Points at Z = 0 stay put, and
                    ' far points approach (Xu, Yu). Example with Zu = -6, Xu = 10 and Xt = 2: Zt =
                    ' 6 gives 72 / 12 = 6, halfway there, and Zt = 48 gives 492 / 54 = 9.11. The
                    ' arrays are overwritten in place, so the 3-D values are gone after the loop.
                    For N = 1 To 17
                        ' Project onto the line of the screen
                        Xt = Gut(N, 1)
                        Yt = Gut(N, 2)
                        Zt = Gut(N, 3)
                        If Zt < ZMin Then Zt = ZMin ' Mar22-01
                        Gut(N, 1) = (Xu * Zt - Xt * Zu) / (Zt - Zu)
                        Gut(N, 2) = (Yu * Zt - Yt * Zu) / (Zt - Zu)
                    Next N
                End If

                ' The outline 1-2-3-10-11-14-13-12-5-4-1 is traced as a closed loop in CNT, each
                ' short Line call continuing from the previous end point, and then flood filled
                ' with bp from seed 17. The seed is placed in H and K and passed through
                ' ConvertToPixels because the GDI FloodFill on Pic.hdc takes device pixels and
                ' spreads until it meets CNT pixels, so a gap in the loop lets the fill leak.
                If Not ThreeDBut.Checked Then
                    Pic.Line((Gut(1, 1)), (Gut(1, 2)), (Gut(2, 1)), (Gut(2, 2)), (CNT), False, False)
                    Pic.Line((Gut(3, 1)), (Gut(3, 2)), (CNT))
                    Pic.Line((Gut(10, 1)), (Gut(10, 2)), (CNT))
                    Pic.Line((Gut(11, 1)), (Gut(11, 2)), (CNT))
                    Pic.Line((Gut(14, 1)), (Gut(14, 2)), (CNT))
                    Pic.Line((Gut(13, 1)), (Gut(13, 2)), (CNT))
                    Pic.Line((Gut(12, 1)), (Gut(12, 2)), (CNT))
                    Pic.Line((Gut(5, 1)), (Gut(5, 2)), (CNT))
                    Pic.Line((Gut(4, 1)), (Gut(4, 2)), (CNT))
                    Pic.Line((Gut(1, 1)), (Gut(1, 2)), (CNT))
                    Pic.DrawMode = 13
                    Pic.FillColor = bp
                    Pic.FillStyle = 0
                    H = Gut(17, 1)
                    K = Gut(17, 2)
                    ConvertToPixels()
                    Fx = FloodFill(Pic.hdc, H, K, (CNT))
                    Pic.FillColor = QBColor(15)
                End If
                ' The visible edges are then drawn over the fill, or onto a blank background in
                ' 3-D mode: the curb ends, the curb face, the lip along the inlet, the gutter edge
                ' and the road edge.
                Pic.Line((Gut(1, 1)), (Gut(1, 2)), (Gut(2, 1)), (Gut(2, 2)), (CNT), False, False)
                Pic.Line((Gut(4, 1)), (Gut(4, 2)), (Gut(3, 1)), (Gut(3, 2)), (CNT), False, False)
                Pic.Line((Gut(5, 1)), (Gut(5, 2)), (Gut(6, 1)), (Gut(6, 2)), (CNT), False, False)
                Pic.Line((Gut(7, 1)), (Gut(7, 2)), (CNT))
                Pic.Line((Gut(8, 1)), (Gut(8, 2)), (CNT))
                Pic.Line((Gut(9, 1)), (Gut(9, 2)), (CNT))
                Pic.Line((Gut(10, 1)), (Gut(10, 2)), (CNT))
                Pic.Line((Gut(12, 1)), (Gut(12, 2)), (Gut(11, 1)), (Gut(11, 2)), (CNT), False, False)
                Pic.Line((Gut(13, 1)), (Gut(13, 2)), (Gut(14, 1)), (Gut(14, 2)), (CNT), False, False)
                Pic.Line((Gut(2, 1)), (Gut(2, 2)), (Gut(3, 1)), (Gut(3, 2)), (CNT), False, False)
                Pic.Line((Gut(10, 1)), (Gut(10, 2)), (CNT))
                Pic.Line((Gut(11, 1)), (Gut(11, 2)), (CNT))
                Pic.Line((Gut(14, 1)), (Gut(14, 2)), (CNT))
                Pic.Line((Gut(1, 1)), (Gut(1, 2)), (Gut(4, 1)), (Gut(4, 2)), (CNT), False, False)
                Pic.Line((Gut(5, 1)), (Gut(5, 2)), (CNT))
                Pic.Line((Gut(12, 1)), (Gut(12, 2)), (CNT))
                Pic.Line((Gut(13, 1)), (Gut(13, 2)), (CNT))
                ' The depressed panel's edges are drawn thin, from the curb face base and the lip
                ' out to points 15 and 16.
                If DEPINL(SS) > 0 Then
                    Pic.DrawWidth = 1
                    Pic.Line((Gut(6, 1)), (Gut(6, 2)), (Gut(15, 1)), (Gut(15, 2)), (CNT), False, False)
                    Pic.Line((Gut(7, 1)), (Gut(7, 2)), (CNT))
                    Pic.Line((Gut(8, 1)), (Gut(8, 2)), (Gut(16, 1)), (Gut(16, 2)), (CNT), False, False)
                    Pic.Line((Gut(9, 1)), (Gut(9, 2)), (CNT))
                    Pic.DrawWidth = 2
                End If
                ' Inlet holds the curb block and opening. Points 1 to 3 are the near end of the
                ' block at Z = -Yspan, 4 the lip at Z = 0, 7 the lip at the end of the opening,
                ' and 8 to 10 the far end at Xspan + Yspan. Points 1 to 10 taken in order form the
                ' closed loop drawn below.
                Inlet(1, 1) = X1L - (3 * TopCurbWidth)
                Inlet(1, 2) = Y1L + il
                Inlet(1, 3) = -Yspan
                Inlet(2, 1) = X1L
                Inlet(2, 2) = Y1L + il
                Inlet(2, 3) = Inlet(1, 3)
                Inlet(3, 1) = X1L
                Inlet(3, 2) = Y1L
                Inlet(3, 3) = Inlet(1, 3)
                Inlet(4, 1) = X1L
                Inlet(4, 2) = Y1L + (INGW(SS) * (INSW(SS) - ccpp))
                Inlet(4, 3) = 0
                ' Curb and combination inlets have an opening whose top is il - cx above Y1L, and
                ' point 11 is a seed at mid-length halfway up it. Grate and generic inlets
                ' collapse 5 and 6 onto the lip so the loop has no opening, and their seed sits
                ' halfway between the lip and the curb top.
                Select Case INLTYPE(SS)
                    Case MAINMOD.CURB, MAINMOD.COMB
                        Inlet(5, 1) = X1L
                        Inlet(5, 2) = Y1L + il - cx
                        Inlet(5, 3) = 0
                        Inlet(6, 1) = X1L
                        Inlet(6, 2) = Inlet(5, 2)
                        Inlet(6, 3) = Xspan
                        Inlet(11, 1) = Inlet(5, 1)
                        Inlet(11, 2) = Inlet(4, 2) + ((Inlet(5, 2) - Inlet(4, 2)) * 0.5)
                        Inlet(11, 3) = Xspan * 0.5
                    Case Else
                        Inlet(5, 1) = Inlet(4, 1)
                        Inlet(5, 2) = Inlet(4, 2)
                        Inlet(5, 3) = Inlet(4, 3)
                        Inlet(6, 1) = Inlet(4, 1)
                        Inlet(6, 2) = Inlet(4, 2)
                        Inlet(6, 3) = Inlet(4, 3)
                        Inlet(11, 1) = Inlet(4, 1)
                        Inlet(11, 2) = Inlet(4, 2) + ((Inlet(2, 2) - Inlet(4, 2)) * 0.5)
                        Inlet(11, 3) = Xspan * 0.5
                End Select
                Inlet(7, 1) = X1L
                Inlet(7, 2) = Inlet(4, 2)
                Inlet(7, 3) = Xspan
                Inlet(8, 1) = X1L
                Inlet(8, 2) = Y1L
                Inlet(8, 3) = Xspan + Yspan
                Inlet(9, 1) = X1L
                Inlet(9, 2) = Y1L + il
                Inlet(9, 3) = Xspan + Yspan
                Inlet(10, 1) = X1L - (3 * TopCurbWidth)
                Inlet(10, 2) = Y1L + il
                Inlet(10, 3) = Xspan + Yspan
                ' Points 12 to 22 are zeroed; only the drop inlet branch gives them values.
                For N = 12 To 22
                    Inlet(N, 1) = 0
                    Inlet(N, 2) = 0
                    Inlet(N, 3) = 0
                Next N
                If Not ThreeDBut.Checked Then
                    For N = 1 To 11
                        'Project onto the line of the screen
                        Xt = Inlet(N, 1)
                        Yt = Inlet(N, 2)
                        Zt = Inlet(N, 3)
                        Inlet(N, 1) = (Xu * Zt - Xt * Zu) / (Zt - Zu)
                        Inlet(N, 2) = (Yu * Zt - Yt * Zu) / (Zt - Zu)
                    Next N
                End If
                For N = 1 To 9
                    Pic.Line((Inlet(N, 1)), (Inlet(N, 2)), (Inlet(N + 1, 1)), (Inlet(N + 1, 2)), (CCOUT), False, False)
                Next N
                Pic.Line((Inlet(10, 1)), (Inlet(10, 2)), (Inlet(1, 1)), (Inlet(1, 2)), (CCOUT), False, False)
                Pic.Line((Inlet(4, 1)), (Inlet(4, 2)), (Inlet(7, 1)), (Inlet(7, 2)), (CCOUT), False, False)
                If Not ThreeDBut.Checked Then
                    Pic.DrawMode = 13
                    Pic.FillColor = RGB(254, 254, 254)
                    Pic.FillStyle = 0
                    H = Inlet(11, 1)
                    K = Inlet(11, 2)
                    ConvertToPixels()
                    Fx = FloodFill(Pic.hdc, H, K, (CCOUT))
                    Pic.FillColor = QBColor(15)
                End If
                ' The curb top edge 9-2 is drawn after the fill. In 3-D mode, curb and combination
                ' inlets also get a dotted horizontal line at the opening top, drawn from the face
                ' back to the curb's rear X.
                Pic.Line((Inlet(9, 1)), (Inlet(9, 2)), (Inlet(2, 1)), (Inlet(2, 2)), (CCOUT), False, False)
                If ThreeDBut.Checked And (INLTYPE(SS) = MAINMOD.CURB Or INLTYPE(SS) = MAINMOD.COMB) Then
                    Pic.DrawWidth = 1
                    Pic.DrawStyle = 2
                    Pic.Line((Inlet(5, 1)), (Inlet(5, 2)), (Inlet(1, 1)), (Inlet(5, 2)), (CCOUT), False, False)
                    Pic.DrawStyle = 0
                    Pic.DrawWidth = 2
                End If

                ' The depression marker lines start at the lip raised by CS and cross the gutter
                ' width at slope INSX, once at Z = 0 and once at Z = Xspan. They are drawn dotted
                ' in CNT and only in 3-D mode.
                If DEPINL(SS) <> 0 And ThreeDBut.Checked Then 'may27/00
                    'Draw depression line
                    Depr(1, 1) = X1L
                    Depr(1, 2) = Y1L + (INGW(SS) * (INSW(SS) - ccpp)) + CS
                    Depr(1, 3) = 0
                    Depr(2, 1) = X1L + INGW(SS)
                    Depr(2, 2) = Depr(1, 2) + (INGW(SS) * INSX(SS))
                    Depr(2, 3) = 0
                    Depr(3, 1) = X1L
                    Depr(3, 2) = Depr(1, 2)
                    Depr(3, 3) = Xspan
                    Depr(4, 1) = X1L + INGW(SS)
                    Depr(4, 2) = Depr(2, 2)
                    Depr(4, 3) = Xspan
                    If Not ThreeDBut.Checked Then
                        For N = 1 To 4
                            Xt = Depr(N, 1)
                            Yt = Depr(N, 2)
                            Zt = Depr(N, 3)
                            Depr(N, 1) = (Xu * Zt - Xt * Zu) / (Zt - Zu)
                            Depr(N, 2) = (Yu * Zt - Yt * Zu) / (Zt - Zu)
                        Next N
                    End If
                    Pic.DrawWidth = 1
                    Pic.DrawStyle = 2
                    Pic.Line((Depr(1, 1)), (Depr(1, 2)), (Depr(2, 1)), (Depr(2, 2)), (CNT), False, False)
                    Pic.Line((Depr(3, 1)), (Depr(3, 2)), (Depr(4, 1)), (Depr(4, 2)), (CNT), False, False)
                    Pic.DrawStyle = 0
                End If
                'color the water surface exactly on the cord plane
                Water(1, 1) = X1L
                ' Water is the water surface. Point 1 is the near end at GutterDepth above Y1L, 2
                ' the lip raised by C8 at Z = 0, 7 the spread edge at that same height, and 8 the
                ' spread edge's near-end counterpart. Points 3 to 6 carry the flow past the inlet
                ' at height Gdepth and width GSpread.
                Water(1, 2) = Y1L + GutterDepth(SS)
                Water(1, 3) = ZMin
                Water(2, 1) = X1L
                Water(2, 2) = Y1L + (INGW(SS) * (INSW(SS) - ccpp)) + C8
                Water(2, 3) = 0
                ' On grade with bypass flow, BypSpread is called and the far-end water takes its
                ' height and width from Gdepth and GSpread. In sag they equal the gutter depth and
                ' the inlet spread. On grade without bypass both are zero, so points 3 to 6
                ' collapse onto the curb face base.
                If INLSAG(SS) = MAINMOD.GRADE And QBY(SS) > 0 Then
                    BypSpread() '03-04-2010: This change for drawing of the bypass spread
                ElseIf INLSAG(SS) = MAINMOD.SAG Then
                    'ENSURE THAT SPREAD AND DEPTH ARE EQUAL TO GUTTER
                    Gdepth = GutterDepth(SS) ' this keeps the solid water in the gutter
                    GSpread = InletSpread(SS)
                Else
                    Gdepth = 0
                    GSpread = 0
                End If
                Water(3, 1) = X1L
                Water(3, 2) = Y1L + Gdepth
                Water(3, 3) = Xspan
                Water(4, 1) = X1L
                Water(4, 2) = Y1L + Gdepth
                Water(4, 3) = ZMax
                Water(5, 1) = X1L + GSpread
                Water(5, 2) = Y1L + Gdepth
                Water(5, 3) = ZMax
                Water(6, 1) = X1L + GSpread
                Water(6, 2) = Y1L + Gdepth
                Water(6, 3) = Xspan
                ' In sag the spread edge uses InletSpread and the near end stays at the inlet
                ' water height, forming a level pond; points 3 and 6 are lifted to that surface as
                ' well. On grade the near end uses the gutter spread and gutter depth.
                If INLSAG(SS) = MAINMOD.SAG Then
                    Water(7, 1) = X1L + InletSpread(SS)
                Else
                    Water(7, 1) = X1L + GutterSpread(SS)
                End If
                Water(7, 2) = Water(2, 2)
                Water(7, 3) = 0
                If INLSAG(SS) = MAINMOD.SAG Then
                    Water(8, 1) = Water(7, 1)
                    Water(8, 2) = Water(7, 2)
                    Water(8, 3) = ZMin
                Else
                    Water(8, 1) = X1L + GutterSpread(SS)
                    Water(8, 2) = Y1L + GutterDepth(SS)
                    Water(8, 3) = ZMin
                End If
                If INLSAG(SS) = MAINMOD.SAG Then
                    Water(3, 2) = Water(2, 2)
                    Water(6, 1) = Water(7, 1)
                    Water(6, 2) = Water(7, 2)
                End If
                ' Point 9, halfway between 2 and 7 on the surface at Z = 0, is the seed for the
                ' water fill.
                Water(9, 1) = Water(2, 1) + ((Water(7, 1) - Water(2, 1)) * 0.5)
                Water(9, 2) = Water(2, 2)
                Water(9, 3) = 0
                Pic.DrawWidth = 2
                If Not ThreeDBut.Checked Then
                    For N = 1 To 9
                        'Project onto the line of the screen
                        Xt = Water(N, 1)
                        Yt = Water(N, 2)
                        Zt = Water(N, 3)
                        Water(N, 1) = (Xu * Zt - Xt * Zu) / (Zt - Zu)
                        Water(N, 2) = (Yu * Zt - Yt * Zu) / (Zt - Zu)
                    Next N
                    Pic.Line((Water(1, 1)), (Water(1, 2)), (Water(2, 1)), (Water(2, 2)), RGB(49, 106, 197), False, False)
                    Pic.Line((Water(3, 1)), (Water(3, 2)), (RGB(49, 106, 197)))
                    If QBY(SS) > 0 Or INLSAG(SS) = MAINMOD.SAG Then
                        Pic.Line((Water(4, 1)), (Water(4, 2)), (RGB(49, 106, 197)))
                        Pic.Line((Water(5, 1)), (Water(5, 2)), (RGB(49, 106, 197)))
                    End If
                    Pic.Line((Water(6, 1)), (Water(6, 2)), (RGB(49, 106, 197)))
                    Pic.Line((Water(7, 1)), (Water(7, 2)), (RGB(49, 106, 197)))
                    Pic.Line((Water(8, 1)), (Water(8, 2)), (RGB(49, 106, 197)))
                    Pic.Line((Water(1, 1)), (Water(1, 2)), (RGB(49, 106, 197)))
                    Pic.FillColor = LGN
                    Pic.DrawMode = 10
                    H = Water(9, 1)
                    K = Water(9, 2)
                    ConvertToPixels()
                    Fx = FloodFill(Pic.hdc, H, K, (CCY))
                    Pic.FillColor = QBColor(15)
                    Pic.DrawMode = 13
                    ' Water freesurface line
                    Pic.DrawWidth = 1
                    Pic.DrawStyle = 1
                    Pic.Line((Water(2, 1)), (Water(2, 2)), (Water(7, 1)), (Water(7, 2)), (RGB(49, 106, 197)), False, False)
                    Pic.DrawStyle = 0
                Else
                    Pic.DrawStyle = 0
                    Pic.DrawWidth = 2
                    Pic.Line((Water(2, 1)), (Water(2, 2)), (Water(7, 1)), (Water(7, 2)), RGB(49, 106, 197), False, False)
                End If

                If INLTYPE(SS) = MAINMOD.GRATE Or INLTYPE(SS) = MAINMOD.COMB Then
                    ' The grate gets N points: a rectangle (1 to 4) plus one crossbar pair per
                    ' half SIFeet of GTL. Example with GTL = 3 and SIFeet at 1: Int(6) = 6, so N =
                    ' 16 with pairs starting at S = 5 through 15. The grate lies on the lip plane
                    ' from Z = Xspan back by GTL, and its outer edge rises GTW * ccpp across the
                    ' grate width.
                    N = (4 + (2 * Int(GTL(SS) / (SIFeet / 2))))
                    Dim Grate(N, 3) As Single
                    Grate(1, 1) = X1L
                    Grate(1, 2) = Y1L + (INGW(SS) * (INSW(SS) - ccpp))
                    Grate(1, 3) = Xspan
                    Grate(2, 1) = Grate(1, 1)
                    Grate(2, 2) = Grate(1, 2)
                    Grate(2, 3) = Grate(1, 3) - GTL(SS)
                    Grate(3, 1) = Grate(1, 1) + GTW(SS)
                    Grate(3, 2) = Grate(2, 2) + (GTW(SS) * ccpp)
                    Grate(3, 3) = Grate(2, 3)
                    Grate(4, 1) = Grate(3, 1)
                    Grate(4, 2) = Grate(3, 2)
                    Grate(4, 3) = Grate(1, 3)
                    YY = 0
                    ' Crossbar pairs step back from the far end by 0.5 * SIFeet each. In the
                    ' example, YY runs from 1 to 6, giving Z = 2.5, 2, 1.5, 1, 0.5 and 0 when
                    ' Xspan = GTL = 3.
                    For S = 5 To N - 1 Step 2
                        YY = YY + 1
                        Grate(S, 1) = Grate(1, 1)
                        Grate(S, 2) = Grate(1, 2)
                        Grate(S, 3) = Grate(1, 3) - (0.5 * SIFeet * YY)
                        Grate(S + 1, 1) = Grate(3, 1)
                        Grate(S + 1, 2) = Grate(3, 2)
                        Grate(S + 1, 3) = Grate(S, 3)
                    Next S
                    ' S keeps the point count because N is reused as the loop counter; M2 = S - 1
                    ' then bounds the crossbar drawing loop.
                    S = N
                    If Not ThreeDBut.Checked Then
                        For N = 1 To S
                            'Project onto the line of the screen
                            Xt = Grate(N, 1)
                            Yt = Grate(N, 2)
                            Zt = Grate(N, 3)
                            Grate(N, 1) = (Xu * Zt - Xt * Zu) / (Zt - Zu)
                            Grate(N, 2) = (Yu * Zt - Yt * Zu) / (Zt - Zu)
                        Next N
                    End If

                    Pic.DrawWidth = 2
                    Pic.Line(Grate(1, 1), Grate(1, 2), Grate(2, 1), Grate(2, 2), QBColor(0), False, False)
                    Pic.Line(Grate(3, 1), Grate(3, 2), QBColor(0))
                    Pic.Line(Grate(4, 1), Grate(4, 2), QBColor(0))
                    Pic.Line(Grate(1, 1), Grate(1, 2), QBColor(0))

                    M2 = S - 1
                    For N = 5 To M2 Step 2

                        Pic.Line((Grate(N, 1)), (Grate(N, 2)), (Grate(N + 1, 1)), (Grate(N + 1, 2)), (QBColor(0)), False, False)

                    Next N
                End If
            Case MAINMOD.DRPWL
                ' For the drop curb inlet, the opening is centred on 0.5 * ScaleXX, with width and
                ' length both a quarter of INL, and SpreadWidth covers the spread on both sides
                ' plus that width. H, the run of each side slope, is 0.6 of SpreadWidth capped at
                ' |ZMin|: SpreadWidth 20 gives 12, while 50 gives 30, cut to 22.5 when ZMin =
                ' -22.5. H and K are also the flood-fill seed fields, so every fill below
                ' overwrites them.
                GutterWidth = INL(SS) * 4 / 16
                SpreadWidth = (InletSpread(SS) * 2) + GutterWidth
                Xspan = INL(SS) * 4 / 16
                Yspan = 0
                H = 0.6 * SpreadWidth
                If H > System.Math.Abs(ZMin) Then
                    H = System.Math.Abs(ZMin)
                End If
                'start cord#1
                Gut(1, 1) = (0.5 * ScaleXX) - (0.5 * GutterWidth) - (H)
                ' Gut points 1 and 2 are the left road edge, H out and H * INSX up, running from Z
                ' = -H to Xspan + H. Points 3 and 4 are the left opening edge at Y1L from Z = 0 to
                ' Xspan, and 5 to 8 mirror these on the right. Points 9 to 17 are cleared before 9
                ' to 12 are set.
                Gut(1, 2) = Y1L + (H * INSX(SS))
                Gut(1, 3) = -H
                Gut(2, 1) = Gut(1, 1)
                Gut(2, 2) = Gut(1, 2)
                Gut(2, 3) = Xspan + (H)
                'cord#2
                Gut(3, 1) = (0.5 * ScaleXX) - (0.5 * GutterWidth)
                Gut(3, 2) = Y1L
                Gut(3, 3) = 0
                Gut(4, 1) = (0.5 * ScaleXX) - (0.5 * GutterWidth)
                Gut(4, 2) = Y1L
                Gut(4, 3) = Xspan
                'cord#3
                Gut(5, 1) = (0.5 * ScaleXX) + (0.5 * GutterWidth) + (H)
                Gut(5, 2) = Gut(1, 2)
                Gut(5, 3) = Gut(1, 3)
                Gut(6, 1) = (0.5 * ScaleXX) + (0.5 * GutterWidth)
                Gut(6, 2) = Y1L
                Gut(6, 3) = 0
                Gut(7, 1) = (0.5 * ScaleXX) + (0.5 * GutterWidth)
                Gut(7, 2) = Y1L
                Gut(7, 3) = Xspan
                'cord#3b
                Gut(8, 1) = (0.5 * ScaleXX) + (0.5 * GutterWidth) + (H)
                Gut(8, 2) = Gut(5, 2)
                Gut(8, 3) = Gut(2, 3)
                For N = 9 To 17
                    Gut(N, 1) = 0
                    Gut(N, 2) = 0
                    Gut(N, 3) = 0
                Next N
                ' *****************************************************************
                'the centroid must be calculated with the original coordinate range
                ' *****************************************************************
                'define center of patch
                Gut(9, 1) = Gut(1, 1) + ((Gut(3, 1) - Gut(1, 1)) * 0.5)
                ' Points 9 to 11 are fill seeds for the left slope, the opening floor and the
                ' right slope. Point 12 is a seed in front of the opening at Z = -H/2, used when
                ' the near face has to be closed.
                Gut(9, 2) = Gut(3, 2) + ((Gut(1, 2) - Gut(3, 2)) * 0.5)
                Gut(9, 3) = Gut(1, 2) + ((Gut(2, 2) - Gut(1, 2)) * 0.5)
                Gut(10, 1) = Gut(4, 1) + ((Gut(7, 1) - Gut(4, 1)) * 0.5)
                Gut(10, 2) = Gut(4, 2) + ((Gut(2, 2) - Gut(4, 2)) * 0.5)
                Gut(10, 3) = Xspan + (H * 0.5)
                'center of patch#2
                Gut(11, 1) = Gut(6, 1) + ((Gut(5, 1) - Gut(6, 1)) * 0.5)
                Gut(11, 2) = Gut(9, 2)
                Gut(11, 3) = Gut(9, 3)
                'arrow serves as the label offset
                Gut(12, 1) = Gut(10, 1)
                Gut(12, 2) = Gut(10, 2)
                Gut(12, 3) = -H * 0.5

                'projection onto the line of the screen
                If Not ThreeDBut.Checked Then
                    ' Same projection as in the curb branch, applied to points 1 to 12 with Z
                    ' clamped to ZMin.
                    For N = 1 To 12
                        Xt = Gut(N, 1)
                        Yt = Gut(N, 2)
                        Zt = Gut(N, 3)
                        If Zt < ZMin Then Zt = ZMin ' Mar22-01
                        Gut(N, 1) = (Xu * Zt - Xt * Zu) / (Zt - Zu)
                        Gut(N, 2) = (Yu * Zt - Yt * Zu) / (Zt - Zu)
                    Next N
                End If
                Pic.DrawWidth = 2
                ' Both slope patches and the opening floor are outlined in CNT. Projected mode
                ' adds the far edge 2-8, fills the three patches with bp from seeds 9 to 11, then
                ' fills the opening with the water colour RGB(49, 106, 197), bounded by CNT.
                Pic.Line((Gut(1, 1)), (Gut(1, 2)), (Gut(2, 1)), (Gut(2, 2)), (CNT), False, False)
                Pic.Line((Gut(4, 1)), (Gut(4, 2)), (CNT))
                Pic.Line((Gut(3, 1)), (Gut(3, 2)), (CNT))
                Pic.Line((Gut(1, 1)), (Gut(1, 2)), (CNT))
                Pic.Line((Gut(5, 1)), (Gut(5, 2)), (Gut(8, 1)), (Gut(8, 2)), (CNT), False, False)
                Pic.Line((Gut(7, 1)), (Gut(7, 2)), (CNT))
                Pic.Line((Gut(6, 1)), (Gut(6, 2)), (CNT))
                Pic.Line((Gut(5, 1)), (Gut(5, 2)), (CNT))
                Pic.Line((Gut(3, 1)), (Gut(3, 2)), (Gut(6, 1)), (Gut(6, 2)), (CNT), False, False)
                Pic.Line((Gut(4, 1)), (Gut(4, 2)), (Gut(7, 1)), (Gut(7, 2)), (CNT), False, False)
                If Not ThreeDBut.Checked Then
                    Pic.Line((Gut(2, 1)), (Gut(2, 2)), (Gut(8, 1)), (Gut(8, 2)), (CNT), False, False)

                    Pic.FillColor = bp
                    Pic.FillStyle = 0
                    For N = 9 To 11
                        H = Gut(N, 1)
                        K = Gut(N, 2)
                        ConvertToPixels()
                        Fx = FloodFill(Pic.hdc, H, K, (CNT))
                    Next N

                    ' When the projected opening's near edge sits above the near road corner, the
                    ' near face is closed with a 1-5 line and filled from seed 12.
                    If Gut(3, 2) > Gut(1, 2) Then
                        'KILL THE SIDES
                        Pic.Line((Gut(1, 1)), (Gut(1, 2)), (Gut(5, 1)), (Gut(5, 2)), (CNT), False, False)
                        H = Gut(12, 1)
                        K = Gut(12, 2)
                        ConvertToPixels()
                        Fx = FloodFill(Pic.hdc, H, K, (CNT))
                    End If
                    Pic.FillColor = RGB(49, 106, 197)
                    H = Gut(3, 1) + ((Gut(6, 1) - Gut(3, 1)) * 0.5)
                    K = Gut(6, 2) + ((Gut(4, 2) - Gut(6, 2)) * 0.5)
                    ConvertToPixels()
                    Fx = FloodFill(Pic.hdc, H, K, (CNT))
                    Pic.FillColor = QBColor(15)
                End If

                ' WedgeX lands 0.4 of the spread left of the opening edge; the 3-D flow arrow is
                ' drawn there later.
                WedgeX = (0.5 * ScaleXX) - (0.5 * GutterWidth) - (InletSpread(SS))
                WedgeX = WedgeX + (0.6 * InletSpread(SS)) 'may18-99

                ' H is reused as the run over which the road rises C8 at cross slope INSX, capped
                ' at |ZMin|; for example, C8 = 0.3 and INSX = 0.02 give 15. The water is a level
                ' rectangle at Y1L + C8 across SpreadWidth, reaching from Z = -H to Xspan + H,
                ' with point 9 as its centre seed.
                H = C8 / INSX(SS)
                If H > System.Math.Abs(ZMin) Then
                    H = System.Math.Abs(ZMin)
                End If
                Water(1, 1) = (0.5 * ScaleXX) - (0.5 * SpreadWidth)
                Water(1, 2) = Y1L + C8
                Water(1, 3) = -H
                Water(2, 1) = Water(1, 1)
                Water(2, 2) = Water(1, 2)
                Water(2, 3) = 0
                Water(3, 1) = Water(1, 1)
                Water(3, 2) = Water(1, 2)
                Water(3, 3) = Xspan
                Water(4, 1) = Water(1, 1)
                Water(4, 2) = Water(1, 2)
                Water(4, 3) = Xspan + (H)
                Water(5, 1) = (0.5 * ScaleXX) + (0.5 * SpreadWidth)
                Water(5, 2) = Water(1, 2)
                Water(5, 3) = Water(4, 3)
                Water(6, 1) = Water(5, 1)
                Water(6, 2) = Water(1, 2)
                Water(6, 3) = Xspan
                Water(7, 1) = Water(5, 1)
                Water(7, 2) = Water(1, 2)
                Water(7, 3) = 0
                Water(8, 1) = Water(5, 1)
                Water(8, 2) = Water(1, 2)
                Water(8, 3) = Water(1, 3)
                Water(9, 1) = Water(1, 1) + ((Water(8, 1) - Water(1, 1)) * 0.5)
                Water(9, 2) = Water(1, 2)
                Water(9, 3) = 0
                Pic.DrawWidth = 2
                If Not ThreeDBut.Checked Then
                    For N = 1 To 9
                        'Project onto the line of the screen
                        Xt = Water(N, 1)
                        Yt = Water(N, 2)
                        Zt = Water(N, 3)
                        Water(N, 1) = (Xu * Zt - Xt * Zu) / (Zt - Zu)
                        Water(N, 2) = (Yu * Zt - Yt * Zu) / (Zt - Zu)
                    Next N
                    ' Drawn and filled as in the curb branch, bounded by CCY, with the 4-5 far
                    ' segment only for bypass flow or sag.
                    Pic.Line((Water(1, 1)), (Water(1, 2)), (Water(2, 1)), (Water(2, 2)), (CCY), False, False)
                    Pic.Line((Water(3, 1)), (Water(3, 2)), (CCY))
                    If QBY(SS) > 0 Or INLSAG(SS) = MAINMOD.SAG Then
                        Pic.Line((Water(4, 1)), (Water(4, 2)), (CCY))
                        Pic.Line((Water(5, 1)), (Water(5, 2)), (CCY))
                    End If
                    Pic.Line((Water(6, 1)), (Water(6, 2)), (CCY))
                    Pic.Line((Water(7, 1)), (Water(7, 2)), (CCY))
                    Pic.Line((Water(8, 1)), (Water(8, 2)), (CCY))
                    Pic.Line((Water(1, 1)), (Water(1, 2)), (CCY))
                    Pic.FillColor = LGN
                    Pic.DrawMode = 10
                    H = Water(9, 1)
                    K = Water(9, 2)
                    ConvertToPixels()
                    Fx = FloodFill(Pic.hdc, H, K, (CCY))
                    Pic.FillColor = QBColor(15)
                    Pic.DrawMode = 13
                Else
                    Pic.DrawStyle = 0
                    Pic.DrawWidth = 2
                    Pic.Line((Water(2, 1)), (Water(2, 2)), (Water(7, 1)), (Water(7, 2)), RGB(49, 106, 197), False, False)
                End If
                ' Inlet holds the box. Points 1 to 4 are its top at throat height plus cx, 5 to 8
                ' the opening top at the throat height INTH / InchPerFt, and 9 to 12 the base at
                ' Y1L. Each group spans Z = 0 to Xspan across the opening width.
                Inlet(1, 1) = (0.5 * ScaleXX) - (0.5 * GutterWidth)
                Inlet(1, 2) = Y1L + (INTH(SS) / InchPerFt) + cx
                Inlet(1, 3) = 0
                Inlet(2, 1) = Inlet(1, 1)
                Inlet(2, 2) = Inlet(1, 2)
                Inlet(2, 3) = Xspan
                Inlet(3, 1) = (0.5 * ScaleXX) + (0.5 * GutterWidth)
                Inlet(3, 2) = Inlet(1, 2)
                Inlet(3, 3) = Xspan
                Inlet(4, 1) = Inlet(3, 1)
                Inlet(4, 2) = Inlet(1, 2)
                Inlet(4, 3) = 0
                Inlet(5, 1) = Inlet(1, 1)
                Inlet(5, 2) = Y1L + (INTH(SS) / InchPerFt)
                Inlet(5, 3) = 0
                Inlet(6, 1) = Inlet(4, 1)
                Inlet(6, 2) = Inlet(5, 2)
                Inlet(6, 3) = 0
                Inlet(7, 1) = Inlet(6, 1)
                Inlet(7, 2) = Inlet(6, 2)
                Inlet(7, 3) = Xspan
                Inlet(8, 1) = Inlet(5, 1)
                Inlet(8, 2) = Inlet(5, 2)
                Inlet(8, 3) = Inlet(2, 3)
                Inlet(9, 1) = Inlet(1, 1)
                Inlet(9, 2) = Y1L
                Inlet(9, 3) = 0
                Inlet(10, 1) = Inlet(4, 1)
                Inlet(10, 2) = Y1L
                Inlet(10, 3) = 0
                Inlet(11, 1) = Inlet(7, 1)
                Inlet(11, 2) = Y1L
                Inlet(11, 3) = Xspan
                Inlet(12, 1) = Inlet(1, 1)
                Inlet(12, 2) = Y1L
                Inlet(12, 3) = Xspan
                For N = 13 To 22
                    Inlet(N, 1) = 0
                    Inlet(N, 2) = 0
                    Inlet(N, 3) = 0
                Next N
                ' When C8 reaches the throat height, points 13 to 16 mark the water level inside
                ' the box. The level is the box top if C8 exceeds throat height plus cx, otherwise
                ' Y1L + C8.
                If C8 >= (INTH(SS) / InchPerFt) Then
                    Inlet(13, 1) = Inlet(1, 1)
                    If C8 > ((INTH(SS) / InchPerFt) + cx) Then
                        Inlet(13, 2) = Inlet(1, 2)
                    Else
                        Inlet(13, 2) = Y1L + C8
                    End If
                    Inlet(13, 3) = Inlet(1, 3)
                    Inlet(14, 1) = Inlet(1, 1)
                    Inlet(14, 2) = Inlet(13, 2)
                    Inlet(14, 3) = Inlet(2, 3)
                    Inlet(15, 1) = Inlet(3, 1)
                    Inlet(15, 2) = Inlet(13, 2)
                    Inlet(15, 3) = Inlet(3, 3)
                    Inlet(16, 1) = Inlet(4, 1)
                    Inlet(16, 2) = Inlet(13, 2)
                    Inlet(16, 3) = Inlet(4, 3)
                End If
                ' All 22 points are projected, including those left at zero when the water stays
                ' below the throat.
                If Not ThreeDBut.Checked Then
                    For N = 1 To 22
                        'Project onto the line of the screen
                        Xt = Inlet(N, 1)
                        Yt = Inlet(N, 2)
                        Zt = Inlet(N, 3)
                        Inlet(N, 1) = (Xu * Zt - Xt * Zu) / (Zt - Zu)
                        Inlet(N, 2) = (Yu * Zt - Yt * Zu) / (Zt - Zu)
                    Next N
                End If
                ' Faces are painted back to front. The four posts are drawn first; then each face
                ' is outlined in RGB(20, 20, 20), flood filled with the current FillColor bounded
                ' by that colour, and retraced in CCOUT. Only the face being filled carries the
                ' temporary colour, so each fill stops at that face's own edges, and the retrace
                ' restores the visible edge colour.
                Pic.FillStyle = 0
                Pic.FillColor = bp
                Pic.DrawWidth = 3
                Pic.Line((Inlet(5, 1)), (Inlet(5, 2)), (Inlet(9, 1)), (Inlet(9, 2)), (CCOUT), False, False)
                Pic.Line((Inlet(6, 1)), (Inlet(6, 2)), (Inlet(10, 1)), (Inlet(10, 2)), (CCOUT), False, False)
                Pic.Line((Inlet(7, 1)), (Inlet(7, 2)), (Inlet(11, 1)), (Inlet(11, 2)), (CCOUT), False, False)
                Pic.Line((Inlet(8, 1)), (Inlet(8, 2)), (Inlet(12, 1)), (Inlet(12, 2)), (CCOUT), False, False)
                ' The lintel's far face, 2-3-7-8, is filled from its centre.
                Pic.Line((Inlet(2, 1)), (Inlet(2, 2)), (Inlet(3, 1)), (Inlet(3, 2)), RGB(20, 20, 20), False, False)
                Pic.Line((Inlet(7, 1)), (Inlet(7, 2)), RGB(20, 20, 20))
                Pic.Line((Inlet(8, 1)), (Inlet(8, 2)), RGB(20, 20, 20))
                Pic.Line((Inlet(2, 1)), (Inlet(2, 2)), RGB(20, 20, 20))

                H = Inlet(2, 1) + ((Inlet(3, 1) - Inlet(2, 1)) * 0.5)
                K = Inlet(8, 2) + ((Inlet(2, 2) - Inlet(8, 2)) * 0.5)

                ConvertToPixels()
                Fx = FloodFill(Pic.hdc, H, K, RGB(20, 20, 20))

                Pic.Line((Inlet(2, 1)), (Inlet(2, 2)), (Inlet(3, 1)), (Inlet(3, 2)), (CCOUT), False, False)
                Pic.Line((Inlet(7, 1)), (Inlet(7, 2)), (CCOUT))
                Pic.Line((Inlet(8, 1)), (Inlet(8, 2)), (CCOUT))
                Pic.Line((Inlet(2, 1)), (Inlet(2, 2)), (CCOUT))

                ' The lintel's left side face, 1-2-8-5.
                Pic.Line((Inlet(1, 1)), (Inlet(1, 2)), (Inlet(2, 1)), (Inlet(2, 2)), RGB(20, 20, 20), False, False)
                Pic.Line((Inlet(8, 1)), (Inlet(8, 2)), RGB(20, 20, 20))
                Pic.Line((Inlet(5, 1)), (Inlet(5, 2)), RGB(20, 20, 20))
                Pic.Line((Inlet(1, 1)), (Inlet(1, 2)), RGB(20, 20, 20))

                H = Inlet(1, 1) + ((Inlet(8, 1) - Inlet(1, 1)) * 0.5)
                K = Inlet(5, 2) + ((Inlet(2, 2) - Inlet(5, 2)) * 0.5)
                ConvertToPixels()
                Fx = FloodFill(Pic.hdc, H, K, RGB(20, 20, 20))

                Pic.Line((Inlet(1, 1)), (Inlet(1, 2)), (Inlet(2, 1)), (Inlet(2, 2)), (CCOUT), False, False)
                Pic.Line((Inlet(8, 1)), (Inlet(8, 2)), (CCOUT))
                Pic.Line((Inlet(5, 1)), (Inlet(5, 2)), (CCOUT))
                Pic.Line((Inlet(1, 1)), (Inlet(1, 2)), (CCOUT))

                If Not ThreeDBut.Checked Then
                    'TRIANGLE
                    'DRAW FILL PATTERN
                    'FIND CENTER

                    If C8 >= (INTH(SS) / InchPerFt) Then
                        Pic.DrawWidth = 1
                        Pic.Line((Inlet(13, 1)), (Inlet(13, 2)), (Inlet(14, 1)), (Inlet(14, 2)), (CCOUT), False, False)
                        Pic.FillColor = LGN
                        Pic.DrawMode = 10
                        H = Inlet(13, 1) + ((Inlet(14, 1) - Inlet(13, 1)) * 0.5)
                        K = Inlet(5, 2) + ((Inlet(14, 2) - Inlet(5, 2)) * 0.5)

                        ConvertToPixels()
                        Fx = FloodFill(Pic.hdc, H, K, (CCOUT))
                        Pic.DrawMode = 13
                        Pic.Line((Inlet(13, 1)), (Inlet(13, 2)), (Inlet(14, 1)), (Inlet(14, 2)), (CCY), False, False)
                        Pic.FillColor = QBColor(15)

                        Pic.DrawMode = 13
                        Pic.DrawWidth = 2
                    End If
                    Pic.FillColor = bp
                End If
                ' The right side face, 4-3-7-6, followed by its water band 16-15, handled as on
                ' the left.
                Pic.Line((Inlet(4, 1)), (Inlet(4, 2)), (Inlet(3, 1)), (Inlet(3, 2)), RGB(20, 20, 20), False, False)
                Pic.Line((Inlet(7, 1)), (Inlet(7, 2)), RGB(20, 20, 20))
                Pic.Line((Inlet(6, 1)), (Inlet(6, 2)), RGB(20, 20, 20))
                Pic.Line((Inlet(4, 1)), (Inlet(4, 2)), RGB(20, 20, 20))

                H = Inlet(4, 1) + ((Inlet(7, 1) - Inlet(4, 1)) * 0.5)
                K = Inlet(6, 2) + ((Inlet(3, 2) - Inlet(6, 2)) * 0.5)

                ConvertToPixels()
                Fx = FloodFill(Pic.hdc, H, K, RGB(20, 20, 20))

                Pic.Line((Inlet(4, 1)), (Inlet(4, 2)), (Inlet(3, 1)), (Inlet(3, 2)), (CCOUT), False, False)
                Pic.Line((Inlet(7, 1)), (Inlet(7, 2)), (CCOUT))
                Pic.Line((Inlet(6, 1)), (Inlet(6, 2)), (CCOUT))
                Pic.Line((Inlet(4, 1)), (Inlet(4, 2)), (CCOUT))

                If Not ThreeDBut.Checked Then
                    If C8 >= (INTH(SS) / InchPerFt) Then
                        Pic.DrawWidth = 1
                        Pic.Line((Inlet(16, 1)), (Inlet(16, 2)), (Inlet(15, 1)), (Inlet(15, 2)), (CCOUT), False, False)
                        Pic.FillColor = LGN
                        Pic.DrawMode = 10
                        H = Inlet(16, 1) + ((Inlet(15, 1) - Inlet(16, 1)) * 0.5)
                        K = Inlet(6, 2) + ((Inlet(15, 2) - Inlet(6, 2)) * 0.5)
                        ConvertToPixels()
                        Fx = FloodFill(Pic.hdc, H, K, (CCOUT))

                        Pic.DrawMode = 13
                        Pic.Line((Inlet(16, 1)), (Inlet(16, 2)), (Inlet(15, 1)), (Inlet(15, 2)), (CCY), False, False)
                        Pic.FillColor = QBColor(15)

                        Pic.DrawMode = 13
                        Pic.DrawWidth = 2
                    End If
                    Pic.FillColor = bp
                End If

                ' The top face 1-2-3-4 is filled with LGN when water overtops the box in projected
                ' mode, otherwise with bp.
                Pic.Line((Inlet(1, 1)), (Inlet(1, 2)), (Inlet(2, 1)), (Inlet(2, 2)), RGB(20, 20, 20), False, False)
                Pic.Line((Inlet(3, 1)), (Inlet(3, 2)), RGB(20, 20, 20))
                Pic.Line((Inlet(4, 1)), (Inlet(4, 2)), RGB(20, 20, 20))
                Pic.Line((Inlet(1, 1)), (Inlet(1, 2)), RGB(20, 20, 20))

                If Not ThreeDBut.Checked And C8 > (INTH(SS) / InchPerFt) + cx Then
                    Pic.FillColor = LGN
                Else
                    Pic.FillColor = bp
                End If
                H = Inlet(1, 1) + ((Inlet(3, 1) - Inlet(1, 1)) * 0.5)
                K = Inlet(1, 2) + ((Inlet(2, 2) - Inlet(1, 2)) * 0.5)
                ConvertToPixels()
                Fx = FloodFill(Pic.hdc, H, K, RGB(20, 20, 20))
                Pic.FillColor = bp

                Pic.Line((Inlet(1, 1)), (Inlet(1, 2)), (Inlet(2, 1)), (Inlet(2, 2)), (CCOUT), False, False)
                Pic.Line((Inlet(3, 1)), (Inlet(3, 2)), (CCOUT))
                Pic.Line((Inlet(4, 1)), (Inlet(4, 2)), (CCOUT))
                Pic.Line((Inlet(1, 1)), (Inlet(1, 2)), (CCOUT))

                ' The front face 1-4-6-5 and its water band 13-16 are drawn last, so they cover
                ' the faces behind them.
                Pic.Line((Inlet(1, 1)), (Inlet(1, 2)), (Inlet(4, 1)), (Inlet(4, 2)), RGB(20, 20, 20), False, False)
                Pic.Line((Inlet(6, 1)), (Inlet(6, 2)), RGB(20, 20, 20))
                Pic.Line((Inlet(5, 1)), (Inlet(5, 2)), RGB(20, 20, 20))
                Pic.Line((Inlet(1, 1)), (Inlet(1, 2)), RGB(20, 20, 20))

                H = Inlet(1, 1) + ((Inlet(4, 1) - Inlet(1, 1)) * 0.5)
                K = Inlet(5, 2) + ((Inlet(4, 2) - Inlet(5, 2)) * 0.5)
                ConvertToPixels()
                Fx = FloodFill(Pic.hdc, H, K, RGB(20, 20, 20))

                Pic.Line((Inlet(1, 1)), (Inlet(1, 2)), (Inlet(4, 1)), (Inlet(4, 2)), (CCOUT), False, False)
                Pic.Line((Inlet(6, 1)), (Inlet(6, 2)), (CCOUT))
                Pic.Line((Inlet(5, 1)), (Inlet(5, 2)), (CCOUT))
                Pic.Line((Inlet(1, 1)), (Inlet(1, 2)), (CCOUT))

                If Not ThreeDBut.Checked Then
                    If C8 >= (INTH(SS) / InchPerFt) Then
                        Pic.DrawWidth = 1
                        Pic.Line((Inlet(13, 1)), (Inlet(13, 2)), (Inlet(16, 1)), (Inlet(16, 2)), (CCOUT), False, False)
                        Pic.FillColor = LGN
                        Pic.DrawMode = 10
                        H = Inlet(13, 1) + ((Inlet(16, 1) - Inlet(13, 1)) * 0.5)
                        K = Inlet(5, 2) + ((Inlet(13, 2) - Inlet(5, 2)) * 0.5)
                        ConvertToPixels()
                        Fx = FloodFill(Pic.hdc, H, K, (CCOUT))

                        Pic.DrawMode = 13
                        Pic.Line((Inlet(13, 1)), (Inlet(13, 2)), (Inlet(16, 1)), (Inlet(16, 2)), (CCY), False, False)
                        Pic.FillColor = QBColor(15)

                        Pic.DrawMode = 13
                    End If
                    Pic.FillColor = QBColor(15)
                End If

                ' draw water surface
                If Not ThreeDBut.Checked Then
                    Pic.DrawWidth = 1
                    Pic.DrawStyle = 1
                    Pic.Line((Water(2, 1)), (Water(2, 2)), (Water(7, 1)), (Water(7, 2)), (RGB(49, 106, 197)), False, False)
                    Pic.DrawStyle = 0
                    Pic.DrawWidth = 2
                    Pic.Line((Water(1, 1)), (Water(1, 2)), (Water(8, 1)), (Water(8, 2)), (RGB(49, 106, 197)), False, False)
                End If
            Case MAINMOD.DRPGR
                ' For the drop grate, the gutter width is INGW, the spread is the full InletSpread
                ' and the length is GTL. On grade the section is a trough running from ZMin to
                ' ZMax: the road edges lie half the spread beyond the gutter edges, rising at
                ' INSX, and seeds 9 to 11 mark the left slope, floor and right slope. In sag the
                ' geometry follows the drop curb inlet, with H capped at |ZMin|.
                GutterWidth = INGW(SS)
                SpreadWidth = InletSpread(SS)
                Xspan = GTL(SS)
                Yspan = 0
                If INLSAG(SS) = MAINMOD.GRADE Then
                    'start cord#1
                    Gut(1, 1) = (0.5 * ScaleXX) - (0.5 * GutterWidth) - (0.5 * SpreadWidth)
                    Gut(1, 2) = Y1L + (0.5 * SpreadWidth * INSX(SS))
                    Gut(1, 3) = ZMin
                    Gut(2, 1) = Gut(1, 1)
                    Gut(2, 2) = Gut(1, 2)
                    Gut(2, 3) = ZMax
                    'cord#2
                    Gut(3, 1) = (0.5 * ScaleXX) - (0.5 * GutterWidth)
                    Gut(3, 2) = Y1L
                    Gut(3, 3) = ZMin
                    Gut(4, 1) = (0.5 * ScaleXX) - (0.5 * GutterWidth)
                    Gut(4, 2) = Y1L
                    Gut(4, 3) = ZMax
                    'cord#c
                    Gut(6, 1) = (0.5 * ScaleXX) + (0.5 * GutterWidth)
                    Gut(6, 2) = Y1L
                    Gut(6, 3) = ZMax
                    'cord#3b
                    Gut(5, 1) = (0.5 * ScaleXX) + (0.5 * GutterWidth)
                    Gut(5, 2) = Y1L
                    Gut(5, 3) = ZMin
                    'cord#3b
                    Gut(7, 1) = (0.5 * ScaleXX) + (0.5 * GutterWidth) + (0.5 * SpreadWidth)
                    'cord#3b
                    Gut(7, 2) = Y1L + (0.5 * SpreadWidth * INSX(SS))
                    Gut(7, 3) = ZMin
                    Gut(8, 1) = Gut(7, 1)
                    Gut(8, 2) = Gut(7, 2)
                    Gut(8, 3) = ZMax
                    'center of patch#1

                    For N = 9 To 17
                        Gut(N, 1) = 0
                        Gut(N, 2) = 0
                        Gut(N, 3) = 0
                    Next N
                    Gut(9, 1) = Gut(1, 1) + ((Gut(3, 1) - Gut(1, 1)) * 0.5)
                    Gut(9, 2) = Gut(3, 2) + ((Gut(1, 2) - Gut(3, 2)) * 0.5)
                    Gut(9, 3) = Gut(1, 2) + ((Gut(2, 2) - Gut(1, 2)) * 0.5)
                    Gut(10, 1) = Gut(3, 1) + ((Gut(5, 1) - Gut(3, 1)) * 0.5)
                    Gut(10, 2) = Gut(3, 2) + ((Gut(4, 2) - Gut(3, 2)) * 0.5)
                    Gut(10, 3) = 0

                    'center of patch#2
                    Gut(11, 1) = Gut(5, 1) + ((Gut(7, 1) - Gut(5, 1)) * 0.5)
                    Gut(11, 2) = Gut(9, 2)
                    Gut(11, 3) = Gut(9, 3)
                Else
                    H = 0.6 * SpreadWidth
                    If H > System.Math.Abs(ZMin) Then
                        H = System.Math.Abs(ZMin)
                    End If
                    'start cord#1
                    Gut(1, 1) = (0.5 * ScaleXX) - (0.5 * GutterWidth) - (H)
                    Gut(1, 2) = Y1L + (H * INSX(SS))
                    Gut(1, 3) = -H
                    Gut(2, 1) = Gut(1, 1)
                    Gut(2, 2) = Gut(1, 2)
                    Gut(2, 3) = Xspan + (H)
                    'cord#2
                    Gut(3, 1) = (0.5 * ScaleXX) - (0.5 * GutterWidth)
                    Gut(3, 2) = Y1L
                    Gut(3, 3) = 0
                    Gut(4, 1) = (0.5 * ScaleXX) - (0.5 * GutterWidth)
                    Gut(4, 2) = Y1L
                    Gut(4, 3) = Xspan
                    'cord#3
                    Gut(5, 1) = (0.5 * ScaleXX) + (0.5 * GutterWidth) + (H)
                    Gut(5, 2) = Gut(1, 2)
                    Gut(5, 3) = Gut(1, 3)
                    Gut(6, 1) = (0.5 * ScaleXX) + (0.5 * GutterWidth)
                    Gut(6, 2) = Y1L
                    Gut(6, 3) = 0
                    Gut(7, 1) = (0.5 * ScaleXX) + (0.5 * GutterWidth)
                    Gut(7, 2) = Y1L
                    Gut(7, 3) = Xspan
                    'cord#3b
                    Gut(8, 1) = (0.5 * ScaleXX) + (0.5 * GutterWidth) + (H)
                    Gut(8, 2) = Gut(5, 2)
                    Gut(8, 3) = Gut(2, 3)
                    For N = 9 To 17
                        Gut(N, 1) = 0
                        Gut(N, 2) = 0
                        Gut(N, 3) = 0
                    Next N
                    'define center of patch
                    Gut(9, 1) = Gut(1, 1) + ((Gut(3, 1) - Gut(1, 1)) * 0.5)
                    Gut(9, 2) = Gut(3, 2) + ((Gut(1, 2) - Gut(3, 2)) * 0.5)
                    Gut(9, 3) = Gut(1, 2) + ((Gut(2, 2) - Gut(1, 2)) * 0.5)
                    Gut(10, 1) = Gut(4, 1) + ((Gut(7, 1) - Gut(4, 1)) * 0.5)
                    Gut(10, 2) = Gut(4, 2) + ((Gut(2, 2) - Gut(4, 2)) * 0.5)
                    Gut(10, 3) = Xspan + (H * 0.5)
                    'center of patch#2
                    Gut(11, 1) = Gut(6, 1) + ((Gut(5, 1) - Gut(6, 1)) * 0.5)
                    Gut(11, 2) = Gut(9, 2)
                    Gut(11, 3) = Gut(9, 3)
                    'arrow serves as the label offset
                    Gut(12, 1) = Gut(10, 1)
                    Gut(12, 2) = Gut(10, 2)
                    Gut(12, 3) = -H * 0.5
                End If

                If Not ThreeDBut.Checked Then
                    For N = 1 To 12
                        'Project onto the line of the screen
                        Xt = Gut(N, 1)
                        Yt = Gut(N, 2)
                        Zt = Gut(N, 3)
                        If Zt < ZMin Then Zt = ZMin ' Mar22-01
                        Gut(N, 1) = (Xu * Zt - Xt * Zu) / (Zt - Zu)
                        Gut(N, 2) = (Yu * Zt - Yt * Zu) / (Zt - Zu)
                    Next N
                End If

                Pic.DrawWidth = 2
                Pic.DrawMode = 13
                ' On grade each corner is drawn as a line along the flow, joined by near and far
                ' edge polylines, and projected mode fills the three patches with bp. Sag repeats
                ' the drop curb inlet drawing, including the near-face closing fill, but fills the
                ' opening with bp.
                If INLSAG(SS) = MAINMOD.GRADE Then
                    Pic.Line((Gut(1, 1)), (Gut(1, 2)), (Gut(2, 1)), (Gut(2, 2)), (CNT), False, False)
                    Pic.Line((Gut(3, 1)), (Gut(3, 2)), (Gut(4, 1)), (Gut(4, 2)), (CNT), False, False)
                    Pic.Line((Gut(5, 1)), (Gut(5, 2)), (Gut(6, 1)), (Gut(6, 2)), (CNT), False, False)
                    Pic.Line((Gut(7, 1)), (Gut(7, 2)), (Gut(8, 1)), (Gut(8, 2)), (CNT), False, False)
                    Pic.Line((Gut(1, 1)), (Gut(1, 2)), (Gut(3, 1)), (Gut(3, 2)), (CNT), False, False)
                    Pic.Line((Gut(5, 1)), (Gut(5, 2)), (CNT))
                    Pic.Line((Gut(7, 1)), (Gut(7, 2)), (CNT))
                    Pic.Line((Gut(2, 1)), (Gut(2, 2)), (Gut(4, 1)), (Gut(4, 2)), (CNT), False, False)
                    Pic.Line((Gut(6, 1)), (Gut(6, 2)), (CNT))
                    Pic.Line((Gut(8, 1)), (Gut(8, 2)), (CNT))

                    If Not ThreeDBut.Checked Then
                        Pic.FillColor = bp
                        Pic.FillStyle = 0
                        For N = 9 To 11
                            H = Gut(N, 1)
                            K = Gut(N, 2)
                            ConvertToPixels()
                            Fx = FloodFill(Pic.hdc, H, K, (CNT))
                        Next N
                    End If
                Else
                    Pic.Line((Gut(1, 1)), (Gut(1, 2)), (Gut(2, 1)), (Gut(2, 2)), (CNT), False, False)
                    Pic.Line((Gut(4, 1)), (Gut(4, 2)), (CNT))
                    Pic.Line((Gut(3, 1)), (Gut(3, 2)), (CNT))
                    Pic.Line((Gut(1, 1)), (Gut(1, 2)), (CNT))
                    Pic.Line((Gut(5, 1)), (Gut(5, 2)), (Gut(8, 1)), (Gut(8, 2)), (CNT), False, False)
                    Pic.Line((Gut(7, 1)), (Gut(7, 2)), (CNT))
                    Pic.Line((Gut(6, 1)), (Gut(6, 2)), (CNT))
                    Pic.Line((Gut(5, 1)), (Gut(5, 2)), (CNT))

                    Pic.Line((Gut(3, 1)), (Gut(3, 2)), (Gut(6, 1)), (Gut(6, 2)), (CNT), False, False)
                    Pic.Line((Gut(4, 1)), (Gut(4, 2)), (Gut(7, 1)), (Gut(7, 2)), (CNT), False, False)
                    If Not ThreeDBut.Checked Then
                        Pic.Line((Gut(2, 1)), (Gut(2, 2)), (Gut(8, 1)), (Gut(8, 2)), (CNT), False, False)
                        Pic.FillColor = bp
                        Pic.FillStyle = 0
                        For N = 9 To 11
                            H = Gut(N, 1)
                            K = Gut(N, 2)
                            ConvertToPixels()
                            Fx = FloodFill(Pic.hdc, H, K, (CNT))
                        Next N
                        If Gut(3, 2) > Gut(1, 2) Then
                            'KILL THE TOP \ DID NOT FLOOD FILL PROPERLY
                            Pic.Line((Gut(1, 1)), (Gut(1, 2)), (Gut(5, 1)), (Gut(5, 2)), (CNT), False, False)
                            H = Gut(12, 1)
                            K = Gut(12, 2)
                            ConvertToPixels()
                            Fx = FloodFill(Pic.hdc, H, K, (CNT))
                        End If
                        Pic.FillColor = bp
                        H = Gut(3, 1) + ((Gut(6, 1) - Gut(3, 1)) * 0.5)
                        K = Gut(6, 2) + ((Gut(4, 2) - Gut(6, 2)) * 0.5)
                        ConvertToPixels()
                        Fx = FloodFill(Pic.hdc, H, K, (CNT))

                        Pic.FillColor = QBColor(15)
                    End If
                End If

                ' Because SpreadWidth equals InletSpread here, WedgeX works out to the centre, 0.5
                ' * ScaleXX.
                WedgeX = (0.5 * ScaleXX) - (0.5 * InletSpread(SS))
                WedgeX = WedgeX + (0.5 * SpreadWidth) 'may18-99
                ' Gdepth and GSpread start at zero, so on grade without bypass the far water edge
                ' collapses onto the centreline; with bypass, BypSpreadDrop is called and its
                ' values are read from these fields. On grade the near end uses GutterSpread and
                ' GutterDepth and the inlet line uses InletSpread and C8, all centred on 0.5 *
                ' ScaleXX.
                Gdepth = 0
                GSpread = 0
                If INLSAG(SS) = MAINMOD.GRADE Then
                    Water(1, 1) = (0.5 * ScaleXX) - (0.5 * GutterSpread(SS))
                    Water(1, 2) = Y1L + GutterDepth(SS)
                    Water(1, 3) = ZMin
                    Water(2, 1) = (0.5 * ScaleXX) - (0.5 * InletSpread(SS))
                    Water(2, 2) = Y1L + C8
                    Water(2, 3) = 0
                    If QBY(SS) > 0 Then BypSpreadDrop()
                    Water(3, 1) = (0.5 * ScaleXX) - (0.5 * GSpread)
                    Water(3, 2) = Y1L + Gdepth
                    Water(3, 3) = Xspan
                    Water(4, 1) = Water(3, 1)
                    Water(4, 2) = Y1L + Gdepth
                    Water(4, 3) = ZMax
                    Water(5, 1) = (0.5 * ScaleXX) + (0.5 * GSpread)
                    Water(5, 2) = Y1L + Gdepth
                    Water(5, 3) = ZMax
                    Water(6, 1) = (0.5 * ScaleXX) + (0.5 * GSpread)
                    Water(6, 2) = Y1L + Gdepth
                    Water(6, 3) = Xspan
                    Water(7, 1) = (0.5 * ScaleXX) + (0.5 * InletSpread(SS))
                    Water(7, 2) = Y1L + C8
                    Water(7, 3) = 0
                    Water(8, 1) = (0.5 * ScaleXX) + (0.5 * GutterSpread(SS))
                    Water(8, 2) = Y1L + GutterDepth(SS)
                    Water(8, 3) = Water(1, 3)
                    If INLSAG(SS) = MAINMOD.SAG Then
                        Water(3, 2) = Water(2, 2)
                        Water(6, 1) = Water(7, 1)
                        Water(6, 2) = Water(7, 2)
                    End If
                Else
                    ' In sag the water is a level rectangle at Y1L + C8, as for the drop curb
                    ' inlet, and Gdepth and GSpread take the gutter depth and the inlet spread.
                    H = C8 / INSX(SS)

                    If H > System.Math.Abs(ZMin) Then
                        H = System.Math.Abs(ZMin)
                    End If

                    GDepth = GutterDepth(SS) ' this keeps the solid water in the gutter
                    GSpread = InletSpread(SS)
                    Water(1, 1) = (0.5 * ScaleXX) - (0.5 * SpreadWidth)
                    Water(1, 2) = Y1L + C8
                    Water(1, 3) = -H
                    Water(2, 1) = Water(1, 1)
                    Water(2, 2) = Water(1, 2)
                    Water(2, 3) = 0
                    Water(3, 1) = Water(1, 1)
                    Water(3, 2) = Water(1, 2)
                    Water(3, 3) = Xspan
                    Water(4, 1) = Water(1, 1)
                    Water(4, 2) = Water(1, 2)
                    Water(4, 3) = Xspan + (H)
                    Water(5, 1) = (0.5 * ScaleXX) + (0.5 * SpreadWidth)
                    Water(5, 2) = Water(1, 2)
                    Water(5, 3) = Water(4, 3)
                    Water(6, 1) = Water(5, 1)
                    Water(6, 2) = Water(1, 2)
                    Water(6, 3) = Xspan
                    Water(7, 1) = Water(5, 1)
                    Water(7, 2) = Water(1, 2)
                    Water(7, 3) = 0
                    Water(8, 1) = Water(5, 1)
                    Water(8, 2) = Water(1, 2)
                    Water(8, 3) = Water(1, 3)
                End If
                'EODrawing cell
                Water(9, 1) = Water(1, 1) + ((Water(8, 1) - Water(1, 1)) * 0.5)
                Water(9, 2) = Water(1, 2)
                Water(9, 3) = 0

                Pic.DrawWidth = 2
                If Not ThreeDBut.Checked Then
                    For N = 1 To 9
                        'Project onto the line of the screen
                        Xt = Water(N, 1)
                        Yt = Water(N, 2)
                        Zt = Water(N, 3)
                        Water(N, 1) = (Xu * Zt - Xt * Zu) / (Zt - Zu)
                        Water(N, 2) = (Yu * Zt - Yt * Zu) / (Zt - Zu)
                    Next N
                    Pic.Line((Water(1, 1)), (Water(1, 2)), (Water(2, 1)), (Water(2, 2)), (CCY), False, False)
                    Pic.Line((Water(3, 1)), (Water(3, 2)), (CCY))
                    If QBY(SS) > 0 Or INLSAG(SS) = MAINMOD.SAG Then
                        Pic.Line((Water(4, 1)), (Water(4, 2)), (CCY))
                        Pic.Line((Water(5, 1)), (Water(5, 2)), (CCY))
                    End If
                    Pic.Line((Water(6, 1)), (Water(6, 2)), (CCY))
                    Pic.Line((Water(7, 1)), (Water(7, 2)), (CCY))
                    Pic.Line((Water(8, 1)), (Water(8, 2)), (CCY))
                    Pic.Line((Water(1, 1)), (Water(1, 2)), (CCY))
                    Pic.FillColor = LGN
                    Pic.DrawMode = 10
                    H = Water(9, 1)
                    K = Water(9, 2)
                    ConvertToPixels()
                    Fx = FloodFill(Pic.hdc, H, K, (CCY))
                    Pic.FillColor = QBColor(15)

                    Pic.DrawMode = 13
                Else
                    Pic.DrawStyle = 0
                    Pic.DrawWidth = 2
                    Pic.Line((Water(2, 1)), (Water(2, 2)), (Water(7, 1)), (Water(7, 2)), RGB(49, 106, 197), False, False)
                End If
                'PLAIN GRATE

                N = (4 + (2 * Int(GTL(SS) / (SIFeet / 2))))
                ' The grate points are rebuilt with the same count rule as the curb-side grate
                ' (GTL = 3 with SIFeet at 1 gives 16). The grate now lies flat at Y1L, centred
                ' with width GTW, with crossbars every half SIFeet from Z = 0.5 up to GTL.
                ReDim Grate(N, 3)
                Grate(1, 1) = (0.5 * ScaleXX) - (0.5 * GTW(SS))
                Grate(1, 2) = Y1L
                Grate(1, 3) = 0
                Grate(2, 1) = Grate(1, 1)
                Grate(2, 2) = Y1L
                Grate(2, 3) = GTL(SS)
                Grate(3, 1) = Grate(1, 1) + GTW(SS)
                Grate(3, 2) = Y1L
                Grate(3, 3) = Grate(2, 3)
                Grate(4, 1) = Grate(3, 1)
                Grate(4, 2) = Y1L
                Grate(4, 3) = 0
                YY = 0

                For S = 5 To N - 1 Step 2
                    YY = YY + 1
                    Grate(S, 1) = Grate(1, 1)
                    Grate(S, 2) = Y1L
                    Grate(S, 3) = 0 + (0.5 * SIFeet * YY)
                    Grate(S + 1, 1) = Grate(1, 1) + GTW(SS)
                    Grate(S + 1, 2) = Y1L
                    Grate(S + 1, 3) = Grate(S, 3)
                Next S
                S = N

                If Not ThreeDBut.Checked Then
                    For N = 1 To S
                        'Project onto the line of the screen
                        Xt = Grate(N, 1)
                        Yt = Grate(N, 2)
                        Zt = Grate(N, 3)
                        Grate(N, 1) = (Xu * Zt - Xt * Zu) / (Zt - Zu)
                        Grate(N, 2) = (Yu * Zt - Yt * Zu) / (Zt - Zu)
                    Next N
                End If

                'Make grate thicker
                If ThreeDBut.Checked Then
                    ' In 3-D mode only the near edge 1-4 shows, thickened to width 5; projected
                    ' mode draws the rectangle and every crossbar.
                    Pic.DrawWidth = 5
                    Pic.Line(Grate(1, 1), Grate(1, 2), Grate(4, 1), Grate(4, 2), QBColor(0), False, False)
                    Pic.DrawWidth = 2
                Else
                    Pic.Line(Grate(1, 1), Grate(1, 2), Grate(2, 1), Grate(2, 2), QBColor(0), False, False)
                    Pic.Line(Grate(3, 1), Grate(3, 2), QBColor(0))
                    Pic.Line(Grate(4, 1), Grate(4, 2), QBColor(0))
                    Pic.Line(Grate(1, 1), Grate(1, 2), QBColor(0))

                    M2 = S - 1
                    For N = 5 To M2 Step 2

                        Pic.Line((Grate(N, 1)), (Grate(N, 2)), (Grate(N + 1, 1)), (Grate(N + 1, 2)), (QBColor(0)), False, False)

                    Next N
                End If

                ' Water freesurface line

                If Not ThreeDBut.Checked Then
                    Pic.DrawWidth = 1
                    Pic.DrawStyle = 1
                    Pic.Line((Water(2, 1)), (Water(2, 2)), (Water(7, 1)), (Water(7, 2)), (RGB(49, 106, 197)), False, False)
                    Pic.DrawStyle = 0
                End If
        End Select

        ' The flow arrow appears only in 3-D mode and only when the spread is at least a tenth of
        ' ScaleXX. Three relative Line calls trace a triangle with its apex at the start point and
        ' a base 0.04 * ScaleXX wide, 0.06 * ScaleYY higher; with ScaleXX = 13.5 and ScaleYY = 3
        ' that is 0.54 wide and 0.18 tall. A shaft 0.1 of the spread long follows just below it.
        ' Drop inlets start at WedgeX; the others start 0.35 of the spread out from the curb face,
        ' above the water.
        If ThreeDBut.Checked And InletSpread(SS) >= 0.1 * ScaleXX Then
            Pic.DrawWidth = 1
            Pic.FillStyle = 0
            Pic.FillColor = RGB(0, 0, 255)
            If INLTYPE(SS) = MAINMOD.DRPWL Or INLTYPE(SS) = MAINMOD.DRPGR Then
                Pic.CurrentX = WedgeX
                Pic.CurrentY = Y1L + C8 + (0.015 * ScaleYY)
            Else
                Pic.CurrentX = X1L + (0.35 * InletSpread(SS))
                Pic.CurrentY = Y1L + (INGW(SS) * (INSW(SS) - ccpp)) + C8 + (0.015 * ScaleYY)
            End If

            Pic.Line(True, 0, 0, True, -0.02 * ScaleXX, 0.06 * ScaleYY, RGB(49, 106, 197), False, False)
            Pic.Line(True, 0, 0, True, 0.04 * ScaleXX, 0, RGB(49, 106, 197), False, False)
            Pic.Line(True, 0, 0, True, -0.02 * ScaleXX, -0.06 * ScaleYY, RGB(49, 106, 197), False, False)
            If INLTYPE(SS) = MAINMOD.DRPWL Or INLTYPE(SS) = MAINMOD.DRPGR Then
                Pic.CurrentX = WedgeX - (0.05 * InletSpread(SS))
                Pic.CurrentY = Y1L + C8 - (0.02 * ScaleYY)
            Else
                Pic.CurrentX = X1L + (0.35 * InletSpread(SS)) - (0.05 * InletSpread(SS))
                Pic.CurrentY = Y1L + (INGW(SS) * (INSW(SS) - ccpp)) + C8 - (0.02 * ScaleYY)
            End If

            Pic.Line(True, 0, 0, True, 0.1 * InletSpread(SS), 0, RGB(49, 106, 197), False, False)
        End If

        ' The unit caption is printed at the top-left corner, half a letter width in from the
        ' edge.
        If GoMetric = True Then
            u = My.Resources.resources.StormApp_All_dimensions_in_meters
        Else
            u = My.Resources.resources.StormApp_All_dimensions_in_feet
        End If
        Pic.DrawWidth = 1
        Pic.ForeColor = QBColor(0)
        Pic.CurrentX = Pic.ScaleLeft + (Pic.TextWidth("A") * 0.5)
        Pic.CurrentY = Pic.ScaleTop
        Pic.Print((u))

        ' When the gutter velocity exceeds the splash-over velocity, a bold red title and a black
        ' message are printed on the bottom two text lines. A zero splash-over velocity turns the
        ' check off.
        If GutterVel(SS) > InlSplashOverVel(SS) And InlSplashOverVel(SS) > 0 Then
            Pic.FontBold = True
            strText = My.Resources.resources.StormApp_Warning
            Pic.ForeColor = QBColor(4)
            Pic.CurrentX = Pic.ScaleLeft + (0.5 * Pic.TextWidth("A"))
            Pic.CurrentY = Pic.ScaleTop + Pic.ScaleHeight - (Pic.TextHeight("A") * 2)
            Pic.Print(strText)
            strText = My.Resources.resources.mainmod_The_gutter_velocity_is_greater_than_the_splash_over_velocity__Please_consider_a_longer_grate_
            Pic.DrawWidth = 1
            Pic.ForeColor = QBColor(0)
            Pic.CurrentX = Pic.ScaleLeft + (0.5 * Pic.TextWidth("A"))
            Pic.CurrentY = Pic.ScaleTop + Pic.ScaleHeight - Pic.TextHeight("A")
            Pic.Print(strText)
            Pic.FontBold = False
        End If

        Pic.FillColor = RGB(255, 0, 0)
        Pic.FillStyle = 0
        ' yh, 0.008 of ScaleXX, is the radius of the red dimension tick circles; for ScaleXX =
        ' 13.5 it is 0.108.
        yh = (0.008 * ScaleXX)

        Select Case INLTYPE(SS)
            Case MAINMOD.CURB, MAINMOD.GRATE, MAINMOD.COMB, MAINMOD.NATINL

                ' wyl is the spread being dimensioned: the gutter spread on grade or the inlet
                ' spread in sag. The horizontal dimension line sits half Y1L below the lip and
                ' overhangs by 0.2 * X1L. Extension lines mark the curb face, the gutter edge and,
                ' when the spread is at least the gutter width, the spread edge. Otherwise the
                ' line stops at the gutter edge and no cross-slope label is printed.
                If INLSAG(SS) <> MAINMOD.SAG Then
                    wyl = GutterSpread(SS)
                Else
                    wyl = InletSpread(SS)
                End If

                'FIRST TAKE CARE OF GRATE LATERAL
                If INGW(SS) > 0 Then
                    'FIRST VERTICAL
                    Pic.Line(X1L, Y1L + (INGW(SS) * (INSW(SS) - ccpp)) - (0.1 * Y1L), X1L, Y1L + (INGW(SS) * (INSW(SS) - ccpp)) - (0.75 * Y1L), RGB(255, 0, 0), False, False)
                    Pic.Line(X1L + INGW(SS), Y1L + (INGW(SS) * (ccpp)) + (INGW(SS) * (INSW(SS) - ccpp)) - (0.1 * Y1L), X1L + INGW(SS), Y1L + (INGW(SS) * (INSW(SS) - ccpp)) - (0.75 * Y1L), RGB(255, 0, 0), False, False)

                    'FIRST HORIZONTAL

                    If wyl >= INGW(SS) Then

                        Pic.Line(X1L + wyl, Y1L + (INGW(SS) * (INSW(SS) - ccpp)) + (C8) - (0.1 * Y1L), X1L + wyl, Y1L + (INGW(SS) * (INSW(SS) - ccpp)) - (0.75 * Y1L), RGB(255, 0, 0), False, False)
                        Pic.Line(X1L - (0.2 * X1L), Y1L + (INGW(SS) * (INSW(SS) - ccpp)) - (0.5 * Y1L), X1L + wyl + (0.2 * X1L), Y1L + (INGW(SS) * (INSW(SS) - ccpp)) - (0.5 * Y1L), RGB(255, 0, 0), False, False)
                    Else
                        Pic.Line(X1L - (0.2 * X1L), Y1L + (INGW(SS) * (INSW(SS) - ccpp)) - (0.5 * Y1L), X1L + INGW(SS) + (0.2 * X1L), Y1L + (INGW(SS) * (INSW(SS) - ccpp)) - (0.5 * Y1L), RGB(255, 0, 0), False, False)
                    End If

                    'circle marker for gate vertical

                    Pic.FillColor = RGB(255, 0, 0)
                    Pic.FillStyle = 0

                    Pic.Circle((X1L), (Y1L + (INGW(SS) * (INSW(SS) - ccpp)) - (0.5 * Y1L)), yh, RGB(255, 0, 0), Single.NaN, Single.NaN, 1)

                    Pic.Circle((X1L + INGW(SS)), (Y1L + (INGW(SS) * (INSW(SS) - ccpp)) - (0.5 * Y1L)), yh, RGB(255, 0, 0), Single.NaN, Single.NaN, 1)
                    If wyl >= INGW(SS) Then

                        Pic.Circle((X1L + wyl), (Y1L + (INGW(SS) * (INSW(SS) - ccpp)) - (0.5 * Y1L)), yh, RGB(255, 0, 0), Single.NaN, Single.NaN, 1)
                    End If

                    ' cx becomes a label X position centred over the gutter width. The gutter
                    ' width is printed above the line, and the Sw symbol below it only when there
                    ' is no depression.
                    cx = (X1L + (0.5 * INGW(SS)))
                    strText = INGW(SS).ToString("0.0#")

                    Pic.CurrentX = cx - (Pic.TextWidth(strText) * 0.5)
                    Pic.CurrentY = (Y1L + (INGW(SS) * (INSW(SS) - ccpp)) - (0.5 * Y1L)) - (1.1 * Pic.TextHeight(strText))
                    Pic.Print((strText))


                    If DEPINL(SS) = 0 Then
                        strText = My.Resources.resources.StormApp_Sw
                        Pic.CurrentX = cx - (Pic.TextWidth(strText) * 0.5)
                        Pic.CurrentY = (Y1L + (INGW(SS) * (INSW(SS) - ccpp)) - (0.5 * Y1L))
                        Pic.Print((strText))
                    End If
                End If
                If wyl >= INGW(SS) Then


                    ' The cross-slope part, spread minus gutter width, is labelled midway between
                    ' the gutter edge and the spread edge, with Sx below it. Example with wyl = 8
                    ' and INGW = 2: the label 6.0 is centred at X1L + 5.
                    cx = (X1L + wyl) - (0.5 * (wyl - INGW(SS)))
                    strText = (wyl - INGW(SS)).ToString("0.0#")

                    Pic.CurrentX = cx - (Pic.TextWidth(strText) * 0.5)
                    Pic.CurrentY = (Y1L + (INGW(SS) * (INSW(SS) - ccpp)) - (0.5 * Y1L)) - (1.1 * Pic.TextHeight(strText))
                    Pic.Print((strText))
                    strText = My.Resources.resources.StormApp_Sx
                    Pic.CurrentX = cx - (Pic.TextWidth(strText) * 0.5)
                    Pic.CurrentY = (Y1L + (INGW(SS) * (INSW(SS) - ccpp)) - (0.5 * Y1L))
                    Pic.Print((strText))
                End If
                ' The depth dimension stands left of the curb face at X1L - 0.3 * X1L, running
                ' from the lip to the lip plus C8. Its extension lines span from 0.1 to 0.4 of X1L
                ' left of the face, and C8 is printed right-aligned against the 0.4 * X1L mark,
                ' vertically centred.
                Pic.Line(X1L - (0.1 * X1L), Y1L + (INGW(SS) * (INSW(SS) - ccpp)), X1L - (0.4 * X1L), Y1L + (INGW(SS) * (INSW(SS) - ccpp)), RGB(255, 0, 0), False, False)
                Pic.Line(X1L - (0.1 * X1L), Y1L + (INGW(SS) * (INSW(SS) - ccpp)) + C8, X1L - (0.4 * X1L), Y1L + (INGW(SS) * (INSW(SS) - ccpp)) + C8, RGB(255, 0, 0), False, False)
                Pic.Line((X1L - (0.3 * X1L)), Y1L + (INGW(SS) * (INSW(SS) - ccpp)) - (0.2 * Y1L), (X1L - (0.3 * X1L)), Y1L + (INGW(SS) * (INSW(SS) - ccpp)) + (0.2 * Y1L) + C8, RGB(255, 0, 0), False, False)

                'circle marker
                Pic.Circle(X1L - (0.3 * X1L), Y1L + (INGW(SS) * (INSW(SS) - ccpp)) + C8, yh, RGB(255, 0, 0), Single.NaN, Single.NaN, 1)
                Pic.Circle(X1L - (0.3 * X1L), Y1L + (INGW(SS) * (INSW(SS) - ccpp)), yh, RGB(255, 0, 0), Single.NaN, Single.NaN, 1)

                Pic.FillColor = RGB(0, 0, 0)
                cx = (X1L - (0.4 * X1L))
                strText = C8.ToString("0.0#")
                Pic.CurrentX = cx - Pic.TextWidth(strText)
                Pic.CurrentY = (Y1L + (INGW(SS) * (INSW(SS) - ccpp)) + (0.5 * C8)) - (0.5 * Pic.TextHeight(strText))
                Pic.Print((strText))
            Case MAINMOD.DRPWL, MAINMOD.DRPGR


                ' For drop inlets, a horizontal dimension at 0.04 * ScaleYY spans 1.1 times
                ' SpreadWidth centred on the inlet, with extension lines and circles at both
                ' spread edges and both gutter edges. Each side is labelled with half the spread
                ' less half the gutter width, placed C8 / (2 * INSX) beyond the gutter edge, and
                ' the gutter width is centred. For example, SpreadWidth 20 and GutterWidth 2 give
                ' 9.00 on each side and 2.00 in the middle.
                Pic.FillColor = RGB(255, 0, 0)
                Pic.FillStyle = 0
                Pic.PSet((0.5 * ScaleXX) - (0.55 * SpreadWidth), 0.04 * ScaleYY)
                Pic.Line(True, 0, 0, True, (SpreadWidth * 1.1), 0, RGB(255, 0, 0), False, False)
                Pic.Line(((0.5 * ScaleXX) - (0.5 * SpreadWidth)), 0, ((0.5 * ScaleXX) - (0.5 * SpreadWidth)), Y1L + (0.8 * C8), RGB(255, 0, 0), False, False)
                Pic.Circle(((0.5 * ScaleXX) - (0.5 * SpreadWidth)), 0.04 * ScaleYY, yh, RGB(255, 0, 0), Single.NaN, Single.NaN, 1)
                cx = (0.5 * ScaleXX) - (0.5 * GutterWidth) - ((0.5 * C8) / INSX(SS))
                strText = ((SpreadWidth * 0.5) - (0.5 * GutterWidth)).ToString("0.00")
                Pic.CurrentX = cx - (0.5 * Pic.TextWidth(strText))
                Pic.CurrentY = 0 - (0.5 * Pic.TextHeight(strText))
                Pic.Print((strText))


                Pic.Line(((0.5 * ScaleXX) - (0.5 * GutterWidth)), 0, ((0.5 * ScaleXX) - (0.5 * GutterWidth)), (0.9 * Y1L), RGB(255, 0, 0), False, False)
                Pic.Circle(((0.5 * ScaleXX) - (0.5 * GutterWidth)), 0.04 * ScaleYY, yh, RGB(255, 0, 0), Single.NaN, Single.NaN, 1)
                cx = (0.5 * ScaleXX)
                strText = (GutterWidth).ToString("0.00")
                Pic.CurrentX = cx - (0.5 * Pic.TextWidth(strText))
                Pic.CurrentY = 0 - (0.5 * Pic.TextHeight(strText))
                Pic.Print((strText))


                Pic.Line(((0.5 * ScaleXX) + (0.5 * GutterWidth)), 0, ((0.5 * ScaleXX) + (0.5 * GutterWidth)), (0.9 * Y1L), RGB(255, 0, 0), False, False)
                Pic.Circle(((0.5 * ScaleXX) + (0.5 * GutterWidth)), 0.04 * ScaleYY, yh, RGB(255, 0, 0), Single.NaN, Single.NaN, 1)
                Pic.Line(((0.5 * ScaleXX) + (0.5 * SpreadWidth)), 0, ((0.5 * ScaleXX) + (0.5 * SpreadWidth)), Y1L + (0.8 * C8), RGB(255, 0, 0), False, False)
                Pic.Circle(((0.5 * ScaleXX) + (0.5 * SpreadWidth)), 0.04 * ScaleYY, yh, RGB(255, 0, 0), Single.NaN, Single.NaN, 1)
                cx = (0.5 * ScaleXX) + (0.5 * GutterWidth) + ((0.5 * C8) / INSX(SS))
                strText = ((SpreadWidth * 0.5) - (0.5 * GutterWidth)).ToString("0.00")
                Pic.CurrentX = cx - (0.5 * Pic.TextWidth(strText))
                Pic.CurrentY = 0 - (0.5 * Pic.TextHeight(strText))
                Pic.Print((strText))


                Pic.FillColor = RGB(255, 0, 0)
                Pic.FillStyle = 0
                ' The drop inlet depth dimension runs from Y1L to Y1L + C8 at 0.6 of SpreadWidth
                ' left of the opening edge, with C8 printed to its left.
                Pic.Line(X1L + X1L - (0.75 * GutterWidth), Y1L, ((0.5 * ScaleXX) - (0.5 * GutterWidth) - (0.6 * SpreadWidth) - (0.025 * ScaleXX)), Y1L, RGB(255, 0, 0), False, False)
                Pic.Line(((0.5 * ScaleXX) - (0.6 * SpreadWidth)), Y1L + C8, ((0.5 * ScaleXX) - (0.5 * GutterWidth) - (0.6 * SpreadWidth) - (0.025 * ScaleXX)), Y1L + C8, RGB(255, 0, 0), False, False)
                Pic.Line(((0.5 * ScaleXX) - (0.5 * GutterWidth) - (0.6 * SpreadWidth)), Y1L - (0.2 * Y1L), ((0.5 * ScaleXX) - (0.5 * GutterWidth) - (0.6 * SpreadWidth)), Y1L + (0.2 * Y1L) + C8, RGB(255, 0, 0), False, False)
                Pic.Circle(((0.5 * ScaleXX) - (0.5 * GutterWidth) - (0.6 * SpreadWidth)), Y1L + C8, yh, RGB(255, 0, 0), Single.NaN, Single.NaN, 1)
                Pic.Circle(((0.5 * ScaleXX) - (0.5 * GutterWidth) - (0.6 * SpreadWidth)), Y1L, yh, RGB(255, 0, 0), Single.NaN, Single.NaN, 1)
                Pic.FillColor = RGB(0, 0, 0)
                cx = ((0.5 * ScaleXX) - (0.5 * GutterWidth) - (0.64 * SpreadWidth))
                strText = C8.ToString("0.0#")
                Pic.CurrentX = cx - Pic.TextWidth(strText)
                Pic.CurrentY = (Y1L + (0.5 * C8)) - (0.5 * Pic.TextHeight(strText))
                Pic.Print((strText))
        End Select


        ' Normal error handling resumes for the heading, the grid and the EndDraw call.
        On Error GoTo 0

        Pic.FillColor = RGB(0, 0, 0)
        ' The heading is built as the line number plus a type name. A combination inlet takes the
        ' sweeper name when its grate is shorter than its curb opening, and a curb inlet adds its
        ' opening type. The sag or grade format then wraps the whole text, and the link id is
        ' appended when INLID is not empty. The result is centred at the top, half a text height
        ' down.
        strText = String.Format(My.Resources.resources.StormApp_Line__0____, SS.ToString("0"))
        Select Case INLTYPE(SS)
            Case MAINMOD.MANHOLE
                strText = strText & My.Resources.resources.StormApp_Manhole
            Case MAINMOD.addition
                strText = strText & My.Resources.resources.StormApp_Open___Hdwall
            Case MAINMOD.NOJUNCTION
                strText = strText & My.Resources.resources.StormApp_No_Junction
            Case Else
                Select Case INLTYPE(SS)
                    Case MAINMOD.CURB
                        strText = strText & String.Format(My.Resources.resources.StormApp_Curb_Inlet____0__, EnumFuncs.EnumToString(GetType(DCurbOpeningType), DCurbOpening, True))
                    Case MAINMOD.GRATE
                        strText = strText & My.Resources.resources.StormApp_Grate_Inlet
                    Case MAINMOD.COMB
                        If GTL(SS) < INL(SS) Then
                            strText = strText & My.Resources.resources.StormApp_Combination__Sweeper__Inlet
                        Else
                            strText = strText & My.Resources.resources.StormApp_Combination_Inlet
                        End If
                    Case MAINMOD.NATINL
                        strText = strText & My.Resources.resources.StormApp_Generic_Inlet
                    Case MAINMOD.DRPWL
                        strText = strText & My.Resources.resources.StormApp_Drop_Curb_Inlet
                    Case MAINMOD.DRPGR
                        strText = strText & My.Resources.resources.StormApp_Drop_Grate_Inlet
                End Select
        End Select

        If INLSAG(SS) = MAINMOD.SAG Then
            strText = String.Format(My.Resources.resources.interact__0__in_Sag, strText)
        Else
            strText = String.Format(My.Resources.resources.interact__0__on_Grade, strText)
        End If
        If INLID(SS) <> String.Empty Then
            strText = strText & My.Resources.resources.StormApp_BlankLinkBlank & INLID(SS)
        End If

        Pic.FontBold = True
        Pic.FontSize = 8
        Pic.CurrentX = Pic.ScaleLeft + (Pic.ScaleWidth * 0.5) - (0.5 * Pic.TextWidth(strText))
        Pic.CurrentY = Pic.ScaleTop + (0.5 * Pic.TextHeight(strText))
        Pic.Print((strText))

        Pic.FontSize = 8
        Pic.FontBold = False

        ' DISPLAYInl fills the grid for the same line, and the grid columns are then auto-sized
        ' from the second column to the last.
        DISPLAYInl(SS)

        Grid.AutoSize(1, Grid.Cols - 1, False, 0)
        Cursor = System.Windows.Forms.Cursors.Arrow

        ' Closes the drawing session opened by CreateHydroScreenGraphics at the start.
        Pic.EndDraw()
    End Sub
End Class
