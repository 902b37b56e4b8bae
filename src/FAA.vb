' Computes an overland sheet-flow travel time from a flow length, slope and runoff coefficient,
' keeping inputs and result in shared arrays indexed by EL. Load fills the fields from those
' arrays and from Dialog.C. Compute checks each input in turn, stores it for EL, and writes the
' time and C back to Dialog. Print is enabled only after a successful compute, and any edit to an
' input disables it again so a printout cannot show stale values.
Option Strict Off
Option Explicit On

Imports Storm.MAINMOD

Friend Class FAA
    Inherits System.Windows.Forms.Form
    '==================================================================
    ' Calculates FAA Overland Sheet Flow Travel Time
    '==================================================================

    Private Sub ComputeBut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles COMPUTEBUT.Click

        ' Validation stops at the first bad field and gives it focus, but values that already
        ' passed are stored. For example, a good length stays in SHALLOWFL even when the slope
        ' then fails.
        If HHVal(FlowLength.Text) <= 0 Then
            Msg = My.Resources.FAAStorm_Flow_Length_must_be_GreaterThan_0
            MsgBox(Msg, MsgBoxStyle.Exclamation, My.Resources.StormApp_Data_Error)
            FlowLength.Focus()
            Exit Sub
        End If
        SHALLOWFL(EL, 1) = HHVal(FlowLength.Text)
        If HHVal(Slope.Text) <= 0 Then
            Msg = My.Resources.FAAStorm_Slope_must_be_GreaterThan_0
            MsgBox(Msg, MsgBoxStyle.Exclamation, My.Resources.StormApp_Data_Error)
            Slope.Focus()
            Exit Sub
        End If
        SHALLOWSLOPE(EL, 1) = HHVal(Slope.Text)
        ' The coefficient must lie strictly between 0 and 1, so 0 and 1 themselves are rejected.
        If HHVal(RUNOFFC.Text) <= 0 Or HHVal(RUNOFFC.Text) >= 1 Then
            Msg = My.Resources.FAAStorm_Invalid_Runoff_Coefficient
            MsgBox(Msg, MsgBoxStyle.Exclamation, My.Resources.StormApp_Data_Error)
            RUNOFFC.Focus()
            Exit Sub
        End If
        ' Time = 1.8·(1.1 − C)·L^0.5 / S^0.333. For example, C=0.5, L=100 and S=1 give
        ' 1.8·0.6·10/1 = 10.80.
        INTM(EL) = (1.8 * (1.1 - HHVal(RUNOFFC.Text)) * SHALLOWFL(EL, 1) ^ 0.5)
        INTM(EL) = (INTM(EL) / (SHALLOWSLOPE(EL, 1) ^ 0.333))
        If INTM(EL) < 0 Then INTM(EL) = 0
        ComputedTc.Text = INTM(EL).ToString("0.00")

        ' Copies C and the time back into Dialog's fields so the calling form picks them up.
        Dialog.C.Text = RUNOFFC.Text
        Dialog.Inltime.Text = INTM(EL).ToString("0.00")
        PRINTBut.Enabled = True
        ' Records that the time for this element came from this method.
        TcMethod(EL) = TcMethodType.StormApp_FAA
    End Sub

    Private Sub EXITBUT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles EXITBUT.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub FlowLength_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles FlowLength.TextChanged
        ' Any change to an input invalidates the last computed result for printing.
        PRINTBut.Enabled = False
    End Sub

    Private Sub FlowLength_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles FlowLength.Click
        ' Runs on Click, not on focus entry, despite the handler name.
        SetSelected()
    End Sub

    Private Sub FAA_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Only X and Y are applied, so the zero width and height are ignored and the form is
        ' centred on the primary screen.
        SetBounds((Screen.PrimaryScreen.Bounds.Width - Width) / 2, (Screen.PrimaryScreen.Bounds.Height - Height) / 2, 0, 0, System.Windows.Forms.BoundsSpecified.X Or System.Windows.Forms.BoundsSpecified.Y)
        ' Stored values of zero or less show as blank fields rather than "0".
        If SHALLOWFL(EL, 1) > 0 Then
            FlowLength.Text = SHALLOWFL(EL, 1)
        Else
            FlowLength.Text = String.Empty
        End If
        If SHALLOWSLOPE(EL, 1) > 0 Then
            Slope.Text = SHALLOWSLOPE(EL, 1)
        Else
            Slope.Text = String.Empty
        End If
        Label_FlowLength.Text = String.Format(My.Resources.FAAStorm_FlowLength_Text, EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet))
        RUNOFFC.Text = Dialog.C.Text
        PRINTBut.Enabled = False
        ComputedTc.Text = String.Empty
        FlowLength.Focus()
    End Sub

    Private Sub FAA_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' A close that did not end with OK goes through the exit handler, which sets the result to
        ' Cancel.
        If DialogResult <> System.Windows.Forms.DialogResult.OK Then
            EXITBUT_Click(EXITBUT, New System.EventArgs())
        End If
    End Sub

    Private Sub PRINTBUT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PRINTBut.Click

        ' Any print error jumps to PrintERR, which ends the document and shows the error to the user.
        On Error GoTo PrintERR
        Preview = False
        ' The printer chosen in the picker becomes the default. A cancelled pick re-enables Print
        ' and leaves without printing.
        SetDefaultPrinter(ShowPrinter(Me))
        If PrinterSelect.PrintCancel Then
            PrinterSelect.PrintCancel = False
            PRINTBut.Enabled = True
            Exit Sub
        End If
        ' These globals are set before FAAPrint is called.
        OPr = mainmenu.Printer
        FontScale = 1.0!
        PgBorderWidth = 3
        FAAPrint()
        mainmenu.Printer.EndDoc()
        ' The completion message appears only for real printing, not for preview.
        If mainmenu.Printer.PrintAction <> Drawing.Printing.PrintAction.PrintToPreview Then
            Msg = My.Resources.StormApp_Printing_complete_
            MsgBox(Msg, MsgBoxStyle.Information, My.Resources.FAAStorm_Talvavan_Hydrographs)
        End If
        Me.Cursor = System.Windows.Forms.Cursors.Default
        System.Windows.Forms.Application.DoEvents()
        Exit Sub
PrintERR:
        ' The error text is captured first because resetting the handler and calling EndDoc again
        ' can change Err.
        Msg = Err.Description
        On Error GoTo -1
        ' Resume Next stops a failing EndDoc from raising again here, and GoTo 0 restores normal
        ' error handling before the message.
        On Error Resume Next
        mainmenu.Printer.EndDoc()
        Me.Cursor = System.Windows.Forms.Cursors.Default
        On Error GoTo 0
        MsgBox(Msg, MsgBoxStyle.Exclamation, My.Resources.FAAStorm_Talvavan_Hydrographs)

    End Sub

    Private Sub RUNOFFC_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RUNOFFC.TextChanged
        PRINTBut.Enabled = False
    End Sub

    Private Sub RUNOFFC_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RUNOFFC.Click
        SetSelected()
    End Sub

    Private Sub Slope_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Slope.TextChanged
        PRINTBut.Enabled = False
    End Sub

    Private Sub SLOPE_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Slope.Click
        SetSelected()
    End Sub

End Class
