Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Partial Module PRINTMOD2

    ''' <summary>
    ''' Prints the custom report: the columns the Custom Report dialog confirmed (CustomCols,
    ''' CustomColType, CustomColUnit), each as wide as its format text in CustomColName(I, 3), with
    ''' a heading from GetHeadText1, GetHeadText2 and the unit, and one row per line From to Too in
    ''' steps of StepVal with the values from GetValue. Columns wider in all than the page make the
    ''' page scale, and the type with it, wider in the same ratio.
    ''' </summary>
    Public Sub PRINTCUST(ByRef From As Short, ByRef Too As Short, ByRef StepVal As Short)
        Dim PageW, ColX, ColW, Shrink As Single
        Dim Text2 As String

        If Preview Then
            PvIndex += 1
            If PrintPreview.PreviewPic.Count - 1 < PvIndex Then
                PrintPreview.PreviewPic.Add(New HydroPictureBox)
            End If
            CType(PrintPreview.PreviewPic.Item(PvIndex), HydroPictureBox).CreateHydroGraphics()
            OPr = PrintPreview.PreviewPic.Item(PvIndex)
        End If
        LineCount = 0
        PageNo = 0
        ' GetValue sets this note when a column shows a zero junction loss.
        NoteForZeroJL = False

        ' The columns start at x 4 on a page 108 units across, as the other reports; 4 units of
        ' column with format text "4" hold a value such as 101.25.
        ColW = 0
        For Y = 0 To CustomCols - 1
            ColW = ColW + HHVal(CustomColName(Y, 3))
        Next Y
        PageW = ColW + 5
        If PageW < 108 Then PageW = 108
        Shrink = 108 / PageW

        If Not Preview Then OPr.Orientation = 2
        OPr.FontName = "Arial"
        OPr.ForeColor = QBColor(0)
        OPr.FontSize = 8 * FontScale * Shrink
        OPr.Scale(0, 0, PageW, 80)
        OPr.DrawStyle = 0
        OPr.DrawWidth = 3
        OPr.FillStyle = 1
        For X = From To Too Step StepVal
            If LineCount = 0 Then
                OPr.ScaleMode = 0
                OPr.Scale(0, 0, PageW, 80)
                OPr.DrawWidth = 1
                OPr.Write(String.Empty)
                OPr.Font = New System.Drawing.Font("Arial", 8 * FontScale * Shrink)
                OPr.FontName = "Arial"
                OPr.FontSize = 8 * FontScale * Shrink
                OPr.DrawWidth = PgBorderWidth
                OPr.ForeColor = QBColor(0)

                ' Frame: headings from 5 to 13, rows to 70, the footer from 70 to 76 split at 73.
                OPr.Line(4, 5, PageW - 1, 76, , True)
                OPr.Line(4, 13, PageW - 1, 13)
                OPr.Line(4, 70, PageW - 1, 70)
                OPr.Line(4, 73, PageW - 1, 73)
                OPr.Line(PageW * 67 / 108, 70, PageW * 67 / 108, 73)
                OPr.Line(PageW * 87 / 108, 70, PageW * 87 / 108, 73)
                PageNo = PageNo + 1

                OPr.CurrentX = 4
                OPr.CurrentY = 2
                OPr.FontBold = True
                OPr.FontSize = 18 * FontScale * Shrink
                OPr.Write(CustomTitle)
                OPr.FontSize = 8 * FontScale * Shrink
                OPr.CurrentX = PageW - 5
                OPr.CurrentY = 2
                OPr.Write(String.Format(My.Resources.StormApp_Page__0_, PageNo))

                ' Each column gets a divider on its left and its heading lines centred in it: the
                ' two heading words at 6 and 7.5, the unit at 10.5.
                ColX = 4
                For Y = 0 To CustomCols - 1
                    ColW = HHVal(CustomColName(Y, 3))
                    If Y > 0 Then OPr.Line(ColX, 5, ColX, 70)
                    Text = GetHeadText1(Y)
                    OPr.CurrentX = ColX + 0.5 * (ColW - OPr.TextWidth(Text))
                    OPr.CurrentY = 6
                    OPr.Write(Text)
                    Text = GetHeadText2(Y)
                    OPr.CurrentX = ColX + 0.5 * (ColW - OPr.TextWidth(Text))
                    OPr.CurrentY = 7.5
                    OPr.Write(Text)
                    Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(CustomColUnit(Y))
                    OPr.CurrentX = ColX + 0.5 * (ColW - OPr.TextWidth(Text))
                    OPr.CurrentY = 10.5
                    OPr.Write(Text)
                    ColX = ColX + ColW
                Next Y
                OPr.CurrentY = 14
                OPr.FontBold = False
            End If

            ' One text line per row, a little apart; each value is centred in its column.
            OPr.Print()
            OPr.CurrentY = OPr.CurrentY + 0.4
            ColX = 4
            For Y = 0 To CustomCols - 1
                ColW = HHVal(CustomColName(Y, 3))
                Text = GetValue(X, Y)
                OPr.CurrentX = ColX + 0.5 * (ColW - OPr.TextWidth(Text))
                OPr.Write(Text)
                ColX = ColX + ColW
            Next Y

            ' As in the other reports, a page closes when the rows reach 66, or after line Too.
            If OPr.CurrentY >= 66 Or X = Too Then
                OPr.CurrentY = 71
                OPr.CurrentX = 5
                If ProjectName = String.Empty Then
                    OPr.Write(String.Format(My.Resources.StormApp_Project_File____0_, Title))
                Else
                    OPr.FontBold = True
                    OPr.Write(ProjectName)
                    OPr.FontBold = False
                End If
                OPr.CurrentX = PageW * 68 / 108
                OPr.Write(String.Format(My.Resources.StormApp_Number_of_lines___0_, (Math.Abs(Too - From) + 1).ToString("0")))
                OPr.CurrentX = PageW * 88 / 108
                OPr.Write(String.Format(My.Resources.StormApp_Run_Date____0_, VB.Format(Now, "d")))

                ' NOTES: the return period (or known Qs only), the flow limit and the zero junction
                ' loss mark; the first separator after "NOTES: " is dropped.
                If HHVal(RTNP) > 0 Then
                    Text = String.Format(My.Resources.printmod2_____Return_period____0__Yrs_____, RTNP)
                Else
                    Text = My.Resources.printmod2__Known_Qs_only_____
                End If
                Text1 = String.Empty
                If UseInletCaptured And CAP <> 4 Then
                    Text1 = My.Resources.printmod2______System_flows_limited_to_inlet_captured_flows_
                ElseIf CAP = 4 Then
                    Text1 = My.Resources.printmod2______System_flows_limited_to_full_flow_capacities_
                End If
                Text2 = String.Empty
                If NoteForZeroJL Then Text2 = My.Resources.StormApp___z_0_junction_lose
                Text3 = String.Format(My.Resources.printmod2_NOTES___0__1__2_, Text, Text1, Text2)
                Z = InStr(Text3, ";")
                If Z > 0 Then Text3 = VB.Left(Text3, Z - 1) & VB.Mid(Text3, Z + 2)
                OPr.CurrentX = 5
                OPr.CurrentY = 74
                OPr.Write(Text3)

                OPr.FontSize = 6 * FontScale * Shrink
                Text = GetTitleAndVersionStr()
                OPr.CurrentX = PageW - 2 - OPr.TextWidth(Text)
                OPr.CurrentY = 76.5
                OPr.Write(Text)
                If X = Too Then Exit For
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
            Else
                LineCount = LineCount + 1
            End If
        Next X
    End Sub

    ''' <summary>
    ''' Prints the cost estimate of one cost table (Scenario 1 to 3) from the quantities, unit costs
    ''' and amounts that CostCalc left (CClass, CCost, CAmount), laid out as COSTDISPLAY shows them:
    ''' for each pipe size with a quantity, its length, unit cost and amount per depth band and in
    ''' all; then the pipe subtotal, the structures (manholes) and the total.
    ''' </summary>
    Public Sub PRINTCOST(ByRef Scenario As Short)
        Dim S, Qty, Amount, StotalAmount, GtotalAmount As Single
        Dim UM, UnitCost As String

        If Preview Then
            PvIndex += 1
            If PrintPreview.PreviewPic.Count - 1 < PvIndex Then
                PrintPreview.PreviewPic.Add(New HydroPictureBox)
            End If
            CType(PrintPreview.PreviewPic.Item(PvIndex), HydroPictureBox).CreateHydroGraphics()
            OPr = PrintPreview.PreviewPic.Item(PvIndex)
        End If
        PageNo = 0
        If GoMetric Then UM = My.Resources.StormApp_Lm Else UM = My.Resources.StormApp_Lft
        UnitCost = String.Format(My.Resources.mainmenu_DollarDivideBy, GetCurrencySymbol()) & UM

        If Not Preview Then OPr.Orientation = 2
        OPr.FontName = "Arial"
        OPr.ForeColor = QBColor(0)
        OPr.FontSize = 8 * FontScale
        OPr.Scale(0, 0, 108, 80)
        OPr.DrawStyle = 0
        OPr.DrawWidth = 3
        OPr.FillStyle = 1
        CostPageTop(Scenario)

        ' Pipe sizes 1 to 20 with any quantity: length, unit cost and amount, one text line each.
        For Y = 1 To 20
            S = 0
            For Z = 1 To 9
                S = S + CClass(Scenario, Y, Z)
            Next Z
            If S > 0 Then
                If OPr.CurrentY >= 62 Then CostNextPage(Scenario)
                Qty = 0
                Amount = 0
                OPr.Print()
                CostCell(0, CSize(Scenario, Y).ToString("0"))
                For Z = 1 To 9
                    CostCell(Z, CClass(Scenario, Y, Z).ToString("0.0"))
                    Qty = Qty + CClass(Scenario, Y, Z)
                Next Z
                CostCell(10, Qty.ToString("0.0") & " " & UM)
                OPr.Print()
                CostCell(0, UnitCost)
                For Z = 1 To 9
                    CostCell(Z, CCost(Scenario, Y, Z).ToString("#,0.00"))
                Next Z
                OPr.Print()
                CostCell(0, My.Resources.StormApp_Cost)
                For Z = 1 To 9
                    CostCell(Z, FormatCurrency(CAmount(Scenario, Y, Z), 0, TriState.UseDefault, TriState.UseDefault, TriState.True))
                    Amount = Amount + CAmount(Scenario, Y, Z)
                Next Z
                CostCell(10, FormatCurrency(Amount, 0, TriState.UseDefault, TriState.UseDefault, TriState.True))
                GtotalAmount = GtotalAmount + Amount
                OPr.Print()
            End If
        Next Y

        If OPr.CurrentY >= 58 Then CostNextPage(Scenario)
        ' Subtotal of the pipes per depth band (every size) and of the sizes listed.
        OPr.Print()
        OPr.FontBold = True
        CostCell(0, My.Resources.StormApp_Subtot)
        For Z = 1 To 9
            StotalAmount = 0
            For Y = 1 To 20
                StotalAmount = StotalAmount + CAmount(Scenario, Y, Z)
            Next Y
            CostCell(Z, FormatCurrency(StotalAmount, 0, TriState.UseDefault, TriState.UseDefault, TriState.True))
        Next Z
        CostCell(10, FormatCurrency(GtotalAmount, 0, TriState.UseDefault, TriState.UseDefault, TriState.True))
        OPr.FontBold = False
        OPr.Print()

        ' Row 0 of the tables holds the structures, counted one per line.
        Y = 0
        Qty = 0
        Amount = 0
        OPr.Print()
        CostCell(0, My.Resources.StormApp_MH_s)
        For Z = 1 To 9
            CostCell(Z, CClass(Scenario, Y, Z).ToString("0.0"))
            Qty = Qty + CClass(Scenario, Y, Z)
        Next Z
        CostCell(10, Qty.ToString("0") & My.Resources.StormApp__Ea)
        OPr.Print()
        CostCell(0, GetCurrencySymbol() & My.Resources.StormApp__Ea)
        For Z = 1 To 9
            CostCell(Z, CCost(Scenario, Y, Z).ToString("#,0.00"))
        Next Z
        OPr.Print()
        CostCell(0, My.Resources.StormApp_Cost)
        For Z = 1 To 9
            CostCell(Z, FormatCurrency(CAmount(Scenario, Y, Z), 0, TriState.UseDefault, TriState.UseDefault, TriState.True))
            Amount = Amount + CAmount(Scenario, Y, Z)
        Next Z
        CostCell(10, FormatCurrency(Amount, 0, TriState.UseDefault, TriState.UseDefault, TriState.True))
        OPr.Print()

        ' The total per band and in all, over the structures and every pipe size.
        OPr.Print()
        OPr.Line(4, OPr.CurrentY, 107, OPr.CurrentY)
        OPr.CurrentY = OPr.CurrentY + 0.3
        OPr.FontBold = True
        CostCell(0, My.Resources.StormApp_Total)
        GtotalAmount = 0
        For Z = 1 To 9
            StotalAmount = 0
            For Y = 0 To 20
                StotalAmount = StotalAmount + CAmount(Scenario, Y, Z)
            Next Y
            CostCell(Z, FormatCurrency(StotalAmount, 0, TriState.UseDefault, TriState.UseDefault, TriState.True))
            GtotalAmount = GtotalAmount + StotalAmount
        Next Z
        CostCell(10, FormatCurrency(GtotalAmount, 0, TriState.UseDefault, TriState.UseDefault, TriState.True))
        OPr.FontBold = False
        CostPageFoot()
    End Sub

    ''' <summary>
    ''' Writes Text centred in column Col of the cost report (0 sizes, 1 to 9 depth bands, 10
    ''' totals) on the current text line, which stays the current one.
    ''' </summary>
    Private Sub CostCell(ByVal Col As Short, ByVal Text As String)
        Dim Y As Single = OPr.CurrentY
        Dim ColX As Single = 4 + 9.3636 * Col
        OPr.CurrentX = ColX + 0.5 * (9.3636 - OPr.TextWidth(Text))
        OPr.Write(Text)
        OPr.CurrentY = Y
    End Sub

    ''' <summary>
    ''' Draws the frame, title and column headings of a cost report page: the depth bands from 0 to
    ''' CDepth, then seven bands of CIncr each, then the open band above, as the cost table has them.
    ''' </summary>
    Private Sub CostPageTop(ByVal Scenario As Short)
        Dim Band As Single
        Dim I As Short
        OPr.ScaleMode = 0
        OPr.Scale(0, 0, 108, 80)
        OPr.DrawWidth = 1
        OPr.Write(String.Empty)
        OPr.Font = New System.Drawing.Font("Arial", 8 * FontScale)
        OPr.FontName = "Arial"
        OPr.FontSize = 8 * FontScale
        OPr.DrawWidth = PgBorderWidth
        OPr.ForeColor = QBColor(0)
        OPr.Line(4, 5, 107, 76, , True)
        OPr.Line(4, 13, 107, 13)
        OPr.Line(4, 73, 107, 73)
        ' Dividers: the size and total columns run from the top, the depth bands from 8, under
        ' the heading they share.
        OPr.Line(13.3636, 5, 13.3636, 73)
        OPr.Line(97.6364, 5, 97.6364, 73)
        OPr.Line(13.3636, 8, 97.6364, 8)
        For I = 2 To 9
            OPr.Line(4 + 9.3636 * I, 8, 4 + 9.3636 * I, 73)
        Next I
        OPr.Line(67, 73, 67, 76)
        OPr.Line(87, 73, 87, 76)
        PageNo = PageNo + 1

        OPr.CurrentX = 4
        OPr.CurrentY = 2
        OPr.FontBold = True
        OPr.FontSize = 18 * FontScale
        OPr.Write(My.Resources.printmod2_Storm_Sewers_Cost_Estimate)
        OPr.FontSize = 8 * FontScale
        OPr.CurrentX = 55
        OPr.CurrentY = 3
        OPr.Write(String.Format(My.Resources.printmod2_Scenario____0_, CDescr(Scenario)))
        OPr.CurrentX = 103
        OPr.CurrentY = 2
        OPr.Write(String.Format(My.Resources.StormApp_Page__0_, PageNo))

        OPr.CurrentY = 6
        CostCell(0, My.Resources.StormApp_Size)
        OPr.CurrentX = 55.5 - 0.5 * OPr.TextWidth(String.Format(My.Resources.printmod2_Cut__0_, EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet)))
        OPr.Write(String.Format(My.Resources.printmod2_Cut__0_, EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet)))
        OPr.CurrentY = 6
        CostCell(10, My.Resources.StormApp_Total)
        OPr.CurrentY = 9.5
        CostCell(0, EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitIn))
        CostCell(1, My.Resources.StormApp_0_ & CDepth(Scenario).ToString("0"))
        For I = 2 To 8
            Band = CDepth(Scenario) + (I - 2) * CIncr(Scenario)
            CostCell(I, Band.ToString("0") & My.Resources.StormApp_Subtraction_Sign & (Band + CIncr(Scenario)).ToString("0"))
        Next I
        CostCell(9, My.Resources.printmod2_GreaterThan & (CDepth(Scenario) + 7 * CIncr(Scenario)).ToString("0"))
        CostCell(10, My.Resources.printmod2_Quantity & " / " & My.Resources.StormApp_Cost)
        OPr.FontBold = False
        OPr.CurrentY = 13.5
    End Sub

    ''' <summary>The footer of a cost report page: project, number of lines, date, version.</summary>
    Private Sub CostPageFoot()
        OPr.CurrentY = 74
        OPr.CurrentX = 5
        If ProjectName = String.Empty Then
            OPr.Write(String.Format(My.Resources.StormApp_Project_File____0_, Title))
        Else
            OPr.FontBold = True
            OPr.Write(ProjectName)
            OPr.FontBold = False
        End If
        OPr.CurrentX = 68
        OPr.Write(String.Format(My.Resources.printmod2_Total_No__Lines____0_, LOP.ToString("0")))
        OPr.CurrentX = 88
        OPr.Write(String.Format(My.Resources.StormApp_Run_Date____0_, VB.Format(Now, "d")))
        OPr.FontSize = 6 * FontScale
        Text1 = GetTitleAndVersionStr()
        OPr.CurrentX = 106 - OPr.TextWidth(Text1)
        OPr.CurrentY = 76.5
        OPr.Write(Text1)
        OPr.FontSize = 8 * FontScale
    End Sub

    ''' <summary>Ends a full cost report page and starts the next, in the preview or on paper.</summary>
    Private Sub CostNextPage(ByVal Scenario As Short)
        CostPageFoot()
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
        CostPageTop(Scenario)
    End Sub
End Module
