Partial Public Class mainmenu
    Inherits System.Windows.Forms.UserControl

    Public Sub MNUXML_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Throw New NotImplementedException("DXF and XML: import a network, background drawings, export the plan, LandXML import and export")
    End Sub
End Class
