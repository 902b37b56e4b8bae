''' <summary>
''' Chooses between FHA and Poly; NONE is 0, the unset default.
''' </summary>
Public Enum IntensityDurationFrequencyType
    [NONE]
    StormApp_FHA
    StormApp_Poly
End Enum
