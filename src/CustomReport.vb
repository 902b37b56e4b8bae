' Lets the user lay out a custom report as grid columns, choosing each column's type from the
' header row. The Add, Delete and Clear buttons change the column count. OK turns the header texts
' into the shared CustomCols, CustomTitle, CustomColType, CustomColUnit and CustomColName values,
' and Load rebuilds the grid from those values when CustomCols is above zero. Save writes the
' committed values to a file. Any edit disables Save and enables OK, and OK does the reverse, so a
' layout can only be saved after it has been committed.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Friend Class CustomReport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' MaxCols caps the column count and is only set, to 100, in InitializeGrid. pos holds the
    ''' column last clicked in the grid, with 0 meaning none, because column 0 holds the line
    ''' numbers and is never a target; AddCol, DelCol and OK reset it to 0 after use.
    ''' </summary>
    Private MaxCols, pos As Short

    Private Sub AddCol_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AddCol.Click
        ' The new column is appended at the end and, if a column was clicked first, moved to that
        ' position. Until InitializeGrid has run, MaxCols is 0, so this test fails and the click
        ' only beeps.
        If Grid.Cols < MaxCols Then
            Grid.Cols = Grid.Cols + 1

            If pos > 0 And pos <= Grid.Cols Then
                Grid.ColPosition(Grid.Cols - 1) = pos
                pos = 0
            End If
            ' Changing the column count makes the committed arrays stale, so Save stays off until
            ' OK resizes and refills them.
            SAVEBUT.Enabled = False
            ColCounter.Text = Grid.Cols.ToString("0")
            OKBUT.Enabled = True
        Else
            Beep()
        End If
    End Sub

    Private Sub CANCELBUT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CANCELBUT.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub CLEARBUT_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CLEARBUT.Click
        Msg = My.Resources.CustomReport_Clear_Table_QuestionMark
        Beep()
        ' Only a Yes answer changes anything. Setting Cols to 1 leaves just the line-number
        ' column.
        If MsgBox(Msg, vbQuestion + vbYesNo, My.Resources.StormApp_Clear_Table) = MsgBoxResult.Yes Then
            Grid.Cols = 1
            ColCounter.Text = Grid.Cols.ToString("0")
            ' Calling OK commits the emptied layout to the shared values at once, so they match
            ' the cleared grid and Save becomes available.
            OKBUT_Click(OKBUT, New System.EventArgs())
            Grid.Refresh()
            ' OK itself disabled this button, so it is turned back on here.
            OKBUT.Enabled = True
        End If
    End Sub

    Private Sub DelCol_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles DelCol.Click
        ' At least column 0 and one data column must remain, so the grid never drops below two
        ' columns; at two the click only beeps.
        If Grid.Cols > 2 Then

            ' Moving each later column one place left pushes the clicked column to the end, where
            ' the count decrement below removes it. For example, with Cols 5 and pos 2, columns 3
            ' and 4 move to positions 2 and 3, and the clicked column ends at 4. Without a click,
            ' the last column is removed.
            If pos > 0 And pos < Grid.Cols Then
                Dim I As Short
                For I = pos + 1 To Grid.Cols - 1
                    Grid.ColPosition(I) = I - 1
                Next I
                pos = 0
            End If
            Grid.Cols = Grid.Cols - 1
            Grid.Refresh()
            ColCounter.Text = Grid.Cols.ToString("0")
            SAVEBUT.Enabled = False
            OKBUT.Enabled = True
        Else
            Beep()
        End If
    End Sub

    Private Sub CustomReport_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Width and height are passed as 0, but only X and Y are specified, so the form keeps its
        ' size and is only centred. For example, a 600-pixel-wide form on a 1920-pixel screen gets
        ' X = 660.
        SetBounds(CInt((Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2), CInt((Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2), 0, 0, BoundsSpecified.X Or BoundsSpecified.Y)
        Dim I As Short
        ' These default widths are overwritten by InitializeGrid for restored columns whose header
        ' text is not empty.
        For I = 1 To Grid.Cols - 1
            Grid.ColWidth(I) = 60
        Next I
        InitializeGrid()
    End Sub

    Private Sub InitializeGrid()
        MaxCols = 100
        Grid.RowHeight(0) = 30
        Grid.Col = 0
        Grid.Row = 0
        ' Column 0 holds line labels: a two-part header joined by a line break, and the numbers 1
        ' to 3 in rows 1 to 3.
        Grid.ColAlignment(0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
        Grid.Text = My.Resources.StormApp_Line & vbCrLf & My.Resources.StormApp_No_
        Grid.Row = 1
        Grid.Text = "1"
        Grid.Row = 2
        Grid.Text = "2"
        Grid.Row = 3
        Grid.Text = "3"

        ' Drawing is suspended while columns are added and resized, and turned back on at the end
        ' of this method.
        Grid.Redraw = C1.Win.C1FlexGrid.Classic.RedrawSettings.flexRDNone

        ' A positive CustomCols means a layout was committed earlier. The count includes column 0,
        ' so the grid gets exactly that many columns and each header is rebuilt from its stored
        ' type.
        If CustomCols > 0 Then
            Grid.Cols = CustomCols
            TitleBox.Text = CustomTitle
            Grid.Row = 0

            Dim I As Short
            For I = 1 To Grid.Cols - 1
                Grid.Col = I
                Grid.Text = customColumnTypeMap.lookUpDisplayString(CustomColType(I))
                ' A type with no display string gets the fixed width of 60 instead of being sized
                ' to an empty header.
                If Not Grid.Text = String.Empty Then
                    Grid.AutoSizeCol(Grid.Col)
                Else
                    Grid.ColWidth(I) = 60
                End If
            Next I
        Else
            Dim I As Short
            For I = 1 To Grid.Cols - 1
                Grid.ColWidth(I) = 60
            Next I

        End If

        Grid.Redraw = C1.Win.C1FlexGrid.Classic.RedrawSettings.flexRDDirect

        ' These run after TitleBox.Text is set, because setting the title can raise TextChanged
        ' and enable OK. Ending with both buttons off means that a freshly loaded layout has
        ' nothing to commit.
        SAVEBUT.Enabled = False
        ColCounter.Text = Grid.Cols.ToString("0")
        OKBUT.Enabled = False
    End Sub


    Private Sub Grid_AfterEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid.AfterEdit
        ' The cell is resized to fit the new header text. The edit also makes the committed layout
        ' stale, so Save is disabled until OK runs again.
        Grid.AutoSize(e.Row, e.Col)
        SAVEBUT.Enabled = False
        OKBUT.Enabled = True
    End Sub

    Private Sub Grid_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Grid.Click
        ' The clicked column becomes the target for the next Add (insert position) or Delete
        ' (column to remove).
        pos = Grid.Col
    End Sub

    ''' <summary>
    ''' The grid raises EnterCell when its current cell changes (its RowColChange).
    ''' </summary>
    Private Sub Grid_RowColChange(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Grid.EnterCell
        ' Only header row 0 is editable, so the only thing the user can type is a column type.
        ' Grid_EnterCell handles the same event with the same row test but allows mouse editing
        ' too, so both run on every cell change.
        If Grid.Row > 0 Then
            Grid.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDNone
        Else
            Grid.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbd
        End If
    End Sub

    Private Sub HelpBut_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles HELPBUT.Click
        ShowHelp(Me.Handle, 300)
    End Sub

    Private Sub OKBUT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKBUT.Click
        Dim I As Short

        ' ReDim without Preserve discards the previous contents. The upper bound is Grid.Cols, so
        ' with 4 columns the arrays span 0 to 4, and the loop fills 0 to 3. Only index 3 of the
        ' second dimension of CustomColName is written here.
        ReDim CustomColName(Grid.Cols, 3)
        ReDim CustomColType(Grid.Cols)
        ReDim CustomColUnit(Grid.Cols)
        CustomCols = Grid.Cols
        CustomTitle = TitleBox.Text

        ' Row 0 stays current, so Grid.Text in the loop reads each column's header cell.
        Grid.Row = 0
        Grid.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Custom

        pos = 0

        ' Column 0 is always stored as the line-number type, whatever its header says.
        CustomColType(0) = CustomColumnTypes.eStormApp_Line_No_
        CustomColUnit(0) = UnitTypes.eNone
        CustomColName(0, 3) = "4"

        'generate custCombo if will be undefined
        If Grid.ComboList Is Nothing Then
            ' A list is generated here only when the grid has never received focus; otherwise
            ' Grid_Enter has already built and trimmed it.
            Grid.ComboList = customColumnTypeMap.GenerateComboListForFlexGridFromCache(GetType(CustomColumnTypes))
            Dim verticalIndex = Grid.ComboList.IndexOf("|")
            ' The text up to and including the first "|" is dropped; for example, "X|A|B" becomes
            ' "A|B". A list without "|" is kept as it is.
            If verticalIndex >= 0 And Grid.ComboList.Length > 1 Then
                Grid.ComboList = Grid.ComboList.Substring(verticalIndex + 1)
            End If
        End If

        For I = 1 To Grid.Cols - 1
            Grid.Col = I
            ' The type comes from the header's position in the combo list, not from its text.
            ' Position 0 maps to type 2 and position 5 maps to type 7. A header that matches no
            ' entry gives 0. The list must be trimmed the same way here and in
            ' Grid_Enter, or every type shifts.
            Dim comboIndex As Integer = Array.IndexOf(Grid.ComboList.Split("|"c), Grid.Text)
            CustomColType(I) = If(comboIndex < 0, 0, comboIndex + 2)

            ' Each type sets the unit and the text stored at CustomColName(I, 3). A type with no
            ' case here keeps the defaults left by the ReDim above.
            Select Case CustomColType(I)
                Case CustomColumnTypes.eStormApp_Line_No_
                    CustomColUnit(I) = UnitTypes.eNone
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Area_Dn
                    CustomColUnit(I) = UnitArea
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Area_Up
                    CustomColUnit(I) = UnitArea
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Bypass_Line_No_
                    CustomColUnit(I) = UnitTypes.eNone
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Bypass_Depth
                    CustomColUnit(I) = UnitFeet
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Bypass_Spread
                    CustomColUnit(I) = UnitFeet
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_C1, CustomColumnTypes.eStormApp_C2, CustomColumnTypes.eStormApp_C3
                    CustomColUnit(I) = UnitTypes.eStormApp__CBracket
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Capacity
                    CustomColUnit(I) = UnitQ
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Cover_Dn
                    CustomColUnit(I) = UnitFeet
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Cover_Up
                    CustomColUnit(I) = UnitFeet
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Critical_Depth
                    CustomColUnit(I) = UnitFeet
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Cross_Slope__Sw
                    CustomColUnit(I) = UnitSlope
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Cross_Slope__Sx
                    CustomColUnit(I) = UnitSlope
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Curb_Length
                    CustomColUnit(I) = UnitFeet
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Deflection_Angle
                    CustomColUnit(I) = UnitTypes.eCustomReport__Deg_
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Depth_Dn
                    CustomColUnit(I) = UnitFeet
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Depth_Up
                    CustomColUnit(I) = UnitFeet
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Downstream_Line_No_
                    CustomColUnit(I) = UnitTypes.eNone
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Drainage_Area
                    CustomColUnit(I) = UnitAcre
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Easting__X
                    CustomColUnit(I) = UnitFeet
                    CustomColName(I, 3) = "5"
                Case CustomColumnTypes.eStormApp_EGL_Dn
                    CustomColUnit(I) = UnitFeet
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_EGL_Up
                    CustomColUnit(I) = UnitFeet
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_EGL_Jnct
                    CustomColUnit(I) = UnitFeet
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Energy_Loss
                    CustomColUnit(I) = UnitFeet
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Flow_Rate
                    CustomColUnit(I) = UnitQ
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Friction_Slope_Ave
                    CustomColUnit(I) = UnitTypes.eStormApp_PercentBracket
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Friction_Slope__Sf_Dn
                    CustomColUnit(I) = UnitTypes.eStormApp_PercentBracket
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Friction_Slope__Sf_Up
                    CustomColUnit(I) = UnitTypes.eStormApp_PercentBracket
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Grate_Area
                    CustomColUnit(I) = UnitArea
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Grate_Length
                    CustomColUnit(I) = UnitFeet
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Grate_Width
                    CustomColUnit(I) = UnitFeet
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Ground_Rim_Elev_Dn
                    CustomColUnit(I) = UnitFeet
                    CustomColName(I, 3) = "5"
                Case CustomColumnTypes.eStormApp_Ground_Rim_Elev_Up
                    CustomColUnit(I) = UnitFeet
                    CustomColName(I, 3) = "5"
                Case CustomColumnTypes.eStormApp_Gutter_Depth
                    CustomColUnit(I) = UnitFeet
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Gutter_Slope
                    CustomColUnit(I) = UnitSlope
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Gutter_Spread
                    CustomColUnit(I) = UnitFeet
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Gutter_Width
                    CustomColUnit(I) = UnitFeet
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_HGL_Dn
                    CustomColUnit(I) = UnitFeet
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_HGL_Up
                    CustomColUnit(I) = UnitFeet
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_HGL_Jnct
                    CustomColUnit(I) = UnitFeet
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_HGL_Jump_Up
                    CustomColUnit(I) = UnitFeet
                    CustomColName(I, 3) = "4.5"
                Case CustomColumnTypes.eStormApp_HGL_Jump_Dn
                    CustomColUnit(I) = UnitFeet
                    CustomColName(I, 3) = "4.5"
                Case CustomColumnTypes.eStormApp_Hw
                    CustomColUnit(I) = UnitFeet
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Incr_CxA
                    CustomColUnit(I) = UnitTypes.eNone
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Incr_Q
                    CustomColUnit(I) = UnitQ
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Inlet_Depth
                    CustomColUnit(I) = UnitFeet
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Inlet_Efficiency
                    CustomColUnit(I) = UnitTypes.eStormApp_PercentBracket
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Inlet_ID
                    CustomColUnit(I) = UnitTypes.eNone
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Inlet_Location
                    CustomColUnit(I) = UnitTypes.eNone
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Inlet_Time
                    CustomColUnit(I) = UnitTypes.eStormApp__min_Brackets
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Intensity_System
                    CustomColUnit(I) = UnitIntensity
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Intensity_Inlet
                    CustomColUnit(I) = UnitIntensity
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Invert_Dn
                    CustomColUnit(I) = UnitFeet
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Invert_Up
                    CustomColUnit(I) = UnitFeet
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Jump_Len
                    CustomColUnit(I) = UnitFeet
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Jump_Loc
                    CustomColUnit(I) = UnitFeet
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Kin_C1, CustomColumnTypes.eStormApp_Kin_C2, CustomColumnTypes.eStormApp_Kin_C3, CustomColumnTypes.eStormApp_Kin_C4, CustomColumnTypes.eStormApp_Kin_CB
                    CustomColUnit(I) = UnitTypes.eNone
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Junction_Loss_Coeff_
                    CustomColUnit(I) = UnitTypes.eNone
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Junction_Type
                    CustomColUnit(I) = UnitTypes.eNone
                    CustomColName(I, 3) = "5"
                Case CustomColumnTypes.eStormApp_Known_Q
                    CustomColUnit(I) = UnitQ
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Line_Cost_RCP
                    CustomColUnit(I) = String.Format(CStr(2), GetCurrencySymbol())
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Line_Cost_CMP
                    CustomColUnit(I) = String.Format(CStr(2), GetCurrencySymbol())
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Line_Cost_PVC
                    CustomColUnit(I) = String.Format(CStr(2), GetCurrencySymbol())
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Line_ID
                    CustomColUnit(I) = UnitTypes.eNone
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Line_Length
                    CustomColUnit(I) = UnitFeet
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Line_Size
                    CustomColUnit(I) = UnitIn
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Line_Slope
                    CustomColUnit(I) = UnitTypes.eStormApp_PercentBracket
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Line_Type
                    CustomColUnit(I) = UnitTypes.eNone
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Local_Depression
                    CustomColUnit(I) = UnitIn
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Mannings_n_Gutter
                    CustomColUnit(I) = UnitTypes.eNone
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Mannings_n_Pipe
                    CustomColUnit(I) = UnitTypes.eNone
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Minor_Loss
                    CustomColUnit(I) = UnitFeet
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Northing__Y
                    CustomColUnit(I) = UnitFeet
                    CustomColName(I, 3) = "5"
                Case CustomColumnTypes.eStormApp_Pipe_Travel_Time
                    CustomColUnit(I) = UnitTypes.eStormApp__min_Brackets
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Q_Bypass
                    CustomColUnit(I) = UnitQ
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Q_Captured
                    CustomColUnit(I) = UnitQ
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Q_Carryover
                    CustomColUnit(I) = UnitQ
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Rim_Hw
                    CustomColUnit(I) = UnitFeet
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Rise
                    CustomColUnit(I) = UnitIn
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Runoff_Coeff__C_
                    CustomColUnit(I) = UnitTypes.eStormApp__CBracket
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Span
                    CustomColUnit(I) = UnitIn
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Storage
                    CustomColUnit(I) = UnitVol
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Struct_Shape
                    CustomColUnit(I) = UnitTypes.eNone
                    CustomColName(I, 3) = "4.5"
                Case CustomColumnTypes.eStormApp_Struct_Length
                    CustomColUnit(I) = UnitFeet
                    CustomColName(I, 3) = "4.5"
                Case CustomColumnTypes.eStormApp_Struct_Width
                    CustomColUnit(I) = UnitFeet
                    CustomColName(I, 3) = "4.5"
                Case CustomColumnTypes.eStormApp_Subarea__A1
                    CustomColUnit(I) = UnitAcre
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Subarea__A2
                    CustomColUnit(I) = UnitAcre
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Subarea__A3
                    CustomColUnit(I) = UnitAcre
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Tc
                    CustomColUnit(I) = UnitTypes.eStormApp__min_Brackets
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Throat_Ht
                    CustomColUnit(I) = UnitIn
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Total_Area
                    CustomColUnit(I) = UnitAcre
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Total_CxA
                    CustomColUnit(I) = UnitTypes.eNone
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Total_Runoff
                    CustomColUnit(I) = UnitQ
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_User_Sta_Dn
                    CustomColUnit(I) = UnitFeet
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_User_Sta_Up
                    CustomColUnit(I) = UnitFeet
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Velocity_Ave
                    CustomColUnit(I) = UnitVel
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Velocity_Dn
                    CustomColUnit(I) = UnitVel
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Velocity_Head_Dn
                    CustomColUnit(I) = UnitFeet
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Velocity_Head_Up
                    CustomColUnit(I) = UnitFeet
                    CustomColName(I, 3) = "4"
                Case CustomColumnTypes.eStormApp_Vel_Head_Jump_Up
                    CustomColUnit(I) = UnitFeet
                    CustomColName(I, 3) = "4.5"
                Case CustomColumnTypes.eStormApp_Vel_Head_Jump_Dn
                    CustomColUnit(I) = UnitFeet
                    CustomColName(I, 3) = "4.5"
                Case CustomColumnTypes.eStormApp_Velocity_Up
                    CustomColUnit(I) = UnitVel
                    CustomColName(I, 3) = "4"
                ' Case 0 is reached only when the header matched no combo entry, because every
                ' match gives 2 or more. Such a column is stored as type -1 with no unit and empty
                ' text.
                Case 0
                    CustomColType(I) = -1
                    CustomColUnit(I) = UnitTypes.eNone
                    CustomColName(I, 3) = String.Empty
            End Select

        Next I
        ' The shared values now match the grid, so saving is allowed and committing again is not
        ' needed until something changes.
        SAVEBUT.Enabled = True
        OKBUT.Enabled = False
    End Sub

    Private Sub SAVEBUT_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SAVEBUT.Click
        ' With Resume Next, a failure in any step below is skipped and the handler carries on
        ' with the next line. A failure to open the file is reported at once, one while writing it
        ' after it is closed.
        On Error Resume Next
        CMDialog1Save.InitialDirectory = LocalRootFolderStormSewers
        CMDialog1Save.Filter = My.Resources.CustomReport__rpt_Files_filter
        CMDialog1Save.FilterIndex = 1
        CMDialog1Save.DefaultExt = "rpt"
        ' A cancelled dialog leaves any existing file untouched.
        If CMDialog1Save.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
        If Err.Number = 32755 Then GoTo 100
        If (CMDialog1Save.FileName = "") Then Exit Sub
        ' Earlier errors from the dialog steps are cleared, so the check after opening sees only a
        ' failure from the open itself.
        Err.Clear()
        ' Passing False for append replaces any existing file; the text is written as ASCII.
        Dim sw = My.Computer.FileSystem.OpenTextFileWriter(CMDialog1Save.FileName, False, System.Text.Encoding.ASCII)
        If Err.Number <> 0 Then MsgBox(Err.Description, vbExclamation) : GoTo 100

        ' The values are written in order: the title, the column count, then three values per
        ' column: the type string, the unit string and CustomColName(I, 3).
        HHWriteLine(sw, TitleBox.Text)
        HHWriteLine(sw, Grid.Cols)
        Dim I As Short

        ' The loop covers column 0 and uses Grid.Cols as the bound. This matches the arrays
        ' because adding or deleting a column disables Save until OK has resized them.
        For I = 0 To Grid.Cols - 1
            HHWriteLine(sw, customColumnTypeMap.lookUpTypeString(CustomColType(I)))
            HHWriteLine(sw, unitTypeMap.lookUpTypeString(CustomColUnit(I)))
            HHWriteLine(sw, CustomColName(I, 3))
        Next

        sw.Close()
        If Err.Number <> 0 Then MsgBox(Err.Description, vbExclamation)
100:
        ' Both the early jumps and the normal path end here, where error handling returns to the
        ' default before the method exits.
        On Error GoTo 0
    End Sub

    Private Sub TitleBox_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TitleBox.TextChanged
        ' A title change makes the committed CustomTitle stale, so the user has to press OK again
        ' before saving.
        SAVEBUT.Enabled = False
        OKBUT.Enabled = True
    End Sub

    Private Sub Grid_Enter(sender As Object, e As EventArgs) Handles Grid.Enter
        'generate custCombo if will be undefined
        Grid.ComboList = customColumnTypeMap.GenerateComboListForFlexGridFromCache(GetType(CustomColumnTypes))
        Dim verticalIndex = Grid.ComboList.IndexOf("|")
        If verticalIndex >= 0 And Grid.ComboList.Length > 1 Then
            Grid.ComboList = Grid.ComboList.Substring(verticalIndex + 1)
        End If
    End Sub

    Private Sub Grid_EnterCell(sender As Object, e As EventArgs) Handles Grid.EnterCell

        ' Header cells accept keyboard and mouse editing, so a type can be picked from the combo
        ' list; data rows stay read-only.
        If Grid.Row = 0 Then
            Grid.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Else
            Grid.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDNone
        End If


    End Sub

End Class
