Option Strict Off
Option Explicit On
Partial Module MAINMOD

	Public Function IsSuperCritical(ByVal LineNo As Short) As Boolean
		Throw New NotImplementedException("Hydraulics: CALC, INLETCALC, CRITICAL, IsSuperCritical and the junction-loss methods; the compute runs and the results tables")
	End Function
End Module
