<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FAA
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
	Public WithEvents EXITBUT As System.Windows.Forms.Button
	Public WithEvents PRINTBut As System.Windows.Forms.Button
	Public WithEvents COMPUTEBUT As System.Windows.Forms.Button
    Public WithEvents RUNOFFC As System.Windows.Forms.TextBox
    Public WithEvents Slope As System.Windows.Forms.TextBox
	Public WithEvents FlowLength As System.Windows.Forms.TextBox
	Public WithEvents _Label7_0 As System.Windows.Forms.Label
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents Label_FlowLength As System.Windows.Forms.Label
	Public WithEvents Label13 As System.Windows.Forms.Label
    Public CMDialog1Open As System.Windows.Forms.OpenFileDialog
    Public CMDialog1Save As System.Windows.Forms.SaveFileDialog
    Public CMDialog1Font As System.Windows.Forms.FontDialog
    Public CMDialog1Color As System.Windows.Forms.ColorDialog
    Public CMDialog1Print As System.Windows.Forms.PrintDialog
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New ComponentModel.Container()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(FAA))
        Me.ToolTip1 = New ToolTip(Me.components)
        Me.EXITBUT = New Button()
        Me.PRINTBut = New Button()
        Me.COMPUTEBUT = New Button()
        Me.RUNOFFC = New TextBox()
        Me.Slope = New TextBox()
        Me.FlowLength = New TextBox()
        Me._Label7_0 = New Label()
        Me.Label6 = New Label()
        Me.Label_FlowLength = New Label()
        Me.Label13 = New Label()
        Me.CMDialog1Open = New OpenFileDialog()
        Me.CMDialog1Save = New SaveFileDialog()
        Me.CMDialog1Font = New FontDialog()
        Me.CMDialog1Color = New ColorDialog()
        Me.CMDialog1Print = New PrintDialog()
        Me.Frame2 = New GroupBox()
        Me.TableLayoutPanel1 = New TableLayoutPanel()
        Me.ComputedTc = New Label()
        Me.Frame2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'EXITBUT
        '
        Me.EXITBUT.BackColor = SystemColors.Control
        Me.EXITBUT.Cursor = Cursors.Default
        Me.EXITBUT.DialogResult = DialogResult.Cancel
        resources.ApplyResources(Me.EXITBUT, "EXITBUT")
        Me.EXITBUT.ForeColor = SystemColors.ControlText
        Me.EXITBUT.Name = "EXITBUT"
        Me.ToolTip1.SetToolTip(Me.EXITBUT, resources.GetString("EXITBUT.ToolTip"))
        Me.EXITBUT.UseVisualStyleBackColor = False
        '
        'PRINTBut
        '
        Me.PRINTBut.BackColor = SystemColors.Control
        Me.PRINTBut.Cursor = Cursors.Default
        resources.ApplyResources(Me.PRINTBut, "PRINTBut")
        Me.PRINTBut.ForeColor = SystemColors.ControlText
        Me.PRINTBut.Name = "PRINTBut"
        Me.ToolTip1.SetToolTip(Me.PRINTBut, resources.GetString("PRINTBut.ToolTip"))
        Me.PRINTBut.UseVisualStyleBackColor = False
        '
        'COMPUTEBUT
        '
        Me.COMPUTEBUT.BackColor = SystemColors.Control
        Me.COMPUTEBUT.Cursor = Cursors.Default
        resources.ApplyResources(Me.COMPUTEBUT, "COMPUTEBUT")
        Me.COMPUTEBUT.ForeColor = SystemColors.ControlText
        Me.COMPUTEBUT.Name = "COMPUTEBUT"
        Me.ToolTip1.SetToolTip(Me.COMPUTEBUT, resources.GetString("COMPUTEBUT.ToolTip"))
        Me.COMPUTEBUT.UseVisualStyleBackColor = False
        '
        'RUNOFFC
        '
        Me.RUNOFFC.AcceptsReturn = True
        Me.RUNOFFC.BackColor = SystemColors.Window
        Me.RUNOFFC.Cursor = Cursors.IBeam
        resources.ApplyResources(Me.RUNOFFC, "RUNOFFC")
        Me.RUNOFFC.ForeColor = SystemColors.WindowText
        Me.RUNOFFC.Name = "RUNOFFC"
        '
        'Slope
        '
        Me.Slope.AcceptsReturn = True
        Me.Slope.BackColor = SystemColors.Window
        Me.Slope.Cursor = Cursors.IBeam
        resources.ApplyResources(Me.Slope, "Slope")
        Me.Slope.ForeColor = SystemColors.WindowText
        Me.Slope.Name = "Slope"
        '
        'FlowLength
        '
        Me.FlowLength.AcceptsReturn = True
        Me.FlowLength.BackColor = SystemColors.Window
        Me.FlowLength.Cursor = Cursors.IBeam
        resources.ApplyResources(Me.FlowLength, "FlowLength")
        Me.FlowLength.ForeColor = SystemColors.WindowText
        Me.FlowLength.Name = "FlowLength"
        '
        '_Label7_0
        '
        resources.ApplyResources(Me._Label7_0, "_Label7_0")
        Me._Label7_0.BackColor = Color.Transparent
        Me._Label7_0.Cursor = Cursors.Default
        Me._Label7_0.ForeColor = SystemColors.ControlText
        Me._Label7_0.Name = "_Label7_0"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = Color.Transparent
        Me.Label6.Cursor = Cursors.Default
        Me.Label6.ForeColor = SystemColors.ControlText
        Me.Label6.Name = "Label6"
        '
        'Label_FlowLength
        '
        resources.ApplyResources(Me.Label_FlowLength, "Label_FlowLength")
        Me.Label_FlowLength.BackColor = Color.Transparent
        Me.Label_FlowLength.Cursor = Cursors.Default
        Me.Label_FlowLength.ForeColor = SystemColors.ControlText
        Me.Label_FlowLength.Name = "Label_FlowLength"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.BackColor = Color.Transparent
        Me.Label13.Cursor = Cursors.Default
        Me.Label13.ForeColor = SystemColors.ControlText
        Me.Label13.Name = "Label13"
        '
        'Frame2
        '
        Me.Frame2.Controls.Add(Me.TableLayoutPanel1)
        resources.ApplyResources(Me.Frame2, "Frame2")
        Me.Frame2.ForeColor = Color.Navy
        Me.Frame2.Name = "Frame2"
        Me.Frame2.TabStop = False
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.Label_FlowLength, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ComputedTc, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label13, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me._Label7_0, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLength, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.RUNOFFC, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Slope, 1, 1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'ComputedTc
        '
        Me.ComputedTc.BackColor = SystemColors.Info
        Me.ComputedTc.BorderStyle = BorderStyle.Fixed3D
        resources.ApplyResources(Me.ComputedTc, "ComputedTc")
        Me.ComputedTc.Name = "ComputedTc"
        '
        'FAA
        '
        Me.AcceptButton = Me.COMPUTEBUT
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = AutoScaleMode.Font
        Me.BackColor = SystemColors.Control
        Me.CancelButton = Me.EXITBUT
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.EXITBUT)
        Me.Controls.Add(Me.PRINTBut)
        Me.Controls.Add(Me.COMPUTEBUT)
        Me.Cursor = Cursors.Default
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FAA"
        Me.ShowInTaskbar = False
        Me.Frame2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region
    Friend WithEvents Frame2 As GroupBox
    Friend WithEvents ComputedTc As Label
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
End Class
