Partial Friend Class PLANPROF
    Inherits System.Windows.Forms.Form

    Public Sub PrintPP()
        Throw New NotImplementedException("Line plot (PLOTLINE) and the HGL profile (PLANPROF), with its printing and DXF export")
    End Sub
End Class
