Partial Friend Class CustomReport
    Inherits System.Windows.Forms.Form

    Private Sub OPENBUT_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Throw New NotImplementedException("Design codes, cost codes, custom report columns, and the reports: options, preview, printing, quick print, grid export")
    End Sub
End Class
