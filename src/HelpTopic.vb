''' <summary>
''' Help context IDs passed to ShowHelp.
''' </summary>
Public Enum HelpTopic
    StormWINDOW_IDD_DIALOG10 = 1000
End Enum
