Partial Class Dialog
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Dialog))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me._Station_0 = New System.Windows.Forms.TextBox
        Me._Station_1 = New System.Windows.Forms.TextBox
        Me.SSTab1 = New System.Windows.Forms.TabControl
        Me._SSTab1_TabPage0 = New System.Windows.Forms.TabPage
        Me.SSFrame2 = New System.Windows.Forms.GroupBox
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me._UnitFtLabel_8 = New System.Windows.Forms.Label
        Me._UnitFtLabel_9 = New System.Windows.Forms.Label
        Me._LineFrame_2 = New System.Windows.Forms.GroupBox
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel
        Me._Label1_18 = New System.Windows.Forms.Label
        Me._Label1_19 = New System.Windows.Forms.Label
        Me._Label1_20 = New System.Windows.Forms.Label
        Me.NGElev = New System.Windows.Forms.TextBox
        Me.NGElev1 = New System.Windows.Forms.TextBox
        Me._UnitFtLabel_3 = New System.Windows.Forms.Label
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel
        Me.JLC = New System.Windows.Forms.TextBox
        Me.AutoPanel = New System.Windows.Forms.Label
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel
        Me.PDBUT = New System.Windows.Forms.Button
        Me._UnitInLabel_0 = New System.Windows.Forms.Label
        Me.Rise = New System.Windows.Forms.TextBox
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel
        Me._UnitLabel_6 = New System.Windows.Forms.Label
        Me.IDBUT = New System.Windows.Forms.Button
        Me.SINV = New System.Windows.Forms.TextBox
        Me._Label1_13 = New System.Windows.Forms.Label
        Me._UnitInLabel_1 = New System.Windows.Forms.Label
        Me.INVDN = New System.Windows.Forms.TextBox
        Me._UnitFtLabel_1 = New System.Windows.Forms.Label
        Me._Label1_12 = New System.Windows.Forms.Label
        Me._Label1_11 = New System.Windows.Forms.Label
        Me._Label1_10 = New System.Windows.Forms.Label
        Me._Label1_14 = New System.Windows.Forms.Label
        Me._Label1_15 = New System.Windows.Forms.Label
        Me._UnitFtLabel_2 = New System.Windows.Forms.Label
        Me._Label1_40 = New System.Windows.Forms.Label
        Me._Label1_16 = New System.Windows.Forms.Label
        Me._Label1_17 = New System.Windows.Forms.Label
        Me.NValue = New System.Windows.Forms.ComboBox
        Me.Barrels = New System.Windows.Forms.ComboBox
        Me.Span = New System.Windows.Forms.TextBox
        Me.PType = New System.Windows.Forms.ComboBox
        Me.INVUP = New System.Windows.Forms.TextBox
        Me._LineFrame_1 = New System.Windows.Forms.GroupBox
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.KnownQ = New System.Windows.Forms.TextBox
        Me._Label1_6 = New System.Windows.Forms.Label
        Me._Label1_9 = New System.Windows.Forms.Label
        Me._UnitQLabel_0 = New System.Windows.Forms.Label
        Me._Label1_7 = New System.Windows.Forms.Label
        Me._Label1_8 = New System.Windows.Forms.Label
        Me._UnitLabel_4 = New System.Windows.Forms.Label
        Me.DA = New System.Windows.Forms.TextBox
        Me._UnitLabel_3 = New System.Windows.Forms.Label
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.C = New System.Windows.Forms.TextBox
        Me.Runoff = New System.Windows.Forms.Button
        Me.CNBut = New System.Windows.Forms.Button
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel
        Me.OptionTcFAA = New System.Windows.Forms.RadioButton
        Me.OptionTcTR55 = New System.Windows.Forms.RadioButton
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel
        Me.OptionTcUser = New System.Windows.Forms.RadioButton
        Me.Label4 = New System.Windows.Forms.Label
        Me.FlowLayoutPanel4 = New System.Windows.Forms.FlowLayoutPanel
        Me.Inltime = New System.Windows.Forms.TextBox
        Me.TCBut = New System.Windows.Forms.Button
        Me._LineFrame_0 = New System.Windows.Forms.GroupBox
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me._UnitFtLabel_11 = New System.Windows.Forms.Label
        Me.Easting = New System.Windows.Forms.TextBox
        Me.JTYPE = New System.Windows.Forms.TextBox
        Me.Northing = New System.Windows.Forms.TextBox
        Me._Label1_2 = New System.Windows.Forms.Label
        Me._Label1_3 = New System.Windows.Forms.Label
        Me._Label1_4 = New System.Windows.Forms.Label
        Me._Label1_32 = New System.Windows.Forms.Label
        Me._Label1_36 = New System.Windows.Forms.Label
        Me.AngleTXT = New System.Windows.Forms.TextBox
        Me.LineLength = New System.Windows.Forms.TextBox
        Me._Label1_5 = New System.Windows.Forms.Label
        Me.DNLN = New System.Windows.Forms.TextBox
        Me._UnitFtLabel_10 = New System.Windows.Forms.Label
        Me._UnitLabel_1 = New System.Windows.Forms.Label
        Me._UnitFtLabel_0 = New System.Windows.Forms.Label
        Me._LineIdPanel_0 = New LightSinkedPanel
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel
        Me.LineID = New System.Windows.Forms.TextBox
        Me._Label1_1 = New System.Windows.Forms.Label
        Me._LineNo_1 = New System.Windows.Forms.Label
        Me._SSTab1_TabPage1 = New System.Windows.Forms.TabPage
        Me.SSFrame1 = New System.Windows.Forms.GroupBox
        Me.TableLayoutPanel22 = New System.Windows.Forms.TableLayoutPanel
        Me.StrWidth = New System.Windows.Forms.TextBox
        Me._Label1_37 = New System.Windows.Forms.Label
        Me.StrLength = New System.Windows.Forms.TextBox
        Me._Label1_38 = New System.Windows.Forms.Label
        Me.StrShape = New System.Windows.Forms.ComboBox
        Me._Label1_39 = New System.Windows.Forms.Label
        Me._UnitFtLabel_13 = New System.Windows.Forms.Label
        Me._UnitFtLabel_12 = New System.Windows.Forms.Label
        Me._InletFrames_4 = New System.Windows.Forms.GroupBox
        Me.TableLayoutPanel20 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel21 = New System.Windows.Forms.TableLayoutPanel
        Me.DEPRESSEDTXT = New System.Windows.Forms.TextBox
        Me._UnitInLabel_3 = New System.Windows.Forms.Label
        Me.GWidth = New System.Windows.Forms.TextBox
        Me.GSlope = New System.Windows.Forms.TextBox
        Me._Label1_31 = New System.Windows.Forms.Label
        Me.CSlopeSw = New System.Windows.Forms.TextBox
        Me._Label1_30 = New System.Windows.Forms.Label
        Me._UnitFtLabel_7 = New System.Windows.Forms.Label
        Me.GUTTERN = New System.Windows.Forms.ComboBox
        Me._UnitSlopeLabel_2 = New System.Windows.Forms.Label
        Me._Label1_29 = New System.Windows.Forms.Label
        Me._Label1_0 = New System.Windows.Forms.Label
        Me.CSlopeSx = New System.Windows.Forms.TextBox
        Me._Label1_33 = New System.Windows.Forms.Label
        Me._UnitSlopeLabel_1 = New System.Windows.Forms.Label
        Me._Label1_34 = New System.Windows.Forms.Label
        Me._UnitSlopeLabel_0 = New System.Windows.Forms.Label
        Me._InletFrames_2 = New System.Windows.Forms.GroupBox
        Me.TableLayoutPanel16 = New System.Windows.Forms.TableLayoutPanel
        Me._Label1_25 = New System.Windows.Forms.Label
        Me._Label1_26 = New System.Windows.Forms.Label
        Me._Label1_27 = New System.Windows.Forms.Label
        Me.TableLayoutPanel17 = New System.Windows.Forms.TableLayoutPanel
        Me.GLENGTHTXT = New System.Windows.Forms.TextBox
        Me.GLBUT = New System.Windows.Forms.Button
        Me._UnitFtLabel_6 = New System.Windows.Forms.Label
        Me.TableLayoutPanel18 = New System.Windows.Forms.TableLayoutPanel
        Me._UnitFtLabel_5 = New System.Windows.Forms.Label
        Me.GWIDTHTXT = New System.Windows.Forms.TextBox
        Me.TableLayoutPanel19 = New System.Windows.Forms.TableLayoutPanel
        Me.OPENAREATXT = New System.Windows.Forms.TextBox
        Me.GABUT = New System.Windows.Forms.Button
        Me.UnitSqftLabel = New System.Windows.Forms.Label
        Me._InletFrames_1 = New System.Windows.Forms.GroupBox
        Me.TableLayoutPanel13 = New System.Windows.Forms.TableLayoutPanel
        Me._Label1_23 = New System.Windows.Forms.Label
        Me._Label1_24 = New System.Windows.Forms.Label
        Me.TableLayoutPanel14 = New System.Windows.Forms.TableLayoutPanel
        Me._UnitInLabel_2 = New System.Windows.Forms.Label
        Me.THROATHTTXT = New System.Windows.Forms.TextBox
        Me.TableLayoutPanel15 = New System.Windows.Forms.TableLayoutPanel
        Me.CURBLENTXT = New System.Windows.Forms.TextBox
        Me.CLBUT = New System.Windows.Forms.Button
        Me._UnitFtLabel_4 = New System.Windows.Forms.Label
        Me._InletFrames_5 = New System.Windows.Forms.GroupBox
        Me.FlowLayoutPanel7 = New System.Windows.Forms.FlowLayoutPanel
        Me._Label1_35 = New System.Windows.Forms.Label
        Me.CAPTXT = New System.Windows.Forms.TextBox
        Me._UnitQLabel_1 = New System.Windows.Forms.Label
        Me.CAPBUT = New System.Windows.Forms.Button
        Me._InletFrames_0 = New System.Windows.Forms.GroupBox
        Me.TableLayoutPanel11 = New System.Windows.Forms.TableLayoutPanel
        Me._Label1_21 = New System.Windows.Forms.Label
        Me.BYPASS = New System.Windows.Forms.ComboBox
        Me._Label1_28 = New System.Windows.Forms.Label
        Me.TableLayoutPanel12 = New System.Windows.Forms.TableLayoutPanel
        Me.DefaultBut = New System.Windows.Forms.Button
        Me.JTYPEI = New System.Windows.Forms.ComboBox
        Me.FlowLayoutPanel5 = New System.Windows.Forms.FlowLayoutPanel
        Me.GRADE = New System.Windows.Forms.RadioButton
        Me.SAG = New System.Windows.Forms.RadioButton
        Me.SSPanel1 = New LightSinkedPanel
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel
        Me.INLETIDTXT = New System.Windows.Forms.TextBox
        Me._Label1_22 = New System.Windows.Forms.Label
        Me._LineNo_0 = New System.Windows.Forms.Label
        Me.OKButton = New System.Windows.Forms.Button
        Me.AddBut = New System.Windows.Forms.Button
        Me.GlobalBut = New System.Windows.Forms.Button
        Me.CancelButton_Renamed = New System.Windows.Forms.Button
        Me.HehpBut = New System.Windows.Forms.Button
        Me.HOMEBUT = New System.Windows.Forms.Button
        Me.BACK = New System.Windows.Forms.Button
        Me.NEXTBUT = New System.Windows.Forms.Button
        Me.ENDBUT = New System.Windows.Forms.Button
        Me._LineIdPanel_1 = New LightSinkedPanel
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.SSTab1.SuspendLayout()
        Me._SSTab1_TabPage0.SuspendLayout()
        Me.SSFrame2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me._LineFrame_2.SuspendLayout()
        Me.TableLayoutPanel9.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me._LineFrame_1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.FlowLayoutPanel3.SuspendLayout()
        Me.FlowLayoutPanel4.SuspendLayout()
        Me._LineFrame_0.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me._LineIdPanel_0.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me._SSTab1_TabPage1.SuspendLayout()
        Me.SSFrame1.SuspendLayout()
        Me.TableLayoutPanel22.SuspendLayout()
        Me._InletFrames_4.SuspendLayout()
        Me.TableLayoutPanel20.SuspendLayout()
        Me.TableLayoutPanel21.SuspendLayout()
        Me._InletFrames_2.SuspendLayout()
        Me.TableLayoutPanel16.SuspendLayout()
        Me.TableLayoutPanel17.SuspendLayout()
        Me.TableLayoutPanel18.SuspendLayout()
        Me.TableLayoutPanel19.SuspendLayout()
        Me._InletFrames_1.SuspendLayout()
        Me.TableLayoutPanel13.SuspendLayout()
        Me.TableLayoutPanel14.SuspendLayout()
        Me.TableLayoutPanel15.SuspendLayout()
        Me._InletFrames_5.SuspendLayout()
        Me.FlowLayoutPanel7.SuspendLayout()
        Me._InletFrames_0.SuspendLayout()
        Me.TableLayoutPanel11.SuspendLayout()
        Me.TableLayoutPanel12.SuspendLayout()
        Me.FlowLayoutPanel5.SuspendLayout()
        Me.SSPanel1.SuspendLayout()
        Me.TableLayoutPanel10.SuspendLayout()
        Me._LineIdPanel_1.SuspendLayout()
        Me.SuspendLayout()
        '
        '_Station_0
        '
        Me._Station_0.AcceptsReturn = True
        Me._Station_0.BackColor = System.Drawing.SystemColors.Window
        Me._Station_0.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me._Station_0, "_Station_0")
        Me._Station_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Station_0.Name = "_Station_0"
        Me.ToolTip1.SetToolTip(Me._Station_0, resources.GetString("_Station_0.ToolTip"))
        '
        '_Station_1
        '
        Me._Station_1.AcceptsReturn = True
        Me._Station_1.BackColor = System.Drawing.SystemColors.Window
        Me._Station_1.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me._Station_1, "_Station_1")
        Me._Station_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Station_1.Name = "_Station_1"
        Me.ToolTip1.SetToolTip(Me._Station_1, resources.GetString("_Station_1.ToolTip"))
        '
        'SSTab1
        '
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage0)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage1)
        resources.ApplyResources(Me.SSTab1, "SSTab1")
        Me.SSTab1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.SSTab1.Name = "SSTab1"
        Me.SSTab1.SelectedIndex = 0
        Me.SSTab1.TabStop = False
        '
        '_SSTab1_TabPage0
        '
        Me._SSTab1_TabPage0.Controls.Add(Me.SSFrame2)
        Me._SSTab1_TabPage0.Controls.Add(Me._LineFrame_2)
        Me._SSTab1_TabPage0.Controls.Add(Me._LineFrame_1)
        Me._SSTab1_TabPage0.Controls.Add(Me._LineFrame_0)
        Me._SSTab1_TabPage0.Controls.Add(Me._LineIdPanel_0)
        resources.ApplyResources(Me._SSTab1_TabPage0, "_SSTab1_TabPage0")
        Me._SSTab1_TabPage0.Name = "_SSTab1_TabPage0"
        '
        'SSFrame2
        '
        Me.SSFrame2.Controls.Add(Me.TableLayoutPanel3)
        resources.ApplyResources(Me.SSFrame2, "SSFrame2")
        Me.SSFrame2.ForeColor = System.Drawing.Color.Navy
        Me.SSFrame2.Name = "SSFrame2"
        Me.SSFrame2.TabStop = False
        '
        'TableLayoutPanel3
        '
        resources.ApplyResources(Me.TableLayoutPanel3, "TableLayoutPanel3")
        Me.TableLayoutPanel3.Controls.Add(Me.Label3, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me._Station_0, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me._Station_1, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me._UnitFtLabel_8, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me._UnitFtLabel_9, 2, 1)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Name = "Label3"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Name = "Label2"
        '
        '_UnitFtLabel_8
        '
        resources.ApplyResources(Me._UnitFtLabel_8, "_UnitFtLabel_8")
        Me._UnitFtLabel_8.BackColor = System.Drawing.Color.Transparent
        Me._UnitFtLabel_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._UnitFtLabel_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UnitFtLabel_8.Name = "_UnitFtLabel_8"
        '
        '_UnitFtLabel_9
        '
        resources.ApplyResources(Me._UnitFtLabel_9, "_UnitFtLabel_9")
        Me._UnitFtLabel_9.BackColor = System.Drawing.Color.Transparent
        Me._UnitFtLabel_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._UnitFtLabel_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UnitFtLabel_9.Name = "_UnitFtLabel_9"
        '
        '_LineFrame_2
        '
        Me._LineFrame_2.Controls.Add(Me.TableLayoutPanel9)
        Me._LineFrame_2.Controls.Add(Me.TableLayoutPanel5)
        resources.ApplyResources(Me._LineFrame_2, "_LineFrame_2")
        Me._LineFrame_2.ForeColor = System.Drawing.Color.Navy
        Me._LineFrame_2.Name = "_LineFrame_2"
        Me._LineFrame_2.TabStop = False
        '
        'TableLayoutPanel9
        '
        resources.ApplyResources(Me.TableLayoutPanel9, "TableLayoutPanel9")
        Me.TableLayoutPanel9.Controls.Add(Me._Label1_18, 0, 0)
        Me.TableLayoutPanel9.Controls.Add(Me._Label1_19, 2, 1)
        Me.TableLayoutPanel9.Controls.Add(Me._Label1_20, 1, 1)
        Me.TableLayoutPanel9.Controls.Add(Me.NGElev, 2, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.NGElev1, 1, 0)
        Me.TableLayoutPanel9.Controls.Add(Me._UnitFtLabel_3, 3, 0)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        '
        '_Label1_18
        '
        resources.ApplyResources(Me._Label1_18, "_Label1_18")
        Me._Label1_18.BackColor = System.Drawing.Color.Transparent
        Me._Label1_18.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_18.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_18.Name = "_Label1_18"
        '
        '_Label1_19
        '
        resources.ApplyResources(Me._Label1_19, "_Label1_19")
        Me._Label1_19.BackColor = System.Drawing.Color.Transparent
        Me._Label1_19.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_19.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_19.Name = "_Label1_19"
        '
        '_Label1_20
        '
        resources.ApplyResources(Me._Label1_20, "_Label1_20")
        Me._Label1_20.BackColor = System.Drawing.Color.Transparent
        Me._Label1_20.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_20.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_20.Name = "_Label1_20"
        '
        'NGElev
        '
        Me.NGElev.AcceptsReturn = True
        Me.NGElev.BackColor = System.Drawing.SystemColors.Window
        Me.NGElev.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.NGElev, "NGElev")
        Me.NGElev.ForeColor = System.Drawing.SystemColors.WindowText
        Me.NGElev.Name = "NGElev"
        '
        'NGElev1
        '
        Me.NGElev1.AcceptsReturn = True
        Me.NGElev1.BackColor = System.Drawing.SystemColors.Window
        Me.NGElev1.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.NGElev1, "NGElev1")
        Me.NGElev1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.NGElev1.Name = "NGElev1"
        '
        '_UnitFtLabel_3
        '
        resources.ApplyResources(Me._UnitFtLabel_3, "_UnitFtLabel_3")
        Me._UnitFtLabel_3.BackColor = System.Drawing.SystemColors.Control
        Me._UnitFtLabel_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._UnitFtLabel_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UnitFtLabel_3.Name = "_UnitFtLabel_3"
        '
        'TableLayoutPanel5
        '
        resources.ApplyResources(Me.TableLayoutPanel5, "TableLayoutPanel5")
        Me.TableLayoutPanel5.Controls.Add(Me.TableLayoutPanel8, 1, 8)
        Me.TableLayoutPanel5.Controls.Add(Me.TableLayoutPanel7, 1, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.TableLayoutPanel6, 1, 1)
        Me.TableLayoutPanel5.Controls.Add(Me._Label1_13, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me._UnitInLabel_1, 2, 5)
        Me.TableLayoutPanel5.Controls.Add(Me.INVDN, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me._UnitFtLabel_1, 2, 0)
        Me.TableLayoutPanel5.Controls.Add(Me._Label1_12, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me._Label1_11, 0, 2)
        Me.TableLayoutPanel5.Controls.Add(Me._Label1_10, 0, 3)
        Me.TableLayoutPanel5.Controls.Add(Me._Label1_14, 0, 4)
        Me.TableLayoutPanel5.Controls.Add(Me._Label1_15, 0, 5)
        Me.TableLayoutPanel5.Controls.Add(Me._UnitFtLabel_2, 2, 2)
        Me.TableLayoutPanel5.Controls.Add(Me._Label1_40, 0, 6)
        Me.TableLayoutPanel5.Controls.Add(Me._Label1_16, 0, 7)
        Me.TableLayoutPanel5.Controls.Add(Me._Label1_17, 0, 8)
        Me.TableLayoutPanel5.Controls.Add(Me.NValue, 1, 7)
        Me.TableLayoutPanel5.Controls.Add(Me.Barrels, 1, 6)
        Me.TableLayoutPanel5.Controls.Add(Me.Span, 1, 5)
        Me.TableLayoutPanel5.Controls.Add(Me.PType, 1, 4)
        Me.TableLayoutPanel5.Controls.Add(Me.INVUP, 1, 2)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        '
        'TableLayoutPanel8
        '
        resources.ApplyResources(Me.TableLayoutPanel8, "TableLayoutPanel8")
        Me.TableLayoutPanel8.Controls.Add(Me.JLC, 0, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.AutoPanel, 1, 0)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        '
        'JLC
        '
        Me.JLC.AcceptsReturn = True
        Me.JLC.BackColor = System.Drawing.SystemColors.Window
        Me.JLC.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.JLC, "JLC")
        Me.JLC.ForeColor = System.Drawing.SystemColors.WindowText
        Me.JLC.Name = "JLC"
        '
        'AutoPanel
        '
        resources.ApplyResources(Me.AutoPanel, "AutoPanel")
        Me.AutoPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.AutoPanel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AutoPanel.Name = "AutoPanel"
        '
        'TableLayoutPanel7
        '
        resources.ApplyResources(Me.TableLayoutPanel7, "TableLayoutPanel7")
        Me.TableLayoutPanel7.Controls.Add(Me.PDBUT, 2, 0)
        Me.TableLayoutPanel7.Controls.Add(Me._UnitInLabel_0, 1, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.Rise, 0, 0)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        '
        'PDBUT
        '
        Me.PDBUT.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.PDBUT, "PDBUT")
        Me.PDBUT.Name = "PDBUT"
        Me.PDBUT.UseVisualStyleBackColor = True
        '
        '_UnitInLabel_0
        '
        resources.ApplyResources(Me._UnitInLabel_0, "_UnitInLabel_0")
        Me._UnitInLabel_0.BackColor = System.Drawing.SystemColors.Control
        Me._UnitInLabel_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._UnitInLabel_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UnitInLabel_0.Name = "_UnitInLabel_0"
        '
        'Rise
        '
        Me.Rise.AcceptsReturn = True
        Me.Rise.BackColor = System.Drawing.SystemColors.Window
        Me.Rise.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.Rise, "Rise")
        Me.Rise.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Rise.Name = "Rise"
        '
        'TableLayoutPanel6
        '
        resources.ApplyResources(Me.TableLayoutPanel6, "TableLayoutPanel6")
        Me.TableLayoutPanel6.Controls.Add(Me._UnitLabel_6, 1, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.IDBUT, 2, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.SINV, 0, 0)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        '
        '_UnitLabel_6
        '
        resources.ApplyResources(Me._UnitLabel_6, "_UnitLabel_6")
        Me._UnitLabel_6.BackColor = System.Drawing.SystemColors.Control
        Me._UnitLabel_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._UnitLabel_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UnitLabel_6.Name = "_UnitLabel_6"
        '
        'IDBUT
        '
        Me.IDBUT.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.IDBUT, "IDBUT")
        Me.IDBUT.Name = "IDBUT"
        Me.IDBUT.UseVisualStyleBackColor = True
        '
        'SINV
        '
        Me.SINV.AcceptsReturn = True
        Me.SINV.BackColor = System.Drawing.SystemColors.Window
        Me.SINV.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.SINV, "SINV")
        Me.SINV.ForeColor = System.Drawing.SystemColors.WindowText
        Me.SINV.Name = "SINV"
        '
        '_Label1_13
        '
        resources.ApplyResources(Me._Label1_13, "_Label1_13")
        Me._Label1_13.BackColor = System.Drawing.Color.Transparent
        Me._Label1_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_13.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_13.Name = "_Label1_13"
        '
        '_UnitInLabel_1
        '
        resources.ApplyResources(Me._UnitInLabel_1, "_UnitInLabel_1")
        Me._UnitInLabel_1.BackColor = System.Drawing.SystemColors.Control
        Me._UnitInLabel_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._UnitInLabel_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UnitInLabel_1.Name = "_UnitInLabel_1"
        '
        'INVDN
        '
        Me.INVDN.AcceptsReturn = True
        Me.INVDN.BackColor = System.Drawing.SystemColors.Window
        Me.INVDN.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.INVDN, "INVDN")
        Me.INVDN.ForeColor = System.Drawing.SystemColors.WindowText
        Me.INVDN.Name = "INVDN"
        '
        '_UnitFtLabel_1
        '
        resources.ApplyResources(Me._UnitFtLabel_1, "_UnitFtLabel_1")
        Me._UnitFtLabel_1.BackColor = System.Drawing.SystemColors.Control
        Me._UnitFtLabel_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._UnitFtLabel_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UnitFtLabel_1.Name = "_UnitFtLabel_1"
        '
        '_Label1_12
        '
        resources.ApplyResources(Me._Label1_12, "_Label1_12")
        Me._Label1_12.BackColor = System.Drawing.Color.Transparent
        Me._Label1_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_12.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_12.Name = "_Label1_12"
        '
        '_Label1_11
        '
        resources.ApplyResources(Me._Label1_11, "_Label1_11")
        Me._Label1_11.BackColor = System.Drawing.Color.Transparent
        Me._Label1_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_11.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_11.Name = "_Label1_11"
        '
        '_Label1_10
        '
        resources.ApplyResources(Me._Label1_10, "_Label1_10")
        Me._Label1_10.BackColor = System.Drawing.Color.Transparent
        Me._Label1_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_10.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_10.Name = "_Label1_10"
        '
        '_Label1_14
        '
        resources.ApplyResources(Me._Label1_14, "_Label1_14")
        Me._Label1_14.BackColor = System.Drawing.Color.Transparent
        Me._Label1_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_14.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_14.Name = "_Label1_14"
        '
        '_Label1_15
        '
        resources.ApplyResources(Me._Label1_15, "_Label1_15")
        Me._Label1_15.BackColor = System.Drawing.Color.Transparent
        Me._Label1_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_15.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_15.Name = "_Label1_15"
        '
        '_UnitFtLabel_2
        '
        resources.ApplyResources(Me._UnitFtLabel_2, "_UnitFtLabel_2")
        Me._UnitFtLabel_2.BackColor = System.Drawing.SystemColors.Control
        Me._UnitFtLabel_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._UnitFtLabel_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UnitFtLabel_2.Name = "_UnitFtLabel_2"
        '
        '_Label1_40
        '
        resources.ApplyResources(Me._Label1_40, "_Label1_40")
        Me._Label1_40.BackColor = System.Drawing.Color.Transparent
        Me._Label1_40.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_40.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_40.Name = "_Label1_40"
        '
        '_Label1_16
        '
        resources.ApplyResources(Me._Label1_16, "_Label1_16")
        Me._Label1_16.BackColor = System.Drawing.Color.Transparent
        Me._Label1_16.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_16.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_16.Name = "_Label1_16"
        '
        '_Label1_17
        '
        resources.ApplyResources(Me._Label1_17, "_Label1_17")
        Me._Label1_17.BackColor = System.Drawing.Color.Transparent
        Me._Label1_17.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_17.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_17.Name = "_Label1_17"
        '
        'NValue
        '
        Me.NValue.BackColor = System.Drawing.Color.White
        Me.NValue.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.NValue, "NValue")
        Me.NValue.ForeColor = System.Drawing.SystemColors.WindowText
        Me.NValue.Name = "NValue"
        '
        'Barrels
        '
        Me.Barrels.BackColor = System.Drawing.SystemColors.Window
        Me.Barrels.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Barrels, "Barrels")
        Me.Barrels.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Barrels.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Barrels.Name = "Barrels"
        '
        'Span
        '
        Me.Span.AcceptsReturn = True
        Me.Span.BackColor = System.Drawing.SystemColors.Window
        Me.Span.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.Span, "Span")
        Me.Span.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Span.Name = "Span"
        '
        'PType
        '
        Me.PType.BackColor = System.Drawing.SystemColors.Window
        Me.PType.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.PType, "PType")
        Me.PType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PType.Name = "PType"
        '
        'INVUP
        '
        Me.INVUP.AcceptsReturn = True
        Me.INVUP.BackColor = System.Drawing.SystemColors.Window
        Me.INVUP.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.INVUP, "INVUP")
        Me.INVUP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.INVUP.Name = "INVUP"
        '
        '_LineFrame_1
        '
        Me._LineFrame_1.Controls.Add(Me.TableLayoutPanel1)
        resources.ApplyResources(Me._LineFrame_1, "_LineFrame_1")
        Me._LineFrame_1.ForeColor = System.Drawing.Color.Navy
        Me._LineFrame_1.Name = "_LineFrame_1"
        Me._LineFrame_1.TabStop = False
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.KnownQ, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me._Label1_6, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me._Label1_9, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me._UnitQLabel_0, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me._Label1_7, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me._Label1_8, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me._UnitLabel_4, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.DA, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me._UnitLabel_3, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel1, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel2, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel3, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel4, 1, 4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'KnownQ
        '
        Me.KnownQ.AcceptsReturn = True
        Me.KnownQ.BackColor = System.Drawing.SystemColors.Window
        Me.KnownQ.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.KnownQ, "KnownQ")
        Me.KnownQ.ForeColor = System.Drawing.SystemColors.WindowText
        Me.KnownQ.Name = "KnownQ"
        '
        '_Label1_6
        '
        resources.ApplyResources(Me._Label1_6, "_Label1_6")
        Me._Label1_6.BackColor = System.Drawing.Color.Transparent
        Me._Label1_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_6.Name = "_Label1_6"
        '
        '_Label1_9
        '
        resources.ApplyResources(Me._Label1_9, "_Label1_9")
        Me._Label1_9.BackColor = System.Drawing.Color.Transparent
        Me._Label1_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_9.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_9.Name = "_Label1_9"
        '
        '_UnitQLabel_0
        '
        resources.ApplyResources(Me._UnitQLabel_0, "_UnitQLabel_0")
        Me._UnitQLabel_0.BackColor = System.Drawing.SystemColors.Control
        Me._UnitQLabel_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._UnitQLabel_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UnitQLabel_0.Name = "_UnitQLabel_0"
        '
        '_Label1_7
        '
        resources.ApplyResources(Me._Label1_7, "_Label1_7")
        Me._Label1_7.BackColor = System.Drawing.Color.Transparent
        Me._Label1_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_7.Name = "_Label1_7"
        '
        '_Label1_8
        '
        resources.ApplyResources(Me._Label1_8, "_Label1_8")
        Me._Label1_8.BackColor = System.Drawing.Color.Transparent
        Me._Label1_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_8.Name = "_Label1_8"
        '
        '_UnitLabel_4
        '
        resources.ApplyResources(Me._UnitLabel_4, "_UnitLabel_4")
        Me._UnitLabel_4.BackColor = System.Drawing.SystemColors.Control
        Me._UnitLabel_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._UnitLabel_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UnitLabel_4.Name = "_UnitLabel_4"
        '
        'DA
        '
        Me.DA.AcceptsReturn = True
        Me.DA.BackColor = System.Drawing.SystemColors.Window
        Me.DA.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.DA, "DA")
        Me.DA.ForeColor = System.Drawing.SystemColors.WindowText
        Me.DA.Name = "DA"
        '
        '_UnitLabel_3
        '
        resources.ApplyResources(Me._UnitLabel_3, "_UnitLabel_3")
        Me._UnitLabel_3.BackColor = System.Drawing.SystemColors.Control
        Me._UnitLabel_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._UnitLabel_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UnitLabel_3.Name = "_UnitLabel_3"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.C)
        Me.FlowLayoutPanel1.Controls.Add(Me.Runoff)
        Me.FlowLayoutPanel1.Controls.Add(Me.CNBut)
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'C
        '
        Me.C.AcceptsReturn = True
        Me.C.BackColor = System.Drawing.SystemColors.Window
        Me.C.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.C, "C")
        Me.C.ForeColor = System.Drawing.SystemColors.WindowText
        Me.C.Name = "C"
        '
        'Runoff
        '
        Me.Runoff.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.Runoff, "Runoff")
        Me.Runoff.Name = "Runoff"
        Me.Runoff.UseVisualStyleBackColor = True
        '
        'CNBut
        '
        resources.ApplyResources(Me.CNBut, "CNBut")
        Me.CNBut.Name = "CNBut"
        Me.CNBut.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.Controls.Add(Me.OptionTcFAA)
        Me.FlowLayoutPanel2.Controls.Add(Me.OptionTcTR55)
        resources.ApplyResources(Me.FlowLayoutPanel2, "FlowLayoutPanel2")
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        '
        'OptionTcFAA
        '
        resources.ApplyResources(Me.OptionTcFAA, "OptionTcFAA")
        Me.OptionTcFAA.BackColor = System.Drawing.SystemColors.Control
        Me.OptionTcFAA.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptionTcFAA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptionTcFAA.Name = "OptionTcFAA"
        Me.OptionTcFAA.TabStop = True
        Me.OptionTcFAA.UseVisualStyleBackColor = False
        '
        'OptionTcTR55
        '
        resources.ApplyResources(Me.OptionTcTR55, "OptionTcTR55")
        Me.OptionTcTR55.BackColor = System.Drawing.SystemColors.Control
        Me.OptionTcTR55.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptionTcTR55.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptionTcTR55.Name = "OptionTcTR55"
        Me.OptionTcTR55.TabStop = True
        Me.OptionTcTR55.UseVisualStyleBackColor = False
        '
        'FlowLayoutPanel3
        '
        resources.ApplyResources(Me.FlowLayoutPanel3, "FlowLayoutPanel3")
        Me.FlowLayoutPanel3.Controls.Add(Me.OptionTcUser)
        Me.FlowLayoutPanel3.Controls.Add(Me.Label4)
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        '
        'OptionTcUser
        '
        resources.ApplyResources(Me.OptionTcUser, "OptionTcUser")
        Me.OptionTcUser.BackColor = System.Drawing.SystemColors.Control
        Me.OptionTcUser.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptionTcUser.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptionTcUser.Name = "OptionTcUser"
        Me.OptionTcUser.TabStop = True
        Me.OptionTcUser.UseVisualStyleBackColor = False
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label4.Name = "Label4"
        '
        'FlowLayoutPanel4
        '
        Me.FlowLayoutPanel4.Controls.Add(Me.Inltime)
        Me.FlowLayoutPanel4.Controls.Add(Me.TCBut)
        resources.ApplyResources(Me.FlowLayoutPanel4, "FlowLayoutPanel4")
        Me.FlowLayoutPanel4.Name = "FlowLayoutPanel4"
        '
        'Inltime
        '
        Me.Inltime.AcceptsReturn = True
        Me.Inltime.BackColor = System.Drawing.SystemColors.Window
        Me.Inltime.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.Inltime, "Inltime")
        Me.Inltime.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Inltime.Name = "Inltime"
        '
        'TCBut
        '
        Me.TCBut.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.TCBut, "TCBut")
        Me.TCBut.Name = "TCBut"
        Me.TCBut.UseVisualStyleBackColor = True
        '
        '_LineFrame_0
        '
        Me._LineFrame_0.Controls.Add(Me.TableLayoutPanel2)
        resources.ApplyResources(Me._LineFrame_0, "_LineFrame_0")
        Me._LineFrame_0.ForeColor = System.Drawing.Color.Navy
        Me._LineFrame_0.Name = "_LineFrame_0"
        Me._LineFrame_0.TabStop = False
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me._UnitFtLabel_11, 2, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Easting, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.JTYPE, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.Northing, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me._Label1_2, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me._Label1_3, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me._Label1_4, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me._Label1_32, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me._Label1_36, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.AngleTXT, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.LineLength, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me._Label1_5, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.DNLN, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me._UnitFtLabel_10, 2, 3)
        Me.TableLayoutPanel2.Controls.Add(Me._UnitLabel_1, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me._UnitFtLabel_0, 2, 1)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        '_UnitFtLabel_11
        '
        resources.ApplyResources(Me._UnitFtLabel_11, "_UnitFtLabel_11")
        Me._UnitFtLabel_11.BackColor = System.Drawing.Color.Transparent
        Me._UnitFtLabel_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._UnitFtLabel_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UnitFtLabel_11.Name = "_UnitFtLabel_11"
        '
        'Easting
        '
        Me.Easting.AcceptsReturn = True
        Me.Easting.BackColor = System.Drawing.SystemColors.Window
        Me.Easting.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.Easting, "Easting")
        Me.Easting.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Easting.Name = "Easting"
        '
        'JTYPE
        '
        Me.JTYPE.AcceptsReturn = True
        Me.JTYPE.BackColor = System.Drawing.SystemColors.Window
        Me.JTYPE.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.JTYPE, "JTYPE")
        Me.JTYPE.ForeColor = System.Drawing.SystemColors.WindowText
        Me.JTYPE.Name = "JTYPE"
        Me.JTYPE.TabStop = False
        '
        'Northing
        '
        Me.Northing.AcceptsReturn = True
        Me.Northing.BackColor = System.Drawing.SystemColors.Window
        Me.Northing.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.Northing, "Northing")
        Me.Northing.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Northing.Name = "Northing"
        '
        '_Label1_2
        '
        resources.ApplyResources(Me._Label1_2, "_Label1_2")
        Me._Label1_2.BackColor = System.Drawing.Color.Transparent
        Me._Label1_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_2.Name = "_Label1_2"
        '
        '_Label1_3
        '
        resources.ApplyResources(Me._Label1_3, "_Label1_3")
        Me._Label1_3.BackColor = System.Drawing.Color.Transparent
        Me._Label1_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_3.Name = "_Label1_3"
        '
        '_Label1_4
        '
        resources.ApplyResources(Me._Label1_4, "_Label1_4")
        Me._Label1_4.BackColor = System.Drawing.Color.Transparent
        Me._Label1_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_4.Name = "_Label1_4"
        '
        '_Label1_32
        '
        resources.ApplyResources(Me._Label1_32, "_Label1_32")
        Me._Label1_32.BackColor = System.Drawing.Color.Transparent
        Me._Label1_32.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_32.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_32.Name = "_Label1_32"
        '
        '_Label1_36
        '
        resources.ApplyResources(Me._Label1_36, "_Label1_36")
        Me._Label1_36.BackColor = System.Drawing.Color.Transparent
        Me._Label1_36.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_36.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_36.Name = "_Label1_36"
        '
        'AngleTXT
        '
        Me.AngleTXT.AcceptsReturn = True
        Me.AngleTXT.BackColor = System.Drawing.SystemColors.Window
        Me.AngleTXT.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.AngleTXT, "AngleTXT")
        Me.AngleTXT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.AngleTXT.Name = "AngleTXT"
        '
        'LineLength
        '
        Me.LineLength.AcceptsReturn = True
        Me.LineLength.BackColor = System.Drawing.SystemColors.Window
        Me.LineLength.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.LineLength, "LineLength")
        Me.LineLength.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LineLength.Name = "LineLength"
        '
        '_Label1_5
        '
        resources.ApplyResources(Me._Label1_5, "_Label1_5")
        Me._Label1_5.BackColor = System.Drawing.Color.Transparent
        Me._Label1_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_5.Name = "_Label1_5"
        '
        'DNLN
        '
        Me.DNLN.AcceptsReturn = True
        Me.DNLN.BackColor = System.Drawing.SystemColors.Window
        Me.DNLN.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.DNLN, "DNLN")
        Me.DNLN.ForeColor = System.Drawing.SystemColors.WindowText
        Me.DNLN.Name = "DNLN"
        '
        '_UnitFtLabel_10
        '
        resources.ApplyResources(Me._UnitFtLabel_10, "_UnitFtLabel_10")
        Me._UnitFtLabel_10.BackColor = System.Drawing.Color.Transparent
        Me._UnitFtLabel_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._UnitFtLabel_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UnitFtLabel_10.Name = "_UnitFtLabel_10"
        '
        '_UnitLabel_1
        '
        resources.ApplyResources(Me._UnitLabel_1, "_UnitLabel_1")
        Me._UnitLabel_1.BackColor = System.Drawing.SystemColors.Control
        Me._UnitLabel_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._UnitLabel_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UnitLabel_1.Name = "_UnitLabel_1"
        '
        '_UnitFtLabel_0
        '
        resources.ApplyResources(Me._UnitFtLabel_0, "_UnitFtLabel_0")
        Me._UnitFtLabel_0.BackColor = System.Drawing.SystemColors.Control
        Me._UnitFtLabel_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._UnitFtLabel_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UnitFtLabel_0.Name = "_UnitFtLabel_0"
        '
        '_LineIdPanel_0
        '
        Me._LineIdPanel_0.Controls.Add(Me.TableLayoutPanel4)
        resources.ApplyResources(Me._LineIdPanel_0, "_LineIdPanel_0")
        Me._LineIdPanel_0.Name = "_LineIdPanel_0"
        Me._LineIdPanel_0.Tag = "SSPanel"
        '
        'TableLayoutPanel4
        '
        resources.ApplyResources(Me.TableLayoutPanel4, "TableLayoutPanel4")
        Me.TableLayoutPanel4.Controls.Add(Me.LineID, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me._Label1_1, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me._LineNo_1, 0, 0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        '
        'LineID
        '
        Me.LineID.AcceptsReturn = True
        Me.LineID.BackColor = System.Drawing.SystemColors.Window
        Me.LineID.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.LineID, "LineID")
        Me.LineID.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LineID.Name = "LineID"
        '
        '_Label1_1
        '
        resources.ApplyResources(Me._Label1_1, "_Label1_1")
        Me._Label1_1.BackColor = System.Drawing.Color.Transparent
        Me._Label1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_1.Name = "_Label1_1"
        '
        '_LineNo_1
        '
        Me._LineNo_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me._LineNo_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._LineNo_1.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._LineNo_1, "_LineNo_1")
        Me._LineNo_1.ForeColor = System.Drawing.Color.White
        Me._LineNo_1.Name = "_LineNo_1"
        '
        '_SSTab1_TabPage1
        '
        Me._SSTab1_TabPage1.Controls.Add(Me.SSFrame1)
        Me._SSTab1_TabPage1.Controls.Add(Me._InletFrames_4)
        Me._SSTab1_TabPage1.Controls.Add(Me._InletFrames_2)
        Me._SSTab1_TabPage1.Controls.Add(Me._InletFrames_1)
        Me._SSTab1_TabPage1.Controls.Add(Me._InletFrames_5)
        Me._SSTab1_TabPage1.Controls.Add(Me._InletFrames_0)
        Me._SSTab1_TabPage1.Controls.Add(Me.SSPanel1)
        resources.ApplyResources(Me._SSTab1_TabPage1, "_SSTab1_TabPage1")
        Me._SSTab1_TabPage1.Name = "_SSTab1_TabPage1"
        '
        'SSFrame1
        '
        Me.SSFrame1.Controls.Add(Me.TableLayoutPanel22)
        resources.ApplyResources(Me.SSFrame1, "SSFrame1")
        Me.SSFrame1.ForeColor = System.Drawing.Color.Navy
        Me.SSFrame1.Name = "SSFrame1"
        Me.SSFrame1.TabStop = False
        '
        'TableLayoutPanel22
        '
        resources.ApplyResources(Me.TableLayoutPanel22, "TableLayoutPanel22")
        Me.TableLayoutPanel22.Controls.Add(Me.StrWidth, 1, 2)
        Me.TableLayoutPanel22.Controls.Add(Me._Label1_37, 0, 0)
        Me.TableLayoutPanel22.Controls.Add(Me.StrLength, 1, 1)
        Me.TableLayoutPanel22.Controls.Add(Me._Label1_38, 0, 1)
        Me.TableLayoutPanel22.Controls.Add(Me.StrShape, 1, 0)
        Me.TableLayoutPanel22.Controls.Add(Me._Label1_39, 0, 2)
        Me.TableLayoutPanel22.Controls.Add(Me._UnitFtLabel_13, 2, 2)
        Me.TableLayoutPanel22.Controls.Add(Me._UnitFtLabel_12, 2, 1)
        Me.TableLayoutPanel22.Name = "TableLayoutPanel22"
        '
        'StrWidth
        '
        Me.StrWidth.AcceptsReturn = True
        Me.StrWidth.BackColor = System.Drawing.SystemColors.Window
        Me.StrWidth.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.StrWidth, "StrWidth")
        Me.StrWidth.ForeColor = System.Drawing.SystemColors.WindowText
        Me.StrWidth.Name = "StrWidth"
        '
        '_Label1_37
        '
        resources.ApplyResources(Me._Label1_37, "_Label1_37")
        Me._Label1_37.BackColor = System.Drawing.Color.Transparent
        Me._Label1_37.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_37.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_37.Name = "_Label1_37"
        '
        'StrLength
        '
        Me.StrLength.AcceptsReturn = True
        Me.StrLength.BackColor = System.Drawing.SystemColors.Window
        Me.StrLength.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.StrLength, "StrLength")
        Me.StrLength.ForeColor = System.Drawing.SystemColors.WindowText
        Me.StrLength.Name = "StrLength"
        '
        '_Label1_38
        '
        resources.ApplyResources(Me._Label1_38, "_Label1_38")
        Me._Label1_38.BackColor = System.Drawing.Color.Transparent
        Me._Label1_38.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_38.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_38.Name = "_Label1_38"
        '
        'StrShape
        '
        Me.StrShape.BackColor = System.Drawing.Color.White
        Me.StrShape.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.StrShape, "StrShape")
        Me.StrShape.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StrShape.ForeColor = System.Drawing.SystemColors.WindowText
        Me.StrShape.Name = "StrShape"
        '
        '_Label1_39
        '
        resources.ApplyResources(Me._Label1_39, "_Label1_39")
        Me._Label1_39.BackColor = System.Drawing.Color.Transparent
        Me._Label1_39.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_39.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_39.Name = "_Label1_39"
        '
        '_UnitFtLabel_13
        '
        resources.ApplyResources(Me._UnitFtLabel_13, "_UnitFtLabel_13")
        Me._UnitFtLabel_13.BackColor = System.Drawing.Color.Transparent
        Me._UnitFtLabel_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._UnitFtLabel_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UnitFtLabel_13.Name = "_UnitFtLabel_13"
        '
        '_UnitFtLabel_12
        '
        resources.ApplyResources(Me._UnitFtLabel_12, "_UnitFtLabel_12")
        Me._UnitFtLabel_12.BackColor = System.Drawing.Color.Transparent
        Me._UnitFtLabel_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._UnitFtLabel_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UnitFtLabel_12.Name = "_UnitFtLabel_12"
        '
        '_InletFrames_4
        '
        Me._InletFrames_4.Controls.Add(Me.TableLayoutPanel20)
        resources.ApplyResources(Me._InletFrames_4, "_InletFrames_4")
        Me._InletFrames_4.ForeColor = System.Drawing.Color.Navy
        Me._InletFrames_4.Name = "_InletFrames_4"
        Me._InletFrames_4.TabStop = False
        '
        'TableLayoutPanel20
        '
        resources.ApplyResources(Me.TableLayoutPanel20, "TableLayoutPanel20")
        Me.TableLayoutPanel20.Controls.Add(Me.TableLayoutPanel21, 1, 2)
        Me.TableLayoutPanel20.Controls.Add(Me.GWidth, 1, 3)
        Me.TableLayoutPanel20.Controls.Add(Me.GSlope, 1, 4)
        Me.TableLayoutPanel20.Controls.Add(Me._Label1_31, 0, 0)
        Me.TableLayoutPanel20.Controls.Add(Me.CSlopeSw, 1, 1)
        Me.TableLayoutPanel20.Controls.Add(Me._Label1_30, 0, 1)
        Me.TableLayoutPanel20.Controls.Add(Me._UnitFtLabel_7, 2, 3)
        Me.TableLayoutPanel20.Controls.Add(Me.GUTTERN, 1, 5)
        Me.TableLayoutPanel20.Controls.Add(Me._UnitSlopeLabel_2, 2, 4)
        Me.TableLayoutPanel20.Controls.Add(Me._Label1_29, 0, 5)
        Me.TableLayoutPanel20.Controls.Add(Me._Label1_0, 0, 2)
        Me.TableLayoutPanel20.Controls.Add(Me.CSlopeSx, 1, 0)
        Me.TableLayoutPanel20.Controls.Add(Me._Label1_33, 0, 3)
        Me.TableLayoutPanel20.Controls.Add(Me._UnitSlopeLabel_1, 2, 1)
        Me.TableLayoutPanel20.Controls.Add(Me._Label1_34, 0, 4)
        Me.TableLayoutPanel20.Controls.Add(Me._UnitSlopeLabel_0, 2, 0)
        Me.TableLayoutPanel20.Name = "TableLayoutPanel20"
        '
        'TableLayoutPanel21
        '
        resources.ApplyResources(Me.TableLayoutPanel21, "TableLayoutPanel21")
        Me.TableLayoutPanel21.Controls.Add(Me.DEPRESSEDTXT, 0, 0)
        Me.TableLayoutPanel21.Controls.Add(Me._UnitInLabel_3, 1, 0)
        Me.TableLayoutPanel21.Name = "TableLayoutPanel21"
        '
        'DEPRESSEDTXT
        '
        Me.DEPRESSEDTXT.AcceptsReturn = True
        Me.DEPRESSEDTXT.BackColor = System.Drawing.Color.White
        Me.DEPRESSEDTXT.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.DEPRESSEDTXT, "DEPRESSEDTXT")
        Me.DEPRESSEDTXT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.DEPRESSEDTXT.Name = "DEPRESSEDTXT"
        '
        '_UnitInLabel_3
        '
        resources.ApplyResources(Me._UnitInLabel_3, "_UnitInLabel_3")
        Me._UnitInLabel_3.BackColor = System.Drawing.Color.Transparent
        Me._UnitInLabel_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._UnitInLabel_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UnitInLabel_3.Name = "_UnitInLabel_3"
        '
        'GWidth
        '
        Me.GWidth.AcceptsReturn = True
        Me.GWidth.BackColor = System.Drawing.SystemColors.Window
        Me.GWidth.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.GWidth, "GWidth")
        Me.GWidth.ForeColor = System.Drawing.SystemColors.WindowText
        Me.GWidth.Name = "GWidth"
        '
        'GSlope
        '
        Me.GSlope.AcceptsReturn = True
        Me.GSlope.BackColor = System.Drawing.SystemColors.Window
        Me.GSlope.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.GSlope, "GSlope")
        Me.GSlope.ForeColor = System.Drawing.SystemColors.WindowText
        Me.GSlope.Name = "GSlope"
        '
        '_Label1_31
        '
        resources.ApplyResources(Me._Label1_31, "_Label1_31")
        Me._Label1_31.BackColor = System.Drawing.Color.Transparent
        Me._Label1_31.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_31.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_31.Name = "_Label1_31"
        '
        'CSlopeSw
        '
        Me.CSlopeSw.AcceptsReturn = True
        Me.CSlopeSw.BackColor = System.Drawing.SystemColors.Window
        Me.CSlopeSw.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.CSlopeSw, "CSlopeSw")
        Me.CSlopeSw.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CSlopeSw.Name = "CSlopeSw"
        '
        '_Label1_30
        '
        resources.ApplyResources(Me._Label1_30, "_Label1_30")
        Me._Label1_30.BackColor = System.Drawing.Color.Transparent
        Me._Label1_30.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_30.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_30.Name = "_Label1_30"
        '
        '_UnitFtLabel_7
        '
        resources.ApplyResources(Me._UnitFtLabel_7, "_UnitFtLabel_7")
        Me._UnitFtLabel_7.BackColor = System.Drawing.Color.Transparent
        Me._UnitFtLabel_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._UnitFtLabel_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UnitFtLabel_7.Name = "_UnitFtLabel_7"
        '
        'GUTTERN
        '
        Me.GUTTERN.BackColor = System.Drawing.Color.White
        Me.GUTTERN.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.GUTTERN, "GUTTERN")
        Me.GUTTERN.ForeColor = System.Drawing.SystemColors.WindowText
        Me.GUTTERN.Name = "GUTTERN"
        '
        '_UnitSlopeLabel_2
        '
        resources.ApplyResources(Me._UnitSlopeLabel_2, "_UnitSlopeLabel_2")
        Me._UnitSlopeLabel_2.BackColor = System.Drawing.Color.Transparent
        Me._UnitSlopeLabel_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._UnitSlopeLabel_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UnitSlopeLabel_2.Name = "_UnitSlopeLabel_2"
        '
        '_Label1_29
        '
        resources.ApplyResources(Me._Label1_29, "_Label1_29")
        Me._Label1_29.BackColor = System.Drawing.Color.Transparent
        Me._Label1_29.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_29.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_29.Name = "_Label1_29"
        '
        '_Label1_0
        '
        resources.ApplyResources(Me._Label1_0, "_Label1_0")
        Me._Label1_0.BackColor = System.Drawing.Color.Transparent
        Me._Label1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_0.Name = "_Label1_0"
        '
        'CSlopeSx
        '
        Me.CSlopeSx.AcceptsReturn = True
        Me.CSlopeSx.BackColor = System.Drawing.SystemColors.Window
        Me.CSlopeSx.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.CSlopeSx, "CSlopeSx")
        Me.CSlopeSx.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CSlopeSx.Name = "CSlopeSx"
        '
        '_Label1_33
        '
        resources.ApplyResources(Me._Label1_33, "_Label1_33")
        Me._Label1_33.BackColor = System.Drawing.Color.Transparent
        Me._Label1_33.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_33.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_33.Name = "_Label1_33"
        '
        '_UnitSlopeLabel_1
        '
        resources.ApplyResources(Me._UnitSlopeLabel_1, "_UnitSlopeLabel_1")
        Me._UnitSlopeLabel_1.BackColor = System.Drawing.Color.Transparent
        Me._UnitSlopeLabel_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._UnitSlopeLabel_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UnitSlopeLabel_1.Name = "_UnitSlopeLabel_1"
        '
        '_Label1_34
        '
        resources.ApplyResources(Me._Label1_34, "_Label1_34")
        Me._Label1_34.BackColor = System.Drawing.Color.Transparent
        Me._Label1_34.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_34.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_34.Name = "_Label1_34"
        '
        '_UnitSlopeLabel_0
        '
        resources.ApplyResources(Me._UnitSlopeLabel_0, "_UnitSlopeLabel_0")
        Me._UnitSlopeLabel_0.BackColor = System.Drawing.Color.Transparent
        Me._UnitSlopeLabel_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._UnitSlopeLabel_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UnitSlopeLabel_0.Name = "_UnitSlopeLabel_0"
        '
        '_InletFrames_2
        '
        Me._InletFrames_2.Controls.Add(Me.TableLayoutPanel16)
        resources.ApplyResources(Me._InletFrames_2, "_InletFrames_2")
        Me._InletFrames_2.ForeColor = System.Drawing.Color.Navy
        Me._InletFrames_2.Name = "_InletFrames_2"
        Me._InletFrames_2.TabStop = False
        '
        'TableLayoutPanel16
        '
        resources.ApplyResources(Me.TableLayoutPanel16, "TableLayoutPanel16")
        Me.TableLayoutPanel16.Controls.Add(Me._Label1_25, 0, 0)
        Me.TableLayoutPanel16.Controls.Add(Me._Label1_26, 0, 1)
        Me.TableLayoutPanel16.Controls.Add(Me._Label1_27, 0, 2)
        Me.TableLayoutPanel16.Controls.Add(Me.TableLayoutPanel17, 1, 2)
        Me.TableLayoutPanel16.Controls.Add(Me.TableLayoutPanel18, 1, 1)
        Me.TableLayoutPanel16.Controls.Add(Me.TableLayoutPanel19, 1, 0)
        Me.TableLayoutPanel16.Name = "TableLayoutPanel16"
        '
        '_Label1_25
        '
        resources.ApplyResources(Me._Label1_25, "_Label1_25")
        Me._Label1_25.BackColor = System.Drawing.Color.Transparent
        Me._Label1_25.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_25.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_25.Name = "_Label1_25"
        '
        '_Label1_26
        '
        resources.ApplyResources(Me._Label1_26, "_Label1_26")
        Me._Label1_26.BackColor = System.Drawing.Color.Transparent
        Me._Label1_26.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_26.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_26.Name = "_Label1_26"
        '
        '_Label1_27
        '
        resources.ApplyResources(Me._Label1_27, "_Label1_27")
        Me._Label1_27.BackColor = System.Drawing.Color.Transparent
        Me._Label1_27.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_27.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_27.Name = "_Label1_27"
        '
        'TableLayoutPanel17
        '
        resources.ApplyResources(Me.TableLayoutPanel17, "TableLayoutPanel17")
        Me.TableLayoutPanel17.Controls.Add(Me.GLENGTHTXT, 0, 0)
        Me.TableLayoutPanel17.Controls.Add(Me.GLBUT, 2, 0)
        Me.TableLayoutPanel17.Controls.Add(Me._UnitFtLabel_6, 1, 0)
        Me.TableLayoutPanel17.Name = "TableLayoutPanel17"
        '
        'GLENGTHTXT
        '
        Me.GLENGTHTXT.AcceptsReturn = True
        Me.GLENGTHTXT.BackColor = System.Drawing.SystemColors.Window
        Me.GLENGTHTXT.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.GLENGTHTXT, "GLENGTHTXT")
        Me.GLENGTHTXT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.GLENGTHTXT.Name = "GLENGTHTXT"
        '
        'GLBUT
        '
        Me.GLBUT.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.GLBUT, "GLBUT")
        Me.GLBUT.Name = "GLBUT"
        Me.GLBUT.UseVisualStyleBackColor = True
        '
        '_UnitFtLabel_6
        '
        resources.ApplyResources(Me._UnitFtLabel_6, "_UnitFtLabel_6")
        Me._UnitFtLabel_6.BackColor = System.Drawing.Color.Transparent
        Me._UnitFtLabel_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._UnitFtLabel_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UnitFtLabel_6.Name = "_UnitFtLabel_6"
        '
        'TableLayoutPanel18
        '
        resources.ApplyResources(Me.TableLayoutPanel18, "TableLayoutPanel18")
        Me.TableLayoutPanel18.Controls.Add(Me._UnitFtLabel_5, 1, 0)
        Me.TableLayoutPanel18.Controls.Add(Me.GWIDTHTXT, 0, 0)
        Me.TableLayoutPanel18.Name = "TableLayoutPanel18"
        '
        '_UnitFtLabel_5
        '
        resources.ApplyResources(Me._UnitFtLabel_5, "_UnitFtLabel_5")
        Me._UnitFtLabel_5.BackColor = System.Drawing.Color.Transparent
        Me._UnitFtLabel_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._UnitFtLabel_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UnitFtLabel_5.Name = "_UnitFtLabel_5"
        '
        'GWIDTHTXT
        '
        Me.GWIDTHTXT.AcceptsReturn = True
        Me.GWIDTHTXT.BackColor = System.Drawing.SystemColors.Window
        Me.GWIDTHTXT.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.GWIDTHTXT, "GWIDTHTXT")
        Me.GWIDTHTXT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.GWIDTHTXT.Name = "GWIDTHTXT"
        '
        'TableLayoutPanel19
        '
        resources.ApplyResources(Me.TableLayoutPanel19, "TableLayoutPanel19")
        Me.TableLayoutPanel19.Controls.Add(Me.OPENAREATXT, 0, 0)
        Me.TableLayoutPanel19.Controls.Add(Me.GABUT, 2, 0)
        Me.TableLayoutPanel19.Controls.Add(Me.UnitSqftLabel, 1, 0)
        Me.TableLayoutPanel19.Name = "TableLayoutPanel19"
        '
        'OPENAREATXT
        '
        Me.OPENAREATXT.AcceptsReturn = True
        Me.OPENAREATXT.BackColor = System.Drawing.SystemColors.Window
        Me.OPENAREATXT.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.OPENAREATXT, "OPENAREATXT")
        Me.OPENAREATXT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.OPENAREATXT.Name = "OPENAREATXT"
        '
        'GABUT
        '
        Me.GABUT.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.GABUT, "GABUT")
        Me.GABUT.Name = "GABUT"
        Me.GABUT.UseVisualStyleBackColor = True
        '
        'UnitSqftLabel
        '
        resources.ApplyResources(Me.UnitSqftLabel, "UnitSqftLabel")
        Me.UnitSqftLabel.BackColor = System.Drawing.Color.Transparent
        Me.UnitSqftLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.UnitSqftLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UnitSqftLabel.Name = "UnitSqftLabel"
        '
        '_InletFrames_1
        '
        Me._InletFrames_1.Controls.Add(Me.TableLayoutPanel13)
        resources.ApplyResources(Me._InletFrames_1, "_InletFrames_1")
        Me._InletFrames_1.ForeColor = System.Drawing.Color.Navy
        Me._InletFrames_1.Name = "_InletFrames_1"
        Me._InletFrames_1.TabStop = False
        '
        'TableLayoutPanel13
        '
        resources.ApplyResources(Me.TableLayoutPanel13, "TableLayoutPanel13")
        Me.TableLayoutPanel13.Controls.Add(Me._Label1_23, 0, 0)
        Me.TableLayoutPanel13.Controls.Add(Me._Label1_24, 0, 1)
        Me.TableLayoutPanel13.Controls.Add(Me.TableLayoutPanel14, 1, 1)
        Me.TableLayoutPanel13.Controls.Add(Me.TableLayoutPanel15, 1, 0)
        Me.TableLayoutPanel13.Name = "TableLayoutPanel13"
        '
        '_Label1_23
        '
        resources.ApplyResources(Me._Label1_23, "_Label1_23")
        Me._Label1_23.BackColor = System.Drawing.Color.Transparent
        Me._Label1_23.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_23.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_23.Name = "_Label1_23"
        '
        '_Label1_24
        '
        resources.ApplyResources(Me._Label1_24, "_Label1_24")
        Me._Label1_24.BackColor = System.Drawing.Color.Transparent
        Me._Label1_24.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_24.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_24.Name = "_Label1_24"
        '
        'TableLayoutPanel14
        '
        resources.ApplyResources(Me.TableLayoutPanel14, "TableLayoutPanel14")
        Me.TableLayoutPanel14.Controls.Add(Me._UnitInLabel_2, 1, 0)
        Me.TableLayoutPanel14.Controls.Add(Me.THROATHTTXT, 0, 0)
        Me.TableLayoutPanel14.Name = "TableLayoutPanel14"
        '
        '_UnitInLabel_2
        '
        resources.ApplyResources(Me._UnitInLabel_2, "_UnitInLabel_2")
        Me._UnitInLabel_2.BackColor = System.Drawing.Color.Transparent
        Me._UnitInLabel_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._UnitInLabel_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UnitInLabel_2.Name = "_UnitInLabel_2"
        '
        'THROATHTTXT
        '
        Me.THROATHTTXT.AcceptsReturn = True
        Me.THROATHTTXT.BackColor = System.Drawing.SystemColors.Window
        Me.THROATHTTXT.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.THROATHTTXT, "THROATHTTXT")
        Me.THROATHTTXT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.THROATHTTXT.Name = "THROATHTTXT"
        '
        'TableLayoutPanel15
        '
        resources.ApplyResources(Me.TableLayoutPanel15, "TableLayoutPanel15")
        Me.TableLayoutPanel15.Controls.Add(Me.CURBLENTXT, 0, 0)
        Me.TableLayoutPanel15.Controls.Add(Me.CLBUT, 2, 0)
        Me.TableLayoutPanel15.Controls.Add(Me._UnitFtLabel_4, 1, 0)
        Me.TableLayoutPanel15.Name = "TableLayoutPanel15"
        '
        'CURBLENTXT
        '
        Me.CURBLENTXT.AcceptsReturn = True
        Me.CURBLENTXT.BackColor = System.Drawing.SystemColors.Window
        Me.CURBLENTXT.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.CURBLENTXT, "CURBLENTXT")
        Me.CURBLENTXT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CURBLENTXT.Name = "CURBLENTXT"
        '
        'CLBUT
        '
        Me.CLBUT.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.CLBUT, "CLBUT")
        Me.CLBUT.Name = "CLBUT"
        Me.CLBUT.UseVisualStyleBackColor = True
        '
        '_UnitFtLabel_4
        '
        resources.ApplyResources(Me._UnitFtLabel_4, "_UnitFtLabel_4")
        Me._UnitFtLabel_4.BackColor = System.Drawing.Color.Transparent
        Me._UnitFtLabel_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._UnitFtLabel_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UnitFtLabel_4.Name = "_UnitFtLabel_4"
        '
        '_InletFrames_5
        '
        Me._InletFrames_5.Controls.Add(Me.FlowLayoutPanel7)
        resources.ApplyResources(Me._InletFrames_5, "_InletFrames_5")
        Me._InletFrames_5.ForeColor = System.Drawing.Color.Navy
        Me._InletFrames_5.Name = "_InletFrames_5"
        Me._InletFrames_5.TabStop = False
        '
        'FlowLayoutPanel7
        '
        Me.FlowLayoutPanel7.Controls.Add(Me._Label1_35)
        Me.FlowLayoutPanel7.Controls.Add(Me.CAPTXT)
        Me.FlowLayoutPanel7.Controls.Add(Me._UnitQLabel_1)
        Me.FlowLayoutPanel7.Controls.Add(Me.CAPBUT)
        resources.ApplyResources(Me.FlowLayoutPanel7, "FlowLayoutPanel7")
        Me.FlowLayoutPanel7.Name = "FlowLayoutPanel7"
        '
        '_Label1_35
        '
        resources.ApplyResources(Me._Label1_35, "_Label1_35")
        Me._Label1_35.BackColor = System.Drawing.Color.Transparent
        Me._Label1_35.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_35.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_35.Name = "_Label1_35"
        '
        'CAPTXT
        '
        Me.CAPTXT.AcceptsReturn = True
        Me.CAPTXT.BackColor = System.Drawing.SystemColors.Window
        Me.CAPTXT.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.CAPTXT, "CAPTXT")
        Me.CAPTXT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CAPTXT.Name = "CAPTXT"
        '
        '_UnitQLabel_1
        '
        resources.ApplyResources(Me._UnitQLabel_1, "_UnitQLabel_1")
        Me._UnitQLabel_1.BackColor = System.Drawing.Color.Transparent
        Me._UnitQLabel_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._UnitQLabel_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UnitQLabel_1.Name = "_UnitQLabel_1"
        '
        'CAPBUT
        '
        Me.CAPBUT.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.CAPBUT, "CAPBUT")
        Me.CAPBUT.Name = "CAPBUT"
        Me.CAPBUT.UseVisualStyleBackColor = True
        '
        '_InletFrames_0
        '
        Me._InletFrames_0.Controls.Add(Me.TableLayoutPanel11)
        resources.ApplyResources(Me._InletFrames_0, "_InletFrames_0")
        Me._InletFrames_0.ForeColor = System.Drawing.Color.Navy
        Me._InletFrames_0.Name = "_InletFrames_0"
        Me._InletFrames_0.TabStop = False
        '
        'TableLayoutPanel11
        '
        resources.ApplyResources(Me.TableLayoutPanel11, "TableLayoutPanel11")
        Me.TableLayoutPanel11.Controls.Add(Me._Label1_21, 0, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.BYPASS, 1, 2)
        Me.TableLayoutPanel11.Controls.Add(Me._Label1_28, 0, 2)
        Me.TableLayoutPanel11.Controls.Add(Me.TableLayoutPanel12, 1, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.FlowLayoutPanel5, 1, 1)
        Me.TableLayoutPanel11.Name = "TableLayoutPanel11"
        '
        '_Label1_21
        '
        resources.ApplyResources(Me._Label1_21, "_Label1_21")
        Me._Label1_21.BackColor = System.Drawing.Color.Transparent
        Me._Label1_21.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_21.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_21.Name = "_Label1_21"
        '
        'BYPASS
        '
        Me.BYPASS.BackColor = System.Drawing.SystemColors.Window
        Me.BYPASS.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.BYPASS, "BYPASS")
        Me.BYPASS.ForeColor = System.Drawing.SystemColors.WindowText
        Me.BYPASS.Name = "BYPASS"
        '
        '_Label1_28
        '
        resources.ApplyResources(Me._Label1_28, "_Label1_28")
        Me._Label1_28.BackColor = System.Drawing.Color.Transparent
        Me._Label1_28.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_28.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_28.Name = "_Label1_28"
        '
        'TableLayoutPanel12
        '
        resources.ApplyResources(Me.TableLayoutPanel12, "TableLayoutPanel12")
        Me.TableLayoutPanel12.Controls.Add(Me.DefaultBut, 1, 0)
        Me.TableLayoutPanel12.Controls.Add(Me.JTYPEI, 0, 0)
        Me.TableLayoutPanel12.Name = "TableLayoutPanel12"
        '
        'DefaultBut
        '
        Me.DefaultBut.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.DefaultBut, "DefaultBut")
        Me.DefaultBut.Name = "DefaultBut"
        Me.DefaultBut.UseVisualStyleBackColor = True
        '
        'JTYPEI
        '
        Me.JTYPEI.BackColor = System.Drawing.SystemColors.Window
        Me.JTYPEI.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.JTYPEI, "JTYPEI")
        Me.JTYPEI.ForeColor = System.Drawing.SystemColors.WindowText
        Me.JTYPEI.Name = "JTYPEI"
        '
        'FlowLayoutPanel5
        '
        Me.FlowLayoutPanel5.Controls.Add(Me.GRADE)
        Me.FlowLayoutPanel5.Controls.Add(Me.SAG)
        resources.ApplyResources(Me.FlowLayoutPanel5, "FlowLayoutPanel5")
        Me.FlowLayoutPanel5.Name = "FlowLayoutPanel5"
        '
        'GRADE
        '
        resources.ApplyResources(Me.GRADE, "GRADE")
        Me.GRADE.BackColor = System.Drawing.SystemColors.Control
        Me.GRADE.Cursor = System.Windows.Forms.Cursors.Default
        Me.GRADE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GRADE.Name = "GRADE"
        Me.GRADE.TabStop = True
        Me.GRADE.UseVisualStyleBackColor = False
        '
        'SAG
        '
        resources.ApplyResources(Me.SAG, "SAG")
        Me.SAG.BackColor = System.Drawing.SystemColors.Control
        Me.SAG.Checked = True
        Me.SAG.Cursor = System.Windows.Forms.Cursors.Default
        Me.SAG.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SAG.Name = "SAG"
        Me.SAG.TabStop = True
        Me.SAG.UseVisualStyleBackColor = False
        '
        'SSPanel1
        '
        Me.SSPanel1.Controls.Add(Me.TableLayoutPanel10)
        resources.ApplyResources(Me.SSPanel1, "SSPanel1")
        Me.SSPanel1.Name = "SSPanel1"
        Me.SSPanel1.Tag = "SSPanel"
        '
        'TableLayoutPanel10
        '
        resources.ApplyResources(Me.TableLayoutPanel10, "TableLayoutPanel10")
        Me.TableLayoutPanel10.Controls.Add(Me.INLETIDTXT, 2, 0)
        Me.TableLayoutPanel10.Controls.Add(Me._Label1_22, 1, 0)
        Me.TableLayoutPanel10.Controls.Add(Me._LineNo_0, 0, 0)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        '
        'INLETIDTXT
        '
        Me.INLETIDTXT.AcceptsReturn = True
        Me.INLETIDTXT.BackColor = System.Drawing.SystemColors.Window
        Me.INLETIDTXT.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.INLETIDTXT, "INLETIDTXT")
        Me.INLETIDTXT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.INLETIDTXT.Name = "INLETIDTXT"
        '
        '_Label1_22
        '
        resources.ApplyResources(Me._Label1_22, "_Label1_22")
        Me._Label1_22.BackColor = System.Drawing.Color.Transparent
        Me._Label1_22.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_22.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_22.Name = "_Label1_22"
        '
        '_LineNo_0
        '
        Me._LineNo_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me._LineNo_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._LineNo_0.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._LineNo_0, "_LineNo_0")
        Me._LineNo_0.ForeColor = System.Drawing.Color.White
        Me._LineNo_0.Name = "_LineNo_0"
        '
        'OKButton
        '
        Me.OKButton.BackColor = System.Drawing.SystemColors.Control
        Me.OKButton.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.OKButton, "OKButton")
        Me.OKButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OKButton.Name = "OKButton"
        Me.OKButton.UseVisualStyleBackColor = False
        '
        'AddBut
        '
        Me.AddBut.BackColor = System.Drawing.SystemColors.Control
        Me.AddBut.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.AddBut, "AddBut")
        Me.AddBut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AddBut.Name = "AddBut"
        Me.AddBut.UseVisualStyleBackColor = False
        '
        'GlobalBut
        '
        Me.GlobalBut.BackColor = System.Drawing.SystemColors.Control
        Me.GlobalBut.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.GlobalBut, "GlobalBut")
        Me.GlobalBut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GlobalBut.Name = "GlobalBut"
        Me.GlobalBut.UseVisualStyleBackColor = False
        '
        'CancelButton_Renamed
        '
        Me.CancelButton_Renamed.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton_Renamed.Cursor = System.Windows.Forms.Cursors.Default
        Me.CancelButton_Renamed.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.CancelButton_Renamed, "CancelButton_Renamed")
        Me.CancelButton_Renamed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CancelButton_Renamed.Name = "CancelButton_Renamed"
        Me.CancelButton_Renamed.UseVisualStyleBackColor = False
        '
        'HehpBut
        '
        Me.HehpBut.BackColor = System.Drawing.SystemColors.Control
        Me.HehpBut.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.HehpBut, "HehpBut")
        Me.HehpBut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HehpBut.Name = "HehpBut"
        Me.HehpBut.UseVisualStyleBackColor = False
        '
        'HOMEBUT
        '
        Me.HOMEBUT.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.HOMEBUT.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.HOMEBUT, "HOMEBUT")
        Me.HOMEBUT.Name = "HOMEBUT"
        Me.HOMEBUT.UseVisualStyleBackColor = True
        '
        'BACK
        '
        Me.BACK.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.BACK, "BACK")
        Me.BACK.Name = "BACK"
        Me.BACK.UseVisualStyleBackColor = True
        '
        'NEXTBUT
        '
        Me.NEXTBUT.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.NEXTBUT, "NEXTBUT")
        Me.NEXTBUT.Name = "NEXTBUT"
        Me.NEXTBUT.UseVisualStyleBackColor = True
        '
        'ENDBUT
        '
        Me.ENDBUT.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.ENDBUT, "ENDBUT")
        Me.ENDBUT.Name = "ENDBUT"
        Me.ENDBUT.UseVisualStyleBackColor = True
        '
        '_LineIdPanel_1
        '
        Me._LineIdPanel_1.Controls.Add(Me.OKButton)
        Me._LineIdPanel_1.Controls.Add(Me.NEXTBUT)
        Me._LineIdPanel_1.Controls.Add(Me.AddBut)
        Me._LineIdPanel_1.Controls.Add(Me.HOMEBUT)
        Me._LineIdPanel_1.Controls.Add(Me.GlobalBut)
        Me._LineIdPanel_1.Controls.Add(Me.BACK)
        Me._LineIdPanel_1.Controls.Add(Me.CancelButton_Renamed)
        Me._LineIdPanel_1.Controls.Add(Me.HehpBut)
        Me._LineIdPanel_1.Controls.Add(Me.ENDBUT)
        resources.ApplyResources(Me._LineIdPanel_1, "_LineIdPanel_1")
        Me._LineIdPanel_1.Name = "_LineIdPanel_1"
        Me._LineIdPanel_1.Tag = "SSPanel"
        '
        'TextBox1
        '
        Me.TextBox1.AcceptsReturn = True
        Me.TextBox1.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox1.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.TextBox1, "TextBox1")
        Me.TextBox1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox1.Name = "TextBox1"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Name = "Label5"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label6.Name = "Label6"
        '
        'Dialog
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.CancelButton_Renamed
        Me.Controls.Add(Me._LineIdPanel_1)
        Me.Controls.Add(Me.SSTab1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog"
        Me.ShowInTaskbar = False
        Me.SSTab1.ResumeLayout(False)
        Me._SSTab1_TabPage0.ResumeLayout(False)
        Me.SSFrame2.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me._LineFrame_2.ResumeLayout(False)
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.TableLayoutPanel9.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel8.PerformLayout()
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me._LineFrame_1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        Me.FlowLayoutPanel3.ResumeLayout(False)
        Me.FlowLayoutPanel3.PerformLayout()
        Me.FlowLayoutPanel4.ResumeLayout(False)
        Me.FlowLayoutPanel4.PerformLayout()
        Me._LineFrame_0.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me._LineIdPanel_0.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me._SSTab1_TabPage1.ResumeLayout(False)
        Me.SSFrame1.ResumeLayout(False)
        Me.TableLayoutPanel22.ResumeLayout(False)
        Me.TableLayoutPanel22.PerformLayout()
        Me._InletFrames_4.ResumeLayout(False)
        Me.TableLayoutPanel20.ResumeLayout(False)
        Me.TableLayoutPanel20.PerformLayout()
        Me.TableLayoutPanel21.ResumeLayout(False)
        Me.TableLayoutPanel21.PerformLayout()
        Me._InletFrames_2.ResumeLayout(False)
        Me.TableLayoutPanel16.ResumeLayout(False)
        Me.TableLayoutPanel16.PerformLayout()
        Me.TableLayoutPanel17.ResumeLayout(False)
        Me.TableLayoutPanel17.PerformLayout()
        Me.TableLayoutPanel18.ResumeLayout(False)
        Me.TableLayoutPanel18.PerformLayout()
        Me.TableLayoutPanel19.ResumeLayout(False)
        Me.TableLayoutPanel19.PerformLayout()
        Me._InletFrames_1.ResumeLayout(False)
        Me.TableLayoutPanel13.ResumeLayout(False)
        Me.TableLayoutPanel13.PerformLayout()
        Me.TableLayoutPanel14.ResumeLayout(False)
        Me.TableLayoutPanel14.PerformLayout()
        Me.TableLayoutPanel15.ResumeLayout(False)
        Me.TableLayoutPanel15.PerformLayout()
        Me._InletFrames_5.ResumeLayout(False)
        Me.FlowLayoutPanel7.ResumeLayout(False)
        Me.FlowLayoutPanel7.PerformLayout()
        Me._InletFrames_0.ResumeLayout(False)
        Me.TableLayoutPanel11.ResumeLayout(False)
        Me.TableLayoutPanel11.PerformLayout()
        Me.TableLayoutPanel12.ResumeLayout(False)
        Me.FlowLayoutPanel5.ResumeLayout(False)
        Me.FlowLayoutPanel5.PerformLayout()
        Me.SSPanel1.ResumeLayout(False)
        Me.TableLayoutPanel10.ResumeLayout(False)
        Me.TableLayoutPanel10.PerformLayout()
        Me._LineIdPanel_1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
