' Draws a paginated storm sewer summary table onto MAINMOD.OPr, with one row per line index from
' From to Too stepping by StepVal. OPr is either the printer or, when Preview is set, a
' HydroPictureBox in PrintPreview.PreviewPic chosen by the shared PvIndex. Each page begins with
' the frame, title, page number and column headings. Rows are read from MAINMOD arrays indexed by
' line number. A page closes with a footer of project details, accumulated notes and version text
' once the cursor nears the bottom or the row equal to Too is written.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module PRINTMOD
		
	
	Private Sub PRINTSUM()

        ' et is True and serves as the Case value in the minor loss column, so that Case matches
        ' lines under inlet control.
        Dim et As Boolean = True
        'UPGRADE_WARNING: Couldn't resolve default property of object PVIndex. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		'UPGRADE_WARNING: Couldn't resolve default property of object OPr. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        If MAINMOD.Preview Then
            ' PvIndex is advanced before use, so it must already point at the last preview page
            ' used; a picture box is added only when the list has no slot at the new index,
            ' otherwise the existing one is reused and its graphics recreated.
            MAINMOD.PvIndex = MAINMOD.PvIndex + 1
            'UPGRADE_WARNING: Couldn't resolve default property of object PVIndex. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            If (PrintPreview.PreviewPic.Count - 1) < MAINMOD.PvIndex Then
                'UPGRADE_WARNING: Couldn't resolve default property of object PreviewPic.Add(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                PrintPreview.PreviewPic.Add(New HydroPictureBox())
            End If
            'UPGRADE_WARNING: Couldn't resolve default property of object PVIndex. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            'UPGRADE_WARNING: Couldn't resolve default property of object PreviewPic(PVIndex). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            CType(PrintPreview.PreviewPic.Item(MAINMOD.PvIndex), HydroPictureBox).CreateHydroGraphics()
            'UPGRADE_WARNING: Couldn't resolve default property of object PVIndex. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            'UPGRADE_WARNING: Couldn't resolve default property of object PreviewPic(PVIndex). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            MAINMOD.OPr = PrintPreview.PreviewPic.Item(MAINMOD.PvIndex)
        End If
		' The note flags record which footnote markers have appeared; they are cleared per call
		' but not per page, so once set a note stays in every later page footer.
		Note1 = False
		Note2 = False
		Note3 = False
		Note4 = False
		' A LineCount of zero tells the loop to draw a fresh page header before the next row;
		' PageNo counts pages within this report only.
		LineCount = 0
		PageNo = 0
		'UPGRADE_WARNING: Couldn't resolve default property of object OPR.Orientation. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		If Not MAINMOD.Preview Then
            ' Orientation is set only for real printer output; preview picture boxes are left as
            ' they are. The 108-by-80 scale used for every page is wider than tall.
            MAINMOD.OPr.Orientation = 2
		End If
        MAINMOD.OPr.FontName = "Arial"
        'UPGRADE_WARNING: Couldn't resolve default property of object OPR.ForeColor. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		MAINMOD.OPr.ForeColor = VB.QBColor(0)
        MAINMOD.OPr.FontSize = 8 * MAINMOD.FontScale
        ' This scale is replaced by Scale(0, 0, 108, 80) when the first header is drawn, so all
        ' positions below use x from 0 to 108 and y from 0 to 80.
        MAINMOD.OPr.Scale(0, 0, 80, 105)
        MAINMOD.OPr.DrawStyle = 0
        MAINMOD.OPr.DrawWidth = 3
        MAINMOD.OPr.FillStyle = 1
        ' Z runs over line indices; an empty range, such as From greater than Too with a positive
        ' step, draws nothing. The loop leaves through Exit For after the footer of the row equal
        ' to Too.
        For Z = From To Too Step StepVal
			' Header block: runs for the first row and for the first row after each page break.
			If LineCount = 0 Then
                MAINMOD.OPr.ScaleMode = 0
                MAINMOD.OPr.Scale(0, 0, 108, 80)
                MAINMOD.OPr.Print("")
                ' Font and size are set again because the previous page's footer leaves the size
                ' at 6 points.
                MAINMOD.OPr.Font = New System.Drawing.Font("Arial", 8 * MAINMOD.FontScale)
                MAINMOD.OPr.FontName = "Arial"
                MAINMOD.OPr.FontSize = 8 * MAINMOD.FontScale
                ' Border lines use PgBorderWidth, replacing the width 3 set before the loop.
                MAINMOD.OPr.DrawWidth = MAINMOD.PgBorderWidth
                'UPGRADE_WARNING: Couldn't resolve default property of object OPR.ForeColor. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                MAINMOD.OPr.ForeColor = VB.QBColor(0)
                ' Outer frame from (4,5) to (106,76) drawn as a box; the rules at y 10, 70 and 73
                ' split it into header band, table body and two footer bands.
                MAINMOD.OPr.Line(4, 5, 106, 76, , True)
                MAINMOD.OPr.Line(4, 10, 106, 10)
                MAINMOD.OPr.Line(4, 70, 106, 70)
                MAINMOD.OPr.Line(4, 73, 106, 73)
                ' Column dividers run from the frame top to the table bottom at y 70; headings and
                ' values below sit just right of, or centred between, these x positions.
                MAINMOD.OPr.Line(10, 5, 10, 70)
                MAINMOD.OPr.Line(27, 5, 27, 70)
                MAINMOD.OPr.Line(32, 5, 32, 70)
                MAINMOD.OPr.Line(39, 5, 39, 70)
                MAINMOD.OPr.Line(44, 5, 44, 70)
                MAINMOD.OPr.Line(49, 5, 49, 70)
                MAINMOD.OPr.Line(55, 5, 55, 70)
                MAINMOD.OPr.Line(61, 5, 61, 70)
                MAINMOD.OPr.Line(67, 5, 67, 70)
                MAINMOD.OPr.Line(73, 5, 73, 70)
                MAINMOD.OPr.Line(79, 5, 79, 70)
                MAINMOD.OPr.Line(85, 5, 85, 70)
                MAINMOD.OPr.Line(91, 5, 91, 70)
                MAINMOD.OPr.Line(96, 5, 96, 70)
                ' These two short dividers split only the first footer band (y 70 to 73) into the
                ' project, line count and run date fields written at x 6, 68 and 88.
                MAINMOD.OPr.Line(67, 70, 67, 73)
                MAINMOD.OPr.Line(87, 70, 87, 73)
                PageNo = PageNo + 1
                MAINMOD.OPr.CurrentX = 4
                MAINMOD.OPr.CurrentY = 2
                MAINMOD.OPr.FontBold = True
                MAINMOD.OPr.FontSize = 18 * MAINMOD.FontScale
                ' Title is 18 points bold; the size drops back to 8 right after, so the page
                ' number and headings use the body size.
                MAINMOD.OPr.Write(My.Resources.Resources.printmod_Storm_Sewer_Summary_Report)
                MAINMOD.OPr.FontSize = 8 * MAINMOD.FontScale
                MAINMOD.OPr.CurrentX = 102
                MAINMOD.OPr.CurrentY = 2
                MAINMOD.OPr.Write(String.Format(My.Resources.Resources.StormApp_Page__0_, PageNo))
                ' Headings take three text rows at y 5.5, 6.75 and 8 (the units row), all above
                ' the rule at y 10.
                MAINMOD.OPr.CurrentY = 5.5
                MAINMOD.OPr.CurrentX = 4.2
                MAINMOD.OPr.Write(My.Resources.Resources.StormApp_Line)
                MAINMOD.OPr.CurrentX = 15
                MAINMOD.OPr.Write(My.Resources.Resources.StormApp_Line_ID)
                MAINMOD.OPr.CurrentX = 27.25
                MAINMOD.OPr.Write(My.Resources.Resources.StormApp_Flow)
                MAINMOD.OPr.CurrentX = 32.5
                MAINMOD.OPr.Write(My.Resources.Resources.StormApp_Line)
                MAINMOD.OPr.CurrentX = 39.2
                MAINMOD.OPr.Write(My.Resources.Resources.StormApp_Line)
                MAINMOD.OPr.CurrentX = 44.2
                MAINMOD.OPr.Write(My.Resources.Resources.StormApp_Line)
                MAINMOD.OPr.CurrentX = 49.2
                MAINMOD.OPr.Write(My.Resources.Resources.StormApp_Invert)
                MAINMOD.OPr.CurrentX = 55.2
                MAINMOD.OPr.Write(My.Resources.Resources.StormApp_Invert)
                MAINMOD.OPr.CurrentX = 61.2
                MAINMOD.OPr.Write(My.Resources.Resources.StormApp_Line)
                MAINMOD.OPr.CurrentX = 67.2
                MAINMOD.OPr.Write(My.Resources.Resources.StormApp_HGL)
                MAINMOD.OPr.CurrentX = 73.5
                MAINMOD.OPr.Write(My.Resources.Resources.StormApp_HGL)
                MAINMOD.OPr.CurrentX = 79.2
                MAINMOD.OPr.Write(My.Resources.Resources.StormApp_Minor)
                MAINMOD.OPr.CurrentX = 85.2
                MAINMOD.OPr.Write(My.Resources.Resources.StormApp_HGL)
                MAINMOD.OPr.CurrentX = 91.2
                MAINMOD.OPr.Write(My.Resources.Resources.printmod_Dns)
                MAINMOD.OPr.CurrentX = 98
                MAINMOD.OPr.Write(My.Resources.Resources.StormApp_Junction)
                MAINMOD.OPr.CurrentX = 4.2
                MAINMOD.OPr.CurrentY = 6.75
                MAINMOD.OPr.Write(My.Resources.Resources.StormApp_No_)
                MAINMOD.OPr.CurrentX = 27.25
                MAINMOD.OPr.Write(My.Resources.Resources.printmod_rate)
                MAINMOD.OPr.CurrentX = 32.5
                MAINMOD.OPr.Write(My.Resources.Resources.StormApp_Size)
                MAINMOD.OPr.CurrentX = 39.2
                MAINMOD.OPr.Write(My.Resources.Resources.printmod_shape)
                MAINMOD.OPr.CurrentX = 44.2
                MAINMOD.OPr.Write(My.Resources.Resources.printmod_length)
                MAINMOD.OPr.CurrentX = 49.2
                MAINMOD.OPr.Write(My.Resources.Resources.printmod_EL_Dn)
                MAINMOD.OPr.CurrentX = 55.2
                MAINMOD.OPr.Write(My.Resources.Resources.printmod_EL_Up)
                MAINMOD.OPr.CurrentX = 61.2
                MAINMOD.OPr.Write(My.Resources.Resources.StormApp_Slope)
                MAINMOD.OPr.CurrentX = 67.2
                MAINMOD.OPr.Write(My.Resources.Resources.StormApp_Down)
                MAINMOD.OPr.CurrentX = 73.5
                MAINMOD.OPr.Write(My.Resources.Resources.StormApp_Up)
                MAINMOD.OPr.CurrentX = 79.2
                MAINMOD.OPr.Write(My.Resources.Resources.printmod_loss)
                MAINMOD.OPr.CurrentX = 85.2
                MAINMOD.OPr.Write(My.Resources.Resources.StormApp_Junct)
                MAINMOD.OPr.CurrentX = 91.2
                MAINMOD.OPr.Write(My.Resources.Resources.StormApp_Line)
                MAINMOD.OPr.CurrentX = 98
                MAINMOD.OPr.Write(My.Resources.Resources.StormApp_Type)
                ' Units row: each column shows the display string of its unit setting from
                ' unitTypeMap; slope gets a percent label and shape has none.
                MAINMOD.OPr.CurrentX = 27.25
                MAINMOD.OPr.CurrentY = 8
                MAINMOD.OPr.Write((EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(MAINMOD.UnitQ)))
                MAINMOD.OPr.CurrentX = 32.5
                MAINMOD.OPr.Write((EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(MAINMOD.UnitIn)))
                MAINMOD.OPr.CurrentX = 44.2
                MAINMOD.OPr.Write((EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(MAINMOD.UnitFeet)))
                MAINMOD.OPr.CurrentX = 49.2
                MAINMOD.OPr.Write((EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(MAINMOD.UnitFeet)))
                MAINMOD.OPr.CurrentX = 55.2
                MAINMOD.OPr.Write((EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(MAINMOD.UnitFeet)))
                MAINMOD.OPr.CurrentX = 61.2
                MAINMOD.OPr.Write(My.Resources.Resources.StormApp_PercentBracket)
                MAINMOD.OPr.CurrentX = 67.2
                MAINMOD.OPr.Write((EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(MAINMOD.UnitFeet)))
                MAINMOD.OPr.CurrentX = 73.5
                MAINMOD.OPr.Write((EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(MAINMOD.UnitFeet)))
                MAINMOD.OPr.CurrentX = 79.2
                MAINMOD.OPr.Write((EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(MAINMOD.UnitFeet)))
                MAINMOD.OPr.CurrentX = 85.2
                MAINMOD.OPr.Write((EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(MAINMOD.UnitFeet)))
                MAINMOD.OPr.CurrentX = 91.2
                MAINMOD.OPr.Write(My.Resources.Resources.StormApp_No_)
                MAINMOD.OPr.CurrentX = 1
                ' Body rows start at y 10, just under the header rule, and are written in plain
                ' weight.
                MAINMOD.OPr.CurrentY = 10
                MAINMOD.OPr.FontBold = False
			End If
			X = Z
			'UPGRADE_WARNING: Couldn't resolve default property of object OPR.Print. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            MAINMOD.OPr.Print()
            MAINMOD.OPr.CurrentX = 5
            MAINMOD.OPr.Write(X.ToString("0"))
            MAINMOD.OPr.CurrentX = 11
            ' Line ID is cut to its longest leading part whose width is at most 18 units, trying
            ' one character shorter each pass; an ID 22 units wide loses trailing characters until
            ' it fits.
            LIDLen = 0.0#
            CharC = Len(MAINMOD.LID(X))
            ' If the ID is empty, or not even its first character fits, the loop writes nothing
            ' and the column stays blank.
            Do While CharC >= 1
                LIDLen = MAINMOD.OPr.TextWidth(VB.Left(MAINMOD.LID(X), CharC))
                If LIDLen <= 18 Then
                    MAINMOD.OPr.Write(VB.Left(MAINMOD.LID(X), CharC))
                    Exit Do
                End If
                CharC = CharC - 1
            Loop 
            MAINMOD.OPr.CurrentX = 28
            ' Flows under 100 use UnitFormat; larger flows use one decimal, so 250.456 prints as
            ' 250.5.
            If MAINMOD.QCH(X) < 100.0# Then
                MAINMOD.OPr.Write(((MAINMOD.QCH(X)).ToString((MAINMOD.UnitFormat))))
            Else
                MAINMOD.OPr.Write(((MAINMOD.QCH(X)).ToString(("0.0"))))
            End If
            ' Size in inches is PRISE times InchPerFt, rounded: PRISE 1.5 with InchPerFt 12 gives
            ' 18. A non-circular line then appends the separator text and its span, so a span of 2
            ' adds 24.
            Text = (((MAINMOD.PRISE(X) * MAINMOD.InchPerFt)).ToString("0"))
            If MAINMOD.LTYPE(X) <> LineType.StormApp_Cir Then Text = Text & My.Resources.Resources.StormApp_xLCase & (((MAINMOD.PSPAN(X) * MAINMOD.InchPerFt)).ToString("0"))
            ' Centred on x 35.5, the midpoint of the 32 to 39 column, by moving the start left by
            ' half the text width.
            MAINMOD.OPr.CurrentX = 35.5 - 0.5 * MAINMOD.OPr.TextWidth(Text)
            MAINMOD.OPr.Write(Text)
            Text = EnumFuncs.EnumToString(GetType(LineType), MAINMOD.LTYPE(X), True)
            ' Barrel count is appended only when Nb exceeds 1, so 3 barrels add "(3b)".
            If MAINMOD.Nb(X) > 1 Then Text = Text & "(" & ((MAINMOD.Nb(X)).ToString("0")) & "b)"
            MAINMOD.OPr.CurrentX = 41.5 - 0.5 * MAINMOD.OPr.TextWidth(Text)
            MAINMOD.OPr.Write(Text)
            ' Length is centred on 46.5, midway between dividers 44 and 49, and uses LineFormat
            ' rather than UnitFormat.
            Text = ((MAINMOD.RLC(X)).ToString((MAINMOD.LineFormat)))
            MAINMOD.OPr.CurrentX = 46.5 - 0.5 * MAINMOD.OPr.TextWidth(Text)
            MAINMOD.OPr.Write(Text)
            MAINMOD.OPr.CurrentX = 50
            MAINMOD.OPr.Write(((MAINMOD.INVD(X)).ToString((MAINMOD.UnitFormat))))
            MAINMOD.OPr.CurrentX = 56
            MAINMOD.OPr.Write(((MAINMOD.INVU(X)).ToString((MAINMOD.UnitFormat))))
            MAINMOD.OPr.CurrentX = 62
            ' SLINV times 100 gives percent, so 0.00525 prints as 0.525.
            MAINMOD.OPr.Write((((MAINMOD.SLINV(X) * 100)).ToString("0.000")))
            MAINMOD.OPr.CurrentX = 68
            ' Both HGL columns are starred by one test: upstream HGL above upstream invert plus
            ' rise. Only the upstream column sets Note1, which adds the surcharge note to the
            ' footer.
            If MAINMOD.HGUP(X) > MAINMOD.INVU(X) + MAINMOD.PRISE(X) Then
                MAINMOD.OPr.Write(((MAINMOD.HGDN(X)).ToString((MAINMOD.UnitFormat))) & My.Resources.Resources.StormApp_StarMark)
            Else
                MAINMOD.OPr.Write(((MAINMOD.HGDN(X)).ToString((MAINMOD.UnitFormat))))
            End If
            MAINMOD.OPr.CurrentX = 73.5
            If MAINMOD.HGUP(X) > MAINMOD.INVU(X) + MAINMOD.PRISE(X) Then
                MAINMOD.OPr.Write((((MAINMOD.HGUP(X)).ToString(MAINMOD.UnitFormat)) & My.Resources.Resources.StormApp_StarMark))
                Note1 = True
            Else
                MAINMOD.OPr.Write((((MAINMOD.HGUP(X)).ToString(MAINMOD.UnitFormat))))
            End If
            MAINMOD.OPr.CurrentX = 79.2
            ' An InlControl of True matches Case et and prints n/a; otherwise JL times HVUP is
            ' shown only when DEPU exceeds CD and Jump is not set.
            Select Case MAINMOD.InlControl(X)
                Case et
                    MAINMOD.OPr.Write(My.Resources.Resources.StormApp_n_a)
                Case Else
                    If MAINMOD.DEPU(X) > MAINMOD.CD(X) And Not MAINMOD.Jump(X) Then
                        MAINMOD.OPr.Write((((MAINMOD.JL(X) * MAINMOD.HVUP(X))).ToString(MAINMOD.UnitFormat)))
                    Else
                        MAINMOD.OPr.Write(My.Resources.Resources.StormApp_n_a)
                    End If
            End Select
            MAINMOD.OPr.CurrentX = 85.2
            ' Suffix choice: inlet control is tested first, so a line with both flags gets only
            ' the inlet marker and sets only Note2.
            Text = MAINMOD.HGJ(X).ToString(MAINMOD.UnitFormat)
            If MAINMOD.InlControl(X) Then
                Text = Text & My.Resources.Resources.StormApp_Blanki
                Note2 = True
            ElseIf MAINMOD.Jump(X) Then
                Text = Text & My.Resources.Resources.StormApp_Blankj
                Note3 = True
            End If
            MAINMOD.OPr.Write(Text)
            MAINMOD.OPr.CurrentX = 92
            ' A downstream line number of zero or less is shown as the End text.
            If MAINMOD.DNSLN(X) > 0 Then
                MAINMOD.OPr.Write(((MAINMOD.DNSLn(X)).ToString("0")))
            Else
                MAINMOD.OPr.Write(My.Resources.Resources.StormApp_End)
            End If
            MAINMOD.OPr.CurrentX = 96.5
            ' Print, unlike Write, ends the text line, so CurrentY has advanced by the time the
            ' page-break test below reads it.
            MAINMOD.OPr.Print(GetInletType(X))
            ' A page closes once the cursor reaches y 66, which leaves room above the table bottom
            ' at 70, or after the row equal to Too.
            If MAINMOD.OPr.CurrentY >= 66 Or X = Too Then
                MAINMOD.OPr.CurrentY = 71
                MAINMOD.OPr.CurrentX = 6
                ' Title is used when ProjectName is empty; a set project name is written in bold
                ' instead.
                If MAINMOD.ProjectName = String.Empty Then
                    MAINMOD.OPr.Write(String.Format(My.Resources.Resources.StormApp_Project_File____0_, MAINMOD.Title))
                Else
                    MAINMOD.OPr.FontBold = True
                    'UPGRADE_WARNING: Couldn't resolve default property of object OPR.Write. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    MAINMOD.OPr.Write(MAINMOD.ProjectName)
                    MAINMOD.OPr.FontBold = False
                End If
                MAINMOD.OPr.CurrentX = 68
                ' Line count comes from the range endpoints; Abs covers descending ranges, so From
                ' 12 and Too 1 give 12.
                MAINMOD.OPr.Write((String.Format(My.Resources.Resources.StormApp_Number_of_lines___0_, (Math.Abs(Too - From) + 1).ToString("0"))))
                MAINMOD.OPr.CurrentX = 88
                ' Run date uses the short date pattern "d".
                MAINMOD.OPr.Write(String.Format(My.Resources.Resources.printmod_Run_Date___0_, Format(Now, "d")))
                'UPGRADE_WARNING: Couldn't resolve default property of object Format. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                MAINMOD.OPr.CurrentX = 6
                MAINMOD.OPr.CurrentY = 74
                ' An HHVal entry below 1 at index RTNP means no return period, so the notes say
                ' known flows only.
                If MAINMOD.HHVal(MAINMOD.RTNP) < 1 Then
                    Text = My.Resources.Resources.printmod_NOTES___Known_Qs_only
                Else
                    Text = String.Format(My.Resources.Resources.printmod_NOTES___Return_period____0__Yrs_, Format(MAINMOD.HHVal(MAINMOD.RTNP), "0"))
                End If
                ' Note texts are appended in flag order; because the flags are cleared only at the
                ' start of the call, a note raised on one page repeats on all later pages.
                If Note1 Then Text = Text & My.Resources.Resources.printmod______Surcharged__HGL_above_crown__
                If Note2 Then Text = Text & My.Resources.Resources.printmod_____i___Inlet_control_
                If Note3 Then Text = Text & My.Resources.Resources.printmod_____j___Line_contains_hyd__jump_
                'UPGRADE_WARNING: Couldn't resolve default property of object OPR.Write. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                MAINMOD.OPr.Write(Text)
                ' The 6-point size set here carries into the next page until its header resets the
                ' font.
                MAINMOD.OPr.FontSize = 6 * MAINMOD.FontScale
                Text = GetTitleAndVersionStr()
                ' Version text is right-aligned to x 106, the frame's right edge, and placed below
                ' the frame at y 76.5.
                MAINMOD.OPr.CurrentX = 106 - MAINMOD.OPr.TextWidth(Text)
                MAINMOD.OPr.CurrentY = 76.5
                'UPGRADE_WARNING: Couldn't resolve default property of object OPR.Write. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                MAINMOD.OPr.Write(Text)
                ' After the last row the loop ends; otherwise the next page surface is prepared, a
                ' picture box in preview as at the start, else the printer's NewPage.
                If X = Too Then
                    Exit For
                Else
                    'UPGRADE_WARNING: Couldn't resolve default property of object PVIndex. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    If MAINMOD.Preview Then
                        'UPGRADE_WARNING: Couldn't resolve default property of object PVIndex. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        MAINMOD.PvIndex = MAINMOD.PvIndex + 1
                        'UPGRADE_WARNING: Couldn't resolve default property of object PVIndex. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        If (PrintPreview.PreviewPic.Count - 1) < MAINMOD.PvIndex Then
                            'UPGRADE_WARNING: Couldn't resolve default property of object PreviewPic.Add(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            PrintPreview.PreviewPic.Add(New HydroPictureBox())
                        End If
                        'UPGRADE_WARNING: Couldn't resolve default property of object PVIndex. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        'UPGRADE_WARNING: Couldn't resolve default property of object PreviewPic(PVIndex). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        CType(PrintPreview.PreviewPic.Item(MAINMOD.PvIndex), HydroPictureBox).CreateHydroGraphics()
                        'UPGRADE_WARNING: Couldn't resolve default property of object PVIndex. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        'UPGRADE_WARNING: Couldn't resolve default property of object PreviewPic(PVIndex). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        MAINMOD.OPr = PrintPreview.PreviewPic.Item(MAINMOD.PvIndex)
                    Else
                        'UPGRADE_WARNING: Couldn't resolve default property of object NewPage. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        MAINMOD.OPr.NewPage()
                    End If
                    ' Resetting LineCount makes the next iteration draw the header on the new
                    ' page.
                    LineCount = 0
                End If
            Else
                ' LineCount matters only as zero versus non-zero; here it counts rows already
                ' written on the current page.
                LineCount = LineCount + 1
            End If
        Next Z
	End Sub
End Module
