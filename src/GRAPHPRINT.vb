' Shows the graph print options. On load it centres itself and restores the mono and landscape
' choices from shared settings. Print copies all four checkbox states back to those settings and
' closes with OK. Closing any other way goes through the cancel path, which sets CancelPrint to
' True.
Option Strict Off
Option Explicit On
Partial Friend Class GRAPHPRINT
    Inherits System.Windows.Forms.Form
    Private Sub CANCELBUT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CANCELBUT.Click

        CancelPrint = True
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub
    Private Sub GRAPHPRINT_Activated()

        MONO.Checked = PrintMono
        LANDSCAPE.CheckState = PrintLandscape

    End Sub


    Private Sub GRAPHPRINT_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' Only X and Y are applied, so the zero size arguments are ignored; a 400-pixel-wide form
        ' on a 1920-pixel screen gets X = 760.
        Call Me.SetBounds(CInt((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2), CInt((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2), 0, 0, System.Windows.Forms.BoundsSpecified.X Or System.Windows.Forms.BoundsSpecified.Y)
        GRAPHPRINT_Activated()

    End Sub

    Private Sub GRAPHPRINT_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' Catches the title-bar close and any other close not started by Print, so CancelPrint
        ' still ends up True.
        If Me.DialogResult <> System.Windows.Forms.DialogResult.OK Then CANCELBUT_Click(CANCELBUT, New System.EventArgs())

    End Sub

    Private Sub LANDSCAPE_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LANDSCAPE.CheckStateChanged

        Select Case LANDSCAPE.CheckState
            Case System.Windows.Forms.CheckState.Checked
            Case System.Windows.Forms.CheckState.Unchecked
        End Select

    End Sub

    Private Sub PRINTBUT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PRINTBUT.Click

        CancelPrint = False

        PrintMono = CBool(MONO.Checked)
        ' Stores the CheckState value itself, Checked or Unchecked, rather than a Boolean.
        PrintLandscape = LANDSCAPE.CheckState
        PrintNumerical = NUMERICAL.CheckState
        PrintGraph = GRAFF.CheckState

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub
End Class
