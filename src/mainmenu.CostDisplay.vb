' Fills the form's Grid with a cost table for the scenario held in ScenarioD. The table has a
' header of depth ranges, then one block of rows (quantity, unit cost, amount) for each size that
' has any quantity, then subtotals, a separate block for row 0 of the arrays, and grand totals.
' The values come from CClass, CCost and CAmount, which are indexed by scenario, size row 0 to 20
' and depth column 1 to 9; CDepth, CIncr and CSize supply the labels. Each cell is written by
' moving Grid.Row and Grid.Col and then setting Grid.Text, so every write depends on where the
' step before left the cursor.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1TrueDBGrid

Partial Public Class mainmenu
    Inherits System.Windows.Forms.UserControl

#Region "COSTDISPLAY"
    Private Sub COSTDISPLAY()
        'DISPLAYS COST INFORMATION ON CRT
        Dim X, Y, Z As Short, Scenario As Short
        Dim qtyo As Object, descp As String
        Dim StotalAmount, GtotalAmount As Single
        Dim S, [Class], Cost, Amount As Single
        Dim dashes As String = "------------- ------------- ------------- "
        ' Redraw stays off while the cells are filled, and both exit paths turn it back on.
        Grid.Redraw = C1.Win.C1FlexGrid.Classic.RedrawSettings.flexRDNone
        Dim UM As String
        ' Only scenarios 1 to 3 are shown. A value of 0 or above 3 falls back to 1 and is stored
        ' back in ScenarioD, so the button caption and later reads agree.
        Scenario = ScenarioD
        If Scenario = 0 Or Scenario > 3 Then
            Scenario = 1
            ScenarioD = Scenario
        End If

        REPBUT(5).Text = GetCurrencySymbol() & Strings.Left(CDescr(ScenarioD), 5) & GetCurrencySymbol()
        ' Errors raised before this point are not caught by HandleErr.
        On Error GoTo HandleErr
        Grid.Cols = 11
        For Z = 0 To Grid.Cols - 1
            Grid.FixedAlignment(Z) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
        Next Z
        X = 0
        ' Each size whose quantity sum is positive takes four rows: quantity, cost, amount and a
        ' spacer. The extra 11 rows hold the two header rows and the footer. For example, three
        ' sizes give X = 12 and 23 rows, and the final total lands on row 20.
        For Y = 1 To 20
            S = 0
            For Z = 1 To 9
                S = S + CClass(Scenario, Y, Z)
            Next Z
            If S > 0 Then X = X + 4
        Next Y
        Grid.Rows = X + 11

        ' WRITE HEADER AND COLUMN DESCRIPTIONS
        Grid.Row = 0
        Grid.RowHeight(0) = 30
        Grid.Col = 0
        Grid.Text = My.Resources.StormApp_Depth & vbCrLf & EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet)
        Grid.Col = 1
        Grid.Text = My.Resources.StormApp_0_ & CDepth(Scenario).ToString("0")
        ' Columns 2 to 8 show consecutive ranges starting at CDepth and stepping by CIncr. With
        ' CDepth 4 and CIncr 2, column 2 spans 4 to 6, column 8 spans 16 to 18, and column 9 shows
        ' 18 after the greater-than mark.
        qtyo = -1
        For Y = 2 To 8
            Grid.Col = Y
            qtyo = qtyo + 1
            descp = CSng(CDepth(Scenario) + qtyo * CIncr(Scenario)).ToString("0")
            descp = descp & My.Resources.StormApp_Subtraction_Sign & (CSng(descp) + CIncr(Scenario)).ToString("0")
            Grid.Text = descp
        Next Y
        Grid.Col = 9
        qtyo = qtyo + 1
        descp = CSng(CDepth(Scenario) + qtyo * CIncr(Scenario)).ToString("0")
        descp = My.Resources.StormApp_GreaterThanMark & descp
        Grid.Text = descp
        Grid.Col = 10
        Grid.Text = My.Resources.StormApp_Total

        Grid.Row = 1
        Grid.RowHeight(1) = 42
        Grid.Col = 0
        Grid.Text = My.Resources.StormApp_Size & vbCrLf & vbCr & EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitIn)
        Grid.Col = 1
        If GoMetric Then UM = My.Resources.StormApp_Lm Else UM = My.Resources.StormApp_Lft
        Grid.Text = UM & vbCrLf & String.Format(My.Resources.mainmenu_DollarDivideBy, GetCurrencySymbol()) & UM & vbCrLf & My.Resources.StormApp_Cost
        ' Every depth column gets the same three-line label built from the unit chosen above.
        qtyo = -1
        For Y = 2 To 9
            Grid.Col = Y
            qtyo = qtyo + 1
            Grid.Text = UM & vbCrLf & String.Format(My.Resources.mainmenu_DollarDivideBy, GetCurrencySymbol()) & UM & vbCrLf & My.Resources.StormApp_Cost
        Next Y
        Grid.Col = 10
        Grid.Text = My.Resources.mainmenu_Qty & vbCrLf & vbCr & My.Resources.StormApp_Cost
        For Y = 1 To Grid.Cols - 1
            Grid.ColAlignment(Y) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
        Next Y


        'BUILD COST ARRAY FOR SELECTED PIPE AND PRINT RESULTS
        ' IF CClass IS ZERO THEN DON'T DOT PRINT HEADER FOR CLASS
        Grid.Row = 0
        For Y = 1 To 20
            S = 0
            For Z = 1 To 9
                S = S + CClass(Scenario, Y, Z)
            Next Z
            If S > 0 Then
                Grid.Row = Grid.Row + 4
                ' Grid.Row starts at 0, so the first step of 4 would land on row 4. It is pulled
                ' back to row 2, just under the headers, and later blocks start at rows 6, 10 and
                ' so on.
                If Grid.Row = 4 Then Grid.Row = 2
                Grid.RowHeight(Grid.Row) = 18
                Grid.Col = 0
                Grid.Text = CSize(Scenario, Y).ToString("0")
                [Class] = 0
                Amount = 0
                ' Each depth writes quantity, cost and amount on three consecutive rows, then
                ' steps back 2 so Grid.Row stays on the block's quantity row.
                For Z = 1 To 9
                    Grid.Col = Z
                    Grid.Text = CClass(Scenario, Y, Z).ToString("0.0")
                    [Class] = [Class] + CClass(Scenario, Y, Z)
                    Grid.Row = Grid.Row + 1
                    Grid.RowHeight(Grid.Row) = 18
                    Grid.Text = CCost(Scenario, Y, Z).ToString("#,0.00")
                    Grid.Row = Grid.Row + 1
                    Grid.RowHeight(Grid.Row) = 18
                    Grid.Text = FormatCurrency(CAmount(Scenario, Y, Z), 0, TriState.UseDefault, TriState.UseDefault, TriState.True)
                    Amount = Amount + CAmount(Scenario, Y, Z)
                    Grid.Row = Grid.Row - 2
                Next Z
                ' Column 10 gets the size's quantity total on the first row and its amount total
                ' two rows down. The cost row is left empty.
                Grid.Col = 10
                Grid.Text = [Class].ToString("0.0") & " " & UM
                Grid.Row = Grid.Row + 2
                Grid.Text = FormatCurrency(Amount, 0, TriState.UseDefault, TriState.UseDefault, TriState.True)
                Grid.Row = Grid.Row - 2
                ' This running total only includes sizes that were displayed.
                GtotalAmount = GtotalAmount + Amount
            End If
        Next Y
        ' Three rows past the last block's quantity row is its spacer row. With no sizes shown,
        ' Grid.Row is still 0, so the line goes on row 3.
        Grid.Row = Grid.Row + 3
        Grid.RowHeight(Grid.Row) = 18
        For Y = 1 To Grid.Cols - 1
            Grid.Col = Y
            Grid.Text = My.Resources.StormApp_DottedLine12
        Next Y

        'FOR NON-RR

        Grid.Row = Grid.Row + 1
        Grid.RowHeight(Grid.Row) = 18
        Grid.Col = 0
        Grid.CellFontBold = True
        Grid.Text = My.Resources.StormApp_Subtot
        StotalAmount = 0
        ' Each column subtotal restarts at zero and sums every size row from 1 to 20, whether or
        ' not that size was displayed.
        For Z = 1 To 9
            StotalAmount = 0
            Grid.Col = Z
            For Y = 1 To 20
                StotalAmount = StotalAmount + CAmount(Scenario, Y, Z)
            Next Y
            Grid.CellFontBold = True
            Grid.Text = FormatCurrency(StotalAmount, 0, TriState.UseDefault, TriState.UseDefault, TriState.True)
        Next Z
        Grid.Col = 10
        Grid.CellFontBold = True
        Grid.Text = FormatCurrency(GtotalAmount, 0, TriState.UseDefault, TriState.UseDefault, TriState.True)
        Grid.Row = Grid.Row + 1
        Grid.RowHeight(Grid.Row) = 18
        For Y = 1 To Grid.Cols - 1
            Grid.Col = Y
            Grid.Text = My.Resources.StormApp_Ellipsis4
        Next Y

        'FOR RR

        Y = 0
        Grid.Row = Grid.Row + 1
        Grid.RowHeight(Grid.Row) = 18
        Grid.Col = 0
        Grid.Text = My.Resources.StormApp_MH_s
        [Class] = 0
        Amount = 0
        For Z = 1 To 9
            Grid.Col = Z
            Grid.Text = CClass(Scenario, Y, Z).ToString("0.0")
            [Class] = [Class] + CClass(Scenario, Y, Z)
            Grid.Row = Grid.Row + 1
            Grid.RowHeight(Grid.Row) = 18
            Grid.Text = CCost(Scenario, Y, Z).ToString("0.00")
            Grid.Row = Grid.Row + 1
            Grid.RowHeight(Grid.Row) = 18
            Grid.Text = FormatCurrency(CAmount(Scenario, Y, Z), 0, TriState.UseDefault, TriState.UseDefault, TriState.True)
            Amount = Amount + CAmount(Scenario, Y, Z)
            Grid.Row = Grid.Row - 2
        Next Z
        Grid.Col = 10
        Grid.Text = [Class].ToString("0") & My.Resources.StormApp__Ea
        Grid.Row = Grid.Row + 2
        Grid.Text = FormatCurrency(Amount, 0, TriState.UseDefault, TriState.UseDefault, TriState.True)

        Grid.Row = Grid.Row + 1
        Grid.RowHeight(Grid.Row) = 18
        For Y = 1 To Grid.Cols - 1
            Grid.Col = Y
            Grid.Text = My.Resources.StormApp_DottedLine12
        Next Y
        Grid.Row = Grid.Row + 1
        Grid.RowHeight(Grid.Row) = 18
        Grid.Col = 0
        Grid.CellFontBold = True
        Grid.Text = My.Resources.StormApp_Total
        ' The final row adds row 0 to each column sum. GtotalAmount is rebuilt from those sums, so
        ' it replaces the earlier subtotal figure.
        StotalAmount = 0
        GtotalAmount = 0
        For Z = 1 To 9
            StotalAmount = 0
            Grid.Col = Z
            For Y = 0 To 20
                StotalAmount = StotalAmount + CAmount(Scenario, Y, Z)
            Next Y
            Grid.CellFontBold = True
            Grid.Text = FormatCurrency(StotalAmount, 0, TriState.UseDefault, TriState.UseDefault, TriState.True)
            GtotalAmount = GtotalAmount + StotalAmount
        Next Z
        Grid.Col = 10
        Grid.CellFontBold = True
        Grid.Text = FormatCurrency(GtotalAmount, 0, TriState.UseDefault, TriState.UseDefault, TriState.True)
        ' Columns are sized after all text is in place, then drawing resumes.
        Grid.AutoSizeCols()
        Grid.Redraw = C1.Win.C1FlexGrid.Classic.RedrawSettings.flexRDDirect
        On Error GoTo 0

        Exit Sub
' Drawing is turned back on so the grid does not stay frozen, a message is shown, and the cursor
' is reset. Cells written before the error stay in the grid.
HandleErr:
        Grid.Redraw = C1.Win.C1FlexGrid.Classic.RedrawSettings.flexRDDirect
        Msg = My.Resources.mainmenu_An_error_occurred_during_cost_calculations__Please_update_cost_codes_and_try_again_
        MsgBox(Msg, vbCritical, My.Resources.StormApp_Calculation_Error)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        On Error GoTo 0
    End Sub
#End Region

End Class
