' Draws the inlet view for the line chosen by PlotLineNo onto the Pic surface. Types 0, 5 and 6
' get a plan sketch of the outgoing and incoming pipes, then DISPLAYLine and an early exit. Types
' 1 to 4 and 7, 8 get a section instead. Its window is sized from every line of the same family,
' and its 3D point tables (Gut, Inlet, Depr, Water, GrateVector, Grate) are built in world units.
' When ThreeDBox is unchecked they are pulled toward a vanishing point (Xu, Yu) before drawing.
' Fields such as ScaleXX, ScaleYY, SX1 to SY2, AlreadySet and PFactorX/PFactorY carry over between
' calls.
Imports C1.Win.C1FlexGrid
Imports VB6 = Microsoft.VisualBasic
Imports StormShared

Partial Class PLOTLINE
    Inherits System.Windows.Forms.Form

#Region "INLET layouts"

    ''' <summary>
    ''' Both exits, the plan-view return and the end of the section path, restore the arrow cursor
    ''' and call Pic.EndDraw, pairing with CreateHydroScreenGraphics at the top; any new exit path
    ''' needs the same two steps.
    ''' </summary>
    Private Sub INLPLOT()
        ' From here to the On Error GoTo 0 before each exit, a failing statement is skipped and
        ' execution resumes at the next one, so drawing carries on with whatever values the
        ' variables already hold.
        On Error Resume Next
        Dim DistS As Single, Depth As Single
        Dim G1 As Single, InletHeight As Single, St As String
        Dim Counter As Short
        Dim Speed As Single
        Dim YPos As Single, Count As Short
        Dim TextX As Single
        Dim LtBrown As Integer, Gray As Integer, LtBlue As Integer, DkBlue As Integer, BlueBlack As Integer
        Dim GrateVector(,) As Single
        ' G1 is reused: first as each line's depth while the window is sized, then as
        ' CalcInletDepth of the plotted line once the section is laid out.
        G1 = 0
        Pic.CreateHydroScreenGraphics()

        ' Sizes in drawing units. The metric branch scales both the inlet top and the curb top by
        ' SIFeet; the other branch uses 0.333*SIFeet for the top width of every type and a curb
        ' top of 1. PipeWidth is the pen width per unit of PSPAN in the plan sketch.
        Select Case GoMetric

            Case True

                TopInletWidth = 0.4 * SIFeet
                PipeWidth = 47
                TopCurbWidth = 1 * SIFeet

            Case Else

                If INLTYPE(SS) = 7 Then
                    TopInletWidth = 0.333 * SIFeet
                Else
                    TopInletWidth = 0.333 * SIFeet
                End If

                PipeWidth = 15
                TopCurbWidth = 1
        End Select


        Me.Cursor = Cursors.WaitCursor

        ' A PlotLineNo of 0 is forced to 1, so SS is never 0 when it is used as an index below;
        ' the second check on SS is the same guard.
        If PlotLineNo = 0 Then PlotLineNo = 1

        SS = PlotLineNo

        If SS = 0 Then SS = 1
        ' Types 0, 5 and 6 show only the plan sketch, so the section controls (3D toggle,
        ' spinners, zoom and redraw) are hidden and the surface is cleared; every other type shows
        ' them.
        Select Case INLTYPE(SS)
            Case 0, 5, 6
                ThreeDBox.Visible = False
                SPINSCALEUP.Visible = False
                SPINSCALEDOWN.Visible = False
                SPINXLEFT.Visible = False
                SPINXRIGHT.Visible = False
                REDO.Visible = False
                EGLBox.Visible = False
                ZOOMBUT.Visible = False
                ZOOMOUTBUT.Visible = False
                REDRAW.Visible = False
                Pic.Cls()
            Case Else
                ThreeDBox.Visible = True
                SPINSCALEUP.Visible = True
                SPINSCALEDOWN.Visible = True
                SPINXLEFT.Visible = True
                SPINXRIGHT.Visible = True
                REDO.Visible = True
                EGLBox.Visible = True
                ZOOMBUT.Visible = True
                ZOOMOUTBUT.Visible = True
                REDRAW.Visible = True
        End Select

        Pic.DrawStyle = 0
        Pic.FillStyle = 1
        Pic.DrawWidth = 2
        Pic.FillColor = VB6.RGB(0, 0, 0)
        Pic.DrawStyle = 0
        Pic.ForeColor = VB6.QBColor(0)

        Select Case INLTYPE(SS)
            Case 0, 5, 6
                HScroll1.Visible = ImZoomed
                VScroll1.Visible = ImZoomed
                ScrollPanel.Visible = ImZoomed
                ' The plan sketch uses a fixed 15 by 11.25 window with Y increasing upward and the
                ' structure at (7.5, 5); ScaleXX is set to 26 here only to offset the pipe labels.
                X1L = 7.5 : ScaleXX = 26 : Y1L = 5
                Pic.Scale(0, 11.25, 15, 0)
                ' Stripes come from drawing the same line repeatedly, narrower each time and
                ' alternating gray and white. Nb 3 draws full width W in gray, then 3/5 W in
                ' white, then 1/5 W in gray, which leaves five equal bands: three gray separated
                ' by two white.
                Pic.DrawWidth = PipeWidth * PSPAN(SS) * Nb(SS)
                Pic.ForeColor = VB6.RGB(200, 200, 200)
                Pic.Line(0, Y1L, X1L, Y1L, , 0)
                For Counter = Nb(SS) - 1 To 1 Step -1
                    Pic.DrawWidth = ((Counter * 2) - 1) * PipeWidth * PSPAN(SS) * Nb(SS) / ((Nb(SS) * 2) - 1)
                    If Pic.ForeColor = VB6.RGB(200, 200, 200) Then Pic.ForeColor = VB6.RGB(255, 255, 255) Else Pic.ForeColor = VB6.RGB(200, 200, 200)
                    Pic.Line(0, Y1L, X1L, Y1L, , 0)
                Next
            Case Else
                Pic.Scale()
        End Select
        Pic.ForeColor = VB6Constants.vbBlack
        Select Case INLTYPE(SS)
            Case 0, 5, 6
                ' Walks every line from LOP down to 1 and draws only those whose DNSLN entry
                ' equals SS. Each is drawn as a striped band that starts at the structure (X1L,
                ' Y1L) and runs out RLC units at ANG degrees.
                For Counter = LOP To 1 Step -1
                    If DNSLN(Counter) = SS Then
                        Pic.DrawWidth = PipeWidth * PSPAN(Counter) * Nb(Counter)
                        ' Degrees become radians through PI/180, and the sine is negated. ANG 0
                        ' runs to the right, and ANG 90 runs toward smaller Y: RLC 4 at 90 degrees
                        ' ends at (7.5, 1).
                        X2L = X1L + (RLC(Counter) * Math.Cos((ANG(Counter) * PI) / 180))
                        Y2L = Y1L + (RLC(Counter) * Math.Sin((ANG(Counter) * PI) / 180) * -1)
                        Pic.ForeColor = VB6.RGB(200, 200, 200)
                        Pic.Line(X1L, Y1L, X2L, Y2L, , 0)
                        For Count = Nb(Counter) - 1 To 1 Step -1
                            Pic.DrawWidth = ((Count * 2) - 1) * PipeWidth * PSPAN(Counter) * Nb(Counter) / ((Nb(Counter) * 2) - 1)
                            If Pic.ForeColor = VB6.RGB(200, 200, 200) Then Pic.ForeColor = VB6.RGB(255, 255, 255) Else Pic.ForeColor = VB6.RGB(200, 200, 200)
                            Pic.Line(X1L, Y1L, X2L, Y2L, , 0)
                        Next
                        Pic.ForeColor = VB6Constants.vbBlack
                        ' The line number is printed 0.15*ScaleXX = 3.9 units out along the pipe's
                        ' direction, then shifted back by half its text width and height so it is
                        ' centred on that point.
                        Pic.CurrentX = X1L + (0.15 * ScaleXX * Math.Cos((ANG(Counter) * PI) / 180))
                        Pic.CurrentX = Pic.CurrentX - (Pic.TextWidth(Counter.ToString("0")) * 0.5)
                        Pic.CurrentY = Y1L + (0.15 * ScaleXX * Math.Sin((ANG(Counter) * PI) / 180) * -1)
                        Pic.CurrentY = Pic.CurrentY - (Pic.TextHeight(Str(Counter)) * 0.5)
                        Pic.Print(Counter.ToString("0"))
                    End If
                Next Counter
        End Select

        ' DrawPlanStruct is called for types 0 and 5 only; type 6 shows the pipes without it.
        If INLTYPE(SS) = 0 Or INLTYPE(SS) = 5 Then
            DrawPlanStruct()
        End If

        Pic.FontSize = 8

        ' The caption is filled from a resource pattern with the line number, PSPAN converted by
        ' InchPerFt and the unit's display string, plus " (nb)" when Nb exceeds 1. The same text
        ' is printed on the surface left of the structure, so its position depends on INL(SS) and
        ' the text width.
        Me.Text = String.Format(My.Resources.plotline_Line__0_____1___2_, SS, PSPAN(SS) * InchPerFt, EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitIn))
        If Nb(SS) > 1 Then
            Me.Text = Me.Text & " (" & Nb(SS).ToString("0") & "b)"
        End If
        Dim twl = Pic.TextWidth(Me.Text)
        Pic.CurrentX = ((((X1L - (INL(SS) * 0.5)) * 0.5) - (twl * 0.75)))
        Pic.CurrentY = Y1L - (0.5 * Pic.TextHeight(Me.Text))
        Pic.Print(Me.Text)
        Me.Cursor = Cursors.Arrow
        ' Plan-sketch types stop here after showing the line data with DISPLAYLine and closing the
        ' drawing; everything below builds the section.
        Select Case INLTYPE(SS)
            Case 0, 5, 6
                DISPLAYLine(SS)
                On Error GoTo 0
                Pic.EndDraw()
                Exit Sub
        End Select
        ' The surface is cleared and its scale reset before the section window is worked out.
        Pic.Cls()
        Pic.Scale()
        Select Case INLTYPE(SS)
            ' Curb types size the window to the widest InletSpread among all type 1 to 4 lines,
            ' with a floor of 5*SIFeet and a 50% margin. A widest spread of 8 gives ScaleXX 12
            ' when 5*SIFeet is smaller. Height is three times the largest of 1*SIFeet, each such
            ' line's CalcInletDepth and DesignD.
            Case 1 To 4
                DistS = 0
                For Counter = 1 To LOP
                    Select Case INLTYPE(Counter)
                        Case 1 To 4
                            If InletSpread(Counter) > DistS Then DistS = InletSpread(Counter)
                    End Select
                Next
                If DistS < (5 * SIFeet) Then DistS = 5 * SIFeet
                ScaleXX = DistS * 1.5
                Depth = 1 * SIFeet
                For Counter = 1 To LOP
                    Select Case INLTYPE(Counter)
                        Case 1 To 4
                            G1 = CalcInletDepth(Counter)
                            If G1 > Depth Then Depth = G1
                    End Select
                Next
                If Depth < DesignD Then Depth = DesignD
                ScaleYY = (Depth * 3)
            ' Grate types measure width differently. A type 7 line needs twice its spread plus a
            ' quarter of INL (spread 4 and INL 4 give 9); a type 8 line needs just its spread. The
            ' widest is capped at 25*SIFeet and used without margin. Depth starts at 0, so DesignD
            ' sets the floor, and a non-zero INLSAG gives six depths of height instead of four.
            Case 7, 8
                DistS = 0
                For Counter = 1 To LOP
                    Select Case INLTYPE(Counter)
                        Case 7, 8
                            If INLTYPE(Counter) = 7 Then
                                If (InletSpread(Counter) * 2) + (INL(Counter) * 0.25) > DistS Then DistS = (InletSpread(Counter) * 2) + (INL(Counter) * 0.25)
                            Else
                                If InletSpread(Counter) > DistS Then DistS = InletSpread(Counter)
                            End If
                    End Select
                Next
                If DistS > (25 * SIFeet) Then DistS = (25 * SIFeet)
                ScaleXX = DistS * 1
                Depth = 0
                For Counter = 1 To LOP
                    Select Case INLTYPE(Counter)
                        Case 7, 8
                            G1 = CalcInletDepth(Counter)
                            If G1 > Depth Then Depth = G1
                    End Select
                Next
                If Depth < DesignD Then Depth = DesignD
                If INLSAG(SS) = 0 Then
                    ScaleYY = (Depth * 4)
                Else
                    ScaleYY = (Depth * 6)
                End If
        End Select
        Pic.Scale()

        ' The surface is shortened to end half a scrollbar above the grid. The scrollbars and
        ' corner panel are laid along its bottom and right edges, and all three are visible only
        ' while ImZoomed is set.
        Pic.Height = Grid.Top - Pic.Top - (HScroll1.Height * 0.5)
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

        ' From here G1 holds the plotted line's own depth; it sets water levels, depth labels and,
        ' for grate types, InletHeight.
        G1 = CalcInletDepth(SS)
        ' When CurrentCalc is false, the data-driven sizes are replaced by fixed windows. Curb
        ' types get 12 by 3 SIFeet, grates with INLSAG 1 get 12 by 4, and other grates get 12 by
        ' 2.5.
        If Not CurrentCalc Then
            Select Case INLTYPE(SS)
                Case 1 To 4
                    ScaleXX = 12 * SIFeet
                    ScaleYY = 3 * SIFeet
                Case 7, 8
                    If INLSAG(SS) = 1 Then
                        ScaleXX = 12 * SIFeet
                        ScaleYY = (4 * SIFeet)
                    Else
                        ScaleXX = 12 * SIFeet
                        ScaleYY = (2.5 * SIFeet)
                    End If
            End Select
        End If

        ' The X and Y scale factors multiply the window on every call, after the fixed or computed
        ' size has been chosen.
        ScaleYY = ScaleYY * YScaleFactor
        ScaleXX = ScaleXX * XScaleFactor

        ' The window is set only once. When not zooming, not zoomed and AlreadySet is false, it
        ' spans -0.5*ScaleXX to 1.5*ScaleXX across (ScaleXX 12 gives -6 to 18) and ScaleYY down to
        ' -0.25*ScaleYY. SetScroll is then called and AlreadySet latches, so later redraws keep
        ' the current window.
        If Not (ZoomOn) And Not (ImZoomed) And Not (AlreadySet) Then
            SX1 = -0.5 * ScaleXX
            SX2 = ScaleXX * 1.5
            SY1 = ScaleYY
            SY2 = -0.25 * ScaleYY
            SetScroll()
            AlreadySet = True
        End If
        Pic.Scale(SX1, SY1, SX2, SY2)

        ' With ThreeDBox checked and not zoomed, a bold centred heading goes near the top, with a
        ' second line only when INLSAG is 0.
        If Not (ImZoomed) And (ThreeDBox.Checked) Then
            Pic.FontSize = 10
            Pic.FontBold = True
            Pic.FontUnderline = True
            Pic.ForeColor = VB6.QBColor(0)
            Me.Text = My.Resources.StormApp_Inlet_Section
            Pic.CurrentX = Pic.ScaleLeft + (Pic.ClientRectangle.Width * 0.5) - (0.5 * Pic.TextWidth(Me.Text))
            Pic.CurrentY = Pic.ScaleTop - (Math.Abs(Pic.ClientRectangle.Height * 0.95)) - (1 * Pic.TextHeight(Me.Text))
            Pic.Print(Me.Text)
            If INLSAG(SS) = 0 Then
                Pic.FontSize = 8
                Pic.FontBold = False
                Pic.FontUnderline = False
                Pic.ForeColor = VB6.QBColor(0)
                Me.Text = My.Resources.StormApp_Looking_downstream
                Pic.CurrentX = Pic.ScaleLeft + (Pic.ClientRectangle.Width * 0.5) - (0.5 * Pic.TextWidth(Me.Text))
                Pic.CurrentY = Pic.ScaleTop - (Math.Abs(Pic.ClientRectangle.Height * 0.95))
                Pic.Print(Me.Text)
            End If
        End If
        ' Tooltip wording follows the mode: unchecked ThreeDBox means the spinners adjust the
        ' projection, checked means they adjust scale.
        If Not ThreeDBox.Checked Then
            ToolTip1.SetToolTip(SPINSCALEUP, My.Resources.StormApp_Adjust_Y_Projection)
            ToolTip1.SetToolTip(SPINSCALEDOWN, My.Resources.StormApp_Adjust_Y_Projection)
            ToolTip1.SetToolTip(SPINXLEFT, My.Resources.StormApp_Adjust_X_Projection)
            ToolTip1.SetToolTip(SPINXRIGHT, My.Resources.StormApp_Adjust_X_Projection)
        Else
            ToolTip1.SetToolTip(SPINSCALEUP, My.Resources.StormApp_Adjust_Y_Scale)
            ToolTip1.SetToolTip(SPINSCALEDOWN, My.Resources.StormApp_Adjust_Y_Scale)
            ToolTip1.SetToolTip(SPINXLEFT, My.Resources.StormApp_Adjust_X_Scale)
            ToolTip1.SetToolTip(SPINXRIGHT, My.Resources.StormApp_Adjust_X_Scale)
        End If

        Pic.DrawWidth = 2

        Pic.FontSize = 8
        Pic.FontBold = False
        Pic.FontUnderline = False
        ' X1L and Y1L, a quarter of the way along each axis (ScaleXX 12 and ScaleYY 3 give 3 and
        ' 0.75), form the base point that every section coordinate is offset from.
        X1L = ScaleXX * 0.25
        Y1L = ScaleYY * 0.25
        ' LtBrown is almost white and fills ground faces, while Gray, BlueBlack and RGB(20, 20,
        ' 20) serve as outline colours. Each FloodFill call below is given the exact outline
        ' colour that must enclose its seed point, so outlines are always drawn before the fill.
        LtBrown = VB6.RGB(244, 244, 244)
        Gray = VB6.RGB(100, 100, 100)
        LtBlue = VB6.RGB(146, 219, 255)
        DkBlue = VB6.RGB(49, 106, 197)
        BlueBlack = VB6.RGB(50, 50, 50)

        ' PFactorX and PFactorY place the vanishing point as fractions of the window. Each type's
        ' default is applied only while the field is 0, so any non-zero value already stored
        ' survives redraws.
        Select Case INLTYPE(SS)
            Case 1 To 4 'CURB CUT
                If PFactorX = 0 Then PFactorX = 0.55
                If PFactorY = 0 Then PFactorY = 0.65
            Case 7 'STORM GRATE IN GUTTER
                If PFactorX = 0 Then PFactorX = 0.7
                If PFactorY = 0 Then PFactorY = 0.85

            Case 8 'STORM GRATE IN SAG
                If PFactorX = 0 Then
                    If INLSAG(SS) = 0 Then PFactorX = 0.5 Else PFactorX = 0.7
                End If
                If PFactorY = 0 Then
                    If INLSAG(SS) = 0 Then PFactorY = 0.5 Else PFactorY = 0.85
                End If
        End Select

        ' Projection used below: a point (Xt, Yt, Zt) maps to Xt + (Xu - Xt)*Zt/(Zt - Zu), which
        ' is the coded formula rearranged, and likewise for Y. A point at Zt 0 stays put, and
        ' deeper points slide toward (Xu, Yu). With Zu -6 and Zt 6 a point moves halfway; with Zu
        ' -25 it moves only 6/31 of the way, so a larger magnitude of Zu gives a flatter
        ' perspective.
        Xu = ScaleXX * PFactorX
        Yu = ScaleYY * PFactorY
        ' Zu is -25 for a gutter grate and -18 for a grate with INLSAG 1. Either is pushed further
        ' negative to minus the spread when the spread is larger. It is -6 otherwise, which covers
        ' every curb type.
        Select Case INLTYPE(SS)
            Case 7 'IN GUTTER
                Zu = -25
                If Math.Abs(Zu) < InletSpread(SS) Then Zu = InletSpread(SS) * -1
            Case 8 'SAG
                If INLSAG(SS) = 1 Then
                    Zu = -18
                    If Math.Abs(Zu) < InletSpread(SS) Then Zu = InletSpread(SS) * -1
                Else
                    Zu = -6
                End If
            Case Else
                Zu = -6
        End Select

        ' ZMin sits just above Zu and ZMax far beyond it: Zu -6 gives -5.4 and 48. Clamping Gut
        ' depths to ZMin keeps Zt - Zu at least 0.1 times the size of Zu (0.6 here), so those
        ' divisors stay positive.
        ZMin = 0.9 * Zu
        ZMax = -8 * Zu
        Xn = 0
        Yn = 0
        Zn = 0

        'B IS FOR THE AREA OF DEPRESSION AT THE INLET
        Dim B, H1 As Single
        ' For curb types, INGW*(INSW - H1) reduces to -DEPINL/InchPerFt, the drop of the depressed
        ' flowline below Y1L that offsets most points below. DEPINL 2 with InchPerFt 12 lowers
        ' them by 0.167. Without a depression H1 equals INSW, so the offset is 0 and B ends at 0.
        ' Grate types leave both locals at 0.
        If INLTYPE(SS) < 5 Then
            If DEPINL(SS) <> 0 Then
                'this is the dimension after transition
                H1 = INSW(SS) + (DEPINL(SS) / InchPerFt / INGW(SS))
                'This is the area of grate plus depression
                B = ((INSW(SS) - INSX(SS)) * INGW(SS)) + (DEPINL(SS) / InchPerFt)
            Else
                H1 = INSW(SS)
                B = (INSW(SS) * INGW(SS))
                B = B - (INSX(SS) * INGW(SS))
                B = 0
            End If
        End If

        ' InletHeight is the inlet top above Y1L. Inclined openings use 0.7071 of the throat
        ' height plus the top width; vertical openings and types 2 to 4 add B instead. INTH 6,
        ' InchPerFt 12, top width 0.333 and B 0 give 0.833. Grate types take G1, and anything
        ' below 0.25*SIFeet is raised to that value.
        Select Case INLTYPE(SS)
            Case 1
                If DCurbOpening = DCurbOpeningType.StormApp_Inclined Then
                    'the area of the trapezoid is average of two bases times 0.7071 of height 0.7071 (Sin 45)
                    InletHeight = (0.7071 * (INTH(SS) / InchPerFt)) + TopInletWidth
                Else
                    'For vertical sided curb and gutter, the area of the rectangle is the base times the height
                    InletHeight = (B) + (INTH(SS) / InchPerFt) + TopInletWidth
                End If
            Case 2 To 4
                InletHeight = B + (INTH(SS) / InchPerFt) + TopInletWidth
            Case Else
                InletHeight = G1
        End Select
        If InletHeight < (0.25 * SIFeet) Then InletHeight = 0.25 * SIFeet
        ' XRed is how far the sloped pavement runs past the gutter, as a fraction of ScaleXX. It
        ' is 5% beyond the spread but never less than half the window: spread 8 with ScaleXX 12
        ' gives 0.7, which is 8.4 units.
        XRed = (1.05 * InletSpread(SS)) / ScaleXX
        If XRed < 0.5 Then XRed = 0.5
        Dim Leng As Single
        Leng = 0
        ' Leng is the inlet length along Z: INL for types 1 and 3, GTL for types 2 and 4, or
        ' DInletLength when that is 0. Speed is how far the curb is drawn past each end, so the
        ' curb spans Z from -Speed to Leng + Speed.
        Select Case INLTYPE(SS)
            Case 1 To 4
                Select Case INLTYPE(SS)
                    Case 1, 3
                        Leng = INL(SS)
                        Speed = 1 * SIFeet
                    Case 2, 4
                        Leng = GTL(SS)
                        Speed = 1 * SIFeet
                End Select
                If Leng = 0 Then Leng = DInletLength

                'THIS IS THE GUTTER
                Gut(1, 1) = X1L - (3 * TopCurbWidth) : Gut(1, 2) = Y1L + InletHeight : Gut(1, 3) = ZMin
                ' Gut points 1 to 4 are the curb top, 3*TopCurbWidth behind X1L at InletHeight,
                ' running from ZMin to ZMax. Points 5, 6, 9 and 10 are the curb foot at Y1L, and 7
                ' and 8 the depressed flowline along the opening. Points 11 and 12 lie INGW out
                ' and INGW*INSW higher (INGW 2 with INSW 0.0833 gives 0.167). Points 13 and 14 are
                ' the pavement edge, rising by INSX over ScaleXX*XRed.
                Gut(2, 1) = X1L - (3 * TopCurbWidth) : Gut(2, 2) = Y1L + InletHeight : Gut(2, 3) = ZMax
                Gut(3, 1) = X1L : Gut(3, 2) = Y1L + InletHeight : Gut(3, 3) = ZMax
                Gut(4, 1) = X1L : Gut(4, 2) = Y1L + InletHeight : Gut(4, 3) = ZMin
                Gut(5, 1) = X1L : Gut(5, 2) = Y1L : Gut(5, 3) = ZMin
                Gut(6, 1) = X1L : Gut(6, 2) = Y1L : Gut(6, 3) = -Speed
                Gut(7, 1) = X1L : Gut(7, 2) = Y1L + (INGW(SS) * (INSW(SS) - H1)) : Gut(7, 3) = 0 ' --this to depression 
                Gut(8, 1) = X1L : Gut(8, 2) = Y1L + (INGW(SS) * (INSW(SS) - H1)) : Gut(8, 3) = Leng
                Gut(9, 1) = X1L : Gut(9, 2) = Y1L : Gut(9, 3) = Leng + Speed
                Gut(10, 1) = X1L : Gut(10, 2) = Y1L : Gut(10, 3) = ZMax
                Gut(11, 1) = X1L + INGW(SS) : Gut(11, 2) = Y1L + (INGW(SS) * (INSW(SS))) : Gut(11, 3) = ZMax
                Gut(12, 1) = X1L + INGW(SS) : Gut(12, 2) = Y1L + (INGW(SS) * (INSW(SS))) : Gut(12, 3) = ZMin
                Gut(13, 1) = X1L + INGW(SS) + (ScaleXX * XRed) : Gut(13, 2) = Gut(12, 2) + (ScaleXX * XRed * INSX(SS)) : Gut(13, 3) = ZMin
                Gut(14, 1) = X1L + INGW(SS) + (ScaleXX * XRed) : Gut(14, 2) = Gut(13, 2) : Gut(14, 3) = ZMax

                'If INLine Depr, make grate depr=rectangle else make= 14,15,16
                If DEPINL(SS) > 0 Then
                    'ALLOWANCE FOR INLINE DEPRESSION
                    'temp rectangle at current grate parameters
                    Gut(15, 1) = X1L + INGW(SS) : Gut(15, 2) = Y1L + (INGW(SS) * (INSW(SS))) : Gut(15, 3) = 0
                    ' Points 15 and 16 feed the depression sketch drawn only when DEPINL is
                    ' positive; otherwise both sit on point 14 and add nothing visible.
                    Gut(16, 1) = X1L + INGW(SS) : Gut(16, 2) = Y1L + (INGW(SS) * (INSW(SS))) : Gut(16, 3) = Leng
                Else
                    ' temp points start and end at current grate corners
                    Gut(15, 1) = Gut(14, 1) : Gut(15, 2) = Gut(14, 2) : Gut(15, 3) = Gut(14, 3)
                    Gut(16, 1) = Gut(14, 1) : Gut(16, 2) = Gut(14, 2) : Gut(16, 3) = Gut(14, 3)
                End If

                'Add grass lines to gutter
                Gut(17, 1) = Gut(5, 1) + (Gut(13, 1) - Gut(5, 1)) : Gut(17, 2) = Gut(5, 2)

                'ZERO THE Z COORDINATES WHEN 3DBOX IS NOT CHECKED (MEANING CUT AWAY BOX)
                Gut(17, 1) = 0
                ' Gut(17), at X 0 and Y1L before projection, is the seed for the ground fill.
                ' Every Gut point is then projected, with depths below ZMin clamped first.
                If Not ThreeDBox.Checked Then
                    For Counter = 1 To 17
                        Xt = Gut(Counter, 1)
                        Yt = Gut(Counter, 2)
                        Zt = Gut(Counter, 3)
                        If Zt < ZMin Then Zt = ZMin
                        Gut(Counter, 1) = ((Xu * Zt) - (Xt * Zu)) / (Zt - Zu)
                        Gut(Counter, 2) = ((Yu * Zt) - (Yt * Zu)) / (Zt - Zu)
                    Next
                End If

                ' In the projected view the outline visits points 1, 2, 3, 10, 11, 14, 13, 12, 5
                ' and 4 and returns to 1, all in Gray. That closed Gray border lets FloodFill fill
                ' the ground with LtBrown without leaking.
                If Not (ThreeDBox.Checked) Then
                    Pic.Line(Gut(1, 1), Gut(1, 2), Gut(2, 1), Gut(2, 2), Gray, , 0)
                    Pic.Line(Gut(3, 1), Gut(3, 2), Gray)
                    Pic.Line(Gut(10, 1), Gut(10, 2), Gray)
                    Pic.Line(Gut(11, 1), Gut(11, 2), Gray)
                    Pic.Line(Gut(14, 1), Gut(14, 2), Gray)
                    Pic.Line(Gut(13, 1), Gut(13, 2), Gray)
                    Pic.Line(Gut(12, 1), Gut(12, 2), Gray)
                    Pic.Line(Gut(5, 1), Gut(5, 2), Gray)
                    Pic.Line(Gut(4, 1), Gut(4, 2), Gray)
                    Pic.Line(Gut(1, 1), Gut(1, 2), Gray)
                    Pic.DrawMode = 13
                    Pic.FillColor = LtBrown
                    Pic.FillStyle = 0

                    H = Gut(17, 1)
                    K = Gut(17, 2)
                    ConvertToPixels()

                    ' FillColor goes back to white after each fill, so later filled shapes do not
                    ' inherit the ground colour.
                    Fx = FloodFill(Pic.hdc, H, K, Gray)
                    Pic.FillColor = VB6.QBColor(15)
                End If
                ' THIS IS THE GUTTER DETAIL
                Pic.Line(Gut(1, 1), Gut(1, 2), Gut(2, 1), Gut(2, 2), Gray, , 0)
                Pic.Line(Gut(4, 1), Gut(4, 2), Gut(3, 1), Gut(3, 2), Gray, , 0)
                Pic.Line(Gut(5, 1), Gut(5, 2), Gut(6, 1), Gut(6, 2), Gray, , 0)
                Pic.Line(Gut(7, 1), Gut(7, 2), Gray)
                Pic.Line(Gut(8, 1), Gut(8, 2), Gray)
                Pic.Line(Gut(9, 1), Gut(9, 2), Gray)
                Pic.Line(Gut(10, 1), Gut(10, 2), Gray)
                Pic.Line(Gut(12, 1), Gut(12, 2), Gut(11, 1), Gut(11, 2), Gray, , 0)
                Pic.Line(Gut(13, 1), Gut(13, 2), Gut(14, 1), Gut(14, 2), Gray, , 0)
                Pic.Line(Gut(2, 1), Gut(2, 2), Gut(3, 1), Gut(3, 2), Gray, , 0)
                Pic.Line(Gut(10, 1), Gut(10, 2), Gray)
                Pic.Line(Gut(11, 1), Gut(11, 2), Gray)
                Pic.Line(Gut(14, 1), Gut(14, 2), Gray)
                Pic.Line(Gut(1, 1), Gut(1, 2), Gut(4, 1), Gut(4, 2), Gray, , 0)
                Pic.Line(Gut(5, 1), Gut(5, 2), Gray)
                Pic.Line(Gut(12, 1), Gut(12, 2), Gray)
                Pic.Line(Gut(13, 1), Gut(13, 2), Gray)
                ' With a depression, thin lines join the opening ends to points 15 and 16, then
                ' the pen width returns to 2 for the inlet.
                If DEPINL(SS) > 0 Then
                    Pic.DrawWidth = 1
                    Pic.Line(Gut(6, 1), Gut(6, 2), Gut(15, 1), Gut(15, 2), Gray, , 0)
                    Pic.Line(Gut(7, 1), Gut(7, 2), Gray)
                    Pic.Line(Gut(8, 1), Gut(8, 2), Gut(16, 1), Gut(16, 2), Gray, , 0)
                    Pic.Line(Gut(9, 1), Gut(9, 2), Gray)
                    Pic.DrawWidth = 2
                End If

                ' Inlet points 1 to 10 trace the curb face as a closed loop. It runs from the top
                ' behind the curb at Z -Speed down to the foot, along the depressed flowline from
                ' Z 0 to Leng, and back up at Leng + Speed. Types 1 and 3 rise from point 4 to an
                ' opening top at InletHeight - TopInletWidth. Types 2 and 4 collapse points 5 and
                ' 6 onto point 4, so no opening shows. Point 11 is a seed in the middle of that
                ' face.
                Inlet(1, 1) = X1L - (3 * TopCurbWidth) : Inlet(1, 2) = Y1L + InletHeight : Inlet(1, 3) = -Speed
                Inlet(2, 1) = X1L : Inlet(2, 2) = Y1L + InletHeight : Inlet(2, 3) = Inlet(1, 3)
                Inlet(3, 1) = X1L : Inlet(3, 2) = Y1L : Inlet(3, 3) = Inlet(1, 3)
                Inlet(4, 1) = X1L : Inlet(4, 2) = Y1L + (INGW(SS) * (INSW(SS) - H1)) : Inlet(4, 3) = 0 ' THIS TO DEPRESSION
                Select Case INLTYPE(SS)
                    Case 1, 3
                        Inlet(5, 1) = X1L : Inlet(5, 2) = Y1L + InletHeight - TopInletWidth : Inlet(5, 3) = 0
                        Inlet(6, 1) = X1L : Inlet(6, 2) = Inlet(5, 2) : Inlet(6, 3) = Leng
                        Inlet(11, 1) = Inlet(5, 1) : Inlet(11, 2) = (Inlet(4, 2) + ((Inlet(5, 2) - Inlet(4, 2)) * 0.5)) : Inlet(11, 3) = (Leng * 0.5)
                    Case Else
                        Inlet(5, 1) = Inlet(4, 1) : Inlet(5, 2) = Inlet(4, 2) : Inlet(5, 3) = Inlet(4, 3)
                        Inlet(6, 1) = Inlet(4, 1) : Inlet(6, 2) = Inlet(4, 2) : Inlet(6, 3) = Inlet(4, 3)
                        Inlet(11, 1) = Inlet(4, 1) : Inlet(11, 2) = (Inlet(4, 2) + ((Inlet(2, 2) - Inlet(4, 2)) * 0.5)) : Inlet(11, 3) = (Leng * 0.5)
                End Select

                Inlet(7, 1) = X1L : Inlet(7, 2) = Inlet(4, 2) : Inlet(7, 3) = Leng
                Inlet(8, 1) = X1L : Inlet(8, 2) = Y1L : Inlet(8, 3) = Leng + Speed
                Inlet(9, 1) = X1L : Inlet(9, 2) = Y1L + InletHeight : Inlet(9, 3) = Leng + Speed
                Inlet(10, 1) = X1L - (3 * TopCurbWidth) : Inlet(10, 2) = Y1L + InletHeight : Inlet(10, 3) = Leng + Speed
                ' Points 12 to 22 are zeroed so nothing from an earlier drawing is left in them.
                For Counter = 12 To 22
                    Inlet(Counter, 1) = 0
                    Inlet(Counter, 2) = 0
                    Inlet(Counter, 3) = 0
                Next
                'ZERO THE Z COORDINATES WHEN 3DBOX IS NOT CHECKED (MEANING CUT AWAY BOX)
                If Not (ThreeDBox.Checked) Then
                    For Counter = 1 To 11
                        Xt = Inlet(Counter, 1)
                        Yt = Inlet(Counter, 2)
                        Zt = Inlet(Counter, 3)
                        Inlet(Counter, 1) = ((Xu * Zt) - (Xt * Zu)) / (Zt - Zu)
                        Inlet(Counter, 2) = ((Yu * Zt) - (Yt * Zu)) / (Zt - Zu)
                    Next
                End If

                ' Nine segments plus the closing one form the loop from 1 through 10 back to 1.
                ' The extra segment from 4 to 7 closes the bottom of the opening, so the fill
                ' seeded at point 11 stays inside it.
                For Counter = 1 To 9
                    Pic.Line(Inlet(Counter, 1), Inlet(Counter, 2), Inlet(Counter + 1, 1), Inlet(Counter + 1, 2), BlueBlack, , 0)
                Next
                Pic.Line(Inlet(10, 1), Inlet(10, 2), Inlet(1, 1), Inlet(1, 2), BlueBlack, , 0)
                Pic.Line(Inlet(4, 1), Inlet(4, 2), Inlet(7, 1), Inlet(7, 2), BlueBlack, , 0)
                ' The opening is filled almost white inside its BlueBlack border, and the top edge
                ' from 9 to 2 is added afterwards.
                If Not (ThreeDBox.Checked) Then
                    Pic.DrawMode = 13
                    Pic.FillColor = VB6.RGB(254, 254, 254)
                    Pic.FillStyle = 0
                    H = Inlet(11, 1)
                    K = Inlet(11, 2)
                    ConvertToPixels()
                    Fx = FloodFill(Pic.hdc, H, K, BlueBlack)
                    Pic.FillColor = VB6.QBColor(15)
                End If
                Pic.Line(Inlet(9, 1), Inlet(9, 2), Inlet(2, 1), Inlet(2, 2), BlueBlack, , 0)
                'Draw in inline depression line
                If ThreeDBox.Checked And (INLTYPE(SS) = 1 Or INLTYPE(SS) = 3) Then
                    Pic.DrawWidth = 1
                    Pic.DrawStyle = 2
                    Pic.Line(Inlet(5, 1), Inlet(5, 2), Inlet(1, 1), Inlet(5, 2), BlueBlack, , 0)
                    Pic.DrawStyle = 0
                    Pic.DrawWidth = 2
                End If

                ' Depression lines start B above the depressed flowline at the curb and rise by
                ' INGW*INSX at the gutter edge, at both Z 0 and Z Leng. They are drawn thin and
                ' dashed only when ThreeDBox is checked.
                If (DEPINL(SS) <> 0) And (ThreeDBox.Checked) Then
                    'Draw Depression lines
                    Depr(1, 1) = X1L : Depr(1, 2) = (Y1L + (INGW(SS) * (INSW(SS) - H1))) + B : Depr(1, 3) = 0
                    Depr(2, 1) = X1L + INGW(SS) : Depr(2, 2) = Depr(1, 2) + (INGW(SS) * INSX(SS)) : Depr(2, 3) = 0
                    Depr(3, 1) = X1L : Depr(3, 2) = Depr(1, 2) : Depr(3, 3) = Leng
                    Depr(4, 1) = X1L + INGW(SS) : Depr(4, 2) = Depr(2, 2) : Depr(4, 3) = Leng
                    If Not ThreeDBox.Checked Then
                        For Counter = 1 To 4
                            Xt = Depr(Counter, 1)
                            Yt = Depr(Counter, 2)
                            Zt = Depr(Counter, 3)
                            Depr(Counter, 1) = ((Xu * Zt) - (Xt * Zu)) / (Zt - Zu)
                            Depr(Counter, 2) = ((Yu * Zt) - (Yt * Zu)) / (Zt - Zu)
                        Next
                    End If
                    Pic.DrawWidth = 1
                    Pic.DrawStyle = 2
                    Pic.Line(Depr(1, 1), Depr(1, 2), Depr(2, 1), Depr(2, 2), Gray, , 0)
                    Pic.Line(Depr(3, 1), Depr(3, 2), Depr(4, 1), Depr(4, 2), Gray, , 0)
                    Pic.DrawStyle = 0
                End If

                ' Water appears only with CurrentCalc set. Point 1 is the approaching water at
                ' GutterDepth on the curb, and point 2 the water at depth G1 over the depressed
                ' flowline at the opening's start. Points 3 to 6 are the downstream water at
                ' GDepth and GSpread, and points 7 and 8 form the far edge.
                If CurrentCalc Then
                    Water(1, 1) = X1L : Water(1, 2) = Y1L + GutterDepth(SS) : Water(1, 3) = ZMin
                    Water(2, 1) = X1L : Water(2, 2) = (Y1L + (INGW(SS) * (INSW(SS) - H1))) + G1 : Water(2, 3) = 0
                    ' With INLSAG 0 and bypass flow, GDepth and GSpread are whatever BypSpread
                    ' leaves in them. With INLSAG 1 they are the gutter depth and inlet spread.
                    ' Otherwise both are 0, which puts the downstream water on the curb line at
                    ' Y1L.
                    If INLSAG(SS) = 0 And QBY(SS) > 0 Then
                        BypSpread()
                    ElseIf INLSAG(SS) = 1 Then
                        GDepth = GutterDepth(SS)
                        GSpread = InletSpread(SS)
                    Else
                        GDepth = 0
                        GSpread = 0
                    End If
                    Water(3, 1) = X1L : Water(3, 2) = Y1L + GDepth : Water(3, 3) = Leng
                    Water(4, 1) = X1L : Water(4, 2) = Y1L + GDepth : Water(4, 3) = ZMax
                    Water(5, 1) = X1L + GSpread : Water(5, 2) = Y1L + GDepth : Water(5, 3) = ZMax
                    Water(6, 1) = X1L + GSpread : Water(6, 2) = Y1L + GDepth : Water(6, 3) = Leng

                    ' The far edge sits at InletSpread when INLSAG is 1 and at GutterSpread
                    ' otherwise. In the first case points 3 and 6 are also pinned to the level at
                    ' the opening, so the water surface is flat.
                    If INLSAG(SS) = 1 Then
                        Water(7, 1) = X1L + InletSpread(SS)
                    Else
                        Water(7, 1) = X1L + GutterSpread(SS)
                    End If
                    Water(7, 2) = Water(2, 2) : Water(7, 3) = 0
                    If INLSAG(SS) = 1 Then
                        Water(8, 1) = Water(7, 1) : Water(8, 2) = Water(7, 2) : Water(8, 3) = ZMin
                    Else
                        'THIS IS  THE FAR END OF THE WATER....WITH VERTICAL GUTTER@Guttertop
                        Water(8, 1) = X1L + GutterSpread(SS) : Water(8, 2) = Y1L + GutterDepth(SS) : Water(8, 3) = ZMin
                    End If
                    If INLSAG(SS) = 1 Then
                        Water(3, 2) = Water(2, 2)
                        Water(6, 1) = Water(7, 1)
                        Water(6, 2) = Water(7, 2)
                    End If
                    ' Point 9, midway between points 2 and 7 at water level, is the seed for the
                    ' water fill.
                    Water(9, 1) = Water(2, 1) + ((Water(7, 1) - Water(2, 1)) * 0.5)
                    Water(9, 2) = Water(2, 2) : Water(9, 3) = 0
                    'box
                    Pic.DrawWidth = 2

                    ' In the projected view the outline is drawn in RGB(49, 106, 197), the same
                    ' colour as DkBlue, then filled with LtBlue using DkBlue as the boundary. The
                    ' edges to points 4 and 5 appear only with bypass flow or INLSAG 1. DrawMode
                    ' 10 is used for this fill alone and set back to 13 after it.
                    If Not (ThreeDBox.Checked) Then
                        For Counter = 1 To 9
                            Xt = Water(Counter, 1)
                            Yt = Water(Counter, 2)
                            Zt = Water(Counter, 3)
                            Water(Counter, 1) = ((Xu * Zt) - (Xt * Zu)) / (Zt - Zu)
                            Water(Counter, 2) = ((Yu * Zt) - (Yt * Zu)) / (Zt - Zu)
                        Next

                        Pic.Line(Water(1, 1), Water(1, 2), Water(2, 1), Water(2, 2), VB6.RGB(49, 106, 197), , 0)
                        Pic.Line(Water(3, 1), Water(3, 2), VB6.RGB(49, 106, 197))
                        If QBY(SS) > 0 Or INLSAG(SS) = 1 Then
                            Pic.Line(Water(4, 1), Water(4, 2), VB6.RGB(49, 106, 197))
                            Pic.Line(Water(5, 1), Water(5, 2), VB6.RGB(49, 106, 197))
                        End If
                        Pic.Line(Water(6, 1), Water(6, 2), VB6.RGB(49, 106, 197))
                        Pic.Line(Water(7, 1), Water(7, 2), VB6.RGB(49, 106, 197))
                        Pic.Line(Water(8, 1), Water(8, 2), VB6.RGB(49, 106, 197))
                        Pic.Line(Water(1, 1), Water(1, 2), VB6.RGB(49, 106, 197))

                        'stop at gutter sideslope at decent
                        Pic.FillColor = LtBlue
                        Pic.DrawMode = 10 'AndPen

                        H = Water(9, 1) : K = Water(9, 2)
                        ConvertToPixels()
                        Fx = FloodFill(Pic.hdc, H, K, DkBlue)
                        Pic.FillColor = VB6.QBColor(15)
                        Pic.DrawMode = 13

                        ' A thin dashed line marks the water surface across the opening from point
                        ' 2 to 7; the flat view draws the same line solid at width 2.
                        Pic.DrawWidth = 1
                        Pic.DrawStyle = 1
                        Pic.Line(Water(2, 1), Water(2, 2), Water(7, 1), Water(7, 2), VB6.RGB(49, 106, 197), , 0)
                        Pic.DrawStyle = 0
                    Else
                        Pic.DrawStyle = 0
                        Pic.DrawWidth = 2
                        Pic.Line(Water(2, 1), Water(2, 2), Water(7, 1), Water(7, 2), VB6.RGB(49, 106, 197), , 0)
                    End If
                End If
                ' Types 2 and 3 also get a grate on the depressed gutter, stored as 4 corners plus
                ' two points per bar, one bar per 0.5*SIFeet of GTL. If GTL/(0.5*SIFeet) is 4.2,
                ' Int gives 4 and Counter 12. The loop's end value is fixed before Counter is
                ' reused, so it runs 5, 7, 9, 11, exits at 13, and the next step brings Counter
                ' back to 12, the last row filled.
                If INLTYPE(SS) = 2 Or INLTYPE(SS) = 3 Then

                    Counter = 4 + (2 * Int(GTL(SS) / (0.5 * SIFeet)))
                    ReDim GrateVector(Counter, 3)
                    ' Corner 1 is at the curb at the opening's downstream end (Z Leng), corner 2
                    ' lies GTL upstream, and corners 3 and 4 are GTW out and GTW*H1 higher. The
                    ' bars step upstream from Z Leng in 0.5*SIFeet increments.
                    GrateVector(1, 1) = X1L : GrateVector(1, 2) = Y1L + (INGW(SS) * (INSW(SS) - H1)) : GrateVector(1, 3) = Leng
                    GrateVector(2, 1) = GrateVector(1, 1) : GrateVector(2, 2) = GrateVector(1, 2) : GrateVector(2, 3) = GrateVector(1, 3) - GTL(SS)
                    GrateVector(3, 1) = GrateVector(1, 1) + GTW(SS) : GrateVector(3, 2) = GrateVector(2, 2) + (GTW(SS) * H1) : GrateVector(3, 3) = GrateVector(2, 3)
                    GrateVector(4, 1) = GrateVector(3, 1) : GrateVector(4, 2) = GrateVector(3, 2) : GrateVector(4, 3) = GrateVector(1, 3)

                    Count = 0
                    For Counter = 5 To Counter - 1 Step 2
                        Count = Count + 1
                        GrateVector(Counter, 1) = GrateVector(1, 1)
                        GrateVector(Counter, 2) = GrateVector(1, 2)
                        GrateVector(Counter, 3) = GrateVector(1, 3) - (0.5 * SIFeet * Count)
                        GrateVector(Counter + 1, 1) = GrateVector(3, 1)
                        GrateVector(Counter + 1, 2) = GrateVector(3, 2)
                        GrateVector(Counter + 1, 3) = GrateVector(Counter, 3)
                    Next
                    Counter = Counter - 1

                    ' Grate points are projected like the others, then drawn in black as the
                    ' outline 1-2-3-4-1 and one line per bar pair.
                    If Not (ThreeDBox.Checked) Then
                        For Count = 1 To Counter
                            Xt = GrateVector(Count, 1)
                            Yt = GrateVector(Count, 2)
                            Zt = GrateVector(Count, 3)
                            GrateVector(Count, 1) = ((Xu * Zt) - (Xt * Zu)) / (Zt - Zu)
                            GrateVector(Count, 2) = ((Yu * Zt) - (Yt * Zu)) / (Zt - Zu)
                        Next
                    End If
                    Pic.DrawWidth = 2
                    Pic.Line(GrateVector(1, 1), GrateVector(1, 2), GrateVector(2, 1), GrateVector(2, 2), VB6.QBColor(0), , 0)
                    Pic.Line(GrateVector(3, 1), GrateVector(3, 2), VB6.QBColor(0))
                    Pic.Line(GrateVector(4, 1), GrateVector(4, 2), VB6.QBColor(0))
                    Pic.Line(GrateVector(1, 1), GrateVector(1, 2), VB6.QBColor(0))

                    For Count = 5 To Counter - 1 Step 2
                        Pic.Line(GrateVector(Count, 1), GrateVector(Count, 2), GrateVector(Count + 1, 1), GrateVector(Count + 1, 2), VB6.QBColor(0), , 0)
                    Next
                End If
            ' For a gutter grate, the grate is a quarter of INL in both width and length.
            ' SpreadWidth is four gutter widths without CurrentCalc, or twice the spread plus the
            ' gutter width with it. H, the extent of the side surfaces beyond the grate in X and
            ' Z, is 0.6 of SpreadWidth capped at the size of ZMin; SpreadWidth 8 gives 4.8.
            Case 7
                GutterWidth = INL(SS) * 0.25
                If Not CurrentCalc Then
                    SpreadWidth = GutterWidth * 4
                Else
                    SpreadWidth = (InletSpread(SS) * 2) + GutterWidth
                End If
                Leng = INL(SS) * 0.25
                Speed = 0
                H = 0.6 * SpreadWidth
                If H > Math.Abs(ZMin) Then H = Math.Abs(ZMin)

                ' Gut points 1, 2, 5 and 8 are the outer edges on each side, H beyond the grate
                ' and H*INSX higher. Points 3, 4, 6 and 7 are the grate edges at Y1L from Z 0 to
                ' Leng, so the surfaces form a V around the grate. Points 9 to 12 are seeds for
                ' the side and front faces.
                Gut(1, 1) = (0.5 * ScaleXX) - (0.5 * GutterWidth) - H
                Gut(1, 2) = Y1L + (H * INSX(SS))
                Gut(1, 3) = -H
                Gut(2, 1) = Gut(1, 1) : Gut(2, 2) = Gut(1, 2) : Gut(2, 3) = Leng + H
                Gut(3, 1) = (0.5 * ScaleXX) - (0.5 * GutterWidth) : Gut(3, 2) = Y1L : Gut(3, 3) = 0
                Gut(4, 1) = (0.5 * ScaleXX) - (0.5 * GutterWidth) : Gut(4, 2) = Y1L : Gut(4, 3) = Leng
                Gut(5, 1) = (0.5 * ScaleXX) + (0.5 * GutterWidth) + H : Gut(5, 2) = Gut(1, 2) : Gut(5, 3) = Gut(1, 3)
                Gut(6, 1) = (0.5 * ScaleXX) + (0.5 * GutterWidth) : Gut(6, 2) = Y1L : Gut(6, 3) = 0
                Gut(7, 1) = (0.5 * ScaleXX) + (0.5 * GutterWidth) : Gut(7, 2) = Y1L : Gut(7, 3) = Leng
                Gut(8, 1) = (0.5 * ScaleXX) + (0.5 * GutterWidth) + H : Gut(8, 2) = Gut(5, 2) : Gut(8, 3) = Gut(2, 3)

                For Counter = 9 To 17
                    Gut(Counter, 1) = 0
                    Gut(Counter, 2) = 0
                    Gut(Counter, 3) = 0
                Next
                Gut(9, 1) = Gut(1, 1) + ((Gut(3, 1) - Gut(1, 1)) * 0.5) : Gut(9, 2) = Gut(3, 2) + ((Gut(1, 2) - Gut(3, 2)) * 0.5) : Gut(9, 3) = Gut(1, 2) + ((Gut(2, 2) - Gut(1, 2)) * 0.5)
                Gut(10, 1) = Gut(4, 1) + ((Gut(7, 1) - Gut(4, 1)) * 0.5) : Gut(10, 2) = Gut(4, 2) + ((Gut(2, 2) - Gut(4, 2)) * 0.5) : Gut(10, 3) = Leng + (H * 0.5)
                Gut(11, 1) = Gut(6, 1) + ((Gut(5, 1) - Gut(6, 1)) * 0.5) : Gut(11, 2) = Gut(9, 2) : Gut(11, 3) = Gut(9, 3)
                Gut(12, 1) = Gut(10, 1) : Gut(12, 2) = Gut(10, 2) : Gut(12, 3) = 0 - (H * 0.5)

                'The grate box
                If Not ThreeDBox.Checked Then
                    ' Gut points are projected with the same ZMin clamp as the curb case.
                    For Counter = 1 To 12
                        Xt = Gut(Counter, 1)
                        Yt = Gut(Counter, 2)
                        Zt = Gut(Counter, 3)
                        If Zt < ZMin Then Zt = ZMin
                        Gut(Counter, 1) = ((Xu * Zt) - (Xt * Zu)) / (Zt - Zu)
                        Gut(Counter, 2) = ((Yu * Zt) - (Yt * Zu)) / (Zt - Zu)
                    Next
                End If

                Pic.DrawWidth = 2

                ' The left slope, right slope and grate face are outlined in Gray. The projected
                ' view then adds the back edge from 2 to 8 and fills the faces seeded at points 9
                ' to 11.
                Pic.Line(Gut(1, 1), Gut(1, 2), Gut(2, 1), Gut(2, 2), Gray, , 0)
                Pic.Line(Gut(4, 1), Gut(4, 2), Gray)
                Pic.Line(Gut(3, 1), Gut(3, 2), Gray)
                Pic.Line(Gut(1, 1), Gut(1, 2), Gray)
                Pic.Line(Gut(5, 1), Gut(5, 2), Gut(8, 1), Gut(8, 2), Gray, , 0)
                Pic.Line(Gut(7, 1), Gut(7, 2), Gray)
                Pic.Line(Gut(6, 1), Gut(6, 2), Gray)
                Pic.Line(Gut(5, 1), Gut(5, 2), Gray)
                Pic.Line(Gut(3, 1), Gut(3, 2), Gut(6, 1), Gut(6, 2), Gray, , 0)
                Pic.Line(Gut(4, 1), Gut(4, 2), Gut(7, 1), Gut(7, 2), Gray, , 0)
                If Not ThreeDBox.Checked Then
                    Pic.Line(Gut(2, 1), Gut(2, 2), Gut(8, 1), Gut(8, 2), Gray, , 0)
                    Pic.FillColor = LtBrown
                    Pic.FillStyle = 0
                    For Counter = 9 To 11
                        H = Gut(Counter, 1)
                        K = Gut(Counter, 2)
                        ConvertToPixels()
                        Fx = FloodFill(Pic.hdc, H, K, Gray)
                    Next
                    ' The front strip from point 1 to point 5 is closed and filled from seed 12
                    ' only when, after projection, the grate edge at point 3 lies above the outer
                    ' edge at point 1.
                    If Gut(3, 2) > Gut(1, 2) Then
                        Pic.Line(Gut(1, 1), Gut(1, 2), Gut(5, 1), Gut(5, 2), Gray, , 0)

                        H = Gut(12, 1)
                        K = Gut(12, 2)
                        ConvertToPixels()
                        Fx = FloodFill(Pic.hdc, H, K, Gray)
                    End If

                    ' The grate face is filled light gray without CurrentCalc and blue with it,
                    ' seeded at the middle of the quad formed by points 3, 6, 7 and 4.
                    If Not (CurrentCalc) Then Pic.FillColor = VB6.RGB(200, 200, 200) Else Pic.FillColor = VB6.RGB(49, 106, 197)
                    H = Gut(3, 1) + ((Gut(6, 1) - Gut(3, 1)) * 0.5)
                    K = Gut(6, 2) + ((Gut(4, 2) - Gut(6, 2)) * 0.5)
                    ConvertToPixels()
                    Fx = FloodFill(Pic.hdc, H, K, Gray)
                    ' FLOODFILL ENDS
                    Pic.FillColor = VB6.QBColor(15)
                End If

                ' WedgeX puts the water marker at the grate edge minus 0.4 of the spread: ScaleXX
                ' 12, gutter 1 and spread 5 give 3.5. H becomes G1/INSX, capped at the size of
                ' ZMin; G1 0.1 over INSX 0.02 gives 5. The water is a flat rectangle at Y1L + G1,
                ' SpreadWidth wide, running from Z -H to Leng + H and seeded at its centre.
                If CurrentCalc Then
                    WedgeX = 0.5 * ScaleXX - (0.5 * GutterWidth) - InletSpread(SS)
                    WedgeX = WedgeX + (0.6 * InletSpread(SS))
                    H = G1 / INSX(SS)
                    If H > Math.Abs(ZMin) Then H = Math.Abs(ZMin)
                    Water(1, 1) = (0.5 * ScaleXX) - (0.5 * SpreadWidth) : Water(1, 2) = Y1L + G1 : Water(1, 3) = -H
                    Water(2, 1) = Water(1, 1) : Water(2, 2) = Water(1, 2) : Water(2, 3) = 0
                    Water(3, 1) = Water(1, 1) : Water(3, 2) = Water(1, 2) : Water(3, 3) = Leng
                    Water(4, 1) = Water(1, 1) : Water(4, 2) = Water(1, 2) : Water(4, 3) = Leng + H
                    Water(5, 1) = (0.5 * ScaleXX) + (0.5 * SpreadWidth) : Water(5, 2) = Water(1, 2) : Water(5, 3) = Water(4, 3)
                    Water(6, 1) = Water(5, 1) : Water(6, 2) = Water(1, 2) : Water(6, 3) = Leng
                    Water(7, 1) = Water(5, 1) : Water(7, 2) = Water(1, 2) : Water(7, 3) = 0
                    Water(8, 1) = Water(5, 1) : Water(8, 2) = Water(1, 2) : Water(8, 3) = Water(1, 3)
                    Water(9, 1) = Water(1, 1) + ((Water(8, 1) - Water(1, 1)) * 0.5) : Water(9, 2) = Water(1, 2) : Water(9, 3) = 0
                    Pic.DrawWidth = 2
                    If Not (ThreeDBox.Checked) Then
                        For Counter = 1 To 9
                            Xt = Water(Counter, 1)
                            Yt = Water(Counter, 2)
                            Zt = Water(Counter, 3)
                            Water(Counter, 1) = ((Xu * Zt) - (Xt * Zu)) / (Zt - Zu)
                            Water(Counter, 2) = ((Yu * Zt) - (Yt * Zu)) / (Zt - Zu)
                        Next

                        ' The water gets the same outline-then-fill sequence as in the curb case,
                        ' with DkBlue as both the outline and the fill boundary.
                        Pic.Line(Water(1, 1), Water(1, 2), Water(2, 1), Water(2, 2), DkBlue, , 0)
                        Pic.Line(Water(3, 1), Water(3, 2), DkBlue)
                        If QBY(SS) > 0 Or INLSAG(SS) = 1 Then
                            Pic.Line(Water(4, 1), Water(4, 2), DkBlue)
                            Pic.Line(Water(5, 1), Water(5, 2), DkBlue)
                        End If
                        Pic.Line(Water(6, 1), Water(6, 2), DkBlue)
                        Pic.Line(Water(7, 1), Water(7, 2), DkBlue)
                        Pic.Line(Water(8, 1), Water(8, 2), DkBlue)
                        Pic.Line(Water(1, 1), Water(1, 2), DkBlue)

                        'stop at gutter sideslope at decent
                        Pic.FillColor = LtBlue
                        Pic.DrawMode = 10 'AndPen
                        H = Water(9, 1) : K = Water(9, 2)
                        ConvertToPixels()
                        Fx = FloodFill(Pic.hdc, H, K, DkBlue)
                        Pic.FillColor = VB6.QBColor(15)
                        Pic.DrawMode = 13
                    Else
                        Pic.DrawStyle = 0
                        Pic.DrawWidth = 2
                        Pic.Line(Water(2, 1), Water(2, 2), Water(7, 1), Water(7, 2), VB6.RGB(49, 106, 197), , 0)
                    End If
                End If

                ' Inlet box under the grate: points 1 to 4 are its top at INTH/InchPerFt +
                ' TopInletWidth above Y1L, points 5 to 8 the level INTH/InchPerFt, and points 9 to
                ' 12 the base at Y1L. The box is GutterWidth wide and Leng long.
                Inlet(1, 1) = (0.5 * ScaleXX) - (0.5 * GutterWidth) : Inlet(1, 2) = Y1L + ((INTH(SS) / InchPerFt) + TopInletWidth) : Inlet(1, 3) = 0
                Inlet(2, 1) = Inlet(1, 1) : Inlet(2, 2) = Inlet(1, 2) : Inlet(2, 3) = Leng
                Inlet(3, 1) = (0.5 * ScaleXX) + (0.5 * GutterWidth) : Inlet(3, 2) = Inlet(1, 2) : Inlet(3, 3) = Leng
                Inlet(4, 1) = Inlet(3, 1) : Inlet(4, 2) = Inlet(1, 2) : Inlet(4, 3) = 0
                Inlet(5, 1) = Inlet(1, 1) : Inlet(5, 2) = Y1L + (INTH(SS) / InchPerFt) : Inlet(5, 3) = 0
                Inlet(6, 1) = Inlet(4, 1) : Inlet(6, 2) = Inlet(5, 2) : Inlet(6, 3) = 0
                Inlet(7, 1) = Inlet(6, 1) : Inlet(7, 2) = Inlet(6, 2) : Inlet(7, 3) = Leng
                Inlet(8, 1) = Inlet(5, 1) : Inlet(8, 2) = Inlet(5, 2) : Inlet(8, 3) = Inlet(2, 3)
                Inlet(9, 1) = Inlet(1, 1) : Inlet(9, 2) = Y1L : Inlet(9, 3) = 0
                Inlet(10, 1) = Inlet(4, 1) : Inlet(10, 2) = Y1L : Inlet(10, 3) = 0
                Inlet(11, 1) = Inlet(7, 1) : Inlet(11, 2) = Y1L : Inlet(11, 3) = Leng
                Inlet(12, 1) = Inlet(1, 1) : Inlet(12, 2) = Y1L : Inlet(12, 3) = Leng
                For Counter = 13 To 22
                    Inlet(Counter, 1) = 0
                    Inlet(Counter, 2) = 0
                    Inlet(Counter, 3) = 0
                Next

                'DEPTH INFLUENCE
                If G1 >= INTH(SS) / InchPerFt Then
                    ' Once G1 reaches INTH/InchPerFt, points 13 to 16 mark the water inside the
                    ' box at Y1L + G1. They are held at the box top when G1 passes INTH/InchPerFt
                    ' + TopInletWidth.
                    Inlet(13, 1) = Inlet(1, 1)
                    If (G1 > INTH(SS) / InchPerFt + TopInletWidth) Then
                        Inlet(13, 2) = Inlet(1, 2)
                    Else
                        Inlet(13, 2) = Y1L + G1
                    End If
                    Inlet(13, 3) = Inlet(1, 3)
                    Inlet(14, 1) = Inlet(1, 1) : Inlet(14, 2) = Inlet(13, 2) : Inlet(14, 3) = Inlet(2, 3)
                    Inlet(15, 1) = Inlet(3, 1) : Inlet(15, 2) = Inlet(13, 2) : Inlet(15, 3) = Inlet(3, 3)
                    Inlet(16, 1) = Inlet(4, 1) : Inlet(16, 2) = Inlet(13, 2) : Inlet(16, 3) = Inlet(4, 3)
                End If

                ' All 22 points are projected, the zeroed ones included.
                If Not ThreeDBox.Checked Then
                    For Counter = 1 To 22
                        Xt = Inlet(Counter, 1)
                        Yt = Inlet(Counter, 2)
                        Zt = Inlet(Counter, 3)
                        Inlet(Counter, 1) = ((Xu * Zt) - (Xt * Zu)) / (Zt - Zu)
                        Inlet(Counter, 2) = ((Yu * Zt) - (Yt * Zu)) / (Zt - Zu)
                    Next
                End If

                ' Each box face is outlined in RGB(20, 20, 20), filled with LtBrown using that
                ' colour as the boundary, then outlined again in BlueBlack. The water fills
                ' further down use BlueBlack as their boundary, so that second outline must come
                ' first.
                Pic.FillStyle = 0
                Pic.FillColor = LtBrown
                Pic.DrawWidth = 3
                Pic.Line(Inlet(5, 1), Inlet(5, 2), Inlet(9, 1), Inlet(9, 2), BlueBlack, , 0)
                Pic.Line(Inlet(6, 1), Inlet(6, 2), Inlet(10, 1), Inlet(10, 2), BlueBlack, , 0)
                Pic.Line(Inlet(7, 1), Inlet(7, 2), Inlet(11, 1), Inlet(11, 2), BlueBlack, , 0)
                Pic.Line(Inlet(8, 1), Inlet(8, 2), Inlet(12, 1), Inlet(12, 2), BlueBlack, , 0)
                Pic.Line(Inlet(2, 1), Inlet(2, 2), Inlet(3, 1), Inlet(3, 2), VB6.RGB(20, 20, 20), , 0)
                Pic.Line(Inlet(7, 1), Inlet(7, 2), VB6.RGB(20, 20, 20))
                Pic.Line(Inlet(8, 1), Inlet(8, 2), VB6.RGB(20, 20, 20))
                Pic.Line(Inlet(2, 1), Inlet(2, 2), VB6.RGB(20, 20, 20))
                H = Inlet(2, 1) + ((Inlet(3, 1) - Inlet(2, 1)) * 0.5)
                K = Inlet(8, 2) + ((Inlet(2, 2) - Inlet(8, 2)) * 0.5)
                ConvertToPixels()
                Fx = FloodFill(Pic.hdc, H, K, VB6.RGB(20, 20, 20))
                Pic.Line(Inlet(2, 1), Inlet(2, 2), Inlet(3, 1), Inlet(3, 2), BlueBlack, , 0)
                Pic.Line(Inlet(7, 1), Inlet(7, 2), BlueBlack)
                Pic.Line(Inlet(8, 1), Inlet(8, 2), BlueBlack)
                Pic.Line(Inlet(2, 1), Inlet(2, 2), BlueBlack)

                Pic.Line(Inlet(1, 1), Inlet(1, 2), Inlet(2, 1), Inlet(2, 2), VB6.RGB(20, 20, 20), , 0)
                Pic.Line(Inlet(8, 1), Inlet(8, 2), VB6.RGB(20, 20, 20))
                Pic.Line(Inlet(5, 1), Inlet(5, 2), VB6.RGB(20, 20, 20))
                Pic.Line(Inlet(1, 1), Inlet(1, 2), VB6.RGB(20, 20, 20))
                H = Inlet(1, 1) + ((Inlet(8, 1) - Inlet(1, 1)) * 0.5)
                K = Inlet(5, 2) + ((Inlet(2, 2) - Inlet(5, 2)) * 0.5)
                ConvertToPixels()
                Fx = FloodFill(Pic.hdc, H, K, VB6.RGB(20, 20, 20))
                Pic.Line(Inlet(1, 1), Inlet(1, 2), Inlet(2, 1), Inlet(2, 2), BlueBlack, , 0)
                Pic.Line(Inlet(8, 1), Inlet(8, 2), BlueBlack)
                Pic.Line(Inlet(5, 1), Inlet(5, 2), BlueBlack)
                Pic.Line(Inlet(1, 1), Inlet(1, 2), BlueBlack)

                'BLUECOLOR WHEN G1>=INLTH
                If Not (ThreeDBox.Checked) And CurrentCalc Then
                    ' In the projected view with CurrentCalc, a face reached by water gets a thin
                    ' BlueBlack line at water level and a LtBlue fill between it and level 5. The
                    ' line is then redrawn in DkBlue, and the same pattern repeats on the other
                    ' faces.
                    If G1 >= INTH(SS) / InchPerFt Then
                        Pic.DrawWidth = 1
                        Pic.Line(Inlet(13, 1), Inlet(13, 2), Inlet(14, 1), Inlet(14, 2), BlueBlack, , 0)
                        Pic.FillColor = LtBlue
                        Pic.DrawMode = 10 'AndPen
                        H = Inlet(13, 1) + ((Inlet(14, 1) - Inlet(13, 1)) * 0.5)
                        K = Inlet(5, 2) + ((Inlet(14, 2) - Inlet(5, 2)) * 0.5)
                        ConvertToPixels()
                        Fx = FloodFill(Pic.hdc, H, K, BlueBlack)
                        Pic.DrawMode = 13
                        Pic.Line(Inlet(13, 1), Inlet(13, 2), Inlet(14, 1), Inlet(14, 2), DkBlue, , 0)
                        Pic.FillColor = VB6.QBColor(15)
                        Pic.DrawMode = 13
                        Pic.DrawWidth = 2
                    End If
                    Pic.FillColor = LtBrown
                End If
                Pic.Line(Inlet(4, 1), Inlet(4, 2), Inlet(3, 1), Inlet(3, 2), VB6.RGB(20, 20, 20), , 0)
                Pic.Line(Inlet(7, 1), Inlet(7, 2), VB6.RGB(20, 20, 20))
                Pic.Line(Inlet(6, 1), Inlet(6, 2), VB6.RGB(20, 20, 20))
                Pic.Line(Inlet(4, 1), Inlet(4, 2), VB6.RGB(20, 20, 20))
                H = Inlet(4, 1) + ((Inlet(7, 1) - Inlet(4, 1)) * 0.5)
                K = Inlet(6, 2) + ((Inlet(3, 2) - Inlet(6, 2)) * 0.5)
                ConvertToPixels()
                Fx = FloodFill(Pic.hdc, H, K, VB6.RGB(20, 20, 20))
                Pic.Line(Inlet(4, 1), Inlet(4, 2), Inlet(3, 1), Inlet(3, 2), BlueBlack, , 0)
                Pic.Line(Inlet(7, 1), Inlet(7, 2), BlueBlack)
                Pic.Line(Inlet(6, 1), Inlet(6, 2), BlueBlack)
                Pic.Line(Inlet(4, 1), Inlet(4, 2), BlueBlack)
                'BLUECOLOR WHEN G1>=INLTH
                If Not (ThreeDBox.Checked) And CurrentCalc Then
                    If G1 >= INTH(SS) / InchPerFt Then
                        Pic.DrawWidth = 1
                        Pic.Line(Inlet(16, 1), Inlet(16, 2), Inlet(15, 1), Inlet(15, 2), BlueBlack, , 0)
                        Pic.FillColor = LtBlue
                        Pic.DrawMode = 10 'AndPen
                        H = Inlet(16, 1) + ((Inlet(15, 1) - Inlet(16, 1)) * 0.5)
                        K = Inlet(6, 2) + ((Inlet(15, 2) - Inlet(6, 2)) * 0.5)
                        ConvertToPixels()
                        Fx = FloodFill(Pic.hdc, H, K, BlueBlack)
                        Pic.DrawMode = 13
                        Pic.Line(Inlet(16, 1), Inlet(16, 2), Inlet(15, 1), Inlet(15, 2), DkBlue, , 0)
                        Pic.FillColor = VB6.QBColor(15)
                        Pic.DrawMode = 13
                        Pic.DrawWidth = 2
                    End If
                    Pic.FillColor = LtBrown
                End If
                Pic.Line(Inlet(1, 1), Inlet(1, 2), Inlet(2, 1), Inlet(2, 2), VB6.RGB(20, 20, 20), , 0)
                Pic.Line(Inlet(3, 1), Inlet(3, 2), VB6.RGB(20, 20, 20))
                Pic.Line(Inlet(4, 1), Inlet(4, 2), VB6.RGB(20, 20, 20))
                Pic.Line(Inlet(1, 1), Inlet(1, 2), VB6.RGB(20, 20, 20))
                ' The top face turns LtBlue only when, with CurrentCalc in the projected view, G1
                ' exceeds the full box height; otherwise it stays LtBrown.
                If (CurrentCalc) And (Not ThreeDBox.Checked) And (G1 > (INTH(SS) / InchPerFt) + TopInletWidth) Then
                    Pic.FillColor = LtBlue
                Else
                    Pic.FillColor = LtBrown
                End If
                H = Inlet(1, 1) + ((Inlet(3, 1) - Inlet(1, 1)) * 0.5)
                K = Inlet(1, 2) + ((Inlet(2, 2) - Inlet(1, 2)) * 0.5)
                ConvertToPixels()
                Fx = FloodFill(Pic.hdc, H, K, VB6.RGB(20, 20, 20))
                Pic.FillColor = LtBrown
                Pic.Line(Inlet(1, 1), Inlet(1, 2), Inlet(2, 1), Inlet(2, 2), BlueBlack, , 0)
                Pic.Line(Inlet(3, 1), Inlet(3, 2), BlueBlack)
                Pic.Line(Inlet(4, 1), Inlet(4, 2), BlueBlack)
                Pic.Line(Inlet(1, 1), Inlet(1, 2), BlueBlack)
                Pic.Line(Inlet(1, 1), Inlet(1, 2), Inlet(4, 1), Inlet(4, 2), VB6.RGB(20, 20, 20), , 0)
                Pic.Line(Inlet(6, 1), Inlet(6, 2), VB6.RGB(20, 20, 20))
                Pic.Line(Inlet(5, 1), Inlet(5, 2), VB6.RGB(20, 20, 20))
                Pic.Line(Inlet(1, 1), Inlet(1, 2), VB6.RGB(20, 20, 20))
                H = Inlet(1, 1) + ((Inlet(4, 1) - Inlet(1, 1)) * 0.5)
                K = Inlet(5, 2) + ((Inlet(4, 2) - Inlet(5, 2)) * 0.5)
                ConvertToPixels()
                Fx = FloodFill(Pic.hdc, H, K, VB6.RGB(20, 20, 20))
                Pic.Line(Inlet(1, 1), Inlet(1, 2), Inlet(4, 1), Inlet(4, 2), BlueBlack, , 0)
                Pic.Line(Inlet(6, 1), Inlet(6, 2), BlueBlack)
                Pic.Line(Inlet(5, 1), Inlet(5, 2), BlueBlack)
                Pic.Line(Inlet(1, 1), Inlet(1, 2), BlueBlack)
                'BLUECOLOR WHEN G1>=INLTH
                If Not (ThreeDBox.Checked) And CurrentCalc Then
                    If G1 >= INTH(SS) / InchPerFt Then
                        Pic.DrawWidth = 1
                        Pic.Line(Inlet(13, 1), Inlet(13, 2), Inlet(16, 1), Inlet(16, 2), BlueBlack, , 0)
                        Pic.FillColor = LtBlue
                        Pic.DrawMode = 10 'AndPen
                        H = Inlet(13, 1) + ((Inlet(16, 1) - Inlet(13, 1)) * 0.5)
                        K = Inlet(5, 2) + ((Inlet(13, 2) - Inlet(5, 2)) * 0.5)
                        ConvertToPixels()
                        Fx = FloodFill(Pic.hdc, H, K, BlueBlack)
                        Pic.DrawMode = 13
                        Pic.Line(Inlet(13, 1), Inlet(13, 2), Inlet(16, 1), Inlet(16, 2), DkBlue, , 0)
                        Pic.FillColor = VB6.QBColor(15)
                        Pic.DrawMode = 13
                    End If
                    Pic.FillColor = VB6.QBColor(15)
                End If
                ' Finally the water surface lines are drawn over the box, dashed from 2 to 7 and
                ' solid from 1 to 8, both in the water blue.
                If Not (ThreeDBox.Checked) And CurrentCalc Then
                    Pic.DrawWidth = 1
                    Pic.DrawStyle = 1
                    Pic.Line(Water(2, 1), Water(2, 2), Water(7, 1), Water(7, 2), VB6.RGB(49, 106, 197), , 0)
                    Pic.DrawStyle = 0

                    Pic.DrawWidth = 2
                    Pic.Line(Water(1, 1), Water(1, 2), Water(8, 1), Water(8, 2), VB6.RGB(49, 106, 197), , 0)
                End If
            ' For a sag grate, the gutter width is INGW and the length is GTL, and without
            ' CurrentCalc the spread shown is four grate widths. With INLSAG 0, Gut describes a
            ' flat-bottomed channel from ZMin to ZMax. With INLSAG 1 it is the same V built for
            ' type 7.
            Case 8 'GRATE IN SAG
                GutterWidth = INGW(SS)
                If Not CurrentCalc Then
                    SpreadWidth = GTW(SS) * 4
                Else
                    SpreadWidth = InletSpread(SS)
                End If

                Leng = GTL(SS)
                Speed = 0
                If INLSAG(SS) = 0 Then

                    ' The channel sides rise by INSX over half the spread on each side of the
                    ' gutter: spread 8 with INSX 0.02 rises 0.08 over 4.
                    Gut(1, 1) = (0.5 * ScaleXX) - (0.5 * GutterWidth) - (0.5 * SpreadWidth) : Gut(1, 2) = Y1L + ((0.5 * SpreadWidth) * INSX(SS)) : Gut(1, 3) = ZMin
                    Gut(2, 1) = Gut(1, 1) : Gut(2, 2) = Gut(1, 2) : Gut(2, 3) = ZMax
                    Gut(3, 1) = (0.5 * ScaleXX) - (0.5 * GutterWidth) : Gut(3, 2) = Y1L : Gut(3, 3) = ZMin
                    Gut(4, 1) = (0.5 * ScaleXX) - (0.5 * GutterWidth) : Gut(4, 2) = Y1L : Gut(4, 3) = ZMax
                    Gut(6, 1) = (0.5 * ScaleXX) + (0.5 * GutterWidth) : Gut(6, 2) = Y1L : Gut(6, 3) = ZMax
                    Gut(5, 1) = (0.5 * ScaleXX) + (0.5 * GutterWidth) : Gut(5, 2) = Y1L : Gut(5, 3) = ZMin
                    Gut(7, 1) = (0.5 * ScaleXX) + (0.5 * GutterWidth) + (0.5 * SpreadWidth) : Gut(7, 2) = Y1L + ((0.5 * SpreadWidth) * INSX(SS)) : Gut(7, 3) = ZMin
                    Gut(8, 1) = Gut(7, 1) : Gut(8, 2) = Gut(7, 2) : Gut(8, 3) = ZMax

                    For Counter = 9 To 17
                        Gut(Counter, 1) = 0
                        Gut(Counter, 2) = 0
                        Gut(Counter, 3) = 0
                    Next
                    ' Seeds 9 to 11 are the middles of the left slope, channel floor and right
                    ' slope.
                    Gut(9, 1) = Gut(1, 1) + ((Gut(3, 1) - Gut(1, 1)) * 0.5) : Gut(9, 2) = Gut(3, 2) + ((Gut(1, 2) - Gut(3, 2)) * 0.5) : Gut(9, 3) = Gut(1, 2) + ((Gut(2, 2) - Gut(1, 2)) * 0.5)
                    Gut(10, 1) = Gut(3, 1) + ((Gut(5, 1) - Gut(3, 1)) * 0.5) : Gut(10, 2) = Gut(3, 2) + ((Gut(4, 2) - Gut(3, 2)) * 0.5) : Gut(10, 3) = 0
                    Gut(11, 1) = Gut(5, 1) + ((Gut(7, 1) - Gut(5, 1)) * 0.5) : Gut(11, 2) = Gut(9, 2) : Gut(11, 3) = Gut(9, 3)

                Else 'INLSAG(SS)=1, draw the wedge
                    H = 0.6 * SpreadWidth
                    If H > Math.Abs(ZMin) Then H = Math.Abs(ZMin)

                    Gut(1, 1) = (0.5 * ScaleXX) - (0.5 * GutterWidth) - H
                    Gut(1, 2) = Y1L + (H * INSX(SS))
                    Gut(1, 3) = -H
                    Gut(2, 1) = Gut(1, 1) : Gut(2, 2) = Gut(1, 2) : Gut(2, 3) = Leng + H
                    Gut(3, 1) = (0.5 * ScaleXX) - (0.5 * GutterWidth) : Gut(3, 2) = Y1L : Gut(3, 3) = 0
                    Gut(4, 1) = (0.5 * ScaleXX) - (0.5 * GutterWidth) : Gut(4, 2) = Y1L : Gut(4, 3) = Leng
                    Gut(5, 1) = (0.5 * ScaleXX) + (0.5 * GutterWidth) + H : Gut(5, 2) = Gut(1, 2) : Gut(5, 3) = Gut(1, 3)
                    Gut(6, 1) = (0.5 * ScaleXX) + (0.5 * GutterWidth) : Gut(6, 2) = Y1L : Gut(6, 3) = 0
                    Gut(7, 1) = (0.5 * ScaleXX) + (0.5 * GutterWidth) : Gut(7, 2) = Y1L : Gut(7, 3) = Leng
                    Gut(8, 1) = (0.5 * ScaleXX) + (0.5 * GutterWidth) + H : Gut(8, 2) = Gut(5, 2) : Gut(8, 3) = Gut(2, 3)

                    For Counter = 9 To 17
                        Gut(Counter, 1) = 0
                        Gut(Counter, 2) = 0
                        Gut(Counter, 3) = 0
                    Next
                    Gut(9, 1) = Gut(1, 1) + ((Gut(3, 1) - Gut(1, 1)) * 0.5) : Gut(9, 2) = Gut(3, 2) + ((Gut(1, 2) - Gut(3, 2)) * 0.5) : Gut(9, 3) = Gut(1, 2) + ((Gut(2, 2) - Gut(1, 2)) * 0.5)
                    Gut(10, 1) = Gut(4, 1) + ((Gut(7, 1) - Gut(4, 1)) * 0.5) : Gut(10, 2) = Gut(4, 2) + ((Gut(2, 2) - Gut(4, 2)) * 0.5) : Gut(10, 3) = Leng + (H * 0.5)
                    Gut(11, 1) = Gut(6, 1) + ((Gut(5, 1) - Gut(6, 1)) * 0.5) : Gut(11, 2) = Gut(9, 2) : Gut(11, 3) = Gut(9, 3)
                    Gut(12, 1) = Gut(10, 1) : Gut(12, 2) = Gut(10, 2) : Gut(12, 3) = 0 - (H * 0.5)
                End If

                'ZERO THE Z COORDINATES WHEN 3DBOX IS NOT CHECKED (MEANING CUT AWAY BOX
                If Not ThreeDBox.Checked Then
                    ' Projected with the ZMin clamp, as in the other Gut tables.
                    For Counter = 1 To 12
                        Xt = Gut(Counter, 1)
                        Yt = Gut(Counter, 2)
                        Zt = Gut(Counter, 3)
                        If Zt < ZMin Then Zt = ZMin
                        Gut(Counter, 1) = ((Xu * Zt) - (Xt * Zu)) / (Zt - Zu)
                        Gut(Counter, 2) = ((Yu * Zt) - (Yt * Zu)) / (Zt - Zu)
                    Next
                End If

                Pic.DrawWidth = 2
                Pic.DrawMode = 13
                If INLSAG(SS) = 0 Then
                    Pic.Line(Gut(1, 1), Gut(1, 2), Gut(2, 1), Gut(2, 2), Gray, , 0)
                    Pic.Line(Gut(3, 1), Gut(3, 2), Gut(4, 1), Gut(4, 2), Gray, , 0)
                    Pic.Line(Gut(5, 1), Gut(5, 2), Gut(6, 1), Gut(6, 2), Gray, , 0)
                    Pic.Line(Gut(7, 1), Gut(7, 2), Gut(8, 1), Gut(8, 2), Gray, , 0)
                    Pic.Line(Gut(1, 1), Gut(1, 2), Gut(3, 1), Gut(3, 2), Gray, , 0)
                    Pic.Line(Gut(5, 1), Gut(5, 2), Gray)
                    Pic.Line(Gut(7, 1), Gut(7, 2), Gray)
                    Pic.Line(Gut(2, 1), Gut(2, 2), Gut(4, 1), Gut(4, 2), Gray, , 0)
                    Pic.Line(Gut(6, 1), Gut(6, 2), Gray)
                    Pic.Line(Gut(8, 1), Gut(8, 2), Gray)

                    If Not ThreeDBox.Checked Then
                        Pic.FillColor = LtBrown
                        Pic.FillStyle = 0
                        For Counter = 9 To 11
                            H = Gut(Counter, 1)
                            K = Gut(Counter, 2)
                            ConvertToPixels()
                            Fx = FloodFill(Pic.hdc, H, K, Gray)
                        Next
                    End If
                Else 'INLSAG=1, STORM GRATE (NOT A CURB INLET)
                    Pic.Line(Gut(1, 1), Gut(1, 2), Gut(2, 1), Gut(2, 2), Gray, , 0)
                    Pic.Line(Gut(4, 1), Gut(4, 2), Gray)
                    Pic.Line(Gut(3, 1), Gut(3, 2), Gray)
                    Pic.Line(Gut(1, 1), Gut(1, 2), Gray)
                    Pic.Line(Gut(5, 1), Gut(5, 2), Gut(8, 1), Gut(8, 2), Gray, , 0)
                    Pic.Line(Gut(7, 1), Gut(7, 2), Gray)
                    Pic.Line(Gut(6, 1), Gut(6, 2), Gray)
                    Pic.Line(Gut(5, 1), Gut(5, 2), Gray)
                    Pic.Line(Gut(3, 1), Gut(3, 2), Gut(6, 1), Gut(6, 2), Gray, , 0)
                    Pic.Line(Gut(4, 1), Gut(4, 2), Gut(7, 1), Gut(7, 2), Gray, , 0)

                    If Not ThreeDBox.Checked Then
                        Pic.Line(Gut(2, 1), Gut(2, 2), Gut(8, 1), Gut(8, 2), Gray, , 0)
                        Pic.FillColor = LtBrown
                        Pic.FillStyle = 0
                        For Counter = 9 To 11
                            H = Gut(Counter, 1)
                            K = Gut(Counter, 2)
                            ConvertToPixels()
                            Fx = FloodFill(Pic.hdc, H, K, Gray)
                        Next
                        If Gut(3, 2) > Gut(1, 2) Then
                            Pic.Line(Gut(1, 1), Gut(1, 2), Gut(5, 1), Gut(5, 2), Gray, , 0)

                            H = Gut(12, 1)
                            K = Gut(12, 2)
                            ConvertToPixels()
                            Fx = FloodFill(Pic.hdc, H, K, Gray)
                        End If

                        ' Here the grate face is always LtBrown, unlike type 7, which turns it
                        ' blue with CurrentCalc.
                        Pic.FillColor = LtBrown
                        H = Gut(3, 1) + ((Gut(6, 1) - Gut(3, 1)) * 0.5)
                        K = Gut(6, 2) + ((Gut(4, 2) - Gut(6, 2)) * 0.5)
                        ConvertToPixels()
                        Fx = FloodFill(Pic.hdc, H, K, Gray)

                        Pic.FillColor = VB6.QBColor(15)
                    End If
                End If

                ' With CurrentCalc set, SpreadWidth equals InletSpread, so WedgeX reduces to the
                ' centre, 0.5*ScaleXX. GDepth and GSpread are zeroed first. With INLSAG 0 and no
                ' bypass flow, downstream points 3 to 6 therefore collapse onto the centre line at
                ' Y1L.
                If CurrentCalc Then
                    WedgeX = (0.5 * ScaleXX) - (0.5 * InletSpread(SS))
                    WedgeX = WedgeX + (0.5 * SpreadWidth)
                    GDepth = 0
                    GSpread = 0
                    ' With INLSAG 0, the water narrows from GutterSpread at GutterDepth upstream
                    ' (Z ZMin) to InletSpread at depth G1 at the grate's start, centred on
                    ' 0.5*ScaleXX; BypSpreadDrop runs before GDepth and GSpread are read.
                    If INLSAG(SS) = 0 Then
                        Water(1, 1) = (0.5 * ScaleXX) - (0.5 * GutterSpread(SS)) : Water(1, 2) = Y1L + GutterDepth(SS) : Water(1, 3) = ZMin
                        Water(2, 1) = (0.5 * ScaleXX) - (0.5 * InletSpread(SS)) : Water(2, 2) = Y1L + G1 : Water(2, 3) = 0
                        If QBY(SS) > 0 Then BypSpreadDrop()
                        Water(3, 1) = (0.5 * ScaleXX) - (0.5 * GSpread) : Water(3, 2) = Y1L + GDepth : Water(3, 3) = Leng
                        Water(4, 1) = Water(3, 1) : Water(4, 2) = Y1L + GDepth : Water(4, 3) = ZMax
                        Water(5, 1) = (0.5 * ScaleXX) + (0.5 * GSpread) : Water(5, 2) = Y1L + GDepth : Water(5, 3) = ZMax
                        Water(6, 1) = (0.5 * ScaleXX) + (0.5 * GSpread) : Water(6, 2) = Y1L + GDepth : Water(6, 3) = Leng
                        Water(7, 1) = (0.5 * ScaleXX) + (0.5 * InletSpread(SS)) : Water(7, 2) = Y1L + G1 : Water(7, 3) = 0
                        Water(8, 1) = (0.5 * ScaleXX) + (0.5 * GutterSpread(SS)) : Water(8, 2) = Y1L + GutterDepth(SS) : Water(8, 3) = Water(1, 3)
                        If INLSAG(SS) = 1 Then
                            Water(3, 2) = Water(2, 2)
                            Water(6, 1) = Water(7, 1)
                            Water(6, 2) = Water(7, 2)
                        End If
                    Else
                        ' With INLSAG 1 the water is the same flat pool as type 7: SpreadWidth
                        ' wide at Y1L + G1, reaching H = G1/INSX (capped at the size of ZMin) past
                        ' each grate end.
                        H = G1 / INSX(SS)
                        If H > Math.Abs(ZMin) Then H = Math.Abs(ZMin)
                        GDepth = GutterDepth(SS)
                        GSpread = InletSpread(SS)
                        Water(1, 1) = (0.5 * ScaleXX) - (0.5 * SpreadWidth) : Water(1, 2) = Y1L + G1 : Water(1, 3) = -H
                        Water(2, 1) = Water(1, 1) : Water(2, 2) = Water(1, 2) : Water(2, 3) = 0
                        Water(3, 1) = Water(1, 1) : Water(3, 2) = Water(1, 2) : Water(3, 3) = Leng
                        Water(4, 1) = Water(1, 1) : Water(4, 2) = Water(1, 2) : Water(4, 3) = Leng + H
                        Water(5, 1) = (0.5 * ScaleXX) + (0.5 * SpreadWidth) : Water(5, 2) = Water(1, 2) : Water(5, 3) = Water(4, 3)
                        Water(6, 1) = Water(5, 1) : Water(6, 2) = Water(1, 2) : Water(6, 3) = Leng
                        Water(7, 1) = Water(5, 1) : Water(7, 2) = Water(1, 2) : Water(7, 3) = 0
                        Water(8, 1) = Water(5, 1) : Water(8, 2) = Water(1, 2) : Water(8, 3) = Water(1, 3)
                    End If
                    Water(9, 1) = Water(1, 1) + ((Water(8, 1) - Water(1, 1)) * 0.5) : Water(9, 2) = Water(1, 2) : Water(9, 3) = 0
                    Pic.DrawWidth = 2
                    If Not (ThreeDBox.Checked) Then
                        For Counter = 1 To 9
                            Xt = Water(Counter, 1)
                            Yt = Water(Counter, 2)
                            Zt = Water(Counter, 3)
                            Water(Counter, 1) = ((Xu * Zt) - (Xt * Zu)) / (Zt - Zu)
                            Water(Counter, 2) = ((Yu * Zt) - (Yt * Zu)) / (Zt - Zu)
                        Next

                        Pic.Line(Water(1, 1), Water(1, 2), Water(2, 1), Water(2, 2), DkBlue, , 0)
                        Pic.Line(Water(3, 1), Water(3, 2), DkBlue)
                        If QBY(SS) > 0 Or INLSAG(SS) = 1 Then
                            Pic.Line(Water(4, 1), Water(4, 2), DkBlue)
                            Pic.Line(Water(5, 1), Water(5, 2), DkBlue)
                        End If
                        Pic.Line(Water(6, 1), Water(6, 2), DkBlue)
                        Pic.Line(Water(7, 1), Water(7, 2), DkBlue)
                        Pic.Line(Water(8, 1), Water(8, 2), DkBlue)
                        Pic.Line(Water(1, 1), Water(1, 2), DkBlue)

                        'stop at gutter sideslope at decent
                        Pic.FillColor = LtBlue
                        Pic.DrawMode = 10
                        H = Water(9, 1) : K = Water(9, 2)
                        ConvertToPixels()
                        Fx = FloodFill(Pic.hdc, H, K, DkBlue)
                        Pic.FillColor = VB6.QBColor(15)
                        Pic.DrawMode = 13
                    Else
                        Pic.DrawStyle = 0
                        Pic.DrawWidth = 2
                        Pic.Line(Water(2, 1), Water(2, 2), Water(7, 1), Water(7, 2), VB6.RGB(49, 106, 197), , 0)
                    End If
                End If

                ' Bars for this grate lie flat at Y1L and step from Z 0 toward GTL in 0.5*SIFeet
                ' increments; the row count works the same way as for the type 2 and 3 grate.
                Counter = 4 + (2 * Int(GTL(SS) / (0.5 * SIFeet)))
                ReDim Grate(Counter, 3)
                ' Corners 1 and 4 sit at Z 0 and corners 2 and 3 at GTL, with the grate GTW wide
                ' and centred on 0.5*ScaleXX.
                Grate(1, 1) = (0.5 * ScaleXX) - (0.5 * GTW(SS)) : Grate(1, 2) = Y1L : Grate(1, 3) = 0
                Grate(2, 1) = Grate(1, 1) : Grate(2, 2) = Y1L : Grate(2, 3) = GTL(SS)
                Grate(3, 1) = Grate(1, 1) + GTW(SS) : Grate(3, 2) = Y1L : Grate(3, 3) = Grate(2, 3)
                Grate(4, 1) = Grate(3, 1) : Grate(4, 2) = Y1L : Grate(4, 3) = 0

                Count = 0
                For Counter = 5 To Counter - 1 Step 2
                    Count = Count + 1
                    Grate(Counter, 1) = Grate(1, 1)
                    Grate(Counter, 2) = Y1L
                    Grate(Counter, 3) = 0 + (0.5 * SIFeet * Count)
                    Grate(Counter + 1, 1) = Grate(1, 1) + GTW(SS)
                    Grate(Counter + 1, 2) = Y1L
                    Grate(Counter + 1, 3) = Grate(Counter, 3)
                Next
                Counter = Counter - 1

                '3DBOX NOT CHECKED (MEANING CUT AWAY BOX)
                If Not ThreeDBox.Checked Then
                    For Count = 1 To Counter
                        Xt = Grate(Count, 1)
                        Yt = Grate(Count, 2)
                        Zt = Grate(Count, 3)
                        Grate(Count, 1) = ((Xu * Zt) - (Xt * Zu)) / (Zt - Zu)
                        Grate(Count, 2) = ((Yu * Zt) - (Yt * Zu)) / (Zt - Zu)
                    Next
                End If

                ' The flat view shows the grate only as a thick line across its width; the
                ' projected view draws its outline and every bar.
                If ThreeDBox.Checked Then
                    Pic.DrawWidth = 5
                    Pic.Line(Grate(1, 1), Grate(1, 2), Grate(4, 1), Grate(4, 2), VB6.QBColor(0), , 0)
                    Pic.DrawWidth = 2
                Else
                    Pic.Line(Grate(1, 1), Grate(1, 2), Grate(2, 1), Grate(2, 2), VB6.QBColor(0), , 0)
                    Pic.Line(Grate(3, 1), Grate(3, 2), VB6.QBColor(0))
                    Pic.Line(Grate(4, 1), Grate(4, 2), VB6.QBColor(0))
                    Pic.Line(Grate(1, 1), Grate(1, 2), VB6.QBColor(0))
                    For Count = 5 To Counter - 1 Step 2
                        Pic.Line(Grate(Count, 1), Grate(Count, 2), Grate(Count + 1, 1), Grate(Count + 1, 2), VB6.QBColor(0), , 0)
                    Next
                End If
                If Not ThreeDBox.Checked And CurrentCalc Then
                    Pic.DrawWidth = 1
                    Pic.DrawStyle = 1
                    Pic.Line(Water(2, 1), Water(2, 2), Water(7, 1), Water(7, 2), VB6.RGB(49, 106, 197), , 0)
                    Pic.DrawStyle = 0
                End If

        End Select

        ' Draw in the wedge for SpreadWidth
        If CurrentCalc And ThreeDBox.Checked Then
            If InletSpread(SS) >= (0.1 * ScaleXX) Then
                Pic.DrawWidth = 1
                Pic.FillStyle = 0
                Pic.FillColor = VB6.RGB(0, 0, 255)
                ' Grate types place the marker at WedgeX; curb types place it 0.35 of the spread
                ' out from the curb, over the depressed gutter.
                If INLTYPE(SS) = 7 Or INLTYPE(SS) = 8 Then
                    Pic.CurrentX = WedgeX
                    Pic.CurrentY = Y1L + G1 + (0.015 * ScaleYY)
                Else
                    Pic.CurrentX = X1L + (InletSpread(SS) * 0.35)
                    Pic.CurrentY = Y1L + (INGW(SS) * (INSW(SS) - H1)) + G1 + (0.015 * ScaleYY)
                End If

                Pic.Line(True, 0, 0, True, -0.02 * ScaleXX, 0.06 * ScaleYY, VB6.RGB(49, 106, 197), , 0)
                Pic.Line(True, 0, 0, True, 0.04 * ScaleXX, 0, VB6.RGB(49, 106, 197), , 0)
                Pic.Line(True, 0, 0, True, -0.02 * ScaleXX, -0.06 * ScaleYY, VB6.RGB(49, 106, 197), , 0)

                If INLTYPE(SS) = 7 Or INLTYPE(SS) = 8 Then
                    Pic.CurrentX = WedgeX - (0.05 * InletSpread(SS))
                    Pic.CurrentY = Y1L + G1 - (0.02 * ScaleYY)
                Else
                    Pic.CurrentX = X1L + (InletSpread(SS) * 0.35) - (0.05 * InletSpread(SS))
                    Pic.CurrentY = Y1L + (INGW(SS) * (INSW(SS) - H1)) + G1 - (0.02 * ScaleYY)
                End If

                Pic.Line(True, 0, 0, True, 0.1 * InletSpread(SS), 0, VB6.RGB(49, 106, 197), , 0)
            End If
        End If

        ' A units note is printed in the top-left corner.
        If GoMetric Then
            St = My.Resources.StormApp_All_dimensions_in_meters
        Else
            St = My.Resources.StormApp_All_dimensions_in_feet
        End If

        Pic.DrawWidth = 1
        Pic.ForeColor = VB6.QBColor(0)
        Pic.CurrentX = Pic.ScaleLeft + (0.5 * Pic.TextWidth("A"))
        Pic.CurrentY = Pic.ScaleTop
        Pic.Print(St)

        ' The two-line warning at the bottom appears only when InlSplashOverVel is above 0 and
        ' GutterVel exceeds it.
        If (GutterVel(SS) > InlSplashOverVel(SS)) And (InlSplashOverVel(SS) > 0) Then
            Pic.FontBold = True
            St = My.Resources.StormApp_Warning
            Pic.ForeColor = VB6.QBColor(4)
            Pic.CurrentX = Pic.ScaleLeft + (0.5 * Pic.TextWidth("A"))
            Pic.CurrentY = Pic.ScaleTop + Pic.ScaleHeight - (Pic.TextHeight("A") * 2)
            Pic.Print(St)
            St = My.Resources.mainmod_The_gutter_velocity_is_greater_than_the_splash_over_velocity__Please_consider_a_longer_grate_
            Pic.DrawWidth = 1
            Pic.ForeColor = VB6.QBColor(0)
            Pic.CurrentX = Pic.ScaleLeft + (0.5 * Pic.TextWidth("A"))
            Pic.CurrentY = Pic.ScaleTop + Pic.ScaleHeight - Pic.TextHeight("A")
            Pic.Print(St)
            Pic.FontBold = False
        End If

        Pic.FillColor = VB6.RGB(255, 0, 0)
        Pic.FillStyle = 0
        ' YPos is the radius of the red dimension dots: ScaleXX 12 gives 0.096.
        YPos = 0.008 * ScaleXX 'YPos is the ClientDot radius

        Select Case INLTYPE(SS)
            Case 1 To 4
                Dim DimWid As Single
                DimWid = InletSpread(SS)
                If INLSAG(SS) <> 1 Then DimWid = GutterSpread(SS)
                If INGW(SS) > 0 Then

                    Pic.Line((X1L), (Y1L) + (INGW(SS) * (INSW(SS) - H1)) - (0.1 * Y1L), (X1L), (Y1L) + (INGW(SS) * (INSW(SS) - H1)) - (0.75 * Y1L), VB6.RGB(255, 0, 0), , 0)
                    Pic.Line((X1L) + (INGW(SS)), (Y1L) + (INGW(SS) * H1) + (INGW(SS) * (INSW(SS) - H1)) - (0.1 * Y1L), (X1L) + (INGW(SS)), (Y1L) + (INGW(SS) * (INSW(SS) - H1)) - (0.75 * Y1L), VB6.RGB(255, 0, 0), , 0)

                    ' NOTE : INLSP is really gutter spread for the incoming flow only
                    If (CurrentCalc) And (DimWid >= INGW(SS)) Then
                        Pic.Line((X1L) + DimWid, (Y1L) + (INGW(SS) * (INSW(SS) - H1)) + G1 - (0.1 * Y1L), (X1L) + DimWid, (Y1L) + (INGW(SS) * (INSW(SS) - H1)) - (0.75 * Y1L), VB6.RGB(255, 0, 0), , 0)
                        Pic.Line((X1L) - (0.2 * X1L), (Y1L) + (INGW(SS) * (INSW(SS) - H1)) - (0.5 * Y1L), (X1L) + DimWid + (0.2 * X1L), (Y1L) + (INGW(SS) * (INSW(SS) - H1)) - (0.5 * Y1L), VB6.RGB(255, 0, 0), , 0)
                    Else
                        Pic.Line((X1L) - (0.2 * X1L), (Y1L) + (INGW(SS) * (INSW(SS) - H1)) - (0.5 * Y1L), (X1L) + (INGW(SS)) + (0.2 * X1L), (Y1L) + (INGW(SS) * (INSW(SS) - H1)) - (0.5 * Y1L), VB6.RGB(255, 0, 0), , 0)
                    End If

                    Pic.FillColor = VB6.RGB(255, 0, 0)
                    Pic.FillStyle = 0
                    Pic.Circle(X1L, Y1L + (INGW(SS) * (INSW(SS) - H1)) - (0.5 * Y1L), YPos, VB6.RGB(255, 0, 0))
                    Pic.Circle(X1L + INGW(SS), Y1L + (INGW(SS) * (INSW(SS) - H1)) - (0.5 * Y1L), YPos, VB6.RGB(255, 0, 0))

                    If (CurrentCalc) And (DimWid >= INGW(SS)) Then
                        Pic.Circle(X1L + DimWid, Y1L + (INGW(SS) * (INSW(SS) - H1)) - (0.5 * Y1L), YPos, VB6.RGB(255, 0, 0))
                    End If

                    ' INGW
                    TextX = X1L + (0.5 * INGW(SS))
                    ' The gutter width is printed centred over its span: INGW 2 prints "2.0" at
                    ' X1L + 1.
                    Me.Text = INGW(SS).ToString("0.0#")
                    Pic.CurrentX = TextX - (Pic.TextWidth(Me.Text) * 0.5)
                    Pic.CurrentY = Y1L + (INGW(SS) * (INSW(SS) - H1)) - (0.5 * Y1L) - (1.1 * Pic.TextHeight(Me.Text))
                    Pic.Print(Me.Text)
                End If
                ' The width beyond the gutter, DimWid - INGW, is printed midway across it: DimWid
                ' 6 and INGW 2 print "4.0" at X1L + 4.
                If (CurrentCalc) And (DimWid >= INGW(SS)) Then
                    TextX = X1L + DimWid - (0.5 * (DimWid - INGW(SS)))
                    Me.Text = (DimWid - INGW(SS)).ToString("0.0#")
                    Pic.CurrentX = TextX - (Pic.TextWidth(Me.Text) * 0.5)
                    Pic.CurrentY = Y1L + (INGW(SS) * (INSW(SS) - H1)) - (0.5 * Y1L) - (1.1 * Pic.TextHeight(Me.Text))
                    Pic.Print(Me.Text)
                End If
                ' Without CurrentCalc, the Sw label goes at TextX, which holds the gutter-width
                ' text position when INGW is positive.
                If Not (CurrentCalc) Then
                    Me.Text = My.Resources.StormApp_Sw
                    Pic.CurrentX = TextX - (Pic.TextWidth(Me.Text) * 0.5)
                    Pic.CurrentY = Y1L + (INGW(SS) * (INSW(SS) - H1)) - (0.5 * Y1L)
                    Pic.Print(Me.Text)
                End If

                ' With CurrentCalc, a vertical depth dimension is drawn left of the curb at
                ' 0.7*X1L, from the depressed flowline up G1, with ticks from 0.9*X1L to 0.6*X1L.
                ' X1L 3 puts the line at 2.1 and the ticks from 2.7 to 1.8. G1 is printed
                ' right-aligned to 0.6*X1L at mid-depth.
                If CurrentCalc Then
                    ' INLTH1
                    Pic.Line(X1L - (0.1 * X1L), Y1L + (INGW(SS) * (INSW(SS) - H1)), X1L - (0.4 * X1L), Y1L + (INGW(SS) * (INSW(SS) - H1)), VB6.RGB(255, 0, 0), , 0)
                    ' Depth
                    Pic.Line(X1L - (0.1 * X1L), Y1L + (INGW(SS) * (INSW(SS) - H1)) + G1, X1L - (0.4 * X1L), Y1L + (INGW(SS) * (INSW(SS) - H1)) + G1, VB6.RGB(255, 0, 0), , 0)
                    ' Depth Line itself
                    Pic.Line(X1L - (0.3 * X1L), Y1L + (INGW(SS) * (INSW(SS) - H1)) - (0.2 * Y1L), X1L - (0.3 * X1L), Y1L + (INGW(SS) * (INSW(SS) - H1)) + (0.2 * Y1L) + G1, VB6.RGB(255, 0, 0), , 0)

                    Pic.Circle(X1L - (0.3 * X1L), Y1L + (INGW(SS) * (INSW(SS) - H1)) + G1, YPos, VB6.RGB(255, 0, 0))
                    Pic.Circle(X1L - (0.3 * X1L), Y1L + (INGW(SS) * (INSW(SS) - H1)), YPos, VB6.RGB(255, 0, 0))
                    Pic.FillColor = VB6.RGB(0, 0, 0)

                    ' Depth Text
                    TextX = X1L - (0.4 * X1L)
                    Me.Text = G1.ToString("0.0#")
                    Pic.CurrentX = TextX - (Pic.TextWidth(Me.Text))
                    Pic.CurrentY = Y1L + (INGW(SS) * (INSW(SS) - H1)) + (0.5 * G1) - (0.5 * Pic.TextHeight(Me.Text))
                    Pic.Print(Me.Text)
                ElseIf INLTYPE(SS) <> 2 And INLTYPE(SS) <> 4 Then
                    ' INLTH1
                    Pic.Line(X1L - (0.1 * X1L), Y1L + (INGW(SS) * (INSW(SS) - H1)), X1L - (0.4 * X1L), Y1L + (INGW(SS) * (INSW(SS) - H1)), VB6.RGB(255, 0, 0), , 0)
                    ' Depth
                    Pic.Line(X1L - (0.1 * X1L), Y1L + InletHeight - TopInletWidth, X1L - (0.4 * X1L), Y1L + InletHeight - TopInletWidth, VB6.RGB(255, 0, 0), , 0)
                    ' Depth Line itself
                    Pic.Line(X1L - (0.3 * X1L), Y1L + (INGW(SS) * (INSW(SS) - H1)) - (0.2 * Y1L), X1L - (0.3 * X1L), Y1L + InletHeight - TopInletWidth + (0.2 * Y1L), VB6.RGB(255, 0, 0), , 0)
                    Pic.Circle(X1L - (0.3 * X1L), Y1L + InletHeight - TopInletWidth, YPos, VB6.RGB(255, 0, 0))
                    Pic.Circle(X1L - (0.3 * X1L), Y1L + (INGW(SS) * (INSW(SS) - H1)), YPos, VB6.RGB(255, 0, 0))
                    Pic.FillColor = VB6.RGB(0, 0, 0)
                    ' Depth Text
                    TextX = X1L - (0.4 * X1L)
                    ' Without CurrentCalc, opening types get the same dimension spanning the
                    ' opening height, labelled B + INTH/InchPerFt: B 0, INTH 6 and InchPerFt 12
                    ' print "0.5".
                    Me.Text = ((B + (INTH(SS) / InchPerFt)).ToString("0.0#"))
                    Pic.CurrentX = TextX - (Pic.TextWidth(Me.Text))
                    Pic.CurrentY = Y1L + (0.5 * (InletHeight - TopInletWidth))
                    Pic.Print(Me.Text)
                End If
                'TXTSX --ADJUST TRANSVERSE SLOPE
                If ThreeDBox.Checked Then
                    ' In the flat view the Sx label sits halfway along the sloped pavement, a
                    ' quarter of a text height above it.
                    Me.Text = My.Resources.StormApp_Sx
                    Pic.CurrentX = X1L + INGW(SS) + (ScaleXX * XRed * 0.5) - (0.5 * 0)
                    Pic.CurrentY = Y1L + (INGW(SS) * INSW(SS)) + (ScaleXX * XRed * INSX(SS) * 0.5) + (0.25 * Pic.TextHeight(Me.Text))
                    Pic.Print(Me.Text)
                End If

            ' Grate dimensions run along a row with dots at 0.04*ScaleYY, at the gutter edges
            ' always and at the spread edges with CurrentCalc. Each half-spread label shows
            ' (SpreadWidth - GutterWidth)/2 and is placed half of G1/INSX outside the gutter edge.
            ' SpreadWidth 9 with gutter 1 prints "4.00".
            Case 7, 8
                Pic.FillColor = VB6.RGB(255, 0, 0)
                Pic.FillStyle = 0
                If CurrentCalc Then
                    ' The dimension line starts 0.55*SpreadWidth left of centre and runs
                    ' 1.1*SpreadWidth, overshooting each spread edge by 5%.
                    Pic.PSet((0.5 * ScaleXX) - (0.55 * SpreadWidth), 0.04 * ScaleYY)
                    Pic.Line(True, 0, 0, True, SpreadWidth * 1.1, 0, VB6.RGB(255, 0, 0), , 0)
                    Pic.Line((0.5 * ScaleXX) - (0.5 * SpreadWidth), 0, (0.5 * ScaleXX) - (0.5 * SpreadWidth), Y1L + (0.8 * G1), VB6.RGB(255, 0, 0), , 0)
                    Pic.Circle((0.5 * ScaleXX) - (0.5 * SpreadWidth), 0.04 * ScaleYY, YPos, VB6.RGB(255, 0, 0))
                    TextX = (0.5 * ScaleXX) - (0.5 * GutterWidth) - (0.5 * G1 / INSX(SS))
                    Me.Text = ((SpreadWidth * 0.5) - (0.5 * GutterWidth)).ToString("0.00")
                    Pic.CurrentX = TextX - (0.5 * Pic.TextWidth(Me.Text))
                    Pic.CurrentY = 0 - (0.5 * Pic.TextHeight(Me.Text))
                    Pic.Print(Me.Text)
                End If
                Pic.Line((0.5 * ScaleXX) - (0.5 * GutterWidth), 0, (0.5 * ScaleXX) - (0.5 * GutterWidth), 0.9 * Y1L, VB6.RGB(255, 0, 0), , 0)
                Pic.Circle((0.5 * ScaleXX) - (0.5 * GutterWidth), 0.04 * ScaleYY, YPos, VB6.RGB(255, 0, 0))
                TextX = 0.5 * ScaleXX
                Me.Text = GutterWidth.ToString("0.00")
                Pic.CurrentX = TextX - (0.5 * Pic.TextWidth(Me.Text))
                Pic.CurrentY = 0 - (0.5 * Pic.TextHeight(Me.Text))
                Pic.Print(Me.Text)
                Pic.Line((0.5 * ScaleXX) + (0.5 * GutterWidth), 0, (0.5 * ScaleXX) + (0.5 * GutterWidth), 0.9 * Y1L, VB6.RGB(255, 0, 0), , 0)
                Pic.Circle((0.5 * ScaleXX) + (0.5 * GutterWidth), 0.04 * ScaleYY, YPos, VB6.RGB(255, 0, 0))
                ' Without CurrentCalc the dimension line spans the gutter instead, again
                ' overshooting each edge by 5%.
                If Not CurrentCalc Then
                    Pic.PSet((0.5 * ScaleXX) - (0.55 * GutterWidth), 0.04 * ScaleYY)
                    Pic.Line(True, 0, 0, True, GutterWidth * 1.1, 0, VB6.RGB(255, 0, 0), , 0)
                End If
                If CurrentCalc Then
                    Pic.Line((0.5 * ScaleXX) + (0.5 * SpreadWidth), 0, (0.5 * ScaleXX) + (0.5 * SpreadWidth), Y1L + (0.8 * G1), VB6.RGB(255, 0, 0), , 0)
                    Pic.Circle((0.5 * ScaleXX) + (0.5 * SpreadWidth), 0.04 * ScaleYY, YPos, VB6.RGB(255, 0, 0))
                    TextX = (0.5 * ScaleXX) + (0.5 * GutterWidth) + (0.5 * G1 / INSX(SS))
                    Me.Text = ((SpreadWidth * 0.5) - (0.5 * GutterWidth)).ToString("0.00")
                    Pic.CurrentX = TextX - (0.5 * Pic.TextWidth(Me.Text))
                    Pic.CurrentY = 0 - (0.5 * Pic.TextHeight(Me.Text))
                    Pic.Print(Me.Text)
                End If
                ' With CurrentCalc, depth G1 is dimensioned 0.6*SpreadWidth left of the grate
                ' edge, with its text right-aligned slightly further out at 0.64*SpreadWidth.
                If CurrentCalc Then
                    Pic.FillColor = VB6.RGB(255, 0, 0)
                    Pic.FillStyle = 0
                    Pic.Line(X1L + X1L - (0.75 * GutterWidth), Y1L, (0.5 * ScaleXX) - (0.5 * GutterWidth) - (0.6 * SpreadWidth) - (0.025 * ScaleXX), Y1L, VB6.RGB(255, 0, 0), , 0)
                    Pic.Line((0.5 * ScaleXX) - (0.6 * SpreadWidth), Y1L + G1, (0.5 * ScaleXX) - (0.5 * GutterWidth) - (0.6 * SpreadWidth) - (0.025 * ScaleXX), Y1L + G1, VB6.RGB(255, 0, 0), , 0)
                    Pic.Line((0.5 * ScaleXX) - (0.5 * GutterWidth) - (0.6 * SpreadWidth), Y1L - (0.2 * Y1L), (0.5 * ScaleXX) - (0.5 * GutterWidth) - (0.6 * SpreadWidth), Y1L + (0.2 * Y1L) + G1, VB6.RGB(255, 0, 0), , 0)
                    Pic.Circle((0.5 * ScaleXX) - (0.5 * GutterWidth) - (0.6 * SpreadWidth), Y1L + G1, YPos, VB6.RGB(255, 0, 0))
                    Pic.Circle((0.5 * ScaleXX) - (0.5 * GutterWidth) - (0.6 * SpreadWidth), Y1L, YPos, VB6.RGB(255, 0, 0))
                    Pic.FillColor = VB6.RGB(0, 0, 0)
                    TextX = (0.5 * ScaleXX) - (0.5 * GutterWidth) - (0.64 * SpreadWidth)
                    Me.Text = G1.ToString("0.0#")
                    Pic.CurrentX = TextX - Pic.TextWidth(Me.Text)
                    Pic.CurrentY = Y1L + (0.5 * G1) - (0.5 * Pic.TextHeight(Me.Text))
                    Pic.Print(Me.Text)
                End If

        End Select

        ' Error skipping ends before the closing steps: InletTitle, DISPLAYInl for SS, the cursor
        ' restore and EndDraw.
        On Error GoTo 0
        InletTitle()
        DISPLAYInl(SS)
        Me.Cursor = Cursors.Arrow
        Pic.EndDraw()

    End Sub

#End Region


End Class
