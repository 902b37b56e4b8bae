''' <summary>
''' Selects one of four HGL options; NONE is 0, the default.
''' </summary>
Public Enum HGLOptionType
    [NONE]
    StormApp_Crown
    StormApp_Normal
    StormApp_dc_Plus_D_Div_2
    StormApp_Critical
End Enum
