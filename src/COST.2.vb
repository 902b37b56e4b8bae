Partial Friend Class COST
    Inherits System.Windows.Forms.Form

    Private Sub updateCDescrValue(ByVal Scenario As Short, ByVal Description As String)
        Throw New NotImplementedException("Design codes, cost codes, custom report columns, and the reports: options, preview, printing, quick print, grid export")
    End Sub
End Class
