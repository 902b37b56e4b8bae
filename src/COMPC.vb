' Collects up to three areas, each paired with a value, and shows their area-weighted average
' value and total area. Loading centres the form and fills the fields from the DA1, DA2 and DA3
' arrays at index E, plus the CompC1 to CompC3 values. Every area edit, clear or activation reruns
' CalcC, which keeps the A, CA, CC and TOTA fields current. OK copies those fields back into the
' arrays and into either the Dialog form or grid columns 7 and 8, depending on the menu mode.
Imports VB = Microsoft.VisualBasic

Partial Friend Class COMPC
    Inherits System.Windows.Forms.Form

    Dim CC As Single, E As Short
    ''' <summary>
    ''' Results of the latest CalcC run; OK saves these rather than rereading the text boxes.
    ''' </summary>
    Dim A1, A2, A3, CA1, CA2, CA3, TOTA As Single
    ''' <summary>
    ''' Set to 1 after a non-ADD activation so the first area click skips SetSelected; EditLine
    ''' clears it again.
    ''' </summary>
    Dim SETSEL As Short
    Private Sub COMPC_Activated()
        For i As Short = 0 To 3
            UnitLabel1(i).Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitAcre)
        Next
        ' In ADD mode the row index comes from LOP, otherwise from EL.
        If currentMenuMode = mainmenu.MenuMode.ADD Then
            E = LOP
            Area1.Text = DA1(E)
            C1.Text = CompC1
            Area2.Text = DA2(E)
            C2.Text = CompC2
            Area3.Text = DA3(E)
            C3.Text = CompC3
            CalcC()
            Area1.Focus()
        Else
            E = EL
            Area1.Text = DA1(E)
            C1.Text = CompC1
            Area2.Text = DA2(E)
            C2.Text = CompC2
            Area3.Text = DA3(E)
            C3.Text = CompC3
            CalcC()
            SETSEL = 1
            OKComp.Focus()
        End If
    End Sub
    Private Sub COMPC_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Centres the form on the primary screen; only X and Y are applied, so the size is kept.
        Me.SetBounds((((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2)), (((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2)), 0, 0, System.Windows.Forms.BoundsSpecified.X Or System.Windows.Forms.BoundsSpecified.Y)
        COMPC_Activated()
    End Sub
    Private Sub EditLine(ByRef eventSender As System.Object)
        If SETSEL = 0 Then SetSelected()
        SETSEL = 0
    End Sub
    Private Sub Area1_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Area1.Click
        EditLine((eventSender))
    End Sub
    Private Sub Area1_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Area1.Leave
        Area1.Text = HHVal((Area1.Text))
        ' The text is compared as a number, so negative areas are clamped to zero before
        ' recalculating.
        If Area1.Text < 0 Then Area1.Text = 0
        CalcC()
    End Sub
    Private Sub Area2_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Area2.Click
        EditLine((eventSender))
    End Sub
    Private Sub Area2_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Area2.Leave
        Area2.Text = HHVal((Area2.Text))
        If Area2.Text < 0 Then Area2.Text = 0
        CalcC()
    End Sub
    Private Sub Area3_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Area3.Click
        EditLine((eventSender))
    End Sub
    Private Sub Area3_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Area3.Leave
        Area3.Text = HHVal((Area3.Text))
        If Area3.Text < 0 Then Area3.Text = 0
        CalcC()
    End Sub
    ''' <summary>
    ''' Weights each value by its area. Example: areas 2, 1 and 0 with values 80, 70 and 90 give
    ''' (160 + 70) / 3, which rounds to 76.67, with a total area of 3.
    ''' </summary>
    Private Sub CalcC()
        CC = 0
        A1 = HHVal((Area1.Text))
        A2 = HHVal((Area2.Text))
        A3 = HHVal((Area3.Text))
        CA1 = HHVal((C1.Text))
        CA2 = HHVal((C2.Text))
        CA3 = HHVal((C3.Text))
        ' All-zero areas would divide by zero, so both results are set to zero instead.
        If A1 = 0 And A2 = 0 And A3 = 0 Then
            CC = 0
            TOTA = 0
        Else
            CC = A1 * CA1 + A2 * CA2 + A3 * CA3
            CC = CC / (A1 + A2 + A3)
            ' Scaling by 100, converting to a whole number and dividing back rounds the result to
            ' two decimal places.
            CC = CShort(CC * 100)
            CC = CC / 100
            TOTA = A1 + A2 + A3
        End If
        COMC.Text = CC.ToString("0.00")
        TotArea.Text = TOTA.ToString("0.00")
    End Sub
    Private Sub CANCELBUT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CANCELBUT.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub CLEARBUT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CLEARBUT.Click
        Area1.Text = 0
        Area2.Text = 0
        Area3.Text = 0
        CalcC()
    End Sub
    Private Sub OKComp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKComp.Click
        DA1(E) = A1
        DA2(E) = A2
        DA3(E) = A3
        ' In DIALOG mode the results go to the Dialog form; otherwise they go to the current row
        ' of the main menu grid.
        If MAINMOD.currentMenuMode = mainmenu.MenuMode.DIALOG Then
            My.Forms.Dialog.DA.Text = TOTA.ToString(MAINMOD.UnitFormat)
            My.Forms.Dialog.C.Text = CC.ToString("0.00")
        Else
            mainmenu.GetCurrentInstance.TDBGrid1.Columns(7).Text = TOTA.ToString(MAINMOD.UnitFormat)
            mainmenu.GetCurrentInstance.TDBGrid1.Columns(8).Text = CC.ToString("0.00")
        End If
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
