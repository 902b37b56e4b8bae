<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TR55
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		CHANNELA = New List(Of TextBox)
		CHANNELA.Add(_CHANNELA_0)
		CHANNELA.Add(_CHANNELA_1)
		CHANNELA.Add(_CHANNELA_2)

		CHANNELN = New List(Of ComboBox)
		CHANNELN.Add(_CHANNELN_0)
		CHANNELN.Add(_CHANNELN_1)
		CHANNELN.Add(_CHANNELN_2)

		CHANNELS = New List(Of TextBox)
		CHANNELS.Add(_CHANNELS_0)
		CHANNELS.Add(_CHANNELS_1)
		CHANNELS.Add(_CHANNELS_2)

		CHANNELW = New List(Of TextBox)
		CHANNELW.Add(_CHANNELW_0)
		CHANNELW.Add(_CHANNELW_1)
		CHANNELW.Add(_CHANNELW_2)

		CHANNELL = New List(Of TextBox)
		CHANNELL.Add(_CHANNELL_0)
		CHANNELL.Add(_CHANNELL_1)
		CHANNELL.Add(_CHANNELL_2)

		SHALLOWL = New List(Of TextBox)
		SHALLOWL.Add(_SHALLOWL_0)
		SHALLOWL.Add(_SHALLOWL_1)
		SHALLOWL.Add(_SHALLOWL_2)

		SHALLOWS = New List(Of TextBox)
		SHALLOWS.Add(_SHALLOWS_0)
		SHALLOWS.Add(_SHALLOWS_1)
		SHALLOWS.Add(_SHALLOWS_2)

		SHALLOWV = New List(Of ComboBox)
		SHALLOWV.Add(_SHALLOWV_0)
		SHALLOWV.Add(_SHALLOWV_1)
		SHALLOWV.Add(_SHALLOWV_2)

		ChannelFlow = New List(Of Label)
		ChannelFlow.Add(_ChannelFlow_0)
		ChannelFlow.Add(_ChannelFlow_1)
		ChannelFlow.Add(_ChannelFlow_2)

		Label10 = New List(Of Label)
		Label10.Add(_Label10_0)
		Label10.Add(_Label10_1)
		Label10.Add(_Label10_2)
		Label10.Add(_Label10_3)
		Label10.Add(_Label10_4)
		Label10.Add(_Label10_5)
		Label10.Add(_Label10_6)
		Label10.Add(_Label10_7)
		Label10.Add(_Label10_8)

		Label7 = New List(Of Label)
		Label7.Add(_Label7_0)
		Label7.Add(_Label7_1)
		Label7.Add(_Label7_3)
		Label7.Add(Label_ChannelFlowLength)


		LookUpBut = New List(Of Button)
		LookUpBut.Add(_LookUpBut_0)
		LookUpBut.Add(_LookUpBut_1)

		SHEETL = New List(Of TextBox)
		SHEETL.Add(_SHEETL_0)
		SHEETL.Add(_SHEETL_1)
		SHEETL.Add(_SHEETL_2)

		SHEETN = New List(Of ComboBox)
		SHEETN.Add(_SHEETN_0)
		SHEETN.Add(_SHEETN_1)
		SHEETN.Add(_SHEETN_2)

		SHEETP2 = New List(Of TextBox)
		SHEETP2.Add(_SHEETP2_0)
		SHEETP2.Add(_SHEETP2_1)
		SHEETP2.Add(_SHEETP2_2)

		SHEETS.Add(_SHEETS_0)
		SHEETS.Add(_SHEETS_1)
		SHEETS.Add(_SHEETS_2)

		ShallowConc.Add(_ShallowConc_0)
		ShallowConc.Add(_ShallowConc_1)
		ShallowConc.Add(_ShallowConc_2)

		SheetFlow.Add(_SheetFlow_0)
		SheetFlow.Add(_SheetFlow_1)
		SheetFlow.Add(_SheetFlow_2)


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
	Public WithEvents HELPBUT As System.Windows.Forms.Button
	Public WithEvents COMPUTEBUT As System.Windows.Forms.Button
	Public WithEvents PRINTBut As System.Windows.Forms.Button
	Public WithEvents EXITBUT As System.Windows.Forms.Button
	Public WithEvents _LookUpBut_1 As System.Windows.Forms.Button
	Public WithEvents _CHANNELL_2 As System.Windows.Forms.TextBox
	Public WithEvents _CHANNELL_1 As System.Windows.Forms.TextBox
	Public WithEvents _CHANNELS_2 As System.Windows.Forms.TextBox
	Public WithEvents _CHANNELS_1 As System.Windows.Forms.TextBox
	Public WithEvents _CHANNELW_2 As System.Windows.Forms.TextBox
	Public WithEvents _CHANNELW_1 As System.Windows.Forms.TextBox
	Public WithEvents _CHANNELA_2 As System.Windows.Forms.TextBox
	Public WithEvents _CHANNELA_1 As System.Windows.Forms.TextBox
	Public WithEvents _CHANNELN_2 As System.Windows.Forms.ComboBox
	Public WithEvents _CHANNELN_1 As System.Windows.Forms.ComboBox
	Public WithEvents _CHANNELN_0 As System.Windows.Forms.ComboBox
	Public WithEvents _CHANNELA_0 As System.Windows.Forms.TextBox
	Public WithEvents _CHANNELW_0 As System.Windows.Forms.TextBox
	Public WithEvents _CHANNELS_0 As System.Windows.Forms.TextBox
	Public WithEvents _CHANNELL_0 As System.Windows.Forms.TextBox
	Public WithEvents _ChannelFlow_0 As System.Windows.Forms.Label
	Public WithEvents _ChannelFlow_1 As System.Windows.Forms.Label
	Public WithEvents _ChannelFlow_2 As System.Windows.Forms.Label
	Public WithEvents Label12 As System.Windows.Forms.Label
	Public WithEvents _Label10_5 As System.Windows.Forms.Label
	Public WithEvents _Label10_4 As System.Windows.Forms.Label
	Public WithEvents _Label10_3 As System.Windows.Forms.Label
	Public WithEvents Label_XSecArea As System.Windows.Forms.Label
	Public WithEvents Label_WettedPerimeter As System.Windows.Forms.Label
	Public WithEvents _Label7_1 As System.Windows.Forms.Label
	Public WithEvents _Label7_3 As System.Windows.Forms.Label
	Public WithEvents Label_ChannelFlowLength As System.Windows.Forms.Label
	Public WithEvents Frame3 As System.Windows.Forms.GroupBox
	Public WithEvents _SHALLOWV_2 As System.Windows.Forms.ComboBox
	Public WithEvents _SHALLOWV_1 As System.Windows.Forms.ComboBox
	Public WithEvents _SHALLOWS_2 As System.Windows.Forms.TextBox
	Public WithEvents _SHALLOWS_1 As System.Windows.Forms.TextBox
	Public WithEvents _SHALLOWL_2 As System.Windows.Forms.TextBox
	Public WithEvents _SHALLOWL_1 As System.Windows.Forms.TextBox
	Public WithEvents _SHALLOWS_0 As System.Windows.Forms.TextBox
	Public WithEvents _SHALLOWL_0 As System.Windows.Forms.TextBox
	Public WithEvents _SHALLOWV_0 As System.Windows.Forms.ComboBox
	Public WithEvents _ShallowConc_0 As System.Windows.Forms.Label
	Public WithEvents _ShallowConc_1 As System.Windows.Forms.Label
	Public WithEvents _ShallowConc_2 As System.Windows.Forms.Label
	Public WithEvents Label13 As System.Windows.Forms.Label
	Public WithEvents _Label10_8 As System.Windows.Forms.Label
	Public WithEvents _Label10_7 As System.Windows.Forms.Label
	Public WithEvents _Label10_6 As System.Windows.Forms.Label
	Public WithEvents Label_ShallowFlowLength As System.Windows.Forms.Label
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents _Label7_0 As System.Windows.Forms.Label
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents _LookUpBut_0 As System.Windows.Forms.Button
	Public WithEvents _SHEETP2_2 As System.Windows.Forms.TextBox
	Public WithEvents _SHEETN_2 As System.Windows.Forms.ComboBox
	Public WithEvents _SHEETL_2 As System.Windows.Forms.TextBox
	Public WithEvents _SHEETS_2 As System.Windows.Forms.TextBox
	Public WithEvents _SHEETS_1 As System.Windows.Forms.TextBox
	Public WithEvents _SHEETP2_1 As System.Windows.Forms.TextBox
	Public WithEvents _SHEETL_1 As System.Windows.Forms.TextBox
	Public WithEvents _SHEETN_1 As System.Windows.Forms.ComboBox
	Public WithEvents _SHEETN_0 As System.Windows.Forms.ComboBox
	Public WithEvents _SHEETL_0 As System.Windows.Forms.TextBox
	Public WithEvents _SHEETP2_0 As System.Windows.Forms.TextBox
	Public WithEvents _SHEETS_0 As System.Windows.Forms.TextBox
	Public WithEvents _SheetFlow_0 As System.Windows.Forms.Label
	Public WithEvents _SheetFlow_1 As System.Windows.Forms.Label
	Public WithEvents _SheetFlow_2 As System.Windows.Forms.Label
	Public WithEvents Label11 As System.Windows.Forms.Label
	Public WithEvents _Label10_2 As System.Windows.Forms.Label
	Public WithEvents _Label10_1 As System.Windows.Forms.Label
	Public WithEvents _Label10_0 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label_SheetFlowLength As System.Windows.Forms.Label
	Public WithEvents Label_2Yr24HrRain As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents TCPANEL As System.Windows.Forms.Label
	Public WithEvents CHANNELPANEL As System.Windows.Forms.Label
	Public WithEvents SHALLOWPANEL As System.Windows.Forms.Label
	Public WithEvents SHEETPANEL As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TR55))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.HELPBUT = New System.Windows.Forms.Button
		Me.COMPUTEBUT = New System.Windows.Forms.Button
		Me.PRINTBut = New System.Windows.Forms.Button
		Me.EXITBUT = New System.Windows.Forms.Button
		Me.Frame3 = New System.Windows.Forms.GroupBox
		Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
		Me.Label_XSecArea = New System.Windows.Forms.Label
		Me._ChannelFlow_2 = New System.Windows.Forms.Label
		Me._ChannelFlow_1 = New System.Windows.Forms.Label
		Me._ChannelFlow_0 = New System.Windows.Forms.Label
		Me._CHANNELL_2 = New System.Windows.Forms.TextBox
		Me._Label10_3 = New System.Windows.Forms.Label
		Me._CHANNELL_1 = New System.Windows.Forms.TextBox
		Me._Label10_4 = New System.Windows.Forms.Label
		Me._CHANNELL_0 = New System.Windows.Forms.TextBox
		Me._CHANNELN_2 = New System.Windows.Forms.ComboBox
		Me._CHANNELS_2 = New System.Windows.Forms.TextBox
		Me._CHANNELN_1 = New System.Windows.Forms.ComboBox
		Me._Label10_5 = New System.Windows.Forms.Label
		Me._CHANNELN_0 = New System.Windows.Forms.ComboBox
		Me._CHANNELS_1 = New System.Windows.Forms.TextBox
		Me.Label_WettedPerimeter = New System.Windows.Forms.Label
		Me._CHANNELW_2 = New System.Windows.Forms.TextBox
		Me._Label7_1 = New System.Windows.Forms.Label
		Me._CHANNELW_1 = New System.Windows.Forms.TextBox
		Me._CHANNELS_0 = New System.Windows.Forms.TextBox
		Me._Label7_3 = New System.Windows.Forms.Label
		Me._CHANNELA_2 = New System.Windows.Forms.TextBox
		Me.Label_ChannelFlowLength = New System.Windows.Forms.Label
		Me._CHANNELA_1 = New System.Windows.Forms.TextBox
		Me._CHANNELW_0 = New System.Windows.Forms.TextBox
		Me.Label12 = New System.Windows.Forms.Label
		Me._CHANNELA_0 = New System.Windows.Forms.TextBox
		Me._LookUpBut_1 = New System.Windows.Forms.Button
		Me.Frame2 = New System.Windows.Forms.GroupBox
		Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
		Me._ShallowConc_2 = New System.Windows.Forms.Label
		Me._ShallowConc_1 = New System.Windows.Forms.Label
		Me._ShallowConc_0 = New System.Windows.Forms.Label
		Me._SHALLOWV_2 = New System.Windows.Forms.ComboBox
		Me.Label_ShallowFlowLength = New System.Windows.Forms.Label
		Me._SHALLOWV_1 = New System.Windows.Forms.ComboBox
		Me.Label6 = New System.Windows.Forms.Label
		Me._SHALLOWV_0 = New System.Windows.Forms.ComboBox
		Me._SHALLOWS_2 = New System.Windows.Forms.TextBox
		Me._Label7_0 = New System.Windows.Forms.Label
		Me._SHALLOWS_1 = New System.Windows.Forms.TextBox
		Me.Label13 = New System.Windows.Forms.Label
		Me._SHALLOWS_0 = New System.Windows.Forms.TextBox
		Me._SHALLOWL_2 = New System.Windows.Forms.TextBox
		Me._Label10_6 = New System.Windows.Forms.Label
		Me._SHALLOWL_1 = New System.Windows.Forms.TextBox
		Me._Label10_7 = New System.Windows.Forms.Label
		Me._Label10_8 = New System.Windows.Forms.Label
		Me._SHALLOWL_0 = New System.Windows.Forms.TextBox
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
		Me.Label1 = New System.Windows.Forms.Label
		Me._SheetFlow_2 = New System.Windows.Forms.Label
		Me._SheetFlow_1 = New System.Windows.Forms.Label
		Me._SheetFlow_0 = New System.Windows.Forms.Label
		Me._SHEETS_2 = New System.Windows.Forms.TextBox
		Me._SHEETP2_2 = New System.Windows.Forms.TextBox
		Me._SHEETS_1 = New System.Windows.Forms.TextBox
		Me.Label_SheetFlowLength = New System.Windows.Forms.Label
		Me._SHEETS_0 = New System.Windows.Forms.TextBox
		Me._SHEETL_2 = New System.Windows.Forms.TextBox
		Me._SHEETN_2 = New System.Windows.Forms.ComboBox
		Me.Label_2Yr24HrRain = New System.Windows.Forms.Label
		Me._SHEETP2_0 = New System.Windows.Forms.TextBox
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label11 = New System.Windows.Forms.Label
		Me._SHEETL_1 = New System.Windows.Forms.TextBox
		Me._Label10_0 = New System.Windows.Forms.Label
		Me._SHEETL_0 = New System.Windows.Forms.TextBox
		Me._Label10_1 = New System.Windows.Forms.Label
		Me._Label10_2 = New System.Windows.Forms.Label
		Me._SHEETN_1 = New System.Windows.Forms.ComboBox
		Me._SHEETN_0 = New System.Windows.Forms.ComboBox
		Me._SHEETP2_1 = New System.Windows.Forms.TextBox
		Me._LookUpBut_0 = New System.Windows.Forms.Button
		Me.TCPANEL = New System.Windows.Forms.Label
		Me.CHANNELPANEL = New System.Windows.Forms.Label
		Me.SHALLOWPANEL = New System.Windows.Forms.Label
		Me.SHEETPANEL = New System.Windows.Forms.Label
		Me.CMDialog1Open = New System.Windows.Forms.OpenFileDialog
		Me.CMDialog1Save = New System.Windows.Forms.SaveFileDialog
		Me.CMDialog1Font = New System.Windows.Forms.FontDialog
		Me.CMDialog1Color = New System.Windows.Forms.ColorDialog
		Me.CMDialog1Print = New System.Windows.Forms.PrintDialog
		Me.Frame3.SuspendLayout()
		Me.TableLayoutPanel2.SuspendLayout()
		Me.Frame2.SuspendLayout()
		Me.TableLayoutPanel3.SuspendLayout()
		Me.Frame1.SuspendLayout()
		Me.TableLayoutPanel1.SuspendLayout()
		Me.SuspendLayout()
		'
		'HELPBUT
		'
		Me.HELPBUT.BackColor = System.Drawing.SystemColors.Control
		Me.HELPBUT.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.HELPBUT, "HELPBUT")
		Me.HELPBUT.ForeColor = System.Drawing.SystemColors.ControlText
		Me.HELPBUT.Name = "HELPBUT"
		Me.ToolTip1.SetToolTip(Me.HELPBUT, resources.GetString("HELPBUT.ToolTip"))
		Me.HELPBUT.UseVisualStyleBackColor = False
		'
		'COMPUTEBUT
		'
		Me.COMPUTEBUT.BackColor = System.Drawing.SystemColors.Control
		Me.COMPUTEBUT.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.COMPUTEBUT, "COMPUTEBUT")
		Me.COMPUTEBUT.ForeColor = System.Drawing.SystemColors.ControlText
		Me.COMPUTEBUT.Name = "COMPUTEBUT"
		Me.ToolTip1.SetToolTip(Me.COMPUTEBUT, resources.GetString("COMPUTEBUT.ToolTip"))
		Me.COMPUTEBUT.UseVisualStyleBackColor = False
		'
		'PRINTBut
		'
		Me.PRINTBut.BackColor = System.Drawing.SystemColors.Control
		Me.PRINTBut.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.PRINTBut, "PRINTBut")
		Me.PRINTBut.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PRINTBut.Name = "PRINTBut"
		Me.ToolTip1.SetToolTip(Me.PRINTBut, resources.GetString("PRINTBut.ToolTip"))
		Me.PRINTBut.UseVisualStyleBackColor = False
		'
		'EXITBUT
		'
		Me.EXITBUT.BackColor = System.Drawing.SystemColors.Control
		Me.EXITBUT.Cursor = System.Windows.Forms.Cursors.Default
		Me.EXITBUT.DialogResult = System.Windows.Forms.DialogResult.Cancel
		resources.ApplyResources(Me.EXITBUT, "EXITBUT")
		Me.EXITBUT.ForeColor = System.Drawing.SystemColors.ControlText
		Me.EXITBUT.Name = "EXITBUT"
		Me.ToolTip1.SetToolTip(Me.EXITBUT, resources.GetString("EXITBUT.ToolTip"))
		Me.EXITBUT.UseVisualStyleBackColor = False
		'
		'Frame3
		'
		Me.Frame3.Controls.Add(Me.TableLayoutPanel2)
		Me.Frame3.Controls.Add(Me._LookUpBut_1)
		resources.ApplyResources(Me.Frame3, "Frame3")
		Me.Frame3.ForeColor = System.Drawing.Color.DarkBlue
		Me.Frame3.Name = "Frame3"
		Me.Frame3.TabStop = False
		'
		'TableLayoutPanel2
		'
		resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
		Me.TableLayoutPanel2.Controls.Add(Me.Label_XSecArea, 0, 1)
		Me.TableLayoutPanel2.Controls.Add(Me._ChannelFlow_2, 3, 6)
		Me.TableLayoutPanel2.Controls.Add(Me._ChannelFlow_1, 2, 6)
		Me.TableLayoutPanel2.Controls.Add(Me._ChannelFlow_0, 1, 6)
		Me.TableLayoutPanel2.Controls.Add(Me._CHANNELL_2, 3, 5)
		Me.TableLayoutPanel2.Controls.Add(Me._Label10_3, 1, 0)
		Me.TableLayoutPanel2.Controls.Add(Me._CHANNELL_1, 2, 5)
		Me.TableLayoutPanel2.Controls.Add(Me._Label10_4, 2, 0)
		Me.TableLayoutPanel2.Controls.Add(Me._CHANNELL_0, 1, 5)
		Me.TableLayoutPanel2.Controls.Add(Me._CHANNELN_2, 3, 4)
		Me.TableLayoutPanel2.Controls.Add(Me._CHANNELS_2, 3, 3)
		Me.TableLayoutPanel2.Controls.Add(Me._CHANNELN_1, 2, 4)
		Me.TableLayoutPanel2.Controls.Add(Me._Label10_5, 3, 0)
		Me.TableLayoutPanel2.Controls.Add(Me._CHANNELN_0, 1, 4)
		Me.TableLayoutPanel2.Controls.Add(Me._CHANNELS_1, 2, 3)
		Me.TableLayoutPanel2.Controls.Add(Me.Label_WettedPerimeter, 0, 2)
		Me.TableLayoutPanel2.Controls.Add(Me._CHANNELW_2, 3, 2)
		Me.TableLayoutPanel2.Controls.Add(Me._Label7_1, 0, 3)
		Me.TableLayoutPanel2.Controls.Add(Me._CHANNELW_1, 2, 2)
		Me.TableLayoutPanel2.Controls.Add(Me._CHANNELS_0, 1, 3)
		Me.TableLayoutPanel2.Controls.Add(Me._Label7_3, 0, 4)
		Me.TableLayoutPanel2.Controls.Add(Me._CHANNELA_2, 3, 1)
		Me.TableLayoutPanel2.Controls.Add(Me.Label_ChannelFlowLength, 0, 5)
		Me.TableLayoutPanel2.Controls.Add(Me._CHANNELA_1, 2, 1)
		Me.TableLayoutPanel2.Controls.Add(Me._CHANNELW_0, 1, 2)
		Me.TableLayoutPanel2.Controls.Add(Me.Label12, 0, 6)
		Me.TableLayoutPanel2.Controls.Add(Me._CHANNELA_0, 1, 1)
		Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
		'
		'Label_XSecArea
		'
		resources.ApplyResources(Me.Label_XSecArea, "Label_XSecArea")
		Me.Label_XSecArea.BackColor = System.Drawing.Color.Transparent
		Me.Label_XSecArea.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label_XSecArea.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label_XSecArea.Name = "Label_XSecArea"
		'
		'_ChannelFlow_2
		'
		Me._ChannelFlow_2.BackColor = System.Drawing.Color.Linen
		Me._ChannelFlow_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		resources.ApplyResources(Me._ChannelFlow_2, "_ChannelFlow_2")
		Me._ChannelFlow_2.Name = "_ChannelFlow_2"
		'
		'_ChannelFlow_1
		'
		Me._ChannelFlow_1.BackColor = System.Drawing.Color.Linen
		Me._ChannelFlow_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		resources.ApplyResources(Me._ChannelFlow_1, "_ChannelFlow_1")
		Me._ChannelFlow_1.Name = "_ChannelFlow_1"
		'
		'_ChannelFlow_0
		'
		Me._ChannelFlow_0.BackColor = System.Drawing.Color.Linen
		Me._ChannelFlow_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		resources.ApplyResources(Me._ChannelFlow_0, "_ChannelFlow_0")
		Me._ChannelFlow_0.Name = "_ChannelFlow_0"
		'
		'_CHANNELL_2
		'
		Me._CHANNELL_2.AcceptsReturn = True
		Me._CHANNELL_2.BackColor = System.Drawing.SystemColors.Window
		Me._CHANNELL_2.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me._CHANNELL_2, "_CHANNELL_2")
		Me._CHANNELL_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._CHANNELL_2.Name = "_CHANNELL_2"
		'
		'_Label10_3
		'
		resources.ApplyResources(Me._Label10_3, "_Label10_3")
		Me._Label10_3.BackColor = System.Drawing.Color.Transparent
		Me._Label10_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label10_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label10_3.Name = "_Label10_3"
		'
		'_CHANNELL_1
		'
		Me._CHANNELL_1.AcceptsReturn = True
		Me._CHANNELL_1.BackColor = System.Drawing.SystemColors.Window
		Me._CHANNELL_1.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me._CHANNELL_1, "_CHANNELL_1")
		Me._CHANNELL_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._CHANNELL_1.Name = "_CHANNELL_1"
		'
		'_Label10_4
		'
		resources.ApplyResources(Me._Label10_4, "_Label10_4")
		Me._Label10_4.BackColor = System.Drawing.Color.Transparent
		Me._Label10_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label10_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label10_4.Name = "_Label10_4"
		'
		'_CHANNELL_0
		'
		Me._CHANNELL_0.AcceptsReturn = True
		Me._CHANNELL_0.BackColor = System.Drawing.SystemColors.Window
		Me._CHANNELL_0.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me._CHANNELL_0, "_CHANNELL_0")
		Me._CHANNELL_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._CHANNELL_0.Name = "_CHANNELL_0"
		'
		'_CHANNELN_2
		'
		Me._CHANNELN_2.BackColor = System.Drawing.SystemColors.Window
		Me._CHANNELN_2.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me._CHANNELN_2, "_CHANNELN_2")
		Me._CHANNELN_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._CHANNELN_2.Name = "_CHANNELN_2"
		'
		'_CHANNELS_2
		'
		Me._CHANNELS_2.AcceptsReturn = True
		Me._CHANNELS_2.BackColor = System.Drawing.SystemColors.Window
		Me._CHANNELS_2.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me._CHANNELS_2, "_CHANNELS_2")
		Me._CHANNELS_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._CHANNELS_2.Name = "_CHANNELS_2"
		'
		'_CHANNELN_1
		'
		Me._CHANNELN_1.BackColor = System.Drawing.SystemColors.Window
		Me._CHANNELN_1.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me._CHANNELN_1, "_CHANNELN_1")
		Me._CHANNELN_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._CHANNELN_1.Name = "_CHANNELN_1"
		'
		'_Label10_5
		'
		resources.ApplyResources(Me._Label10_5, "_Label10_5")
		Me._Label10_5.BackColor = System.Drawing.Color.Transparent
		Me._Label10_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label10_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label10_5.Name = "_Label10_5"
		'
		'_CHANNELN_0
		'
		Me._CHANNELN_0.BackColor = System.Drawing.SystemColors.Window
		Me._CHANNELN_0.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me._CHANNELN_0, "_CHANNELN_0")
		Me._CHANNELN_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._CHANNELN_0.Name = "_CHANNELN_0"
		'
		'_CHANNELS_1
		'
		Me._CHANNELS_1.AcceptsReturn = True
		Me._CHANNELS_1.BackColor = System.Drawing.SystemColors.Window
		Me._CHANNELS_1.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me._CHANNELS_1, "_CHANNELS_1")
		Me._CHANNELS_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._CHANNELS_1.Name = "_CHANNELS_1"
		'
		'Label_WettedPerimeter
		'
		resources.ApplyResources(Me.Label_WettedPerimeter, "Label_WettedPerimeter")
		Me.Label_WettedPerimeter.BackColor = System.Drawing.Color.Transparent
		Me.Label_WettedPerimeter.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label_WettedPerimeter.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label_WettedPerimeter.Name = "Label_WettedPerimeter"
		'
		'_CHANNELW_2
		'
		Me._CHANNELW_2.AcceptsReturn = True
		Me._CHANNELW_2.BackColor = System.Drawing.SystemColors.Window
		Me._CHANNELW_2.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me._CHANNELW_2, "_CHANNELW_2")
		Me._CHANNELW_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._CHANNELW_2.Name = "_CHANNELW_2"
		'
		'_Label7_1
		'
		resources.ApplyResources(Me._Label7_1, "_Label7_1")
		Me._Label7_1.BackColor = System.Drawing.Color.Transparent
		Me._Label7_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label7_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label7_1.Name = "_Label7_1"
		'
		'_CHANNELW_1
		'
		Me._CHANNELW_1.AcceptsReturn = True
		Me._CHANNELW_1.BackColor = System.Drawing.SystemColors.Window
		Me._CHANNELW_1.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me._CHANNELW_1, "_CHANNELW_1")
		Me._CHANNELW_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._CHANNELW_1.Name = "_CHANNELW_1"
		'
		'_CHANNELS_0
		'
		Me._CHANNELS_0.AcceptsReturn = True
		Me._CHANNELS_0.BackColor = System.Drawing.SystemColors.Window
		Me._CHANNELS_0.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me._CHANNELS_0, "_CHANNELS_0")
		Me._CHANNELS_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._CHANNELS_0.Name = "_CHANNELS_0"
		'
		'_Label7_3
		'
		resources.ApplyResources(Me._Label7_3, "_Label7_3")
		Me._Label7_3.BackColor = System.Drawing.Color.Transparent
		Me._Label7_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label7_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label7_3.Name = "_Label7_3"
		'
		'_CHANNELA_2
		'
		Me._CHANNELA_2.AcceptsReturn = True
		Me._CHANNELA_2.BackColor = System.Drawing.SystemColors.Window
		Me._CHANNELA_2.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me._CHANNELA_2, "_CHANNELA_2")
		Me._CHANNELA_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._CHANNELA_2.Name = "_CHANNELA_2"
		'
		'Label_ChannelFlowLength
		'
		resources.ApplyResources(Me.Label_ChannelFlowLength, "Label_ChannelFlowLength")
		Me.Label_ChannelFlowLength.BackColor = System.Drawing.Color.Transparent
		Me.Label_ChannelFlowLength.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label_ChannelFlowLength.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label_ChannelFlowLength.Name = "Label_ChannelFlowLength"
		'
		'_CHANNELA_1
		'
		Me._CHANNELA_1.AcceptsReturn = True
		Me._CHANNELA_1.BackColor = System.Drawing.SystemColors.Window
		Me._CHANNELA_1.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me._CHANNELA_1, "_CHANNELA_1")
		Me._CHANNELA_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._CHANNELA_1.Name = "_CHANNELA_1"
		'
		'_CHANNELW_0
		'
		Me._CHANNELW_0.AcceptsReturn = True
		Me._CHANNELW_0.BackColor = System.Drawing.SystemColors.Window
		Me._CHANNELW_0.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me._CHANNELW_0, "_CHANNELW_0")
		Me._CHANNELW_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._CHANNELW_0.Name = "_CHANNELW_0"
		'
		'Label12
		'
		resources.ApplyResources(Me.Label12, "Label12")
		Me.Label12.BackColor = System.Drawing.Color.Transparent
		Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label12.Name = "Label12"
		'
		'_CHANNELA_0
		'
		Me._CHANNELA_0.AcceptsReturn = True
		Me._CHANNELA_0.BackColor = System.Drawing.SystemColors.Window
		Me._CHANNELA_0.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me._CHANNELA_0, "_CHANNELA_0")
		Me._CHANNELA_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._CHANNELA_0.Name = "_CHANNELA_0"
		'
		'_LookUpBut_1
		'
		Me._LookUpBut_1.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
		Me._LookUpBut_1.FlatAppearance.BorderSize = 0
		resources.ApplyResources(Me._LookUpBut_1, "_LookUpBut_1")
		Me._LookUpBut_1.Name = "_LookUpBut_1"
		'
		'Frame2
		'
		Me.Frame2.Controls.Add(Me.TableLayoutPanel3)
		resources.ApplyResources(Me.Frame2, "Frame2")
		Me.Frame2.ForeColor = System.Drawing.Color.DarkBlue
		Me.Frame2.Name = "Frame2"
		Me.Frame2.TabStop = False
		'
		'TableLayoutPanel3
		'
		resources.ApplyResources(Me.TableLayoutPanel3, "TableLayoutPanel3")
		Me.TableLayoutPanel3.Controls.Add(Me._ShallowConc_2, 3, 4)
		Me.TableLayoutPanel3.Controls.Add(Me._ShallowConc_1, 2, 4)
		Me.TableLayoutPanel3.Controls.Add(Me._ShallowConc_0, 1, 4)
		Me.TableLayoutPanel3.Controls.Add(Me._SHALLOWV_2, 3, 3)
		Me.TableLayoutPanel3.Controls.Add(Me.Label_ShallowFlowLength, 0, 1)
		Me.TableLayoutPanel3.Controls.Add(Me._SHALLOWV_1, 2, 3)
		Me.TableLayoutPanel3.Controls.Add(Me.Label6, 0, 2)
		Me.TableLayoutPanel3.Controls.Add(Me._SHALLOWV_0, 1, 3)
		Me.TableLayoutPanel3.Controls.Add(Me._SHALLOWS_2, 3, 2)
		Me.TableLayoutPanel3.Controls.Add(Me._Label7_0, 0, 3)
		Me.TableLayoutPanel3.Controls.Add(Me._SHALLOWS_1, 2, 2)
		Me.TableLayoutPanel3.Controls.Add(Me.Label13, 0, 4)
		Me.TableLayoutPanel3.Controls.Add(Me._SHALLOWS_0, 1, 2)
		Me.TableLayoutPanel3.Controls.Add(Me._SHALLOWL_2, 3, 1)
		Me.TableLayoutPanel3.Controls.Add(Me._Label10_6, 1, 0)
		Me.TableLayoutPanel3.Controls.Add(Me._SHALLOWL_1, 2, 1)
		Me.TableLayoutPanel3.Controls.Add(Me._Label10_7, 2, 0)
		Me.TableLayoutPanel3.Controls.Add(Me._Label10_8, 3, 0)
		Me.TableLayoutPanel3.Controls.Add(Me._SHALLOWL_0, 1, 1)
		Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
		'
		'_ShallowConc_2
		'
		Me._ShallowConc_2.BackColor = System.Drawing.Color.Linen
		Me._ShallowConc_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		resources.ApplyResources(Me._ShallowConc_2, "_ShallowConc_2")
		Me._ShallowConc_2.Name = "_ShallowConc_2"
		'
		'_ShallowConc_1
		'
		Me._ShallowConc_1.BackColor = System.Drawing.Color.Linen
		Me._ShallowConc_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		resources.ApplyResources(Me._ShallowConc_1, "_ShallowConc_1")
		Me._ShallowConc_1.Name = "_ShallowConc_1"
		'
		'_ShallowConc_0
		'
		Me._ShallowConc_0.BackColor = System.Drawing.Color.Linen
		Me._ShallowConc_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		resources.ApplyResources(Me._ShallowConc_0, "_ShallowConc_0")
		Me._ShallowConc_0.Name = "_ShallowConc_0"
		'
		'_SHALLOWV_2
		'
		Me._SHALLOWV_2.BackColor = System.Drawing.SystemColors.Window
		Me._SHALLOWV_2.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me._SHALLOWV_2, "_SHALLOWV_2")
		Me._SHALLOWV_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._SHALLOWV_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._SHALLOWV_2.Name = "_SHALLOWV_2"
		'
		'Label_ShallowFlowLength
		'
		resources.ApplyResources(Me.Label_ShallowFlowLength, "Label_ShallowFlowLength")
		Me.Label_ShallowFlowLength.BackColor = System.Drawing.Color.Transparent
		Me.Label_ShallowFlowLength.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label_ShallowFlowLength.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label_ShallowFlowLength.Name = "Label_ShallowFlowLength"
		'
		'_SHALLOWV_1
		'
		Me._SHALLOWV_1.BackColor = System.Drawing.SystemColors.Window
		Me._SHALLOWV_1.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me._SHALLOWV_1, "_SHALLOWV_1")
		Me._SHALLOWV_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._SHALLOWV_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._SHALLOWV_1.Name = "_SHALLOWV_1"
		'
		'Label6
		'
		resources.ApplyResources(Me.Label6, "Label6")
		Me.Label6.BackColor = System.Drawing.Color.Transparent
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Name = "Label6"
		'
		'_SHALLOWV_0
		'
		Me._SHALLOWV_0.BackColor = System.Drawing.SystemColors.Window
		Me._SHALLOWV_0.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me._SHALLOWV_0, "_SHALLOWV_0")
		Me._SHALLOWV_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._SHALLOWV_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._SHALLOWV_0.Name = "_SHALLOWV_0"
		'
		'_SHALLOWS_2
		'
		Me._SHALLOWS_2.AcceptsReturn = True
		Me._SHALLOWS_2.BackColor = System.Drawing.SystemColors.Window
		Me._SHALLOWS_2.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me._SHALLOWS_2, "_SHALLOWS_2")
		Me._SHALLOWS_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._SHALLOWS_2.Name = "_SHALLOWS_2"
		'
		'_Label7_0
		'
		resources.ApplyResources(Me._Label7_0, "_Label7_0")
		Me._Label7_0.BackColor = System.Drawing.Color.Transparent
		Me._Label7_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label7_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label7_0.Name = "_Label7_0"
		'
		'_SHALLOWS_1
		'
		Me._SHALLOWS_1.AcceptsReturn = True
		Me._SHALLOWS_1.BackColor = System.Drawing.SystemColors.Window
		Me._SHALLOWS_1.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me._SHALLOWS_1, "_SHALLOWS_1")
		Me._SHALLOWS_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._SHALLOWS_1.Name = "_SHALLOWS_1"
		'
		'Label13
		'
		resources.ApplyResources(Me.Label13, "Label13")
		Me.Label13.BackColor = System.Drawing.Color.Transparent
		Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label13.Name = "Label13"
		'
		'_SHALLOWS_0
		'
		Me._SHALLOWS_0.AcceptsReturn = True
		Me._SHALLOWS_0.BackColor = System.Drawing.SystemColors.Window
		Me._SHALLOWS_0.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me._SHALLOWS_0, "_SHALLOWS_0")
		Me._SHALLOWS_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._SHALLOWS_0.Name = "_SHALLOWS_0"
		'
		'_SHALLOWL_2
		'
		Me._SHALLOWL_2.AcceptsReturn = True
		Me._SHALLOWL_2.BackColor = System.Drawing.SystemColors.Window
		Me._SHALLOWL_2.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me._SHALLOWL_2, "_SHALLOWL_2")
		Me._SHALLOWL_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._SHALLOWL_2.Name = "_SHALLOWL_2"
		'
		'_Label10_6
		'
		resources.ApplyResources(Me._Label10_6, "_Label10_6")
		Me._Label10_6.BackColor = System.Drawing.Color.Transparent
		Me._Label10_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label10_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label10_6.Name = "_Label10_6"
		'
		'_SHALLOWL_1
		'
		Me._SHALLOWL_1.AcceptsReturn = True
		Me._SHALLOWL_1.BackColor = System.Drawing.SystemColors.Window
		Me._SHALLOWL_1.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me._SHALLOWL_1, "_SHALLOWL_1")
		Me._SHALLOWL_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._SHALLOWL_1.Name = "_SHALLOWL_1"
		'
		'_Label10_7
		'
		resources.ApplyResources(Me._Label10_7, "_Label10_7")
		Me._Label10_7.BackColor = System.Drawing.Color.Transparent
		Me._Label10_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label10_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label10_7.Name = "_Label10_7"
		'
		'_Label10_8
		'
		resources.ApplyResources(Me._Label10_8, "_Label10_8")
		Me._Label10_8.BackColor = System.Drawing.Color.Transparent
		Me._Label10_8.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label10_8.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label10_8.Name = "_Label10_8"
		'
		'_SHALLOWL_0
		'
		Me._SHALLOWL_0.AcceptsReturn = True
		Me._SHALLOWL_0.BackColor = System.Drawing.SystemColors.Window
		Me._SHALLOWL_0.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me._SHALLOWL_0, "_SHALLOWL_0")
		Me._SHALLOWL_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._SHALLOWL_0.Name = "_SHALLOWL_0"
		'
		'Frame1
		'
		Me.Frame1.Controls.Add(Me.TableLayoutPanel1)
		Me.Frame1.Controls.Add(Me._LookUpBut_0)
		resources.ApplyResources(Me.Frame1, "Frame1")
		Me.Frame1.ForeColor = System.Drawing.Color.DarkBlue
		Me.Frame1.Name = "Frame1"
		Me.Frame1.TabStop = False
		'
		'TableLayoutPanel1
		'
		resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
		Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 1)
		Me.TableLayoutPanel1.Controls.Add(Me._SheetFlow_2, 3, 5)
		Me.TableLayoutPanel1.Controls.Add(Me._SheetFlow_1, 2, 5)
		Me.TableLayoutPanel1.Controls.Add(Me._SheetFlow_0, 1, 5)
		Me.TableLayoutPanel1.Controls.Add(Me._SHEETS_2, 3, 4)
		Me.TableLayoutPanel1.Controls.Add(Me._SHEETP2_2, 3, 3)
		Me.TableLayoutPanel1.Controls.Add(Me._SHEETS_1, 2, 4)
		Me.TableLayoutPanel1.Controls.Add(Me.Label_SheetFlowLength, 0, 2)
		Me.TableLayoutPanel1.Controls.Add(Me._SHEETS_0, 1, 4)
		Me.TableLayoutPanel1.Controls.Add(Me._SHEETL_2, 3, 2)
		Me.TableLayoutPanel1.Controls.Add(Me._SHEETN_2, 3, 1)
		Me.TableLayoutPanel1.Controls.Add(Me.Label_2Yr24HrRain, 0, 3)
		Me.TableLayoutPanel1.Controls.Add(Me._SHEETP2_0, 1, 3)
		Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 4)
		Me.TableLayoutPanel1.Controls.Add(Me.Label11, 0, 5)
		Me.TableLayoutPanel1.Controls.Add(Me._SHEETL_1, 2, 2)
		Me.TableLayoutPanel1.Controls.Add(Me._Label10_0, 1, 0)
		Me.TableLayoutPanel1.Controls.Add(Me._SHEETL_0, 1, 2)
		Me.TableLayoutPanel1.Controls.Add(Me._Label10_1, 2, 0)
		Me.TableLayoutPanel1.Controls.Add(Me._Label10_2, 3, 0)
		Me.TableLayoutPanel1.Controls.Add(Me._SHEETN_1, 2, 1)
		Me.TableLayoutPanel1.Controls.Add(Me._SHEETN_0, 1, 1)
		Me.TableLayoutPanel1.Controls.Add(Me._SHEETP2_1, 2, 3)
		Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
		'
		'Label1
		'
		resources.ApplyResources(Me.Label1, "Label1")
		Me.Label1.BackColor = System.Drawing.Color.Transparent
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Name = "Label1"
		'
		'_SheetFlow_2
		'
		Me._SheetFlow_2.BackColor = System.Drawing.Color.Linen
		Me._SheetFlow_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		resources.ApplyResources(Me._SheetFlow_2, "_SheetFlow_2")
		Me._SheetFlow_2.Name = "_SheetFlow_2"
		'
		'_SheetFlow_1
		'
		Me._SheetFlow_1.BackColor = System.Drawing.Color.Linen
		Me._SheetFlow_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		resources.ApplyResources(Me._SheetFlow_1, "_SheetFlow_1")
		Me._SheetFlow_1.Name = "_SheetFlow_1"
		'
		'_SheetFlow_0
		'
		Me._SheetFlow_0.BackColor = System.Drawing.Color.Linen
		Me._SheetFlow_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		resources.ApplyResources(Me._SheetFlow_0, "_SheetFlow_0")
		Me._SheetFlow_0.Name = "_SheetFlow_0"
		'
		'_SHEETS_2
		'
		Me._SHEETS_2.AcceptsReturn = True
		Me._SHEETS_2.BackColor = System.Drawing.SystemColors.Window
		Me._SHEETS_2.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me._SHEETS_2, "_SHEETS_2")
		Me._SHEETS_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._SHEETS_2.Name = "_SHEETS_2"
		'
		'_SHEETP2_2
		'
		Me._SHEETP2_2.AcceptsReturn = True
		Me._SHEETP2_2.BackColor = System.Drawing.SystemColors.Window
		Me._SHEETP2_2.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me._SHEETP2_2, "_SHEETP2_2")
		Me._SHEETP2_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._SHEETP2_2.Name = "_SHEETP2_2"
		'
		'_SHEETS_1
		'
		Me._SHEETS_1.AcceptsReturn = True
		Me._SHEETS_1.BackColor = System.Drawing.SystemColors.Window
		Me._SHEETS_1.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me._SHEETS_1, "_SHEETS_1")
		Me._SHEETS_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._SHEETS_1.Name = "_SHEETS_1"
		'
		'Label_SheetFlowLength
		'
		resources.ApplyResources(Me.Label_SheetFlowLength, "Label_SheetFlowLength")
		Me.Label_SheetFlowLength.BackColor = System.Drawing.Color.Transparent
		Me.Label_SheetFlowLength.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label_SheetFlowLength.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label_SheetFlowLength.Name = "Label_SheetFlowLength"
		'
		'_SHEETS_0
		'
		Me._SHEETS_0.AcceptsReturn = True
		Me._SHEETS_0.BackColor = System.Drawing.SystemColors.Window
		Me._SHEETS_0.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me._SHEETS_0, "_SHEETS_0")
		Me._SHEETS_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._SHEETS_0.Name = "_SHEETS_0"
		'
		'_SHEETL_2
		'
		Me._SHEETL_2.AcceptsReturn = True
		Me._SHEETL_2.BackColor = System.Drawing.SystemColors.Window
		Me._SHEETL_2.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me._SHEETL_2, "_SHEETL_2")
		Me._SHEETL_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._SHEETL_2.Name = "_SHEETL_2"
		'
		'_SHEETN_2
		'
		Me._SHEETN_2.BackColor = System.Drawing.SystemColors.Window
		Me._SHEETN_2.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me._SHEETN_2, "_SHEETN_2")
		Me._SHEETN_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._SHEETN_2.Name = "_SHEETN_2"
		'
		'Label_2Yr24HrRain
		'
		resources.ApplyResources(Me.Label_2Yr24HrRain, "Label_2Yr24HrRain")
		Me.Label_2Yr24HrRain.BackColor = System.Drawing.Color.Transparent
		Me.Label_2Yr24HrRain.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label_2Yr24HrRain.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label_2Yr24HrRain.Name = "Label_2Yr24HrRain"
		'
		'_SHEETP2_0
		'
		Me._SHEETP2_0.AcceptsReturn = True
		Me._SHEETP2_0.BackColor = System.Drawing.SystemColors.Window
		Me._SHEETP2_0.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me._SHEETP2_0, "_SHEETP2_0")
		Me._SHEETP2_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._SHEETP2_0.Name = "_SHEETP2_0"
		'
		'Label4
		'
		resources.ApplyResources(Me.Label4, "Label4")
		Me.Label4.BackColor = System.Drawing.Color.Transparent
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Name = "Label4"
		'
		'Label11
		'
		resources.ApplyResources(Me.Label11, "Label11")
		Me.Label11.BackColor = System.Drawing.Color.Transparent
		Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label11.Name = "Label11"
		'
		'_SHEETL_1
		'
		Me._SHEETL_1.AcceptsReturn = True
		Me._SHEETL_1.BackColor = System.Drawing.SystemColors.Window
		Me._SHEETL_1.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me._SHEETL_1, "_SHEETL_1")
		Me._SHEETL_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._SHEETL_1.Name = "_SHEETL_1"
		'
		'_Label10_0
		'
		resources.ApplyResources(Me._Label10_0, "_Label10_0")
		Me._Label10_0.BackColor = System.Drawing.Color.Transparent
		Me._Label10_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label10_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label10_0.Name = "_Label10_0"
		'
		'_SHEETL_0
		'
		Me._SHEETL_0.AcceptsReturn = True
		Me._SHEETL_0.BackColor = System.Drawing.SystemColors.Window
		Me._SHEETL_0.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me._SHEETL_0, "_SHEETL_0")
		Me._SHEETL_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._SHEETL_0.Name = "_SHEETL_0"
		'
		'_Label10_1
		'
		resources.ApplyResources(Me._Label10_1, "_Label10_1")
		Me._Label10_1.BackColor = System.Drawing.Color.Transparent
		Me._Label10_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label10_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label10_1.Name = "_Label10_1"
		'
		'_Label10_2
		'
		resources.ApplyResources(Me._Label10_2, "_Label10_2")
		Me._Label10_2.BackColor = System.Drawing.Color.Transparent
		Me._Label10_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label10_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label10_2.Name = "_Label10_2"
		'
		'_SHEETN_1
		'
		Me._SHEETN_1.BackColor = System.Drawing.SystemColors.Window
		Me._SHEETN_1.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me._SHEETN_1, "_SHEETN_1")
		Me._SHEETN_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._SHEETN_1.Name = "_SHEETN_1"
		'
		'_SHEETN_0
		'
		Me._SHEETN_0.BackColor = System.Drawing.SystemColors.Window
		Me._SHEETN_0.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me._SHEETN_0, "_SHEETN_0")
		Me._SHEETN_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._SHEETN_0.Name = "_SHEETN_0"
		'
		'_SHEETP2_1
		'
		Me._SHEETP2_1.AcceptsReturn = True
		Me._SHEETP2_1.BackColor = System.Drawing.SystemColors.Window
		Me._SHEETP2_1.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me._SHEETP2_1, "_SHEETP2_1")
		Me._SHEETP2_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._SHEETP2_1.Name = "_SHEETP2_1"
		'
		'_LookUpBut_0
		'
		Me._LookUpBut_0.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
		Me._LookUpBut_0.FlatAppearance.BorderSize = 0
		resources.ApplyResources(Me._LookUpBut_0, "_LookUpBut_0")
		Me._LookUpBut_0.Name = "_LookUpBut_0"
		'
		'TCPANEL
		'
		Me.TCPANEL.BackColor = System.Drawing.Color.Linen
		Me.TCPANEL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		resources.ApplyResources(Me.TCPANEL, "TCPANEL")
		Me.TCPANEL.Name = "TCPANEL"
		'
		'CHANNELPANEL
		'
		Me.CHANNELPANEL.BackColor = System.Drawing.Color.Linen
		Me.CHANNELPANEL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		resources.ApplyResources(Me.CHANNELPANEL, "CHANNELPANEL")
		Me.CHANNELPANEL.Name = "CHANNELPANEL"
		'
		'SHALLOWPANEL
		'
		Me.SHALLOWPANEL.BackColor = System.Drawing.Color.Linen
		Me.SHALLOWPANEL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		resources.ApplyResources(Me.SHALLOWPANEL, "SHALLOWPANEL")
		Me.SHALLOWPANEL.Name = "SHALLOWPANEL"
		'
		'SHEETPANEL
		'
		Me.SHEETPANEL.BackColor = System.Drawing.Color.Linen
		Me.SHEETPANEL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		resources.ApplyResources(Me.SHEETPANEL, "SHEETPANEL")
		Me.SHEETPANEL.Name = "SHEETPANEL"
		'
		'TR55
		'
		Me.AcceptButton = Me.COMPUTEBUT
		resources.ApplyResources(Me, "$this")
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.EXITBUT
		Me.Controls.Add(Me.HELPBUT)
		Me.Controls.Add(Me.COMPUTEBUT)
		Me.Controls.Add(Me.PRINTBut)
		Me.Controls.Add(Me.EXITBUT)
		Me.Controls.Add(Me.Frame3)
		Me.Controls.Add(Me.Frame2)
		Me.Controls.Add(Me.Frame1)
		Me.Controls.Add(Me.TCPANEL)
		Me.Controls.Add(Me.CHANNELPANEL)
		Me.Controls.Add(Me.SHALLOWPANEL)
		Me.Controls.Add(Me.SHEETPANEL)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "TR55"
		Me.ShowInTaskbar = False
		Me.Frame3.ResumeLayout(False)
		Me.Frame2.ResumeLayout(False)
		Me.Frame1.ResumeLayout(False)
		Me.TableLayoutPanel1.ResumeLayout(False)
		Me.TableLayoutPanel1.PerformLayout()
		Me.TableLayoutPanel2.ResumeLayout(False)
		Me.TableLayoutPanel2.PerformLayout()
		Me.TableLayoutPanel3.ResumeLayout(False)
		Me.TableLayoutPanel3.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
	Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
	Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
	Public CMDialog1Open As System.Windows.Forms.OpenFileDialog 'Open Dialog
	Public CMDialog1Save As System.Windows.Forms.SaveFileDialog 'Save Dialog
	Public CMDialog1Font As System.Windows.Forms.FontDialog 'Font Dialog
	Public CMDialog1Color As System.Windows.Forms.ColorDialog 'Color Dialog
	Public CMDialog1Print As System.Windows.Forms.PrintDialog 'Print Dialog
#End Region
End Class
