' Runs a report-options dialog that collects a line range and report checkboxes, and passes the
' choices back through the shared RepOK and Preview flags and the form's DialogResult. Loading
' centres the form and fills captions and the default range from shared values such as LOP and
' CDescr. OK validates that the range lies within 1 to LOP and closes with DialogResult OK.
' Preview sets Preview and reuses that validation. Any close other than OK ends in Cancel_Click,
' which clears RepOK.
Option Strict Off
Option Explicit On

Friend Class REPOPT
	Inherits System.Windows.Forms.Form
	
	Private Sub Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CANCEL.Click
		
		RepOK = False
		Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
		Me.Close()
		
	End Sub
	
	Private Sub REPOPT_Activated()
		
		If ToLine.Text = vbNullString Then
			' Str puts a leading space before positive numbers, so this default is " 20" when LOP
			' is 20.
			ToLine.Text = Str(LOP)
		End If
		
		Preview = False

		COSTOPT1.Text = CDescr(1)
		COSTOPT2.Text = CDescr(2)
		COSTOPT3.Text = CDescr(3)
		CUSTOMOPT.Text = CustomTitle

        If ProjectName <> vbNullString Then
            Me.Text = My.Resources.repopt_Print_Reports_for_ & ProjectName
        Else
            Me.Text = My.Resources.repopt_Print_Reports
        End If

        If CurrentCalc Then
            Label4.Visible = False
        Else
            Label4.Visible = True
        End If
		
	End Sub
	
	Private Sub REPOPT_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		' Only X and Y are applied, so the zero width and height are ignored and the form keeps
		' its size.
		Call Me.SetBounds((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2, (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2, 0, 0, Windows.Forms.BoundsSpecified.X Or Windows.Forms.BoundsSpecified.Y)
		Call REPOPT_Activated()
		
	End Sub
	
	Private Sub REPOPT_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		
		' Closing from the title bar leaves DialogResult at Cancel, so RepOK is still cleared.
		If Me.DialogResult <> Windows.Forms.DialogResult.OK Then Call Cancel_Click(eventSender, eventArgs)
		
	End Sub
	
	Private Sub FromLine_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles FromLine.Click
		Call SetSelected()
	End Sub
	
	Private Sub OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OK.Click
		
		
		'Range of lines
		If HHVal(FromLine.Text) < 1 Then
            Msg = My.Resources.repopt_From_line_must_be_larger_than_0_
            MsgBox(Msg, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, My.Resources.StormApp_Data_Error)
			Me.Cursor = System.Windows.Forms.Cursors.Default
			FromLine.Focus()
			Exit Sub
		End If

        ' With LOP 20 and From 5, a To value of 3 or 25 is rejected and 5 to 20 is accepted.
        If HHVal(ToLine.Text) > LOP Or HHVal(ToLine.Text) < HHVal(FromLine.Text) Then
            Msg = My.Resources.repopt_Invalid_To_line_value_
            MsgBox(Msg, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, My.Resources.StormApp_Data_Error)
            Me.Cursor = System.Windows.Forms.Cursors.Default
            ToLine.Focus()
            Exit Sub
        End If

		
		'Check Report Option checkboxes
		If COVEROPT.CheckState + STRUCTOPT.CheckState + INVENTORYOPT.CheckState + SUMOPT.CheckState + DOTOPT.CheckState + INLETOPT.CheckState + FLDOTOPT.CheckState + CALCOPT.CheckState + PROCOPT.CheckState + COSTOPT1.CheckState + COSTOPT2.CheckState + COSTOPT3.CheckState + CUSTOMOPT.CheckState + TcOpt.CheckState = 0 Then
			RepOK = False
		Else
			RepOK = True
		End If
		
		Me.DialogResult = Windows.Forms.DialogResult.OK
		Me.Close()
		
	End Sub
	
	Private Sub PreviewBut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PreviewBut.Click
		
		Preview = True
		' Clearing the result first means a validation failure, which exits without setting OK, is
		' caught below.
		Me.DialogResult = Windows.Forms.DialogResult.None
		Call OK_Click(OK, New System.EventArgs())
		If Me.DialogResult <> Windows.Forms.DialogResult.OK Then Preview = False
		
	End Sub
	
	Private Sub ToLine_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ToLine.Click
		
		Call SetSelected()
		
	End Sub

    Private Sub ALLBUT_Click(sender As Object, e As EventArgs) Handles ALLBUT.Click
        FromLine.Text = "1"
        ' Unlike Str, ToString("0") adds no leading space.
        ToLine.Text = LOP.ToString("0")
    End Sub
End Class
