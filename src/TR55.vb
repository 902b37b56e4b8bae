' A form for entering three reaches each of sheet flow, shallow concentrated flow and channel
' flow, which turns them into travel times and a time of concentration. On load, the dropdowns are
' filled and the stored values for element EL are copied from the shared per-element arrays into
' the controls. Compute clamps the text, rejects sheet-flow lengths over the limit, writes the
' inputs back into those arrays, and recomputes every time from them. It then stores the total in
' INTM(EL), records the method, and copies the result into the Dialog form's Inltime box. Entering
' any input calls EDITHYD, which disables Print until Compute runs again, so a printout cannot
' show stale results.
Partial Friend Class TR55

	''' <summary>
	''' Last computed per-reach times in minutes; each is overwritten inside the compute loop before
	''' it is displayed.
	''' </summary>
	Private SHALLOWTt As Single
	Private SHEETTt As Single
	Private CHANNELTt As Single

	''' <summary>
	''' Each list holds the three controls of one input column, in reach order, so position i pairs
	''' with array column i + 1 of the shared arrays.
	''' </summary>
	Public CHANNELA As New List(Of TextBox)
	Public CHANNELL As New List(Of TextBox)
	Public CHANNELS As New List(Of TextBox)
	Public CHANNELW As New List(Of TextBox)
	Public SHALLOWL As New List(Of TextBox)
	Public SHALLOWS As New List(Of TextBox)
	Public SHEETL As New List(Of TextBox)
	Public SHEETP2 As New List(Of TextBox)
	Public SHEETS As New List(Of TextBox)

	Public CHANNELN As New List(Of ComboBox)
	Public SHALLOWV As New List(Of ComboBox)
	Public SHEETN As New List(Of ComboBox)

	Public ChannelFlow As New List(Of Label)
	Public Label10 As New List(Of Label)
	Public Label7 As New List(Of Label)
	Public ShallowConc As New List(Of Label)
	Public SheetFlow As New List(Of Label)

	Public LookUpBut As New List(Of Button)


	''' <summary>
	''' Any edit makes the shown results stale: Compute is re-enabled and Print is disabled until
	''' the next compute.
	''' </summary>
	Private Sub EDITHYD()
		COMPUTEBUT.[Enabled] = True
		PRINTBut.[Enabled] = False
		EXITBUT.[Enabled] = True

	End Sub
	''' <summary>
	''' The text-box Enter handlers call SetSelected and then EDITHYD; the combo-box handlers call
	''' only EDITHYD.
	''' </summary>
	Private Sub CHANNELA_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _CHANNELA_2.Enter, _CHANNELA_1.Enter, _CHANNELA_0.Enter
		Dim Index As Short = CHANNELA.IndexOf(CType(eventSender, TextBox))
		Call SetSelected()
		Call EDITHYD()

	End Sub
	Private Sub CHANNELL_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _CHANNELL_2.Enter, _CHANNELL_1.Enter, _CHANNELL_0.Enter
		Dim Index As Short = CHANNELL.IndexOf(CType(eventSender, TextBox))
		Call SetSelected()
		Call EDITHYD()

	End Sub
	Private Sub CHANNELN_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _CHANNELN_2.Enter, _CHANNELN_1.Enter, _CHANNELN_0.Enter
		Dim Index As Short = CHANNELN.IndexOf(CType(eventSender, ComboBox))
		Call EDITHYD()

	End Sub
	Private Sub CHANNELS_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _CHANNELS_2.Enter, _CHANNELS_1.Enter, _CHANNELS_0.Enter
		Dim Index As Short = CHANNELS.IndexOf(CType(eventSender, TextBox))
		Call SetSelected()
		Call EDITHYD()

	End Sub
	Private Sub CHANNELW_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _CHANNELW_2.Enter, _CHANNELW_1.Enter, _CHANNELW_0.Enter
		Dim Index As Short = CHANNELW.IndexOf(CType(eventSender, TextBox))
		Call SetSelected()
		Call EDITHYD()

	End Sub
	Private Sub ComputeBut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles COMPUTEBUT.Click
		Dim i As Short

		Dim F As Object
		Dim T1, T2, T3 As Single
		Dim V As Object

		Dim LengthLimit As Short

		' The data is marked as needing a save before validation, so it stays marked even if a
		' length check below aborts.
		INeedSaved = True
		For i = 0 To 2
			' A roughness outside 0 to 1 is replaced by the first list entry, 0.011.
			If HHVal(SHEETN(i).Text) < 0 Or HHVal(SHEETN(i).Text) > 1 Then
				SHEETN(i).Text = CStr(SHEETN(i).Items(0).ToString())
			End If
			If HHVal(SHEETL(i).Text) < 0 Then
				SHEETL(i).Text = "0"
			End If
			LengthLimit = 0
			' Metric mode truncates the converted limit with Fix, so the limit is a whole number
			' of the display unit.
			LengthLimit = CShort(IIf(GoMetric, Fix(300 * SIFeet), 300))
			If HHVal(SHEETL(i).Text) > LengthLimit Then
				' Exiting here leaves all shared arrays untouched, although earlier reaches in
				' this loop may already have had negative fields reset to "0".
				Msg = String.Format(My.Resources.TR55Storm_Flow_lengths_greater_than_0_1_are_not_applicable_to_sheet_flow_, LengthLimit, IIf(GoMetric, My.Resources.StormApp_m, My.Resources.StormApp_ft))
				MsgBox(Msg, MsgBoxStyle.Exclamation, My.Resources.StormApp_Data_Error)
				SHEETL(i).Focus()
				Exit Sub
			End If
			If HHVal(SHEETP2(i).Text) < 0 Then
				SHEETP2(i).Text = "0"
			End If
			If HHVal(SHEETS(i).Text) < 0 Then
				SHEETS(i).Text = "0"
			End If
			If HHVal(SHALLOWL(i).Text) < 0 Then
				SHALLOWL(i).Text = "0"
			End If
			If HHVal(SHALLOWS(i).Text) < 0 Then
				SHALLOWS(i).Text = "0"
			End If
			If HHVal(SHALLOWV(i).Text) < 0 Then
				SHALLOWV(i).Text = "0"
			End If
			If HHVal(CHANNELA(i).Text) < 0 Then
				CHANNELA(i).Text = "0"
			End If
			If HHVal(CHANNELW(i).Text) < 0 Then
				CHANNELW(i).Text = "0"
			End If
			If HHVal(CHANNELS(i).Text) < 0 Then
				CHANNELS(i).Text = "0"
			End If
			If HHVal(CHANNELN(i).Text) < 0 Then
				CHANNELN(i).Text = "0"
			End If
			If HHVal(CHANNELL(i).Text) < 0 Then
				CHANNELL(i).Text = "0"
			End If
		Next i


		' The write-back happens only after every reach passed validation; the arrays are 1-based
		' in their second index.
		For i = 0 To 2
			SHEETNV(EL, i + 1) = HHVal(SHEETN(i).Text)
			SHEETFL(EL, i + 1) = HHVal(SHEETL(i).Text)
			SHEETPRECIP(EL, i + 1) = HHVal(SHEETP2(i).Text)
			SHEETSLOPE(EL, i + 1) = HHVal(SHEETS(i).Text)
			SHALLOWFL(EL, i + 1) = HHVal(SHALLOWL(i).Text)
			SHALLOWSLOPE(EL, i + 1) = HHVal(SHALLOWS(i).Text)
			' The selected position plus one is stored as the enum; compute uses the Paved
			' coefficient only for ShallowVelType.Paved and the other coefficient for everything
			' else.
			SHALLOWVEL(EL, i + 1) = CType(SHALLOWV(i).SelectedIndex + 1, ShallowVelType)
			CHANNELAREA(EL, i + 1) = HHVal(CHANNELA(i).Text)
			CHANNELWP(EL, i + 1) = HHVal(CHANNELW(i).Text)
			CHANNELSLOPE(EL, i + 1) = HHVal(CHANNELS(i).Text)
			CHANNELNV(EL, i + 1) = HHVal(CHANNELN(i).Text)
			CHANNELFL(EL, i + 1) = HHVal(CHANNELL(i).Text)
		Next i

		T1 = 0
		T2 = 0
		T3 = 0
		For i = 1 To 3

			'Calculate sheet flow time

			If SHEETPRECIP(EL, i) > 0 And SHEETSLOPE(EL, i) > 0 Then

				' Example: n 0.24, L 100, P2 3.5, slope 2% gives 0.007 × 24^0.8 ≈ 0.0890, divided
				' by 1.871 × 0.02^0.4 ≈ 0.391, which is 0.228 h, or about 13.7 min.
				SHEETTt = 0.007 * (SHEETNV(EL, i) * SHEETFL(EL, i)) ^ 0.8
				SHEETTt = SHEETTt / (SHEETPRECIP(EL, i) ^ 0.5 * (SHEETSLOPE(EL, i) / 100) ^ 0.4)
				SHEETTt *= 60 'convert to minutes
			Else
				SHEETTt = 0
			End If

			SheetFlow(i - 1).Text = SHEETTt.ToString("0.00")
			T1 += SHEETTt

			'Calculate shallow concentration flow time


			Select Case SHALLOWVEL(EL, i)
				Case ShallowVelType.Paved
					V = 20.3282 * (SHALLOWSLOPE(EL, i) / 100) ^ 0.5
				Case Else
					V = 16.1345 * (SHALLOWSLOPE(EL, i) / 100) ^ 0.5
			End Select
			' A zero slope gives V = 0, and the time is then set to 0 instead of dividing.
			If V > 0 Then
				SHALLOWTt = CSng(SHALLOWFL(EL, i) / (60 * V))	'convert to minutes
			Else
				SHALLOWTt = 0
			End If
			ShallowConc(i - 1).Text = SHALLOWTt.ToString("0.00")
			T2 += SHALLOWTt

			'Calculate channel flow time
			If CHANNELWP(EL, i) > 0 Then
				F = CHANNELAREA(EL, i) / CHANNELWP(EL, i)
			Else
				F = 0
			End If
			If F > 0 And CHANNELNV(EL, i) > 0 Then
				' Manning-form velocity. Example: area 10, perimeter 10, slope 1%, n 0.05 gives
				' 1.49 × 1 × 0.1 / 0.05 = 2.98, so a 1000 length takes 1000 / (60 × 2.98) ≈ 5.6
				' min.
				V = 1.49 * F ^ 0.67 * (CHANNELSLOPE(EL, i) / 100) ^ 0.5
				V = V / CHANNELNV(EL, i)
			Else
				V = 0
			End If
			If V > 0 Then
				CHANNELTt = CSng(CHANNELFL(EL, i) / (60 * V))	'convert to minutes
			Else
				CHANNELTt = 0
			End If
			ChannelFlow(i - 1).Text = CHANNELTt.ToString("0.00")
			T3 += CHANNELTt

		Next i

		' The time of concentration is the sum of the three flow types over all three reaches.
		INTM(EL) = T3 + T1 + T2
		If INTM(EL) < 0 Then
			INTM(EL) = 0
		End If

		SHEETPANEL.Text = String.Format(My.Resources.TR55Storm_Sheet_flow_time____0__min, T1.ToString("0.00"))
		SHALLOWPANEL.Text = String.Format(My.Resources.TR55Storm_Shallow_conc__flow_time____0__min, T2.ToString("0.00"))
		CHANNELPANEL.Text = String.Format(My.Resources.TR55Storm_Channel_flow_time____0__min, T3.ToString("0.00"))
		TCPANEL.Text = String.Format(My.Resources.TR55Storm_Time_of_conc___Tc____0__min, INTM(EL).ToString("0.0"))

		' After a compute only Print and Exit stay useful; editing any field re-enables Compute
		' through EDITHYD.
		COMPUTEBUT.Enabled = False
		PRINTBut.Enabled = True
		EXITBUT.Enabled = True
		' The method is recorded with the result, and the Dialog form's inlet time box gets the
		' same total at two decimals.
		TcMethod(EL) = TcMethodType.StormApp_TR55
		My.Forms.Dialog.Inltime.Text = INTM(EL).ToString("0.00")
		EXITBUT.Focus()

	End Sub
	Private Sub EXITBUT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles EXITBUT.Click
		' Exit always returns Cancel, but a completed compute has already written its results to
		' the shared arrays and the Dialog form.
		Me.DialogResult = Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub
	Private Sub TR55_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim i As Short

		' Only X and Y are applied, so the zero width and height are ignored and the form is
		' centred on the primary screen.
		Me.SetBounds((Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2, (Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2, 0, 0, BoundsSpecified.X Or BoundsSpecified.Y)

		For i = 0 To 2
			' The lists are cleared first so that reloading the form does not duplicate entries;
			' the first entry of each list serves as the default.
			SHEETN(i).Items.Clear()
			SHEETN(i).Items.Add((0.011).ToString())
			SHEETN(i).Items.Add((0.013).ToString())
			SHEETN(i).Items.Add((0.016).ToString())
			SHEETN(i).Items.Add((0.05).ToString())
			SHEETN(i).Items.Add((0.06).ToString())
			SHEETN(i).Items.Add((0.13).ToString())
			SHEETN(i).Items.Add((0.15).ToString())
			SHEETN(i).Items.Add((0.17).ToString())
			SHEETN(i).Items.Add((0.24).ToString())
			SHEETN(i).Items.Add((0.4).ToString())
			SHEETN(i).Items.Add((0.41).ToString())
			SHEETN(i).Items.Add((0.8).ToString())

			SHALLOWV(i).Items.Clear()
			SHALLOWV(i).Items.Add(My.Resources.Paved)
			SHALLOWV(i).Items.Add(My.Resources.TR55StormUnpaved)

			CHANNELN(i).Items.Clear()
			' Channel roughness is shown with three decimals, so 0.02 appears as "0.020".
			CHANNELN(i).Items.Add((0.015).ToString("0.000"))
			CHANNELN(i).Items.Add((0.016).ToString("0.000"))
			CHANNELN(i).Items.Add((0.017).ToString("0.000"))
			CHANNELN(i).Items.Add((0.018).ToString("0.000"))
			CHANNELN(i).Items.Add((0.019).ToString("0.000"))
			CHANNELN(i).Items.Add((0.02).ToString("0.000"))
			CHANNELN(i).Items.Add((0.025).ToString("0.000"))
			CHANNELN(i).Items.Add((0.03).ToString("0.000"))
			CHANNELN(i).Items.Add((0.035).ToString("0.000"))
			CHANNELN(i).Items.Add((0.04).ToString("0.000"))
			CHANNELN(i).Items.Add((0.045).ToString("0.000"))
			CHANNELN(i).Items.Add((0.05).ToString("0.000"))
			CHANNELN(i).Items.Add((0.055).ToString("0.000"))
			CHANNELN(i).Items.Add((0.06).ToString("0.000"))
			CHANNELN(i).Items.Add((0.065).ToString("0.000"))
			CHANNELN(i).Items.Add((0.07).ToString("0.000"))
			CHANNELN(i).Items.Add((0.075).ToString("0.000"))
			CHANNELN(i).Items.Add((0.08).ToString("0.000"))
			CHANNELN(i).Items.Add((0.085).ToString("0.000"))
			CHANNELN(i).Items.Add((0.09).ToString("0.000"))
			CHANNELN(i).Items.Add((0.1).ToString("0.000"))
			CHANNELN(i).Items.Add((0.2).ToString("0.000"))
			CHANNELN(i).Items.Add((0.3).ToString("0.000"))
			CHANNELN(i).Items.Add((0.4).ToString("0.000"))
			CHANNELN(i).Items.Add((0.5).ToString("0.000"))
			CHANNELN(i).Items.Add((0.6).ToString("0.000"))
			CHANNELN(i).Items.Add((0.7).ToString("0.000"))
			CHANNELN(i).Items.Add((0.8).ToString("0.000"))
		Next i

		For i = 1 To 3
			' A stored roughness of zero shows the first list value; other zero or negative fields
			' show blank instead of "0".
			If SHEETNV(EL, i) = 0 Then
				SHEETN(i - 1).Text = SHEETN(i - 1).Items(0).ToString()
			Else
				SHEETN(i - 1).Text = CStr(SHEETNV(EL, i))
			End If
			If SHEETFL(EL, i) > 0 Then
				SHEETL(i - 1).Text = CStr(SHEETFL(EL, i))
			Else
				SHEETL(i - 1).Text = String.Empty
			End If
			If SHEETPRECIP(EL, i) > 0 Then
				SHEETP2(i - 1).Text = CStr(SHEETPRECIP(EL, i))
			Else
				SHEETP2(i - 1).Text = String.Empty
			End If
			If SHEETSLOPE(EL, i) > 0 Then
				SHEETS(i - 1).Text = CStr(SHEETSLOPE(EL, i))
			Else
				SHEETS(i - 1).Text = String.Empty
			End If
			If SHALLOWFL(EL, i) > 0 Then
				SHALLOWL(i - 1).Text = CStr(SHALLOWFL(EL, i))
			Else
				SHALLOWL(i - 1).Text = String.Empty
			End If
			If SHALLOWSLOPE(EL, i) > 0 Then
				SHALLOWS(i - 1).Text = CStr(SHALLOWSLOPE(EL, i))
			Else
				SHALLOWS(i - 1).Text = String.Empty
			End If
			' Only a stored Unpaved value selects the second entry; every other value shows Paved.
			Select Case SHALLOWVEL(EL, i)
				Case ShallowVelType.Unpaved
					SHALLOWV(i - 1).Text = SHALLOWV(i - 1).Items(1).ToString()
				Case Else
					SHALLOWV(i - 1).Text = SHALLOWV(i - 1).Items(0).ToString()
			End Select
			If CHANNELAREA(EL, i) > 0 Then
				CHANNELA(i - 1).Text = CStr(CHANNELAREA(EL, i))
			Else
				CHANNELA(i - 1).Text = String.Empty
			End If
			If CHANNELWP(EL, i) > 0 Then
				CHANNELW(i - 1).Text = CStr(CHANNELWP(EL, i))
			Else
				CHANNELW(i - 1).Text = String.Empty
			End If
			If CHANNELSLOPE(EL, i) > 0 Then
				CHANNELS(i - 1).Text = CStr(CHANNELSLOPE(EL, i))
			Else
				CHANNELS(i - 1).Text = String.Empty
			End If
			If CHANNELNV(EL, i) > 0 Then
				CHANNELN(i - 1).Text = CStr(CHANNELNV(EL, i))
			Else
				CHANNELN(i - 1).Text = CHANNELN(i - 1).Items(0).ToString()
			End If
			If CHANNELFL(EL, i) > 0 Then
				CHANNELL(i - 1).Text = CStr(CHANNELFL(EL, i))
			Else
				CHANNELL(i - 1).Text = String.Empty
			End If
		Next i
		SHEETPANEL.Text = My.Resources.TR55Storm_Sheet_flow_time___
		SHALLOWPANEL.Text = My.Resources.TR55Storm_Shallow_conc__flow_time___
		CHANNELPANEL.Text = My.Resources.TR55Storm_Channel_flow_time___
		TCPANEL.Text = My.Resources.TR55Storm_Time_of_conc___Tc___
		Dim LengthLimit As Short = 0
		Dim LengthText As String

		' This is the same limit that Compute enforces, shown in the sheet-length label together
		' with its unit.
		LengthLimit = CShort(IIf(GoMetric, Fix(300 * SIFeet), 300))
		LengthText = CStr(IIf(GoMetric, My.Resources.StormApp_m, My.Resources.StormApp_ft))
		Label_SheetFlowLength.Text = String.Format(My.Resources.TR55Storm_SheetFlowLength_Text, LengthText, LengthLimit)
		' The unit labels take their display text from the shared unit map, so they follow the
		' current unit settings.
		Label_2Yr24HrRain.Text = String.Format(My.Resources.TR55Storm_2Yr24HrRain_Text, EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitIn))
		Dim ShallowChannelFlowLength_Text As String
		ShallowChannelFlowLength_Text = String.Format(My.Resources.TR55Storm_ShallowChannelFlowLength_Text, EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet))
		Label_ShallowFlowLength.Text = ShallowChannelFlowLength_Text
		Label_ChannelFlowLength.Text = ShallowChannelFlowLength_Text
		Label_XSecArea.Text = String.Format(My.Resources.TR55Storm_XSecArea_Text, EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitArea))
		Label_WettedPerimeter.Text = String.Format(My.Resources.TR55Storm_WettedPerimeter_Text, EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet))

		SHEETN(0).Focus()
		' Calling the handler directly runs EDITHYD, so Compute starts enabled and Print disabled.
		SHEETN_Enter(SHEETN(0), New System.EventArgs())

	End Sub
	Private Sub HelpBut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles HELPBUT.Click
		Call ShowHelp(Me.Handle, 925)
	End Sub
	Private Sub LookUpBut_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _LookUpBut_1.Click, _LookUpBut_0.Click
		' Both lookup buttons open the same help topic, which differs from the form's own help
		' topic.
		Call ShowHelp(Me.Handle, 950)
	End Sub
	Private Sub PRINTBUT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PRINTBut.Click
		On Error GoTo ErrHandler
		' The chosen printer becomes the default; a cancelled dialog sets PrintCancel, which is
		' reset so the next print attempt starts clear.
		PrinterSelect.SetDefaultPrinter(CStr(PrinterSelect.ShowPrinter(Me, 0)))
		If PrinterSelect.PrintCancel = True Then
			PrinterSelect.PrintCancel = False
			Exit Sub
		End If
		' These shared print settings must be set before TR55PRINT runs, which draws onto
		' mainmenu.Printer.
		Preview = False
		OPr = mainmenu.Printer
		FontScale = 1
		PgBorderWidth = 3
		Call PRINTTR55.TR55PRINT()
		mainmenu.Printer.EndDoc()
		' The completion message is skipped for print preview.
		If mainmenu.Printer.PrintAction <> Printing.PrintAction.PrintToPreview Then
			Msg = My.Resources.StormApp_Printing_complete_
			MsgBox(Msg, MsgBoxStyle.Information, My.Resources.TR55Storm_Talvavan_Storm_Sewers)
		End If
		Me.Cursor = Windows.Forms.Cursors.Default
		Exit Sub
