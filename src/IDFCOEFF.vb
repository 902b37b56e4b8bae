Friend Class IDFCOEFF
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Throw New NotImplementedException("IDF curves: the IDFCOEFF, IDFH35 and IDFWEST forms")
    End Sub
End Class
