' Prints the hydraulic grade line computation table as a landscape report, one row per line from
' From to Too in steps of StepVal, to the printer object OPr or to a chain of HydroPictureBox
' pages in PrintPreview.PreviewPic. Each page opens with a ruled grid, a title, a page number,
' column headings, unit labels and, when REPOPT.PROCOPT is checked, a row of column numbers (1) to
' (24). Each row reads the shared per-line arrays (invert, HGL, depth, area, velocity, slopes,
' loss coefficients) and marks special cases with symbols while raising the Note1 to Note4 flags.
' A page is closed when the cursor passes the grid or the last line is reached. The footer then
' turns those flags into a notes line and moves OPr to a new page or preview box. The method
' relies on module state set by its caller: Preview, PvIndex, OPr, the unit formats and the
' arrays.
Imports Words.MSWord, System.Runtime.InteropServices, System.IO, System.Text
Imports Storm.BridgeType

Partial Module PRINTMOD
    ''' <summary>
    ''' Draws one page at a time in a 107 by 80 unit coordinate space. LineCount = 0 is the only
    ''' signal that a page header must be drawn. The vertical position OPr.CurrentY, not LineCount,
    ''' decides when a page is full.
    ''' </summary>
    Private Sub PRINTCALC()
        Dim hx As Boolean
        ' hx is the Case value tested against InlControl(X) below, so every Case hx branch is
        ' taken for rows whose InlControl entry is True.
        hx = True '8/19/09 Changed this from st (type string) to hx (type boolean)

        ' In preview each page is its own picture box. PvIndex is advanced first, so the first
        ' page goes to index PvIndex + 1. A new box is appended only when the list is too short,
        ' so boxes left from an earlier run are reused.
        If Preview Then
            PvIndex += 1
            If PrintPreview.PreviewPic.Count - 1 < PvIndex Then
                PrintPreview.PreviewPic.Add(New HydroPictureBox)
            End If
            ' CreateHydroGraphics is called on the box before it becomes the drawing target OPr.
            CType(PrintPreview.PreviewPic.Item(PvIndex), HydroPictureBox).CreateHydroGraphics()
            OPr = PrintPreview.PreviewPic.Item(PvIndex)
        End If
        ' The flags are cleared only here, once per report. A note raised on one page therefore
        ' also appears in every later page's footer.
        Note1 = False
        Note2 = False
        Note3 = False
        Note4 = False
        Dim HTNew As Single
        Dim ADepStr As String
        ' HTNew is the y position of the rule under the headings. The value 15.5 leaves room for
        ' the extra row of column numbers printed when PROCOPT is checked, and 13 is used
        ' otherwise. Data rows start at HTNew + 1.
        If REPOPT.PROCOPT.CheckState = CheckState.Checked Then HTNew = 15.5 Else HTNew = 13
        LineCount = 0
        PageNo = 0
        ' Orientation 2 selects landscape on the printer. Preview boxes are left as they are.
        If Not Preview Then
            OPr.Orientation = 2
        End If
        OPr.FontName = "Arial"
        OPr.ForeColor = QBColor(0)
        OPr.FontSize = 8 * FontScale
        ' All positions below are in these user units: 107 across and 80 down, whatever the paper
        ' or box size.
        OPr.Scale(0, 0, 107, 80)
        OPr.DrawStyle = 0
        OPr.DrawWidth = 3
        OPr.FillStyle = 1

        ' X is not declared in this method. Besides the normal loop end, the footer leaves the
        ' loop early with Exit For once X reaches Too.
        For X = From To Too Step StepVal
            ' The header block restores scale, font, width and colour because OPr may now be a
            ' fresh preview box or a new printer page.
            If LineCount = 0 Then
                OPr.ScaleMode = 0
                OPr.Scale(0, 0, 107, 80)
                OPr.DrawWidth = 1
                OPr.Print(String.Empty)
                OPr.Font = New System.Drawing.Font("Arial", 8 * FontScale)
                OPr.FontName = "Arial"
                OPr.FontSize = 8 * FontScale
                OPr.DrawWidth = PgBorderWidth
                OPr.ForeColor = QBColor(0)
                ' The box flag draws the outer border from (4,5) to (106,76). The rules at HTNew,
                ' 70 and 73 bound the heading area, the data area and the footer band.
                OPr.Line(4, 5, 106, 76, , True)
                OPr.Line(4, HTNew, 106, HTNew)
                OPr.Line(4, 70, 106, 70)
                OPr.Line(4, 73, 106, 73)
                ' Rules starting at y 5 run the full height and separate Line, Size, Q and the
                ' column groups. Rules starting at y 8 sit under the group titles and split the
                ' single columns.
                OPr.Line(7, 5, 7, 70)
                OPr.Line(12, 5, 12, 70)
                OPr.Line(16, 5, 16, 70)
                OPr.Line(21, 8, 21, 70)
                OPr.Line(26, 8, 26, 70)
                OPr.Line(30, 8, 30, 70)
                OPr.Line(34, 8, 34, 70)
                OPr.Line(38, 8, 38, 70)
                OPr.Line(42, 8, 42, 70)
                OPr.Line(47, 8, 47, 70)
                OPr.Line(51, 5, 51, 70)
                OPr.Line(55, 5, 55, 70)
                OPr.Line(60, 8, 60, 70)
                OPr.Line(65, 8, 65, 70)
                OPr.Line(69, 8, 69, 70)
                OPr.Line(73, 8, 73, 70)
                OPr.Line(77, 8, 77, 70)
                OPr.Line(81, 8, 81, 70)
                OPr.Line(86, 8, 86, 70)
                OPr.Line(90, 5, 90, 70)
                OPr.Line(94, 8, 94, 70)
                OPr.Line(98, 5, 98, 70)
                OPr.Line(102, 5, 102, 70)
                OPr.Line(106, 5, 106, 70)
                ' These two short horizontal rules underline the Downstream group (x 16 to 51) and
                ' the Upstream group (x 55 to 98).
                OPr.Line(16, 8, 51, 8)
                OPr.Line(55, 8, 98, 8)
                ' The footer band is split at x 67 and 87, matching the footer text placed at 68
                ' and 88.
                OPr.Line(67, 70, 67, 73)
                OPr.Line(87, 70, 87, 73)
                ' PageNo is reset before the loop, so pages are numbered from 1 within each
                ' report.
                PageNo += 1
                OPr.CurrentX = 4
                OPr.CurrentY = 2
                OPr.FontBold = True
                OPr.FontSize = 18 * FontScale
                OPr.Write(My.Resources.Resources.printmod_Hydraulic_Grade_Line_Computations)
                OPr.FontSize = 8 * FontScale
                OPr.CurrentX = 102
                OPr.CurrentY = 2
                OPr.Write(String.Format(My.Resources.Resources.StormApp_Page__0_, PageNo))
                ' Headings are stacked on rows at y 6, 7.25, 8.5, 9.75 and 11. Each is placed a
                ' little right of its column's left rule.
                OPr.CurrentY = 6
                OPr.CurrentX = 4.2
                OPr.Write(My.Resources.Resources.StormApp_Line)
                OPr.CurrentX = 7.2
                OPr.Write(My.Resources.Resources.StormApp_Size)
                OPr.CurrentX = 12.2
                OPr.Write(My.Resources.Resources.StormApp_Q)
                OPr.CurrentX = 29
                OPr.Write(My.Resources.Resources.printmod_Downstream)
                OPr.CurrentX = 51.2
                OPr.Write(My.Resources.Resources.StormApp_Len)
                OPr.CurrentX = 70
                OPr.Write(My.Resources.Resources.printmod_Upstream)
                OPr.CurrentX = 91
                OPr.Write(My.Resources.Resources.printmod_Check)
                OPr.CurrentX = 98.25
                OPr.Write(My.Resources.Resources.printmod_JL)
                OPr.CurrentX = 102.2
                OPr.Write(My.Resources.Resources.StormApp_Minor)
                OPr.CurrentX = 98.25
                OPr.CurrentY = 7.25
                OPr.Write(My.Resources.Resources.StormApp_lowercaseCoeff)
                OPr.CurrentX = 102.2
                OPr.Write(My.Resources.Resources.printmod_loss)
                OPr.CurrentX = 16.2
                OPr.CurrentY = 8.5
                OPr.Write(My.Resources.Resources.StormApp_Invert)
                OPr.CurrentX = 21.4
                OPr.Write(My.Resources.Resources.StormApp_HGL)
                OPr.CurrentX = 26.2
                OPr.Write(My.Resources.Resources.StormApp_Depth)
                OPr.CurrentX = 30.2
                OPr.Write(My.Resources.Resources.StormApp_Area)
                OPr.CurrentX = 34.2
                OPr.Write(My.Resources.Resources.StormApp_Vel)
                OPr.CurrentX = 38.2
                OPr.Write(My.Resources.Resources.StormApp_Vel)
                OPr.CurrentX = 42.2
                OPr.Write(My.Resources.Resources.StormApp_EGL)
                OPr.CurrentX = 47.2
                OPr.Write(My.Resources.Resources.StormApp_Sf)
                OPr.CurrentX = 55.2
                OPr.Write(My.Resources.Resources.StormApp_Invert)
                OPr.CurrentX = 60.7
                OPr.Write(My.Resources.Resources.StormApp_HGL)
                OPr.CurrentX = 65.2
                OPr.Write(My.Resources.Resources.StormApp_Depth)
                OPr.CurrentX = 69.15
                OPr.Write(My.Resources.Resources.StormApp_Area)
                OPr.CurrentX = 73.2
                OPr.Write(My.Resources.Resources.StormApp_Vel)
                OPr.CurrentX = 77.2
                OPr.Write(My.Resources.Resources.StormApp_Vel)
                OPr.CurrentX = 81.6
                OPr.Write(My.Resources.Resources.StormApp_EGL)
                OPr.CurrentX = 86.25
                OPr.Write(My.Resources.Resources.StormApp_Sf)
                OPr.CurrentX = 90.2
                OPr.Write(My.Resources.Resources.StormApp_Ave)
                OPr.CurrentX = 94.2
                OPr.Write(My.Resources.Resources.printmod_Enrgy)
                OPr.CurrentX = 16.2
                OPr.CurrentY = 9.75
                OPr.Write(My.Resources.Resources.printmod_elev)
                OPr.CurrentX = 21.4
                OPr.Write(My.Resources.Resources.printmod_elev)
                OPr.CurrentX = 38.2
                OPr.Write(My.Resources.Resources.printmod_head)
                OPr.CurrentX = 42.2
                OPr.Write(My.Resources.Resources.printmod_elev)
                OPr.CurrentX = 55.2
                OPr.Write(My.Resources.Resources.printmod_elev)
                OPr.CurrentX = 60.7
                OPr.Write(My.Resources.Resources.printmod_elev)
                OPr.CurrentX = 77.2
                OPr.Write(My.Resources.Resources.printmod_head)
                OPr.CurrentX = 81.6
                OPr.Write(My.Resources.Resources.printmod_elev)
                OPr.CurrentX = 90.2
                OPr.Write(My.Resources.Resources.StormApp_Sf)
                OPr.CurrentX = 94.2
                OPr.Write(My.Resources.Resources.printmod_loss)
                If GoMetric Then
                    OPr.CurrentX = 7.2
                Else
                    OPr.CurrentX = 7.2
                End If
                OPr.CurrentY = 11
                ' Unit labels come from unitTypeMap, so the headings follow the current unit
                ' setting rather than fixed text.
                OPr.Write(unitTypeMap.lookUpDisplayString(UnitIn))
                OPr.CurrentX = 12.2
                OPr.Write(unitTypeMap.lookUpDisplayString(UnitQ))
                OPr.CurrentX = 16.2
                OPr.Write(unitTypeMap.lookUpDisplayString(UnitFeet))
                OPr.CurrentX = 21.4
                OPr.Write(unitTypeMap.lookUpDisplayString(UnitFeet))
                OPr.CurrentX = 26.2
                OPr.Write(unitTypeMap.lookUpDisplayString(UnitFeet))
                OPr.CurrentX = 30.2
                OPr.Write(unitTypeMap.lookUpDisplayString(UnitArea))
                OPr.CurrentX = 34.2
                OPr.Write(unitTypeMap.lookUpDisplayString(UnitVel))
                OPr.CurrentX = 38.2
                OPr.Write(unitTypeMap.lookUpDisplayString(UnitFeet))
                OPr.CurrentX = 42.2
                OPr.Write(unitTypeMap.lookUpDisplayString(UnitFeet))
                OPr.CurrentX = 47.2
                OPr.Write(My.Resources.Resources.StormApp_PercentBracket)
                OPr.CurrentX = 51.2
                OPr.Write(unitTypeMap.lookUpDisplayString(UnitFeet))
                OPr.CurrentX = 55.2
                OPr.Write(unitTypeMap.lookUpDisplayString(UnitFeet))
                OPr.CurrentX = 60.7
                OPr.Write(unitTypeMap.lookUpDisplayString(UnitFeet))
                OPr.CurrentX = 65.2
                OPr.Write(unitTypeMap.lookUpDisplayString(UnitFeet))
                OPr.CurrentX = 69.2
                OPr.Write(unitTypeMap.lookUpDisplayString(UnitArea))
                OPr.CurrentX = 73.2
                OPr.Write(unitTypeMap.lookUpDisplayString(UnitVel))
                OPr.CurrentX = 77.2
                OPr.Write(unitTypeMap.lookUpDisplayString(UnitFeet))
                OPr.CurrentX = 81.6
                OPr.Write(unitTypeMap.lookUpDisplayString(UnitFeet))
                OPr.CurrentX = 86.25
                OPr.Write(My.Resources.Resources.StormApp_PercentBracket)
                OPr.CurrentX = 90.2
                OPr.Write(My.Resources.Resources.StormApp_PercentBracket)
                OPr.CurrentX = 94.2
                OPr.Write(unitTypeMap.lookUpDisplayString(UnitFeet))
                OPr.CurrentX = 98.25
                OPr.Write(My.Resources.Resources.StormApp_BracketK)
                OPr.CurrentX = 102.2
                OPr.Write(unitTypeMap.lookUpDisplayString(UnitFeet))
                ' The bare Print moves the cursor down one text line below the unit labels before
                ' the numbered row is written.
                If REPOPT.PROCOPT.CheckState = CheckState.Checked Then
                    OPr.Print()
                    OPr.FontBold = False
                    OPr.CurrentX = 5.25
                    OPr.Write("(1)")
                    OPr.CurrentX = 9.25
                    OPr.Write("(2)")
                    OPr.CurrentX = 13.25
                    OPr.Write("(3)")
                    OPr.CurrentX = 17.5
                    OPr.Write("(4)")
                    OPr.CurrentX = 22.5
                    OPr.Write("(5)")
                    OPr.CurrentX = 27.25
                    OPr.Write("(6)")
                    OPr.CurrentX = 31.25
                    OPr.Write("(7)")
                    OPr.CurrentX = 35.25
                    OPr.Write("(8)")
                    OPr.CurrentX = 39.25
                    OPr.Write("(9)")
                    OPr.CurrentX = 43.5
                    OPr.Write("(10)")
                    OPr.CurrentX = 48
                    OPr.Write("(11)")
                    OPr.CurrentX = 52
                    OPr.Write("(12)")
                    OPr.CurrentX = 56.5
                    OPr.Write("(13)")
                    OPr.CurrentX = 61.5
                    OPr.Write("(14)")
                    OPr.CurrentX = 66
                    OPr.Write("(15)")
                    OPr.CurrentX = 70
                    OPr.Write("(16)")
                    OPr.CurrentX = 74
                    OPr.Write("(17)")
                    OPr.CurrentX = 78
                    OPr.Write("(18)")
                    OPr.CurrentX = 82.5
                    OPr.Write("(19)")
                    OPr.CurrentX = 86.75
                    OPr.Write("(20)")
                    OPr.CurrentX = 91
                    OPr.Write("(21)")
                    OPr.CurrentX = 95
                    OPr.Write("(22)")
                    OPr.CurrentX = 98.75
                    OPr.Write("(23)")
                    OPr.CurrentX = 103
                    OPr.Write("(24)")
                End If
                ' The cursor is parked at HTNew + 1 so the Print at the top of each row starts the
                ' first data row just under the heading rule.
                OPr.CurrentX = 5
                OPr.CurrentY = HTNew + 1
                OPr.FontBold = False
            End If
            ' Each row starts with an empty Print and ends with a Print in the minor-loss column,
            ' so rows are spaced on alternate text lines.
            OPr.Print()
            ' Centred text uses the column centre minus half the text width. Here the centre is
            ' 5.5, midway between the rules at 4 and 7.
            Text = X.ToString("0")
            OPr.CurrentX = 5.5 - 0.5 * OPr.TextWidth(Text)
            OPr.Write(Text)
            ' The size is rounded to a whole number. For example, if PRISE(X) * InchPerFt is 24
            ' and Nb(X) is 3, the cell reads 24(3b); a single barrel shows just 24.
            Text = (PRISE(X) * InchPerFt).ToString("0")
            If Nb(X) > 1 Then Text = Text + "(" + Nb(X).ToString("0") + "b)"
            OPr.CurrentX = 9.5 - 0.5 * OPr.TextWidth(Text)
            OPr.Write(Text)
            OPr.CurrentX = 12.5
            ' Flows below 100 use UnitFormat, and flows of 100 or more use one decimal, which
            ' keeps them within the narrow Q column.
            If QCH(X) < 100 Then
                OPr.Write(QCH(X).ToString(UnitFormat))
            Else
                OPr.Write(QCH(X).ToString("0.0"))
            End If
            OPr.CurrentX = 16.5
            OPr.Write(INVD(X).ToString(UnitFormat))
            OPr.CurrentX = 21.5
            OPr.Write(HGDN(X).ToString(UnitFormat))
            ' Only the row for X = 1 skips the check, even when From is not 1. For other rows the
            ' downstream HGL is compared, in Single precision, with invert plus critical depth,
            ' normal depth or rise. An exact match means an assumed depth was used, so the depth
            ' gets the star mark and Note1 is set.
            If X = 1 Then : Text = DEPD(X).ToString(UnitFormat)
            Else : Dim ChkElev As Single = CSng(HGDN(X))
                If ChkElev = CSng(INVD(X) + CD(X)) Then : ADepStr = My.Resources.Resources.StormApp_StarMark : Note1 = True
                ElseIf ChkElev = CSng(INVD(X) + NDepth(X)) Then : ADepStr = My.Resources.Resources.StormApp_StarMark : Note1 = True
                ElseIf ChkElev = CSng(INVD(X) + PRISE(X)) Then : ADepStr = My.Resources.Resources.StormApp_StarMark : Note1 = True
                Else : ADepStr = String.Empty
                End If
                Text = DEPD(X).ToString(UnitFormat) + ADepStr
            End If
            ' The depth text is centred on x 28 so a trailing mark does not push it past the rule
            ' at 30.
            OPr.CurrentX = 28 - 0.5 * OPr.TextWidth(Text)
            OPr.Write(Text)
            OPr.CurrentX = 30.5
            OPr.Write(ARDN(X).ToString(UnitFormat))
            OPr.CurrentX = 34.5
            OPr.Write(VDN(X).ToString(UnitFormat))
            OPr.CurrentX = 38.5
            OPr.Write(HVDN(X).ToString(UnitFormat))
            OPr.CurrentX = 42.5
            ' The downstream energy grade is computed here as HGL plus velocity head rather than
            ' read from an array.
            OPr.Write((HGDN(X) + HVDN(X)).ToString(UnitFormat))
            OPr.CurrentX = 47.5
            ' Friction slope is printed as a percent with three decimals, so an SEDN of 0.00125
            ' shows as 0.125. Inlet-control rows show n/a instead.
            Select Case InlControl(X)
                Case hx
                    OPr.Write(My.Resources.Resources.StormApp_n_a)
                Case Else
                    OPr.Write((SEDN(X) * 100).ToString("0.000"))
            End Select
            OPr.CurrentX = 51.5
            OPr.Write(RLC(X).ToString(LineFormat))
            OPr.CurrentX = 55.5
            OPr.Write(INVU(X).ToString(UnitFormat))
            ' A hydraulic jump in the line adds a suffix to the upstream HGL and sets Note3 for
            ' the footer.
            If Jump(X) Then
                Text = HGUP(X).ToString(UnitFormat) + My.Resources.Resources.StormApp_Blankj
                Note3 = True
            Else : Text = HGUP(X).ToString(UnitFormat)
            End If
            OPr.CurrentX = 62.5 - 0.5 * OPr.TextWidth(Text)
            OPr.Write(Text)
            ' The upstream depth counts as critical when it lies within 0.01 * SIFeet of CD. For
            ' example, with SIFeet = 1, a DEPU of 1.505 against a CD of 1.500 differs by 0.005 and
            ' is marked.
            If Math.Abs(DEPU(X) - CD(X)) < 0.01 * SIFeet Then
                Text = DEPU(X).ToString(UnitFormat) + My.Resources.Resources.StormApp_DoubleStar
                Note2 = True
            Else : Text = DEPU(X).ToString(UnitFormat)
            End If
            OPr.CurrentX = 67 - 0.5 * OPr.TextWidth(Text)
            OPr.Write(Text)
            OPr.CurrentX = 69.5
            OPr.Write(ARUP(X).ToString(UnitFormat))
            OPr.CurrentX = 73.5
            OPr.Write(VUP(X).ToString(UnitFormat))
            OPr.CurrentX = 77.5
            OPr.Write(HVUP(X).ToString(UnitFormat))
            OPr.CurrentX = 81.5
            ' The upstream energy grade is always printed. Inlet-control rows only add a suffix
            ' and set Note4.
            Select Case InlControl(X)
                Case hx
                    OPr.Write((HGUP(X) + HVUP(X)).ToString(UnitFormat) + My.Resources.Resources.StormApp_i)
                    Note4 = True
                Case Else
                    OPr.Write((HGUP(X) + HVUP(X)).ToString(UnitFormat))
            End Select
            OPr.CurrentX = 86.5
            Select Case InlControl(X)
                Case hx
                    OPr.Write(My.Resources.Resources.StormApp_n_a) '8/31/09 "Sf*" changed to "S<sub>f</sub>" and "-----" changed to "n/a"). Doesn't seem accurate to state that Inlet Control is also Sf value of 0.
                Case Else
                    OPr.Write((SEUP(X) * 100).ToString("0.000"))
            End Select
            ' The average slope is the mean of the upstream and downstream slopes as a percent.
            ' For example, SEUP 0.002 and SEDN 0.001 give 0.0015 * 100, printed as 0.150.
            OPr.CurrentX = 90.5
            Select Case InlControl(X)
                Case hx
                    OPr.Write(My.Resources.Resources.StormApp_n_a) '8/31/09 "Sf*" changed to "S<sub>f</sub>" and "-----" changed to "n/a")
                Case Else
                    OPr.Write((0.5 * (SEUP(X) + SEDN(X)) * 100).ToString("0.000"))
            End Select
            OPr.CurrentX = 94.5
            ' The energy loss shows n/a only when the upstream HGL equals upstream invert plus
            ' critical depth exactly.
            If HGUP(X) = INVU(X) + CD(X) Then
                OPr.Write(My.Resources.Resources.StormApp_n_a) '8/31/09 "Sf*" changed to "S<sub>f</sub>" and "-----" changed to "n/a"
            Else
                Dim EnrgyLoss As Single
                ' Under inlet control the loss is upstream HGL minus downstream energy grade.
                ' Otherwise it is average slope times length, so 0.0015 * 200 gives 0.300.
                Select Case InlControl(X)
                    Case hx
                        EnrgyLoss = HGUP(X) - (HGDN(X) + HVDN(X)) '8/28/09 changed = to -. NOTE when doubling the value in DISPMOD, change the lines below (3-4, 7-8, and 9-10 and create a new variable NewE = ...
                    Case Else
                        EnrgyLoss = 0.5 * (SEUP(X) + SEDN(X)) * RLC(X)
                End Select
                ' Losses of 10 or more switch to UnitFormat so the value fits the column, and
                ' smaller ones keep three decimals.
                If EnrgyLoss >= 10 Then
                    OPr.Write(EnrgyLoss.ToString(UnitFormat))
                Else
                    OPr.Write(EnrgyLoss.ToString("0.000"))
                End If
            End If
            OPr.CurrentX = 98.5
            OPr.Write(JL(X).ToString("0.00"))

            OPr.CurrentX = 102.75
            ' This Print ends the row. Minor loss is JL times upstream velocity head, so JL 0.5
            ' with HVUP 0.4 gives 0.2, and it is printed only when DEPU exceeds CD. Inlet-control
            ' rows and rows at or below critical depth show n/a.
            Select Case InlControl(X)
                Case hx
                    OPr.Print(My.Resources.Resources.StormApp_n_a)
                Case Else
                    If DEPU(X) > CD(X) Then
                        OPr.Print((JL(X) * HVUP(X)).ToString(UnitFormat))
                    Else
                        OPr.Print(My.Resources.Resources.StormApp_n_a)
                    End If
            End Select


            ' Non-circular sections get a second text line in the Size column holding the span and
            ' a shape letter. The circular key entry needs no such line.
            If LTYPE(X) <> LineType.StormApp_Cir Then
                Select Case LTYPE(X)
                    Case LineType.StormApp_Box
                        Text = My.Resources.Resources.StormApp_B
                    Case LineType.StormApp_Ell
                        Text = "e"
                End Select
                Text = (PSPAN(X) * InchPerFt).ToString("0") + " " + Text
                OPr.CurrentX = 9.5 - 0.5 * OPr.TextWidth(Text)
                OPr.Print(Text)
                LineCount += 1
            End If


            ' The page is closed when the cursor reaches y 66, which leaves room above the grid
            ' bottom at 70, or when the last line has been printed.
            If OPr.CurrentY >= 66 Or X = Too Then
                OPr.CurrentY = 71
                OPr.CurrentX = 5
                ' On a single-line If, everything after Else runs only when ProjectName is not
                ' empty, so only a named project is written in bold. Otherwise the file title is
                ' shown.
                If ProjectName = String.Empty Then OPr.Write(String.Format(My.Resources.Resources.StormApp_Project_File____0_, MAINMOD.Title)) Else OPr.FontBold = True : OPr.Write(ProjectName) : OPr.FontBold = False
                OPr.CurrentX = 68
                ' The line count is |Too - From| + 1, so it works in either direction. For
                ' example, From 5 and Too 1 report 5 lines.
                OPr.Write(String.Format(My.Resources.Resources.StormApp_Number_of_lines___0_, (Math.Abs(Too - From) + 1).ToString("0")))
                OPr.CurrentX = 88
                OPr.Write(String.Format(My.Resources.Resources.StormApp_Run_Date____0_, Format(Now, "d")))
                OPr.CurrentX = 5
                OPr.CurrentY = 74
                Text = String.Empty
                ' Note1 includes the name of the current HGLOption value. The notes are joined in
                ' the order 1 to 4 and wrapped in the Notes format only when at least one is
                ' present.
                If Note1 Then Text = String.Format(My.Resources.Resources.StormApp____0__depth_assumed_, Storm.EnumFuncs.EnumToString(GetType(HGLOptionType), Storm.MAINMOD.HGLOption, False))
                If Note2 Then Text = Text + My.Resources.Resources.StormApp_Semicolon_StarStar_Critical_depth_
                If Note3 Then Text = Text + My.Resources.Resources.StormApp___j_Line_contains_hyd__jump_
                If Note4 Then Text = Text + My.Resources.Resources.StormApp___i_Inlet_control_
                If Text <> String.Empty Then Text = String.Format(My.Resources.Resources.StormApp_Notes___0_, Text)
                OPr.Write(Text)

                ' The shape key is written right after the notes text on the same line.
                OPr.Write(My.Resources.Resources.StormApp______c___cir__e___ellip__b___box)
                ' The title and version string is printed at 6 points, right-aligned to x 106 at y
                ' 76.5, just below the bottom border line.
                OPr.FontSize = 6 * FontScale
                Text = GetTitleAndVersionStr()
                OPr.CurrentX = 106 - OPr.TextWidth(Text)
                OPr.CurrentY = 76.5
                OPr.Write(Text)
                ' Leaving here after the last line stops the method from opening an empty page or
                ' preview box.
                If X = Too Then Exit For
                ' A new page mirrors the setup at the top: the next preview box, or NewPage on the
                ' printer. LineCount is then reset so the next row triggers a header.
                If Preview Then
                    PvIndex += 1
                    If PrintPreview.PreviewPic.Count - 1 < PvIndex Then
                        PrintPreview.PreviewPic.Add(New HydroPictureBox)
                    End If
                    CType(PrintPreview.PreviewPic.Item(PvIndex), HydroPictureBox).CreateHydroGraphics()
                    OPr = PrintPreview.PreviewPic.Item(PvIndex)
                Else
                    OPr.NewPage()
                End If
                LineCount = 0
            Else : LineCount += 2
            End If
        Next X
    End Sub
End Module
