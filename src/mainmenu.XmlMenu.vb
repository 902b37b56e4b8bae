Partial Public Class mainmenu
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' File > Import > LandXML (and XMLBUT): the LandXML dialog imports pipe networks and a
    ''' parcel/alignment background, or exports the lines.
    ''' </summary>
    Public Sub MNUXML_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUXML.Click
        Dim TempCult As Globalization.CultureInfo

        TempCult = Threading.Thread.CurrentThread.CurrentCulture

        ' As with the DXF import, the dialog runs under the invariant culture so that the file's
        ' numbers read and write with a decimal point in every locale.
        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.InvariantCulture

        XMLImport.ShowDialog()

        Threading.Thread.CurrentThread.CurrentCulture = TempCult

        mainmenu_Activated()
    End Sub

    Public Sub MNUXMLColor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUXMLColor.Click
        CMDialog1Color.Color = System.Drawing.ColorTranslator.FromOle(XMLColor)
        On Error GoTo CSX
        ' Same as the line colour: Cancel writes back the preset value.
        CMDialog1Color.ShowDialog()
        XMLColor = System.Drawing.ColorTranslator.ToOle(CMDialog1Color.Color)
        DrawPlan()
CSX:
    End Sub
End Class
