Option Strict Off
Option Explicit On
Partial Module COSTMOD

    Public Function GetCurrencySymbol() As String
        Throw New NotImplementedException("Design codes, cost codes, custom report columns, and the reports: options, preview, printing, quick print, grid export")
    End Function
End Module
