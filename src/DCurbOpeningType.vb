''' <summary>
''' Curb opening choice, Horiz or Inclined; NONE is 0, the default.
''' </summary>
Public Enum DCurbOpeningType
    [NONE]
    StormApp_Horiz
    StormApp_Inclined
End Enum
