<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class codes
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    Public WithEvents CancelBut As System.Windows.Forms.Button
    Public WithEvents CheckPipeDecrease As System.Windows.Forms.CheckBox
    Public WithEvents Option3D6 As System.Windows.Forms.RadioButton
    Public WithEvents Option3D5 As System.Windows.Forms.RadioButton
    Public WithEvents ELDROP As System.Windows.Forms.TextBox
    Public WithEvents _FeetLabel_2 As System.Windows.Forms.Label
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents Frame3D4 As System.Windows.Forms.GroupBox
    Public WithEvents CHECK21 As System.Windows.Forms.CheckBox
    Public WithEvents CHECK27 As System.Windows.Forms.CheckBox
    Public WithEvents CHECK33 As System.Windows.Forms.CheckBox
    Public WithEvents PipeN As System.Windows.Forms.TextBox
    Public WithEvents CheckMCVOut As System.Windows.Forms.CheckBox
    Public WithEvents MAXSL As System.Windows.Forms.ComboBox
    Public WithEvents MINPS As System.Windows.Forms.ComboBox
    Public WithEvents MAXPS As System.Windows.Forms.ComboBox
    Public WithEvents MINSL As System.Windows.Forms.ComboBox
    Public WithEvents DVEL As System.Windows.Forms.TextBox
    Public WithEvents MINCOVER As System.Windows.Forms.TextBox
    Public WithEvents _Label6_1 As System.Windows.Forms.Label
    Public WithEvents _Label10_1 As System.Windows.Forms.Label
    Public WithEvents _Label13_1 As System.Windows.Forms.Label
    Public WithEvents LABEL3 As System.Windows.Forms.Label
    Public WithEvents LABEL4 As System.Windows.Forms.Label
    Public WithEvents LABEL5 As System.Windows.Forms.Label
    Public WithEvents _Label6_0 As System.Windows.Forms.Label
    Public WithEvents _Label10_0 As System.Windows.Forms.Label
    Public WithEvents _InchLabel_0 As System.Windows.Forms.Label
    Public WithEvents _InchLabel_1 As System.Windows.Forms.Label
    Public WithEvents VelLabel As System.Windows.Forms.Label
    Public WithEvents _Label13_0 As System.Windows.Forms.Label
    Public WithEvents _FeetLabel_0 As System.Windows.Forms.Label
    Public WithEvents _SSTab1_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents C1Text As System.Windows.Forms.TextBox
    Public WithEvents C2Text As System.Windows.Forms.TextBox
    Public WithEvents C3Text As System.Windows.Forms.TextBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents GRTD As System.Windows.Forms.TextBox
    Public WithEvents INLNV As System.Windows.Forms.ComboBox
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents _FeetLabel_1 As System.Windows.Forms.Label
    Public WithEvents _SSTab1_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents MinTcBox As System.Windows.Forms.TextBox
    Public WithEvents FLOWCHECK As System.Windows.Forms.CheckBox
    Public WithEvents INLETCAP As System.Windows.Forms.CheckBox
    Public WithEvents TcCheck As System.Windows.Forms.CheckBox
    Public WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents AUTOON As System.Windows.Forms.RadioButton
    Public WithEvents AUTOOFF As System.Windows.Forms.RadioButton
    Public WithEvents CheckEGLDisc As System.Windows.Forms.CheckBox
    Public WithEvents HGLOPT As System.Windows.Forms.ComboBox
    Public WithEvents HDS5Opt As System.Windows.Forms.RadioButton
    Public WithEvents StndOpt As System.Windows.Forms.RadioButton
    Public WithEvents InletCheckBox As System.Windows.Forms.CheckBox
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents _SSTab1_TabPage2 As System.Windows.Forms.TabPage
    Public WithEvents SSTab1 As System.Windows.Forms.TabControl
    Public WithEvents RESET_Renamed As System.Windows.Forms.Button
    Public WithEvents HELPBUT As System.Windows.Forms.Button
    Public WithEvents OK As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(codes))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CheckPipeDecrease = New System.Windows.Forms.CheckBox()
        Me.ELDROP = New System.Windows.Forms.TextBox()
        Me.CheckMCVOut = New System.Windows.Forms.CheckBox()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.SSTab1 = New System.Windows.Forms.TabControl()
        Me._SSTab1_TabPage0 = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.CHECK21 = New System.Windows.Forms.CheckBox()
        Me.CHECK27 = New System.Windows.Forms.CheckBox()
        Me.CHECK33 = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me._Label6_1 = New System.Windows.Forms.Label()
        Me._Label6_0 = New System.Windows.Forms.Label()
        Me._Label10_0 = New System.Windows.Forms.Label()
        Me.LABEL4 = New System.Windows.Forms.Label()
        Me._Label10_1 = New System.Windows.Forms.Label()
        Me.PipeN = New System.Windows.Forms.TextBox()
        Me._InchLabel_0 = New System.Windows.Forms.Label()
        Me.LABEL5 = New System.Windows.Forms.Label()
        Me.LABEL3 = New System.Windows.Forms.Label()
        Me._InchLabel_1 = New System.Windows.Forms.Label()
        Me.VelLabel = New System.Windows.Forms.Label()
        Me.MAXSL = New System.Windows.Forms.ComboBox()
        Me.MINCOVER = New System.Windows.Forms.TextBox()
        Me._FeetLabel_0 = New System.Windows.Forms.Label()
        Me.MINSL = New System.Windows.Forms.ComboBox()
        Me.MINPS = New System.Windows.Forms.ComboBox()
        Me._Label13_0 = New System.Windows.Forms.Label()
        Me._Label13_1 = New System.Windows.Forms.Label()
        Me.MAXPS = New System.Windows.Forms.ComboBox()
        Me.DVEL = New System.Windows.Forms.TextBox()
        Me.Frame3D4 = New System.Windows.Forms.GroupBox()
        Me.FlowLayoutPanel5 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Option3D5 = New System.Windows.Forms.RadioButton()
        Me.Option3D6 = New System.Windows.Forms.RadioButton()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me._FeetLabel_2 = New System.Windows.Forms.Label()
        Me._SSTab1_TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.C3Text = New System.Windows.Forms.TextBox()
        Me.C2Text = New System.Windows.Forms.TextBox()
        Me.C1Text = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.INLNV = New System.Windows.Forms.ComboBox()
        Me.GRTD = New System.Windows.Forms.TextBox()
        Me._FeetLabel_1 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Grid = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me._SSTab1_TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.FlowLayoutPanel6 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Supercritical = New System.Windows.Forms.RadioButton()
        Me.Critical = New System.Windows.Forms.RadioButton()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.FlowLayoutPanel4 = New System.Windows.Forms.FlowLayoutPanel()
        Me.HDS5Opt = New System.Windows.Forms.RadioButton()
        Me.StndOpt = New System.Windows.Forms.RadioButton()
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.HGLOPT = New System.Windows.Forms.ComboBox()
        Me.CheckEGLDisc = New System.Windows.Forms.CheckBox()
        Me.InletCheckBox = New System.Windows.Forms.CheckBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.MinTcBox = New System.Windows.Forms.TextBox()
        Me.FLOWCHECK = New System.Windows.Forms.CheckBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.INLETCAP = New System.Windows.Forms.CheckBox()
        Me.TcCheck = New System.Windows.Forms.CheckBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.AUTOON = New System.Windows.Forms.RadioButton()
        Me.AUTOOFF = New System.Windows.Forms.RadioButton()
        Me.RESET_Renamed = New System.Windows.Forms.Button()
        Me.HELPBUT = New System.Windows.Forms.Button()
        Me.OK = New System.Windows.Forms.Button()
        Me.SSTab1.SuspendLayout()
        Me._SSTab1_TabPage0.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Frame3D4.SuspendLayout()
        Me.FlowLayoutPanel5.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me._SSTab1_TabPage1.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._SSTab1_TabPage2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.FlowLayoutPanel6.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.FlowLayoutPanel4.SuspendLayout()
        Me.FlowLayoutPanel3.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        resources.ApplyResources(Me.CheckPipeDecrease, "CheckPipeDecrease")
        Me.CheckPipeDecrease.BackColor = System.Drawing.SystemColors.Control
        Me.CheckPipeDecrease.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckPipeDecrease.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckPipeDecrease.Name = "CheckPipeDecrease"
        Me.ToolTip1.SetToolTip(Me.CheckPipeDecrease, resources.GetString("CheckPipeDecrease.ToolTip"))
        Me.CheckPipeDecrease.UseVisualStyleBackColor = False
        Me.ELDROP.AcceptsReturn = True
        Me.ELDROP.BackColor = System.Drawing.SystemColors.Window
        Me.ELDROP.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.ELDROP, "ELDROP")
        Me.ELDROP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ELDROP.Name = "ELDROP"
        Me.ToolTip1.SetToolTip(Me.ELDROP, resources.GetString("ELDROP.ToolTip"))
        resources.ApplyResources(Me.CheckMCVOut, "CheckMCVOut")
        Me.CheckMCVOut.BackColor = System.Drawing.SystemColors.Control
        Me.CheckMCVOut.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckMCVOut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckMCVOut.Name = "CheckMCVOut"
        Me.ToolTip1.SetToolTip(Me.CheckMCVOut, resources.GetString("CheckMCVOut.ToolTip"))
        Me.CheckMCVOut.UseVisualStyleBackColor = False
        Me.CancelBut.BackColor = System.Drawing.SystemColors.Control
        Me.CancelBut.Cursor = System.Windows.Forms.Cursors.Default
        Me.CancelBut.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.CancelBut, "CancelBut")
        Me.CancelBut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.UseVisualStyleBackColor = False
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage0)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage1)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage2)
        resources.ApplyResources(Me.SSTab1, "SSTab1")
        Me.SSTab1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.SSTab1.Name = "SSTab1"
        Me.SSTab1.SelectedIndex = 0
        Me._SSTab1_TabPage0.Controls.Add(Me.GroupBox3)
        Me._SSTab1_TabPage0.Controls.Add(Me.GroupBox2)
        Me._SSTab1_TabPage0.Controls.Add(Me.Frame3D4)
        resources.ApplyResources(Me._SSTab1_TabPage0, "_SSTab1_TabPage0")
        Me._SSTab1_TabPage0.Name = "_SSTab1_TabPage0"
        Me.GroupBox3.Controls.Add(Me.CHECK21)
        Me.GroupBox3.Controls.Add(Me.CHECK27)
        Me.GroupBox3.Controls.Add(Me.CHECK33)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        resources.ApplyResources(Me.CHECK21, "CHECK21")
        Me.CHECK21.BackColor = System.Drawing.SystemColors.Control
        Me.CHECK21.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHECK21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHECK21.Name = "CHECK21"
        Me.CHECK21.UseVisualStyleBackColor = False
        resources.ApplyResources(Me.CHECK27, "CHECK27")
        Me.CHECK27.BackColor = System.Drawing.SystemColors.Control
        Me.CHECK27.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHECK27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHECK27.Name = "CHECK27"
        Me.CHECK27.UseVisualStyleBackColor = False
        resources.ApplyResources(Me.CHECK33, "CHECK33")
        Me.CHECK33.BackColor = System.Drawing.SystemColors.Control
        Me.CHECK33.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHECK33.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHECK33.Name = "CHECK33"
        Me.CHECK33.UseVisualStyleBackColor = False
        Me.GroupBox2.Controls.Add(Me.TableLayoutPanel1)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me._Label6_1, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me._Label6_0, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me._Label10_0, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.LABEL4, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me._Label10_1, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.PipeN, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me._InchLabel_0, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LABEL5, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LABEL3, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me._InchLabel_1, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.CheckMCVOut, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.VelLabel, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.MAXSL, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.MINCOVER, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me._FeetLabel_0, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.MINSL, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.MINPS, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me._Label13_0, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me._Label13_1, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.MAXPS, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.DVEL, 1, 2)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        resources.ApplyResources(Me._Label6_1, "_Label6_1")
        Me._Label6_1.BackColor = System.Drawing.Color.Transparent
        Me._Label6_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label6_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label6_1.Name = "_Label6_1"
        resources.ApplyResources(Me._Label6_0, "_Label6_0")
        Me._Label6_0.BackColor = System.Drawing.Color.Transparent
        Me._Label6_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label6_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label6_0.Name = "_Label6_0"
        resources.ApplyResources(Me._Label10_0, "_Label10_0")
        Me._Label10_0.BackColor = System.Drawing.Color.Transparent
        Me._Label10_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label10_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label10_0.Name = "_Label10_0"
        resources.ApplyResources(Me.LABEL4, "LABEL4")
        Me.LABEL4.BackColor = System.Drawing.Color.Transparent
        Me.LABEL4.Cursor = System.Windows.Forms.Cursors.Default
        Me.LABEL4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LABEL4.Name = "LABEL4"
        resources.ApplyResources(Me._Label10_1, "_Label10_1")
        Me._Label10_1.BackColor = System.Drawing.Color.Transparent
        Me._Label10_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label10_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label10_1.Name = "_Label10_1"
        Me.PipeN.AcceptsReturn = True
        Me.PipeN.BackColor = System.Drawing.SystemColors.Window
        Me.PipeN.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.PipeN, "PipeN")
        Me.PipeN.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PipeN.Name = "PipeN"
        resources.ApplyResources(Me._InchLabel_0, "_InchLabel_0")
        Me._InchLabel_0.BackColor = System.Drawing.Color.Transparent
        Me._InchLabel_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._InchLabel_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._InchLabel_0.Name = "_InchLabel_0"
        resources.ApplyResources(Me.LABEL5, "LABEL5")
        Me.LABEL5.BackColor = System.Drawing.Color.Transparent
        Me.LABEL5.Cursor = System.Windows.Forms.Cursors.Default
        Me.LABEL5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LABEL5.Name = "LABEL5"
        resources.ApplyResources(Me.LABEL3, "LABEL3")
        Me.LABEL3.BackColor = System.Drawing.Color.Transparent
        Me.LABEL3.Cursor = System.Windows.Forms.Cursors.Default
        Me.LABEL3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LABEL3.Name = "LABEL3"
        resources.ApplyResources(Me._InchLabel_1, "_InchLabel_1")
        Me._InchLabel_1.BackColor = System.Drawing.Color.Transparent
        Me._InchLabel_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._InchLabel_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._InchLabel_1.Name = "_InchLabel_1"
        resources.ApplyResources(Me.VelLabel, "VelLabel")
        Me.VelLabel.BackColor = System.Drawing.Color.Transparent
        Me.VelLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.VelLabel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.VelLabel.Name = "VelLabel"
        Me.MAXSL.BackColor = System.Drawing.SystemColors.Window
        Me.MAXSL.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.MAXSL, "MAXSL")
        Me.MAXSL.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MAXSL.Name = "MAXSL"
        Me.MINCOVER.AcceptsReturn = True
        Me.MINCOVER.BackColor = System.Drawing.SystemColors.Window
        Me.MINCOVER.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.MINCOVER, "MINCOVER")
        Me.MINCOVER.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MINCOVER.Name = "MINCOVER"
        resources.ApplyResources(Me._FeetLabel_0, "_FeetLabel_0")
        Me._FeetLabel_0.BackColor = System.Drawing.Color.Transparent
        Me._FeetLabel_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._FeetLabel_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._FeetLabel_0.Name = "_FeetLabel_0"
        Me.MINSL.BackColor = System.Drawing.SystemColors.Window
        Me.MINSL.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.MINSL, "MINSL")
        Me.MINSL.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MINSL.Name = "MINSL"
        Me.MINPS.BackColor = System.Drawing.Color.White
        Me.MINPS.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.MINPS, "MINPS")
        Me.MINPS.ForeColor = System.Drawing.Color.Black
        Me.MINPS.Name = "MINPS"
        resources.ApplyResources(Me._Label13_0, "_Label13_0")
        Me._Label13_0.BackColor = System.Drawing.Color.Transparent
        Me._Label13_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label13_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label13_0.Name = "_Label13_0"
        resources.ApplyResources(Me._Label13_1, "_Label13_1")
        Me._Label13_1.BackColor = System.Drawing.Color.Transparent
        Me._Label13_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label13_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label13_1.Name = "_Label13_1"
        Me.MAXPS.BackColor = System.Drawing.SystemColors.Window
        Me.MAXPS.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.MAXPS, "MAXPS")
        Me.MAXPS.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MAXPS.Name = "MAXPS"
        Me.DVEL.AcceptsReturn = True
        Me.DVEL.BackColor = System.Drawing.Color.White
        Me.DVEL.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.DVEL, "DVEL")
        Me.DVEL.ForeColor = System.Drawing.Color.Black
        Me.DVEL.HideSelection = False
        Me.DVEL.Name = "DVEL"
        Me.Frame3D4.Controls.Add(Me.FlowLayoutPanel5)
        Me.Frame3D4.Controls.Add(Me.FlowLayoutPanel1)
        Me.Frame3D4.Controls.Add(Me.CheckPipeDecrease)
        resources.ApplyResources(Me.Frame3D4, "Frame3D4")
        Me.Frame3D4.ForeColor = System.Drawing.Color.Navy
        Me.Frame3D4.Name = "Frame3D4"
        Me.Frame3D4.TabStop = False
        Me.FlowLayoutPanel5.Controls.Add(Me.Option3D5)
        Me.FlowLayoutPanel5.Controls.Add(Me.Option3D6)
        resources.ApplyResources(Me.FlowLayoutPanel5, "FlowLayoutPanel5")
        Me.FlowLayoutPanel5.Name = "FlowLayoutPanel5"
        resources.ApplyResources(Me.Option3D5, "Option3D5")
        Me.Option3D5.BackColor = System.Drawing.SystemColors.Control
        Me.Option3D5.Checked = True
        Me.Option3D5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option3D5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Option3D5.Name = "Option3D5"
        Me.Option3D5.TabStop = True
        Me.Option3D5.UseVisualStyleBackColor = False
        resources.ApplyResources(Me.Option3D6, "Option3D6")
        Me.Option3D6.BackColor = System.Drawing.SystemColors.Control
        Me.Option3D6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option3D6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Option3D6.Name = "Option3D6"
        Me.Option3D6.TabStop = True
        Me.Option3D6.UseVisualStyleBackColor = False
        Me.FlowLayoutPanel1.Controls.Add(Me.Label11)
        Me.FlowLayoutPanel1.Controls.Add(Me.ELDROP)
        Me.FlowLayoutPanel1.Controls.Add(Me._FeetLabel_2)
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label11.Name = "Label11"
        resources.ApplyResources(Me._FeetLabel_2, "_FeetLabel_2")
        Me._FeetLabel_2.BackColor = System.Drawing.Color.Transparent
        Me._FeetLabel_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._FeetLabel_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me._FeetLabel_2.Name = "_FeetLabel_2"
        Me._SSTab1_TabPage1.Controls.Add(Me.GroupBox6)
        Me._SSTab1_TabPage1.Controls.Add(Me.GroupBox5)
        Me._SSTab1_TabPage1.Controls.Add(Me.GroupBox4)
        resources.ApplyResources(Me._SSTab1_TabPage1, "_SSTab1_TabPage1")
        Me._SSTab1_TabPage1.Name = "_SSTab1_TabPage1"
        Me.GroupBox6.Controls.Add(Me.TableLayoutPanel3)
        resources.ApplyResources(Me.GroupBox6, "GroupBox6")
        Me.GroupBox6.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.TabStop = False
        resources.ApplyResources(Me.TableLayoutPanel3, "TableLayoutPanel3")
        Me.TableLayoutPanel3.Controls.Add(Me.C3Text, 1, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.C2Text, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.C1Text, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label9, 0, 2)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.C3Text.AcceptsReturn = True
        Me.C3Text.BackColor = System.Drawing.SystemColors.Window
        Me.C3Text.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.C3Text, "C3Text")
        Me.C3Text.ForeColor = System.Drawing.SystemColors.WindowText
        Me.C3Text.Name = "C3Text"
        Me.C2Text.AcceptsReturn = True
        Me.C2Text.BackColor = System.Drawing.SystemColors.Window
        Me.C2Text.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.C2Text, "C2Text")
        Me.C2Text.ForeColor = System.Drawing.SystemColors.WindowText
        Me.C2Text.Name = "C2Text"
        Me.C1Text.AcceptsReturn = True
        Me.C1Text.BackColor = System.Drawing.SystemColors.Window
        Me.C1Text.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.C1Text, "C1Text")
        Me.C1Text.ForeColor = System.Drawing.SystemColors.WindowText
        Me.C1Text.Name = "C1Text"
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label1.Name = "Label1"
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label2.Name = "Label2"
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label9.Name = "Label9"
        Me.GroupBox5.Controls.Add(Me.TableLayoutPanel2)
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabStop = False
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.INLNV, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.GRTD, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me._FeetLabel_1, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label8, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label7, 0, 1)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.INLNV.BackColor = System.Drawing.SystemColors.Window
        Me.INLNV.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.INLNV, "INLNV")
        Me.INLNV.ForeColor = System.Drawing.SystemColors.WindowText
        Me.INLNV.Name = "INLNV"
        Me.GRTD.AcceptsReturn = True
        Me.GRTD.BackColor = System.Drawing.SystemColors.Window
        Me.GRTD.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.GRTD, "GRTD")
        Me.GRTD.ForeColor = System.Drawing.SystemColors.WindowText
        Me.GRTD.Name = "GRTD"
        resources.ApplyResources(Me._FeetLabel_1, "_FeetLabel_1")
        Me._FeetLabel_1.BackColor = System.Drawing.Color.Transparent
        Me._FeetLabel_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._FeetLabel_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._FeetLabel_1.Name = "_FeetLabel_1"
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label8.Name = "Label8"
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label7.Name = "Label7"
        Me.GroupBox4.Controls.Add(Me.Grid)
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        Me.Grid.AllowFreezing = C1.Win.C1FlexGrid.AllowFreezingEnum.Columns
        Me.Grid.AutoSearchDelay = 2.0R
        Me.Grid.Cols = 3
        resources.ApplyResources(Me.Grid, "Grid")
        Me.Grid.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.Grid.ExplorerBar = C1.Win.C1FlexGrid.Classic.ExplorerBarSettings.flexExNone
        Me.Grid.ExtendLastCol = True
        Me.Grid.FixedCols = 2
        Me.Grid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Solid
        Me.Grid.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.Grid.MergeCells = C1.Win.C1FlexGrid.Classic.MergeSettings.flexMergeRestrictRows
        Me.Grid.Name = "Grid"
        Me.Grid.NodeClosedPicture = Nothing
        Me.Grid.NodeOpenPicture = Nothing
        Me.Grid.OutlineBar = C1.Win.C1FlexGrid.Classic.OutlineBarSettings.flexOutlineBarNone
        Me.Grid.OutlineCol = 0
        Me.Grid.SelectionMode = C1.Win.C1FlexGrid.Classic.SelModeSettings.flexSelectionByRow
        Me.Grid.SheetBorder = System.Drawing.SystemColors.WindowFrame
        Me.Grid.StyleInfo = resources.GetString("Grid.StyleInfo")
        Me.Grid.TabBehavior = C1.Win.C1FlexGrid.Classic.TabBehaviorSettings.flexTabCells
        Me.Grid.Tree.Column = 0
        Me.Grid.Tree.LineColor = System.Drawing.SystemColors.ControlDark
        Me.Grid.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.None
        Me.Grid.TreeColor = System.Drawing.SystemColors.ControlDark
        Me._SSTab1_TabPage2.Controls.Add(Me.GroupBox1)
        Me._SSTab1_TabPage2.Controls.Add(Me.GroupBox9)
        Me._SSTab1_TabPage2.Controls.Add(Me.GroupBox8)
        Me._SSTab1_TabPage2.Controls.Add(Me.GroupBox7)
        resources.ApplyResources(Me._SSTab1_TabPage2, "_SSTab1_TabPage2")
        Me._SSTab1_TabPage2.Name = "_SSTab1_TabPage2"
        Me.GroupBox1.Controls.Add(Me.FlowLayoutPanel6)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        Me.FlowLayoutPanel6.Controls.Add(Me.Supercritical)
        Me.FlowLayoutPanel6.Controls.Add(Me.Critical)
        resources.ApplyResources(Me.FlowLayoutPanel6, "FlowLayoutPanel6")
        Me.FlowLayoutPanel6.Name = "FlowLayoutPanel6"
        resources.ApplyResources(Me.Supercritical, "Supercritical")
        Me.Supercritical.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Supercritical.Name = "Supercritical"
        Me.Supercritical.TabStop = True
        Me.Supercritical.UseVisualStyleBackColor = True
        resources.ApplyResources(Me.Critical, "Critical")
        Me.Critical.Checked = True
        Me.Critical.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Critical.Name = "Critical"
        Me.Critical.TabStop = True
        Me.Critical.UseVisualStyleBackColor = True
        Me.GroupBox9.Controls.Add(Me.FlowLayoutPanel4)
        Me.GroupBox9.Controls.Add(Me.FlowLayoutPanel3)
        Me.GroupBox9.Controls.Add(Me.CheckEGLDisc)
        Me.GroupBox9.Controls.Add(Me.InletCheckBox)
        resources.ApplyResources(Me.GroupBox9, "GroupBox9")
        Me.GroupBox9.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.TabStop = False
        Me.FlowLayoutPanel4.Controls.Add(Me.HDS5Opt)
        Me.FlowLayoutPanel4.Controls.Add(Me.StndOpt)
        resources.ApplyResources(Me.FlowLayoutPanel4, "FlowLayoutPanel4")
        Me.FlowLayoutPanel4.Name = "FlowLayoutPanel4"
        resources.ApplyResources(Me.HDS5Opt, "HDS5Opt")
        Me.HDS5Opt.BackColor = System.Drawing.SystemColors.Control
        Me.HDS5Opt.Cursor = System.Windows.Forms.Cursors.Default
        Me.HDS5Opt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HDS5Opt.Name = "HDS5Opt"
        Me.HDS5Opt.TabStop = True
        Me.HDS5Opt.UseVisualStyleBackColor = False
        resources.ApplyResources(Me.StndOpt, "StndOpt")
        Me.StndOpt.BackColor = System.Drawing.SystemColors.Control
        Me.StndOpt.Checked = True
        Me.StndOpt.Cursor = System.Windows.Forms.Cursors.Default
        Me.StndOpt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.StndOpt.Name = "StndOpt"
        Me.StndOpt.TabStop = True
        Me.StndOpt.UseVisualStyleBackColor = False
        Me.FlowLayoutPanel3.Controls.Add(Me.Label12)
        Me.FlowLayoutPanel3.Controls.Add(Me.HGLOPT)
        resources.ApplyResources(Me.FlowLayoutPanel3, "FlowLayoutPanel3")
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label12.Name = "Label12"
        Me.HGLOPT.BackColor = System.Drawing.SystemColors.Window
        Me.HGLOPT.Cursor = System.Windows.Forms.Cursors.Default
        Me.HGLOPT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.HGLOPT, "HGLOPT")
        Me.HGLOPT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HGLOPT.Name = "HGLOPT"
        resources.ApplyResources(Me.CheckEGLDisc, "CheckEGLDisc")
        Me.CheckEGLDisc.BackColor = System.Drawing.SystemColors.Control
        Me.CheckEGLDisc.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckEGLDisc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckEGLDisc.Name = "CheckEGLDisc"
        Me.CheckEGLDisc.UseVisualStyleBackColor = False
        resources.ApplyResources(Me.InletCheckBox, "InletCheckBox")
        Me.InletCheckBox.BackColor = System.Drawing.SystemColors.Control
        Me.InletCheckBox.Cursor = System.Windows.Forms.Cursors.Default
        Me.InletCheckBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.InletCheckBox.Name = "InletCheckBox"
        Me.InletCheckBox.UseVisualStyleBackColor = False
        Me.GroupBox8.Controls.Add(Me.MinTcBox)
        Me.GroupBox8.Controls.Add(Me.FLOWCHECK)
        Me.GroupBox8.Controls.Add(Me.Label14)
        Me.GroupBox8.Controls.Add(Me.INLETCAP)
        Me.GroupBox8.Controls.Add(Me.TcCheck)
        resources.ApplyResources(Me.GroupBox8, "GroupBox8")
        Me.GroupBox8.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.TabStop = False
        Me.MinTcBox.AcceptsReturn = True
        Me.MinTcBox.BackColor = System.Drawing.SystemColors.Window
        Me.MinTcBox.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.MinTcBox, "MinTcBox")
        Me.MinTcBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MinTcBox.Name = "MinTcBox"
        resources.ApplyResources(Me.FLOWCHECK, "FLOWCHECK")
        Me.FLOWCHECK.BackColor = System.Drawing.SystemColors.Control
        Me.FLOWCHECK.Cursor = System.Windows.Forms.Cursors.Default
        Me.FLOWCHECK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FLOWCHECK.Name = "FLOWCHECK"
        Me.FLOWCHECK.UseVisualStyleBackColor = False
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.BackColor = System.Drawing.SystemColors.Control
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label14.Name = "Label14"
        resources.ApplyResources(Me.INLETCAP, "INLETCAP")
        Me.INLETCAP.BackColor = System.Drawing.SystemColors.Control
        Me.INLETCAP.Cursor = System.Windows.Forms.Cursors.Default
        Me.INLETCAP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.INLETCAP.Name = "INLETCAP"
        Me.INLETCAP.UseVisualStyleBackColor = False
        resources.ApplyResources(Me.TcCheck, "TcCheck")
        Me.TcCheck.BackColor = System.Drawing.SystemColors.Control
        Me.TcCheck.Cursor = System.Windows.Forms.Cursors.Default
        Me.TcCheck.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TcCheck.Name = "TcCheck"
        Me.TcCheck.UseVisualStyleBackColor = False
        Me.GroupBox7.Controls.Add(Me.FlowLayoutPanel2)
        resources.ApplyResources(Me.GroupBox7, "GroupBox7")
        Me.GroupBox7.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.TabStop = False
        Me.FlowLayoutPanel2.Controls.Add(Me.AUTOON)
        Me.FlowLayoutPanel2.Controls.Add(Me.AUTOOFF)
        resources.ApplyResources(Me.FlowLayoutPanel2, "FlowLayoutPanel2")
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        resources.ApplyResources(Me.AUTOON, "AUTOON")
        Me.AUTOON.BackColor = System.Drawing.SystemColors.Control
        Me.AUTOON.Checked = True
        Me.AUTOON.Cursor = System.Windows.Forms.Cursors.Default
        Me.AUTOON.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AUTOON.Name = "AUTOON"
        Me.AUTOON.TabStop = True
        Me.AUTOON.UseVisualStyleBackColor = False
        resources.ApplyResources(Me.AUTOOFF, "AUTOOFF")
        Me.AUTOOFF.BackColor = System.Drawing.SystemColors.Control
        Me.AUTOOFF.Cursor = System.Windows.Forms.Cursors.Default
        Me.AUTOOFF.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AUTOOFF.Name = "AUTOOFF"
        Me.AUTOOFF.TabStop = True
        Me.AUTOOFF.UseVisualStyleBackColor = False
        Me.RESET_Renamed.BackColor = System.Drawing.SystemColors.Control
        Me.RESET_Renamed.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.RESET_Renamed, "RESET_Renamed")
        Me.RESET_Renamed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RESET_Renamed.Name = "RESET_Renamed"
        Me.RESET_Renamed.UseVisualStyleBackColor = False
        Me.HELPBUT.BackColor = System.Drawing.SystemColors.Control
        Me.HELPBUT.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.HELPBUT, "HELPBUT")
        Me.HELPBUT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HELPBUT.Name = "HELPBUT"
        Me.HELPBUT.UseVisualStyleBackColor = False
        Me.OK.BackColor = System.Drawing.SystemColors.Control
        Me.OK.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.OK, "OK")
        Me.OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OK.Name = "OK"
        Me.OK.UseVisualStyleBackColor = False
        Me.AcceptButton = Me.OK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.CancelBut
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.SSTab1)
        Me.Controls.Add(Me.RESET_Renamed)
        Me.Controls.Add(Me.HELPBUT)
        Me.Controls.Add(Me.OK)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "codes"
        Me.ShowInTaskbar = False
        Me.SSTab1.ResumeLayout(False)
        Me._SSTab1_TabPage0.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Frame3D4.ResumeLayout(False)
        Me.Frame3D4.PerformLayout()
        Me.FlowLayoutPanel5.ResumeLayout(False)
        Me.FlowLayoutPanel5.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me._SSTab1_TabPage1.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me._SSTab1_TabPage2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.FlowLayoutPanel6.ResumeLayout(False)
        Me.FlowLayoutPanel6.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.FlowLayoutPanel4.ResumeLayout(False)
        Me.FlowLayoutPanel4.PerformLayout()
        Me.FlowLayoutPanel3.ResumeLayout(False)
        Me.FlowLayoutPanel3.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents FlowLayoutPanel3 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents FlowLayoutPanel4 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents FlowLayoutPanel5 As System.Windows.Forms.FlowLayoutPanel
    Public WithEvents Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents FlowLayoutPanel6 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Supercritical As System.Windows.Forms.RadioButton
    Friend WithEvents Critical As System.Windows.Forms.RadioButton
End Class
