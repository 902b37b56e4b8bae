''' <summary>
''' A form whose title follows Panel1's text; on load it closes and exits unless
''' mainmenu.m_bRunningFromC3D is set, otherwise runs Panel1's load, adopts its cancel/OK buttons
''' and takes the foreground, and refuses to close until Panel1 reports ReadyToClose.
''' </summary>
Public Class MainWindow
    Sub MainMenuTextChanged(sender As Object, e As EventArgs) Handles Panel1.TextChanged
        Me.Text = Panel1.Text
    End Sub

    ''' <summary>
    ''' The native call's return value is ignored at both call sites.
    ''' </summary>
    Private ReadOnly SetForegroundWindow As Func(Of IntPtr, IntPtr) = AddressOf NativeMethods.User32.SetForegroundWindow

    Private Sub MainWindow_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetForegroundWindow(Me.Handle)
        Me.Focus()
    End Sub
    Private Sub MainWindow_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        e.Cancel = Not Panel1.ReadyToClose
    End Sub
    Private Sub MainWindow_Load(sender As Object, e As EventArgs) Handles Me.Load
        If Not mainmenu.m_bRunningFromC3D Then
            'Cannot run Storm external to C3D
            Me.Close()
            Application.Exit()
        Else
            Panel1.mainmenu_Load()
            ' Escape and Enter on the form now press Panel1's cancel and OK buttons.
            Me.CancelButton = Panel1.CANCELBUT
            Me.AcceptButton = Panel1.GOKBUT
            SetForegroundWindow(Me.Handle)
            Me.Focus()
        End If
    End Sub
    Private Sub MainWindow_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Shown fires after Load has finished, on first display.
        My.MyApplication.MainFormLoadingComplete = True
    End Sub
End Class
