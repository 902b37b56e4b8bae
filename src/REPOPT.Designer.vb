<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class REPOPT
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents PreviewBut As System.Windows.Forms.Button
	Public WithEvents OK As System.Windows.Forms.Button
	Public WithEvents CANCEL As System.Windows.Forms.Button
	Public WithEvents REVERSE As System.Windows.Forms.CheckBox
    Public WithEvents ToLine As System.Windows.Forms.TextBox
	Public WithEvents FromLine As System.Windows.Forms.TextBox
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents TcOpt As System.Windows.Forms.CheckBox
    Public WithEvents STRUCTOPT As System.Windows.Forms.CheckBox
    Public WithEvents COSTOPT3 As System.Windows.Forms.CheckBox
    Public WithEvents COSTOPT2 As System.Windows.Forms.CheckBox
    Public WithEvents COSTOPT1 As System.Windows.Forms.CheckBox
    Public WithEvents PROCOPT As System.Windows.Forms.CheckBox
    Public WithEvents CALCOPT As System.Windows.Forms.CheckBox
    Public WithEvents CUSTOMOPT As System.Windows.Forms.CheckBox
    Public WithEvents FLDOTOPT As System.Windows.Forms.CheckBox
    Public WithEvents INLETOPT As System.Windows.Forms.CheckBox
    Public WithEvents DOTOPT As System.Windows.Forms.CheckBox
    Public WithEvents SUMOPT As System.Windows.Forms.CheckBox
    Public WithEvents INVENTORYOPT As System.Windows.Forms.CheckBox
    Public WithEvents COVEROPT As System.Windows.Forms.CheckBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(REPOPT))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PreviewBut = New System.Windows.Forms.Button()
        Me.OK = New System.Windows.Forms.Button()
        Me.CANCEL = New System.Windows.Forms.Button()
        Me.REVERSE = New System.Windows.Forms.CheckBox()
        Me.ToLine = New System.Windows.Forms.TextBox()
        Me.FromLine = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TcOpt = New System.Windows.Forms.CheckBox()
        Me.STRUCTOPT = New System.Windows.Forms.CheckBox()
        Me.COSTOPT3 = New System.Windows.Forms.CheckBox()
        Me.COSTOPT2 = New System.Windows.Forms.CheckBox()
        Me.COSTOPT1 = New System.Windows.Forms.CheckBox()
        Me.PROCOPT = New System.Windows.Forms.CheckBox()
        Me.CALCOPT = New System.Windows.Forms.CheckBox()
        Me.CUSTOMOPT = New System.Windows.Forms.CheckBox()
        Me.FLDOTOPT = New System.Windows.Forms.CheckBox()
        Me.INLETOPT = New System.Windows.Forms.CheckBox()
        Me.DOTOPT = New System.Windows.Forms.CheckBox()
        Me.SUMOPT = New System.Windows.Forms.CheckBox()
        Me.INVENTORYOPT = New System.Windows.Forms.CheckBox()
        Me.COVEROPT = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ALLBUT = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PreviewBut
        '
        Me.PreviewBut.BackColor = System.Drawing.SystemColors.Control
        Me.PreviewBut.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.PreviewBut, "PreviewBut")
        Me.PreviewBut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PreviewBut.Name = "PreviewBut"
        Me.PreviewBut.UseVisualStyleBackColor = False
        '
        'OK
        '
        Me.OK.BackColor = System.Drawing.SystemColors.Control
        Me.OK.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.OK, "OK")
        Me.OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OK.Name = "OK"
        Me.OK.UseVisualStyleBackColor = False
        '
        'CANCEL
        '
        Me.CANCEL.BackColor = System.Drawing.SystemColors.Control
        Me.CANCEL.Cursor = System.Windows.Forms.Cursors.Default
        Me.CANCEL.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.CANCEL, "CANCEL")
        Me.CANCEL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CANCEL.Name = "CANCEL"
        Me.CANCEL.UseVisualStyleBackColor = False
        '
        'REVERSE
        '
        resources.ApplyResources(Me.REVERSE, "REVERSE")
        Me.REVERSE.BackColor = System.Drawing.SystemColors.Control
        Me.REVERSE.Cursor = System.Windows.Forms.Cursors.Default
        Me.REVERSE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.REVERSE.Name = "REVERSE"
        Me.REVERSE.TabStop = False
        Me.REVERSE.UseVisualStyleBackColor = False
        '
        'ToLine
        '
        Me.ToLine.AcceptsReturn = True
        resources.ApplyResources(Me.ToLine, "ToLine")
        Me.ToLine.BackColor = System.Drawing.Color.White
        Me.ToLine.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ToLine.ForeColor = System.Drawing.Color.Black
        Me.ToLine.Name = "ToLine"
        '
        'FromLine
        '
        Me.FromLine.AcceptsReturn = True
        resources.ApplyResources(Me.FromLine, "FromLine")
        Me.FromLine.BackColor = System.Drawing.Color.White
        Me.FromLine.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.FromLine.ForeColor = System.Drawing.Color.Black
        Me.FromLine.Name = "FromLine"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label3.Name = "Label3"
        '
        'TcOpt
        '
        resources.ApplyResources(Me.TcOpt, "TcOpt")
        Me.TcOpt.BackColor = System.Drawing.SystemColors.Control
        Me.TcOpt.Cursor = System.Windows.Forms.Cursors.Default
        Me.TcOpt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TcOpt.Name = "TcOpt"
        Me.TcOpt.TabStop = False
        Me.TcOpt.UseVisualStyleBackColor = False
        '
        'STRUCTOPT
        '
        resources.ApplyResources(Me.STRUCTOPT, "STRUCTOPT")
        Me.STRUCTOPT.BackColor = System.Drawing.SystemColors.Control
        Me.STRUCTOPT.Cursor = System.Windows.Forms.Cursors.Default
        Me.STRUCTOPT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.STRUCTOPT.Name = "STRUCTOPT"
        Me.STRUCTOPT.TabStop = False
        Me.STRUCTOPT.UseVisualStyleBackColor = False
        '
        'COSTOPT3
        '
        resources.ApplyResources(Me.COSTOPT3, "COSTOPT3")
        Me.COSTOPT3.BackColor = System.Drawing.SystemColors.Control
        Me.COSTOPT3.Cursor = System.Windows.Forms.Cursors.Default
        Me.COSTOPT3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.COSTOPT3.Name = "COSTOPT3"
        Me.COSTOPT3.TabStop = False
        Me.COSTOPT3.UseVisualStyleBackColor = False
        '
        'COSTOPT2
        '
        resources.ApplyResources(Me.COSTOPT2, "COSTOPT2")
        Me.COSTOPT2.BackColor = System.Drawing.SystemColors.Control
        Me.COSTOPT2.Cursor = System.Windows.Forms.Cursors.Default
        Me.COSTOPT2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.COSTOPT2.Name = "COSTOPT2"
        Me.COSTOPT2.TabStop = False
        Me.COSTOPT2.UseVisualStyleBackColor = False
        '
        'COSTOPT1
        '
        resources.ApplyResources(Me.COSTOPT1, "COSTOPT1")
        Me.COSTOPT1.BackColor = System.Drawing.SystemColors.Control
        Me.COSTOPT1.Cursor = System.Windows.Forms.Cursors.Default
        Me.COSTOPT1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.COSTOPT1.Name = "COSTOPT1"
        Me.COSTOPT1.TabStop = False
        Me.COSTOPT1.UseVisualStyleBackColor = False
        '
        'PROCOPT
        '
        resources.ApplyResources(Me.PROCOPT, "PROCOPT")
        Me.PROCOPT.BackColor = System.Drawing.SystemColors.Control
        Me.PROCOPT.Cursor = System.Windows.Forms.Cursors.Default
        Me.PROCOPT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PROCOPT.Name = "PROCOPT"
        Me.PROCOPT.TabStop = False
        Me.PROCOPT.UseVisualStyleBackColor = False
        '
        'CALCOPT
        '
        resources.ApplyResources(Me.CALCOPT, "CALCOPT")
        Me.CALCOPT.BackColor = System.Drawing.SystemColors.Control
        Me.CALCOPT.Cursor = System.Windows.Forms.Cursors.Default
        Me.CALCOPT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CALCOPT.Name = "CALCOPT"
        Me.CALCOPT.TabStop = False
        Me.CALCOPT.UseVisualStyleBackColor = False
        '
        'CUSTOMOPT
        '
        resources.ApplyResources(Me.CUSTOMOPT, "CUSTOMOPT")
        Me.CUSTOMOPT.BackColor = System.Drawing.SystemColors.Control
        Me.CUSTOMOPT.Cursor = System.Windows.Forms.Cursors.Default
        Me.CUSTOMOPT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CUSTOMOPT.Name = "CUSTOMOPT"
        Me.CUSTOMOPT.TabStop = False
        Me.CUSTOMOPT.UseVisualStyleBackColor = False
        '
        'FLDOTOPT
        '
        resources.ApplyResources(Me.FLDOTOPT, "FLDOTOPT")
        Me.FLDOTOPT.BackColor = System.Drawing.SystemColors.Control
        Me.FLDOTOPT.Cursor = System.Windows.Forms.Cursors.Default
        Me.FLDOTOPT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FLDOTOPT.Name = "FLDOTOPT"
        Me.FLDOTOPT.TabStop = False
        Me.FLDOTOPT.UseVisualStyleBackColor = False
        '
        'INLETOPT
        '
        resources.ApplyResources(Me.INLETOPT, "INLETOPT")
        Me.INLETOPT.BackColor = System.Drawing.SystemColors.Control
        Me.INLETOPT.Cursor = System.Windows.Forms.Cursors.Default
        Me.INLETOPT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.INLETOPT.Name = "INLETOPT"
        Me.INLETOPT.TabStop = False
        Me.INLETOPT.UseVisualStyleBackColor = False
        '
        'DOTOPT
        '
        resources.ApplyResources(Me.DOTOPT, "DOTOPT")
        Me.DOTOPT.BackColor = System.Drawing.SystemColors.Control
        Me.DOTOPT.Cursor = System.Windows.Forms.Cursors.Default
        Me.DOTOPT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DOTOPT.Name = "DOTOPT"
        Me.DOTOPT.TabStop = False
        Me.DOTOPT.UseVisualStyleBackColor = False
        '
        'SUMOPT
        '
        resources.ApplyResources(Me.SUMOPT, "SUMOPT")
        Me.SUMOPT.BackColor = System.Drawing.SystemColors.Control
        Me.SUMOPT.Cursor = System.Windows.Forms.Cursors.Default
        Me.SUMOPT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SUMOPT.Name = "SUMOPT"
        Me.SUMOPT.TabStop = False
        Me.SUMOPT.UseVisualStyleBackColor = False
        '
        'INVENTORYOPT
        '
        resources.ApplyResources(Me.INVENTORYOPT, "INVENTORYOPT")
        Me.INVENTORYOPT.BackColor = System.Drawing.SystemColors.Control
        Me.INVENTORYOPT.Cursor = System.Windows.Forms.Cursors.Default
        Me.INVENTORYOPT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.INVENTORYOPT.Name = "INVENTORYOPT"
        Me.INVENTORYOPT.TabStop = False
        Me.INVENTORYOPT.UseVisualStyleBackColor = False
        '
        'COVEROPT
        '
        resources.ApplyResources(Me.COVEROPT, "COVEROPT")
        Me.COVEROPT.BackColor = System.Drawing.SystemColors.Control
        Me.COVEROPT.Cursor = System.Windows.Forms.Cursors.Default
        Me.COVEROPT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.COVEROPT.Name = "COVEROPT"
        Me.COVEROPT.TabStop = False
        Me.COVEROPT.UseVisualStyleBackColor = False
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Name = "Label1"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Name = "Label4"
        '
        'ALLBUT
        '
        resources.ApplyResources(Me.ALLBUT, "ALLBUT")
        Me.ALLBUT.Name = "ALLBUT"
        Me.ALLBUT.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TcOpt)
        Me.GroupBox1.Controls.Add(Me.COVEROPT)
        Me.GroupBox1.Controls.Add(Me.STRUCTOPT)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.COSTOPT3)
        Me.GroupBox1.Controls.Add(Me.INVENTORYOPT)
        Me.GroupBox1.Controls.Add(Me.COSTOPT2)
        Me.GroupBox1.Controls.Add(Me.SUMOPT)
        Me.GroupBox1.Controls.Add(Me.COSTOPT1)
        Me.GroupBox1.Controls.Add(Me.DOTOPT)
        Me.GroupBox1.Controls.Add(Me.PROCOPT)
        Me.GroupBox1.Controls.Add(Me.INLETOPT)
        Me.GroupBox1.Controls.Add(Me.CALCOPT)
        Me.GroupBox1.Controls.Add(Me.FLDOTOPT)
        Me.GroupBox1.Controls.Add(Me.CUSTOMOPT)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TableLayoutPanel1)
        Me.GroupBox2.Controls.Add(Me.REVERSE)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.ALLBUT, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.FromLine, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ToLine, 3, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'REPOPT
        '
        Me.AcceptButton = Me.OK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.CANCEL
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PreviewBut)
        Me.Controls.Add(Me.OK)
        Me.Controls.Add(Me.CANCEL)
        Me.Controls.Add(Me.Label4)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "REPOPT"
        Me.ShowInTaskbar = False
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ALLBUT As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
#End Region

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
End Class
