' Prints a paged table of inlet time-of-concentration data, one row per line index from From to
' Too, either to the printer or onto preview picture boxes. The output object OPr, the counters
' PvIndex, LineCount and PageNo, and the per-line input arrays are shared state that this routine
' reads and writes. Each page starts with a ruled grid and three header rows. Each line then gets
' its number, a width-trimmed ID, its method, and per-segment sheet, shallow and channel values,
' with travel times computed in place. When the cursor passes the body area, or the last line is
' reached, a footer is written and a new page or preview picture is started.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module PrintMod3
	''' <summary>
	''' Walks the line indices From, From+StepVal, and so on up to Too; the parameters are only
	''' read. The loop counters X and Y are not declared here, so they are shared variables that
	''' keep their final values after the call. The cursor position decides a page break; LineCount
	''' only marks a fresh page by being 0.
	''' </summary>
	Public Sub TcReport(ByRef From As Short, ByRef Too As Short, ByRef StepVal As Short)
		' Velocity holds whichever segment velocity was computed last, RR holds the channel
		' hydraulic radius, and qp holds the sheet-flow travel time.
		Dim Velocity, RR, qp As Single
		
		Dim L As Short
		' Receives the channel travel time in minutes, despite its name.
		Dim Slope As Single
		' Receives the shallow concentrated flow travel time in minutes.
		Dim Shallow As Single
		
		' Width, in scale units, of the last trial prefix of the line ID; it stays 0 only when the
		' ID is empty.
		Dim LidI As Single
		
		' Number of segment rows this line prints, from 0 to 3.
		Dim s As Short

        ' In preview mode each page is a separate picture. An existing picture at PvIndex is
        ' reused, otherwise one is appended, and its graphics are created before OPr is pointed at
        ' it.
        If Preview Then
            PvIndex = PvIndex + 1
            'UPGRADE_WARNING: Couldn't resolve default property of object PrintPreview.PreviewPic(PvIndex). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            If PrintPreview.PreviewPic.Count - 1 < PvIndex Then PrintPreview.PreviewPic.Add(New HydroPictureBox)
            'UPGRADE_WARNING: Couldn't resolve default property of object PrintPreview.PreviewPic(PvIndex). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            DirectCast(PrintPreview.PreviewPic(PvIndex), HydroPictureBox).CreateHydroGraphics()
            'UPGRADE_WARNING: Couldn't resolve default property of object PrintPreview.PreviewPic(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            OPr = PrintPreview.PreviewPic(PvIndex)
        End If

        'Lets get some preliminaries out of the way.
        LineCount = 0
		' PageNo counts pages within this report only and is printed in each header.
		PageNo = 0
		' Orientation is set only on the printer path; preview pictures are not given an
		' orientation.
		If Not Preview Then
			OPr.Orientation = 2
		End If
        OPr.FontName = "Arial"
		OPr.ForeColor = QBColor(0)
        OPr.FontSize = 8 * FontScale
        ' Maps the page to 108 by 80 user units; every CurrentX, CurrentY and Line coordinate
        ' below is in these units.
        OPr.Scale(0, 0, 108, 80)
		OPr.DrawStyle = 0
		OPr.DrawWidth = 3
		OPr.FillStyle = 1
		For X = From To Too Step StepVal
			'
			'        Setup initial titles.
			'
			If LineCount = 0 Then
				' Scale, font and pen are set again for each page, since OPr may now be a
				' different preview picture from the one configured above.
				OPr.ScaleMode = 0
				OPr.Scale(0, 0, 108, 80)
				OPr.DrawWidth = 1
				OPr.Print(String.Empty)
				OPr.Font = New System.Drawing.Font("Arial", 8 * FontScale)
                OPr.FontName = "Arial"
                OPr.FontSize = 8 * FontScale
				OPr.DrawWidth = PgBorderWidth
                OPr.ForeColor = QBColor(0)
                ''Draws border around individual 1900 report parts
                OPr.Line(4, 5, 107, 76,  , True)
                ' The line at y 13 closes the header and the line at y 73 opens the footer band.
                ' Vertical lines starting at y 5 bound the column groups (line, ID, method, sheet,
                ' shallow, channel, total). Those starting at y 8 split a group into subcolumns
                ' under its title.
                OPr.Line(4, 13, 107, 13)
                OPr.Line(4, 73, 107, 73)
                OPr.Line(8, 5, 8, 73)
                OPr.Line(18, 5, 18, 73)
                OPr.Line(23, 5, 23, 73)
                OPr.Line(28, 8, 28, 73)
                OPr.Line(33, 8, 33, 73)
                OPr.Line(37, 8, 37, 73)
                OPr.Line(41, 8, 41, 73)
                OPr.Line(46, 5, 46, 73)
                OPr.Line(51, 8, 51, 73)
                OPr.Line(55, 8, 55, 73)
                OPr.Line(60, 8, 60, 73)
                OPr.Line(64, 8, 64, 73)
                OPr.Line(69, 5, 69, 73)
                OPr.Line(74, 8, 74, 73)
                OPr.Line(79, 8, 79, 73)
                OPr.Line(83, 8, 83, 73)
                OPr.Line(88, 8, 88, 73)
                OPr.Line(92, 8, 92, 73)
                OPr.Line(97, 8, 97, 73)
                OPr.Line(102, 5, 102, 73)
                ' Separates the group titles on y 6 from the subheadings across the sheet, shallow
                ' and channel groups.
                OPr.Line(23, 8, 102, 8)
                ' Short footer dividers separate the project, minimum Tc, line count and date
                ' fields, which are written at x 5, 36, 68 and 88.
                OPr.Line(33, 73, 33, 76)
                OPr.Line(64, 73, 64, 76)
                OPr.Line(83, 73, 83, 76)
                PageNo = PageNo + 1
                OPr.CurrentX = 4
                OPr.CurrentY = 2
                OPr.FontBold = True
                ' The title is larger and bold; the size goes back to 8 before the page number so
                ' that it fits at x 103.
                OPr.FontSize = 18 * FontScale
                ''Prints the - Inlet Time of Concentration Tabulation
                OPr.Write(My.Resources.PrintMod3_Storm_Sewer_Inlet_Time_Tabulation)
                OPr.FontSize = 8 * FontScale
                OPr.CurrentX = 103
                OPr.CurrentY = 2

                OPr.Write(System.String.Format(My.Resources.StormApp_Page__0_, PageNo))
                ''Prints column names
                'Column One
                OPr.CurrentY = 6
                ' Group titles share row y 6; each Write leaves the cursor on the same row, so
                ' only CurrentX is set between them.
                OPr.CurrentX = 4.2
                OPr.Write(My.Resources.StormApp_Line)
                OPr.CurrentX = 9
                OPr.Write(My.Resources.StormApp_Line_ID)

                'Column 2
                OPr.CurrentX = 18.2
                OPr.Write(My.Resources.StormApp_Tc)
                'Column 3
                OPr.CurrentX = 31
                OPr.Write(My.Resources.StormApp_Sheet_Flow)
                'Column 4
                OPr.CurrentX = 49
                OPr.Write(My.Resources.StormApp_Shallow_Concentrated_Flow)
                'Column 5
                OPr.CurrentX = 81
                OPr.Write(My.Resources.StormApp_Channel_Flow)
                'Column 6
                OPr.CurrentX = 102.2
                OPr.Write(My.Resources.StormApp_Total)


                 'Column 1 
                OPr.CurrentX = 4.2
                OPr.CurrentY = 8.25
                OPr.Write(My.Resources.StormApp_No_)

                'Column 2
                OPr.CurrentX = 18.2
                OPr.Write(My.Resources.StormApp_Method)
                'Column 3
                OPr.CurrentX = 23.2
                OPr.Write(My.Resources.PrintMod3_n_)
                OPr.CurrentX = 28.2
                OPr.Write(My.Resources.PrintMod3_flow)
                OPr.CurrentX = 33.2
                OPr.Write(My.Resources.PrintMod3_2_yr)
                OPr.CurrentX = 37.2
                OPr.Write(My.Resources.PrintMod3_Land)
                OPr.CurrentX = 41.2
                OPr.Write(My.Resources.StormApp_Travel)

                'Column 4
                OPr.CurrentX = 46.2
                OPr.Write(My.Resources.PrintMod3_flow)
                OPr.CurrentX = 51.2
                OPr.Write(My.Resources.PrintMod3_Water)
                OPr.CurrentX = 55.2
                OPr.Write(My.Resources.PrintMod3_Surf)
                OPr.CurrentX = 60.2
                OPr.Write(My.Resources.StormApp_Ave)
                OPr.CurrentX = 64.2
                OPr.Write(My.Resources.StormApp_Travel)

                'Column 5
                OPr.CurrentX = 69.2
                OPr.Write(My.Resources.PrintMod3_X_sec)
                OPr.CurrentX = 74.2
                OPr.Write(My.Resources.PrintMod3_Wetted)
                OPr.CurrentX = 79.2
                OPr.Write(My.Resources.PrintMod3_Chan)
                OPr.CurrentX = 83.2
                OPr.Write(My.Resources.PrintMod3_n_)
                OPr.CurrentX = 88.2
                OPr.Write(My.Resources.StormApp_Vel)
                OPr.CurrentX = 92.2
                OPr.Write(My.Resources.PrintMod3_flow)
                OPr.CurrentX = 97.2
                OPr.Write(My.Resources.StormApp_Travel)

                 'Column 6
                OPr.CurrentX = 102.2
                ' Print ends the first subheading row, so the Writes that follow land on the next
                ' text row without setting CurrentY.
                OPr.Print(My.Resources.StormApp_Travel)

                'Column 3
                OPr.CurrentX = 23.2
                OPr.Write(My.Resources.StormApp_Value)
                OPr.CurrentX = 28.2
                OPr.Write(My.Resources.StormApp_Length)
                OPr.CurrentX = 33.2
                OPr.Write(My.Resources.PrintMod3_24h_P)
                OPr.CurrentX = 37.2
                OPr.Write(My.Resources.StormApp_Slope)
                OPr.CurrentX = 41.2
                OPr.Write(My.Resources.StormApp_Time)
                OPr.CurrentX = 46.2
                OPr.Write(My.Resources.StormApp_Length)
                OPr.CurrentX = 51.2
                OPr.Write(My.Resources.StormApp_Slope)
                OPr.CurrentX = 55.2
                OPr.Write(My.Resources.PrintMod3_Descr)
                OPr.CurrentX = 60.2
                OPr.Write(My.Resources.StormApp_Vel)
                OPr.CurrentX = 64.2
                OPr.Write(My.Resources.StormApp_Time)
                OPr.CurrentX = 69.2
                OPr.Write(My.Resources.StormApp_Area)
                OPr.CurrentX = 74.2
                OPr.Write(My.Resources.PrintMod3_Perim)
                OPr.CurrentX = 79.2
                OPr.Write(My.Resources.StormApp_Slope)
                OPr.CurrentX = 83.2
                OPr.Write(My.Resources.StormApp_Value)
                OPr.CurrentX = 92.2
                OPr.Write(My.Resources.StormApp_Length)
                OPr.CurrentX = 97.2
                OPr.Write(My.Resources.StormApp_Time)
                OPr.CurrentX = 102.2
                ' Ends the second subheading row; the unit row follows on the next text line.
                OPr.Print(My.Resources.StormApp_Time)

                OPr.CurrentX = 12
                OPr.CurrentX = 28.2
                ' Unit labels are looked up at print time from the unit display map rather than
                ' written as fixed text.
                OPr.Write(EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet))
                OPr.CurrentX = 33.2
                OPr.Write(EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitIn))
                OPr.CurrentX = 37.2
                OPr.Write(My.Resources.StormApp_PercentBracket)
                OPr.CurrentX = 41.2
                OPr.Write(My.Resources.StormApp__min_Brackets)
                OPr.CurrentX = 46.2
                OPr.Write(EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet))
                OPr.CurrentX = 51.2
                OPr.Write(My.Resources.StormApp_PercentBracket)

                OPr.CurrentX = 60.2
                OPr.Write(EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitVel))
                OPr.CurrentX = 64.2
                OPr.Write(My.Resources.StormApp__min_Brackets)

                OPr.CurrentX = 69.2
                OPr.Write(EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitArea))
                OPr.CurrentX = 74.2
                OPr.Write(EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet))
                OPr.CurrentX = 79.2
                OPr.Write(My.Resources.StormApp_PercentBracket)

                OPr.CurrentX = 92.2
                OPr.Write(EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet))
                OPr.CurrentX = 97.2
                OPr.Write(My.Resources.StormApp__min_Brackets)

                OPr.CurrentX = 102.2
                OPr.Write(My.Resources.StormApp__min_Brackets)

                ' Leaves the cursor at y 13, the top of the body; the Print at the start of each
                ' row advances it before any data is written.
                OPr.CurrentX = 5
                OPr.CurrentY = 13
                OPr.FontBold = False

            End If
            ' Each line starts on a new text row; on a fresh page this also finishes the open unit
            ' row.
            OPr.Print()
            OPr.CurrentX = 5
            OPr.Write(X.ToString("0"))
            OPr.CurrentX = 8.5

            LidI = 0
            ' Tries the ID from full length downward, one character shorter each time, and writes
            ' the longest prefix whose printed width is at most 9 units, which fits between the
            ' column lines at 8 and 18. For example, if the full ID is 11 units wide and dropping
            ' two characters gives 8.7, that shorter prefix is written. If even one character is
            ' wider than 9, nothing is written.
            For L = VB.Len(LID(X)) To 1 Step -1
                LidI = OPr.TextWidth(VB.Left(LID(X), L))
                If LidI <= 9 Then
                    OPr.Write(VB.Left(LID(X), L))
                    Exit For
                End If
            Next L
            ' LidI stays 0 only for an empty ID, because the loop body never runs.
            If LidI = 0 Then
                OPr.Write(String.Empty)
            End If
            ''Figures which methods to print out

            If TcMethod(X) = TcMethodType.StormApp_TR55 Then
                s = 0
                For Y = 1 To 3
                    If (SHEETPRECIP(X, Y) > 0 And SHEETSLOPE(X, Y) > 0 And SHEETNV(X, Y) > 0 And SHEETFL(X, Y) > 0) Then
                        s = Y
                    End If
                    If (SHALLOWFL(X, Y) > 0 And SHALLOWSLOPE(X, Y) > 0) Then
                        s = Y
                    End If
                    If (CHANNELAREA(X, Y) > 0 And CHANNELWP(X, Y) > 0 And CHANNELSLOPE(X, Y) > 0 And CHANNELFL(X, Y) > 0) Then
                        s = Y
                    End If
                Next
            Else
                s = 1
            End If

            'Writes in Column 2  Method Type Name for tc

            OPr.CurrentX = 18.2
            OPr.Write(EnumFuncs.EnumToString(GetType(TcMethodType), TcMethod(X), True))

            ' Prints the segment rows for this line; a method with no Case here prints only its
            ' name and total.
            For Y = 1 To s
                Select Case TcMethod(X)
                    Case TcMethodType.StormApp_FAA
                        ' The FAA case fills only the shallow columns and requires a positive
                        ' length and INTM before dividing by INTM.
                        If SHALLOWFL(X, Y) > 0 And INTM(X) > 0 Then
                            OPr.CurrentX = 46.5
                            OPr.Write(SHALLOWFL(X, Y).ToString(UnitFormat))
                            OPr.CurrentX = 51.5
                            OPr.Write(SHALLOWSLOPE(X, Y).ToString("0.00"))
                            OPr.CurrentX = 55.5
                            ' The surface column shows RC(X) for this method in place of a land
                            ' description.
                            OPr.Write(RC(X).ToString(UnitFormat))
                            OPr.CurrentX = 60.5
                            ' Velocity is back-computed from length and INTM: length 600 with INTM
                            ' 10 min gives 600 / 600 = 1.00 length units per second.
                            Velocity = SHALLOWFL(X, Y) / (INTM(X) * 60)
                            OPr.Write(Velocity.ToString(UnitFormat))
                            OPr.CurrentX = 65
                            OPr.Write(INTM(X).ToString("0.00"))
                        End If

                    Case TcMethodType.StormApp_TR55
                        If SHEETFL(X, Y) > 0 Then
                            ''Column 3
                            OPr.CurrentX = 24
                            OPr.Write(SHEETNV(X, Y).ToString("0.000"))

                            OPr.CurrentX = 28.5
                            OPr.Write(SHEETFL(X, Y).ToString(UnitFormat))

                            OPr.CurrentX = 34
                            OPr.Write(SHEETPRECIP(X, Y).ToString(UnitFormat))

                            OPr.CurrentX = 38
                            OPr.Write(SHEETSLOPE(X, Y).ToString("0.00"))

                            ' TR-55 sheet flow travel time in hours is Tt = 0.007 (nL)^0.8 /
                            ' (P2^0.5 s^0.4), with slope converted from percent. For n 0.24, L
                            ' 100, P 3.5 and 2 percent: 24^0.8 = 12.71, 3.5^0.5 = 1.871 and
                            ' 0.02^0.4 = 0.209, giving 0.228 h, which the next line turns into
                            ' 13.65 min.
                            qp = 0.007 * ((SHEETNV(X, Y) * SHEETFL(X, Y)) ^ 0.8) / (SHEETPRECIP(X, Y) ^ 0.5 * (SHEETSLOPE(X, Y) / 100) ^ 0.4)
                            qp = qp * 60  'FROM HRS TO MINUTES
                            OPr.CurrentX = 42
                            OPr.Write(qp.ToString("0.00"))
                        End If

                        If SHALLOWFL(X, Y) > 0 Then 'Shallow Concentrated Velocity
                            'Column 4
                            OPr.CurrentX = 46.5
                            OPr.Write(SHALLOWFL(X, Y).ToString(UnitFormat))
                            OPr.CurrentX = 51.5
                            OPr.Write(SHALLOWSLOPE(X, Y).ToString("0.00"))
                            OPr.CurrentX = 55
                            OPr.Write(EnumFuncs.EnumToString(GetType(ShallowVelType), SHALLOWVEL(X, Y), True))
                            ' Shallow concentrated velocity is k times the square root of the
                            ' slope fraction, with k = 20.3282 for paved and 16.1345 for every
                            ' other surface type. Paved at 4 percent gives 20.3282 × 0.2 = 4.07.
                            Select Case SHALLOWVEL(X, Y)
                                Case ShallowVelType.Paved
                                    Velocity = 20.3282 * (SHALLOWSLOPE(X, Y) / 100) ^ 0.5
                                Case Else
                                    Velocity = 16.1345 * (SHALLOWSLOPE(X, Y) / 100) ^ 0.5
                            End Select
                            ' A zero slope yields zero velocity, and the travel time is then
                            ' reported as 0 instead of being divided. Length 400 at 4.07 gives 400
                            ' / 244 = 1.64 min.
                            If Velocity > 0 Then
                                Shallow = SHALLOWFL(X, Y) / (60 * Velocity)
                            Else
                                Shallow = 0
                            End If
                            OPr.CurrentX = 60.5
                            OPr.Write(Velocity.ToString(UnitFormat))
                            OPr.CurrentX = 65
                            OPr.Write(Shallow.ToString("0.00"))
                        End If

                        If CHANNELAREA(X, Y) > 0 Then 'Channel flow
                            OPr.CurrentX = 70
                            OPr.Write(CHANNELAREA(X, Y).ToString(UnitFormat))
                            OPr.CurrentX = 75
                            OPr.Write(CHANNELWP(X, Y).ToString(UnitFormat))
                            OPr.CurrentX = 80
                            OPr.Write(CHANNELSLOPE(X, Y).ToString("0.00"))
                            OPr.CurrentX = 84
                            OPr.Write(CHANNELNV(X, Y).ToString("0.000"))
                            ' The hydraulic radius is area ÷ wetted perimeter; a zero perimeter
                            ' gives 0, and the velocity and time columns then print 0.
                            If CHANNELWP(X, Y) > 0 Then
                                RR = CHANNELAREA(X, Y) / CHANNELWP(X, Y)
                            Else
                                RR = 0
                            End If
                            If RR > 0 And CHANNELNV(X, Y) > 0 And CHANNELSLOPE(X, Y) > 0 Then
                                ' Manning's equation, V = 1.49 R^0.67 S^0.5 / n. For area 10,
                                ' perimeter 12, 1 percent slope and n 0.035: R = 0.833, R^0.67 =
                                ' 0.885, and V = 1.49 × 0.885 × 0.1 / 0.035 = 3.77. Length 1000
                                ' then takes 1000 / (60 × 3.77) = 4.42 min.
                                Velocity = 1.49 * (RR ^ 0.67) * (CHANNELSLOPE(X, Y) / 100) ^ 0.5
                                Velocity = Velocity / CHANNELNV(X, Y)
                                Slope = CHANNELFL(X, Y) / (60 * Velocity)
                            Else
                                Velocity = 0
                                Slope = 0
                            End If
                            OPr.CurrentX = 89
                            OPr.Write(Velocity.ToString(UnitFormat))
                            OPr.CurrentX = 93
                            OPr.Write(CHANNELFL(X, Y).ToString("0"))
                            OPr.CurrentX = 98
                            OPr.Write(Slope.ToString("0.00"))
                        End If
                        ' Every segment row except the last ends with a line break; the last row
                        ' stays open so the total is written on it.
                        If Y < s Then
                            OPr.Print()
                        End If
                End Select
            Next

            ' The total column shows INTM(X), the line's stored time, not a sum of the segment
            ' times printed to its left.
            OPr.CurrentX = 103
            OPr.Print(INTM(X).ToString("0.00"))
            ' The body ends at y 69, above the footer divider at 73. The last line also triggers
            ' the footer, so the final page gets one.
            If OPr.CurrentY >= 69 Or X = Too Then
                OPr.CurrentY = 74
                OPr.CurrentX = 5
                ' The footer identifies the project by its name in bold or, when there is no name,
                ' by Title through the project-file format.
                If ProjectName = vbNullString Then
                    OPr.Write(String.Format(My.Resources.StormApp_Project_File____0_, Title))
                Else
                    OPr.FontBold = True
                    OPr.Write(ProjectName)
                    OPr.FontBold = False
                End If
                OPr.CurrentX = 36
                OPr.Write(String.Format(My.Resources.PrintMod3_Min__Tc_used_for_intensity_calculations____0__min, MinTc.ToString("0")))
                OPr.CurrentX = 68
                ' The count is |Too − From| + 1 whatever StepVal is; for example, From 3 To 12
                ' gives 10.
                OPr.Write(String.Format(My.Resources.StormApp_Number_of_lines___0_, (System.Math.Abs(Too - From) + 1).ToString("0")))
                OPr.CurrentX = 88
                OPr.Write(String.Format(My.Resources.StormApp_Date____0_, Format(Now, "d")))
                OPr.FontSize = 6 * FontScale
                Text = GetTitleAndVersionStr()
                ' The application title and version are right-aligned so their end sits at x 106,
                ' inside the border, in scaled 6-point text.
                OPr.CurrentX = 106 - OPr.TextWidth(Text)
                OPr.CurrentY = 76.5
                OPr.Write(Text)
                ' Leaves after the last footer, so no empty page or preview picture follows.
                If X = Too Then Exit For
                ' The next page is a new preview picture, set up as at the start, or a new printer
                ' page.
                If Preview Then
                    PvIndex = PvIndex + 1
                    'UPGRADE_WARNING: Couldn't resolve default property of object PrintPreview.PreviewPic(PvIndex). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    If PrintPreview.PreviewPic.Count - 1 < PvIndex Then PrintPreview.PreviewPic.Add(New HydroPictureBox)
                    'UPGRADE_WARNING: Couldn't resolve default property of object PrintPreview.PreviewPic(PvIndex). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    DirectCast(PrintPreview.PreviewPic(PvIndex), HydroPictureBox).CreateHydroGraphics()
                    'UPGRADE_WARNING: Couldn't resolve default property of object PrintPreview.PreviewPic(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    OPr = PrintPreview.PreviewPic(PvIndex)
                Else
                    OPr.NewPage()
                End If
                ' Resetting to 0 makes the next pass draw the grid and headers.
                LineCount = 0
            Else
            
                ' Adds 1 + s per line; only whether it is non-zero matters, for the header test.
                LineCount = LineCount + 2 + s - 1
            End If
            'End of X loop
        Next X
        ' End of the sub

    End Sub
End Module
