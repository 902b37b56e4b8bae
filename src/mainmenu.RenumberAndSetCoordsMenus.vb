Partial Public Class mainmenu
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Line > Renumber: gives line EL another number (Renumber, RenumberMe); the plan and grids
    ''' are shown again when it did.
    ''' </summary>
    Public Sub MNURENUM_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNURENUM.Click
        Renumber.ShowDialog()
        Me.mainmenu_Activated()
    End Sub

    ''' <summary>
    ''' Line > Set coordinates: moves the outfall of line EL's network (SetCords).
    ''' </summary>
    Public Sub MNUSETCORDS_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUSETCORDS.Click
        SetCords.ShowDialog()
        Me.mainmenu_Activated()
    End Sub
End Class
