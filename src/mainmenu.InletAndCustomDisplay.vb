Imports C1.Win.C1FlexGrid.Classic

Partial Public Class mainmenu
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' The inlet results table: per line what PRINTINLET prints (the inlet's own flow C i A, the
    ''' carryover it receives, what it captures and bypasses, its type and size, the gutter and its
    ''' flow depth and spread, the depth and spread at the inlet, the local depression and the line
    ''' that takes the bypass). Row 0 holds the headings, row 1 the units, the last row the notes.
    ''' </summary>
    Private Sub INLETDISPLAY()
        ' Cell holds each value's text before it is written to the grid, c walks the 23 columns
        ' and StepSign sets which way the line loop runs.
        Dim c, Line, StepSign As Short
        Dim Cell As String

        ' Repainting is switched off while hundreds of cells are set one by one and switched back
        ' on at the end of the routine; an early exit between these points would leave the grid
        ' unpainted.
        Grid.Redraw = RedrawSettings.flexRDNone
        Grid.Cols = 23
        ' Rows 0 and 1 hold headings and units, the lines start at row 2 and the notes go in the
        ' last row. With LOP = 20 there are 25 rows, so 20 lines fill rows 2 to 21 and row 24
        ' stays free for notes. Below 18 lines the table keeps a fixed 22 rows.
        If LOP >= 18 Then Grid.Rows = LOP + 5 Else Grid.Rows = 22
        For c = 0 To Grid.Cols - 1
            Grid.set_ColAlignment(c, AlignmentSettings.flexAlignCenterCenter)
            Grid.set_FixedAlignment(c, AlignmentSettings.flexAlignCenterCenter)
        Next c

        Grid.Row = 0
        Grid.set_RowHeight(0, 30)
        ' The order of these 23 headings must match both Grid.Cols and the Select Case column
        ' numbers below. Each vbCrLf breaks a heading over two text lines in the 30-high row 0;
        ' the comma export strips these breaks from row 0.
        Dim Heads() As String = {
            My.Resources.StormApp_Line & vbCrLf & My.Resources.printmod_No,
            My.Resources.StormApp_Inlet_ID,
            My.Resources.StormApp_Q_EqualTo & vbCrLf & My.Resources.StormApp_CIA,
            My.Resources.StormApp_Q & vbCrLf & My.Resources.printmod_carry,
            My.Resources.StormApp_Q & vbCrLf & My.Resources.printmod_capt,
            My.Resources.StormApp_Q & vbCrLf & My.Resources.StormApp_Byp,
            My.Resources.StormApp_Junc & vbCrLf & My.Resources.StormApp_Type,
            My.Resources.printmod_Curb_Inlet & vbCrLf & My.Resources.StormApp_Ht,
            My.Resources.printmod_Curb_Inlet & vbCrLf & My.Resources.printmod_L,
            My.Resources.StormApp_Grate_Inlet & vbCrLf & My.Resources.StormApp_Area,
            My.Resources.StormApp_Grate_Inlet & vbCrLf & My.Resources.printmod_L,
            My.Resources.StormApp_Grate_Inlet & vbCrLf & My.Resources.StormApp_W,
            My.Resources.StormApp_Gutter & vbCrLf & My.Resources.printmod_So,
            My.Resources.StormApp_Gutter & vbCrLf & My.Resources.StormApp_W,
            My.Resources.StormApp_Gutter & vbCrLf & My.Resources.StormApp_Sw,
            My.Resources.StormApp_Gutter & vbCrLf & My.Resources.StormApp_Sx,
            My.Resources.StormApp_Gutter & vbCrLf & My.Resources.printmod_n,
            My.Resources.StormApp_Gutter & vbCrLf & My.Resources.StormApp_Depth,
            My.Resources.StormApp_Gutter & vbCrLf & My.Resources.StormApp_Spread,
            My.Resources.StormApp_Inlet & vbCrLf & My.Resources.StormApp_Depth,
            My.Resources.StormApp_Inlet & vbCrLf & My.Resources.StormApp_Spread,
            My.Resources.StormApp_Inlet & vbCrLf & My.Resources.StormApp_Depr,
            My.Resources.StormApp_Byp & vbCrLf & My.Resources.StormApp_Line}
        For c = 0 To Grid.Cols - 1
            Grid.Col = c
            Grid.Text = Heads(c)
        Next c

        Grid.Row = 1
        Grid.set_RowHeight(1, 18)
        ' Each entry lines up with the heading of the same index. Columns marked eNone, such as
        ' the line number, the ID and the type, get no unit text.
        Dim Units() As UnitTypes = {UnitTypes.eNone, UnitTypes.eNone, UnitQ, UnitQ, UnitQ, UnitQ, UnitTypes.eNone, UnitIn, UnitFeet, UnitArea, UnitFeet, UnitFeet,
            UnitSlope, UnitFeet, UnitSlope, UnitSlope, UnitTypes.eNone, UnitFeet, UnitFeet, UnitFeet, UnitFeet, UnitIn, UnitTypes.eNone}
        For c = 0 To Grid.Cols - 1
            If Units(c) <> UnitTypes.eNone Then
                Grid.Col = c
                Grid.Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(Units(c))
            End If
        Next c
        ' Only the inlet ID column is left-aligned, which overrides the centring set for every
        ' column above.
        Grid.set_ColAlignment(1, AlignmentSettings.flexAlignLeftCenter)

        ' Row is set back to 1 because each line first moves down one row, so the first line lands
        ' on row 2.
        Grid.Row = 1
        If LOP <> 0 Then
            If RepFirst > RepLast Then StepSign = -1 Else StepSign = 1
            For Line = RepFirst To RepLast Step StepSign
                Grid.Row = Grid.Row + 1
                For c = 0 To Grid.Cols - 1
                    Select Case c
                        Case 0 : Cell = Line.ToString("0")
                        Case 1 : Cell = INLID(Line)
                        Case 2
                            ' A known flow added to the inlet's own runoff is marked with a star.
                            Cell = QIN(Line).ToString(UnitFormat)
                            If DQ(Line) > 0 Then Cell = Cell & My.Resources.StormApp_StarMark
                        Case 3 : Cell = QCO(Line).ToString(UnitFormat)
                        Case 4 : Cell = QC(Line).ToString(UnitFormat)
                        Case 5 : Cell = QBY(Line).ToString(UnitFormat)
                        Case 6
                            ' A type code outside 0 to 8 leaves the type cell empty.
                            Select Case INLTYPE(Line)
                                Case 0 : Cell = My.Resources.StormApp_MH
                                Case 1 : Cell = My.Resources.StormApp_Curb
                                Case 2 : Cell = My.Resources.StormApp_Grate
                                Case 3 : Cell = My.Resources.StormApp_Comb
                                Case 4 : Cell = My.Resources.StormApp_Genr
                                Case 5 : Cell = My.Resources.StormApp_Hdwl
                                Case 6 : Cell = My.Resources.StormApp_None
                                Case 7 : Cell = My.Resources.StormApp_DrCrb
                                Case 8 : Cell = My.Resources.StormApp_DrGrt
                                Case Else : Cell = String.Empty
                            End Select
                        Case 7 : Cell = INTH(Line).ToString("0.0")
                        Case 8 : Cell = INL(Line).ToString(UnitFormat)
                        Case 9 : Cell = GAREA(Line).ToString(UnitFormat)
                        Case 10 : Cell = GTL(Line).ToString(UnitFormat)
                        Case 11 : Cell = GTW(Line).ToString(UnitFormat)
                        Case 12
                            ' For a sag inlet the slope column shows the sag label instead of the
                            ' gutter slope.
                            If INLSAG(Line) = 1 Then Cell = My.Resources.StormApp_Sag Else Cell = INGS(Line).ToString("0.000")
                        Case 13 : Cell = INGW(Line).ToString(UnitFormat)
                        Case 14 : Cell = INSW(Line).ToString("0.000")
                        Case 15 : Cell = INSX(Line).ToString("0.000")
                        Case 16 : Cell = GUTTERNV(Line).ToString("0.000")
                        Case 17 : Cell = GutterDepth(Line).ToString(UnitFormat)
                        Case 18 : Cell = GutterSpread(Line).ToString(UnitFormat)
                        Case 19 : Cell = InletDepth(Line).ToString(UnitFormat)
                        Case 20 : Cell = InletSpread(Line).ToString(UnitFormat)
                        Case 21 : Cell = DEPINL(Line).ToString("0.0")
                        Case Else
                            ' Only column 22 reaches Case Else, because c stops at Grid.Cols - 1.
                            ' A bypass line of 0 is shown as the Off text, not as the number 0.
                            If DNINL(Line) = 0 Then Cell = My.Resources.printmod_Off Else Cell = DNINL(Line).ToString("0")
                    End Select
                    Grid.Col = c
                    Grid.Text = Cell
                Next c
            Next Line
        End If

        ' Sizing runs after all the cells are filled so the widths fit the real text. Spill
        ' merging lets the long notes text run on into the empty cells to its right.
        Grid.AutoSizeCols()
        Grid.MergeCells = MergeSettings.flexMergeSpill
        Grid.Col = 1
        ' The notes start in column 1 of the last row, which is left blank by the line loop when
        ' the row count has spare rows.
        Grid.Row = Grid.Rows - 1
        ' A return period below 1 gives notes with the known-flows text. Otherwise the notes
        ' include the IDF equation text and the return period.
        If HHVal(CStr(RTNP)) < 1 Then
            Grid.Text = String.Format(My.Resources.printmod_NOTES___Inlet_N_Values____0____1______Indicates_Known_Q_added_, NVI, My.Resources.StormApp_Known_Qs_only)
        Else
            Grid.Text = String.Format(My.Resources.printmod_NOTES___Inlet_N_Values____0____1_____Return_period____2__Yrs_______Indicates_Known_Q_added_, NVI, IntensityText(), RTNP)
        End If
        Grid.Redraw = RedrawSettings.flexRDDirect
    End Sub

    ''' <summary>
    ''' The IDF equation of the run's return period, as the inlet report's notes give it.
    ''' </summary>
    Private Function IntensityText() As String
        Dim B, D, E, F As Single
        ' Only the eight return periods listed here choose a coefficient set. Any other value,
        ' such as 4, returns the known-flows text, and then the IDF type is not checked.
        Select Case HHVal(CStr(RTNP))
            Case 1 : B = B1 : D = D1 : E = E1 : F = F1
            Case 2 : B = B2 : D = D2 : E = E2 : F = F2
            Case 3 : B = B3 : D = D3 : E = E3 : F = F3
            Case 5 : B = B5 : D = D5 : E = E5 : F = F5
            Case 10 : B = B10 : D = D10 : E = E10 : F = F10
            Case 25 : B = B25 : D = D25 : E = E25 : F = F25
            Case 50 : B = B50 : D = D50 : E = E50 : F = F50
            Case 100 : B = B100 : D = D100 : E = E100 : F = F100
            Case Else : Return My.Resources.StormApp_Known_Qs_only
        End Select
        ' The FHA form shows only three coefficients to two decimals. The other form shows all
        ' four, F included, to four decimals.
        If IDFType = IntensityDurationFrequencyType.StormApp_FHA Then
            Return String.Format(My.Resources.StormApp_Intensity____0_____Inlet_time____1______2_, B.ToString("0.00"), D.ToString("0.00"), E.ToString("0.00"))
        End If
        Return String.Format(My.Resources.StormApp_Intensity____0_____1__X_____2__X__2____3__X__3______X___Inlet_time__min_, B.ToString("0.0000"), D.ToString("0.0000"), E.ToString("0.0000"), F.ToString("0.0000"))
    End Function

    ''' <summary>
    ''' The custom report: column 0 the line number and one column per field chosen in the Custom
    ''' Report dialog (CustomColType), headed by the field's name and unit, its values as the
    ''' printed custom report gives them (PRINTMOD2.GetValue). The last row holds the notes for the
    ''' marks those values carry.
    ''' </summary>
    Private Sub CustomDisplay()
        Dim c, Line, StepSign, Cols As Short
        Dim Message As String

        Grid.Redraw = RedrawSettings.flexRDNone
        ' The note flags are cleared before the fill, so flags set during an earlier display
        ' cannot add notes to this one.
        Note2 = False
        Note3 = False
        NoteForSuperCritical = False
        NoteForZeroJL = False

        Cols = CustomCols
        ' With no chosen columns, or no column type array, the grid falls back to the single
        ' line-number column. Then the heading, unit and value loops do nothing, and the notes are
        ' skipped further down.
        If Cols < 1 Or CustomColType Is Nothing Then Cols = 1
        Grid.Cols = Cols
        If LOP >= 18 Then Grid.Rows = LOP + 5 Else Grid.Rows = 22
        For c = 0 To Grid.Cols - 1
            Grid.set_ColAlignment(c, AlignmentSettings.flexAlignCenterCenter)
            Grid.set_FixedAlignment(c, AlignmentSettings.flexAlignCenterCenter)
        Next c

        Grid.Row = 0
        Grid.set_RowHeight(0, 30)
        Grid.Col = 0
        Grid.Text = My.Resources.StormApp_Line & vbCrLf & My.Resources.StormApp_No_
        ' Chosen fields are indexed from 1 because column 0 is always the line number, so
        ' CustomColType(0) is never read.
        For c = 1 To Cols - 1
            Grid.Col = c
            Grid.Text = EnumTypeMapInstances.customColumnTypeMap.lookUpDisplayString(CustomColType(c))
        Next c
        Grid.Row = 1
        Grid.set_RowHeight(1, 18)
        For c = 1 To Cols - 1
            ' The unit array may be missing or shorter than the column count. Those columns, like
            ' eNone ones, are left without unit text rather than raising an index error.
            If CustomColUnit IsNot Nothing AndAlso c <= UBound(CustomColUnit) AndAlso CustomColUnit(c) <> UnitTypes.eNone Then
                Grid.Col = c
                Grid.Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(CustomColUnit(c))
            End If
        Next c

        Grid.Row = 1
        If LOP <> 0 Then
            If RepFirst > RepLast Then StepSign = -1 Else StepSign = 1
            ' Same direction and row rule as the inlet table: lines start at row 2 and run
            ' downward or upward as RepFirst and RepLast order them.
            For Line = RepFirst To RepLast Step StepSign
                Grid.Row = Grid.Row + 1
                Grid.Col = 0
                Grid.Text = Line.ToString("0")
                For c = 1 To Cols - 1
                    Grid.Col = c
                    ' GetValue gets the column index, not the field type, so it must read the same
                    ' CustomColType entry that headed this column.
                    Grid.Text = GetValue(Line, c)
                Next c
            Next Line
        End If

        Grid.AutoSizeCols()
        Grid.MergeCells = MergeSettings.flexMergeSpill
        Message = String.Empty
        ' The note texts are joined in a fixed order, i, j, s, z, whatever order the marks appear
        ' in the rows.
        If Note2 Then Message = Message & My.Resources.StormApp___i_Inlet_control_
        If Note3 Then Message = Message & My.Resources.StormApp___j_Line_contains_hyd__jump_
        If NoteForSuperCritical Then Message = Message & My.Resources.StormApp___s_Depth_Up_with_SuperCritical
        If NoteForZeroJL Then Message = Message & My.Resources.StormApp___z_0_junction_lose
        If Message <> String.Empty Then
            Message = String.Format(My.Resources.StormApp_Notes___0_, Message)
            ' Only the first semicolon in the formatted message is removed; any later ones stay
            ' between the joined notes.
            Dim i1 As Integer = Message.IndexOf(";")
            If i1 <> -1 Then Message = Message.Remove(i1, 1)
        End If
        ' A one-column grid has no column 1 to hold the notes, so they are dropped there.
        If Cols > 1 Then
            Grid.Col = 1
            Grid.Row = Grid.Rows - 1
            Grid.Text = Message
        End If
        Grid.Redraw = RedrawSettings.flexRDDirect
    End Sub

    ''' <summary>
    ''' Turns the line order of the results table over (first line to last, or last to first).
    ''' </summary>
    Private Sub OrderBut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OrderBut.Click
        ' Swapping the bounds flips the StepSign the display routines choose, so 1 to 12 becomes
        ' 12 to 1 with step -1. A second click restores the first order.
        Dim First As Short = RepFirst
        RepFirst = RepLast
        RepLast = First
        ResultsSet()
    End Sub

    ''' <summary>
    ''' Fits the results table's columns to their contents.
    ''' </summary>
    Private Sub AUTOSIZEBUT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AUTOSIZEBUT.Click
        ' The display routines already size the columns after filling. This repeats that sizing on
        ' demand, for example after the cell text has changed.
        Grid.AutoSizeCols()
    End Sub
End Class
