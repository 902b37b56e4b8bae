' Draws a paginated, gridded table of drainage lines, either onto preview picture boxes or onto
' the printer, using module-level state throughout. PRINTFLDOT walks the line index X from [From]
' to Too by StepVal. Whenever LineCount is 0 it draws the page frame, column rules and header
' captions. It then writes each line as a block of four text rows taken from the per-line arrays
' indexed by X. When the cursor reaches the bottom of the body, or the last line is written, it
' prints the footer notes, project name and title/version, then moves to a fresh preview surface
' or printer page. The caller must set OPr, Preview, PvIndex, the loop bounds, the per-line arrays
' and the intensity coefficients before calling; all drawing uses a 108 by 80 user coordinate
' space.
Option Strict Off
Option Explicit On

Partial Module PRINTMOD
#Region "Functions"
#Region "TALRINIX"

    ''' <summary>
    ''' Renders the whole report in one pass. Page layout, pagination and the footer all depend on
    ''' the shared cursor position of OPr, so the order of Write and Print calls below sets which
    ''' row each value lands on.
    ''' </summary>
    Private Sub PRINTFLDOT()

        ' Scratch text reused for the inlet label, the line type label, the footer intensity note
        ' and the project text. It is not cleared between lines, so a code that matches no Case
        ' prints whatever it held last.
        Dim [CStr] As String
        ' Flow area used to turn full-flow capacity into a velocity. A box uses rise times span;
        ' other shapes use pi/4 times rise times span. For example, rise 2 and span 2 give 3.1416,
        ' and QCAP 10 then prints as about 3.18.
        Dim EOC As Single
        ' Hydraulic grade fall as a percent of line length. For example, HGUP 100.50, HGDN 100.00
        ' and RLC 50 give 0.5 / 50 * 100 = 1.00.
        Dim ZZ As Single

        [CStr] = System.String.Empty
        ' In preview mode every page gets its own HydroPictureBox. PvIndex is advanced first, so
        ' the first page lands one past the caller's current index. The list grows only when that
        ' index is beyond its end; an existing box is reused after its graphics are recreated.
        If Preview = True Then
            PvIndex = PvIndex + 1
            If PrintPreview.PreviewPic.Count - 1 < PvIndex Then PrintPreview.PreviewPic.Add(New HydroPictureBox)
            CType(PrintPreview.PreviewPic(PvIndex), HydroPictureBox).CreateHydroGraphics()
            OPr = PrintPreview.PreviewPic(PvIndex)
        End If
        ' LineCount 0 is what triggers the header block on the first pass through the loop. PageNo
        ' restarts so the first header shows page 1.
        LineCount = 0
        PageNo = 0


        ' TITLE THE REPORT
        If Preview = False Then OPr.Orientation = 2

        OPr.FontName = "Arial"
        OPr.ForeColor = QBColor(0)
        OPr.FontSize = 8 * FontScale
        OPr.ScaleMode = 0
        ' Maps the page to 108 units wide by 80 high, so every coordinate below is in these units
        ' whatever the device resolution.
        OPr.Scale(0, 0, 108, 80)
        OPr.DrawWidth = 3
        ' The direction follows StepVal, and the separator logic further down only acts when
        ' StepVal is -1. If the bounds give no iterations, nothing is drawn, though in preview
        ' mode one surface has already been prepared.
        For X = [From] To Too Step StepVal
            ' The header block runs for each new page because LineCount is reset to 0 after every
            ' page break. Scale and fonts are reapplied since a fresh preview surface or printer
            ' page starts without them.
            If LineCount = 0 Then
                OPr.ScaleMode = 0
                OPr.Scale(0, 0, 108, 80)
                OPr.DrawWidth = 1
                OPr.Print(System.String.Empty)
                OPr.Font = New Font("Arial", 8 * FontScale)
                OPr.FontName = "Arial"
                OPr.FontSize = 8 * FontScale

                OPr.DrawWidth = PgBorderWidth
                OPr.ForeColor = QBColor(0)
                ' Draws the outer frame, then horizontal rules at y 18 (bottom of the header) and
                ' y 73 (bottom of the body, top of the footer notes).
                OPr.Line(5, 5, 107, 76, , True)
                OPr.Line(5, 18, 107, 18)
                OPr.Line(5, 73, 107, 73)
                ' Vertical column rules. Rules that start at y 13 instead of 5 split a column only
                ' below a caption that spans several columns; for example, 29 and 33 divide the
                ' drainage area span from 25 to 37 into three sub-columns.
                OPr.Line(9, 5, 9, 73)
                OPr.Line(13, 5, 13, 73)
                OPr.Line(17, 5, 17, 73)
                OPr.Line(21, 5, 21, 73)
                OPr.Line(25, 5, 25, 73)
                OPr.Line(29, 13, 29, 73)
                OPr.Line(33, 13, 33, 73)
                OPr.Line(37, 5, 37, 73)
                OPr.Line(41, 5, 41, 73)
                OPr.Line(45, 5, 45, 73)
                OPr.Line(49, 5, 49, 73)
                OPr.Line(53, 5, 53, 73)
                OPr.Line(57, 5, 57, 73)
                'GE
                OPr.Line(62, 5, 62, 73)
                OPr.Line(67.5, 13, 67.5, 73)
                OPr.Line(73, 13, 73, 73)

                OPr.Line(77, 5, 77, 73)
                OPr.Line(81, 5, 81, 73)
                OPr.Line(85, 5, 85, 73)
                OPr.Line(89, 13, 89, 73)
                OPr.Line(93, 5, 93, 73)

                ' Short horizontal rules under the spanning captions, separating them from their
                ' sub-column captions.
                OPr.Line(25, 8, 37, 8)
                OPr.Line(62, 8, 107, 8)
                OPr.Line(53, 9, 57, 9)
                OPr.Line(62, 10.5, 77, 10.5)
                OPr.Line(93, 10.5, 107, 10.5)
                OPr.Line(25, 13, 37, 13)
                OPr.Line(53, 13, 57, 13)
                OPr.Line(62, 13, 107, 13)

                ' The page number is bumped while the header is drawn, so the value printed beside
                ' the title matches this page.
                PageNo = PageNo + 1
                OPr.CurrentX = 5
                OPr.CurrentY = 2
                OPr.FontBold = True
                OPr.FontSize = 18 * FontScale
                ' The title is drawn at 18 point bold, then the size drops back to 8 for the
                ' captions. FontScale multiplies every font size in the report.
                OPr.Write(My.Resources.printmod_FL_DOT_Report)
                OPr.FontSize = 8 * FontScale
                OPr.CurrentX = 103
                OPr.CurrentY = 2
                OPr.Write(String.Format(My.Resources.StormApp_Page__0_, PageNo))
                ' Caption rows sit at y 6, 7.25, 8.5, 9.75 and 11, which is 1.25 units apart. Each
                ' CurrentX is about 0.2 right of its column rule so the text sits just inside the
                ' cell.
                OPr.CurrentY = 6
                OPr.CurrentX = 5.2
                OPr.Write(My.Resources.StormApp_Line)
                OPr.CurrentX = 9.2
                OPr.Write(My.Resources.StormApp_To)
                OPr.CurrentX = 13.2
                OPr.Write(My.Resources.StormApp_Type)
                OPr.CurrentX = 17.2
                OPr.Write(My.Resources.printmod_n_Link)
                OPr.CurrentX = 21.2
                OPr.Write(My.Resources.StormApp_Len)
                OPr.CurrentX = 25.2
                OPr.Write(My.Resources.StormApp_Drainage_Area)
                OPr.CurrentX = 37.2
                OPr.Write(My.Resources.StormApp_Time)
                OPr.CurrentX = 41.2
                OPr.Write(My.Resources.StormApp_Time)
                OPr.CurrentX = 45.2
                OPr.Write(My.Resources.printmod_Inten)
                OPr.CurrentX = 49.2
                OPr.Write(My.Resources.StormApp_Total)
                OPr.CurrentX = 53.2
                OPr.Write(My.Resources.printmod_Add)
                OPr.CurrentX = 57.5
                OPr.Write(My.Resources.StormApp_Inlet)
                OPr.CurrentX = 65
                OPr.Write(My.Resources.printmod_Elev_of_HGL)
                OPr.CurrentX = 77.2
                OPr.Write(My.Resources.StormApp_Rise)
                OPr.CurrentX = 81.2
                OPr.Write(My.Resources.StormApp_HGL)
                OPr.CurrentX = 86
                OPr.Write(My.Resources.StormApp_ADD)
                OPr.CurrentX = 94
                OPr.Write(String.Format(My.Resources.StormApp_Date____0_, Format(Now, "d")))
                OPr.CurrentX = 5.2
                OPr.CurrentY = 7.25
                OPr.Write(My.Resources.printmod_No)
                OPr.CurrentX = 9.2
                OPr.Write(My.Resources.StormApp_Line)
                OPr.CurrentX = 13.2
                OPr.Write(My.Resources.StormApp_of)
                OPr.CurrentX = 17.2
                OPr.Write(My.Resources.StormApp_Value)
                OPr.CurrentX = 37.2
                OPr.Write(My.Resources.StormApp_of)
                OPr.CurrentX = 41.2
                OPr.Write(My.Resources.StormApp_of)
                OPr.CurrentX = 45.2
                OPr.Write(My.Resources.StormApp_BracketI)
                OPr.CurrentX = 49.2
                OPr.Write(My.Resources.printmod_CA)
                OPr.CurrentX = 53.2
                OPr.Write(My.Resources.StormApp_Q)
                OPr.CurrentX = 57.5
                OPr.Write(My.Resources.printmod_elev)
                OPr.CurrentX = 13.2
                OPr.CurrentY = 8.5
                OPr.Write(My.Resources.printmod_struc)
                OPr.CurrentX = 28.5
                ' The three coefficients CompC1 to CompC3 are shown in the header because each
                ' body row multiplies its summed area by one of them.
                OPr.Write(String.Format(My.Resources.printmod_C1_____0_, CompC1))
                OPr.CurrentX = 37.2
                OPr.Write(My.Resources.printmod_conc)
                OPr.CurrentX = 41.2
                OPr.Write(My.Resources.StormApp_Flow)
                OPr.CurrentX = 65
                OPr.Write(My.Resources.printmod_Elev_of_Crown)
                OPr.CurrentX = 77.2
                OPr.Write(My.Resources.StormApp_Span)
                OPr.CurrentX = 81.2
                OPr.Write(My.Resources.StormApp_Pipe)
                OPr.CurrentX = 86
                OPr.Write(My.Resources.printmod_Full_Flow)
                OPr.CurrentX = 94
                ' Shows n/a when HHVal of RTNP is below 1. The footer applies the same test to
                ' choose which notes format to use.
                If HHVal(CStr(RTNP)) < 1 Then
                    OPr.Write(My.Resources.printmod_Frequency___n_a_)
                Else
                    OPr.Write(String.Format(My.Resources.printmod_Frequency____0__yrs, RTNP))
                End If
                OPr.CurrentX = 28.5
                OPr.CurrentY = 9.75
                OPr.Write(String.Format(My.Resources.printmod_C2_____0_, CompC2))
                OPr.CurrentX = 41.2
                OPr.Write(My.Resources.printmod_in)
                OPr.CurrentX = 53.2
                OPr.Write(My.Resources.StormApp_Total)

                OPr.CurrentX = 28.5
                OPr.CurrentY = 11

                OPr.Write(String.Format(My.Resources.printmod_C3_____0_, CompC3))
                OPr.CurrentX = 41.2
                OPr.Write(My.Resources.printmod_sect)
                OPr.CurrentX = 53.2
                OPr.Write(My.Resources.StormApp_Flow)
                OPr.CurrentX = 65
                OPr.Write(My.Resources.printmod_Elev_of_Invert)
                OPr.CurrentX = 94
                OPr.Write(String.Format(My.Resources.StormApp_Proj___0_, Title))
                OPr.Print()
                ' Lower caption rows at y 13.5, 14.75 and 16 label the sub-columns below the short
                ' rules at y 13.
                OPr.CurrentX = 25.25
                OPr.CurrentY = 13.5
                OPr.Write(My.Resources.printmod_Incre_)
                OPr.CurrentX = 29.2
                OPr.Write(My.Resources.printmod_Sub_)
                OPr.CurrentX = 33.2
                OPr.Write(My.Resources.printmod_Sum)
                OPr.CurrentX = 53.2
                OPr.Write(My.Resources.StormApp_Q)
                OPr.CurrentX = 63
                OPr.Write(My.Resources.StormApp_Up)
                OPr.CurrentX = 67.7
                OPr.Write(My.Resources.StormApp_Down)
                OPr.CurrentX = 73.2
                OPr.Write(My.Resources.StormApp_Fall)
                OPr.CurrentX = 77.2
                OPr.Write(My.Resources.StormApp_Size)
                OPr.CurrentX = 81.2
                OPr.Write(My.Resources.StormApp_Slope)
                OPr.CurrentX = 85.2
                OPr.Write(My.Resources.StormApp_Vel)
                OPr.CurrentX = 89.2
                OPr.Write(My.Resources.StormApp_Cap)
                OPr.CurrentX = 25.25
                OPr.CurrentY = 14.75
                OPr.Write(My.Resources.printmod_ment)
                OPr.CurrentX = 29.2
                OPr.Write(My.Resources.StormApp_Total)
                OPr.CurrentX = 33.2
                OPr.Write(My.Resources.printmod_CA)
                OPr.CurrentX = 21.2
                OPr.CurrentY = 16
                ' Unit captions come from unitTypeMap display strings, so they follow the current
                ' unit setting rather than fixed text.
                OPr.Write(EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet))
                OPr.CurrentX = 25.25
                OPr.Write(EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitAcre))
                OPr.CurrentX = 29.2
                OPr.Write(EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitAcre))
                OPr.CurrentX = 37.2
                OPr.Write(My.Resources.StormApp__min_Brackets)
                OPr.CurrentX = 41.2
                OPr.Write(My.Resources.StormApp__min_Brackets)
                OPr.CurrentX = 45.2
                OPr.Write(EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitIntensity))
                OPr.CurrentX = 53.2
                OPr.Write(EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitQ))
                OPr.CurrentX = 57.2
                OPr.Write(EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet))
                OPr.CurrentX = 63
                OPr.Write(EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet))
                OPr.CurrentX = 67.7
                OPr.Write(EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet))
                OPr.CurrentX = 73.2
                OPr.Write(EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet))
                OPr.CurrentX = 77.2
                OPr.Write(EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitIn))
                OPr.CurrentX = 81.2
                OPr.Write(My.Resources.StormApp_PercentBracket)
                OPr.CurrentX = 85.2
                OPr.Write(EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitVel))
                OPr.CurrentX = 89.2
                OPr.Write(EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitQ))
                OPr.CurrentX = 94
                OPr.Write(My.Resources.printmod_Line_description)

                ' Turns bold off and puts the cursor just below the header rule at y 18, ready for
                ' the first body row.
                OPr.CurrentX = 6
                OPr.CurrentY = 19
                OPr.FontBold = False

            End If
            ' The Print here ends the previous row, so each record starts on a fresh text line.
            ' This includes the row left open by a separator written at the end of the previous
            ' iteration.
            OPr.Print()
            OPr.CurrentX = 6
            OPr.Write(X.ToString("0"))
            OPr.CurrentX = 10
            ' A downstream value of 0 prints as the End label, shifted 0.7 units left so the wider
            ' word fits the column.
            If DNSLN(X) = 0 Then
                OPr.CurrentX = OPr.CurrentX - 0.7
                OPr.Write(My.Resources.StormApp_End)
            Else
                OPr.Write(DNSLN(X).ToString("0"))
            End If

            ' TYPE OF INLET:
            Select Case INLTYPE(X)
                Case 0
                    [CStr] = My.Resources.StormApp_MH
                Case 1
                    [CStr] = My.Resources.StormApp_Curb
                Case 2
                    [CStr] = My.Resources.StormApp_Grate
                Case 3
                    [CStr] = My.Resources.StormApp_Comb
                Case 4
                    [CStr] = My.Resources.StormApp_Genr
                Case 5
                    [CStr] = My.Resources.StormApp_Hdwl
                Case 6
                    [CStr] = My.Resources.StormApp_None
                Case 7
                    [CStr] = My.Resources.StormApp_DrCrb
                Case 8
                    [CStr] = My.Resources.StormApp_DrGrt
            End Select
            OPr.CurrentX = 13.2
            OPr.Write([CStr])
            OPr.CurrentX = 17.5
            OPr.Write(NVC(X).ToString("0.000"))
            OPr.CurrentX = 21.5
            OPr.Write(RLC(X).ToString(LineFormat))
            OPr.CurrentX = 25.7
            OPr.Write(DA1(X).ToString("0.00"))
            OPr.CurrentX = 29.7
            OPr.Write(SUMDA1(X).ToString("0.00"))
            OPr.CurrentX = 33.7
            ' Third drainage sub-column, the sum times the coefficient. For example, SUMDA1 2.50
            ' with CompC1 0.90 prints 2.25.
            OPr.Write((SUMDA1(X) * CompC1).ToString("0.00"))
            OPr.CurrentX = 37.5
            ' Values of 100 or more drop to one decimal to stay inside the narrow column. For
            ' example, 12.345 prints as 12.35, while 123.456 prints as 123.5.
            If TC(X) < 100 Then
                OPr.Write(TC(X).ToString("0.00"))
            Else : OPr.Write(TC(X).ToString("0.0"))
            End If
            OPr.CurrentX = 41.75
            OPr.Write(PIPTM(X).ToString("0.00"))
            OPr.CurrentX = 45.75
            OPr.Write(i(X).ToString("0.00"))
            OPr.CurrentX = 49.6
            If SUMCA(X) < 100 Then
                OPr.Write(SUMCA(X).ToString("0.00"))
            Else : OPr.Write(SUMCA(X).ToString("0.0"))
            End If

            OPr.CurrentX = 53.7
            If DQ(X) < 100 Then
                OPr.Write(DQ(X).ToString(UnitFormat))
            Else : OPr.Write(DQ(X).ToString("0.0"))
            End If
            OPr.CurrentX = 57.5
            OPr.Write(GE(X).ToString(UnitFormat))
            OPr.CurrentX = 62.5
            OPr.Write(HGUP(X).ToString(UnitFormat))
            OPr.CurrentX = 68
            OPr.Write(HGDN(X).ToString(UnitFormat))
            OPr.CurrentX = 73.75
            ' Fall column, the upstream value minus the downstream value printed just before it.
            OPr.Write((HGUP(X) - HGDN(X)).ToString(UnitFormat))
            OPr.CurrentX = 77.75
            ' Scaled by InchPerFt to match the inch unit shown in the Size caption.
            OPr.Write((PRISE(X) * InchPerFt).ToString("0"))
            OPr.CurrentX = 82
            ZZ = HGUP(X) - HGDN(X)
            ZZ = ZZ / RLC(X) * 100
            OPr.Write(ZZ.ToString("0.00"))
            OPr.CurrentX = 85.5
            ' The velocity column shows the mean of the upstream and downstream velocities.
            OPr.Write(((VUP(X) + VDN(X)) / 2).ToString(UnitFormat))
            OPr.CurrentX = 89.5
            If QCH(X) < 100 Then
                OPr.Write(QCH(X).ToString(UnitFormat))
            Else : OPr.Write(QCH(X).ToString("0.0"))
            End If

            OPr.CurrentX = 94
            ' Fits the line description into the last column, which is about 13 units from x 94 to
            ' the frame. The loop shortens the prefix one character at a time until its width
            ' fits, then prints it and ends the row. CharC keeps the number of characters used, so
            ' row two can print the rest.
            LIDLen = 0
            CharC = Len(LID(X))
            Do While CharC >= 1
                LIDLen = OPr.TextWidth(Left(LID(X), CharC))
                If LIDLen <= 13 Then
                    OPr.Print(Left(LID(X), CharC))
                    Exit Do
                Else
                    CharC = CharC - 1
                End If
            Loop
            ' An empty description skips the loop and leaves LIDLen at 0. This Print then still
            ' ends the first row.
            If LIDLen = 0 Then OPr.Print()
            'PRINT SOME MORE:
            OPr.CurrentX = 25.7
            ' Second row of the record, with the second area and coefficient set plus crown, slope
            ' and capacity values.
            OPr.Write(DA2(X).ToString("0.00"))
            OPr.CurrentX = 29.7
            OPr.Write(SUMDA2(X).ToString("0.00"))
            OPr.CurrentX = 33.7
            OPr.Write((SUMDA2(X) * CompC2).ToString("0.00"))

            OPr.CurrentX = 53.7
            If QCH(X) < 100 Then
                ' The Total Q cell of this row repeats QCH, using the same rule of one decimal at
                ' 100 or more.
                OPr.Write(QCH(X).ToString(UnitFormat))
            Else : OPr.Write(QCH(X).ToString("0.0"))
            End If

            OPr.CurrentX = 62.5
            ' Crown elevations are the invert plus the rise, at the upstream and downstream ends.
            OPr.Write((INVU(X) + PRISE(X)).ToString(UnitFormat))
            OPr.CurrentX = 68
            OPr.Write((INVD(X) + PRISE(X)).ToString(UnitFormat))
            OPr.CurrentX = 77.75
            OPr.Write((PSPAN(X) * InchPerFt).ToString("0"))
            OPr.CurrentX = 82
            ' The invert slope is shown as a percent. For example, 0.0125 prints as 1.25.
            OPr.Write((SLINV(X) * 100).ToString("0.00"))
            OPr.CurrentX = 85.5
            Select Case LTYPE(X)
                Case LineType.StormApp_Box 'rectangular bottom
                    EOC = PRISE(X) * PSPAN(X)
                Case Else 'circular or elliptical
                    EOC = 0.25 * PI * PRISE(X) * PSPAN(X)
            End Select
            OPr.Write((QCAP(X) / EOC).ToString(UnitFormat))
            OPr.CurrentX = 89.5
            If QCAP(X) < 100 Then
                OPr.Write(QCAP(X).ToString(UnitFormat))
            Else : OPr.Write(QCAP(X).ToString("0.0"))
            End If
            OPr.CurrentX = 94
            ' Prints whatever part of the description did not fit on row one. For example, with 16
            ' characters and CharC 12, the last 4 go here; this remainder is not width-checked.
            If Len(LID(X)) > CharC Then
                OPr.Print(Right(LID(X), Len(LID(X)) - CharC))
            Else : OPr.Print()
            End If
            OPr.CurrentX = 25.7
            ' Third row, with the third area and coefficient set, the inverts and the invert fall.
            OPr.Write(DA3(X).ToString("0.00"))
            OPr.CurrentX = 29.7
            OPr.Write(SUMDA3(X).ToString("0.00"))
            OPr.CurrentX = 33.7
            OPr.Write((SUMDA3(X) * CompC3).ToString("0.00"))
            OPr.CurrentX = 62.5
            OPr.Write(INVU(X).ToString(UnitFormat))
            OPr.CurrentX = 68
            OPr.Write(INVD(X).ToString(UnitFormat))
            OPr.CurrentX = 73.75
            OPr.Write((INVU(X) - INVD(X)).ToString(UnitFormat))

            '---------------------------------------------------
            ' now print type
            '--------------------------------------------------
            Select Case LTYPE(X)
                Case LineType.StormApp_Cir
                    [CStr] = My.Resources.StormApp_Cir
                Case LineType.StormApp_Ell
                    [CStr] = My.Resources.StormApp_Elip
                Case LineType.StormApp_Box
                    [CStr] = My.Resources.StormApp_Box
            End Select

            OPr.CurrentX = 77.25
            OPr.Print([CStr])
            '-------------------------------------------------------

            If DNSLN(X) <> (X - 1) And StepVal = -1 Then
                OPr.CurrentX = 6
                OPr.Write("---")
                OPr.CurrentX = 10
                OPr.Write("---")
                LineCount = LineCount + 1
            End If

            ' A page is closed when the cursor reaches y 66, which leaves room for a record above
            ' the body rule at 73, or after the last line. The footer is written at y 74, below
            ' that rule.
            If OPr.CurrentY >= 66 Or X = Too Then
                OPr.CurrentY = 74
                OPr.CurrentX = 6

                ' Picks the coefficient set that matches the return period. The FHA form prints
                ' three values to two decimals; the other form prints four values to four
                ' decimals. Any period not listed gets the known Qs only note.
                Select Case HHVal(RTNP)

                    Case 1
                        If IDFType = IntensityDurationFrequencyType.StormApp_FHA Then
                            [CStr] = (String.Format(My.Resources.StormApp_Intensity____0_____Inlet_time____1______2_, B1.ToString("0.00"), D1.ToString("0.00"), E1.ToString("0.00")))
                        Else
                            [CStr] = (String.Format(My.Resources.StormApp_Intensity____0_____1__X_____2__X__2____3__X__3______X___Ln_Tc__min_, B1.ToString("0.0000"), D1.ToString("0.0000"), E1.ToString("0.0000"), F1.ToString("0.0000")))
                        End If
                    Case 2
                        If IDFType = IntensityDurationFrequencyType.StormApp_FHA Then
                            [CStr] = (String.Format(My.Resources.StormApp_Intensity____0_____Inlet_time____1______2_, B2.ToString("0.00"), D2.ToString("0.00"), E2.ToString("0.00")))
                        Else
                            [CStr] = (String.Format(My.Resources.StormApp_Intensity____0_____1__X_____2__X__2____3__X__3______X___Ln_Tc__min_, B2.ToString("0.0000"), D2.ToString("0.0000"), E2.ToString("0.0000"), F2.ToString("0.0000")))
                        End If
                    Case 3
                        If IDFType = IntensityDurationFrequencyType.StormApp_FHA Then
                            [CStr] = (String.Format(My.Resources.StormApp_Intensity____0_____Inlet_time____1______2_, B3.ToString("0.00"), D3.ToString("0.00"), E3.ToString("0.00")))
                        Else
                            [CStr] = (String.Format(My.Resources.StormApp_Intensity____0_____1__X_____2__X__2____3__X__3______X___Ln_Tc__min_, B3.ToString("0.0000"), D3.ToString("0.0000"), E3.ToString("0.0000"), F3.ToString("0.0000")))
                        End If
                    Case 5
                        If IDFType = IntensityDurationFrequencyType.StormApp_FHA Then
                            [CStr] = (String.Format(My.Resources.StormApp_Intensity____0_____Inlet_time____1______2_, B5.ToString("0.00"), D5.ToString("0.00"), E5.ToString("0.00")))
                        Else
                            [CStr] = (String.Format(My.Resources.StormApp_Intensity____0_____1__X_____2__X__2____3__X__3______X___Ln_Tc__min_, B5.ToString("0.0000"), D5.ToString("0.0000"), E5.ToString("0.0000"), F5.ToString("0.0000")))
                        End If
                    Case 10
                        If IDFType = IntensityDurationFrequencyType.StormApp_FHA Then
                            [CStr] = (String.Format(My.Resources.StormApp_Intensity____0_____Inlet_time____1______2_, B10.ToString("0.00"), D10.ToString("0.00"), E10.ToString("0.00")))
                        Else
                            [CStr] = (String.Format(My.Resources.StormApp_Intensity____0_____1__X_____2__X__2____3__X__3______X___Ln_Tc__min_, B10.ToString("0.0000"), D10.ToString("0.0000"), E10.ToString("0.0000"), F10.ToString("0.0000")))
                        End If
                    Case 25
                        If IDFType = IntensityDurationFrequencyType.StormApp_FHA Then
                            [CStr] = (String.Format(My.Resources.StormApp_Intensity____0_____Inlet_time____1______2_, B25.ToString("0.00"), D25.ToString("0.00"), E25.ToString("0.00")))
                        Else
                            [CStr] = (String.Format(My.Resources.StormApp_Intensity____0_____1__X_____2__X__2____3__X__3______X___Ln_Tc__min_, B25.ToString("0.0000"), D25.ToString("0.0000"), E25.ToString("0.0000"), F25.ToString("0.0000")))
                        End If
                    Case 50
                        If IDFType = IntensityDurationFrequencyType.StormApp_FHA Then
                            [CStr] = (String.Format(My.Resources.StormApp_Intensity____0_____Inlet_time____1______2_, B50.ToString("0.00"), D50.ToString("0.00"), E50.ToString("0.00")))
                        Else
                            [CStr] = (String.Format(My.Resources.StormApp_Intensity____0_____1__X_____2__X__2____3__X__3______X___Ln_Tc__min_, B50.ToString("0.0000"), D50.ToString("0.0000"), E50.ToString("0.0000"), F50.ToString("0.0000")))
                        End If
                    Case 100
                        If IDFType = IntensityDurationFrequencyType.StormApp_FHA Then
                            [CStr] = (String.Format(My.Resources.StormApp_Intensity____0_____Inlet_time____1______2_, B100.ToString("0.00"), D100.ToString("0.00"), E100.ToString("0.00")))
                        Else
                            [CStr] = (String.Format(My.Resources.StormApp_Intensity____0_____1__X_____2__X__2____3__X__3______X___Ln_Tc__min_, B100.ToString("0.0000"), D100.ToString("0.0000"), E100.ToString("0.0000"), F100.ToString("0.0000")))
                        End If
                    Case Else
                        [CStr] = My.Resources.StormApp_Known_Qs_only
                End Select

                ' Footnotes depend on CAP. CAP 4 produces the full-flow capacity note even when
                ' UseInletCaptured is set.
                If CAP = 1 Then
                    Text2 = My.Resources.printmod______Time_of_flow_in_section_is_based_on_full_flow_
                Else
                    Text2 = System.String.Empty
                End If
                Text3 = System.String.Empty
                If (UseInletCaptured) And Not (CAP = 4) Then
                    Text3 = Text3 + My.Resources.StormApp______Total_flows_limited_to_inlet_captured_flows_
                ElseIf CAP = 4 Then
                    Text3 = Text3 + My.Resources.StormApp______Total_flows_limited_to_full_flow_capacities_
                End If
                ' Without a valid frequency, the notes omit the intensity unit, which matches the
                ' n/a shown in the header.
                If HHVal(RTNP) < 1 Then
                    OPr.Write(String.Format(My.Resources.printmod_NOTES___0___1__2_, [CStr], Text2, Text3))
                Else
                    OPr.Write(String.Format(My.Resources.printmod_NOTES___0____1__2__3_, [CStr], EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitIntensity), Text2, Text3))
                End If

                ' PRINT PROJECT NAME
                OPr.CurrentY = 74
                If ProjectName = System.String.Empty Then
                    [CStr] = String.Format(My.Resources.StormApp_Project_File____0_, Title)
                    OPr.CurrentX = 106 - OPr.TextWidth([CStr])
                    OPr.Write([CStr])
                Else
                    OPr.FontBold = True
                    [CStr] = ProjectName
                    OPr.CurrentX = 106 - OPr.TextWidth([CStr])
                    OPr.Write([CStr])
                    OPr.FontBold = False
                End If
                ' The title and version line is drawn at 6 point, right-aligned to x 107, just
                ' under the frame bottom at y 76.
                OPr.FontSize = 6 * FontScale
                [CStr] = GetTitleAndVersionStr()
                OPr.CurrentX = 107 - OPr.TextWidth([CStr])
                OPr.CurrentY = 76.5
                OPr.Write([CStr])

                ' Leaving on the last line stops an empty extra page or preview surface from being
                ' created.
                If X = Too Then Exit For
                ' Moves to a new preview surface the same way as at the start, or to a new printer
                ' page. Resetting LineCount then brings the header back.
                If Preview = True Then
                    PvIndex = PvIndex + 1
                    If PrintPreview.PreviewPic.Count - 1 < PvIndex Then PrintPreview.PreviewPic.Add(New HydroPictureBox)
                    CType(PrintPreview.PreviewPic(PvIndex), HydroPictureBox).CreateHydroGraphics()
                    OPr = PrintPreview.PreviewPic(PvIndex)
                Else
                    OPr.NewPage()
                End If
                LineCount = 0
            Else
                ' LineCount only needs to become nonzero so the header is not redrawn; page breaks
                ' are decided by CurrentY. It grows by 4 per record and by 1 per separator.
                LineCount = LineCount + 4
            End If
        Next X
    End Sub
#End Region

#End Region
End Module
