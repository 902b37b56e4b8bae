' Draws a scaled elevation chart for one entry, SS, on the Pic surface and returns with the form's
' plot showing it. It first sizes the vertical range from the entry's own and neighbouring
' elevations and picks a horizontal tick spacing from RLC(SS). It then sets Pic's user coordinates
' and draws the grid, the pipe between two structure outlines, and short stubs of the downstream
' entry DNSLN(SS) and of the next entry in LINUM when that one drains into SS. Extra grade lines
' are drawn only when CurrentCalc and EGLBox are set. All drawing uses form-level state (SS, SCX,
' YSCALE, MHCenter and so on), so the order of the steps matters: later steps read values computed
' earlier.
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports Storm.My.Resources
Imports TYPEMAPS = Storm.EnumTypeMapInstances
Partial Friend Class PLOTLINE
	Inherits System.Windows.Forms.Form
	
	
	''' <summary>
	''' Every coordinate below is in the user scale set later by Pic.Scale, with Y growing upward; H
	''' and K serve as a moving pen position for the PSet and Line(x, y, -1) chains, where each Line
	''' continues from the previous point.
	''' </summary>
	Private Sub Plot13D()
		
		Dim IUP As Short
		Dim Ia, S, I As Short
		Dim GEFLG As Boolean
		Dim I1 As String
		Dim SngValue As Single
		Dim TempSng1 As Single
		
		Pic.CreateHydroGraphics()
		
		Pic.Cls()
		
		PRINTBUT.Enabled = True
		
		' A nonzero PlotLineNo overrides the current SS, and SS never stays 0, so every array
		' index below starts from at least 1.
		If PlotLineNo <> 0 Then SS = PlotLineNo
		
		If SS = 0 Then SS = 1
		
		' From here, any runtime error jumps to L20 and shows a message instead of leaving a
		' half-drawn plot without warning.
		On Error GoTo L20
		
		' GEFLG ends up True only when both GE(SS) and GED(SS) are nonzero; otherwise the missing
		' end falls back to MCV + PRISE + invert, e.g. INVU 95, PRISE 2, MCV 3 gives GEUP 100.
		GEDN = GED(SS)
		GEUP = GE(SS)
		
		GEFLG = True
		If GE(SS) = 0 Then
			GEUP = MCV + PRISE(SS) + INVU(SS)
			GEFLG = False
		End If
		If GED(SS) = 0 Then
			GEDN = MCV + PRISE(SS) + INVD(SS)
			GEFLG = False
		End If
		
		' The sentinels assume elevations between -10000 and 10000; the maximum covers the GE
		' values, the pipe tops and both HG values of SS.
		YMAXV = -10000!
		YMINV = 10000.0#
		If GEUP > YMAXV Then YMAXV = GEUP
		If GEDN > YMAXV Then YMAXV = GEDN
		If INVD(SS) + PRISE(SS) > YMAXV Then YMAXV = INVD(SS) + PRISE(SS)
		If INVU(SS) + PRISE(SS) > YMAXV Then YMAXV = INVU(SS) + PRISE(SS)
		If HGDN(SS) > YMAXV Then YMAXV = HGDN(SS)
		If HGUP(SS) > YMAXV Then YMAXV = HGUP(SS)
		
		' The top is rounded to a whole unit: in feet 104.3 becomes Fix(105.3) = 105, while the
		' metric branch only truncates.
		If GoMetric Then
			YMAXV = Fix(YMAXV)
			LText = StormApp_m
		Else
			YMAXV = Fix(YMAXV + 1)
			LText = StormApp_Lf
		End If
		
		' The lower bound subtracts MCV from both GE values so that the dashed offset line drawn
		' later still fits inside the chart.
		If GEUP - MCV < YMINV Then YMINV = GEUP - MCV
		If GEDN - MCV < YMINV Then YMINV = GEDN - MCV
		If INVD(SS) < YMINV Then YMINV = INVD(SS)
		If INVU(SS) < YMINV Then YMINV = INVU(SS)
		
		' The inverts of both neighbours are included so that their stubs are not clipped: the
		' downstream entry's upstream invert and the downstream invert of the next LINUM entry
		' when it drains into SS.
		If INVU(DNSLN(SS)) < YMINV And DNSLN(SS) > 0 Then YMINV = INVU(DNSLN(SS))
		I = 0
		If LineIndex < LOP Then
			If DNSLN(LINUM(LineIndex + 1)) = SS Then I = LINUM(LineIndex + 1)
		End If
		If I > 0 And INVD(I) < YMINV Then YMINV = INVD(I)
		
		' The bottom is pushed down by 0.5 (metric) or 1 (feet) before truncation, e.g. 92.4 ft
		' becomes Fix(91.4) = 91.
		If GoMetric Then
			YMINV = CSng(Fix(YMINV - 0.5))
		Else
			YMINV = Fix(YMINV - 1.0!)
			
		End If
		
		DATUM = YMINV
		HT = YMAXV
		
		' The horizontal extent starts at the length of SS and is at least 10 metric or 20 feet,
		' so short pipes still get a readable axis.
		XMAXV = RLC(SS)
		
		If GoMetric = True Then
			If XMAXV < 10 Then XMAXV = 10!
		Else
			If XMAXV < 20 Then XMAXV = 20!
		End If
		
		Pic.FontSize = 8.0#
		Pic.DrawWidth = 2
		Pic.DrawStyle = 0
		Pic.FillStyle = 0
		Pic.FillColor = VB.RGB(0, 0, 255)
		PADX = XMAXV - XMINV
		
		Pic.DrawStyle = 0
		Pic.DrawWidth = 1
		
		' Tick spacing grows with length; a boundary value such as 100 matches the first Case
		' listed (1 To 100), so SCX is 5 in both unit systems.
		If Not GoMetric Then
			Select Case XMAXV
				Case 1 To 100
					SCX = 5.0#
				Case 100.0# To 200
					SCX = 10.0#
				Case 200.0# To 400
					SCX = 20.0#
				Case 400.0# To 800
					SCX = 50.0#
				Case Is > 800
					SCX = 100.0#
				Case Else
					SCX = 5.0#
			End Select
		ElseIf GoMetric = True Then 
			Select Case XMAXV
				Case 1 To 50
					SCX = 2.0#
				Case 50 To 100
					SCX = 5.0#
				Case 100.0# To 200
					SCX = 10.0#
				Case 200.0# To 800
					SCX = 50.0#
				Case Is > 800
					SCX = 100.0#
				Case Else
					SCX = 5.0#
			End Select
		End If
		
		YScaleTicks = 5.0#
		
		' Two extra ticks are added because the downstream structure is centred at x = SCX and the
		' pipe continues RLC(SS) beyond it.
		XMAXV = XMAXV + 2 * SCX
		
		' In feet, the axis starts 20% of the range below DATUM, e.g. DATUM 90 and HT 105 give
		' Int(87) = 87; if that value is not below DATUM, it is lowered by one more unit.
		If GoMetric Then
			StartY = Fix(DATUM)
		Else
			StartY = Int(DATUM - 0.2 * (HT - DATUM))
			If StartY >= DATUM Then StartY = StartY - 1
		End If
		' This is a ceiling division into five major intervals: HT - StartY = 16 gives Fix(3.2) =
		' 3, and 3 * 5 < 16 raises YSCALE to 4, so the grid reaches StartY + 20.
		YSCALE = Fix((HT - StartY) / YScaleTicks)
		If (YSCALE * YScaleTicks) < (HT - StartY) Then YSCALE = YSCALE + 1
		
		' LIMIT is the number of X ticks, rounded up, and XMAXV snaps to the last tick: 155 ft
		' plus 20 gives 175, Int(17.5) = 17, 170 < 175, so LIMIT becomes 18 and XMAXV 180.
		LIMIT = Int(XMAXV / SCX)
		If (LIMIT * SCX) < XMAXV Then
			LIMIT = LIMIT + 1
			If (LIMIT * SCX) >= XMAXV Then XMAXV = LIMIT * SCX
		End If
		
		PADX = XMAXV - XMINV
		' This simplifies to StartY minus 0.2 times the grid height (YSCALE * 5) and leaves room
		' under the grid for the X labels.
		Bottom_Renamed = StartY - (0.1 * ((StartY + 2 * (YSCALE * YScaleTicks)) - StartY))
		
		AspectRatio = 0.3!
		' The window is recomputed only when not zoomed, with 14% side margins for the Y labels
		' and 20% headroom above the grid; when zoomed, the earlier SX1..SY2 are kept.
		If ZoomOn = False And ImZoomed <> True Then
			SX1 = XMINV - 0.14 * PADX
			SY1 = StartY + 1.2 * (YSCALE * YScaleTicks)
			SX2 = XMAXV + 0.14 * PADX
			SY2 = Bottom_Renamed
			SetScroll()
		End If
		
		' The default scale is restored before the picture and the scrollbars are resized, then
		' the user window is applied, so the resize uses the control's own units.
		Pic.Scale()
		Pic.Height = Grid.Top - Pic.Top - HScroll1.Height * 0.5
		
		HScroll1.Top = Pic.Height - HScroll1.Height
		HScroll1.Left = 0
		HScroll1.Width = Pic.Width - VScroll1.Width
		' The scrollbars and the corner panel show only when ImZoomed.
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
		
		' Minor subdivisions per major interval: YSCALE 3 gives 6, YSCALE 8 gives 16 halved to 8,
		' and YSCALE 12 gives 24, then 12, then capped to 5.
		TempSng1 = YSCALE * 2.0#
		If TempSng1 > 10 Then TempSng1 = TempSng1 / 2.0#
		If TempSng1 >= 10 Then TempSng1 = 5.0!
		' IncV steps from S toward S + 1 by 1/TempSng1, so the last light line of each interval
		' falls on the next major line.
		For S = 0 To YScaleTicks - 1
			IncV = S
			For Ia = 1 To TempSng1
				IncV = IncV + 1.0# / TempSng1
				Pic.Line(XMINV, StartY + (IncV * YSCALE), (LIMIT * SCX), StartY + (IncV * YSCALE), VB.RGB(200, 200, 200), False, False)
			Next Ia
		Next S
		
		Pic.ForeColor = QBColor(0)
		Pic.DrawWidth = 1
		
		' The vertical grid lines sit at multiples of SCX from x = 0, each labelled with its
		' distance and centred just under StartY.
		For S = 0 To LIMIT
			Pic.Line(S * SCX, StartY, S * SCX, StartY + YSCALE * YScaleTicks, VB.RGB(0, 0, 0), False, False)
			Pic.CurrentX = S * SCX
			I1 = Str(S * SCX)
			Pic.CurrentY = StartY - 0.5 * Abs(Pic.TextHeight(I1))
			Pic.CurrentX = Pic.CurrentX - 0.5 * Pic.TextWidth(I1)
			Pic.Print(I1)
		Next S
		
		' The axis captions sit at 5.75 * YSCALE above StartY, which is 1.15 grid heights, just
		' under the window top at 1.2.
		I1 = String.Format(StormApp_Elev__0_, TYPEMAPS.unitTypeMap.lookUpDisplayString(UnitFeet))
		Pic.CurrentY = StartY + YSCALE * 5.75
		Pic.CurrentX = Pic.CurrentX - 0.012 * Pic.ScaleWidth - 1.25 * Abs(Pic.TextWidth(I1))
		Pic.Print(I1)
		
		I1 = String.Format(StormApp_Line__0_, SS.ToString("0"))
		If LID(SS) <> String.Empty Then I1 = I1 & StormApp_BlankLinkBlank & LID(SS)
		Pic.FontBold = True
		Pic.FontSize = 10.0#
		Pic.CurrentY = StartY + YSCALE * 5.75
		Pic.CurrentX = XMINV + (LIMIT * SCX - XMINV) * 0.5 - 0.5 * Abs(Pic.TextWidth(I1))
		Pic.Print(I1)
		Pic.FontSize = 8.0#
		Pic.FontBold = False
		
		' Six major horizontal lines (S = 0..5) extend slightly past both sides; their values are
		' cut to two decimals with Fix and printed on both the left and the right.
		For S = 0 To YScaleTicks
			Pic.Line(XMINV - 0.012 * Pic.ScaleWidth, StartY + S * YSCALE, (LIMIT * SCX) + 0.012 * Pic.ScaleWidth, StartY + S * YSCALE, VB.RGB(0, 0, 0), False, False)
			SngValue = StartY + S * YSCALE
			SngValue = Fix(SngValue * 100) / 100
			I1 = SngValue.ToString(UnitFormat)
			Pic.CurrentY = StartY + S * YSCALE + 0.5 * Abs(Pic.TextHeight(I1))
			Pic.CurrentX = XMINV - 0.012 * Pic.ScaleWidth - 1.25 * Pic.TextWidth(I1)
			Pic.Print(I1)
			Pic.CurrentY = StartY + S * YSCALE + 0.5 * Abs(Pic.TextHeight(I1))
			Pic.CurrentX = (LIMIT * SCX) + 0.012 * Pic.ScaleWidth + Pic.TextWidth("A")
			Pic.Print(I1)
		Next S
		
		I1 = String.Format(StormApp_Reach__0_, TYPEMAPS.unitTypeMap.lookUpDisplayString(UnitFeet))
		Pic.CurrentX = (LIMIT * SCX) - 0.5 * Abs(Pic.TextWidth(I1))
		Pic.CurrentY = StartY - 0.5 * YSCALE
		Pic.Print(I1)
		IUP = 0
		' The downstream structure is centred at x = SCX with half of StrLen as its half-width,
		' except that INLTYPE 5 or 6 has zero width and no downstream entry (DNSLN 0) places it at
		' x = 0 with zero width.
		Select Case INLTYPE(DNSLN(SS))
			Case 5
				MHCenterD = SCX
				MHRadD = 0.0#
			Case 6
				MHCenterD = SCX
				MHRadD = 0.0#
			Case Else
				MHCenterD = SCX
				MHRadD = StrLen(DNSLN(SS)) * 0.5
				If DNSLN(SS) = 0 Then
					MHCenterD = 0
					MHRadD = 0
				End If
		End Select
		
		' The upstream structure is centred RLC(SS) to the right of the downstream one; only types
		' other than 5 and 6 get a half-width.
		Select Case INLTYPE(SS)
			Case 5
				MHCenter = MHCenterD + RLC(SS)
				MHRad = 0.0#
			Case 6
				MHCenter = MHCenterD + RLC(SS)
				MHRad = 0.0#
			Case Else
				MHRad = StrLen(SS) * 0.5
				MHCenter = MHCenterD + RLC(SS)
		End Select
		
		' The neighbour stubs show at most half a tick of the neighbour's length; with no upstream
		' neighbour, IUP stays 0 and element 0 of RLC is read.
		PipeLenD = RLC(DNSLN(SS))
		If PipeLenD > SCX / 2 Then PipeLenD = SCX / 2
		
		' The pipe is drawn between the two structure walls, so its length is the centre distance
		' less both half-widths.
		PipeLen = RLC(SS) - MHRadD - MHRad
		
		' Only the next LINUM entry is checked as an upstream neighbour; an earlier or later entry
		' that also drains into SS is not drawn.
		If LineIndex < LOP Then
			If DNSLN(LINUM(LineIndex + 1)) = SS Then IUP = LINUM(LineIndex + 1)
		Else
			IUP = 0
		End If
		
		PipeLenU = RLC(IUP)
		If PipeLenU > SCX / 2 Then PipeLenU = SCX / 2
		
		' Everything for the downstream entry is drawn only when DNSLN(SS) is nonzero.
		If DNSLN(SS) > 0 Then
			
			Pic.ForeColor = QBColor(8)
			Pic.DrawWidth = 2
			Pic.DrawStyle = 0
			
			' The downstream structure's floor is the lower of the two inverts that meet there,
			' and its height reaches GEDN but is never less than either PRISE.
			If INVU(DNSLN(SS)) < INVD(SS) Then
				MHBottom = INVU(DNSLN(SS))
			Else
				MHBottom = INVD(SS)
			End If
			MHBaseHt = GEDN - MHBottom
			If MHBaseHt < PRISE(SS) Then MHBaseHt = PRISE(SS)
			If DNSLN(SS) > 0 And MHBaseHt < PRISE(DNSLN(SS)) Then MHBaseHt = PRISE(DNSLN(SS))
			
			If MHRadD <> 0 Then
				
				Pic.FillStyle = 1
				Pic.ForeColor = QBColor(8)
				
				' For a circular downstream structure, an elliptic lower arc and a flatter top
				' ellipse are drawn, and each side wall has a gap where a pipe enters: from invert
				' to invert + PRISE.
				If StrType(DNSLN(SS)) = StructureType.StormApp_Cir Then
					Pic.Circle(MHCenterD, MHBottom, MHRadD, -1, 3.141!, 6.283!, 0.4!)
					Pic.Circle(MHCenterD, MHBottom + MHBaseHt, MHRadD, -1, 0.0#, 0.0#, 0.2!)
					
					Pic.Line(MHCenterD - MHRadD, MHBottom, MHCenterD - MHRadD, INVU(DNSLN(SS)))
					Pic.Line(MHCenterD - MHRadD, INVU(DNSLN(SS)) + PRISE(DNSLN(SS)), MHCenterD - MHRadD, MHBottom + MHBaseHt)
					
					Pic.Line(MHCenterD + MHRadD, MHBottom, MHCenterD + MHRadD, INVD(SS))
					Pic.Line(MHCenterD + MHRadD, INVD(SS) + PRISE(SS), MHCenterD + MHRadD, MHBottom + MHBaseHt)
				Else
					' For any other structure type, a boxed outline from floor to GEDN is drawn,
					' then a cap whose corners are inset by 0.2 * MHRadD.
					H = MHCenterD - MHRadD
					K = MHBottom
					Pic.DrawWidth = 1
					Pic.PSet(H, K)
					Pic.DrawWidth = 2
					Pic.Line(True, 0, 0, False, MHCenterD + MHRadD, GEDN, -1, True, False)
					
					H = MHCenterD - MHRadD
					K = GEDN
					Pic.DrawWidth = 1
					Pic.PSet(H, K)
					Pic.DrawWidth = 2
					H = H + 0.2 * MHRadD
					K = K + 0.2 * MHRadD
					Pic.Line(H, K, -1)
					H = MHCenterD + MHRadD - 0.2 * MHRadD
					Pic.Line(H, K, -1)
					H = MHCenterD + MHRadD
					K = GEDN
					Pic.Line(H, K, -1)
				End If
			End If
			
			Pic.ForeColor = QBColor(8)
			
			R = PRISE(DNSLN(SS)) * 0.5
			' A zero downstream PRISE ends the whole plot here, so the rest of the drawing and
			' DISPLAYLine are skipped.
			If Abs(R) < 1.0E-06 Then Exit Sub
			
			' Pipe ends are drawn as half-ellipses of height 2R and half-width 0.3R (AspectRatio);
			' a positive XC gives the right half and a negated XC the left half.
			If StrType(DNSLN(SS)) = StructureType.StormApp_Cir Then
				H = MHCenterD - MHRadD
				K = INVU(DNSLN(SS)) + R
				If MHRadD = 0 Then
					Pic.DrawWidth = 1
					Pic.DrawStyle = 2
				End If
				Pic.PSet(H, K - R)
				If LTYPE(DNSLN(SS)) <> LineType.StormApp_Box Then
					' The step is 0.2R, so 11 points run from -R to R; the 0.01 tolerance keeps
					' the last point despite rounding, and Abs guards against a tiny negative
					' value before the square root.
					For YC = -R To R + 0.01 Step R * 2 * 0.1
						' (R*a)^2 - YC^2 * (R*a)^2 / R^2 equals (R*a)^2 * (1 - (YC/R)^2), the
						' ellipse x^2/(R*a)^2 + y^2/R^2 = 1 solved for x.
						XC = 1.0# * ((R * AspectRatio) ^ 2) - (YC ^ 2) * ((R * AspectRatio) ^ 2 / (R ^ 2))
						XC = Abs(XC)
						XC = XC ^ 0.5#
						XXC = H + XC
						YYC = YC + K
						Pic.Line(XXC, YYC, -1)
					Next 
				Else
					Pic.Line(H, K + R, -1)
				End If
			End If
			
			Pic.DrawWidth = 2
			Pic.FillStyle = 0
			
			
			Pic.ForeColor = QBColor(8)
			' The stub runs left of the wall and drops by SLINV * PipeLenD at both invert and
			' crown, so it keeps the downstream entry's slope.
			Pic.Line(MHCenterD - MHRadD, INVU(DNSLN(SS)), MHCenterD - MHRadD - PipeLenD, INVU(DNSLN(SS)) - SLINV(DNSLN(SS)) * PipeLenD)
			Pic.Line(MHCenterD - MHRadD, INVU(DNSLN(SS)) + PRISE(DNSLN(SS)), MHCenterD - MHRadD - PipeLenD, INVU(DNSLN(SS)) - SLINV(DNSLN(SS)) * PipeLenD + PRISE(DNSLN(SS)))
			
			H = MHCenterD - MHRadD - PipeLenD
			K = INVU(DNSLN(SS)) + R - SLINV(DNSLN(SS)) * PipeLenD
			Pic.DrawWidth = 1
			Pic.PSet(H, K - R)
			Pic.DrawWidth = 2
			' The open end of the stub gets both halves, a full ellipse, while a box section gets
			' a single vertical edge.
			If LTYPE(DNSLN(SS)) <> LineType.StormApp_Box Then
				For YC = -R To R + 0.01 Step R * 2 * 0.1
					XC = 1.0# * ((R * AspectRatio) ^ 2) - (YC ^ 2) * ((R * AspectRatio) ^ 2 / (R ^ 2))
					XC = Abs(XC)
					XC = XC ^ 0.5#
					XXC = H + XC
					YYC = YC + K
					Pic.Line(XXC, YYC, -1)
				Next 
				For YC = R To -R - 0.01 Step -R * 2 * 0.1
					XC = 1.0# * ((R * AspectRatio) ^ 2) - (YC ^ 2) * ((R * AspectRatio) ^ 2 / (R ^ 2))
					XC = Abs(XC)
					XC = (XC ^ 0.5#) * -1
					XXC = H + XC
					YYC = YC + K
					Pic.Line(XXC, YYC, -1)
				Next 
			Else
				Pic.Line(H, K + R, -1)
			End If
			
			
			If GEFLG Then
				Pic.ForeColor = QBColor(2)
				Pic.DrawWidth = 2
				Pic.DrawStyle = 0
				
				H = MHCenterD - MHRadD - PipeLenD
				' The line is interpolated linearly along the neighbour: GE 100, GED 98, RLC 50
				' and PipeLenD 5 give 100 - 0.04 * 5 = 99.8 at the stub end.
				K = GE(DNSLN(SS)) - ((GE(DNSLN(SS)) - GED(DNSLN(SS))) / RLC(DNSLN(SS)) * PipeLenD)
				Pic.Line(H, K, H + PipeLenD, GE(DNSLN(SS)), -1, False, False)
			End If
			
			' The HG chain runs from the interpolated stub value to HGUP at the wall, across half
			' the structure at HGJ, along the rest at that level, then to HGDN of SS at the far
			' wall.
			If CurrentCalc Then
				Pic.ForeColor = QBColor(12)
				Pic.DrawWidth = 2
				Pic.DrawStyle = 0
				
				H = MHCenterD - MHRadD - PipeLenD
				K = HGUP(DNSLN(SS)) - ((HGUP(DNSLN(SS)) - HGDN(DNSLN(SS))) / RLC(DNSLN(SS)) * PipeLenD)
				Pic.DrawWidth = 1
				Pic.PSet(H, K)
				
				H = H + PipeLenD
				K = HGUP(DNSLN(SS))
				Pic.DrawWidth = 2
				Pic.Line(H, K, -1)
				
				H = H + MHRadD * 0.5
				K = HGJ(DNSLN(SS))
				Pic.Line(H, K, -1)
				
				H = H + MHRadD
				Pic.Line(H, K, -1)
				
				H = MHCenterD + MHRadD
				K = HGDN(SS)
				Pic.Line(H, K, -1)
				
				' The optional EG chain follows the same path, dotted, using EGU, EGJ and EGD.
				If EGLBox.Checked Then
					
					Pic.ForeColor = QBColor(0)
					Pic.DrawWidth = 1
					Pic.DrawStyle = 1
					
					H = MHCenterD - MHRadD - PipeLenD
					K = EGU(DNSLN(SS)) - ((EGU(DNSLN(SS)) - EGD(DNSLN(SS))) / RLC(DNSLN(SS)) * PipeLenD)
					Pic.PSet(H, K)
					
					H = H + PipeLenD
					K = EGU(DNSLN(SS))
					Pic.Line(H, K, -1)
					
					H = H + MHRadD * 0.5
					K = EGJ(DNSLN(SS))
					Pic.Line(H, K, -1)
					
					H = H + MHRadD
					Pic.Line(H, K, -1)
					
					H = MHCenterD + MHRadD
					K = EGD(SS)
					Pic.Line(H, K, -1)
					
					Pic.DrawStyle = 0
				End If
			End If
			
			' The structure is labelled with INLID, or the result of GetInletType when INLID is
			' empty, at the end of a leader that rises from just above GEDN and bends right by
			' 0.35 * SCX.
			I1 = INLID(DNSLN(SS))
			If I1 = String.Empty Then I1 = GetInletType(DNSLN(SS))
			
			Pic.ForeColor = QBColor(8)
			Pic.DrawWidth = 1
			Pic.DrawStyle = 0
			
			H = MHCenterD
			K = GEDN + 0.21 * YSCALE
			Pic.Line(H, K, H, K + 0.61 * YSCALE, -1, False, False)
			Pic.Line(H + 0.35 * SCX, K + 0.61 * YSCALE, -1)
			
			Pic.CurrentY = K + 0.61 * YSCALE + 0.5 * Abs(Pic.TextHeight(I1))
			Pic.Print(" " & I1)
			
			I1 = String.Format(StormApp_Line__0_, DNSLN(SS).ToString("0"))
			
			
			Pic.ForeColor = QBColor(8)
			Pic.DrawWidth = 1
			Pic.DrawStyle = 0
			
			' The neighbour's "Line n" label hangs below the open end of its stub.
			H = MHCenterD - MHRadD - PipeLenD
			K = INVU(DNSLN(SS)) - 0.1 * YSCALE
			Pic.Line(H, K, H, K - 0.41 * YSCALE, -1, False, False)
			Pic.Line(H + 0.35 * SCX, K - 0.41 * YSCALE, -1)
			
			Pic.CurrentY = K - 0.41 * YSCALE + 0.5 * Abs(Pic.TextHeight(I1))
			Pic.Print(" " & I1)
		End If
		
		Pic.DrawStyle = 0
		Pic.ForeColor = VB.RGB(49, 106, 197)
		Pic.DrawWidth = 2
		' A zero PRISE for SS also ends the plot early.
		R = PRISE(SS) * 0.5
		If Abs(R) < 1.0E-06 Then Exit Sub
		
		' The downstream end cap of SS is drawn only when the downstream structure is circular or
		' absent; with no downstream entry, both halves are drawn and the end shows as a full
		' ellipse.
		If StrType(DNSLN(SS)) = StructureType.StormApp_Cir Or DNSLN(SS) = 0 Then
			
			H = MHCenterD + MHRadD
			K = INVD(SS) + R
			Pic.DrawWidth = 1
			Pic.PSet(H, K - R)
			Pic.DrawWidth = 2
			If LTYPE(SS) <> LineType.StormApp_Box Then
				For YC = -R To R + 0.01 Step R * 2 * 0.1
					XC = 1.0# * ((R * AspectRatio) ^ 2) - (YC ^ 2) * ((R * AspectRatio) ^ 2 / (R ^ 2))
					XC = Abs(XC)
					XC = (XC ^ 0.5#) * -1
					XXC = H + XC
					YYC = YC + K
					Pic.Line(XXC, YYC, -1)
				Next 
				If DNSLN(SS) = 0 Then
					Pic.DrawWidth = 1
					Pic.PSet(H, K - R)
					Pic.DrawWidth = 2
					For YC = -R To R + 0.01 Step R * 2 * 0.1
						XC = 1.0# * ((R * AspectRatio) ^ 2) - (YC ^ 2) * ((R * AspectRatio) ^ 2 / (R ^ 2))
						XC = Abs(XC)
						XC = XC ^ 0.5#
						XXC = H + XC
						YYC = YC + K
						Pic.Line(XXC, YYC, -1)
					Next 
				End If
			Else
				Pic.Line(H, K + R, -1)
			End If
		End If
		
		Pic.DrawWidth = 2
		Pic.FillStyle = 0
		
		' The crown is drawn as invert + PRISE at each end, so the two lines stay parallel
		' whatever the slope.
		Pic.Line(MHCenterD + MHRadD, INVD(SS), MHCenterD + MHRadD + PipeLen, INVU(SS))
		
		Pic.Line(MHCenterD + MHRadD, INVD(SS) + PRISE(SS), MHCenterD + MHRadD + PipeLen, INVU(SS) + PRISE(SS))
		
		If StrType(SS) = StructureType.StormApp_Cir Then
			H = MHCenterD + MHRadD + PipeLen
			K = INVU(SS) + R
			Pic.DrawWidth = 1
			Pic.PSet(H, K - R)
			Pic.DrawWidth = 2
			If LTYPE(SS) <> LineType.StormApp_Box Then
				' The upstream end cap is drawn on circular structures, except for INLTYPE 5.
				If INLTYPE(SS) <> 5 Then
					For YC = -R To R + 0.01 Step R * 2 * 0.1
						XC = 1.0# * ((R * AspectRatio) ^ 2) - (YC ^ 2) * ((R * AspectRatio) ^ 2 / (R ^ 2))
						XC = Abs(XC)
						XC = XC ^ 0.5#
						XXC = H + XC
						YYC = YC + K
						Pic.Line(XXC, YYC, -1)
					Next 
				End If
			Else
				Pic.Line(H, K + R, -1)
			End If
		End If
		
		Pic.DrawStyle = 0
		Pic.DrawWidth = 2
		Pic.FillStyle = 0
		
		
		Select Case INLTYPE(SS)
			' INLTYPE 5 draws a closed outline starting at the upstream wall, 0.5 * SIFeet plus
			' PRISE wide and reaching up to GEUP.
			Case 5
				Pic.Line(MHCenter, INVU(SS), MHCenter, GEUP, -1, False, False)
				Pic.Line(MHCenter + 0.5 * SIFeet, GEUP, -1)
				
				Pic.Line(MHCenter + 0.5 * SIFeet, INVU(SS) + PRISE(SS), -1)
				
				Pic.Line(MHCenter + 0.5 * SIFeet + PRISE(SS), INVU(SS) + 0.5 * SIFeet, -1)
				
				Pic.Line(MHCenter + 0.5 * SIFeet + PRISE(SS), INVU(SS), -1)
				
				Pic.Line(MHCenter, INVU(SS), -1)
			Case 6
				
				' INLTYPE 6 draws only a left half-ellipse (or an edge for a box) at the pipe's
				' upstream end, with no structure body.
				Pic.DrawWidth = 1
				
				H = MHCenterD + MHRadD + PipeLen
				K = INVU(SS) + R
				Pic.PSet(H, K - R)
				Pic.DrawWidth = 2
				
				If LTYPE(SS) <> LineType.StormApp_Box Then
					For YC = -R To R + 0.01 Step R * 2 * 0.1
						XC = 1.0# * ((R * AspectRatio) ^ 2) - (YC ^ 2) * ((R * AspectRatio) ^ 2 / (R ^ 2))
						XC = Abs(XC)
						XC = (XC ^ 0.5#) * -1
						XXC = H + XC
						YYC = YC + K
						Pic.Line(XXC, YYC, -1)
					Next 
					Pic.DrawStyle = 0
				Else
					Pic.Line(H, K + R, -1)
				End If
			' The default structure spans from the lower of INVU(SS) and the upstream neighbour's
			' INVD up to GEUP; circular walls leave gaps at each pipe opening, as downstream.
			Case Else
				
				MHBaseHt = GEUP - INVU(SS)
				If MHBaseHt < PRISE(SS) Then MHBaseHt = PRISE(SS)
				
				If IUP > 0 Then
					If INVU(SS) < INVD(IUP) Then
						MHBaseBt = INVU(SS)
					Else
						MHBaseBt = INVD(IUP)
					End If
				Else
					MHBaseBt = INVU(SS)
				End If
				
				Pic.FillStyle = 1
				If StrType(SS) = StructureType.StormApp_Cir Then
					
					Pic.Circle(MHCenter, MHBaseBt, MHRad, -1, 3.141!, 6.283!, 0.4!)
					Pic.Circle(MHCenter, GEUP, MHRad, -1, 0.0#, 0.0#, 0.2!)
					
					If IUP > 0 Then
						Pic.Line(MHCenter - MHRad, MHBaseBt, MHCenter - MHRad, INVU(SS), -1, False, False)
						Pic.Line(MHCenter - MHRad, INVU(SS) + PRISE(SS), MHCenter - MHRad, GEUP, -1, False, False)
						
						Pic.Line(MHCenter + MHRad, MHBaseBt, MHCenter + MHRad, INVD(IUP), -1, False, False)
						Pic.Line(MHCenter + MHRad, INVD(IUP) + PRISE(IUP), MHCenter + MHRad, GEUP, -1, False, False)
					Else
						Pic.Line(MHCenter - MHRad, INVU(SS) + PRISE(SS), MHCenter - MHRad, INVU(SS) + MHBaseHt, -1, False, False)
						Pic.Line(MHCenter + MHRad, INVU(SS), MHCenter + MHRad, INVU(SS) + MHBaseHt, -1, False, False)
					End If
				Else
					
					' The True argument draws a box from floor to GEUP, followed by the same inset
					' cap as on the downstream box.
					Pic.Line(MHCenter - MHRad, MHBaseBt, MHCenter + MHRad, GEUP, -1, True, False)
					
					H = MHCenter - MHRad
					K = GEUP
					Pic.DrawWidth = 1
					Pic.PSet(H, K)
					Pic.DrawWidth = 2
					H = H + 0.2 * MHRad
					K = K + 0.2 * MHRad
					Pic.Line(H, K, -1)
					H = MHCenter + MHRad - 0.2 * MHRad
					Pic.Line(H, K, -1)
					H = MHCenter + MHRad
					K = GEUP
					Pic.Line(H, K, -1)
				End If
		End Select
		
		Pic.ForeColor = QBColor(0)
		Pic.FontSize = 10.0#
		
		YDN = INVD(SS)
		YUP = INVU(SS) + PRISE(SS)
		XDN = MHCenter + MHRad
		XUP = MHCenter + MHRad + PipeLen
		' Run and rise are converted to pixels so the label angle matches the slope as shown
		' despite unequal X and Y scales; 40 px run and 4 px rise give atan(0.1) = 5.71 degrees,
		' while anything under 5 degrees is drawn level.
		If PipeLen > 0 Then
			Angle = Pic.ScaleX(XUP - XDN, VB6Constants.vbUser, VB6Constants.vbPixels)
			Angle = Abs(Pic.ScaleY(YUP - PRISE(SS) - YDN, VB6Constants.vbUser, VB6Constants.vbPixels)) / Angle
			If YUP - PRISE(SS) - YDN < 0 Then Angle = Angle * -1
			Angle = Atan(Angle)
			Angle = Angle * 57.29578
		Else
			Angle = 0
		End If
		If Abs(Angle) < 5 Then Angle = 0.0#
		
		
		' The size text is the rise in inches for circular sections, otherwise "rise x span" with
		' the type name; more than one barrel appends "(nb)", and the slope is shown as a percent,
		' so SLINV 0.005 gives "0.50%".
		If GoMetric = True Then
			If LTYPE(SS) = LineType.StormApp_Cir Then
				SngValue = PRISE(SS) * InchPerFt
				I1 = SngValue.ToString("0") & TYPEMAPS.unitTypeMap.lookUpDisplayString(UnitIn)
			Else
				SngValue = PRISE(SS) * InchPerFt
				I1 = String.Format(StormApp__0__x__1__2___3_, SngValue.ToString("0"), (PSPAN(SS) * InchPerFt).ToString("0"), TYPEMAPS.unitTypeMap.lookUpDisplayString(UnitIn), EnumToString(GetType(LineType), LTYPE(SS), True))
			End If
		Else
			If LTYPE(SS) = LineType.StormApp_Cir Then
				SngValue = PRISE(SS) * InchPerFt
				I1 = SngValue.ToString("0") & """"
			Else
				I1 = String.Format(StormApp__0____x__1_____2_, (PRISE(SS) * InchPerFt).ToString("0"), (PSPAN(SS) * InchPerFt).ToString("0"), EnumToString(GetType(LineType), LTYPE(SS), True))
			End If
		End If
		If Nb(SS) > 1 Then I1 = I1 & " (" & Nb(SS).ToString("0") & "b)"
		I1 = I1 & " @ " & (SLINV(SS) * 100).ToString("0.00") & "%"
		H = RLC(SS)
		K = Abs(Pic.TextWidth(I1))
		
		' The length prefix is added only when the pipe is more than 1.8 times the text width;
		' otherwise the font drops to 8 and the test repeats with the narrower text.
		If H > K * 1.8 Then
			I1 = RLC(SS).ToString(LineFormat) & LText & StormApp_BlankLinkBlank & I1
			H = Pic.TextWidth(I1)
		Else
			Pic.FontSize = 8.0#
			H = RLC(SS)
			K = Abs(Pic.TextWidth(I1))
			If H > K * 1.8 Then I1 = RLC(SS).ToString(LineFormat) & LText & StormApp_BlankLinkBlank & I1
		End If
		
		
		' The label is centred on the pipe midpoint, halfway between the inverts, and on a slope
		' it is shifted down by half its width times atan(SLINV).
		H = MHCenter - MHRad - (PipeLen * 0.5) - (0.5 * Pic.TextWidth(I1))
		K = INVD(SS) + (0.5 * (INVU(SS) - INVD(SS)))
		K = K - (0.5 * Abs(Pic.TextHeight(I1)))
		
		If Abs(Angle) > 0.0# Then K = K - (0.5 * Pic.TextWidth(I1) * Math.Atan(SLINV(SS)))
		
		ConvertToPixels()
		
		Pic.PrintTextAtAnAngle(CInt(Angle), CInt(H), CInt(K), I1)
		
		Pic.FontSize = 8.0#
		
		I1 = INLID(SS)
		If I1 = String.Empty Then I1 = GetInletType(SS)
		
		Pic.ForeColor = QBColor(0)
		
		Pic.DrawWidth = 1
		Pic.DrawStyle = 0
		
		H = MHCenter
		K = GEUP + 0.21 * YSCALE
		Pic.Line(H, K, H, K + 0.61 * YSCALE, -1, False, False)
		' If the label would pass the last grid line, LIMIT * SCX, the leader bends left and the
		' text is moved back by its own width.
		If (H + 0.35 * SCX + Pic.TextWidth(I1)) >= (LIMIT * SCX) Then
			Pic.Line(H - 0.35 * SCX, K + 0.61 * YSCALE, -1)
			Pic.CurrentX = Pic.CurrentX - 1.0# - Pic.TextWidth(I1)
		Else
			Pic.Line(H + 0.35 * SCX, K + 0.61 * YSCALE, -1)
		End If
		
		
		Pic.CurrentY = K + 0.61 * YSCALE + 0.5 * Abs(Pic.TextHeight(I1))
		Pic.Print(" " & I1)
		
		Pic.ForeColor = QBColor(2)
		Pic.DrawWidth = 2
		Pic.DrawStyle = 0
		' The solid line runs from GEDN to GEUP across the pipe span; when GEFLG is set, a dashed
		' copy is drawn MCV lower, except that its downstream end stays at GEDN when MCVZeroOut is
		' set and there is no downstream entry.
		H = MHCenter - MHRad - PipeLen
		K = GEDN
		Pic.Line(H, K, H + PipeLen, GEUP, -1, False, False)
		If GEFLG Then
			Pic.ForeColor = QBColor(2)
			Pic.DrawWidth = 1
			Pic.DrawStyle = 2
			If MCVZeroOut = True And DNSLN(SS) = 0 Then
				K = GEDN
			Else
				K = GEDN - MCV
			End If
			Pic.Line(H, K, H + PipeLen, GEUP - MCV, -1, False, False)
		End If
		
		If CurrentCalc Then
			
			Pic.ForeColor = QBColor(12)
			Pic.DrawWidth = 2
			Pic.DrawStyle = 0
			
			H = MHCenter - MHRad - PipeLen
			K = HGDN(SS)
			Pic.DrawWidth = 1
			Pic.PSet(H, K)
			
			H = H + PipeLen
			
			' With a jump, the HG line goes from HGDN to HGJ2 at JmpLoc, then to HGJ1 JmpLen
			' further on, then to HGUP; without one it is a straight segment.
			If Jump(SS) Then
				HJ = H - PipeLen + JmpLoc(SS)
				K = HGJ2(SS)
				Pic.DrawWidth = 2
				Pic.Line(HJ, K, -1)
				K = HGJ1(SS)
				HJ = HJ + JmpLen(SS)
				Pic.Line(HJ, K, -1)
				K = HGUP(SS)
				Pic.Line(H, K, -1)
				
			Else
				K = HGUP(SS)
				Pic.DrawWidth = 2
				Pic.Line(H, K, -1)
			End If
			
			' Across the upstream structure the line moves half a width at HGJ and then a full
			' width at the same level, using PRISE as the width for INLTYPE 5.
			If INLTYPE(SS) = 5 Then
				H = H + PRISE(SS) * 0.5
			Else
				H = H + MHRad * 0.5
			End If
			K = HGJ(SS)
			Pic.Line(H, K, -1)
			
			If INLTYPE(SS) = 5 Then
				H = H + PRISE(SS)
			Else
				H = H + MHRad
			End If
			Pic.Line(H, K, -1)
			
			' The EG line mirrors the HG path, adding HVJ2 and HVJ1 at the jump points, and for
			' INLTYPE 6 it stops without the last level segment.
			If EGLBox.Checked Then
				
				Pic.ForeColor = QBColor(0)
				Pic.DrawWidth = 1
				Pic.DrawStyle = 1
				
				H = MHCenter - MHRad - PipeLen
				K = EGD(SS)
				Pic.DrawWidth = 1
				Pic.PSet(H, K)
				
				H = H + PipeLen
				If Jump(SS) Then
					HJ = H - PipeLen + JmpLoc(SS)
					K = HGJ2(SS) + HVJ2(SS)
					Pic.Line(HJ, K, -1)
					K = HGJ1(SS) + HVJ1(SS)
					HJ = HJ + JmpLen(SS)
					Pic.Line(HJ, K, -1)
					K = EGU(SS)
					Pic.Line(H, K, -1)
				Else
					K = EGU(SS)
					Pic.Line(H, K, -1)
				End If
				
				If INLTYPE(SS) = 5 Then
					H = H + PRISE(SS) * 0.5
				Else
					H = H + MHRad * 0.5
				End If
				K = EGJ(SS)
				Pic.Line(H, K, -1)
				
				If INLTYPE(SS) <> 6 Then
					If INLTYPE(SS) = 5 Then
						H = H + PRISE(SS)
					Else
						H = H + MHRad
					End If
					Pic.Line(H, K, -1)
				End If
				
				Pic.DrawStyle = 0
				
			End If
		End If
		
		
		' The upstream neighbour stub is drawn only when the next LINUM entry drains into SS, and
		' a zero PRISE for it ends the plot.
		If LineIndex < LOP Then
			If DNSLN(LINUM(LineIndex + 1)) = SS Then
				IUP = LINUM(LineIndex + 1)
				
				
				Pic.ForeColor = QBColor(8)
				Pic.DrawWidth = 2
				Pic.DrawStyle = 0
				
				Pic.ForeColor = QBColor(8)
				R = PRISE(IUP) * 0.5
				If Abs(R) < 1.0E-06 Then Exit Sub
				
				If StrType(SS) = StructureType.StormApp_Cir Then
					
					H = MHCenter + MHRad
					K = INVD(IUP) + R
					If MHRad = 0 Then
						Pic.DrawWidth = 1
						Pic.DrawStyle = 2
					End If
					
					' The pen starts at the crown and the loop runs from R down to -R, giving the
					' left half of the opening on the upstream wall.
					Pic.PSet(H, K + R)
					
					If LTYPE(IUP) <> LineType.StormApp_Box Then
						For YC = R To -R - 0.01 Step -R * 2 * 0.1
							XC = 1.0# * ((R * AspectRatio) ^ 2) - (YC ^ 2) * ((R * AspectRatio) ^ 2 / (R ^ 2))
							XC = Abs(XC)
							XC = (XC ^ 0.5#) * -1
							XXC = H + XC
							YYC = YC + K
							Pic.Line(XXC, YYC, -1)
						Next 
					Else
						Pic.Line(H, K - R, -1)
					End If
				End If
				
				Pic.DrawWidth = 2
				Pic.FillStyle = 0
				
				
				Pic.ForeColor = QBColor(8)
				' The upstream stub rises by SLINV(IUP) per unit from its downstream invert, the
				' reverse of the downstream stub's drop.
				Pic.Line(MHCenter + MHRad, INVD(IUP), MHCenter + MHRad + PipeLenU, INVD(IUP) + SLINV(IUP) * PipeLenU, -1, False, False)
				
				Pic.Line(MHCenter + MHRad, INVD(IUP) + PRISE(IUP), MHCenter + MHRad + PipeLenU, INVD(IUP) + SLINV(IUP) * PipeLenU + PRISE(IUP), -1, False, False)
				
				H = MHCenter + MHRad + PipeLenU
				K = INVD(IUP) + R + (SLINV(IUP) * PipeLenU)
				Pic.DrawWidth = 1
				Pic.PSet(H, K - R)
				Pic.DrawWidth = 2
				If LTYPE(IUP) <> LineType.StormApp_Box Then
					For YC = -R To R + 0.01 Step R * 2 * 0.1
						XC = 1.0# * ((R * AspectRatio) ^ 2) - (YC ^ 2) * ((R * AspectRatio) ^ 2 / (R ^ 2))
						XC = Abs(XC)
						XC = XC ^ 0.5#
						XXC = H + XC
						YYC = YC + K
						Pic.Line(XXC, YYC, -1)
					Next 
					For YC = R To -R - 0.01 Step -R * 2 * 0.1
						XC = 1.0# * ((R * AspectRatio) ^ 2) - (YC ^ 2) * ((R * AspectRatio) ^ 2 / (R ^ 2))
						XC = Abs(XC)
						XC = (XC ^ 0.5#) * -1
						XXC = H + XC
						YYC = YC + K
						Pic.Line(XXC, YYC, -1)
					Next 
				Else
					Pic.Line(H, K + R, -1)
				End If
				
				I1 = String.Format(StormApp_Line__0_, IUP.ToString("0"))
				
				Pic.ForeColor = QBColor(8)
				Pic.DrawWidth = 1
				Pic.DrawStyle = 0
				
				H = MHCenter + MHRad + PipeLenU
				K = INVD(IUP) - 0.1 * YSCALE
				Pic.Line(H, K, H, K - 0.41 * YSCALE, -1, False, False)
				Pic.Line(H + 0.35 * SCX, K - 0.41 * YSCALE, -1)
				
				Pic.CurrentY = K - 0.41 * YSCALE + 0.5 * Abs(Pic.TextHeight(I1))
				Pic.Print(" " & I1)
				
				If GEFLG Then
					
					Pic.ForeColor = QBColor(2)
					Pic.DrawWidth = 1
					Pic.DrawStyle = 0
					
					H = MHCenter + MHRad
					K = GED(IUP)
					Pic.PSet(H, K)
					
					' Values at the stub's open end are interpolated from the neighbour's two ends
					' over RLC(IUP), as for the downstream stub.
					K = GED(IUP) + ((GE(IUP) - GED(IUP)) / RLC(IUP)) * PipeLenU
					Pic.DrawWidth = 2
					Pic.Line(H + PipeLenU, K, -1)
				End If
				
				If CurrentCalc Then
					
					Pic.ForeColor = QBColor(12)
					Pic.DrawWidth = 1
					Pic.DrawStyle = 0
					
					' The HG and EG stubs start mid-structure at the SS junction values, step to
					' the neighbour's downstream values at the wall, then follow its slope to the
					' stub end.
					H = MHCenter + MHRad * 0.5
					K = HGJ(SS)
					Pic.PSet(H, K)
					
					H = MHCenter + MHRad
					K = HGDN(IUP)
					Pic.DrawWidth = 2
					Pic.Line(H, K, -1)
					
					K = HGDN(IUP) + ((HGUP(IUP) - HGDN(IUP)) / RLC(IUP)) * PipeLenU
					Pic.Line(H + PipeLenU, K, -1)
					
					If EGLBox.Checked Then
						Pic.ForeColor = QBColor(0)
						Pic.DrawWidth = 1
						Pic.DrawStyle = 1
						
						H = MHCenter + MHRad * 0.5
						K = EGJ(SS)
						Pic.PSet(H, K)
						
						H = MHCenter + MHRad
						K = EGD(IUP)
						Pic.Line(H, K, -1)
						K = EGD(IUP) + ((EGU(IUP) - EGD(IUP)) / RLC(IUP)) * PipeLenU
						Pic.Line(H + PipeLenU, K, -1)
					End If
					Pic.DrawStyle = 0
				End If
			End If
		End If
		
		' DISPLAYLine runs only after the drawing finishes without an early exit or an error.
		On Error GoTo 0
		DISPLAYLine(SS)
		On Error GoTo 0
		Exit Sub
		
' Error path: shows a critical message and resets the form cursor; DISPLAYLine is not called.
L20: 
		Msg = plotline_An_error_occurred_while_trying_to_plot_this_line__Please_check_Line_data_
		MsgBox(Msg, MsgBoxStyle.Critical, StormApp_Plotting_Error)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		On Error GoTo 0
	End Sub
End Class
