' Edits the project name in a small dialog. On load it centres itself on the primary screen and
' shows the current ProjectName. OK stores the new name, flags the project as needing a save and
' refreshes the main window caption; Cancel closes without changing anything.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class Project
	Inherits System.Windows.Forms.Form

    Private Sub CancelButton_Renamed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelButton_Renamed.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub Project_Activated()
        Text1.Text = ProjectName
        Text1.Focus()
    End Sub
    Private Sub Project_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Only X and Y are applied, so the zero width and height are ignored.
        Me.SetBounds((Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2, (Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2, 0, 0, Windows.Forms.BoundsSpecified.X Or Windows.Forms.BoundsSpecified.Y)
        Project_Activated()
    End Sub
    Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
        ' Keeps at most the first 30 characters, so a 35-character entry is stored as its first
        ' 30.
        ProjectName = VB.Left(Text1.Text, 30)
        INeedSaved = True
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
        mainmenu.GetCurrentInstance.SetCaption()
    End Sub
    Private Sub Text1_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text1.Click
        SetSelected()
    End Sub
End Class
