Partial Friend Class COST
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stores the description of a cost table (its material), which the option buttons, the report
    ''' options and the cost report show.
    ''' </summary>
    Private Sub updateCDescrValue(ByVal Scenario As Short, ByVal Description As String)
        CDescr(Scenario) = Description
    End Sub
End Class
