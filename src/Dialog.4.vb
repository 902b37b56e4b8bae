Partial Friend Class Dialog
    Inherits System.Windows.Forms.Form

    Private Sub LineSet()
        Throw New NotImplementedException("The line dialog (Dialog) and what it opens: Global edit, FAA, TR-55, composite C; Renumber and Set coordinates")
    End Sub

    Private Sub CancelButton_Renamed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Throw New NotImplementedException("The line dialog (Dialog) and what it opens: Global edit, FAA, TR-55, composite C; Renumber and Set coordinates")
    End Sub
End Class
