Partial Class mainmenu
    Inherits System.Windows.Forms.UserControl

    '''<summary>
    '''PRINCIPAL RESULTS IN TABULAR FORM ON THE SCREEN
    '''</summary>
    Private Sub FLDOTDISPLAY()
        'PRINT PRINCIPAL RESULTS IN TABULAR FORM ON THE SCREEN
        'Codes 4/85
        Grid.Redraw = False
        Dim JOP, k, j As Short
        ' VELOCITY and INVFALL are working values: further down, VELOCITY holds the grade-line
        ' slope in percent and INVFALL holds a flow area.
        Dim VELOCITY, INVFALL As Single
        ' SType is reused for the structure label, the size text and the shape label, so each use
        ' overwrites the previous one.
        Dim SType As String = String.Empty
        ' The 23 columns, 0 to 22, match the 23 headings written below, and alignment code 4 is
        ' applied to every column and fixed cell.
        Grid.Cols = 23
        For k = 0 To Grid.Cols - 1
            Grid.ColAlignment(k) = 4
            Grid.FixedAlignment(k) = 4
        Next
        j = 0
        For k = 1 To LOP
            'Find how many headings needed
            If DNSLN(k) <> k - 1 Then j = j + 1
        Next k
        ' Each line takes three rows, each spacer one row, and the heading rows plus one spare
        ' take three more. LOP=8 with j=2 gives 24+2+3=29 rows. Below six lines, the fixed 23 rows
        ' already cover the largest possible need of 5*3+5+3.
        If LOP >= 6 Then
            Grid.Rows = LOP * 3 + j + 3
        Else
            Grid.Rows = 23
        End If
        ' Row 0 is tall enough for headings of up to four text lines built with vbCrLf.
        Grid.Row = 0
        Grid.RowHeight(0) = 60
        Grid.Col = 0
        Grid.Text = My.Resources.StormApp_Line
        Grid.Col = 1
        Grid.Text = My.Resources.StormApp_To & vbCrLf & My.Resources.StormApp_Line
        Grid.Col = 2
        Grid.Text = My.Resources.StormApp_Type & vbCrLf & My.Resources.StormApp_of & vbCrLf & My.Resources.mainmenu_Struct_
        Grid.Col = 3
        Grid.Text = My.Resources.StormApp_N & vbCrLf & My.Resources.StormApp_Value
        Grid.Col = 4
        Grid.Text = My.Resources.StormApp_Line & vbCrLf & My.Resources.StormApp_Len
        Grid.Col = 5
        Grid.Text = My.Resources.mainmenu_Incr_ & vbCrLf & My.Resources.StormApp_Area
        Grid.Col = 6
        Grid.Text = My.Resources.mainmenu_Sub & vbCrLf & My.Resources.StormApp_Total & vbCrLf & My.Resources.StormApp_Area
        Grid.Col = 7
        Grid.Text = My.Resources.mainmenu_C1_EqualTo & vbCrLf & My.Resources.mainmenu_C2_EqualTo & vbCrLf & My.Resources.mainmenu_C3_EqualTo
        Grid.Col = 8
        Grid.Text = My.Resources.mainmenu_Sub & vbCrLf & My.Resources.StormApp_Total & vbCrLf & My.Resources.StormApp_CxA
        Grid.Col = 9
        Grid.Text = My.Resources.StormApp_Time & vbCrLf & My.Resources.StormApp_of & vbCrLf & My.Resources.mainmenu_Conc_
        Grid.Col = 10
        Grid.Text = My.Resources.StormApp_Line & vbCrLf & My.Resources.StormApp_Flow & vbCrLf & My.Resources.StormApp_Time
        Grid.Col = 11
        Grid.Text = My.Resources.mainmenu_Rnfall & vbCrLf & My.Resources.mainmenu_Inten_ & vbCrLf & My.Resources.StormApp_BracketI
        Grid.Col = 12
        Grid.Text = My.Resources.StormApp_Total & vbCrLf & My.Resources.StormApp_CxA
        Grid.Col = 13
        Grid.Text = My.Resources.mainmenu_Add__Q & vbCrLf & vbCr & My.Resources.StormApp_Total & vbCrLf & My.Resources.StormApp_Runoff
        Grid.Col = 14
        Grid.Text = My.Resources.StormApp_Inlet & vbCrLf & My.Resources.mainmenu_Elev_
        Grid.Col = 15
        Grid.Text = My.Resources.StormApp_HGL & vbCrLf & My.Resources.StormApp_Crown & vbCrLf & My.Resources.StormApp_Invert & vbCrLf & vbCr & My.Resources.StormApp_Up
        Grid.Col = 16
        Grid.Text = My.Resources.StormApp_HGL & vbCrLf & My.Resources.StormApp_Crown & vbCrLf & My.Resources.StormApp_Invert & vbCrLf & vbCr & My.Resources.StormApp_Dn
        Grid.Col = 17
        Grid.Text = My.Resources.StormApp_HGL & vbCrLf & My.Resources.StormApp_Crown & vbCrLf & My.Resources.StormApp_Invert & vbCrLf & vbCr & My.Resources.StormApp_Fall
        Grid.Col = 18
        Grid.Text = My.Resources.StormApp_Line & vbCrLf & My.Resources.StormApp_Size
        Grid.Col = 19
        Grid.Text = My.Resources.StormApp_HGL & vbCrLf & My.Resources.StormApp_Pipe & vbCrLf & vbCr & vbCrLf & My.Resources.StormApp_Slope
        Grid.Col = 20
        Grid.Text = My.Resources.StormApp_Actual & vbCrLf & My.Resources.StormApp_Design & vbCrLf & vbCr & vbCrLf & My.Resources.StormApp_Vel
        Grid.Col = 21
        Grid.Text = My.Resources.StormApp_Actual & vbCrLf & My.Resources.StormApp_Design & vbCrLf & vbCr & vbCrLf & My.Resources.StormApp_Capac_
        Grid.Col = 22
        Grid.Text = My.Resources.StormApp_Line_ID
        ' Row 1 gets unit labels only in columns that carry a measured quantity; columns such as
        ' the line numbers and coefficients stay blank.
        Grid.Row = 1
        Grid.RowHeight(1) = 18
        Grid.Col = 4
        Grid.Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet)
        Grid.Col = 5
        Grid.Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitAcre)
        Grid.Col = 6
        Grid.Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitAcre)
        Grid.Col = 9
        Grid.Text = My.Resources.StormApp__min_Brackets
        Grid.Col = 10
        Grid.Text = My.Resources.StormApp__min_Brackets
        Grid.Col = 11
        Grid.Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitIntensity)
        Grid.Col = 13
        Grid.Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitQ)
        Grid.Col = 14
        Grid.Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet)
        Grid.Col = 15
        Grid.Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet)
        Grid.Col = 16
        Grid.Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet)
        Grid.Col = 17
        Grid.Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet)
        Grid.Col = 18
        Grid.Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitIn)
        Grid.Col = 19
        Grid.Text = My.Resources.StormApp_PercentBracket
        Grid.Col = 20
        Grid.Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitVel)
        Grid.Col = 21
        Grid.Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitQ)
        Grid.Row = 3
        ' Alignment is applied again here; afterwards only the final column, which holds line IDs,
        ' switches to code 2.
        For k = 0 To Grid.Cols - 1 : Grid.ColAlignment(k) = 4 : Next k
        Grid.ColAlignment(Grid.Cols - 1) = 2 'change last column alignment


        ' Lines are listed from the highest number down, so line LOP sits at the top of the table.
        For JOP = LOP To 1 Step -1
            'work up from bottom
            'PRINT SELECTED ONES IN TABULAR FORM
            k = JOP
            ' The first block starts at row 2, just under the unit row. Each later block starts
            ' three rows below the previous block's first row, plus any spacer row added at the
            ' end of the previous pass.
            If k = LOP Then
                Grid.Row = 2
            Else
                Grid.Row = Grid.Row + 3
            End If
            ' All three rows of the block get the same height before they are filled.
            Grid.RowHeight(Grid.Row) = 18
            Grid.RowHeight(Grid.Row + 1) = 18
            Grid.RowHeight(Grid.Row + 2) = 18
            'column 1=JOP
            Grid.Col = 0
            Grid.Text = JOP
            'column 2=DNSLN(JOP)
            Grid.Col = 1
            ' A downstream line number of zero or less marks the line as discharging to the
            ' outfall.
            If DNSLN(k) > 0 Then
                Grid.Text = DNSLN(k)
            Else
                Grid.Text = My.Resources.StormApp_Outfall
            End If
            'column 3=INLTYPE(JOP)
            Grid.Col = 2
            ' The structure code selects a short label, with codes 0 to 8 covered.
            Select Case INLTYPE(k) 'See GETINLET.VB for description
                Case 0 : SType = My.Resources.StormApp_MH
                Case 1 : SType = My.Resources.StormApp_Curb
                Case 2 : SType = My.Resources.StormApp_Grate
                Case 3 : SType = My.Resources.StormApp_Comb_
                Case 4 : SType = My.Resources.mainmenu_Genrc
                Case 5 : SType = My.Resources.StormApp_Hdwall
                Case 6 : SType = My.Resources.StormApp_None
                Case 7 : SType = My.Resources.StormApp_Dp_Curb
                Case 8 : SType = My.Resources.StormApp_Dp_Grate
            End Select
            Grid.Text = SType
            Grid.Col = 3
            Grid.Text = NVC(k).ToString("0.000")
            'column 4=(RLC(JOP))
            Grid.Col = 4
            Grid.Text = RLC(k).ToString(LineFormat)
            'column 5=(DA1(JOP))
            Grid.Col = 5
            ' The area, subtotal area, coefficient and C times A columns each spread three values
            ' down the block's rows. After each column the cursor moves back up two rows, so the
            ' next column starts on the block's first row.
            Grid.Text = DA1(k).ToString("0.00")
            Grid.Row = Grid.Row + 1
            Grid.Text = DA2(k).ToString("0.00")
            Grid.Row = Grid.Row + 1
            Grid.Text = DA3(k).ToString("0.00")
            Grid.Row = Grid.Row - 2
            'column 6=(SUMDA1(JOP))
            Grid.Col = 6
            Grid.Text = SUMDA1(k).ToString("0.00")
            Grid.Row = Grid.Row + 1
            Grid.Text = SUMDA2(k).ToString("0.00")
            Grid.Row = Grid.Row + 1
            Grid.Text = SUMDA3(k).ToString("0.00")
            Grid.Row = Grid.Row - 2
            'column 7=COMPC1
            Grid.Col = 7
            ' CompC1 to CompC3 are not indexed by line, so every block shows the same three
            ' coefficients.
            Grid.Text = CompC1.ToString("0.00")
            Grid.Row = Grid.Row + 1
            Grid.Text = CompC2.ToString("0.00")
            Grid.Row = Grid.Row + 1
            Grid.Text = CompC3.ToString("0.00")
            Grid.Row = Grid.Row - 2
            'column 8=SUMDA1*COMP1
            Grid.Col = 8
            ' Each product is a subtotal area times its coefficient; for example, a SUMDA1 of 2.50
            ' with a CompC1 of 0.90 shows 2.25.
            Grid.Text = (SUMDA1(k) * CompC1).ToString("0.00")
            Grid.Row = Grid.Row + 1
            Grid.Text = (SUMDA2(k) * CompC2).ToString("0.00")
            Grid.Row = Grid.Row + 1
            Grid.Text = (SUMDA3(k) * CompC3).ToString("0.00")
            Grid.Row = Grid.Row - 2
            'column 9=(TC(JOP))
            Grid.Col = 9
            Grid.Text = TC(k).ToString("0.00")
            'column 10=(PIPTM(JOP))
            Grid.Col = 10
            Grid.Text = PIPTM(k).ToString("0.00")
            'column 11=(I(JOP))
            Grid.Col = 11
            Grid.Text = I(k).ToString("0.00")
            'column 12=(SUMCA(JOP))
            Grid.Col = 12
            Grid.Text = SUMCA(k).ToString("0.00")
            'column 13=(DQ(JOP))
            Grid.Col = 13
            ' This column shows DQ in row 1 and QCH in row 2, and column 21 repeats QCH.
            Grid.Text = DQ(k).ToString(UnitFormat)
            Grid.Row = Grid.Row + 1
            Grid.Text = QCH(k).ToString(UnitFormat)
            Grid.Row = Grid.Row - 1
            'column 14=GE(JOP)
            Grid.Col = 14
            Grid.Text = GE(k).ToString(UnitFormat)
            'column 15=HGUP(JOP)
            Grid.Col = 15
            ' Columns 15 to 17 form a small table. Row 1 holds the hydraulic grade up, down and
            ' fall; row 2 holds the crown (invert plus rise); row 3 holds the invert up, down and
            ' fall.
            Grid.Text = HGUP(k).ToString(UnitFormat)
            'column 16=HGDN(JOP)
            Grid.Col = 16
            Grid.Text = HGDN(k).ToString(UnitFormat)
            'column 17=HGUP(JOP)HGDN(JOP)
            Grid.Col = 17
            Grid.Text = (HGUP(k) - HGDN(k)).ToString(UnitFormat)
            Grid.Row = Grid.Row + 1
            'COLUMN 15,16,17 ROW 2=INVERTS
            Grid.Col = 15
            Grid.Text = (INVU(k) + PRISE(k)).ToString(UnitFormat)
            Grid.Col = 16
            Grid.Text = (INVD(k) + PRISE(k)).ToString(UnitFormat)
            ' The crown row has no fall value, so column 17 is blanked with a space.
            Grid.Col = 17 : Grid.Text = " "
            Grid.Row = Grid.Row + 1
            Grid.Col = 15
            Grid.Text = (INVU(k)).ToString(UnitFormat)
            Grid.Col = 16
            Grid.Text = (INVD(k)).ToString(UnitFormat)
            Grid.Col = 17
            Grid.Text = (INVU(k) - INVD(k)).ToString(UnitFormat)
            Grid.Row = Grid.Row - 2
            'column 18=(PRISE(JOP))
            Grid.Col = 18
            ' Rise is converted from feet to inches with InchPerFt and rounded to a whole number.
            ' When there is more than one barrel, the barrel count is appended in brackets.
            SType = (PRISE(k) * InchPerFt).ToString("0")
            If Nb(k) > 1 Then
                SType = SType & "(" & Nb(k).ToString("0") & My.Resources.StormApp_b_RightBracket
            End If
            'Check for Elliptical Pipe (LTYPE=2)
            Grid.Text = SType
            ' Only non-circular lines use rows 2 and 3 of this column, for the span in inches and
            ' the shape label; circular lines leave those rows empty.
            If LTYPE(k) <> LineType.StormApp_Cir Then
                Grid.Row = Grid.Row + 1 'Next cell
                Grid.Text = (PSPAN(k) * InchPerFt).ToString("0")
                Grid.Row = Grid.Row + 1 'Next cell
                Select Case LTYPE(k) 'Find pipe type
                    Case LineType.StormApp_Cir : SType = My.Resources.StormApp_Cir
                    Case LineType.StormApp_Ell : SType = My.Resources.StormApp_Elip
                    Case LineType.StormApp_Box : SType = My.Resources.StormApp_Box
                End Select
                Grid.Text = SType
                Grid.Row = Grid.Row - 2
            End If
            'column 19=HGUP(JOP)HGDN(JOP),SLINV(JOP)
            Grid.Col = 19
            ' The hydraulic grade fall divided by the line length, times 100, gives a percent
            ' slope; for example, a fall of 0.60 over a length of 120 shows 0.50. A zero RLC
            ' yields an infinite or NaN Single rather than an exception.
            VELOCITY = HGUP(k) - HGDN(k)
            VELOCITY = (VELOCITY / RLC(k)) * 100.0!
            Grid.Text = VELOCITY.ToString("0.00")
            'column 20=(VUP(JOP)+VDN(JOP))/2
            Grid.Col = 20
            ' The displayed velocity is the plain mean of the upstream and downstream values.
            Grid.Text = ((VUP(k) + VDN(k)) / 2.0!).ToString("0.00")
            'column 21=(QCH(JOP))
            Grid.Col = 21
            Grid.Text = QCH(k).ToString(UnitFormat)
            Grid.Row = Grid.Row + 1
            'ROW=2 columns 19 and 20
            Grid.Col = 19
            ' Row 2 of column 19 shows the invert slope SLINV as a percent, beneath the grade-line
            ' slope.
            Grid.Text = (SLINV(k) * 100.0!).ToString("0.00")
            Grid.Col = 20
            ' INVFALL here is the full flow area: rise times span for a box, otherwise a quarter
            ' of pi times rise times span, which for a round pipe with equal rise and span is the
            ' circle area. A 2 by 2 circular line has an area of 3.14, so a QCAP of 10.00 shows
            ' 3.18.
            Select Case LTYPE(k)
                Case LineType.StormApp_Box : INVFALL = PRISE(k) * PSPAN(k) 'RECTANGLE
                Case Else : INVFALL = 0.25 * PI * PRISE(k) * PSPAN(k)
            End Select
            Grid.Text = (QCAP(k) / INVFALL).ToString("0.00")
            'Column 21,Row 2=QCAP(JOP)
            Grid.Col = 21
            ' The design capacity in row 2 sits under the actual flow QCH, so the two can be
            ' compared directly.
            Grid.Text = QCAP(k).ToString("0.00")
            Grid.Row = Grid.Row - 1
            'column 22=LID(JOP)
            Grid.Col = 22
            Grid.Text = LID(k)
            ' After a line that does not drain into the next lower line number, one extra row is
            ' skipped, so the following block starts four rows down instead of three. This is the
            ' spacer row counted in j.
            If DNSLN(k) <> k - 1 Then Grid.Row = Grid.Row + 1 'Next cell unless there is a flowrate
        Next JOP
        'AutoSize each column
        Grid.AutoSizeCols()
        ' Redraw is switched back on, so the finished table paints once, after all cells and
        ' column widths are set.
        Grid.Redraw = C1.Win.C1FlexGrid.Classic.RedrawSettings.flexRDDirect
    End Sub

End Class
