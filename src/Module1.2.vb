Option Strict Off
Option Explicit On
Partial Module Module1

    Public Sub CALC()
        Throw New NotImplementedException("Hydraulics: CALC, INLETCALC, CRITICAL, IsSuperCritical and the junction-loss methods; the compute runs and the results tables")
    End Sub

    Public Sub INLETCALC()
        Throw New NotImplementedException("Hydraulics: CALC, INLETCALC, CRITICAL, IsSuperCritical and the junction-loss methods; the compute runs and the results tables")
    End Sub

    Public Sub CRITICAL()
        Throw New NotImplementedException("Hydraulics: CALC, INLETCALC, CRITICAL, IsSuperCritical and the junction-loss methods; the compute runs and the results tables")
    End Sub

    Public Sub JLCalc_Approximate()
        Throw New NotImplementedException("Hydraulics: CALC, INLETCALC, CRITICAL, IsSuperCritical and the junction-loss methods; the compute runs and the results tables")
    End Sub

    Public Sub JLCalc_CompositeEnergyLoss()
        Throw New NotImplementedException("Hydraulics: CALC, INLETCALC, CRITICAL, IsSuperCritical and the junction-loss methods; the compute runs and the results tables")
    End Sub
End Module