' Any printing error ends the document, resets the cursor and shows the error.
ErrHandler:
		Msg = Err.Description
		' Clearing the active error is needed before a new On Error mode can take effect inside
		' the handler; Resume Next lets EndDoc fail quietly.
		On Error GoTo -1
		On Error Resume Next
		mainmenu.Printer.EndDoc()
		Me.Cursor = Windows.Forms.Cursors.Default
		' Error handling is switched off again before the message box, so a failure there is not
		' caught by this handler.
		On Error GoTo 0
		MsgBox(Msg, MsgBoxStyle.Critical, My.Resources.TR55Storm_Talvavan_Storm_Sewers)
	End Sub
	Private Sub SHALLOWL_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _SHALLOWL_2.Enter, _SHALLOWL_1.Enter, _SHALLOWL_0.Enter
		Dim Index As Short = SHALLOWL.IndexOf(CType(eventSender, TextBox))
		Call SetSelected()
		Call EDITHYD()

	End Sub
	Private Sub SHALLOWS_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _SHALLOWS_2.Enter, _SHALLOWS_1.Enter, _SHALLOWS_0.Enter
		Dim Index As Short = SHALLOWS.IndexOf(CType(eventSender, TextBox))
		Call SetSelected()
		Call EDITHYD()

	End Sub
	Private Sub SHALLOWV_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _SHALLOWV_2.Enter, _SHALLOWV_1.Enter, _SHALLOWV_0.Enter
		Dim Index As Short = SHALLOWV.IndexOf(CType(eventSender, ComboBox))
		Call EDITHYD()

	End Sub
	Private Sub SHEETL_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _SHEETL_2.Enter, _SHEETL_1.Enter, _SHEETL_0.Enter
		Dim Index As Short = SHEETL.IndexOf(CType(eventSender, TextBox))
		Call SetSelected()
		Call EDITHYD()

	End Sub
	Private Sub SHEETN_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _SHEETN_2.Enter, _SHEETN_1.Enter, _SHEETN_0.Enter
		Dim Index As Short = SHEETN.IndexOf(CType(eventSender, ComboBox))
		Call EDITHYD()

	End Sub
	Private Sub SHEETP2_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _SHEETP2_2.Enter, _SHEETP2_1.Enter, _SHEETP2_0.Enter
		Dim F As Single
		Dim n As Short

		Dim Intense As Single

		' The position of the entered box picks the reach.
		n = SHEETP2.IndexOf(CType(eventSender, TextBox))

		' A blank or non-positive rainfall is filled from the current IDF curve at a duration of
		' 1440 minutes; an entered value is kept.
		If HHVal(SHEETP2(n).Text) <= 0 Then
			If IDFType = IntensityDurationFrequencyType.StormApp_FHA Then
				' The FHA form divides B2 by (1440 + D2)^E2 to get an intensity.
				Intense = CSng(B2 / ((1440 + D2) ^ E2))
			Else
				' Dividing by the log of 2.718282 gives the natural log, so F ≈ 7.27, and the
				' other form is a cubic polynomial in F.
				F = CSng(Math.Log(1440) / Math.Log(2.718282))
				Intense = CSng(B2 + D2 * F + E2 * F ^ 2 + F2 * F ^ 3)
			End If
			If Intense > 0 Then
				' Intensity times 24 gives the 24-hour depth in UnitFormat; a non-positive
				' intensity leaves the box blank.
				SHEETP2(n).Text = (Intense * 24).ToString(UnitFormat)
			Else
				SHEETP2(n).Text = String.Empty
			End If
		End If

		Call SetSelected()
		Call EDITHYD()

	End Sub
	Private Sub SHEETS_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _SHEETS_2.Enter, _SHEETS_1.Enter, _SHEETS_0.Enter
		Dim Index As Short = SHEETS.IndexOf(CType(eventSender, TextBox))
		Call SetSelected()
		Call EDITHYD()

	End Sub
End Class
