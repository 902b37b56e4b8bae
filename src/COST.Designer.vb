<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class COST
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		FeetLabel = New List(Of Label)
		FeetLabel.Add(_FeetLabel_0)
		FeetLabel.Add(_FeetLabel_1)
        Initialized = True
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
	Public WithEvents CANCELBUT As System.Windows.Forms.Button
	Public WithEvents HELPBUT As System.Windows.Forms.Button
	Public WithEvents APPLYBUT As System.Windows.Forms.Button
	Public WithEvents CLEARBUT As System.Windows.Forms.Button
	Public WithEvents SSOption3 As System.Windows.Forms.RadioButton
	Public WithEvents SSOption2 As System.Windows.Forms.RadioButton
	Public WithEvents SSOption1 As System.Windows.Forms.RadioButton
	Public WithEvents DESCR As System.Windows.Forms.TextBox
	Public WithEvents INITDEPTH As System.Windows.Forms.TextBox
	Public WithEvents INCRDEPTH As System.Windows.Forms.TextBox
	Public WithEvents _FeetLabel_0 As System.Windows.Forms.Label
    Public WithEvents _FeetLabel_1 As System.Windows.Forms.Label
    Public WithEvents Image1 As System.Windows.Forms.PictureBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(COST))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.APPLYBUT = New System.Windows.Forms.Button()
		Me.CLEARBUT = New System.Windows.Forms.Button()
		Me.CANCELBUT = New System.Windows.Forms.Button()
		Me.HELPBUT = New System.Windows.Forms.Button()
		Me.SSOption3 = New System.Windows.Forms.RadioButton()
		Me.SSOption2 = New System.Windows.Forms.RadioButton()
		Me.SSOption1 = New System.Windows.Forms.RadioButton()
		Me.DESCR = New System.Windows.Forms.TextBox()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.INITDEPTH = New System.Windows.Forms.TextBox()
		Me.INCRDEPTH = New System.Windows.Forms.TextBox()
		Me._FeetLabel_0 = New System.Windows.Forms.Label()
		Me._FeetLabel_1 = New System.Windows.Forms.Label()
		Me.Image1 = New System.Windows.Forms.PictureBox()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.GroupBox1 = New System.Windows.Forms.GroupBox()
		Me.TDBGrid1 = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
		Me.GroupBox2 = New System.Windows.Forms.GroupBox()
		Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
		CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.GroupBox1.SuspendLayout()
		CType(Me.TDBGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.GroupBox2.SuspendLayout()
		Me.FlowLayoutPanel1.SuspendLayout()
		Me.SuspendLayout()
		'
		'APPLYBUT
		'
		Me.APPLYBUT.BackColor = System.Drawing.SystemColors.Control
		Me.APPLYBUT.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.APPLYBUT, "APPLYBUT")
		Me.APPLYBUT.ForeColor = System.Drawing.SystemColors.ControlText
		Me.APPLYBUT.Name = "APPLYBUT"
		Me.APPLYBUT.TabStop = False
		Me.ToolTip1.SetToolTip(Me.APPLYBUT, resources.GetString("APPLYBUT.ToolTip"))
		Me.APPLYBUT.UseVisualStyleBackColor = False
		'
		'CLEARBUT
		'
		Me.CLEARBUT.BackColor = System.Drawing.SystemColors.Control
		Me.CLEARBUT.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.CLEARBUT, "CLEARBUT")
		Me.CLEARBUT.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CLEARBUT.Name = "CLEARBUT"
		Me.CLEARBUT.TabStop = False
		Me.ToolTip1.SetToolTip(Me.CLEARBUT, resources.GetString("CLEARBUT.ToolTip"))
		Me.CLEARBUT.UseVisualStyleBackColor = False
		'
		'CANCELBUT
		'
		Me.CANCELBUT.BackColor = System.Drawing.SystemColors.Control
		Me.CANCELBUT.Cursor = System.Windows.Forms.Cursors.Default
		Me.CANCELBUT.DialogResult = System.Windows.Forms.DialogResult.Cancel
		resources.ApplyResources(Me.CANCELBUT, "CANCELBUT")
		Me.CANCELBUT.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CANCELBUT.Name = "CANCELBUT"
		Me.CANCELBUT.TabStop = False
		Me.CANCELBUT.UseVisualStyleBackColor = False
		'
		'HELPBUT
		'
		Me.HELPBUT.BackColor = System.Drawing.SystemColors.Control
		Me.HELPBUT.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.HELPBUT, "HELPBUT")
		Me.HELPBUT.ForeColor = System.Drawing.SystemColors.ControlText
		Me.HELPBUT.Name = "HELPBUT"
		Me.HELPBUT.TabStop = False
		Me.HELPBUT.UseVisualStyleBackColor = False
		'
		'SSOption3
		'
		resources.ApplyResources(Me.SSOption3, "SSOption3")
		Me.SSOption3.BackColor = System.Drawing.SystemColors.Control
		Me.SSOption3.Cursor = System.Windows.Forms.Cursors.Default
		Me.SSOption3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.SSOption3.Name = "SSOption3"
		Me.SSOption3.UseVisualStyleBackColor = False
		'
		'SSOption2
		'
		resources.ApplyResources(Me.SSOption2, "SSOption2")
		Me.SSOption2.BackColor = System.Drawing.SystemColors.Control
		Me.SSOption2.Cursor = System.Windows.Forms.Cursors.Default
		Me.SSOption2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.SSOption2.Name = "SSOption2"
		Me.SSOption2.UseVisualStyleBackColor = False
		'
		'SSOption1
		'
		resources.ApplyResources(Me.SSOption1, "SSOption1")
		Me.SSOption1.BackColor = System.Drawing.SystemColors.Control
		Me.SSOption1.Checked = True
		Me.SSOption1.Cursor = System.Windows.Forms.Cursors.Default
		Me.SSOption1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.SSOption1.Name = "SSOption1"
		Me.SSOption1.TabStop = True
		Me.SSOption1.UseVisualStyleBackColor = False
		'
		'DESCR
		'
		Me.DESCR.AcceptsReturn = True
		Me.DESCR.BackColor = System.Drawing.SystemColors.Window
		Me.DESCR.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.DESCR, "DESCR")
		Me.DESCR.ForeColor = System.Drawing.SystemColors.WindowText
		Me.DESCR.Name = "DESCR"
		'
		'Label4
		'
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.Label4, "Label4")
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Name = "Label4"
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.Color.Transparent
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.Label3, "Label3")
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Name = "Label3"
		'
		'INITDEPTH
		'
		Me.INITDEPTH.AcceptsReturn = True
		Me.INITDEPTH.BackColor = System.Drawing.SystemColors.Window
		Me.INITDEPTH.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.INITDEPTH, "INITDEPTH")
		Me.INITDEPTH.ForeColor = System.Drawing.SystemColors.WindowText
		Me.INITDEPTH.Name = "INITDEPTH"
		'
		'INCRDEPTH
		'
		Me.INCRDEPTH.AcceptsReturn = True
		Me.INCRDEPTH.BackColor = System.Drawing.SystemColors.Window
		Me.INCRDEPTH.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.INCRDEPTH, "INCRDEPTH")
		Me.INCRDEPTH.ForeColor = System.Drawing.SystemColors.WindowText
		Me.INCRDEPTH.Name = "INCRDEPTH"
		'
		'_FeetLabel_0
		'
		resources.ApplyResources(Me._FeetLabel_0, "_FeetLabel_0")
		Me._FeetLabel_0.BackColor = System.Drawing.Color.Transparent
		Me._FeetLabel_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._FeetLabel_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._FeetLabel_0.Name = "_FeetLabel_0"
		'
		'_FeetLabel_1
		'
		resources.ApplyResources(Me._FeetLabel_1, "_FeetLabel_1")
		Me._FeetLabel_1.BackColor = System.Drawing.Color.Transparent
		Me._FeetLabel_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._FeetLabel_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._FeetLabel_1.Name = "_FeetLabel_1"
		'
		'Image1
		'
		Me.Image1.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.Image1, "Image1")
		Me.Image1.Name = "Image1"
		Me.Image1.TabStop = False
		'
		'Label1
		'
		resources.ApplyResources(Me.Label1, "Label1")
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Name = "Label1"
		'
		'Label2
		'
		resources.ApplyResources(Me.Label2, "Label2")
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Name = "Label2"
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.TDBGrid1)
		Me.GroupBox1.Controls.Add(Me.APPLYBUT)
		Me.GroupBox1.Controls.Add(Me.GroupBox2)
		Me.GroupBox1.Controls.Add(Me.CLEARBUT)
		Me.GroupBox1.Controls.Add(Me.SSOption1)
		Me.GroupBox1.Controls.Add(Me.SSOption3)
		Me.GroupBox1.Controls.Add(Me.Label4)
		Me.GroupBox1.Controls.Add(Me.Label3)
		Me.GroupBox1.Controls.Add(Me.SSOption2)
		Me.GroupBox1.Controls.Add(Me.DESCR)
		resources.ApplyResources(Me.GroupBox1, "GroupBox1")
		Me.GroupBox1.ForeColor = System.Drawing.Color.Navy
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.TabStop = False
		'
		'TDBGrid1
		'
		resources.ApplyResources(Me.TDBGrid1, "TDBGrid1")
		Me.TDBGrid1.BackColor = System.Drawing.Color.White
		Me.TDBGrid1.ForeColor = System.Drawing.Color.Black
		Me.TDBGrid1.Images.Add(CType(resources.GetObject("TDBGrid1.Images"), System.Drawing.Image))
		Me.TDBGrid1.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.Simple
		Me.TDBGrid1.Name = "TDBGrid1"
		Me.TDBGrid1.PreviewInfo.Location = New System.Drawing.Point(0, 0)
		Me.TDBGrid1.PreviewInfo.Size = New System.Drawing.Size(0, 0)
		Me.TDBGrid1.PreviewInfo.ZoomFactor = 75.0R
		Me.TDBGrid1.PrintInfo.PageSettings = CType(resources.GetObject("TDBGrid1.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
		Me.TDBGrid1.RowDivider.Color = CType(resources.GetObject("TDBGrid1.RowDivider.Color"), System.Drawing.Color)
		Me.TDBGrid1.RowDivider.Style = CType(resources.GetObject("TDBGrid1.RowDivider.Style"), C1.Win.C1TrueDBGrid.LineStyleEnum)
		Me.TDBGrid1.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
		Me.TDBGrid1.PropBag = resources.GetString("TDBGrid1.PropBag")
		'
		'GroupBox2
		'
		Me.GroupBox2.Controls.Add(Me.FlowLayoutPanel1)
		Me.GroupBox2.Controls.Add(Me.Image1)
		resources.ApplyResources(Me.GroupBox2, "GroupBox2")
		Me.GroupBox2.ForeColor = System.Drawing.Color.Navy
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.TabStop = False
		'
		'FlowLayoutPanel1
		'
		Me.FlowLayoutPanel1.Controls.Add(Me.Label1)
		Me.FlowLayoutPanel1.Controls.Add(Me.INITDEPTH)
		Me.FlowLayoutPanel1.Controls.Add(Me._FeetLabel_1)
		Me.FlowLayoutPanel1.Controls.Add(Me.Label2)
		Me.FlowLayoutPanel1.Controls.Add(Me.INCRDEPTH)
		Me.FlowLayoutPanel1.Controls.Add(Me._FeetLabel_0)
		resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
		Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
		'
		'COST
		'
		resources.ApplyResources(Me, "$this")
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.CANCELBUT
		Me.Controls.Add(Me.GroupBox1)
		Me.Controls.Add(Me.CANCELBUT)
		Me.Controls.Add(Me.HELPBUT)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "COST"
		Me.ShowInTaskbar = False
		CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox1.PerformLayout()
		CType(Me.TDBGrid1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.GroupBox2.ResumeLayout(False)
		Me.FlowLayoutPanel1.ResumeLayout(False)
		Me.FlowLayoutPanel1.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Public WithEvents TDBGrid1 As C1.Win.C1TrueDBGrid.C1TrueDBGrid
#End Region
End Class
