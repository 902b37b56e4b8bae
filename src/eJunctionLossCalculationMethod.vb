''' <summary>
''' Junction loss method, numbered explicitly from kAuto 0 to kTotal 3.
''' </summary>
Public Enum eJunctionLossCalculationMethod
    kAuto = 0
    kManual = 1
    kComposite = 2
    kTotal = 3
End Enum
