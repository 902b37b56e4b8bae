' Draws a landscape storm sewer tabulation report for line numbers From through Too, either onto
' print-preview picture boxes or onto the printer through the shared output object OPr. On each
' new page it first draws a ruled grid, headings and unit labels. It then writes one row per line
' from module arrays indexed by the loop variable X. When the cursor nears the bottom of the grid,
' or the last line is reached, it writes a footer with project, line count, run date and rainfall
' notes, then moves OPr to the next page. LineCount acts as the "new page" flag between these
' phases, and PvIndex tracks which preview box is current.
Option Strict Off
Option Explicit On


Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1TrueDBGrid
Partial Module PrintMod3

    ''' <summary>
    ''' PvIndex is incremented before use, so on entry it must hold the index of the last preview
    ''' page already used. From, Too and StepVal are only read. If the range is empty for the given
    ''' step, the loop body never runs and no footer is written.
    ''' </summary>
    Sub PRINTDOT(ByRef From As Short, ByRef Too As Short, ByRef StepVal As Short)
        ' In preview mode each page gets its own picture box. An existing box at PvIndex is reused
        ' and a new one is added only when the index runs past the list. CreateHydroGraphics is
        ' called before the box becomes OPr.
        If Preview Then
            PvIndex += 1
            If PvIndex > PrintPreview.PreviewPic.Count - 1 Then
                PrintPreview.PreviewPic.Add(New HydroPictureBox)
            End If
            CType(PrintPreview.PreviewPic.Item(PvIndex), HydroPictureBox).CreateHydroGraphics()
            OPr = PrintPreview.PreviewPic.Item(PvIndex)
        End If
        ' A LineCount of zero makes the first iteration draw the page header, and resetting PageNo
        ' makes numbering start at 1.
        LineCount = 0
        PageNo = 0
        ' Orientation 2 (landscape) is set only for the printer, matching the 108 by 80 user scale
        ' below.
        If Not Preview Then OPr.Orientation = 2
        OPr.FontName = "Arial"
        OPr.ForeColor = QBColor(0)
        OPr.FontSize = 8 * FontScale
        ' All positions that follow are in these user units: X runs 0 to 108 across and Y runs 0
        ' to 80 down.
        OPr.Scale(0, 0, 108, 80)
        OPr.DrawStyle = 0 'Solid
        OPr.DrawWidth = 3
        OPr.FillStyle = 1 'Transparent
        Dim W As Single
        Dim L As Short
        For X = From To Too Step StepVal
            ' The header runs on the first row and again after each page break, because the break
            ' resets LineCount to 0.
            If LineCount = 0 Then
                ' The scale and fonts are reapplied on every page because OPr may now be a fresh
                ' preview box or a new printer page. The footer also leaves the font at 6 points,
                ' so the size must be restored here.
                OPr.ScaleMode = 0
                OPr.Scale(0, 0, 108, 80)
                OPr.DrawWidth = 1
                OPr.Print("")
                OPr.Font = New Drawing.Font("Arial", 8 * FontScale)
                OPr.FontName = "Arial"
                OPr.FontSize = 8 * FontScale
                OPr.DrawWidth = PgBorderWidth
                OPr.ForeColor = QBColor(0)
                ' Outer box of the page. Y bands are 5 to 13 for the headings, 13 to 70 for the
                ' data rows, 70 to 73 for the footer line and 73 to 76 for the notes.
                OPr.Line(4, 5, 107, 76, , True)
                OPr.Line(4, 13, 107, 13)
                OPr.Line(4, 70, 107, 70)
                OPr.Line(4, 73, 107, 73)
                ' Column separators that start at Y 8 instead of 5 split a grouped heading into
                ' sub-columns. For example, the divider at 7.5 splits Station into Line and To.
                OPr.Line(7.5, 8, 7.5, 70)
                OPr.Line(11, 5, 11, 70)
                OPr.Line(15, 5, 15, 70)
                OPr.Line(19, 8, 19, 70)
                OPr.Line(23, 5, 23, 70)
                OPr.Line(27, 5, 27, 70)
                OPr.Line(31, 8, 31, 70)
                OPr.Line(35, 5, 35, 70)
                OPr.Line(39, 8, 39, 70)
                OPr.Line(43, 5, 43, 70)
                OPr.Line(47, 5, 47, 70)
                OPr.Line(51, 5, 51, 70)
                OPr.Line(55, 5, 55, 70)
                OPr.Line(59, 5, 59, 70)
                OPr.Line(63, 8, 63, 70)
                OPr.Line(67, 5, 67, 70)
                OPr.Line(72, 8, 72, 70)
                OPr.Line(77, 5, 77, 70)
                OPr.Line(82, 8, 82, 70)
                OPr.Line(87, 5, 87, 70)
                OPr.Line(92, 8, 92, 70)
                OPr.Line(97, 5, 97, 70)
                ' These short rules at Y 8 close off the grouped headings: Station (4 to 11),
                ' Drainage area (15 to 23), Area x C and Tc (27 to 43), and Pipe, Invert, HGL and
                ' Ground elevations (59 to 97).
                OPr.Line(4, 8, 11, 8)
                OPr.Line(15, 8, 23, 8)
                OPr.Line(27, 8, 43, 8)
                OPr.Line(59, 8, 97, 8)
                ' These dividers split the footer band into project name, line count and run date,
                ' matching the X positions 5, 68 and 88 used there.
                OPr.Line(67, 70, 67, 73)
                OPr.Line(87, 70, 87, 73)

                PageNo += 1

                OPr.CurrentX = 4
                OPr.CurrentY = 2
                OPr.FontBold = True
                OPr.FontSize = 18 * FontScale
                OPr.Write(My.Resources.PrintMod3_Storm_Sewer_Tabulation)
                OPr.FontSize = 8 * FontScale
                OPr.CurrentX = 103
                OPr.CurrentY = 2
                OPr.Write(String.Format(My.Resources.StormApp_Page__0_, PageNo))
                OPr.CurrentY = 6

                ' Heading text sits in rows at Y 6, 7.25, 8.5 and 11, each placed just right of
                ' its column rule.
                OPr.CurrentX = 4.25
                OPr.Write(My.Resources.PrintMod3_Station)
                OPr.CurrentX = 11.2
                OPr.Write(My.Resources.StormApp_Len)
                OPr.CurrentX = 15.2
                OPr.Write(My.Resources.PrintMod3_Drng_Area)
                OPr.CurrentX = 23.2
                OPr.Write(My.Resources.PrintMod3_Rnoff)
                OPr.CurrentX = 27.5
                OPr.Write(My.Resources.PrintMod3_Area_x_C)
                OPr.CurrentX = 37
                OPr.Write(My.Resources.StormApp_Tc)
                OPr.CurrentX = 43.2
                OPr.Write(My.Resources.PrintMod3_Rain)
                OPr.CurrentX = 47.2
                OPr.Write(My.Resources.StormApp_Total)
                OPr.CurrentX = 51.2
                OPr.Write(My.Resources.StormApp_Cap)
                OPr.CurrentX = 55
                OPr.Write(My.Resources.StormApp_Vel)
                OPr.CurrentX = 60.2
                OPr.Write(My.Resources.StormApp_Pipe)
                OPr.CurrentX = 67.2
                OPr.Write(My.Resources.StormApp_Invert_Elev)
                OPr.CurrentX = 77.5
                OPr.Write(My.Resources.PrintMod3_HGL_Elev)
                OPr.CurrentX = 87.2
                OPr.Write(My.Resources.PrintMod3_Grnd___Rim_Elev)
                OPr.CurrentX = 98.5
                OPr.Write(My.Resources.StormApp_Line_ID)

                OPr.CurrentX = 23.2
                OPr.CurrentY = 7.25
                OPr.Write(My.Resources.StormApp_lowercaseCoeff)
                OPr.CurrentX = 43.2
                OPr.Write(My.Resources.StormApp_BracketI)
                OPr.CurrentX = 47.2
                OPr.Write(My.Resources.PrintMod3_flow)
                OPr.CurrentX = 51.2
                OPr.Write(My.Resources.PrintMod3_full)
                OPr.CurrentX = 4.25
                OPr.CurrentY = 8.5
                OPr.Write(My.Resources.StormApp_Line)
                OPr.CurrentX = 7.7
                OPr.Write(My.Resources.StormApp_To)
                OPr.CurrentX = 15.2
                OPr.Write(My.Resources.StormApp_Incr)
                OPr.CurrentX = 19.3
                OPr.Write(My.Resources.StormApp_Total)
                OPr.CurrentX = 27.2
                OPr.Write(My.Resources.StormApp_Incr)
                OPr.CurrentX = 31.2
                OPr.Write(My.Resources.StormApp_Total)
                OPr.CurrentX = 35.2
                OPr.Write(My.Resources.StormApp_Inlet)
                OPr.CurrentX = 39.2
                OPr.Write(My.Resources.PrintMod3_Syst)
                OPr.CurrentX = 59.2
                OPr.Write(My.Resources.StormApp_Size)
                OPr.CurrentX = 63.2
                OPr.Write(My.Resources.StormApp_Slope)
                OPr.CurrentX = 67.2
                OPr.Write(My.Resources.StormApp_Dn)
                OPr.CurrentX = 72.2
                OPr.Write(My.Resources.StormApp_Up)
                OPr.CurrentX = 77.2
                OPr.Write(My.Resources.StormApp_Dn)
                OPr.CurrentX = 82.2
                OPr.Write(My.Resources.StormApp_Up)
                OPr.CurrentX = 87.5
                OPr.Write(My.Resources.StormApp_Dn)
                OPr.CurrentX = 92.5
                OPr.Write(My.Resources.StormApp_Up)

                OPr.Print()

                OPr.CurrentX = 7.7
                OPr.Write(My.Resources.StormApp_Line)
                OPr.CurrentX = 11.2
                OPr.CurrentY = 11
                ' Unit labels come from unitTypeMap, so the headings follow whatever unit system
                ' is active.
                OPr.Write(unitTypeMap.lookUpDisplayString(UnitFeet))
                OPr.CurrentX = 15.2
                OPr.Write(unitTypeMap.lookUpDisplayString(UnitAcre))
                OPr.CurrentX = 19.3
                OPr.Write(unitTypeMap.lookUpDisplayString(UnitAcre))
                OPr.CurrentX = 23.2
                OPr.Write(My.Resources.StormApp__CBracket)
                OPr.CurrentX = 35.2
                OPr.Write(My.Resources.StormApp__min_Brackets)
                OPr.CurrentX = 39.2
                OPr.Write(My.Resources.StormApp__min_Brackets)
                OPr.CurrentX = 43.2
                OPr.Write(unitTypeMap.lookUpDisplayString(UnitIntensity))
                OPr.CurrentX = 47.2
                OPr.Write(unitTypeMap.lookUpDisplayString(UnitQ))
                OPr.CurrentX = 51.2
                OPr.Write(unitTypeMap.lookUpDisplayString(UnitQ))
                OPr.CurrentX = 55.2
                OPr.Write(unitTypeMap.lookUpDisplayString(UnitVel))

                If GoMetric Then
                    OPr.CurrentX = 59.2
                Else
                    OPr.CurrentX = 59.2
                End If

                OPr.Write(unitTypeMap.lookUpDisplayString(UnitIn))
                OPr.CurrentX = 63.2
                OPr.Write(My.Resources.StormApp_PercentBracket)
                OPr.CurrentX = 67.2
                OPr.Write(unitTypeMap.lookUpDisplayString(UnitFeet))
                OPr.CurrentX = 72.2
                OPr.Write(unitTypeMap.lookUpDisplayString(UnitFeet))
                OPr.CurrentX = 77.2
                OPr.Write(unitTypeMap.lookUpDisplayString(UnitFeet))
                OPr.CurrentX = 82.2
                OPr.Write(unitTypeMap.lookUpDisplayString(UnitFeet))
                OPr.CurrentX = 87.5
                OPr.Write(unitTypeMap.lookUpDisplayString(UnitFeet))
                OPr.CurrentX = 92.5
                OPr.Write(unitTypeMap.lookUpDisplayString(UnitFeet))
                ' The cursor is parked just below the heading rule at Y 13, so the first data row
                ' lands in the body band. Bold is turned off for the data.
                OPr.CurrentX = 5
                OPr.CurrentY = 14
                OPr.FontBold = False
            End If
            ' Each row begins with a Print that moves down one text line from where the previous
            ' row ended.
            OPr.Print()
            OPr.CurrentX = 4.75
            OPr.Write(X.ToString("0"))
            OPr.CurrentX = 8.25
            ' A downstream line number of 0 prints the End label instead of a number.
            If DNSLN(X) = 0 Then
                OPr.Write(My.Resources.StormApp_End)
            Else
                OPr.Write(DNSLN(X).ToString("0"))
            End If
            Text = RLC(X).ToString(LineFormat)
            ' Centring is done by subtracting half the text width from the column centre. With a
            ' width of 2.0, text starts at 12 and is centred on 13, inside the 11 to 15 column.
            OPr.CurrentX = 13 - (0.5 * OPr.TextWidth(Text))
            OPr.Write(Text)
            OPr.CurrentX = 15.5
            OPr.Write(A(X).ToString("0.00"))
            OPr.CurrentX = 19.5
            ' Values under 100 keep two decimals and larger values drop to one, so the text stays
            ' inside a 4-unit column. For example, 12.345 prints as 12.35 and 150.26 prints as
            ' 150.3.
            If SUMA(X) < 100 Then
                OPr.Write(SUMA(X).ToString("0.00"))
            Else
                OPr.Write(SUMA(X).ToString("0.0"))
            End If
            OPr.CurrentX = 23.7
            OPr.Write(RC(X).ToString("0.00"))
            OPr.CurrentX = 27.5
            ' Incremental C x A is computed here rather than read from an array. For example, A
            ' 2.00 times RC 0.50 prints 1.00.
            OPr.Write((A(X) * RC(X)).ToString("0.00"))
            OPr.CurrentX = 31.5
            If SUMCA(X) < 100 Then
                OPr.Write(SUMCA(X).ToString("0.00"))
            Else
                OPr.Write(SUMCA(X).ToString("0.0"))
            End If
            OPr.CurrentX = 35.75
            OPr.Write(INTM(X).ToString("0.0"))
            OPr.CurrentX = 39.5
            OPr.Write(TC(X).ToString("0.0"))
            OPr.CurrentX = 43.75
            OPr.Write(i(X).ToString("0.0"))
            OPr.CurrentX = 47.5
            If QCH(X) < 100 Then
                OPr.Write(QCH(X).ToString(UnitFormat))
            Else
                OPr.Write(QCH(X).ToString("0.0"))
            End If

            ' Capacity uses the same under-100 rule as total flow but is centred on 53 instead of
            ' left-aligned.
            If QCAP(X) < 100 Then
                Text = QCAP(X).ToString(UnitFormat)
            Else
                Text = QCAP(X).ToString("0.0")
            End If
            OPr.CurrentX = 53 - (0.5 * OPr.TextWidth(Text))
            OPr.Write(Text)

            ' The printed velocity is the mean of the downstream and upstream velocities, so 4 and
            ' 6 print as 5 in UnitFormat.
            Text = ((VUP(X) + VDN(X)) / 2).ToString(UnitFormat)
            OPr.CurrentX = 57 - (0.5 * OPr.TextWidth(Text))
            OPr.Write(Text)
            ' Pipe rise is converted with InchPerFt and shown as a whole number. If InchPerFt is
            ' 12, a rise of 1.5 prints 18.
            Text = (PRISE(X) * InchPerFt).ToString("0")
            ' A barrel count above 1 is appended as "450,2b" in metric or "18(2b)" otherwise. A
            ' single barrel shows no suffix.
            If Nb(X) > 1 Then
                If GoMetric Then
                    Text = Text & "," & Nb(X).ToString("0") & "b"
                Else
                    Text = Text & "(" & Nb(X).ToString("0") & "b)"
                End If
            End If
            OPr.CurrentX = 61 - (0.5 * OPr.TextWidth(Text))
            OPr.Write(Text)
            OPr.CurrentX = 63.75
            ' Slope is stored as a fraction and printed as a percent, so 0.0050 prints 0.50.
            OPr.Write((SLINV(X) * 100).ToString("0.00"))
            OPr.CurrentX = 67.5
            OPr.Write(INVD(X).ToString(UnitFormat))
            OPr.CurrentX = 72.5
            OPr.Write(INVU(X).ToString(UnitFormat))
            OPr.CurrentX = 77.5
            OPr.Write(HGDN(X).ToString(UnitFormat))
            OPr.CurrentX = 82.5
            OPr.Write(HGUP(X).ToString(UnitFormat))
            OPr.CurrentX = 87.5
            OPr.Write(GED(X).ToString(UnitFormat))
            OPr.CurrentX = 92.5
            OPr.Write(GE(X).ToString(UnitFormat))
            ' The line ID is cut to the longest prefix whose width is at most 9 units, which keeps
            ' it inside the right border at 107. The Print both writes it and ends the row.
            OPr.CurrentX = 97.5
            W = 0
            For L = Len(LID(X)) To 1 Step -1
                W = OPr.TextWidth(Left(LID(X), L))
                If W <= 9 Then OPr.Print(Left(LID(X), L)) : Exit For
            Next L
            ' An empty LID skips the loop and leaves W at 0. This Print keeps the cursor handling
            ' the same as when an ID was printed.
            If W = 0 Then OPr.Print()
            ' Non-circular sections get a second text line under the size column, for example "x
            ' 36 b" for a box or "x 36 e" for an ellipse, because the Print above already moved
            ' the cursor down.
            If LTYPE(X) <> LineType.StormApp_Cir Then
                Select Case LTYPE(X)
                    Case LineType.StormApp_Box
                        Text = "b"
                    Case LineType.StormApp_Ell
                        Text = "e"
                End Select
                Text = "x " & (PSPAN(X) * InchPerFt).ToString("0") & " " & Text
                OPr.CurrentX = 61 - (0.5 * OPr.TextWidth(Text))
                OPr.Write(Text)
                LineCount += 1
            End If

            ' Page breaks are decided by the cursor position, not by LineCount. Once a row ends at
            ' or below Y 66 (the body ends at 70), or the last line is reached, the footer is
            ' written.
            If OPr.CurrentY >= 66 Or X = Too Then
                OPr.CurrentY = 71
                OPr.CurrentX = 5
                ' Without a project name the footer falls back to the file title. Otherwise the
                ' name is printed in bold.
                If ProjectName = vbNullString Then
                    OPr.Write(String.Format(My.Resources.StormApp_Project_File____0_, Title))
                Else
                    OPr.FontBold = True
                    OPr.Write(ProjectName)
                    OPr.FontBold = False
                End If
                OPr.CurrentX = 68
                ' The count is the size of the range regardless of direction. From 1 to Too 25 and
                ' From 25 to Too 1 both give 25.
                OPr.Write(String.Format(My.Resources.StormApp_Number_of_lines___0_, (Math.Abs(Too - From) + 1).ToString("0")))
                OPr.CurrentX = 88
                OPr.Write(String.Format(My.Resources.StormApp_Run_Date____0_, Format(Now, "d")))
                OPr.CurrentX = 5
                OPr.CurrentY = 74
                ' HHVal(RTNP) selects which coefficient set (B, D, E and F with suffix 1, 2, 3, 5,
                ' 10, 25, 50 or 100) describes the rainfall. The FHA form prints three
                ' coefficients to two decimals; the other form prints four to four decimals. For
                ' suffixes 3 and up, that form uses the Ln Tc wording instead of the inlet-time
                ' wording. Any other value prints the Known Qs only note.
                Select Case HHVal(RTNP)
                    Case 1
                        If IDFType = IntensityDurationFrequencyType.StormApp_FHA Then
                            Text = String.Format(My.Resources.StormApp_Intensity____0_____Inlet_time____1______2_, B1.ToString("0.00"), D1.ToString("0.00"), E1.ToString("0.00"))
                        Else
                            Text = String.Format(My.Resources.StormApp_Intensity____0_____1__X_____2__X__2____3__X__3______X___Inlet_time__min_, B1.ToString("0.0000"), D1.ToString("0.0000"), E1.ToString("0.0000"), F1.ToString("0.0000"))
                        End If
                    Case 2
                        If IDFType = IntensityDurationFrequencyType.StormApp_FHA Then
                            Text = String.Format(My.Resources.StormApp_Intensity____0_____Inlet_time____1______2_, B2.ToString("0.00"), D2.ToString("0.00"), E2.ToString("0.00"))
                        Else
                            Text = String.Format(My.Resources.StormApp_Intensity____0_____1__X_____2__X__2____3__X__3______X___Inlet_time__min_, B2.ToString("0.0000"), D2.ToString("0.0000"), E2.ToString("0.0000"), F2.ToString("0.0000"))
                        End If
                    Case 3
                        If IDFType = IntensityDurationFrequencyType.StormApp_FHA Then
                            Text = String.Format(My.Resources.StormApp_Intensity____0_____Inlet_time____1______2_, B3.ToString("0.00"), D3.ToString("0.00"), E3.ToString("0.00"))
                        Else
                            Text = String.Format(My.Resources.StormApp_Intensity____0_____1__X_____2__X__2____3__X__3______X___Ln_Tc__min_, B3.ToString("0.0000"), D3.ToString("0.0000"), E3.ToString("0.0000"), F3.ToString("0.0000"))
                        End If
                    Case 5
                        If IDFType = IntensityDurationFrequencyType.StormApp_FHA Then
                            Text = String.Format(My.Resources.StormApp_Intensity____0_____Inlet_time____1______2_, B5.ToString("0.00"), D5.ToString("0.00"), E5.ToString("0.00"))
                        Else
                            Text = String.Format(My.Resources.StormApp_Intensity____0_____1__X_____2__X__2____3__X__3______X___Ln_Tc__min_, B5.ToString("0.0000"), D5.ToString("0.0000"), E5.ToString("0.0000"), F5.ToString("0.0000"))
                        End If
                    Case 10
                        If IDFType = IntensityDurationFrequencyType.StormApp_FHA Then
                            Text = String.Format(My.Resources.StormApp_Intensity____0_____Inlet_time____1______2_, B10.ToString("0.00"), D10.ToString("0.00"), E10.ToString("0.00"))
                        Else
                            Text = String.Format(My.Resources.StormApp_Intensity____0_____1__X_____2__X__2____3__X__3______X___Ln_Tc__min_, B10.ToString("0.0000"), D10.ToString("0.0000"), E10.ToString("0.0000"), F10.ToString("0.0000"))
                        End If
                    Case 25
                        If IDFType = IntensityDurationFrequencyType.StormApp_FHA Then
                            Text = String.Format(My.Resources.StormApp_Intensity____0_____Inlet_time____1______2_, B25.ToString("0.00"), D25.ToString("0.00"), E25.ToString("0.00"))
                        Else
                            Text = String.Format(My.Resources.StormApp_Intensity____0_____1__X_____2__X__2____3__X__3______X___Ln_Tc__min_, B25.ToString("0.0000"), D25.ToString("0.0000"), E25.ToString("0.0000"), F25.ToString("0.0000"))
                        End If
                    Case 50
                        If IDFType = IntensityDurationFrequencyType.StormApp_FHA Then
                            Text = String.Format(My.Resources.StormApp_Intensity____0_____Inlet_time____1______2_, B50.ToString("0.00"), D50.ToString("0.00"), E50.ToString("0.00"))
                        Else
                            Text = String.Format(My.Resources.StormApp_Intensity____0_____1__X_____2__X__2____3__X__3______X___Ln_Tc__min_, B50.ToString("0.0000"), D50.ToString("0.0000"), E50.ToString("0.0000"), F50.ToString("0.0000"))
                        End If
                    Case 100
                        If IDFType = IntensityDurationFrequencyType.StormApp_FHA Then
                            Text = String.Format(My.Resources.StormApp_Intensity____0_____Inlet_time____1______2_, B100.ToString("0.00"), D100.ToString("0.00"), E100.ToString("0.00"))
                        Else
                            Text = String.Format(My.Resources.StormApp_Intensity____0_____1__X_____2__X__2____3__X__3______X___Ln_Tc__min_, B100.ToString("0.0000"), D100.ToString("0.0000"), E100.ToString("0.0000"), F100.ToString("0.0000"))
                        End If
                    Case Else
                        Text = My.Resources.StormApp_Known_Qs_only
                End Select
                ' Text3 collects trailing notes. The inlet-captured limit note appears only when
                ' CAP is not 4, because CAP 4 prints the full-flow capacity note instead. The
                ' suppressed travel time note can be added to either.
                Text3 = ""
                If UseInletCaptured And CAP <> 4 Then
                    Text3 &= My.Resources.StormApp______Total_flows_limited_to_inlet_captured_flows_
                ElseIf CAP = 4 Then
                    Text3 &= My.Resources.StormApp______Total_flows_limited_to_full_flow_capacities_
                End If
                If SupressTc Then Text3 &= My.Resources.PrintMod3______Pipe_travel_time_suppressed_

                OPr.Write(String.Format(My.Resources.PrintMod3_NOTES__0_, Text))

                ' The return period is appended only when HHVal gives a positive set number.
                If HHVal(RTNP) > 0 Then
                    OPr.Write(String.Format(My.Resources.PrintMod3____Return_period__Yrs___0_, RTNP))
                End If

                OPr.Write(Text3)
                OPr.Write(My.Resources.StormApp______c___cir__e___ellip__b___box)
                ' Title and version are right-aligned so they end at X 106, in a smaller font just
                ' below the page box.
                OPr.FontSize = 6 * FontScale
                Text = GetTitleAndVersionStr()
                OPr.CurrentX = 106 - OPr.TextWidth(Text)
                OPr.CurrentY = 76.5
                OPr.Write(Text)
                ' Leaving here on the last line avoids adding an empty preview box or printer page
                ' after the report.
                If X = Too Then Exit For
                ' Advancing to the next page mirrors the setup at the start of the method: the
                ' next preview box is reused or added, or the printer starts a new page.
                If Preview Then
                    PvIndex += 1
                    If PvIndex > PrintPreview.PreviewPic.Count - 1 Then
                        PrintPreview.PreviewPic.Add(New HydroPictureBox)
                    End If
                    CType(PrintPreview.PreviewPic.Item(PvIndex), HydroPictureBox).CreateHydroGraphics()
                    OPr = PrintPreview.PreviewPic.Item(PvIndex)
                Else
                    OPr.NewPage()
                End If
                ' Resetting LineCount makes the next row draw a fresh header and grid on the new
                ' page.
                LineCount = 0
            Else
                ' Any non-zero LineCount only suppresses the header. The +2 here and the +1 for
                ' non-circular sections do not decide page breaks.
                LineCount += 2
            End If
        Next X
    End Sub
End Module
