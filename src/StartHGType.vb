''' <summary>
''' Starting HG choice among five options; NONE is 0, the default.
''' </summary>
Public Enum StartHGType
    [NONE]
    StormApp_Enter_elevEllipsis
    StormApp_Critical
    StormApp_Crown
    StormApp_Normal
    StormApp_dc_Plus_D_Div_2
End Enum
