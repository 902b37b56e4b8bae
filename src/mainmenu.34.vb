Partial Public Class mainmenu
    Inherits System.Windows.Forms.UserControl

    Private Sub INLETDISPLAY()
        Throw New NotImplementedException("Hydraulics: CALC, INLETCALC, CRITICAL, IsSuperCritical and the junction-loss methods; the compute runs and the results tables")
    End Sub

    Private Sub CustomDisplay()
        Throw New NotImplementedException("Hydraulics: CALC, INLETCALC, CRITICAL, IsSuperCritical and the junction-loss methods; the compute runs and the results tables")
    End Sub
End Class
