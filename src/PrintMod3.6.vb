Option Strict Off
Option Explicit On
Partial Module PrintMod3

    Public Sub PrintPlan(ByRef From As Short, ByRef Too As Short, ByRef StepVal As Short)
        Throw New NotImplementedException("Design codes, cost codes, custom report columns, and the reports: options, preview, printing, quick print, grid export")
    End Sub
End Module
