<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class ProfExp
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
Label2 = New System.Collections.Generic.List(Of System.Windows.Forms.Label)
Label2.Add(_Label2_0)
Label2.Add(_Label2_1)
Label2.Add(_Label2_2)
Label2.Add(_Label2_3)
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
    Public WithEvents CANCEL As System.Windows.Forms.Button
    Public WithEvents OK As System.Windows.Forms.Button
    Public WithEvents BorderCheck As System.Windows.Forms.CheckBox
    Public WithEvents TextScaleL As System.Windows.Forms.TextBox
    Public WithEvents TextScaleS As System.Windows.Forms.TextBox
    Public WithEvents VSCALE As System.Windows.Forms.TextBox
    Public WithEvents HSCALE As System.Windows.Forms.ComboBox
    Public WithEvents _Label2_3 As System.Windows.Forms.Label
    Public WithEvents _Label2_2 As System.Windows.Forms.Label
    Public WithEvents _Label2_1 As System.Windows.Forms.Label
    Public WithEvents _Label2_0 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProfExp))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CANCEL = New System.Windows.Forms.Button()
        Me.OK = New System.Windows.Forms.Button()
        Me.BorderCheck = New System.Windows.Forms.CheckBox()
        Me.TextScaleL = New System.Windows.Forms.TextBox()
        Me.TextScaleS = New System.Windows.Forms.TextBox()
        Me.VSCALE = New System.Windows.Forms.TextBox()
        Me.HSCALE = New System.Windows.Forms.ComboBox()
        Me._Label2_3 = New System.Windows.Forms.Label()
        Me._Label2_2 = New System.Windows.Forms.Label()
        Me._Label2_1 = New System.Windows.Forms.Label()
        Me._Label2_0 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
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
        'OK
        '
        Me.OK.BackColor = System.Drawing.SystemColors.Control
        Me.OK.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.OK, "OK")
        Me.OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OK.Name = "OK"
        Me.OK.UseVisualStyleBackColor = False
        '
        'BorderCheck
        '
        resources.ApplyResources(Me.BorderCheck, "BorderCheck")
        Me.BorderCheck.BackColor = System.Drawing.SystemColors.Control
        Me.BorderCheck.Checked = True
        Me.BorderCheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.BorderCheck.Cursor = System.Windows.Forms.Cursors.Default
        Me.BorderCheck.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BorderCheck.Name = "BorderCheck"
        Me.BorderCheck.UseVisualStyleBackColor = False
        '
        'TextScaleL
        '
        Me.TextScaleL.AcceptsReturn = True
        Me.TextScaleL.BackColor = System.Drawing.SystemColors.Window
        Me.TextScaleL.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.TextScaleL, "TextScaleL")
        Me.TextScaleL.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextScaleL.Name = "TextScaleL"
        '
        'TextScaleS
        '
        Me.TextScaleS.AcceptsReturn = True
        Me.TextScaleS.BackColor = System.Drawing.SystemColors.Window
        Me.TextScaleS.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.TextScaleS, "TextScaleS")
        Me.TextScaleS.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextScaleS.Name = "TextScaleS"
        '
        'VSCALE
        '
        Me.VSCALE.AcceptsReturn = True
        Me.VSCALE.BackColor = System.Drawing.SystemColors.Window
        Me.VSCALE.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.VSCALE, "VSCALE")
        Me.VSCALE.ForeColor = System.Drawing.SystemColors.WindowText
        Me.VSCALE.Name = "VSCALE"
        '
        'HSCALE
        '
        Me.HSCALE.BackColor = System.Drawing.SystemColors.Window
        Me.HSCALE.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.HSCALE, "HSCALE")
        Me.HSCALE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.HSCALE.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HSCALE.Items.AddRange(New Object() {resources.GetString("HSCALE.Items"), resources.GetString("HSCALE.Items1"), resources.GetString("HSCALE.Items2"), resources.GetString("HSCALE.Items3"), resources.GetString("HSCALE.Items4"), resources.GetString("HSCALE.Items5")})
        Me.HSCALE.Name = "HSCALE"
        '
        '_Label2_3
        '
        resources.ApplyResources(Me._Label2_3, "_Label2_3")
        Me._Label2_3.BackColor = System.Drawing.SystemColors.Control
        Me._Label2_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label2_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label2_3.Name = "_Label2_3"
        '
        '_Label2_2
        '
        resources.ApplyResources(Me._Label2_2, "_Label2_2")
        Me._Label2_2.BackColor = System.Drawing.SystemColors.Control
        Me._Label2_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label2_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label2_2.Name = "_Label2_2"
        '
        '_Label2_1
        '
        resources.ApplyResources(Me._Label2_1, "_Label2_1")
        Me._Label2_1.BackColor = System.Drawing.SystemColors.Control
        Me._Label2_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label2_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label2_1.Name = "_Label2_1"
        '
        '_Label2_0
        '
        resources.ApplyResources(Me._Label2_0, "_Label2_0")
        Me._Label2_0.BackColor = System.Drawing.SystemColors.Control
        Me._Label2_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label2_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label2_0.Name = "_Label2_0"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Name = "Label1"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel1)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.BorderCheck, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TextScaleL, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me._Label2_0, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TextScaleS, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me._Label2_1, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.VSCALE, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me._Label2_2, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.HSCALE, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me._Label2_3, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 5)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'ProfExp
        '
        Me.AcceptButton = Me.OK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.CANCEL
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.CANCEL)
        Me.Controls.Add(Me.OK)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ProfExp"
        Me.ShowInTaskbar = False
        Me.GroupBox1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Label3 As Label
#End Region
End Class
