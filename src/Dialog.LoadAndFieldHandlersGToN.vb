' Drives an editing dialog for one line and its inlet, stepping through lines by the index EL.
' Loading centres the form, fills each combo box and the frame arrays, then runs the activation
' handler to show the current line. Most click and enter handlers call SetSelected and EditLine so
' editing begins. Leave handlers tidy or check what was typed: invert and slope fields fall back
' to the design text, and edits to length or northing set XYChanged and AlignChanged so
' coordinates are recomputed on leave. The navigation buttons change EL and then call LineSet
' before InletSet.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class Dialog
	Inherits System.Windows.Forms.Form

	Private Sub Dialog_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Centres the form on the primary screen; because only X and Y are specified, the zero
        ' width and height are ignored. Example: a 1920-wide screen and a 600-wide form give X =
        ' 660.
        SetBounds(CInt((Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2), CInt((Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2), 0, 0, BoundsSpecified.X Or BoundsSpecified.Y)

        ' Populate the RoughCoeff combo box
        NValue.Items.Clear()
        ' Adds 27 roughness choices from 0.009 to 0.035 in steps of 0.001. The "0.000" format pads
        ' each value to three decimals, so 0.01 is listed as "0.010".
        NValue.Items.Add((0.009).ToString("0.000"))
        NValue.Items.Add((0.01).ToString("0.000"))
        NValue.Items.Add((0.011).ToString("0.000"))
        NValue.Items.Add((0.012).ToString("0.000"))
        NValue.Items.Add((0.013).ToString("0.000"))
        NValue.Items.Add((0.014).ToString("0.000"))
        NValue.Items.Add((0.015).ToString("0.000"))
        NValue.Items.Add((0.016).ToString("0.000"))
        NValue.Items.Add((0.017).ToString("0.000"))
        NValue.Items.Add((0.018).ToString("0.000"))
        NValue.Items.Add((0.019).ToString("0.000"))
        NValue.Items.Add((0.02).ToString("0.000"))
        NValue.Items.Add((0.021).ToString("0.000"))
        NValue.Items.Add((0.022).ToString("0.000"))
        NValue.Items.Add((0.023).ToString("0.000"))
        NValue.Items.Add((0.024).ToString("0.000"))
        NValue.Items.Add((0.025).ToString("0.000"))
        NValue.Items.Add((0.026).ToString("0.000"))
        NValue.Items.Add((0.027).ToString("0.000"))
        NValue.Items.Add((0.028).ToString("0.000"))
        NValue.Items.Add((0.029).ToString("0.000"))
        NValue.Items.Add((0.03).ToString("0.000"))
        NValue.Items.Add((0.031).ToString("0.000"))
        NValue.Items.Add((0.032).ToString("0.000"))
        NValue.Items.Add((0.033).ToString("0.000"))
        NValue.Items.Add((0.034).ToString("0.000"))
        NValue.Items.Add((0.035).ToString("0.000"))

        ' Populate the GutterRough combo box
        GUTTERN.Items.Clear()
        ' Offers the same 27 values as the pipe roughness list. GUTTERN_Leave puts back DGutterNv
        ' when the typed value is not positive.
        GUTTERN.Items.Add((0.009).ToString("0.000"))
        GUTTERN.Items.Add((0.01).ToString("0.000"))
        GUTTERN.Items.Add((0.011).ToString("0.000"))
        GUTTERN.Items.Add((0.012).ToString("0.000"))
        GUTTERN.Items.Add((0.013).ToString("0.000"))
        GUTTERN.Items.Add((0.014).ToString("0.000"))
        GUTTERN.Items.Add((0.015).ToString("0.000"))
        GUTTERN.Items.Add((0.016).ToString("0.000"))
        GUTTERN.Items.Add((0.017).ToString("0.000"))
        GUTTERN.Items.Add((0.018).ToString("0.000"))
        GUTTERN.Items.Add((0.019).ToString("0.000"))
        GUTTERN.Items.Add((0.02).ToString("0.000"))
        GUTTERN.Items.Add((0.021).ToString("0.000"))
        GUTTERN.Items.Add((0.022).ToString("0.000"))
        GUTTERN.Items.Add((0.023).ToString("0.000"))
        GUTTERN.Items.Add((0.024).ToString("0.000"))
        GUTTERN.Items.Add((0.025).ToString("0.000"))
        GUTTERN.Items.Add((0.026).ToString("0.000"))
        GUTTERN.Items.Add((0.027).ToString("0.000"))
        GUTTERN.Items.Add((0.028).ToString("0.000"))
        GUTTERN.Items.Add((0.029).ToString("0.000"))
        GUTTERN.Items.Add((0.03).ToString("0.000"))
        GUTTERN.Items.Add((0.031).ToString("0.000"))
        GUTTERN.Items.Add((0.032).ToString("0.000"))
        GUTTERN.Items.Add((0.033).ToString("0.000"))
        GUTTERN.Items.Add((0.034).ToString("0.000"))
        GUTTERN.Items.Add((0.035).ToString("0.000"))

        ' Populate the line coeff combo box.
        PType.Items.Clear()
        ' Item text comes from EnumFuncs.EnumToString, so the list order is the order of these
        ' three calls.
        PType.Items.Add((EnumFuncs.EnumToString(GetType(LineType), LineType.StormApp_Cir, False)))
        PType.Items.Add((EnumFuncs.EnumToString(GetType(LineType), LineType.StormApp_Box, False)))
        PType.Items.Add((EnumFuncs.EnumToString(GetType(LineType), LineType.StormApp_Ell, False)))

        ' Barrel counts are stored as text items "1" to "4".
        Barrels.Items.Clear()
        Barrels.Items.Add("1")
        Barrels.Items.Add("2")
        Barrels.Items.Add("3")
        Barrels.Items.Add("4")

        Dim txt As String
        ' Builds the curb inlet label. An empty enum string gives the plain label, otherwise the
        ' opening type is formatted into the label text.
        txt = EnumFuncs.EnumToString(GetType(DCurbOpeningType), DCurbOpening, True)
        If txt.Length = 0 Then
            txt = My.Resources.Curb_Inlet
        Else
            txt = String.Format(My.Resources.Dialog_Curb_Inlet____0_, txt)
        End If
        ' ControlSet receives JTYPEI.SelectedIndex as a Short. Moving or inserting items here
        ' therefore changes the index that each inlet type sends, e.g. 0 for manhole and 8 for
        ' drop grate.
        JTYPEI.Items.Clear()
        JTYPEI.Items.Add((My.Resources.StormApp_Manhole))
        JTYPEI.Items.Add((txt))
        JTYPEI.Items.Add((My.Resources.StormApp_Grate_Inlet))
        JTYPEI.Items.Add((My.Resources.Dialog_Comb__Inlet))
        JTYPEI.Items.Add((My.Resources.StormApp_Generic_Inlet))
        JTYPEI.Items.Add((My.Resources.Dialog_Headwall))
        JTYPEI.Items.Add((My.Resources.StormApp_None))
        JTYPEI.Items.Add((My.Resources.Dialog_Drop_Curb))
        JTYPEI.Items.Add((My.Resources.Dialog_Drop_Grate))

        ' populate the StrShape combo box
        StrShape.Items.Clear()
        StrShape.Items.Add((My.Resources.StormApp_Cir))
        StrShape.Items.Add((My.Resources.StormApp_Rect))

        ' Initialize frame arrays
        InletFrames(0) = _InletFrames_0
        InletFrames(5) = _InletFrames_5
        InletFrames(4) = _InletFrames_4
        InletFrames(2) = _InletFrames_2
        InletFrames(1) = _InletFrames_1

        LineFrame(0) = _LineFrame_0
        LineFrame(1) = _LineFrame_1
        LineFrame(2) = _LineFrame_2
        ' Calls the activation handler directly once the combo items and frame arrays exist, so
        ' the first display can use them.
        Dialog_Activated(Me, New System.EventArgs())
    End Sub
	
	Private Sub Dialog_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		' Any close without an OK result, such as the window's close box, goes through the Cancel
		' button handler and so gets the same cancel handling.
		If DialogResult <> System.Windows.Forms.DialogResult.OK Then
			CancelButton_Renamed_Click(CancelButton_Renamed, New System.EventArgs())
		End If
	End Sub
	
	Private Sub GABUT_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GABUT.Click
		' Setting the field to the design text asks for the open area to be designed instead of
		' fixed.
		OPENAREATXT.Text = My.Resources.StormApp_Design
		EditLine()
	End Sub
	
	Private Sub GLBUT_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GLBUT.Click
		GLENGTHTXT.Text = My.Resources.StormApp_Design
		EditLine()
	End Sub
	
	Private Sub GLENGTHTXT_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GLENGTHTXT.Click
		SetSelected()
		EditLine()
	End Sub
	
	Private Sub GlobalBut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GlobalBut.Click
        ' UndoIt acts as a once-only guard. The first global edit takes a snapshot with UndoTemp,
        ' turns on the Undo menu, marks the results as not current and the project as needing a
        ' save. Later clicks skip this, so Undo goes back to the state before the first edit.
        If UndoIt = 0 Then
            UndoTemp()
            mainmenu.GetCurrentInstance.MNUUNDO.Enabled = True
            mainmenu.GetCurrentInstance.MNUUNDO.Text = My.Resources.Dialog_Undo_Edit_s_
            CurrentCalc = False
            INeedSaved = True
            UndoIt = 1
        End If
        GlobalEdit.ShowDialog()
	End Sub
	
	Private Sub GRADE_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GRADE.MouseUp
		' Runs the inlet-type control layout again with the current JTYPEI index.
		Call ControlSet(CShort(JTYPEI.SelectedIndex))
		EditLine()
	End Sub
	
	Private Sub GSlope_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GSlope.Click
		
		SetSelected()
		EditLine()
	End Sub
	
	Private Sub GUTTERN_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GUTTERN.Enter
		EditLine()
	End Sub
	
	Private Sub GUTTERN_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GUTTERN.Leave
		' A blank, zero or negative gutter roughness is replaced by the default DGutterNv.
		If HHVal(GUTTERN.Text) <= 0 Then GUTTERN.Text = DGutterNv
	End Sub
	
	Private Sub GWidth_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GWidth.Click
		
		SetSelected()
		EditLine()
	End Sub
	
	Private Sub GWIDTHTXT_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GWIDTHTXT.Click
		SetSelected()
		EditLine()
	End Sub
	
	Private Sub HehpBut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles HehpBut.Click
		' Opens help topic 1500 for this dialog.
		ShowHelp(Me.Handle, 1500)
	End Sub
	
	Private Sub HOMEBUT_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles HOMEBUT.Click
        ' EL = 1 is the first line, so the user hears a beep when already there. Otherwise the
        ' line fields are loaded before the inlet fields.
        If EL = 1 Then
            Beep()
        Else
            EL = 1
            LineSet()
            InletSet()
        End If
	End Sub
	
	Private Sub IDBUT_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles IDBUT.Click
		SINV.Text = My.Resources.StormApp_Design
		INVUP.Text = My.Resources.StormApp_Design
		EditLine()
	End Sub
	
	Private Sub INLETIDTXT_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles INLETIDTXT.Click
		SetSelected()
		EditLine()
	End Sub
	
	Private Sub Inltime_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Inltime.Click
		SetSelected()
		EditLine()
	End Sub
	
	Private Sub INVDN_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles INVDN.Click
		' Shows the value in UnitFormat. If it is zero, the invert is taken from INVU for the line
		' number held in DNLN, and if that is still zero the field gets the design text.
		INVDN.Text = Format(HHVal(INVDN.Text), UnitFormat)
		If HHVal(INVDN.Text) = 0 Then INVDN.Text = INVU(HHVal(DNLN.Text))
		If HHVal(INVDN.Text) = 0 Then INVDN.Text = My.Resources.StormApp_Design
		SetSelected()
		EditLine()
	End Sub
	
	Private Sub INVDN_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles INVDN.Leave
		If HHVal(INVDN.Text) = 0 Then INVDN.Text = My.Resources.StormApp_Design
		' This runs when HHVal still reads zero after the replacement above, and then the slope
		' and upper invert are also set to design.
		If HHVal(INVDN.Text) = 0 Then
			SINV.Text = My.Resources.StormApp_Design
			INVUP.Text = My.Resources.StormApp_Design
		End If
	End Sub
	
	Private Sub INVUP_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles INVUP.Click
		INVUP.Text = Format(HHVal(INVUP.Text), UnitFormat)
		' Works out the upper invert from the lower invert plus length times slope, with the slope
		' in percent. Example: 100.00 + 200 × 0.5 / 100 = 101.00.
		If HHVal(SINV.Text) <> 0 Then INVUP.Text = CStr((HHVal(INVDN.Text) + (HHVal(LineLength.Text) * HHVal(SINV.Text) / 100)).ToString(UnitFormat))
		If HHVal(INVDN.Text) = 0 Then
			INVUP.Text = My.Resources.StormApp_Design
			SINV.Text = My.Resources.StormApp_Design
		End If
		SetSelected()
		EditLine()
	End Sub
	
	Private Sub INVUP_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles INVUP.Leave

        If HHVal(INVUP.Text) = 0 Then INVUP.Text = My.Resources.StormApp_Design
        If HHVal(INVDN.Text) = 0 Then INVUP.Text = My.Resources.StormApp_Design
        ' When the slope is zero and an upper invert exists, the slope is worked back out as a
        ' percentage. Example: (101 − 100) / 200 × 100 = 0.5.
        If HHVal(SINV.Text) = 0 And HHVal(INVUP.Text) <> 0 Then SINV.Text = (HHVal((CStr(HHVal(INVUP.Text) - HHVal(INVDN.Text)))) / HHVal(LineLength.Text) * 100).ToString(UnitFormat)

    End Sub
	
	Private Sub JLC_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles JLC.Click
		SetSelected()
		EditLine()
	End Sub
	
	Private Sub JTYPEI_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles JTYPEI.SelectedIndexChanged
		ControlSet(CShort(JTYPEI.SelectedIndex))
	End Sub
	
	Private Sub JTYPEI_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles JTYPEI.Enter
		EditLine()
	End Sub
	
	Private Sub KnownQ_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles KnownQ.Click
		SetSelected()
		EditLine()
	End Sub
	
	Private Sub LineID_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LineID.Click
		SetSelected()
		EditLine()
	End Sub
	
	Private Sub LineLength_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LineLength.TextChanged
        ' Changes made while JustLooking is true, when fields are being filled for display, do not
        ' flag the position as changed.
        If JustLooking = False Then
            XYChanged = True
            AlignChanged = True
        End If
	End Sub
	
	Private Sub LineLength_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LineLength.Click
		
		SetSelected()
		EditLine()
	End Sub
	
	Private Sub LineLength_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LineLength.Leave
		' A length below 1 * SIFeet is set to zero so that the check below rejects it. The field
		' is then reset to the minimum and focus is returned, leaving before ComputeCoord runs.
		If HHVal(LineLength.Text) < (1 * SIFeet) Then LineLength.Text = CStr(0)
		
		If HHVal(LineLength.Text) = 0 Then
            Msg = String.Format(My.Resources.Dialog_Line_length_must_be_____0_, SIFeet)
            MsgBox(Msg, vbCritical, My.Resources.StormApp_Data_Error)
            LineLength.Text = CStr(1 * SIFeet)
            LineLength.Focus()
            Exit Sub
		End If
		
		' Coordinates are recomputed only when a TextChanged handler has set AlignChanged.
		If AlignChanged Then Call ComputeCoord()
		
	End Sub
	
	Private Sub NEXTBUT_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles NEXTBUT.Click
        ' LOP is the highest line index, and moving past it gives a beep instead.
        If EL = LOP Then
            Beep()
        Else
            EL = EL + 1
            LineSet()
            InletSet()
        End If
	End Sub

    Private Sub NGElev_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles NGElev.Click
        SetSelected()
        EditLine()
    End Sub
	
	Private Sub NGElev_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles NGElev.Leave

        ' Zero or unreadable text is replaced by "0".
        If HHVal(NGElev.Text) = 0 Then NGElev.Text = CStr(0)
        ' Only a positive rim below the upper invert gives a warning; the value typed is kept.
        If HHVal(NGElev.Text) < HHVal(INVUP.Text) And HHVal(NGElev.Text) > 0 Then
            Msg = My.Resources.Dialog_Inlet_Per_Rim_Elev__is_below_invert_of_pipe_
            MsgBox(Msg, vbCritical, My.Resources.StormApp_Warning)
            Exit Sub
        End If
    End Sub
	
	Private Sub NGElev1_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles NGElev1.Click
		SetSelected()
		EditLine()
	End Sub
	
	Private Sub NGElev1_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles NGElev1.Leave
		
		If HHVal(NGElev1.Text) = 0 Then NGElev1.Text = CStr(0)
		' Performs the same check for the second rim field, compared against the lower invert.
		If HHVal(NGElev1.Text) < HHVal(INVDN.Text) And HHVal(NGElev1.Text) > 0 Then
		    Msg = My.Resources.Dialog_Inlet_Per_Rim_Elev__is_below_invert_of_pipe_
			MsgBox(Msg, vbCritical, My.Resources.StormApp_Warning)
			Exit Sub
		End If
		
	End Sub
	
	Private Sub Northing_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Northing.TextChanged
        ' Applies the same JustLooking guard as LineLength_TextChanged.
        If JustLooking = False Then
            XYChanged = True
            AlignChanged = True
        End If
	End Sub
	
	Private Sub Northing_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Northing.Click
		SetSelected()
		EditLine()
	End Sub
	
	Private Sub Northing_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Northing.Leave
		' A northing edit recomputes the polar values, whereas a length edit recomputes
		' coordinates with ComputeCoord.
		If AlignChanged Then Call ComputePolar()
	End Sub
	
	Private Sub NValue_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles NValue.Enter
		EditLine()
	End Sub
End Class
