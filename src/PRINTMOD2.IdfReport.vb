Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Partial Module PRINTMOD2
	
	Public Sub IDFReport()
		
		Dim TcValue, Tc, TempPrint As Single
		
		With mainmenu.Printer
			PageNo = 0
			.Orientation = VBRUN.PrinterObjectConstants.vbPRORPortrait
			.ScaleMode = VBRUN.ScaleModeConstants.vbUser
			' Every coordinate below is in user units, 80 wide by 105 tall. Changing this scale
			' moves every line and every piece of text on the page.
			.Scale(0, 0, 80, 105)
			.DrawWidth = 1
			.Print(String.Empty)
			.FontName = "Arial"
			.FontSize = 8
			.DrawWidth = 3
			' With the box flag set, this draws the outer rectangle. The inner column lines at 20,
			' 30 and 40 must stay left of the text positions 23, 33 and 43 so the values sit
			' inside their cells.
			.Line(5, 5.5, 50, 32, , True)
			.Line(10.5, 8, 50, 8)
			.Line(5, 11, 50, 11)
			.Line(10.5, 5.5, 10.5, 32)
			.Line(20, 8, 20, 32)
			.Line(30, 8, 30, 32)
			.Line(40, 8, 40, 32)
			.CurrentX = 5
			.CurrentY = 2
			.FontBold = True
			.FontSize = 18
			.Write(My.Resources.printmod2_Talvavan_IDF_Report)
			.FontSize = 8
			.CurrentY = 3
			.CurrentX = 69
			' The page label is fixed text and does not read PageNo.
			.Write(My.Resources.StormApp_Page_1_of_1)
			.CurrentY = 6
			.CurrentX = 6
			.Write(My.Resources.StormApp_Return)
			If IDFType = IntensityDurationFrequencyType.StormApp_FHA Then
				.CurrentX = 23
				.Print(My.Resources.printmod2_Equation_Coefficients__FHA_)
			Else
				.CurrentX = 20
				.Print(My.Resources.printmod2_Equation_Coefficients__Polynomial_)
			End If
			.CurrentX = 6
			.Write(My.Resources.StormApp_Period)
			.CurrentX = 6.5
			.CurrentY = 9
			.Write(My.Resources.StormApp_Yrs_Bracket)
			.CurrentX = 14.5
			If IDFType = IntensityDurationFrequencyType.StormApp_FHA Then
				.Write(My.Resources.StormApp_B)
			Else
				.Write(My.Resources.StormApp_A)
			End If
			.CurrentX = 24
			If IDFType = IntensityDurationFrequencyType.StormApp_FHA Then
				.Write(My.Resources.StormApp_D)
			Else
				.Write(My.Resources.StormApp_B)
			End If
			.CurrentX = 34
			If IDFType = IntensityDurationFrequencyType.StormApp_FHA Then
				.Write("E")
			Else
				.Write(My.Resources.StormApp_C)
			End If
			.CurrentX = 44
			If IDFType = IntensityDurationFrequencyType.StormApp_FHA Then
				.Print(My.Resources.printmod2__N_A_Bracket)
			Else
				.Print(My.Resources.StormApp_D)
			End If
			.Print()
			.FontBold = False
			.CurrentX = 7
			.Write("1")
			.CurrentX = 13
			' The same B, D, E and F variables hold either the FHA B, D and E values or the
			' polynomial A, B, C and D values. Only the header labels above change with IDFType.
			.Write(B1.ToString("0.0000"))
			.CurrentX = 23
			.Write(D1.ToString("0.0000"))
			.CurrentX = 33
			.Write(E1.ToString("0.0000"))
			.CurrentX = 43
			Select Case IDFType
				Case IntensityDurationFrequencyType.StormApp_FHA
					' FHA has only three coefficients, so the fourth column gets a placeholder
					' instead of F1.
					.Print(My.Resources.printmod2_SplitLine) '       'Write on the printer
				Case Else
					.Print(F1.ToString("0.0000")) '       'Write on the printer
			End Select
			.Print()
			.CurrentX = 7
			.Write("2")
			.CurrentX = 13
			.Write(B2.ToString("0.0000"))
			.CurrentX = 23
			.Write(D2.ToString("0.0000"))
			.CurrentX = 33
			.Write(E2.ToString("0.0000"))
			.CurrentX = 43
			Select Case IDFType
				Case IntensityDurationFrequencyType.StormApp_FHA
					.Print(My.Resources.printmod2_SplitLine) '       'Write on the printer
				Case Else
					.Print(F2.ToString("0.0000")) '       'Write on the printer
			End Select
			.Print()
			.CurrentX = 7
			.Write("3")
			.CurrentX = 13
			.Write(B3.ToString("0.0000"))
			.CurrentX = 23
			.Write(D3.ToString("0.0000"))
			.CurrentX = 33
			.Write(E3.ToString("0.0000"))
			.CurrentX = 43
			Select Case IDFType
				Case IntensityDurationFrequencyType.StormApp_FHA
					.Print(My.Resources.printmod2_SplitLine) '       'Write on the printer
				Case Else
					.Print(F3.ToString("0.0000")) '       'Write on the printer
			End Select
			.Print()
			.CurrentX = 7
			.Write("5")
			.CurrentX = 13
			.Write(B5.ToString("0.0000"))
			.CurrentX = 23
			.Write(D5.ToString("0.0000"))
			.CurrentX = 33
			.Write(E5.ToString("0.0000"))
			.CurrentX = 43
			Select Case IDFType
				Case IntensityDurationFrequencyType.StormApp_FHA
					.Print(My.Resources.printmod2_SplitLine) '       'Write on the printer
				Case Else
					.Print(F5.ToString("0.0000")) '       'Write on the printer
			End Select
			.Print()
			.CurrentX = 7
			.Write("10")
			.CurrentX = 13
			.Write(B10.ToString("0.0000"))
			.CurrentX = 23
			.Write(D10.ToString("0.0000"))
			.CurrentX = 33
			.Write(E10.ToString("0.0000"))
			.CurrentX = 43
			Select Case IDFType
				Case IntensityDurationFrequencyType.StormApp_FHA
					.Print(My.Resources.printmod2_SplitLine) '       'Write on the printer
				Case Else
					.Print(F10.ToString("0.0000")) '       'Write on the printer
			End Select
			.Print()
			.CurrentX = 7
			.Write("25")
			.CurrentX = 13
			.Write(B25.ToString("0.0000"))
			.CurrentX = 23
			.Write(D25.ToString("0.0000"))
			.CurrentX = 33
			.Write(E25.ToString("0.0000"))
			.CurrentX = 43
			Select Case IDFType
				Case IntensityDurationFrequencyType.StormApp_FHA
					.Print(My.Resources.printmod2_SplitLine) '       'Write on the printer
				Case Else
					.Print(F25.ToString("0.0000")) '       'Write on the printer
			End Select
			.Print()
			.CurrentX = 7
			.Write("50")
			.CurrentX = 13
			.Write(B50.ToString("0.0000"))
			.CurrentX = 23
			.Write(D50.ToString("0.0000"))
			.CurrentX = 33
			.Write(E50.ToString("0.0000"))
			.CurrentX = 43
			Select Case IDFType
				Case IntensityDurationFrequencyType.StormApp_FHA
					.Print(My.Resources.printmod2_SplitLine) '       'Write on the printer
				Case Else
					.Print(F50.ToString("0.0000")) '       'Write on the printer
			End Select
			.Print()
			.CurrentX = 7
			.Write("100")
			.CurrentX = 13
			.Write(B100.ToString("0.0000"))
			.CurrentX = 23
			.Write(D100.ToString("0.0000"))
			.CurrentX = 33
			.Write(E100.ToString("0.0000"))
			.CurrentX = 43
			Select Case IDFType
				Case IntensityDurationFrequencyType.StormApp_FHA
					.Print(My.Resources.printmod2_SplitLine) '       'Write on the printer
				Case Else
					.Print(F100.ToString("0.0000")) '       'Write on the printer
			End Select
			' The smaller font makes the two blank lines narrower, so the file name fits below the
			' first box before the fixed Y of 37.
			.FontSize = 6
			.Print()
			.Print()
			.CurrentX = 5
			' IDFFILN is printed in the 6-point footnote size set above, before the font is
			' enlarged for the equation title.
			.Write(IDFFILN)
			.CurrentX = 5
			' This Y position is absolute, not relative to the rows above. Adding a return period
			' row to the first table means moving this position and the second table's box at 39.5
			' down.
			.CurrentY = 37
			.FontBold = True
			.FontSize = 10
			If IDFType = IntensityDurationFrequencyType.StormApp_FHA Then
				.Write(My.Resources.printmod2_Intensity___B____Tc___D__E)
			Else
				.Write(My.Resources.StormApp_Intensity___A_Plus_BX_Plus_CXPower2_Plus_DX_Power3)
			End If
			' The bottom of the second table is 66.5, which fits eight rows that each take two
			' Print calls.
			TempPrint = 0.5
			.Line(5, 39.5, 70, 66 + TempPrint, , True)
			.Line(10.5, 42, 70, 42)
			.Line(5, 45, 70, 45)
			.Line(10.5, 39.5, 10.5, 66 + TempPrint)
			.Line(15, 42, 15, 66 + TempPrint)
			.Line(20, 42, 20, 66 + TempPrint)
			.Line(25, 42, 25, 66 + TempPrint)
			.Line(30, 42, 30, 66 + TempPrint)
			.Line(35, 42, 35, 66 + TempPrint)
			.Line(40, 42, 40, 66 + TempPrint)
			.Line(45, 42, 45, 66 + TempPrint)
			.Line(50, 42, 50, 66 + TempPrint)
			.Line(55, 42, 55, 66 + TempPrint)
			.Line(60, 42, 60, 66 + TempPrint)
			.Line(65, 42, 65, 66 + TempPrint)
			.FontSize = 8
			.FontBold = True
			.CurrentY = 40
			.CurrentX = 6
			.Write(My.Resources.StormApp_Return)
			.CurrentX = 32
			If GoMetric Then
				.Print(My.Resources.printmod2_Intensity_Values__cm_hr_)
			Else
				.Print(My.Resources.printmod2_Intensity_Values__in_hr_)
			End If
			.CurrentX = 6
			.Write(My.Resources.StormApp_Period)
			.CurrentX = 6.5
			.CurrentY = 43
			.Write(My.Resources.StormApp_Yrs_Bracket)
			.CurrentX = 11.5
			.Write(My.Resources.printmod2_5_min) '        'Write on the printer
			.CurrentX = 16.5
			.Write("10") '        'Write on the printer
			.CurrentX = 21.5
			.Write("15") '        'Write on the printer
			.CurrentX = 26.5
			.Write("20") '        'Write on the printer
			.CurrentX = 31.5
			.Write("25") '        'Write on the printer
			.CurrentX = 36.5
			.Write("30") '        'Write on the printer
			.CurrentX = 41.5
			.Write("35") '        'Write on the printer
			.CurrentX = 46.5
			.Write("40") '        'Write on the printer
			.CurrentX = 51.5
			.Write("45") '        'Write on the printer
			.CurrentX = 56.5
			.Write("50") '        'Write on the printer
			.CurrentX = 61.5
			.Write("55") '        'Write on the printer
			.CurrentX = 66.5
			.Print("60") '        'Write on the printer
			.Print()
			.FontBold = False
			.CurrentX = 7
			.Write("1")
			For X = 5 To 60 Step 5
				' Durations shorter than MinTc are evaluated at MinTc, so those cells repeat the
				' MinTc intensity. For example, with MinTc = 10 the 5 and 10 minute columns show
				' the same value. A MinTc of zero or less still lets Math.Log return -Infinity or
				' NaN in the polynomial branch.
				If X < MinTc Then 'Tc must be greater than or equal to MinTc to prevent division by zero error
					Tc = MinTc
				Else
					Tc = X
				End If
				Select Case IDFType
					Case IntensityDurationFrequencyType.StormApp_FHA
						' FHA intensity is B / (Tc + D)^E. For example, B = 100, D = 10, E = 0.8
						' and Tc = 10 give 100 / 20^0.8, which is about 100 / 10.99, or 9.10.
						TcValue = B1 / (Tc + D1) ^ E1 '       'Calculate the Tc value
					Case Else
						' X is the natural log of Tc, as stated in the footnote. For example, Tc =
						' 10 gives X of about 2.3026. The cubic below then uses B, D, E and F as
						' the A, B, C and D coefficients.
						TcValue = (Math.Log(Tc) / Math.Log(2.718282))
						TcValue = B1 + D1 * TcValue + E1 * TcValue ^ 2 + F1 * TcValue ^ 3
				End Select
				' The duration in minutes also sets the column position. X = 5 lands at 11.5, just
				' inside the first column line at 10.5. X = 60 lands at 66.5, inside the last
				' column, which runs from 65 to 70. Changing the duration step or start means
				' redrawing the vertical lines.
				.CurrentX = X + 6.5 '          'Locate Tc value on the printer
				.Write(TcValue.ToString("0.00")) '        'Write on the printer
			Next X
			' The second Print leaves a blank line between rows to match the row height that the
			' bottom of the box assumes.
			.Print()
			.Print()
			.CurrentX = 7
			.Write("2")
			For X = 5 To 60 Step 5
				If X < MinTc Then 'Tc must be greater than or equal to MinTc to prevent division by zero error
					Tc = MinTc
				Else
					Tc = X
				End If
				Select Case IDFType
					Case IntensityDurationFrequencyType.StormApp_FHA
						TcValue = B2 / (Tc + D2) ^ E2 '       'Calculate the Tc value
					Case Else
						TcValue = (Math.Log(Tc) / Math.Log(2.718282))
						TcValue = B2 + D2 * TcValue + E2 * TcValue ^ 2 + F2 * TcValue ^ 3
				End Select
				.CurrentX = X + 6.5 '          'Locate Tc value on the printer
				.Write(TcValue.ToString("0.00")) '        'Write on the printer
			Next X
			.Print()
			.Print()
			.CurrentX = 7
			.Write("3")
			For X = 5 To 60 Step 5
				If X < MinTc Then 'Tc must be greater than or equal to MinTc to prevent division by zero error
					Tc = MinTc
				Else
					Tc = X
				End If
				Select Case IDFType
					Case IntensityDurationFrequencyType.StormApp_FHA
						TcValue = B3 / (Tc + D3) ^ E3 '       'Calculate the Tc value
					Case Else
						TcValue = (Math.Log(Tc) / Math.Log(2.718282))
						TcValue = B3 + D3 * TcValue + E3 * TcValue ^ 2 + F3 * TcValue ^ 3
				End Select
				.CurrentX = X + 6.5 '          'Locate Tc value on the printer
				.Write(TcValue.ToString("0.00")) '        'Write on the printer
			Next X
			.Print()
			.Print()
			.CurrentX = 7
			.Write("5")
			For X = 5 To 60 Step 5
				If X < MinTc Then 'Tc must be greater than or equal to MinTc to prevent division by zero error
					Tc = MinTc
				Else
					Tc = X
				End If
				Select Case IDFType
					Case IntensityDurationFrequencyType.StormApp_FHA
						TcValue = B5 / (Tc + D5) ^ E5 '       'Calculate the Tc value
					Case Else
						TcValue = (Math.Log(Tc) / Math.Log(2.718282))
						TcValue = B5 + D5 * TcValue + E5 * TcValue ^ 2 + F5 * TcValue ^ 3
				End Select
				.CurrentX = X + 6.5 '          'Locate Tc value on the printer
				.Write(TcValue.ToString("0.00")) '        'Write on the printer
			Next X
			.Print()
			.Print()
			.CurrentX = 7
			.Write("10")
			For X = 5 To 60 Step 5
				If X < MinTc Then 'Tc must be greater than or equal to MinTc to prevent division by zero error
					Tc = MinTc
				Else
					Tc = X
				End If
				Select Case IDFType
					Case IntensityDurationFrequencyType.StormApp_FHA
						TcValue = B10 / (Tc + D10) ^ E10 '       'Calculate the Tc value
					Case Else
						TcValue = (Math.Log(Tc) / Math.Log(2.718282))
						TcValue = B10 + D10 * TcValue + E10 * TcValue ^ 2 + F10 * TcValue ^ 3
				End Select
				.CurrentX = X + 6.5 '          'Locate Tc value on the printer
				.Write(TcValue.ToString("0.00")) '        'Write on the printer
			Next X
			.Print()
			.Print()
			.CurrentX = 7
			.Write("25")
			For X = 5 To 60 Step 5
				If X < MinTc Then 'Tc must be greater than or equal to MinTc to prevent division by zero error
					Tc = MinTc
				Else
					Tc = X
				End If
				Select Case IDFType
					Case IntensityDurationFrequencyType.StormApp_FHA
						TcValue = B25 / (Tc + D25) ^ E25 '       'Calculate the Tc value
					Case Else
						TcValue = (Math.Log(Tc) / Math.Log(2.718282))
						TcValue = B25 + D25 * TcValue + E25 * TcValue ^ 2 + F25 * TcValue ^ 3
				End Select
				.CurrentX = X + 6.5 '          'Locate Tc value on the printer
				.Write(TcValue.ToString("0.00")) '        'Write on the printer
			Next X
			.Print()
			.Print()
			.CurrentX = 7
			.Write("50")
			For X = 5 To 60 Step 5
				If X < MinTc Then 'Tc must be greater than or equal to MinTc to prevent division by zero error
					Tc = MinTc
				Else
					Tc = X
				End If
				Select Case IDFType
					Case IntensityDurationFrequencyType.StormApp_FHA
						TcValue = B50 / (Tc + D50) ^ E50 '       'Calculate the Tc value
					Case Else
						TcValue = (Math.Log(Tc) / Math.Log(2.718282))
						TcValue = B50 + D50 * TcValue + E50 * TcValue ^ 2 + F50 * TcValue ^ 3
				End Select
				.CurrentX = X + 6.5 '          'Locate Tc value on the printer
				.Write(TcValue.ToString("0.00")) '        'Write on the printer
			Next X
			.Print()
			.Print()
			.CurrentX = 7
			.Write("100")
			For X = 5 To 60 Step 5
				If X < MinTc Then 'Tc must be greater than or equal to MinTc to prevent division by zero error
					Tc = MinTc
				Else
					Tc = X
				End If
				Select Case IDFType
					Case IntensityDurationFrequencyType.StormApp_FHA
						TcValue = B100 / (Tc + D100) ^ E100 '       'Calculate the Tc value
					Case Else
						TcValue = (Math.Log(Tc) / Math.Log(2.718282))
						TcValue = B100 + D100 * TcValue + E100 * TcValue ^ 2 + F100 * TcValue ^ 3
				End Select
				.CurrentX = X + 6.5 '          'Locate Tc value on the printer
				.Write(TcValue.ToString("0.00")) '        'Write on the printer
			Next X
			.Print()
			.FontSize = 6
			.Print()
			.Print()
			.CurrentX = 5
			Select Case IDFType
				Case IntensityDurationFrequencyType.StormApp_FHA
					' MinTc is shown rounded to a whole number, so a fractional MinTc prints
					' differently from the value used in the loops.
					.Write(String.Format(My.Resources.printmod2_Tc___time_in_minutes__Min_Tc____0_, MinTc.ToString("0"))) 'Write on the printer
				Case Else
					.Write(String.Format(My.Resources.printmod2_X___Ln_Tc___Tc___time_in_minutes__Min_Tc____0_, MinTc.ToString("0"))) 'Write on the printer
			End Select
		End With 'Printer
		
	End Sub

End Module
