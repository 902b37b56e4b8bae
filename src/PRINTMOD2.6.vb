Option Strict Off
Option Explicit On
Partial Module PRINTMOD2

    Public Sub PRINTCUST(ByRef From As Short, ByRef Too As Short, ByRef StepVal As Short)
        Throw New NotImplementedException("Design codes, cost codes, custom report columns, and the reports: options, preview, printing, quick print, grid export")
    End Sub

    Public Sub PRINTCOST(ByRef Scenario As Short)
        Throw New NotImplementedException("Design codes, cost codes, custom report columns, and the reports: options, preview, printing, quick print, grid export")
    End Sub
End Module
