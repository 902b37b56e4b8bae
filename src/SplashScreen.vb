' Centers the splash form on the primary screen when it loads, halving the spare width and height
' and setting only X and Y so the form keeps its size.
Friend Partial Class SplashScreen

    Private Sub SplashScreen_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        'Center the form on the screen
        Me.SetBounds(CType((Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2, Integer), CType((Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2, Integer), 0, 0, Windows.Forms.BoundsSpecified.X Or Windows.Forms.BoundsSpecified.Y)
    End Sub

    Private Sub SplashScreen_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed

    End Sub
End Class
