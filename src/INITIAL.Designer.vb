<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class INITIAL
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()>
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()>
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
	Public WithEvents CheckHoldOutfall As System.Windows.Forms.CheckBox
	Public WithEvents CheckResetInv As System.Windows.Forms.CheckBox
	Public WithEvents CheckResetPipes As System.Windows.Forms.CheckBox
	Public WithEvents DesignTip As System.Windows.Forms.Label
	Public WithEvents HELPBUT As System.Windows.Forms.Button
	Public WithEvents OK As System.Windows.Forms.Button
	Public WithEvents CANCEL As System.Windows.Forms.Button
	Public WithEvents CheckFollowGrade As System.Windows.Forms.CheckBox
	Public WithEvents EMS As System.Windows.Forms.RadioButton
	Public WithEvents FULL As System.Windows.Forms.RadioButton
	Public WithEvents CapOption As System.Windows.Forms.RadioButton
	Public WithEvents ANAL As System.Windows.Forms.RadioButton
	Public WithEvents Warning As System.Windows.Forms.Label
	Public WithEvents InteractCheck As System.Windows.Forms.CheckBox
	Public WithEvents RTN As System.Windows.Forms.ComboBox
	Public WithEvents Label9 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(INITIAL))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CheckHoldOutfall = New System.Windows.Forms.CheckBox()
        Me.CheckResetInv = New System.Windows.Forms.CheckBox()
        Me.CheckResetPipes = New System.Windows.Forms.CheckBox()
        Me.DesignTip = New System.Windows.Forms.Label()
        Me.HELPBUT = New System.Windows.Forms.Button()
        Me.OK = New System.Windows.Forms.Button()
        Me.CANCEL = New System.Windows.Forms.Button()
        Me.CheckFollowGrade = New System.Windows.Forms.CheckBox()
        Me.EMS = New System.Windows.Forms.RadioButton()
        Me.FULL = New System.Windows.Forms.RadioButton()
        Me.CapOption = New System.Windows.Forms.RadioButton()
        Me.ANAL = New System.Windows.Forms.RadioButton()
        Me.Warning = New System.Windows.Forms.Label()
        Me.InteractCheck = New System.Windows.Forms.CheckBox()
        Me.RTN = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.TDBGrid = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.TDBGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CheckHoldOutfall
        '
        resources.ApplyResources(Me.CheckHoldOutfall, "CheckHoldOutfall")
        Me.CheckHoldOutfall.BackColor = System.Drawing.SystemColors.Control
        Me.CheckHoldOutfall.Checked = True
        Me.CheckHoldOutfall.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckHoldOutfall.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckHoldOutfall.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckHoldOutfall.Name = "CheckHoldOutfall"
        Me.CheckHoldOutfall.UseVisualStyleBackColor = False
        '
        'CheckResetInv
        '
        resources.ApplyResources(Me.CheckResetInv, "CheckResetInv")
        Me.CheckResetInv.BackColor = System.Drawing.SystemColors.Control
        Me.CheckResetInv.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckResetInv.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckResetInv.Name = "CheckResetInv"
        Me.CheckResetInv.UseVisualStyleBackColor = False
        '
        'CheckResetPipes
        '
        resources.ApplyResources(Me.CheckResetPipes, "CheckResetPipes")
        Me.CheckResetPipes.BackColor = System.Drawing.SystemColors.Control
        Me.CheckResetPipes.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckResetPipes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckResetPipes.Name = "CheckResetPipes"
        Me.CheckResetPipes.UseVisualStyleBackColor = False
        '
        'DesignTip
        '
        Me.DesignTip.BackColor = System.Drawing.SystemColors.Info
        Me.DesignTip.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DesignTip.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.DesignTip, "DesignTip")
        Me.DesignTip.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DesignTip.Name = "DesignTip"
        '
        'HELPBUT
        '
        Me.HELPBUT.BackColor = System.Drawing.SystemColors.Control
        Me.HELPBUT.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.HELPBUT, "HELPBUT")
        Me.HELPBUT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HELPBUT.Name = "HELPBUT"
        Me.HELPBUT.UseVisualStyleBackColor = False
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
        'CheckFollowGrade
        '
        resources.ApplyResources(Me.CheckFollowGrade, "CheckFollowGrade")
        Me.CheckFollowGrade.BackColor = System.Drawing.SystemColors.Control
        Me.CheckFollowGrade.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckFollowGrade.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckFollowGrade.Name = "CheckFollowGrade"
        Me.CheckFollowGrade.UseVisualStyleBackColor = False
        '
        'EMS
        '
        resources.ApplyResources(Me.EMS, "EMS")
        Me.EMS.BackColor = System.Drawing.SystemColors.Control
        Me.EMS.Cursor = System.Windows.Forms.Cursors.Default
        Me.EMS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.EMS.Name = "EMS"
        Me.EMS.TabStop = True
        Me.EMS.UseVisualStyleBackColor = False
        '
        'FULL
        '
        resources.ApplyResources(Me.FULL, "FULL")
        Me.FULL.BackColor = System.Drawing.SystemColors.Control
        Me.FULL.Cursor = System.Windows.Forms.Cursors.Default
        Me.FULL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FULL.Name = "FULL"
        Me.FULL.TabStop = True
        Me.FULL.UseVisualStyleBackColor = False
        '
        'CapOption
        '
        resources.ApplyResources(Me.CapOption, "CapOption")
        Me.CapOption.BackColor = System.Drawing.SystemColors.Control
        Me.CapOption.Cursor = System.Windows.Forms.Cursors.Default
        Me.CapOption.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CapOption.Name = "CapOption"
        Me.CapOption.TabStop = True
        Me.CapOption.UseVisualStyleBackColor = False
        '
        'ANAL
        '
        resources.ApplyResources(Me.ANAL, "ANAL")
        Me.ANAL.BackColor = System.Drawing.SystemColors.Control
        Me.ANAL.Cursor = System.Windows.Forms.Cursors.Default
        Me.ANAL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ANAL.Name = "ANAL"
        Me.ANAL.TabStop = True
        Me.ANAL.UseVisualStyleBackColor = False
        '
        'Warning
        '
        Me.Warning.BackColor = System.Drawing.Color.White
        Me.Warning.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Warning.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Warning, "Warning")
        Me.Warning.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Warning.Name = "Warning"
        '
        'InteractCheck
        '
        resources.ApplyResources(Me.InteractCheck, "InteractCheck")
        Me.InteractCheck.BackColor = System.Drawing.SystemColors.Control
        Me.InteractCheck.Checked = True
        Me.InteractCheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.InteractCheck.Cursor = System.Windows.Forms.Cursors.Default
        Me.InteractCheck.ForeColor = System.Drawing.SystemColors.ControlText
        Me.InteractCheck.Name = "InteractCheck"
        Me.InteractCheck.UseVisualStyleBackColor = False
        '
        'RTN
        '
        Me.RTN.BackColor = System.Drawing.SystemColors.Window
        Me.RTN.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.RTN, "RTN")
        Me.RTN.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RTN.ForeColor = System.Drawing.SystemColors.WindowText
        Me.RTN.Name = "RTN"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label9.Name = "Label9"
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
        Me.TableLayoutPanel1.Controls.Add(Me.RTN, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label9, 0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.InteractCheck)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.CheckFollowGrade)
        Me.GroupBox4.Controls.Add(Me.ANAL)
        Me.GroupBox4.Controls.Add(Me.EMS)
        Me.GroupBox4.Controls.Add(Me.Warning)
        Me.GroupBox4.Controls.Add(Me.FULL)
        Me.GroupBox4.Controls.Add(Me.CapOption)
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.CheckHoldOutfall)
        Me.GroupBox5.Controls.Add(Me.CheckResetPipes)
        Me.GroupBox5.Controls.Add(Me.CheckResetInv)
        Me.GroupBox5.Controls.Add(Me.DesignTip)
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabStop = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.TDBGrid)
        resources.ApplyResources(Me.GroupBox6, "GroupBox6")
        Me.GroupBox6.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.TabStop = False
        '
        'TDBGrid
        '
        resources.ApplyResources(Me.TDBGrid, "TDBGrid")
        Me.TDBGrid.BackColor = System.Drawing.SystemColors.Window
        Me.TDBGrid.ForeColor = System.Drawing.Color.Black
        Me.TDBGrid.Images.Add(CType(resources.GetObject("TDBGrid.Images"), System.Drawing.Image))
        Me.TDBGrid.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.Simple
        Me.TDBGrid.Name = "TDBGrid"
        Me.TDBGrid.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.TDBGrid.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.TDBGrid.PreviewInfo.ZoomFactor = 75.0R
        Me.TDBGrid.PrintInfo.PageSettings = CType(resources.GetObject("TDBGrid.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.TDBGrid.RowDivider.Color = CType(resources.GetObject("TDBGrid.RowDivider.Color"), System.Drawing.Color)
        Me.TDBGrid.RowDivider.Style = CType(resources.GetObject("TDBGrid.RowDivider.Style"), C1.Win.C1TrueDBGrid.LineStyleEnum)
        Me.TDBGrid.PropBag = resources.GetString("TDBGrid.PropBag")
        '
        'INITIAL
        '
        Me.AcceptButton = Me.OK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.CANCEL
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.HELPBUT)
        Me.Controls.Add(Me.OK)
        Me.Controls.Add(Me.CANCEL)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "INITIAL"
        Me.ShowInTaskbar = False
        Me.GroupBox1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        CType(Me.TDBGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

	End Sub
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
	Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
	Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
	Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
	Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
	Public WithEvents TDBGrid As C1.Win.C1TrueDBGrid.C1TrueDBGrid
#End Region
End Class
