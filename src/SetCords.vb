' Lets the user move the drawing's outfall line to typed-in north and east coordinates. On load,
' the outfall is the highest-numbered line up to EL whose DNSLN is zero, and the boxes show that
' line's start point. OK stores an undo snapshot, sets the new start and recomputes that line's
' geometry, then rebuilds the lines that follow it.
Option Strict Off
Option Explicit On

Partial Friend Class SetCords
	Inherits System.Windows.Forms.Form

    Private Sub CancelButton_Renamed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelButton_Renamed.Click

		'Unload window and return initial settings
		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()

	End Sub

	Private Sub EASTTEXT_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles EASTTEXT.Click

		Call SetSelected

	End Sub

	Private OutLine As Short
	Public Label1 As New Global.System.Collections.Generic.List(Of Global.System.Windows.Forms.Label)
	Public Label2 As New Global.System.Collections.Generic.List(Of Global.System.Windows.Forms.Label)

	Private Sub SetCords_Activated()
		Dim temp As Object = String.Empty
		OutLine = 0
		Label2(0).Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet)
		Label2(1).Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet)
		' Scans down from EL and stops at the first zero DNSLN, so OutLine holds that line's
		' index.
		OutLine = EL
		Do While OutLine >= 0
			If DNSLN(OutLine) = 0 Then Exit Do
			OutLine = OutLine - 1
		Loop 

		NORTHTEXT.Text = CStr(YCRDD(OutLine).ToString(temp))
		EASTTEXT.Text = CStr(XCRDD(OutLine).ToString(temp))
		NORTHTEXT.Focus()

	End Sub

	Private Sub HelpBut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles HelpBut.Click

		Call ShowHelp(Me.Handle, 1200)

	End Sub

	Private Sub NORTHTEXT_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles NORTHTEXT.Click

		Call SetSelected

	End Sub

	Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click


        Dim I As Short

		' The snapshot is taken before any coordinate changes, so the undo menu item can restore
		' the old layout.
		Call UndoTemp()
        mainmenu.GetCurrentInstance.MNUUNDO.Enabled = True
        mainmenu.GetCurrentInstance.MNUUNDO.Text = My.Resources.SetCords_Undo_Set_Outfall

		XCRDD(OutLine) = HHVal(EASTTEXT.Text)
		YCRDD(OutLine) = HHVal(NORTHTEXT.Text)
		' The end point is the start plus RLC along BEARING in degrees, with the Y offset negated;
		' e.g. RLC 100 at bearing 90 leaves X unchanged and puts Y at start minus 100.
		XCRD(OutLine) = XCRDD(OutLine) + RLC(OutLine) * System.Math.Cos(BEARING(OutLine) * PI / 180.0F)
		YCRD(OutLine) = YCRDD(OutLine) + RLC(OutLine) * System.Math.Sin(BEARING(OutLine) * PI / 180.0F) * - 1
		' The label point is the line's midpoint, the average of start and end.
		LXC(OutLine) = XCRD(OutLine) - ((XCRD(OutLine) - XCRDD(OutLine)) * 0.5)
		LYC(OutLine) = YCRD(OutLine) - ((YCRD(OutLine) - YCRDD(OutLine)) * 0.5)

		' Each line starts at its downstream line's end, which must already be updated, so lines
		' go in index order and the walk stops at the next zero DNSLN.
		For I = OutLine + 1 To LOP
			If DNSLN(I) = 0 Then Exit For
			BEARING(I) = BEARING(DNSLN(I)) + ANG(I)
			XCRDD(I) = XCRD(DNSLN(I))
			YCRDD(I) = YCRD(DNSLN(I))
			XCRD(I) = XCRDD(I) + RLC(I) * System.Math.Cos(BEARING(I) * PI / 180.0F)
			YCRD(I) = YCRDD(I) + RLC(I) * System.Math.Sin(BEARING(I) * PI / 180.0F) * - 1
			LXC(I) = XCRD(I) - ((XCRD(I) - XCRDD(I)) * 0.5)
			LYC(I) = YCRD(I) - ((YCRD(I) - YCRDD(I)) * 0.5)
		Next I
		INeedSaved = True
		IllBeBack = True

		Me.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Close()
        Msg = My.Resources.SetCords_Set_Outfall_Coordinate_successful__Click_the__Zoom_Drawing_Extents__button_to_reset_plan_scale_
		MsgBox(Msg, MsgBoxStyle.Information, My.Resources.SetCords_Set_Outfall_Coords_Complete)

	End Sub

	Private Sub SetCords_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

		Call SetCords_Activated()

	End Sub
End Class
