''' <summary>
''' Results report numbers (RepType) that need their own handling: the cost report has a second
''' heading row.
''' </summary>
Public Enum Report
    HDSResult = 5
End Enum
