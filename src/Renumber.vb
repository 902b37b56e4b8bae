' Moves line EL to a new line number typed by the user. OK checks that the number lies in 1..LOP,
' differs from EL and is greater than DNSLN(EL). When moving forward, it also checks that the
' lines chained to EL still fit below LOP. Only then does it call RenumberMe, enable undo and
' reactivate the main menu.
Option Strict Off
Option Explicit On
Friend Class Renumber
    Inherits System.Windows.Forms.Form
	Sub EditLine()
		Dim Loading As Short
		
		If Loading = 0 Then SetSelected()
		Loading = 0
	End Sub
    Private Sub Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CANCEL.Click
        IllBeBack = True
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
	Private Sub Renumber_Activated()
		' Each rejected entry resets the box back to this current line number.
		NewLine.Text = EL
		NewLine.Focus()
	End Sub
	Private Sub NewLine_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles NewLine.Click
		EditLine()
	End Sub
    Private Sub OKBUT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKBUT.Click
        ' This routine checks that the new line number is in order and calls
        ' subroutine RenumberMe.
        Dim DumLn As Object
        Dim k, DumLn2 As Short
        Dim DMA() As Short
        ' first we draw a flowchart of all lines that connect
        If HHVal(NewLine.Text) <= 0 Or HHVal(NewLine.Text) > LOP Then
            Msg = (My.Resources.Renumber_Entry_outside_applicable_range_)
            MsgBox(Msg, 16, My.Resources.StormApp_Data_Error)
            NewLine.Text = EL
            NewLine.Focus()
            Exit Sub
        End If
        ' Entering the same number does nothing and leaves the dialog open.
        If HHVal(NewLine.Text) = EL Then
            NewLine.Text = EL
            NewLine.Focus()
            Exit Sub
        End If
        ' Example: if DNSLN(EL) is 3, then entering 3 or lower is refused.
        If HHVal(NewLine.Text) <= DNSLN(EL) Then
            Msg = String.Format(My.Resources.Renumber_Cannot_renumber____Line_0_, Str(DNSLN(EL)))
            MsgBox(Msg, 16, My.Resources.StormApp_Data_Error) ' move line error
            NewLine.Text = EL
            NewLine.Focus()
            Exit Sub
        End If
        If HHVal(NewLine.Text) > EL Then ' check for flow off end
            ' Marks every line that reaches EL through DNSLN. Because k rises, a line marked at k
            ' can pass the mark on to later lines. Example: EL=3, DNSLN(4)=3 and DNSLN(6)=4 marks
            ' 4 and then 6.
            ReDim DMA(LOP)
            DMA(EL) = 1 'mark first line
            DumLn2 = 0
            For k = EL To LOP
                For DumLn = k + 1 To LOP
                    If DNSLN(DumLn) = k And DMA(k) = 1 Then DMA(DumLn) = 1
                Next DumLn
            Next k
            ' Clears EL's own mark so that only its connected lines are counted.
            DMA(EL) = 0
            For DumLn = 1 To LOP
                If DMA(DumLn) = 1 Then DumLn2 = DumLn2 + 1
            Next DumLn
            ' With LOP=10 and two connected lines, 8 passes (8+2=10) but 9 fails (11).
            If HHVal(NewLine.Text) + DumLn2 > LOP Then
                Msg = String.Format(My.Resources.Renumber_New_line_number___0____connecting_lines__1___exceeds_2_, NewLine.Text, Str(DumLn2), Str(LOP))
                MsgBox(Msg, 16, My.Resources.StormApp_Data_Error)
                NewLine.Text = EL
                NewLine.Focus()
                Exit Sub
            End If
        End If
        RenumberMe(EL, HHVal(NewLine.Text))
        mainmenu.GetCurrentInstance.MNUUNDO.Enabled = True
        mainmenu.GetCurrentInstance.MNUUNDO.Text = My.Resources.Renumber_Undo_Renumber
        INeedSaved = True
        IllBeBack = True
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
        ' Called after Close so that the main window refreshes for the renumbered lines.
        mainmenu.GetCurrentInstance.mainmenu_Activated()
    End Sub

    Private Sub Renumber_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Renumber_Activated()
    End Sub
End Class
