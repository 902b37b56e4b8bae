<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DXF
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
    Public WithEvents OK As System.Windows.Forms.Button
	Public WithEvents CANCEL As System.Windows.Forms.Button
	Public WithEvents HELPBUT As System.Windows.Forms.Button
	Public WithEvents LAYERNAME As System.Windows.Forms.ComboBox
	Public WithEvents MERGE As System.Windows.Forms.RadioButton
	Public WithEvents NEWF As System.Windows.Forms.RadioButton
    Public WithEvents STARTLINE As System.Windows.Forms.ComboBox
	Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DXF))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.OK = New System.Windows.Forms.Button()
        Me.CANCEL = New System.Windows.Forms.Button()
        Me.HELPBUT = New System.Windows.Forms.Button()
        Me.LAYERNAME = New System.Windows.Forms.ComboBox()
        Me.MERGE = New System.Windows.Forms.RadioButton()
        Me.NEWF = New System.Windows.Forms.RadioButton()
        Me.STARTLINE = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DXFNAME = New System.Windows.Forms.Label()
        Me.FILENAME = New System.Windows.Forms.Label()
        Me.Frame3D1 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ELEVATION = New System.Windows.Forms.CheckBox()
        Me.Frame3D1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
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
        Me.CANCEL.TabStop = False
        Me.CANCEL.UseVisualStyleBackColor = False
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
        'LAYERNAME
        '
        Me.LAYERNAME.BackColor = System.Drawing.Color.White
        Me.LAYERNAME.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.LAYERNAME, "LAYERNAME")
        Me.LAYERNAME.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LAYERNAME.Name = "LAYERNAME"
        Me.LAYERNAME.Sorted = True
        '
        'MERGE
        '
        resources.ApplyResources(Me.MERGE, "MERGE")
        Me.MERGE.BackColor = System.Drawing.SystemColors.Control
        Me.MERGE.Cursor = System.Windows.Forms.Cursors.Default
        Me.MERGE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MERGE.Name = "MERGE"
        Me.MERGE.UseVisualStyleBackColor = False
        '
        'NEWF
        '
        resources.ApplyResources(Me.NEWF, "NEWF")
        Me.NEWF.BackColor = System.Drawing.SystemColors.Control
        Me.NEWF.Checked = True
        Me.NEWF.Cursor = System.Windows.Forms.Cursors.Default
        Me.NEWF.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NEWF.Name = "NEWF"
        Me.NEWF.TabStop = True
        Me.NEWF.UseVisualStyleBackColor = False
        '
        'STARTLINE
        '
        Me.STARTLINE.BackColor = System.Drawing.SystemColors.Window
        Me.STARTLINE.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.STARTLINE, "STARTLINE")
        Me.STARTLINE.ForeColor = System.Drawing.SystemColors.WindowText
        Me.STARTLINE.Name = "STARTLINE"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label1.Name = "Label1"
        '
        'DXFNAME
        '
        Me.DXFNAME.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.DXFNAME, "DXFNAME")
        Me.DXFNAME.Name = "DXFNAME"
        '
        'FILENAME
        '
        Me.FILENAME.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.FILENAME, "FILENAME")
        Me.FILENAME.Name = "FILENAME"
        '
        'Frame3D1
        '
        Me.Frame3D1.Controls.Add(Me.TableLayoutPanel1)
        Me.Frame3D1.Controls.Add(Me.ELEVATION)
        Me.Frame3D1.Controls.Add(Me.LAYERNAME)
        Me.Frame3D1.Controls.Add(Me.MERGE)
        Me.Frame3D1.Controls.Add(Me.NEWF)
        Me.Frame3D1.Controls.Add(Me.Label2)
        Me.Frame3D1.ForeColor = System.Drawing.Color.Navy
        resources.ApplyResources(Me.Frame3D1, "Frame3D1")
        Me.Frame3D1.Name = "Frame3D1"
        Me.Frame3D1.TabStop = False
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.STARTLINE, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'ELEVATION
        '
        resources.ApplyResources(Me.ELEVATION, "ELEVATION")
        Me.ELEVATION.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ELEVATION.Name = "ELEVATION"
        Me.ELEVATION.UseVisualStyleBackColor = True
        '
        'DXF
        '
        Me.AcceptButton = Me.OK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.CANCEL
        Me.Controls.Add(Me.Frame3D1)
        Me.Controls.Add(Me.FILENAME)
        Me.Controls.Add(Me.DXFNAME)
        Me.Controls.Add(Me.OK)
        Me.Controls.Add(Me.CANCEL)
        Me.Controls.Add(Me.HELPBUT)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MinimizeBox = False
        Me.Name = "DXF"
        Me.ShowInTaskbar = False
        Me.Frame3D1.ResumeLayout(False)
        Me.Frame3D1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DXFNAME As System.Windows.Forms.Label
    Friend WithEvents FILENAME As System.Windows.Forms.Label
    Friend WithEvents Frame3D1 As System.Windows.Forms.GroupBox
    Friend WithEvents ELEVATION As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
#End Region
End Class
