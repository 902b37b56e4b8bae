<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DXFExport
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		'Add any initialization after the InitializeComponent() call.

          Label2 = New List(Of Label)
          Label2.Add(_Label2_0)
          Label2.Add(_Label2_2)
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
	Public WithEvents TextScaleU As System.Windows.Forms.TextBox
    Public WithEvents BorderCheck As CheckBox
    Public WithEvents TextScale As System.Windows.Forms.TextBox
	Public WithEvents _Label2_0 As System.Windows.Forms.Label
	Public WithEvents _Label2_2 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
		'It can be modified using the Windows Form Designer.
		'Do not modify it using the code editor.
        <System.Diagnostics.DebuggerStepThrough()>
        Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container()
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DXFExport))
            Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
            Me.CANCEL = New System.Windows.Forms.Button()
            Me.OK = New System.Windows.Forms.Button()
            Me.TextScaleU = New System.Windows.Forms.TextBox()
            Me.BorderCheck = New System.Windows.Forms.CheckBox()
            Me.TextScale = New System.Windows.Forms.TextBox()
            Me._Label2_0 = New System.Windows.Forms.Label()
            Me._Label2_2 = New System.Windows.Forms.Label()
            Me.SSFrame1 = New System.Windows.Forms.GroupBox()
            Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
            Me.Label1 = New System.Windows.Forms.Label()
            Me.SSFrame1.SuspendLayout()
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
            'TextScaleU
            '
            Me.TextScaleU.AcceptsReturn = True
            Me.TextScaleU.BackColor = System.Drawing.SystemColors.Window
            Me.TextScaleU.Cursor = System.Windows.Forms.Cursors.IBeam
            resources.ApplyResources(Me.TextScaleU, "TextScaleU")
            Me.TextScaleU.ForeColor = System.Drawing.SystemColors.WindowText
            Me.TextScaleU.Name = "TextScaleU"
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
            'TextScale
            '
            Me.TextScale.AcceptsReturn = True
            Me.TextScale.BackColor = System.Drawing.SystemColors.Window
            Me.TextScale.Cursor = System.Windows.Forms.Cursors.IBeam
            resources.ApplyResources(Me.TextScale, "TextScale")
            Me.TextScale.ForeColor = System.Drawing.SystemColors.WindowText
            Me.TextScale.Name = "TextScale"
            '
            '_Label2_0
            '
            resources.ApplyResources(Me._Label2_0, "_Label2_0")
            Me._Label2_0.BackColor = System.Drawing.SystemColors.Control
            Me._Label2_0.Cursor = System.Windows.Forms.Cursors.Default
            Me._Label2_0.ForeColor = System.Drawing.SystemColors.ControlText
            Me._Label2_0.Name = "_Label2_0"
            '
            '_Label2_2
            '
            resources.ApplyResources(Me._Label2_2, "_Label2_2")
            Me._Label2_2.BackColor = System.Drawing.SystemColors.Control
            Me._Label2_2.Cursor = System.Windows.Forms.Cursors.Default
            Me._Label2_2.ForeColor = System.Drawing.SystemColors.ControlText
            Me._Label2_2.Name = "_Label2_2"
            '
            'SSFrame1
            '
            Me.SSFrame1.Controls.Add(Me.TableLayoutPanel1)
            resources.ApplyResources(Me.SSFrame1, "SSFrame1")
            Me.SSFrame1.ForeColor = System.Drawing.Color.Navy
            Me.SSFrame1.Name = "SSFrame1"
            Me.SSFrame1.TabStop = False
            '
            'TableLayoutPanel1
            '
            resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
            Me.TableLayoutPanel1.Controls.Add(Me._Label2_0, 0, 1)
            Me.TableLayoutPanel1.Controls.Add(Me._Label2_2, 0, 0)
            Me.TableLayoutPanel1.Controls.Add(Me.BorderCheck, 1, 2)
            Me.TableLayoutPanel1.Controls.Add(Me.TextScaleU, 1, 1)
            Me.TableLayoutPanel1.Controls.Add(Me.TextScale, 1, 0)
            Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 2)
            Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
            '
            'Label1
            '
            resources.ApplyResources(Me.Label1, "Label1")
            Me.Label1.BackColor = System.Drawing.SystemColors.Control
            Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
            Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
            Me.Label1.Name = "Label1"
            '
            'DXFExport
            '
            Me.AcceptButton = Me.OK
            resources.ApplyResources(Me, "$this")
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.BackColor = System.Drawing.SystemColors.Control
            Me.CancelButton = Me.CANCEL
            Me.Controls.Add(Me.SSFrame1)
            Me.Controls.Add(Me.CANCEL)
            Me.Controls.Add(Me.OK)
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = "DXFExport"
            Me.ShowInTaskbar = False
            Me.SSFrame1.ResumeLayout(False)
            Me.TableLayoutPanel1.ResumeLayout(False)
            Me.TableLayoutPanel1.PerformLayout()
            Me.ResumeLayout(False)

        End Sub
    Friend WithEvents SSFrame1 As Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel1 As Windows.Forms.TableLayoutPanel
    Public WithEvents Label1 As Windows.Forms.Label
    Public Label2 As List(Of Label) = New List(Of Label)
#End Region
End Class
