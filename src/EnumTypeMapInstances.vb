''' <summary>
''' Holds two shared, initially empty TypeEnumStringMap instances for program-wide use.
''' </summary>
Module EnumTypeMapInstances

    Public unitTypeMap As New TypeEnumStringMap
    Public customColumnTypeMap As New TypeEnumStringMap

End Module
