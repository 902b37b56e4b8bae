''' <summary>
''' Selects a Cir, Box or Ell line type; NONE is 0, the default.
''' </summary>
Public Enum LineType
    [NONE]
    StormApp_Cir
    StormApp_Box
    StormApp_Ell
End Enum
