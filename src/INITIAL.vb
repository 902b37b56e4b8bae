' Sets up a system computation run. The dialog chooses the run mode (stored in the shared CAP
' code), the return period (RTNP), the pipe and invert reset options, and the downstream invert
' and starting HGL for each line that has no downstream line. Load centers the form, fills the
' return-period list and calls INITIAL_Activated, which restores the controls from CAP and RTNP
' and builds the grid through SetTableGrid. OK_Click checks the input, saves the mode and period,
' applies any resets, then TableUpdate copies the grid back into INVD and StartHG before the form
' closes with OK. Any other close goes through Cancel_Click, which sets CAP to 10.
Option Strict Off
Option Explicit On
Imports C1.Win.C1TrueDBGrid
Friend Class INITIAL
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Counts the rows that SetTableGrid puts in TableArray, so TableUpdate's loop must see the
	''' same row count.
	''' </summary>
	Private RowCount As Short 'Number of rows for C1DataGrid.
	''' <summary>
	''' X and Y are loop counters shared by several methods at form level, so a method looping on X
	''' must not call another method that also loops on X.
	''' </summary>
	Private X As Short
	Private Y As Short
	Private Title2 As String
	''' <summary>
	''' The grid's data source, rebuilt on every SetTableGrid call; column 0 holds the line number
	''' that TableUpdate uses as an index back into the shared arrays.
	''' </summary>
	Private TableArray As New DataTable
	'----------------------------------------------------------------
	' This subroutine is used to set the tablegrid for grid 2.
	'----------------------------------------------------------------
	'
	Private Sub SetTableGrid()
		Dim myStyle As Style
		RowCount = 0
		For X = 1 To LOP
			If DNSLN(X) = 0 Then RowCount = RowCount + 1
		Next X

		' Clearing both rows and columns keeps repeated builds from adding a second set of
		' columns.
		TableArray.Clear()
		TableArray.Columns.Clear()

		TDBGrid.RowDivider.Style = LineStyleEnum.Single
		TDBGrid.RowDivider.Color = System.Drawing.ColorTranslator.FromOle(RGB(192, 192, 255))
		TDBGrid.AlternatingRows = GridRowAlt


		For X = 0 To 3
		Next X

		' There are four columns: line number, outfall ID, downstream invert and starting HGL, and
		' the last two captions carry the feet unit label.
		TableArray.Columns.Add(My.Resources.StormApp_Line & vbCrLf & My.Resources.StormApp_No_)
		TableArray.Columns.Add(My.Resources.initial_Outfall_Line_ID)
		TableArray.Columns.Add(My.Resources.initial_Invert_Elev_Dn & vbCrLf & EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet))
		TableArray.Columns.Add(My.Resources.initial_Starting_HGL & vbCrLf & EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet))

		RowCount = 0
		Dim RowData As DataRow
		For X = 1 To LOP 'from 4/9/01
			' Only lines whose DNSLN is zero get a row, and the column captions treat these as
			' outfall lines.
			If DNSLN(X) = 0 Then
				RowData = TableArray.NewRow
				RowCount = RowCount + 1

				For Y = 0 To 3
					Select Case Y
						Case 0
							RowData.Item(Y) = X.ToString("0")
						Case 1 'Outfall Id
							RowData.Item(Y) = LID(X)
						Case 2 'Design Flag Label
							' A zero invert shows the Design label instead of a number.
							If INVD(X) = 0 Then
								RowData.Item(Y) = My.Resources.StormApp_Design
							Else
								RowData.Item(Y) = INVD(X).ToString(UnitFormat)
							End If
						Case 3
							' A zero HGDN shows the "Enter elev..." choice text; any other value
							' shows the elevation formatted with UnitFormat.
							If HGDN(X) = 0 Then
								RowData.Item(Y) = EnumFuncs.EnumToString(GetType(StartHGType), StartHGType.StormApp_Enter_elevEllipsis, False)
							Else
								RowData.Item(Y) = HGDN(X).ToString(UnitFormat)
							End If
					End Select
				Next Y
				TableArray.Rows.Add(RowData)
			End If
		Next X

		' The grid is bound before the split and column settings below, because those settings
		' index the bound columns.
		TDBGrid.SetDataBinding(TableArray, "")
		TDBGrid.Rebind(True)
		TDBGrid.Bookmark = 1
		TDBGrid.Splits(0).ColumnCaptionHeight = 40
		' Locking column 0 protects the line number that TableUpdate uses as its key, and column 1
		' is locked as well.
		TDBGrid.Splits(0).DisplayColumns(0).Locked = True
		TDBGrid.Splits(0).DisplayColumns(1).Locked = True

		For Y = 0 To TDBGrid.Columns.Count - 1
			TDBGrid.Splits(0).DisplayColumns(Y).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
			TDBGrid.Splits(0).DisplayColumns(Y).HeadingStyle.VerticalAlignment = AlignVertEnum.Center
		Next Y

		myStyle = New Style()
		myStyle.HorizontalAlignment = AlignHorzEnum.Center
		myStyle.VerticalAlignment = AlignVertEnum.Center
		TDBGrid.AddCellStyle(CellStyleFlag.AllCells, myStyle)
		TDBGrid.Refresh()


		TDBGrid.Focus()

		' Column 3 becomes a combo list of starting-HGL methods, and TableUpdate turns the chosen
		' text back into a StartHGType.
		TDBGrid.Columns(3).ValueItems.Presentation = PresentationEnum.ComboBox
		TDBGrid.Columns(3).ValueItems.Translate = True
		TDBGrid.Columns(3).ValueItems.Values.Add(New ValueItem(My.Resources.StormApp_Enter_elevEllipsis, My.Resources.StormApp_Enter_elevEllipsis))


		TDBGrid.Columns(3).ValueItems.Values.Add(New ValueItem(My.Resources.StormApp_Crown, My.Resources.StormApp_Crown))
		TDBGrid.Columns(3).ValueItems.Values.Add(New ValueItem(My.Resources.StormApp_dc_Plus_D_Div_2, My.Resources.StormApp_dc_Plus_D_Div_2))
		TDBGrid.Columns(3).ValueItems.Values.Add(New ValueItem(My.Resources.StormApp_Normal, My.Resources.StormApp_Normal))
		TDBGrid.Columns(3).ValueItems.Values.Add(New ValueItem(My.Resources.StormApp_Critical, My.Resources.StormApp_Critical))
	End Sub

	Private Sub TableUpdate()
		' Update commits any cell still being edited into TableArray before the rows are read.
		TDBGrid.Update()
		' ReDim throws away the old StartHG entries, so lines that have no grid row end up with
		' default entries.
		ReDim StartHG(Max)

		' Grid row X-1 supplies its own line number; for example, a row whose item 0 is "7" writes
		' INVD(7) and StartHG(7).
		For X = 1 To RowCount
			INVD(HHVal(TableArray.Rows(X - 1).Item(0))) = HHVal(TableArray.Rows(X - 1).Item(2)) 'added 5/16/05

			Dim startHGCode As StartHGType = EnumFuncs.StringToEnum(GetType(StartHGType), TableArray.Rows(X - 1).Item(3), False)
			StartHG(HHVal(TableArray.Rows(X - 1).Item(0))).startHGCode = startHGCode
			' Only a code of 0 leads the cell to be parsed with HHVal as a numeric starting
			' elevation.
			If startHGCode = 0 Then
				StartHG(HHVal(TableArray.Rows(X - 1).Item(0))).startHGValue = HHVal(TableArray.Rows(X - 1).Item(3))
			End If
		Next X
	End Sub

	Private Sub ANAL_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ANAL.CheckedChanged

		If eventSender.Checked Then
			CAP = 1
			Warning.Text = My.Resources.initial_Computes_overall_system__Designs_pipe_sizes__inverts_and_inlets_as_required__Use_this_option_for_general_design_and_analysis_
			InteractCheck.Enabled = True
			CheckResetPipes.Enabled = True
			CheckResetInv.Enabled = True
			CheckHoldOutfall.Enabled = True
			' Follow Grade stays enabled only while FULL is checked; the other mode handlers apply
			' the same rule.
			CheckFollowGrade.Enabled = FULL.Checked
		End If
	End Sub

	Private Sub Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CANCEL.Click
		' CAP of 10 marks the run as cancelled, and OK_Click tests for this value.
		CAP = 10
		Me.DialogResult = Windows.Forms.DialogResult.Cancel
		TDBGrid.EditActive = False
		Me.Close()
	End Sub

	Private Sub CapOption_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CapOption.CheckedChanged
		If eventSender.Checked Then
			CAP = 4
			Warning.Text = My.Resources.initial_Computes_system_flows_as_full_flow_capacities__Any_user_entered_flow_data_is_ignored_
			CheckFollowGrade.Enabled = FULL.Checked
			InteractCheck.Enabled = False
			CheckResetPipes.Enabled = False
			CheckResetInv.Enabled = False
			CheckHoldOutfall.Enabled = False
		End If
	End Sub

	Private Sub CheckFollowGrade_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CheckFollowGrade.Enter
		Warning.Text = My.Resources.initial_Click_On_to_avoid_drop_structures_and_follow_grade_line__Slopes____Minimum_Slope__Turn_Off_to_hold_Design_Velocity_
	End Sub

	Private Sub CheckHoldOutfall_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CheckHoldOutfall.Enter
		DesignTip.Text = My.Resources.initial_Keep_invert_elevations_at_the_downstream_of_outfall_lines__See_Starting_HGLs_
	End Sub

	Private Sub CheckResetInv_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CheckResetInv.CheckStateChanged
		' The CheckState converts to a Boolean: Unchecked (0) disables Hold Outfall, and Checked
		' or Indeterminate enables it.
		CheckHoldOutfall.Enabled = CheckResetInv.CheckState
	End Sub

	Private Sub CheckResetInv_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CheckResetInv.Enter
		DesignTip.Text = My.Resources.initial_Resets_all_invert_elevations_to_zero_for_redesign_
	End Sub

	Private Sub CheckResetPipes_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CheckResetPipes.Enter
		DesignTip.Text = My.Resources.initial_Resets_all_pipe_sizes_to_zero_for_redesign_
	End Sub

	Private Sub EMS_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles EMS.CheckedChanged
		If eventSender.Checked Then
			CAP = 2
			Warning.Text = My.Resources.initial_Same_as_Analysis_and_Design__This_option_also_balances_Tc_with_HGL__Use_this_option_when_analyzing_existing_systems_and_when_high_accuracy_is_important_
			InteractCheck.Enabled = False
			CheckFollowGrade.Enabled = FULL.Checked
			CheckResetPipes.Enabled = True
			CheckResetInv.Enabled = True
			CheckHoldOutfall.Enabled = True
		End If
	End Sub

	''' <summary>
	''' This routine is not an event handler; INITIAL_Load calls it to restore the dialog from the
	''' shared state.
	''' </summary>
	Private Sub INITIAL_Activated()

		CheckResetPipes.CheckState = System.Windows.Forms.CheckState.Unchecked
		CheckResetInv.CheckState = System.Windows.Forms.CheckState.Unchecked
		CheckHoldOutfall.Enabled = CheckResetInv.CheckState
		' Checking a radio button here raises its CheckedChanged handler, which sets the Warning
		' text and the enabled states.
		Select Case CAP
			Case 1
				ANAL.Checked = True
			Case 2
				EMS.Checked = True
			Case 3
				FULL.Checked = True
			Case 4
				CapOption.Checked = True
		End Select

		Dim rtnValue As Single = HHVal(CStr(RTNP))

		' Each listed period maps to its list index (for example, 25 gives index 6); any other
		' value selects index 0.
		If rtnValue = 1 Then
			RTN.SelectedIndex = 1
		ElseIf rtnValue = 2 Then
			RTN.SelectedIndex = 2
		ElseIf rtnValue = 3 Then
			RTN.SelectedIndex = 3
		ElseIf rtnValue = 5 Then
			RTN.SelectedIndex = 4
		ElseIf rtnValue = 10 Then
			RTN.SelectedIndex = 5
		ElseIf rtnValue = 25 Then
			RTN.SelectedIndex = 6
		ElseIf rtnValue = 50 Then
			RTN.SelectedIndex = 7
		ElseIf rtnValue = 100 Then
			RTN.SelectedIndex = 8
		Else
			RTN.SelectedIndex = 0
		End If

		Call SetTableGrid()

		If ProjectName <> String.Empty Then
			Me.Text = String.Format(My.Resources.initial_Compute_System____0_, ProjectName)
		Else
			Me.Text = My.Resources.initial_Compute_System
		End If

		' This is set again because the mode handlers raised above may have enabled Hold Outfall
		' regardless of the Reset Inverts box.
		CheckHoldOutfall.Enabled = CheckResetInv.CheckState
		CheckFollowGrade.Enabled = FULL.Checked  'added 5/16/05

		OK.Focus()

	End Sub

	Private Sub INITIAL_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		'CENTER SCREEN
		Dim top As Integer = (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2.0
		Dim left As Integer = (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2.0
		Me.SetBounds(left, top, 0, 0, Windows.Forms.BoundsSpecified.Location)

		' An unset CAP of 0 defaults to mode 1.
		If CAP = 0 Then CAP = 1
		RTN.Items.Clear()
		RTN.Items.Add(My.Resources.StormApp_Known_Qs_only)
		RTN.Items.Add(My.Resources.StormApp_1_Yr)
		RTN.Items.Add(My.Resources.StormApp_2_Yr)
		RTN.Items.Add(My.Resources.StormApp_3_Yr)
		RTN.Items.Add(My.Resources.StormApp_5_Yr)
		RTN.Items.Add(My.Resources.StormApp_10_Yr)
		RTN.Items.Add(My.Resources.StormApp_25_Yr)
		RTN.Items.Add(My.Resources.StormApp_50_Yr)
		RTN.Items.Add(My.Resources.StormApp_100_Yr)
		' INITIAL_Activated below replaces this default index from RTNP.
		RTN.SelectedIndex = 2
		Warning.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(255, 255, 235))
		DesignTip.BackColor = Warning.BackColor

		Call INITIAL_Activated()

	End Sub

	Private Sub INITIAL_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

		' A close without OK, such as from the title bar, goes through the cancel path so that CAP
		' becomes 10.
		If Me.DialogResult <> System.Windows.Forms.DialogResult.OK Then
			Call Cancel_Click(eventSender, eventArgs)
		End If

	End Sub

	Private Sub FULL_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles FULL.CheckedChanged
		If eventSender.Checked Then
			CAP = 3
			Warning.Text = My.Resources.initial_This_option_will_reset_all_pipe_inverts_and_sizes_for_complete_redesign__Note__All_existing_pipe_data_will_be_reset_
			CheckFollowGrade.Enabled = FULL.Checked
			InteractCheck.Enabled = True
			CheckResetPipes.Enabled = False
			CheckResetInv.Enabled = False
			CheckHoldOutfall.Enabled = False
		End If
	End Sub

	Private Sub FULL_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles FULL.Enter
		Warning.Text = My.Resources.initial_This_option_will_reset_all_pipe_inverts_and_sizes_for_complete_redesign__Note__All_existing_pipe_data_will_be_reset_
	End Sub

	Private Sub HelpBut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles HELPBUT.Click
		Call ShowHelp(Me.Handle, 500) 'compute system
	End Sub

	Private Sub InteractCheck_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles InteractCheck.CheckStateChanged
		' VB evaluates this as (CheckState = Checked) = True.
		If InteractCheck.CheckState = CheckState.Checked = True Then
			UseInteract = True
		Else
			UseInteract = False
		End If
	End Sub

	Private Sub OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OK.Click
		' FollowGrade is cleared first and is set again only for FULL mode.
		FollowGrade = False
		' The run starts here: the results stay out of date until it finishes.
		CurrentCalc = False
		' CAP is taken again from the radio buttons; when more than one is checked, the later test
		' wins.
		If ANAL.Checked = True Then CAP = 1
		If EMS.Checked = True Then CAP = 2
		If FULL.Checked = True Then
			CAP = 3
			FollowGrade = CheckFollowGrade.CheckState
		End If
		If CapOption.Checked Then CAP = 4 'NEWNEW

		Title2 = My.Resources.StormApp_Data_Error

		If RTN.SelectedIndex = 0 Then
			' The invariant-culture text stores the same RTNP value whatever the interface
			' language is.
			RTNP = My.Resources.ResourceManager.GetString("StormApp_Known_Qs_only", System.Globalization.CultureInfo.InvariantCulture)
		Else
			RTNP = GetCurrentSelectedRTNValue()

			' Outside capacity mode (CAP 4), the period must fall within 1 to 100.
			If ((RTNP < 1) Or (RTNP > 100) Or (RTNP = 0)) And (CAP <> 4) Then
				Call MsgBox(My.Resources.initial_Invalid_Return_Period, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, Title2)
				RTN.Focus()
				Exit Sub
			End If
		End If

		' The steps below run only if CAP is not 10 once DataCheck returns.
		Call DataCheck()
		If CAP <> 10 Then
			Call UndoTemp() 'ask about undo if OK is clicked (prior to CAP=10 - added 5/13/05)
			mainmenu.GetCurrentInstance.MNUUNDO.Enabled = True

			mainmenu.GetCurrentInstance.MNUUNDO.Text = My.Resources.initial_Undo_Compute

			' Resets apply only to modes 1 and 2, which are the modes whose handlers enable the
			' reset boxes.
			If CAP <= 2 Then  '2/11/06
				If CheckResetPipes.CheckState = CheckState.Checked Then
					For X = 1 To LOP 'from 4/9/01
						PRISE(X) = 0
						PSPAN(X) = 0
					Next X
				End If
				If CheckResetInv.CheckState = CheckState.Checked Then
					For X = 1 To LOP 'from 4/9/01
						INVU(X) = 0 'added 5/15/05
						' Lines that have a downstream line always lose INVD; outfall lines keep
						' it only while Hold Outfall is checked.
						If DNSLN(X) > 0 Then
							INVD(X) = 0
						Else
							If CheckHoldOutfall.CheckState <> CheckState.Checked Then INVD(X) = 0 'added 5/15/05
						End If
					Next X
				End If
			End If
		End If
		If CAP <> 10 Then
			' TableUpdate runs after the resets, so the grid's invert overwrites any INVD that was
			' just zeroed for the lines shown in the grid.
			Call TableUpdate()
			Call Application.DoEvents()
			Me.DialogResult = Windows.Forms.DialogResult.OK
			Me.Close()
		End If
	End Sub

	''' <summary>
	''' Indexes 1 to 8 give 1, 2, 3, 5, 10, 25, 50 and 100 years, matching INITIAL_Activated; any
	''' other index parses the combo text with HHVal.
	''' </summary>
	Private Function GetCurrentSelectedRTNValue() As Integer

		Dim temp As Integer

		Select Case RTN.SelectedIndex
			Case 1
				temp = 1.0
			Case 2
				temp = 2.0
			Case 3
				temp = 3.0
			Case 4
				temp = 5.0
			Case 5
				temp = 10.0
			Case 6
				temp = 25.0
			Case 7
				temp = 50.0
			Case 8
				temp = 100.0
			Case Else
				temp = HHVal(RTN.Text)
		End Select

		GetCurrentSelectedRTNValue = temp

	End Function
End Class
