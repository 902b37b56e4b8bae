Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid.Classic
Imports vb = Microsoft.VisualBasic
Imports Storm.Enums.FeetOrMeters
Imports Storm.Enums.ConduitType
Imports Storm.Enums.TcFlag
Imports Storm.Enums.ConduitSize
Imports Storm.Enums.FixedCost
Imports Storm.Enums.LandSoilClass
Imports Storm.Enums.Der_
Imports Storm.Enums.LineDesc
Imports Storm.Enums.NodeNo
Imports Storm.Enums

Partial Public Class mainmenu
	Inherits System.Windows.Forms.UserControl
#Region "Reports"
    ''' <summary>
    ''' Builds the design report table: headings in row 0, units in row 1, one row per line from row
    ''' 2 on, and the notes in the last row. Text is written through the Row/Col cursor, so each
    ''' Grid.Text goes to whichever cell was selected just before it.
    ''' </summary>
    Private Sub DOTDISPLAY()
        Dim C As Short, StepSign As Short
        Dim bn As Boolean = True
        ' Repainting is switched off while every cell is filled and switched back on as the last
        ' step.
        Grid.Redraw = RedrawSettings.flexRDNone
        ' Columns 0 to 24 are addressed by index in the headings, the units row and the data loop.
        ' Adding or moving a column means changing all three in step.
        Grid.Cols = 25
        For c = 0 To Grid.Cols - 1
            Grid.set_ColAlignment(c, AlignmentSettings.flexAlignCenterCenter)
            Grid.set_FixedAlignment(c, AlignmentSettings.flexAlignCenterCenter)
        Next c
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Rows. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        If LOP >= 18 Then Grid.Rows = LOP + 5 Else Grid.Rows = 22
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Row. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.Row = 0
        ' Taller heading row, because most headings are two words joined by vbCrLf.
        Grid.set_RowHeight(0, 30)
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.Col = 0
        Grid.Text = My.Resources.StormApp_Line
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.Col = 1
        Grid.Text = My.Resources.StormApp_To & vbCrLf & My.Resources.StormApp_Line
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.Col = 2
        Grid.Text = My.Resources.StormApp_Line & vbCrLf & My.Resources.StormApp_Length
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.Col = 3
        Grid.Text = My.Resources.mainmenu_Incr_ & vbCrLf & My.Resources.StormApp_Area
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.Col = 4
        Grid.Text = My.Resources.StormApp_Total & vbCrLf & My.Resources.StormApp_Area
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.Col = 5
        Grid.Text = My.Resources.StormApp_Runoff & vbCrLf & My.Resources.mainmenu_Coeff_
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.Col = 6
        Grid.Text = My.Resources.StormApp_Incr & vbCrLf & My.Resources.mainmenu_C_x_A
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.Col = 7
        Grid.Text = My.Resources.StormApp_Total & vbCrLf & My.Resources.mainmenu_C_x_A
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.Col = 8
        Grid.Text = My.Resources.StormApp_Inlet & vbCrLf & My.Resources.StormApp_Time
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.Col = 9
        Grid.Text = My.Resources.StormApp_Time & vbCrLf & My.Resources.mainmenu_Conc
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.Col = 10
        Grid.Text = My.Resources.mainmenu_Rnfal & vbCrLf & My.Resources.mainmenu_Int
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.Col = 11
        Grid.Text = My.Resources.StormApp_Total & vbCrLf & My.Resources.StormApp_Runoff
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.Col = 12
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Text. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.Text = My.Resources.mainmenu_Adnl & vbCrLf & My.Resources.StormApp_Flow
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.Col = 13
        Grid.Text = My.Resources.StormApp_Total & vbCrLf & My.Resources.StormApp_Flow
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.Col = 14
        Grid.Text = My.Resources.StormApp_Capac & vbCrLf & My.Resources.StormApp_Full
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.Col = 15
        Grid.Text = My.Resources.mainmenu_Veloc
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.Col = 16
        Grid.Text = My.Resources.StormApp_Pipe & vbCrLf & My.Resources.StormApp_Size
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.Col = 17
        Grid.Text = My.Resources.StormApp_Pipe & vbCrLf & My.Resources.StormApp_Slope
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.Col = 18
        Grid.Text = My.Resources.mainmenu_Inv_Elev & vbCrLf & My.Resources.StormApp_Dn
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.Col = 19
        Grid.Text = My.Resources.mainmenu_Inv_Elev & vbCrLf & My.Resources.StormApp_Up
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.Col = 20
        Grid.Text = My.Resources.StormApp_HGL & vbCrLf & My.Resources.StormApp_Dn
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.Col = 21
        Grid.Text = My.Resources.StormApp_HGL & vbCrLf & My.Resources.StormApp_Up
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.Col = 22
        Grid.Text = My.Resources.mainmenu_Grnd_Rim & vbCrLf & My.Resources.StormApp_Dn
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.Col = 23
        Grid.Text = My.Resources.mainmenu_Grnd_Rim & vbCrLf & My.Resources.StormApp_Up
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.Col = 24
        Grid.Text = My.Resources.StormApp_Line_ID
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Row. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.Row = 1
        Grid.set_RowHeight(1, 18)
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.Col = 2
        ' Units row. Columns 0, 1, 6, 7 and 24 get no unit and stay blank. Unit strings come from
        ' unitTypeMap, so they follow the unit system in use rather than being fixed text.
        Grid.Text = unitTypeMap.lookUpDisplayString(UnitFeet)
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.Col = 3
        Grid.Text = unitTypeMap.lookUpDisplayString(UnitAcre)
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.Col = 4
        Grid.Text = unitTypeMap.lookUpDisplayString(UnitAcre)
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.Col = 5
        Grid.Text = My.Resources.StormApp__CBracket
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.Col = 8
        Grid.Text = My.Resources.StormApp__min_Brackets
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.Col = 9
        Grid.Text = My.Resources.StormApp__min_Brackets
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.Col = 10
        Grid.Text = unitTypeMap.lookUpDisplayString(UnitIntensity)
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.Col = 11
        Grid.Text = unitTypeMap.lookUpDisplayString(UnitQ)
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.Col = 12
        Grid.Text = unitTypeMap.lookUpDisplayString(UnitQ)
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.Col = 13
        Grid.Text = unitTypeMap.lookUpDisplayString(UnitQ)
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.Col = 14
        Grid.Text = unitTypeMap.lookUpDisplayString(UnitQ)
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.Col = 15
        Grid.Text = unitTypeMap.lookUpDisplayString(UnitVel)
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.Col = 16
        Grid.Text = unitTypeMap.lookUpDisplayString(UnitIn)
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.Col = 17
        ' Percent matches the data column, where the slope is multiplied by 100.
        Grid.Text = My.Resources.StormApp_PercentBracket
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.Col = 18
        Grid.Text = unitTypeMap.lookUpDisplayString(UnitFeet)
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.Col = 18
        Grid.Text = unitTypeMap.lookUpDisplayString(UnitFeet)
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.Col = 19
        Grid.Text = unitTypeMap.lookUpDisplayString(UnitFeet)
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.Col = 20
        Grid.Text = unitTypeMap.lookUpDisplayString(UnitFeet)
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.Col = 21
        Grid.Text = unitTypeMap.lookUpDisplayString(UnitFeet)
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.Col = 22
        Grid.Text = unitTypeMap.lookUpDisplayString(UnitFeet)
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.Col = 23
        Grid.Text = unitTypeMap.lookUpDisplayString(UnitFeet)
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Row. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.Row = 3
        ' Alignment is applied again once the headings are in. Just after this, the Line ID column
        ' (last column) is set to left-bottom so its text lines up on the left.
        For c = 0 To Grid.Cols - 1
            Grid.set_ColAlignment(c, AlignmentSettings.flexAlignCenterCenter)
        Next c
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Cols. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.set_ColAlignment(Grid.Cols - 1, AlignmentSettings.flexAlignLeftBottom)
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Row. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.Row = 1
        ' With no lines, the table keeps only its headings, units and note row.
        If LOP <> 0 Then
            ' A For loop with Step 1 runs zero times when the start is above the end, so the step
            ' sign has to follow the order of RepFirst and RepLast. When they are equal the step
            ' is 1 and one row is written.
            If RepFirst > RepLast Then
                StepSign = -1
            Else
                StepSign = 1
            End If
            ' Grid.Row starts at 1 and is advanced before anything is written, so the first line
            ' lands in row 2, right under the units row.
            For c = RepFirst To RepLast Step StepSign
                'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Row. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
                Grid.Row = Grid.Row + 1
                'UPGRADE_WARNING: Couldn't resolve default property of object Grid.RowHeight(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
                Grid.set_RowHeight(Grid.Row, 18)
                'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
                Grid.Col = 0
                ' Column 0 shows the line number itself, not the row position.
                Grid.Text = CStr(c)
                'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
                Grid.Col = 1
                ' A downstream line number of 0 marks a line that discharges to the outfall, so
                ' the word is shown instead of a number.
                If DNSLN(c) = 0 Then
                    Grid.Text = My.Resources.StormApp_Outfall
                Else
                    Grid.Text = DNSLN(c).ToString("0")
                End If
                'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
                Grid.Col = 2
                Grid.Text = RLC(c).ToString(LineFormat)
                'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
                Grid.Col = 3
                Grid.Text = A(c).ToString("0.00")
                'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
                Grid.Col = 4
                Grid.Text = SUMA(c).ToString("0.00")
                'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
                Grid.Col = 5
                Grid.Text = RC(c).ToString("0.00")
                'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
                Grid.Col = 6
                ' Incremental C x A is worked out here and not read from a stored value. For
                ' example, area 2.50 with coefficient 0.40 shows 1.00.
                Grid.Text = (A(c) * RC(c)).ToString("0.00")
                'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
                Grid.Col = 7
                Grid.Text = SUMCA(c).ToString("0.00")
                'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
                Grid.Col = 8
                Grid.Text = INTM(c).ToString("0.0")
                'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
                Grid.Col = 9
                Grid.Text = TC(c).ToString("0.0")
                'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
                Grid.Col = 10
                Grid.Text = i(c).ToString("0.0")
                'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
                Grid.Col = 11
                ' Total runoff is RatK x intensity x total C x A. For example, intensity 4.0 with
                ' total C x A 1.50 gives 6.00 x RatK. This column can differ from Total Flow in
                ' column 13, which is the stored QCH.
                Grid.Text = (RatK * i(c) * SUMCA(c)).ToString("0.00")
                'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
                Grid.Col = 12
                ' Flows and elevations use UnitFormat so their decimals follow the unit setting.
                ' Areas, coefficients and velocity are always fixed to two decimals.
                Grid.Text = DQ(c).ToString(UnitFormat)
                'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
                Grid.Col = 13
                Grid.Text = QCH(c).ToString(UnitFormat)
                'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
                Grid.Col = 14
                Grid.Text = QCAP(c).ToString(UnitFormat)
                'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
                Grid.Col = 15
                ' Velocity shown is the mean of the upstream and downstream velocities. For
                ' example, 3.00 and 5.00 give 4.00.
                Grid.Text = ((VUP(c) + VDN(c)) / 2.0!).ToString("0.00")
                'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
                Grid.Col = 16
                ' Circular lines show the rise only. Every other line type shows rise X span. Both
                ' are scaled by InchPerFt and rounded to whole numbers.
                If LTYPE(c) = LineType.StormApp_Cir Then
                    Grid.Text = (PRISE(c) * InchPerFt).ToString("0")
                Else
                    Grid.Text = (PRISE(c) * InchPerFt).ToString("0") & My.Resources.mainmenu___X_ & (PSPAN(c) * InchPerFt).ToString("0")
                End If
                ' A barrel count is appended only when there is more than one barrel, so single
                ' pipes show the plain size.
                If Nb(c) > 1 Then Grid.Text = Grid.Text & My.Resources.StormApp_BlankLeftBracket & Nb(c).ToString("0") & My.Resources.StormApp_b_RightBracket
                'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
                Grid.Col = 17
                ' Slope is held as a fraction and shown as a percent. For example, 0.005 shows as
                ' 0.50.
                Grid.Text = (SLINV(c) * 100).ToString("0.00")
                'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
                Grid.Col = 18
                Grid.Text = INVD(c).ToString(UnitFormat)
                'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
                Grid.Col = 19
                Grid.Text = INVU(c).ToString(UnitFormat)
                'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
                Grid.Col = 20
                Grid.Text = HGDN(c).ToString(UnitFormat)
                'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
                Grid.Col = 21
                Grid.Text = HGUP(c).ToString(UnitFormat)
                'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
                Grid.Col = 22
                Grid.Text = GED(c).ToString(UnitFormat)
                'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
                Grid.Col = 23
                Grid.Text = GE(c).ToString(UnitFormat)
                'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
                Grid.Col = 24
                ' Line ID goes in the last column, which was given left-bottom alignment above.
                Grid.Text = LID(c)
            Next c
        End If
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.AutoSizeCols. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.AutoSizeCols()
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.MergeCells. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.MergeCells = MergeSettings.flexMergeSpill
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.Col = 1
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Row. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Rows. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.Row = Grid.Rows - 1
        ' Notes go in column 1 of the last row. The spill merge set just before lets the text run
        ' across the empty cells to its right. Case bn, where bn is True, is the branch taken when
        ' inlet-captured flow is in use. When neither inlet-captured flow nor suppressed travel
        ' times apply, the note row stays blank.
        Select Case UseInletCaptured
            Case bn
                Grid.Text = My.Resources.mainmenu_Notes__Total_Flow_is_limited_to_inlet_captured_Q_s__See_Inlet_Report__Codes_
                ' When travel times are also suppressed, that note is added to the inlet note
                ' through the format string rather than replacing it.
                If SupressTc Then Grid.Text = String.Format(My.Resources.mainmenu__0___Pipe_travel_times_suppressed_, Grid.Text)
            Case Else
                If SupressTc Then Grid.Text = My.Resources.mainmenu_Note__Pipe_travel_times_suppressed__See_Codes_
        End Select
        'UPGRADE_WARNING: Couldn't resolve default property of object Grid.Redraw. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6DBD2C17-CCD5-4F61-8A58-A7C0131A6299"'
        Grid.Redraw = RedrawSettings.flexRDDirect
    End Sub
#End Region
End Class
