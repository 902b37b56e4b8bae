Partial Friend Class PLOTLINE
    Inherits System.Windows.Forms.Form

    Private Sub PLANPLOT()
        Throw New NotImplementedException("Line plot (PLOTLINE) and the HGL profile (PLANPROF), with its printing and DXF export")
    End Sub

    Private Sub DISPLAYInl(ByRef X As Short)
        Throw New NotImplementedException("Line plot (PLOTLINE) and the HGL profile (PLANPROF), with its printing and DXF export")
    End Sub
End Class
