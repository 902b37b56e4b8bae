' Dialog for choosing profile export scales. Picking a horizontal scale from HSCALE fills VSCALE
' with one tenth of the value HHVal returns for it, and blank text-scale boxes default to "1.00".
' OK or Cancel stores the outcome in the shared CancelPrint flag and in DialogResult before
' closing the form, and calling code reads these afterwards.
Option Strict Off
Option Explicit On

Imports System.Collections.Generic

Partial Friend Class ProfExp
	Inherits System.Windows.Forms.Form
	Public Label2 As List(Of Label) = New List(Of Label)
	
	Private Sub Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CANCEL.Click
		CancelPrint = True
		Me.DialogResult = Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub
	
	Private Sub ProfExp_Activated()
        ' Example: if HHVal returns 500 for the HSCALE text, VSCALE shows "50". Boxes already
        ' holding text are left alone.
        If VSCALE.Text = vbNullString Then VSCALE.Text = (HHVal(HSCALE.Text) / 10).ToString("0")
        If TextScaleS.Text = vbNullString Then TextScaleS.Text = 1.00#.ToString("0.00")
        If TextScaleL.Text = vbNullString Then TextScaleL.Text = 1.00#.ToString("0.00")
    End Sub
	
	Private Sub ProfExp_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
        ' Sets the fifth list entry as the default horizontal scale, so HSCALE needs at least five
        ' items.
        HSCALE.Text = HSCALE.Items(4).ToString()
        
        ' Centres the form on the primary screen; BoundsSpecified limits the change to X and Y, so
        ' the zero width and height are ignored.
        Me.SetBounds((Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2, (Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2, 0, 0, System.Windows.Forms.BoundsSpecified.X Or System.Windows.Forms.BoundsSpecified.Y)
        ' This is the only call, so the defaults are filled once, after HSCALE has its default.
        ProfExp_Activated()
    End Sub
	
	Private Sub ProfExp_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		' Any close other than OK, such as the title-bar button, goes through Cancel_Click so that
		' CancelPrint ends up True.
		If Me.DialogResult <> System.Windows.Forms.DialogResult.OK Then
			Cancel_Click(eventSender, eventArgs)
		End If
	End Sub
	
	Private Sub HSCALE_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles HSCALE.SelectedIndexChanged
        VSCALE.Text = (HHVal(HSCALE.Text) / 10).ToString("0")
	End Sub
	
	Private Sub OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OK.Click
		CancelPrint = False
		Me.DialogResult = Windows.Forms.DialogResult.OK
		Me.Close()
	End Sub
	
	Private Sub OKBUT_Click()
	End Sub
	
	''' <summary>
	''' Although it is named Enter, this handles Click, as do the other two handlers below.
	''' </summary>
	Private Sub TextScaleL_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextScaleL.Click
		SetSelected()
	End Sub
	
	Private Sub TextScaleS_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextScaleS.Click
		SetSelected()
	End Sub
	
	Private Sub VSCALE_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles VSCALE.Click
		SetSelected()
        ' Clicking into an emptied VSCALE restores the value derived from HSCALE.
        If VSCALE.Text = vbNullString Then VSCALE.Text = (HHVal(HSCALE.Text) / 10).ToString("0")
    End Sub
	
	Private Sub VSCALE_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles VSCALE.Leave
        ' Rewrites the entry as a whole number; Math.Round rounds halves to even, so 12.5 becomes 12.
        VSCALE.Text = Math.Round(HHVal(VSCALE.Text)).ToString("0")
    End Sub
End Class
