Partial Friend Class INTERACT
    Inherits System.Windows.Forms.Form

    Private Sub UndoSave()
        Throw New NotImplementedException("Interactive design (INTERACT)")
    End Sub

    Private Sub INTERACT_Activated()
        Throw New NotImplementedException("Interactive design (INTERACT)")
    End Sub

    Private Sub PLANPLOT()
        Throw New NotImplementedException("Interactive design (INTERACT)")
    End Sub

    Private Sub EXITBUT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Throw New NotImplementedException("Interactive design (INTERACT)")
    End Sub

    ''' <summary>
    ''' The point (H, K) in the user scale as pixels of Pic, for FloodFill.
    ''' </summary>
    Private Sub ConvertToPixels()
        H = Pic.ScaleX(H, VB6Constants.vbUser, VB6Constants.vbPixels)
        H = H - Pic.ScaleX(SX1, VB6Constants.vbUser, VB6Constants.vbPixels)
        K = System.Math.Abs(Pic.ScaleY(K, VB6Constants.vbUser, VB6Constants.vbPixels))
        K = K + Pic.ScaleY(SY2, VB6Constants.vbUser, VB6Constants.vbPixels)
        Pic.ScaleMode = VB6Constants.vbPixels
        K = System.Math.Abs(Pic.ScaleHeight) - K
        Pic.Scale(SX1, SY1, SX2, SY2)
    End Sub
End Class
