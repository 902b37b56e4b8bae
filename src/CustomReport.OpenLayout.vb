Partial Friend Class CustomReport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads a layout that SAVEBUT wrote: the title, the column count, then the type name, unit
    ''' name and format text of each column from column 0. The layout becomes the confirmed one, as
    ''' the settings file's layout does at start-up, and the grid shows it.
    ''' </summary>
    Private Sub OPENBUT_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim sTemp As String = String.Empty
        Dim FileNo As Integer
        Dim I As Short
        ' As in SAVEBUT, a failure in any step is skipped and the handler carries on.
        On Error Resume Next
        CMDialog1Open.InitialDirectory = LocalRootFolderStormSewers
        CMDialog1Open.Filter = My.Resources.CustomReport__rpt_Files_filter
        CMDialog1Open.FilterIndex = 1
        CMDialog1Open.DefaultExt = "rpt"
        If CMDialog1Open.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
        If (CMDialog1Open.FileName = "") Then Exit Sub

        FileNo = FreeFile()
        FileOpen(FileNo, CMDialog1Open.FileName, OpenMode.Input)
        Input(FileNo, CustomTitle)
        Input(FileNo, CustomCols)
        ReDim CustomColName(CustomCols, 3)
        ReDim CustomColType(CustomCols)
        ReDim CustomColUnit(CustomCols)
        For I = 0 To CustomCols - 1
            Input(FileNo, sTemp) : CustomColType(I) = customColumnTypeMap.getTypeID(sTemp)
            Input(FileNo, sTemp) : CustomColUnit(I) = unitTypeMap.getTypeID(sTemp)
            Input(FileNo, CustomColName(I, 3))
        Next I
        FileClose(FileNo)
        On Error GoTo 0

        InitializeGrid()
    End Sub
End Class
