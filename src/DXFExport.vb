' A modal dialog that collects two text scale values before a DXF export and tells the caller
' whether to go on, through CancelPrint and DialogResult. OK clears CancelPrint, while the Cancel
' button or any other way of closing sets it.
Option Strict Off
Option Explicit On
Friend Class DXFExport
	Inherits System.Windows.Forms.Form
	
	Private Sub Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CANCEL.Click
		CancelPrint = True
		DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub
	
	Private Sub DXFExport_Activated()		
		' Only empty fields get the default 1.00, so any text already entered is kept.
		If TextScale.Text = "" Then TextScale.Text = "1.00"
		If TextScaleU.Text = "" Then TextScaleU.Text = "1.00"
	
	End Sub
	
	Private Sub DXFExport_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
    ' Centres the form on the primary screen; the zero size is ignored because only Location is
    ' applied.
    Me.SetBounds(CInt((Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2), CInt((Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2), 0, 0, Windows.Forms.BoundsSpecified.Location)
    DXFExport_Activated()
  End Sub
	
  Private Sub DXFExport_FormClosed(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    ' Closing without OK goes through Cancel_Click, so CancelPrint ends True.
    If Me.DialogResult <> System.Windows.Forms.DialogResult.OK Then Cancel_Click(eventSender, eventArgs)

  End Sub

  Private Sub OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OK.Click
    CancelPrint = False
    DialogResult = System.Windows.Forms.DialogResult.OK
    Me.Close()
  End Sub

  Private Sub OKBUT_Click()
	
	End Sub
	
	Private Sub TextScaleS_GotFocus()
		SetSelected()
	End Sub
	
	Private Sub TextScale_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextScale.Click
		SetSelected()
	End Sub
	
	Private Sub TextScaleU_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextScaleU.Click
		SetSelected()
	End Sub



End Class
