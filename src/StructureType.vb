''' <summary>
''' Selects a Cir or Rect structure; NONE is 0, the default.
''' </summary>
Public Enum StructureType
    [NONE]
    StormApp_Cir
    StormApp_Rect
End Enum
