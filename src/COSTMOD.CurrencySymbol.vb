Option Strict Off
Option Explicit On
Partial Module COSTMOD

    ''' <summary>
    ''' The currency symbol of the user's regional settings, the one FormatCurrency writes the
    ''' amounts with.
    ''' </summary>
    Public Function GetCurrencySymbol() As String
        Return Globalization.NumberFormatInfo.CurrentInfo.CurrencySymbol
    End Function
End Module
