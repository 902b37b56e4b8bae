''' <summary>
''' Distinguishes Paved from UnPaved; NONE is 0, the default when unset.
''' </summary>
Public Enum ShallowVelType
    [NONE]
    Paved
    UnPaved
End Enum
