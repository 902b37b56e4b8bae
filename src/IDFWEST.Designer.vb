<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IDFWEST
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
    Public WithEvents FrameDepth As System.Windows.Forms.GroupBox
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label24 As System.Windows.Forms.Label
    Public WithEvents Label2yr As System.Windows.Forms.Label
    Public WithEvents Label100yr As System.Windows.Forms.Label
    Public WithEvents P2_6 As System.Windows.Forms.TextBox
    Public WithEvents P2_24 As System.Windows.Forms.TextBox
    Public WithEvents P100_6 As System.Windows.Forms.TextBox
    Public WithEvents P100_24 As System.Windows.Forms.TextBox
    Public WithEvents FrameRegion As System.Windows.Forms.GroupBox
    Public WithEvents Region1Opt As System.Windows.Forms.RadioButton
    Public WithEvents Region2Opt As System.Windows.Forms.RadioButton
    Public WithEvents Region3Opt As System.Windows.Forms.RadioButton
    Public WithEvents ElevLabel As System.Windows.Forms.Label
    Public WithEvents ElevText As System.Windows.Forms.TextBox
    Public WithEvents OKBUT As System.Windows.Forms.Button
    Public WithEvents CANCEL As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(IDFWEST))
        Me.FrameDepth = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label2yr = New System.Windows.Forms.Label
        Me.Label100yr = New System.Windows.Forms.Label
        Me.P2_6 = New System.Windows.Forms.TextBox
        Me.P2_24 = New System.Windows.Forms.TextBox
        Me.P100_6 = New System.Windows.Forms.TextBox
        Me.P100_24 = New System.Windows.Forms.TextBox
        Me.FrameRegion = New System.Windows.Forms.GroupBox
        Me.Region1Opt = New System.Windows.Forms.RadioButton
        Me.Region2Opt = New System.Windows.Forms.RadioButton
        Me.Region3Opt = New System.Windows.Forms.RadioButton
        Me.ElevLabel = New System.Windows.Forms.Label
        Me.ElevText = New System.Windows.Forms.TextBox
        Me.OKBUT = New System.Windows.Forms.Button
        Me.CANCEL = New System.Windows.Forms.Button
        Me.FrameDepth.SuspendLayout()
        Me.FrameRegion.SuspendLayout()
        Me.SuspendLayout()
        '
        'FrameDepth
        '
        Me.FrameDepth.Controls.Add(Me.Label6)
        Me.FrameDepth.Controls.Add(Me.Label24)
        Me.FrameDepth.Controls.Add(Me.Label2yr)
        Me.FrameDepth.Controls.Add(Me.Label100yr)
        Me.FrameDepth.Controls.Add(Me.P2_6)
        Me.FrameDepth.Controls.Add(Me.P2_24)
        Me.FrameDepth.Controls.Add(Me.P100_6)
        Me.FrameDepth.Controls.Add(Me.P100_24)
        resources.ApplyResources(Me.FrameDepth, "FrameDepth")
        Me.FrameDepth.ForeColor = System.Drawing.Color.Navy
        Me.FrameDepth.Name = "FrameDepth"
        Me.FrameDepth.TabStop = False
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Name = "Label6"
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Name = "Label24"
        '
        'Label2yr
        '
        resources.ApplyResources(Me.Label2yr, "Label2yr")
        Me.Label2yr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2yr.Name = "Label2yr"
        '
        'Label100yr
        '
        resources.ApplyResources(Me.Label100yr, "Label100yr")
        Me.Label100yr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label100yr.Name = "Label100yr"
        '
        'P2_6
        '
        Me.P2_6.AcceptsReturn = True
        Me.P2_6.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.P2_6, "P2_6")
        Me.P2_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.P2_6.Name = "P2_6"
        '
        'P2_24
        '
        Me.P2_24.AcceptsReturn = True
        Me.P2_24.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.P2_24, "P2_24")
        Me.P2_24.ForeColor = System.Drawing.SystemColors.WindowText
        Me.P2_24.Name = "P2_24"
        '
        'P100_6
        '
        Me.P100_6.AcceptsReturn = True
        Me.P100_6.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.P100_6, "P100_6")
        Me.P100_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.P100_6.Name = "P100_6"
        '
        'P100_24
        '
        Me.P100_24.AcceptsReturn = True
        Me.P100_24.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.P100_24, "P100_24")
        Me.P100_24.ForeColor = System.Drawing.SystemColors.WindowText
        Me.P100_24.Name = "P100_24"
        '
        'FrameRegion
        '
        Me.FrameRegion.Controls.Add(Me.Region1Opt)
        Me.FrameRegion.Controls.Add(Me.Region2Opt)
        Me.FrameRegion.Controls.Add(Me.Region3Opt)
        resources.ApplyResources(Me.FrameRegion, "FrameRegion")
        Me.FrameRegion.ForeColor = System.Drawing.Color.Navy
        Me.FrameRegion.Name = "FrameRegion"
        Me.FrameRegion.TabStop = False
        '
        'Region1Opt
        '
        Me.Region1Opt.Checked = True
        resources.ApplyResources(Me.Region1Opt, "Region1Opt")
        Me.Region1Opt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Region1Opt.Name = "Region1Opt"
        '
        'Region2Opt
        '
        resources.ApplyResources(Me.Region2Opt, "Region2Opt")
        Me.Region2Opt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Region2Opt.Name = "Region2Opt"
        '
        'Region3Opt
        '
        resources.ApplyResources(Me.Region3Opt, "Region3Opt")
        Me.Region3Opt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Region3Opt.Name = "Region3Opt"
        '
        'ElevLabel
        '
        resources.ApplyResources(Me.ElevLabel, "ElevLabel")
        Me.ElevLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ElevLabel.Name = "ElevLabel"
        '
        'ElevText
        '
        Me.ElevText.AcceptsReturn = True
        Me.ElevText.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.ElevText, "ElevText")
        Me.ElevText.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ElevText.Name = "ElevText"
        '
        'OKBUT
        '
        resources.ApplyResources(Me.OKBUT, "OKBUT")
        Me.OKBUT.Name = "OKBUT"
        Me.OKBUT.UseVisualStyleBackColor = True
        '
        'CANCEL
        '
        Me.CANCEL.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.CANCEL, "CANCEL")
        Me.CANCEL.Name = "CANCEL"
        Me.CANCEL.UseVisualStyleBackColor = True
        '
        'IDFWEST
        '
        Me.AcceptButton = Me.OKBUT
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.CANCEL
        Me.Controls.Add(Me.FrameDepth)
        Me.Controls.Add(Me.FrameRegion)
        Me.Controls.Add(Me.ElevLabel)
        Me.Controls.Add(Me.ElevText)
        Me.Controls.Add(Me.OKBUT)
        Me.Controls.Add(Me.CANCEL)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "IDFWEST"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.FrameDepth.ResumeLayout(False)
        Me.FrameDepth.PerformLayout()
        Me.FrameRegion.ResumeLayout(False)
        Me.FrameRegion.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
