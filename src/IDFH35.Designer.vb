<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IDFH35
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
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label15 As System.Windows.Forms.Label
    Public WithEvents Label60 As System.Windows.Forms.Label
    Public WithEvents Label2yr As System.Windows.Forms.Label
    Public WithEvents Label100yr As System.Windows.Forms.Label
    Public WithEvents P2_5 As System.Windows.Forms.TextBox
    Public WithEvents P2_15 As System.Windows.Forms.TextBox
    Public WithEvents P2_60 As System.Windows.Forms.TextBox
    Public WithEvents P100_5 As System.Windows.Forms.TextBox
    Public WithEvents P100_15 As System.Windows.Forms.TextBox
    Public WithEvents P100_60 As System.Windows.Forms.TextBox
    Public WithEvents OKBUT As System.Windows.Forms.Button
    Public WithEvents CANCEL As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(IDFH35))
        Me.FrameDepth = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label60 = New System.Windows.Forms.Label
        Me.Label2yr = New System.Windows.Forms.Label
        Me.Label100yr = New System.Windows.Forms.Label
        Me.P2_5 = New System.Windows.Forms.TextBox
        Me.P2_15 = New System.Windows.Forms.TextBox
        Me.P2_60 = New System.Windows.Forms.TextBox
        Me.P100_5 = New System.Windows.Forms.TextBox
        Me.P100_15 = New System.Windows.Forms.TextBox
        Me.P100_60 = New System.Windows.Forms.TextBox
        Me.OKBUT = New System.Windows.Forms.Button
        Me.CANCEL = New System.Windows.Forms.Button
        Me.FrameDepth.SuspendLayout()
        Me.SuspendLayout()
        '
        'FrameDepth
        '
        Me.FrameDepth.Controls.Add(Me.Label5)
        Me.FrameDepth.Controls.Add(Me.Label15)
        Me.FrameDepth.Controls.Add(Me.Label60)
        Me.FrameDepth.Controls.Add(Me.Label2yr)
        Me.FrameDepth.Controls.Add(Me.Label100yr)
        Me.FrameDepth.Controls.Add(Me.P2_5)
        Me.FrameDepth.Controls.Add(Me.P2_15)
        Me.FrameDepth.Controls.Add(Me.P2_60)
        Me.FrameDepth.Controls.Add(Me.P100_5)
        Me.FrameDepth.Controls.Add(Me.P100_15)
        Me.FrameDepth.Controls.Add(Me.P100_60)
        resources.ApplyResources(Me.FrameDepth, "FrameDepth")
        Me.FrameDepth.ForeColor = System.Drawing.Color.Navy
        Me.FrameDepth.Name = "FrameDepth"
        Me.FrameDepth.TabStop = False
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Name = "Label5"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Name = "Label15"
        '
        'Label60
        '
        resources.ApplyResources(Me.Label60, "Label60")
        Me.Label60.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label60.Name = "Label60"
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
        'P2_5
        '
        Me.P2_5.AcceptsReturn = True
        Me.P2_5.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.P2_5, "P2_5")
        Me.P2_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.P2_5.Name = "P2_5"
        '
        'P2_15
        '
        Me.P2_15.AcceptsReturn = True
        Me.P2_15.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.P2_15, "P2_15")
        Me.P2_15.ForeColor = System.Drawing.SystemColors.WindowText
        Me.P2_15.Name = "P2_15"
        '
        'P2_60
        '
        Me.P2_60.AcceptsReturn = True
        Me.P2_60.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.P2_60, "P2_60")
        Me.P2_60.ForeColor = System.Drawing.SystemColors.WindowText
        Me.P2_60.Name = "P2_60"
        '
        'P100_5
        '
        Me.P100_5.AcceptsReturn = True
        Me.P100_5.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.P100_5, "P100_5")
        Me.P100_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.P100_5.Name = "P100_5"
        '
        'P100_15
        '
        Me.P100_15.AcceptsReturn = True
        Me.P100_15.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.P100_15, "P100_15")
        Me.P100_15.ForeColor = System.Drawing.SystemColors.WindowText
        Me.P100_15.Name = "P100_15"
        '
        'P100_60
        '
        Me.P100_60.AcceptsReturn = True
        Me.P100_60.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.P100_60, "P100_60")
        Me.P100_60.ForeColor = System.Drawing.SystemColors.WindowText
        Me.P100_60.Name = "P100_60"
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
        'IDFH35
        '
        Me.AcceptButton = Me.OKBUT
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.CANCEL
        Me.Controls.Add(Me.FrameDepth)
        Me.Controls.Add(Me.OKBUT)
        Me.Controls.Add(Me.CANCEL)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "IDFH35"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.FrameDepth.ResumeLayout(False)
        Me.FrameDepth.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
