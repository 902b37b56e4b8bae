<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class COMPC
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		'Add any initialization after the InitializeComponent() call.
		UnitLabel1 = New System.Collections.Generic.List(Of System.Windows.Forms.Label)
		UnitLabel1.Add(_UnitLabel1_0)
		UnitLabel1.Add(_UnitLabel1_1)
		UnitLabel1.Add(_UnitLabel1_2)
		UnitLabel1.Add(_UnitLabel1_3)
		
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
    Public WithEvents CLEARBUT As System.Windows.Forms.Button
    Public WithEvents OKComp As System.Windows.Forms.Button
    Public WithEvents _UnitLabel1_3 As System.Windows.Forms.Label
    Public WithEvents Area3 As System.Windows.Forms.TextBox
    Public WithEvents _UnitLabel1_2 As System.Windows.Forms.Label
    Public WithEvents Area2 As System.Windows.Forms.TextBox
    Public WithEvents _UnitLabel1_1 As System.Windows.Forms.Label
    Public WithEvents Area1 As System.Windows.Forms.TextBox
    Public WithEvents _UnitLabel1_0 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(COMPC))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CANCELBUT = New System.Windows.Forms.Button
        Me.CLEARBUT = New System.Windows.Forms.Button
        Me.OKComp = New System.Windows.Forms.Button
        Me._UnitLabel1_3 = New System.Windows.Forms.Label
        Me.Area3 = New System.Windows.Forms.TextBox
        Me._UnitLabel1_2 = New System.Windows.Forms.Label
        Me.Area2 = New System.Windows.Forms.TextBox
        Me._UnitLabel1_1 = New System.Windows.Forms.Label
        Me.Area1 = New System.Windows.Forms.TextBox
        Me._UnitLabel1_0 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.C1 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.C2 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.C3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel
        Me.COMC = New System.Windows.Forms.Label
        Me.TotArea = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'CANCELBUT
        '
        Me.CANCELBUT.BackColor = System.Drawing.SystemColors.Control
        Me.CANCELBUT.Cursor = System.Windows.Forms.Cursors.Default
        Me.CANCELBUT.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.CANCELBUT, "CANCELBUT")
        Me.CANCELBUT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CANCELBUT.Name = "CANCELBUT"
        Me.CANCELBUT.UseVisualStyleBackColor = False
        '
        'CLEARBUT
        '
        Me.CLEARBUT.BackColor = System.Drawing.SystemColors.Control
        Me.CLEARBUT.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.CLEARBUT, "CLEARBUT")
        Me.CLEARBUT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CLEARBUT.Name = "CLEARBUT"
        Me.CLEARBUT.UseVisualStyleBackColor = False
        '
        'OKComp
        '
        Me.OKComp.BackColor = System.Drawing.SystemColors.Control
        Me.OKComp.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.OKComp, "OKComp")
        Me.OKComp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OKComp.Name = "OKComp"
        Me.OKComp.UseVisualStyleBackColor = False
        '
        '_UnitLabel1_3
        '
        resources.ApplyResources(Me._UnitLabel1_3, "_UnitLabel1_3")
        Me._UnitLabel1_3.BackColor = System.Drawing.SystemColors.Control
        Me._UnitLabel1_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._UnitLabel1_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UnitLabel1_3.Name = "_UnitLabel1_3"
        '
        'Area3
        '
        Me.Area3.AcceptsReturn = True
        Me.Area3.BackColor = System.Drawing.SystemColors.Window
        Me.Area3.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.Area3, "Area3")
        Me.Area3.ForeColor = System.Drawing.Color.Black
        Me.Area3.Name = "Area3"
        '
        '_UnitLabel1_2
        '
        resources.ApplyResources(Me._UnitLabel1_2, "_UnitLabel1_2")
        Me._UnitLabel1_2.BackColor = System.Drawing.SystemColors.Control
        Me._UnitLabel1_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._UnitLabel1_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UnitLabel1_2.Name = "_UnitLabel1_2"
        '
        'Area2
        '
        Me.Area2.AcceptsReturn = True
        Me.Area2.BackColor = System.Drawing.SystemColors.Window
        Me.Area2.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.Area2, "Area2")
        Me.Area2.ForeColor = System.Drawing.Color.Black
        Me.Area2.Name = "Area2"
        '
        '_UnitLabel1_1
        '
        resources.ApplyResources(Me._UnitLabel1_1, "_UnitLabel1_1")
        Me._UnitLabel1_1.BackColor = System.Drawing.SystemColors.Control
        Me._UnitLabel1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._UnitLabel1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UnitLabel1_1.Name = "_UnitLabel1_1"
        '
        'Area1
        '
        Me.Area1.AcceptsReturn = True
        Me.Area1.BackColor = System.Drawing.Color.White
        Me.Area1.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.Area1, "Area1")
        Me.Area1.ForeColor = System.Drawing.Color.Black
        Me.Area1.Name = "Area1"
        '
        '_UnitLabel1_0
        '
        resources.ApplyResources(Me._UnitLabel1_0, "_UnitLabel1_0")
        Me._UnitLabel1_0.BackColor = System.Drawing.SystemColors.Control
        Me._UnitLabel1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._UnitLabel1_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UnitLabel1_0.Name = "_UnitLabel1_0"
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
        Me.TableLayoutPanel1.Controls.Add(Me.C1, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Area1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me._UnitLabel1_0, 2, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'C1
        '
        Me.C1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.C1, "C1")
        Me.C1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.C1.Name = "C1"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TableLayoutPanel2)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.C2, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Area2, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label10, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label11, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me._UnitLabel1_1, 2, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'C2
        '
        Me.C2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.C2, "C2")
        Me.C2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.C2.Name = "C2"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label10.Name = "Label10"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label11.Name = "Label11"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.TableLayoutPanel3)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'TableLayoutPanel3
        '
        resources.ApplyResources(Me.TableLayoutPanel3, "TableLayoutPanel3")
        Me.TableLayoutPanel3.Controls.Add(Me.C3, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Area3, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label4, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me._UnitLabel1_2, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label9, 0, 1)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        '
        'C3
        '
        Me.C3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.C3, "C3")
        Me.C3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.C3.Name = "C3"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label4.Name = "Label4"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label9.Name = "Label9"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.TableLayoutPanel4)
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'TableLayoutPanel4
        '
        resources.ApplyResources(Me.TableLayoutPanel4, "TableLayoutPanel4")
        Me.TableLayoutPanel4.Controls.Add(Me.COMC, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.TotArea, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me._UnitLabel1_3, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label5, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label12, 0, 1)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        '
        'COMC
        '
        Me.COMC.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.COMC.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.COMC, "COMC")
        Me.COMC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.COMC.Name = "COMC"
        '
        'TotArea
        '
        Me.TotArea.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TotArea.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.TotArea, "TotArea")
        Me.TotArea.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TotArea.Name = "TotArea"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label5.Name = "Label5"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label12.Name = "Label12"
        '
        'COMPC
        '
        Me.AcceptButton = Me.OKComp
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.CANCELBUT
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.CANCELBUT)
        Me.Controls.Add(Me.CLEARBUT)
        Me.Controls.Add(Me.OKComp)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "COMPC"
        Me.ShowInTaskbar = False
        Me.GroupBox1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents C1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents C2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents C3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents COMC As System.Windows.Forms.Label
    Friend WithEvents TotArea As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public UnitLabel1 As New System.Collections.Generic.List(Of System.Windows.Forms.Label)
#End Region 
End Class
