' Prints the inlet report as a ruled table, either to the printer or to a series of preview
' picture boxes with one box per page. It writes one row for each line index X from From to Too,
' reading that line's values from module-level arrays indexed by X. When LineCount is zero, a pass
' draws the page border, column rules, title, page number and column headings. A row that reaches
' the bottom of the table area, or the last row, closes the page: it writes the footer with the
' project, line count, date, intensity notes and version, then starts a new page or preview box.
' OPr, Preview, PvIndex, LineCount and PageNo are shared module state that this routine sets and
' reads as it goes.
Option Strict Off
Option Explicit On
Imports System.Drawing.Printing
Imports VB = Microsoft.VisualBasic
Partial Module PRINTMOD
	
    ''' <summary>
    ''' Draws every page of the report in a single pass. All positions are in the 107 by 80 user
    ''' units set by Scale, so the layout does not depend on paper size.
    ''' </summary>
    Private Sub PRINTINLET()
		
        ' These late-bound locals, allowed by Option Strict Off, only carry the formatted D and E
        ' coefficients into the FHA intensity note in the footer.
        Dim QMultiple As Object
		Dim TText As Object
		
		' In preview mode, each page is drawn on its own HydroPictureBox. A box is added only when
		' the list is shorter than PvIndex needs, so boxes left from an earlier preview are reused
		' and their graphics recreated. OPr is then pointed at that box, so all drawing below goes
		' to it.
		If Preview Then
			PvIndex = PvIndex + 1
			If PrintPreview.PreviewPic.Count - 1 < PvIndex Then
				PrintPreview.PreviewPic.Add(New HydroPictureBox)
			End If
			CType(PrintPreview.PreviewPic.Item(PvIndex), HydroPictureBox).CreateHydroGraphics()
			OPr = PrintPreview.PreviewPic.Item(PvIndex)
		End If 
		
		' LineCount 0 makes the first loop pass draw the header. PageNo starts at 0 because the
		' header adds one before printing it.
		LineCount = 0
		PageNo = 0
		
        ' Orientation is set only on the printer object; preview boxes keep their own shape.
        If Not Preview Then OPr.Orientation = 2
		OPr.FontName = "Arial"
        OPr.ForeColor = QBColor(0)
        OPr.FontSize = 8 * FontScale
        ' Maps the drawing surface to x 0..107 and y 0..80, so each later CurrentX, CurrentY and
        ' Line value is in these units.
        OPr.Scale(0, 0, 107, 80)
		OPr.DrawStyle = 0
		OPr.DrawWidth = 3
		OPr.FillStyle = 1
		' X is both the printed line number and the index into INLID, QIN, QCO and the other
		' per-line arrays. StepVal may be negative when From is above Too.
		For X = From To Too Step StepVal
			If LineCount = 0 Then
                'First complete the border, print the report title and headers
				OPr.ScaleMode = 0
                OPr.Scale(0, 0, 107, 80)
				OPr.DrawWidth = 1
				OPr.Print(String.Empty)
                OPr.Font = New System.Drawing.Font("Arial", 8 * FontScale)

                OPr.FontName = "Arial"
                OPr.FontSize = 8 * FontScale
                OPr.DrawWidth = PgBorderWidth
                OPr.ForeColor = QBColor(0)
                'Border
                OPr.Line(5, 5, 106, 76, , True)
                OPr.Line(5, 12, 106, 12)
                OPr.Line(5, 70, 106, 70)
                OPr.Line(5, 73, 106, 73)
                ' Vertical rules that start at y 5 run the full heading height. The ones that
                ' start at y 8 stop under the group titles drawn at y 6, so one group title spans
                ' several sub-columns.
                OPr.Line(9, 5, 9, 70)
                OPr.Line(19, 5, 19, 70)
                'Add lines for Q non, pre, pro, byp
                OPr.Line(24, 5, 24, 70)
                OPr.Line(28, 5, 28, 70)
                OPr.Line(32, 5, 32, 70)
                OPr.Line(36, 5, 36, 70)
                OPr.Line(40, 5, 40, 70)
                OPr.Line(44, 8, 44, 70)
                OPr.Line(48, 5, 48, 70)
                OPr.Line(52, 8, 52, 70)
                OPr.Line(56, 8, 56, 70)
                OPr.Line(60, 5, 60, 70)
                OPr.Line(64, 8, 64, 70)
                OPr.Line(68, 8, 68, 70)
                OPr.Line(72, 8, 72, 70)
                OPr.Line(76, 8, 76, 70)
                OPr.Line(80, 8, 80, 70)
                OPr.Line(84, 8, 84, 70)
                OPr.Line(89, 5, 89, 70)
                OPr.Line(93, 8, 93, 70)
                OPr.Line(98, 8, 98, 70)
                OPr.Line(102, 5, 102, 70)
                ' This short rule at y 8 separates the grouped headings (curb, grate, gutter,
                ' inlet) from their sub-column labels. It spans x 40 to 102, the same range as the
                ' verticals that start at y 8.
                OPr.Line(40, 8, 102, 8)
                ' These two short verticals split the first footer row into cells for the project
                ' name, line count and run date, which are written later at x 6, 68 and 88.
                OPr.Line(67, 70, 67, 73)
                OPr.Line(87, 70, 87, 73)

                ' PageNo counts pages within this report only, so the first header shows page 1.
                PageNo = PageNo + 1
                OPr.CurrentX = 5
                OPr.CurrentY = 2
                OPr.FontBold = True
                ' The title uses 18-point scaled text, and the size drops back to 8 before the
                ' page number so the rest of the header matches the body.
                OPr.FontSize = 18 * FontScale
                OPr.Write(My.Resources.printmod_Inlet_Report)
                OPr.FontSize = 8 * FontScale
                OPr.CurrentX = 101
                OPr.CurrentY = 2
                OPr.Write(String.Format(My.Resources.StormApp_Page__0_, PageNo))

                ' Headings are stacked at y 6, 7.25 and 8.5. Write keeps the pen on the same row,
                ' while Print ends the row and moves CurrentY down one text line.
                OPr.CurrentY = 6
                OPr.CurrentX = 5.2
                OPr.Write(My.Resources.StormApp_Line)
                OPr.CurrentX = 11
                OPr.Write(My.Resources.StormApp_Inlet_ID)
                OPr.CurrentX = 19.5
                OPr.Write(My.Resources.StormApp_Q_EqualTo)
                OPr.CurrentX = 24.2
                OPr.Write(My.Resources.StormApp_Q)
                OPr.CurrentX = 28.2
                OPr.Write(My.Resources.StormApp_Q)
                OPr.CurrentX = 32.2
                OPr.Write(My.Resources.StormApp_Q)

                OPr.CurrentX = 36.2
                OPr.Write(My.Resources.StormApp_Junc)
                OPr.CurrentX = 40.25
                OPr.Write(My.Resources.printmod_Curb_Inlet)
                OPr.CurrentX = 50
                OPr.Write(My.Resources.StormApp_Grate_Inlet)
                OPr.CurrentX = 71
                OPr.Write(My.Resources.StormApp_Gutter)
                OPr.CurrentX = 93
                OPr.Write(My.Resources.StormApp_Inlet)
                OPr.CurrentX = 102.2
                OPr.Print(My.Resources.StormApp_Byp)
                OPr.CurrentX = 5.2
                OPr.CurrentY = 7.25
                OPr.Write(My.Resources.printmod_No)
                OPr.CurrentX = 19.5
                OPr.Write(My.Resources.StormApp_CIA)
                OPr.CurrentX = 24.2
                OPr.Write(My.Resources.printmod_carry)
                OPr.CurrentX = 28.2
                OPr.Write(My.Resources.printmod_capt)
                OPr.CurrentX = 32.2
                OPr.Write(My.Resources.StormApp_Byp)
                OPr.CurrentX = 36.2
                OPr.Write(My.Resources.StormApp_Type)
                OPr.CurrentX = 102.2
                OPr.Print(My.Resources.StormApp_Line)

                OPr.CurrentX = 40.2
                OPr.CurrentY = 8.5
                OPr.Write(My.Resources.StormApp_Ht)
                OPr.CurrentX = 44.2
                OPr.Write(My.Resources.printmod_L)
                OPr.CurrentX = 48.2
                OPr.Write(My.Resources.StormApp_Area)
                OPr.CurrentX = 52.2
                OPr.Write(My.Resources.printmod_L)
                OPr.CurrentX = 56.2
                OPr.Write(My.Resources.StormApp_W)
                OPr.CurrentX = 60.2
                OPr.Write(My.Resources.printmod_So)
                OPr.CurrentX = 64.5
                OPr.Write(My.Resources.StormApp_W)
                OPr.CurrentX = 68.2
                OPr.Write(My.Resources.StormApp_Sw)
                OPr.CurrentX = 72.2
                OPr.Write(My.Resources.StormApp_Sx)
                OPr.CurrentX = 76.5
                OPr.Write(My.Resources.printmod_n)
                OPr.CurrentX = 80.2
                OPr.Write(My.Resources.StormApp_Depth)
                OPr.CurrentX = 84.2
                OPr.Write(My.Resources.StormApp_Spread)
                OPr.CurrentX = 89.2
                OPr.Write(My.Resources.StormApp_Depth)
                OPr.CurrentX = 93.2
                OPr.Write(My.Resources.StormApp_Spread)
                OPr.CurrentX = 98.2
                OPr.Write(My.Resources.StormApp_Depr)
                OPr.CurrentX = 102.2
                OPr.Print(My.Resources.printmod_No)

                ' No CurrentY is set for this row of unit labels. It relies on the Print at the
                ' end of the previous heading row to place it one line lower. Each label is the
                ' display string for the unit setting currently in effect.
                OPr.CurrentX = 19.5
                OPr.Write(EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitQ))
                OPr.CurrentX = 24.5
                OPr.Write(EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitQ))

                OPr.CurrentX = 28.2
                OPr.Write(EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitQ))
                OPr.CurrentX = 32.2
                OPr.Write(EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitQ))
                OPr.CurrentX = 40.2
                OPr.Write(EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitIn))
                OPr.CurrentX = 44.2
                OPr.Write(EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet))
                OPr.CurrentX = 48.2
                OPr.Write(EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitArea))
                OPr.CurrentX = 52.2
                OPr.Write(EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet))
                OPr.CurrentX = 56.2
                OPr.Write(EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet))

                OPr.CurrentX = 60.2
                OPr.Write(EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitSlope))
                OPr.CurrentX = 64.5
                OPr.Write(EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet))
                OPr.CurrentX = 68.2
                OPr.Write(EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitSlope))
                OPr.CurrentX = 72.2
                OPr.Write(EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitSlope))
                OPr.CurrentX = 80.2
                OPr.Write(EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet))
                OPr.CurrentX = 84.2
                OPr.Write(EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet))
                OPr.CurrentX = 89.2
                OPr.Write(EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet))
                OPr.CurrentX = 93.2
                OPr.Write(EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet))
                OPr.CurrentX = 98.2
                OPr.Write(EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitIn))
                ' Y 13 sits just under the heading rule at 12. The Print that begins each row
                ' moves down a line before the first data row is written.
                OPr.CurrentX = 6
                OPr.CurrentY = 13
                OPr.FontBold = False
			End If
			
            ' Each row starts with Print so it falls one text line below the previous one. The
            ' row's last value is also written with Print, which ends that row.
            OPr.Print()
			OPr.CurrentX = 6
			OPr.Write(X.ToString("0")) 'Line ID
            'Write the Inlet ID
            OPr.CurrentX = 9.75
            'First determine how many characters will fit on one row.
            LIDLen = 0
            CharC = Len(INLID(X))
            Do Until CharC < 1
                LIDLen = OPr.TextWidth(Left(INLID(X), CharC))
                If LIDLen > 9 Then
                    CharC = CharC - 1
                Else
                    OPr.Write(Left(INLID(X), CharC))
                    Exit Do
                End If
            Loop
			OPr.CurrentX = 20.25
            ' A positive DQ marks a line where a known flow was added. A star is appended to the
            ' flow and the text starts 0.5 units further left to make room for it; the footer note
            ' explains the star.
            If DQ(X) > 0 Then
                OPr.CurrentX = OPr.CurrentX - 0.5
                OPr.Write(QIN(X).ToString(UnitFormat) & My.Resources.StormApp_StarMark)
            Else
                OPr.Write(QIN(X).ToString(UnitFormat))
            End If
            OPr.CurrentX = 24.5
            OPr.Write(QCO(X).ToString(UnitFormat))
            OPr.CurrentX = 28.5
            OPr.Write(QC(X).ToString(UnitFormat))
            OPr.CurrentX = 32.5
			OPr.Write(QBY(X).ToString(UnitFormat)) 'q byped
			' Codes 0 to 8 map to short type labels. Any other code leaves Text as it was last
			' set, by an earlier row or by a footer.
			Select Case INLTYPE(X)
				Case 0 
					Text = My.Resources.StormApp_MH
				Case 1 
                    Text = My.Resources.StormApp_Curb
				Case 2
                    Text = My.Resources.StormApp_Grate
				Case 3 
                    Text = My.Resources.StormApp_Comb
				Case 4 
                    Text = My.Resources.StormApp_Genr
				Case 5
                    Text = My.Resources.StormApp_Hdwl
				Case 6 
                    Text = My.Resources.StormApp_None
				Case 7 
                    Text = My.Resources.StormApp_DrCrb
				Case 8
                    Text = My.Resources.StormApp_DrGrt
			End Select 
			OPr.CurrentX = 36.2
			OPr.Write(Text)
			' This centres the height value on x 42 by starting half its width to the left. A
			' value 2 units wide starts at x 41.
			OPr.CurrentX = 42 - 0.5 * OPr.TextWidth(INTH(X).ToString("0.0"))
			OPr.Write(INTH(X).ToString("0.0")) 'inlet height
            OPr.CurrentX = 44.5
			OPr.Write(INL(X).ToString(UnitFormat))'inlet length
            OPr.CurrentX = 48.5
			OPr.Write(GAREA(X).ToString(UnitFormat))'Area
            OPr.CurrentX = 52.5
			OPr.Write(GTL(X).ToString(UnitFormat)) 'gutter hydraulic length
            OPr.CurrentX = 56.5
			OPr.Write(GTW(X).ToString(UnitFormat)) 'gutter hydraulic width
            OPr.CurrentX = 60
            ' A value of 1 marks the inlet as being on a sag, and the sag label replaces the
            ' longitudinal slope, which is otherwise printed to three decimals.
            If INLSAG(X) = 1 Then
                OPr.Write(My.Resources.StormApp_Sag)
            Else
                OPr.Write(INGS(X).ToString("0.000"))
            End If
            OPr.CurrentX = 64.5
            OPr.Write(INGW(X).ToString(UnitFormat))
            OPr.CurrentX = 68.5
            OPr.Write(INSW(X).ToString("0.000"))
            OPr.CurrentX = 72.5
            OPr.Write(INSX(X).ToString("0.000"))
            OPr.CurrentX = 76.5
            OPr.Write(GUTTERNV(X).ToString("0.000"))
            OPr.CurrentX = 81
            OPr.Write(GutterDepth(X).ToString(UnitFormat))
            OPr.CurrentX = 85
            OPr.Write(GutterSpread(X).ToString(UnitFormat))
            ' This centres the inlet depth on x 91 in the same way as the height column.
            OPr.CurrentX = 91 - 0.5 * OPr.TextWidth(InletDepth(X).ToString(UnitFormat))
            OPr.Write(InletDepth(X).ToString(UnitFormat))
            OPr.CurrentX = 94
            OPr.Write(InletSpread(X).ToString(UnitFormat))
            OPr.CurrentX = 98.8
            OPr.Write(DEPINL(X).ToString("0.0"))    'depr
            OPr.CurrentX = 102
            ' A bypass line number of 0 prints the Off label instead of a number. Either way Print
            ' ends the row.
            If DNINL(X) = 0 Then
                OPr.Print(My.Resources.printmod_Off)
            Else
                OPr.Print(DNINL(X).ToString("0"))
            End If
			' The page closes once the row cursor reaches y 66, which leaves room above the footer
			' rule at 70, or after the last line.
			If OPr.CurrentY >= 66 Or X = Too Then
	
                OPr.CurrentY = 71
                OPr.CurrentX = 6
				' When no project name is set, the footer shows Title inside the project-file text
				' instead, in normal weight.
				If ProjectName = String.Empty Then
                    OPr.Write(String.Format(My.Resources.StormApp_Project_File____0_, Title))
				Else
                    OPr.FontBold = True
                    OPr.Write(ProjectName)
                    OPr.FontBold = False
				End If
                OPr.CurrentX = 68
				' Abs makes the count correct when the range runs downward. From 10 to Too 1 gives
				' 10 lines.
				OPr.Write(String.Format(My.Resources.StormApp_Number_of_lines___0_, (System.Math.Abs(Too - From) + 1).ToString("0")))
                OPr.CurrentX = 88
                ' The "d" format prints today's date in the short date pattern of the current
                ' culture.
                OPr.Write(String.Format(My.Resources.StormApp_Run_Date____0_, Format(VB.Now, "d")))
                OPr.CurrentX = 6
                OPr.CurrentY = 74

                ' HHVal(RTNP) selects one of the coefficient sets B, D, E, F for periods 1, 2, 3,
                ' 5, 10, 25, 50 or 100. The FHA intensity type prints B, D and E to two decimals
                ' in the inlet-time form. Other types print B to F to four decimals in the
                ' polynomial form. Any other value, such as 0, gives the known-flows-only text.
                Select Case HHVal(RTNP)
                    Case 1
                        If IDFType = IntensityDurationFrequencyType.StormApp_FHA Then
                            TText = D1.ToString("0.00")
                            QMultiple = E1.ToString("0.00")
                            Text = String.Format(My.Resources.StormApp_Intensity____0_____Inlet_time____1______2_, B1.ToString("0.00"), TText, QMultiple)
                        Else
                            Text = String.Format(My.Resources.StormApp_Intensity____0_____1__X_____2__X__2____3__X__3______X___Inlet_time__min_, B1.ToString("0.0000"), D1.ToString("0.0000"), E1.ToString("0.0000"), F1.ToString("0.0000"))
                        End If
                    Case 2
                        If IDFType = IntensityDurationFrequencyType.StormApp_FHA Then
                            TText = D2.ToString("0.00")
                            QMultiple = E2.ToString("0.00")
                            Text = String.Format(My.Resources.StormApp_Intensity____0_____Inlet_time____1______2_, B2.ToString("0.00"), TText, QMultiple)
                        Else
                            Text = String.Format(My.Resources.StormApp_Intensity____0_____1__X_____2__X__2____3__X__3______X___Inlet_time__min_, B2.ToString("0.0000"), D2.ToString("0.0000"), E2.ToString("0.0000"), F2.ToString("0.0000"))
                        End If
                    Case 3
                        If IDFType = IntensityDurationFrequencyType.StormApp_FHA Then
                            TText = D3.ToString("0.00")
                            QMultiple = E3.ToString("0.00")
                            Text = String.Format(My.Resources.StormApp_Intensity____0_____Inlet_time____1______2_, B3.ToString("0.00"), TText, QMultiple)
                        Else
                            Text = String.Format(My.Resources.StormApp_Intensity____0_____1__X_____2__X__2____3__X__3______X___Inlet_time__min_, B3.ToString("0.0000"), D3.ToString("0.0000"), E3.ToString("0.0000"), F3.ToString("0.0000"))
                        End If
                    Case 5
                        If IDFType = IntensityDurationFrequencyType.StormApp_FHA Then
                            TText = D5.ToString("0.00")
                            QMultiple = E5.ToString("0.00")
                            Text = String.Format(My.Resources.StormApp_Intensity____0_____Inlet_time____1______2_, B5.ToString("0.00"), TText, QMultiple)
                        Else
                            Text = String.Format(My.Resources.StormApp_Intensity____0_____1__X_____2__X__2____3__X__3______X___Inlet_time__min_, B5.ToString("0.0000"), D5.ToString("0.0000"), E5.ToString("0.0000"), F5.ToString("0.0000"))
                        End If
                    Case 10
                        If IDFType = IntensityDurationFrequencyType.StormApp_FHA Then
                            TText = D10.ToString("0.00")
                            QMultiple = E10.ToString("0.00")
                            Text = String.Format(My.Resources.StormApp_Intensity____0_____Inlet_time____1______2_, B10.ToString("0.00"), TText, QMultiple)
                        Else
                            Text = String.Format(My.Resources.StormApp_Intensity____0_____1__X_____2__X__2____3__X__3______X___Inlet_time__min_, B10.ToString("0.0000"), D10.ToString("0.0000"), E10.ToString("0.0000"), F10.ToString("0.0000"))
                        End If
                    Case 25
                        If IDFType = IntensityDurationFrequencyType.StormApp_FHA Then
                            TText = D25.ToString("0.00")
                            QMultiple = E25.ToString("0.00")
                            Text = String.Format(My.Resources.StormApp_Intensity____0_____Inlet_time____1______2_, B25.ToString("0.00"), TText, QMultiple)
                        Else
                            Text = String.Format(My.Resources.StormApp_Intensity____0_____1__X_____2__X__2____3__X__3______X___Inlet_time__min_, B25.ToString("0.0000"), D25.ToString("0.0000"), E25.ToString("0.0000"), F25.ToString("0.0000"))
                        End If
                    Case 50
                        If IDFType = IntensityDurationFrequencyType.StormApp_FHA Then
                            TText = D50.ToString("0.00")
                            QMultiple = E50.ToString("0.00")
                            Text = String.Format(My.Resources.StormApp_Intensity____0_____Inlet_time____1______2_, B50.ToString("0.00"), TText, QMultiple)
                        Else
                            Text = String.Format(My.Resources.StormApp_Intensity____0_____1__X_____2__X__2____3__X__3______X___Inlet_time__min_, B50.ToString("0.0000"), D50.ToString("0.0000"), E50.ToString("0.0000"), F50.ToString("0.0000"))
                        End If
                    Case 100
                        If IDFType = IntensityDurationFrequencyType.StormApp_FHA Then
                            TText = D100.ToString("0.00")
                            QMultiple = E100.ToString("0.00")
                            Text = String.Format(My.Resources.StormApp_Intensity____0_____Inlet_time____1______2_, B100.ToString("0.00"), TText, QMultiple)
                        Else
                            Text = String.Format(My.Resources.StormApp_Intensity____0_____1__X_____2__X__2____3__X__3______X___Inlet_time__min_, B100.ToString("0.0000"), D100.ToString("0.0000"), E100.ToString("0.0000"), F100.ToString("0.0000"))
                        End If
                    Case Else
                        Text = My.Resources.StormApp_Known_Qs_only
                End Select
                OPr.FontSize = 8 * FontScale
                ' Values below 1 use the note that omits the return period, since no coefficient
                ' set was chosen.
                If HHVal(RTNP) < 1 Then
                    'No rain return period to print
                    OPr.Write(String.Format(My.Resources.printmod_NOTES___Inlet_N_Values____0____1______Indicates_Known_Q_added_, NVI, Text))
                Else
                    OPr.Write(String.Format(My.Resources.printmod_NOTES___Inlet_N_Values____0____1_____Return_period____2__Yrs_______Indicates_Known_Q_added_, NVI, Text, RTNP))
                End If
                ' This is the curb opening type shared by all curb inlets, shown by its enum name.
                OPr.Write(String.Format(My.Resources.printmod__All_curb_inlets_are__0__throat_, EnumFuncs.EnumToString(GetType(DCurbOpeningType), DCurbOpening, True)))
                OPr.FontSize = 6 * FontScale
                Text = GetTitleAndVersionStr()
                ' Subtracting the text width from 106 right-aligns the title and version string
                ' against the border in 6-point text.
                OPr.CurrentX = 106 - OPr.TextWidth(Text)
                OPr.CurrentY = 76.5
                OPr.Write(Text)
                ' Leaving here on the last line means no empty page or preview box is created
                ' after the report.
                If X = Too Then Exit For
				' A new page follows the same preview-box steps as the first page, or calls
				' NewPage on the printer. Setting LineCount back to 0 makes the next row draw a
				' fresh header.
				If Preview Then
					PvIndex = PvIndex + 1
					If PrintPreview.PreviewPic.Count - 1 < PvIndex Then
						PrintPreview.PreviewPic.Add(New HydroPictureBox)
					End If
					CType(PrintPreview.PreviewPic.Item(PvIndex), HydroPictureBox).CreateHydroGraphics()
					OPr = PrintPreview.PreviewPic.Item(PvIndex)
				Else 
					OPr.NewPage()
				End If
				LineCount = 0
			Else 
				' Only a non-zero LineCount is checked, so it just records that this page's header
				' has already been drawn.
				LineCount = LineCount + 1
			End If 
		Next X
		
	End Sub
End Module
