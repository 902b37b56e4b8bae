Partial Class PLANPROF
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PLANPROF))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me._LabelBut_0 = New System.Windows.Forms.CheckBox()
        Me.ImageList0 = New System.Windows.Forms.ImageList(Me.components)
        Me.XCOMBO = New System.Windows.Forms.ComboBox()
        Me.YScaleMax = New System.Windows.Forms.TextBox()
        Me.YScaleMin = New System.Windows.Forms.TextBox()
        Me._Label4_1 = New System.Windows.Forms.Label()
        Me._Label4_0 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.VScroll1 = New System.Windows.Forms.VScrollBar()
        Me.HScroll1 = New System.Windows.Forms.HScrollBar()
        Me.UP = New System.Windows.Forms.ComboBox()
        Me.DOWN = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CMDialog1Save = New System.Windows.Forms.SaveFileDialog()
        Me._LabelBut_1 = New System.Windows.Forms.CheckBox()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me._LabelBut_2 = New System.Windows.Forms.CheckBox()
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me._LabelBut_3 = New System.Windows.Forms.CheckBox()
        Me.ImageList3 = New System.Windows.Forms.ImageList(Me.components)
        Me._LabelBut_4 = New System.Windows.Forms.CheckBox()
        Me._LabelBut_5 = New System.Windows.Forms.CheckBox()
        Me._LabelBut_6 = New System.Windows.Forms.CheckBox()
        Me._LabelBut_10 = New System.Windows.Forms.CheckBox()
        Me.ImageList10 = New System.Windows.Forms.ImageList(Me.components)
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
        Me.MNUFILE = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUEXPORT = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUPrinter = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUPreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUBAR = New System.Windows.Forms.ToolStripSeparator()
        Me.MNUEXIT = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUOPTIONS = New System.Windows.Forms.ToolStripMenuItem()
        Me.MENUCUT = New System.Windows.Forms.ToolStripMenuItem()
        Me.MENUCUT1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MENUCUT2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MENUCUT3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MENUCUTOFF = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUDRAW = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUHELP = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUHELPCONTENTS = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlanPic = New Storm.HydroPictureBox()
        Me.ScrollPanel = New System.Windows.Forms.Panel()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.ZoomBox = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.ExitButton = New System.Windows.Forms.Button()
        Me.ExportButton = New System.Windows.Forms.Button()
        Me.PrintButton = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.RedoButton = New System.Windows.Forms.Button()
        Me.BottomToolbar = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.YMinLock = New System.Windows.Forms.CheckBox()
        Me.LockImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.YMaxLock = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.SPINSCALEDOWN = New System.Windows.Forms.Button()
        Me.ImgList16 = New System.Windows.Forms.ImageList(Me.components)
        Me.SPINSCALEUP = New System.Windows.Forms.Button()
        Me.XLock = New System.Windows.Forms.CheckBox()
        Me.SPINXLEFT = New System.Windows.Forms.Button()
        Me.ImgList32 = New System.Windows.Forms.ImageList(Me.components)
        Me.SPINXRIGHT = New System.Windows.Forms.Button()
        Me.RadioSmallFont = New System.Windows.Forms.RadioButton()
        Me.RadioMediumFont = New System.Windows.Forms.RadioButton()
        Me.RadioLargeFont = New System.Windows.Forms.RadioButton()
        Me.ContextMenuStripPrint = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SendToPrinterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.MainMenu1.SuspendLayout()
        CType(Me.PlanPic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PlanPic.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.BottomToolbar.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.ContextMenuStripPrint.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        '_LabelBut_0
        '
        resources.ApplyResources(Me._LabelBut_0, "_LabelBut_0")
        Me._LabelBut_0.ImageList = Me.ImageList0
        Me._LabelBut_0.Name = "_LabelBut_0"
        Me.ToolTip1.SetToolTip(Me._LabelBut_0, resources.GetString("_LabelBut_0.ToolTip"))
        Me._LabelBut_0.UseVisualStyleBackColor = True
        '
        'ImageList0
        '
        Me.ImageList0.ImageStream = CType(resources.GetObject("ImageList0.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList0.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList0.Images.SetKeyName(0, "LabelBut0.png")
        Me.ImageList0.Images.SetKeyName(1, "LabelBut0D.png")
        '
        'XCOMBO
        '
        Me.XCOMBO.BackColor = System.Drawing.SystemColors.Window
        Me.XCOMBO.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.XCOMBO, "XCOMBO")
        Me.XCOMBO.ForeColor = System.Drawing.SystemColors.WindowText
        Me.XCOMBO.Name = "XCOMBO"
        '
        'YScaleMax
        '
        Me.YScaleMax.AcceptsReturn = True
        Me.YScaleMax.BackColor = System.Drawing.SystemColors.Window
        Me.YScaleMax.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.YScaleMax, "YScaleMax")
        Me.YScaleMax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.YScaleMax.Name = "YScaleMax"
        '
        'YScaleMin
        '
        Me.YScaleMin.AcceptsReturn = True
        Me.YScaleMin.BackColor = System.Drawing.SystemColors.Window
        Me.YScaleMin.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.YScaleMin, "YScaleMin")
        Me.YScaleMin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.YScaleMin.Name = "YScaleMin"
        '
        '_Label4_1
        '
        resources.ApplyResources(Me._Label4_1, "_Label4_1")
        Me._Label4_1.BackColor = System.Drawing.SystemColors.Control
        Me._Label4_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label4_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label4_1.Name = "_Label4_1"
        '
        '_Label4_0
        '
        resources.ApplyResources(Me._Label4_0, "_Label4_0")
        Me._Label4_0.BackColor = System.Drawing.SystemColors.Control
        Me._Label4_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label4_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label4_0.Name = "_Label4_0"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Name = "Label3"
        '
        'VScroll1
        '
        Me.VScroll1.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.VScroll1.LargeChange = 1
        resources.ApplyResources(Me.VScroll1, "VScroll1")
        Me.VScroll1.Maximum = 32767
        Me.VScroll1.Name = "VScroll1"
        '
        'HScroll1
        '
        Me.HScroll1.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.HScroll1.LargeChange = 1
        resources.ApplyResources(Me.HScroll1, "HScroll1")
        Me.HScroll1.Maximum = 32767
        Me.HScroll1.Name = "HScroll1"
        '
        'UP
        '
        Me.UP.BackColor = System.Drawing.SystemColors.Window
        Me.UP.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.UP, "UP")
        Me.UP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.UP.Name = "UP"
        '
        'DOWN
        '
        Me.DOWN.BackColor = System.Drawing.SystemColors.Window
        Me.DOWN.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.DOWN, "DOWN")
        Me.DOWN.ForeColor = System.Drawing.SystemColors.WindowText
        Me.DOWN.Name = "DOWN"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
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
        '_LabelBut_1
        '
        resources.ApplyResources(Me._LabelBut_1, "_LabelBut_1")
        Me._LabelBut_1.ImageList = Me.ImageList1
        Me._LabelBut_1.Name = "_LabelBut_1"
        Me.ToolTip1.SetToolTip(Me._LabelBut_1, resources.GetString("_LabelBut_1.ToolTip"))
        Me._LabelBut_1.UseVisualStyleBackColor = True
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "LabelBut1.png")
        Me.ImageList1.Images.SetKeyName(1, "LabelBut1D.png")
        '
        '_LabelBut_2
        '
        resources.ApplyResources(Me._LabelBut_2, "_LabelBut_2")
        Me._LabelBut_2.ImageList = Me.ImageList2
        Me._LabelBut_2.Name = "_LabelBut_2"
        Me.ToolTip1.SetToolTip(Me._LabelBut_2, resources.GetString("_LabelBut_2.ToolTip"))
        Me._LabelBut_2.UseVisualStyleBackColor = True
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "LabelBut2.png")
        Me.ImageList2.Images.SetKeyName(1, "LabelBut2D.png")
        '
        '_LabelBut_3
        '
        resources.ApplyResources(Me._LabelBut_3, "_LabelBut_3")
        Me._LabelBut_3.ImageList = Me.ImageList3
        Me._LabelBut_3.Name = "_LabelBut_3"
        Me.ToolTip1.SetToolTip(Me._LabelBut_3, resources.GetString("_LabelBut_3.ToolTip"))
        Me._LabelBut_3.UseVisualStyleBackColor = True
        '
        'ImageList3
        '
        Me.ImageList3.ImageStream = CType(resources.GetObject("ImageList3.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList3.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList3.Images.SetKeyName(0, "LabelBut3.png")
        Me.ImageList3.Images.SetKeyName(1, "LabelBut3D.png")
        '
        '_LabelBut_4
        '
        resources.ApplyResources(Me._LabelBut_4, "_LabelBut_4")
        Me._LabelBut_4.Name = "_LabelBut_4"
        Me.ToolTip1.SetToolTip(Me._LabelBut_4, resources.GetString("_LabelBut_4.ToolTip"))
        Me._LabelBut_4.UseVisualStyleBackColor = True
        '
        '_LabelBut_5
        '
        resources.ApplyResources(Me._LabelBut_5, "_LabelBut_5")
        Me._LabelBut_5.Name = "_LabelBut_5"
        Me.ToolTip1.SetToolTip(Me._LabelBut_5, resources.GetString("_LabelBut_5.ToolTip"))
        Me._LabelBut_5.UseVisualStyleBackColor = True
        '
        '_LabelBut_6
        '
        resources.ApplyResources(Me._LabelBut_6, "_LabelBut_6")
        Me._LabelBut_6.ForeColor = System.Drawing.Color.Blue
        Me._LabelBut_6.Name = "_LabelBut_6"
        Me.ToolTip1.SetToolTip(Me._LabelBut_6, resources.GetString("_LabelBut_6.ToolTip"))
        Me._LabelBut_6.UseVisualStyleBackColor = True
        '
        '_LabelBut_10
        '
        resources.ApplyResources(Me._LabelBut_10, "_LabelBut_10")
        Me._LabelBut_10.ImageList = Me.ImageList10
        Me._LabelBut_10.Name = "_LabelBut_10"
        Me.ToolTip1.SetToolTip(Me._LabelBut_10, resources.GetString("_LabelBut_10.ToolTip"))
        Me._LabelBut_10.UseVisualStyleBackColor = True
        '
        'ImageList10
        '
        Me.ImageList10.ImageStream = CType(resources.GetObject("ImageList10.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList10.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList10.Images.SetKeyName(0, "LabelBut10.png")
        Me.ImageList10.Images.SetKeyName(1, "LabelBut10D.png")
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MNUFILE, Me.MNUOPTIONS, Me.MNUHELP})
        resources.ApplyResources(Me.MainMenu1, "MainMenu1")
        Me.MainMenu1.Name = "MainMenu1"
        '
        'MNUFILE
        '
        Me.MNUFILE.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MNUEXPORT, Me.MNUPrint, Me.MNUBAR, Me.MNUEXIT})
        Me.MNUFILE.Name = "MNUFILE"
        resources.ApplyResources(Me.MNUFILE, "MNUFILE")
        '
        'MNUEXPORT
        '
        Me.MNUEXPORT.Name = "MNUEXPORT"
        resources.ApplyResources(Me.MNUEXPORT, "MNUEXPORT")
        '
        'MNUPrint
        '
        Me.MNUPrint.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MNUPrinter, Me.MNUPreview})
        Me.MNUPrint.Name = "MNUPrint"
        resources.ApplyResources(Me.MNUPrint, "MNUPrint")
        '
        'MNUPrinter
        '
        Me.MNUPrinter.Name = "MNUPrinter"
        resources.ApplyResources(Me.MNUPrinter, "MNUPrinter")
        '
        'MNUPreview
        '
        Me.MNUPreview.Name = "MNUPreview"
        resources.ApplyResources(Me.MNUPreview, "MNUPreview")
        '
        'MNUBAR
        '
        Me.MNUBAR.Name = "MNUBAR"
        resources.ApplyResources(Me.MNUBAR, "MNUBAR")
        '
        'MNUEXIT
        '
        Me.MNUEXIT.Name = "MNUEXIT"
        resources.ApplyResources(Me.MNUEXIT, "MNUEXIT")
        '
        'MNUOPTIONS
        '
        Me.MNUOPTIONS.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MENUCUT, Me.MNUDRAW})
        Me.MNUOPTIONS.Name = "MNUOPTIONS"
        resources.ApplyResources(Me.MNUOPTIONS, "MNUOPTIONS")
        '
        'MENUCUT
        '
        Me.MENUCUT.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MENUCUT1, Me.MENUCUT2, Me.MENUCUT3, Me.MENUCUTOFF})
        Me.MENUCUT.Name = "MENUCUT"
        resources.ApplyResources(Me.MENUCUT, "MENUCUT")
        '
        'MENUCUT1
        '
        Me.MENUCUT1.Name = "MENUCUT1"
        resources.ApplyResources(Me.MENUCUT1, "MENUCUT1")
        '
        'MENUCUT2
        '
        Me.MENUCUT2.Name = "MENUCUT2"
        resources.ApplyResources(Me.MENUCUT2, "MENUCUT2")
        '
        'MENUCUT3
        '
        Me.MENUCUT3.Name = "MENUCUT3"
        resources.ApplyResources(Me.MENUCUT3, "MENUCUT3")
        '
        'MENUCUTOFF
        '
        Me.MENUCUTOFF.Checked = True
        Me.MENUCUTOFF.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MENUCUTOFF.Name = "MENUCUTOFF"
        resources.ApplyResources(Me.MENUCUTOFF, "MENUCUTOFF")
        '
        'MNUDRAW
        '
        Me.MNUDRAW.Name = "MNUDRAW"
        resources.ApplyResources(Me.MNUDRAW, "MNUDRAW")
        '
        'MNUHELP
        '
        Me.MNUHELP.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MNUHELPCONTENTS})
        Me.MNUHELP.Name = "MNUHELP"
        resources.ApplyResources(Me.MNUHELP, "MNUHELP")
        '
        'MNUHELPCONTENTS
        '
        Me.MNUHELPCONTENTS.Name = "MNUHELPCONTENTS"
        resources.ApplyResources(Me.MNUHELPCONTENTS, "MNUHELPCONTENTS")
        '
        'PlanPic
        '
        Me.PlanPic.BackColor = System.Drawing.Color.White
        Me.PlanPic.Controls.Add(Me.VScroll1)
        Me.PlanPic.Controls.Add(Me.HScroll1)
        Me.PlanPic.Controls.Add(Me.ScrollPanel)
        Me.PlanPic.Controls.Add(Me.ShapeContainer1)
        Me.PlanPic.CurrentX = 0!
        Me.PlanPic.CurrentY = 0!
        resources.ApplyResources(Me.PlanPic, "PlanPic")
        Me.PlanPic.DrawMode = 0
        Me.PlanPic.DrawStyle = 0
        Me.PlanPic.DrawWidth = 1
        Me.PlanPic.FillColor = 0
        Me.PlanPic.FillStyle = 1
        Me.PlanPic.FontBold = True
        Me.PlanPic.FontItalic = False
        Me.PlanPic.FontName = "Arial"
        Me.PlanPic.FontSize = 8.25!
        Me.PlanPic.FontStrikethru = False
        Me.PlanPic.FontTransparent = True
        Me.PlanPic.FontUnderline = False
        Me.PlanPic.Name = "PlanPic"
        Me.PlanPic.NetForeColor = System.Drawing.Color.Black
        Me.PlanPic.ScaleHeight = 720!
        Me.PlanPic.ScaleLeft = 0!
        Me.PlanPic.ScaleMode = 0
        Me.PlanPic.ScaleTop = 0!
        Me.PlanPic.ScaleWidth = 1440!
        Me.PlanPic.TabStop = False
        '
        'ScrollPanel
        '
        Me.ScrollPanel.BackColor = System.Drawing.SystemColors.Control
        Me.ScrollPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.ScrollPanel, "ScrollPanel")
        Me.ScrollPanel.Name = "ScrollPanel"
        '
        'ShapeContainer1
        '
        resources.ApplyResources(Me.ShapeContainer1, "ShapeContainer1")
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.ZoomBox})
        Me.ShapeContainer1.TabStop = False
        '
        'ZoomBox
        '
        resources.ApplyResources(Me.ZoomBox, "ZoomBox")
        Me.ZoomBox.Name = "ZoomBox"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.FlowLayoutPanel2)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'FlowLayoutPanel2
        '
        resources.ApplyResources(Me.FlowLayoutPanel2, "FlowLayoutPanel2")
        Me.FlowLayoutPanel2.Controls.Add(Me.ExitButton)
        Me.FlowLayoutPanel2.Controls.Add(Me.ExportButton)
        Me.FlowLayoutPanel2.Controls.Add(Me.PrintButton)
        Me.FlowLayoutPanel2.Controls.Add(Me.Panel2)
        Me.FlowLayoutPanel2.Controls.Add(Me.RedoButton)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        '
        'ExitButton
        '
        resources.ApplyResources(Me.ExitButton, "ExitButton")
        Me.ExitButton.FlatAppearance.BorderSize = 0
        Me.ExitButton.Name = "ExitButton"
        Me.ExitButton.UseVisualStyleBackColor = True
        '
        'ExportButton
        '
        resources.ApplyResources(Me.ExportButton, "ExportButton")
        Me.ExportButton.FlatAppearance.BorderSize = 0
        Me.ExportButton.Name = "ExportButton"
        Me.ExportButton.UseVisualStyleBackColor = True
        '
        'PrintButton
        '
        resources.ApplyResources(Me.PrintButton, "PrintButton")
        Me.PrintButton.FlatAppearance.BorderSize = 0
        Me.PrintButton.Name = "PrintButton"
        Me.PrintButton.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.DOWN)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.UP)
        Me.Panel2.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'RedoButton
        '
        Me.RedoButton.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.RedoButton, "RedoButton")
        Me.RedoButton.Name = "RedoButton"
        Me.RedoButton.UseVisualStyleBackColor = True
        '
        'BottomToolbar
        '
        Me.BottomToolbar.BackColor = System.Drawing.SystemColors.Control
        Me.BottomToolbar.Controls.Add(Me.FlowLayoutPanel1)
        resources.ApplyResources(Me.BottomToolbar, "BottomToolbar")
        Me.BottomToolbar.Name = "BottomToolbar"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me._Label4_0)
        Me.FlowLayoutPanel1.Controls.Add(Me.YScaleMin)
        Me.FlowLayoutPanel1.Controls.Add(Me.YMinLock)
        Me.FlowLayoutPanel1.Controls.Add(Me._Label4_1)
        Me.FlowLayoutPanel1.Controls.Add(Me.YScaleMax)
        Me.FlowLayoutPanel1.Controls.Add(Me.YMaxLock)
        Me.FlowLayoutPanel1.Controls.Add(Me.TableLayoutPanel2)
        Me.FlowLayoutPanel1.Controls.Add(Me.Label3)
        Me.FlowLayoutPanel1.Controls.Add(Me.XCOMBO)
        Me.FlowLayoutPanel1.Controls.Add(Me.XLock)
        Me.FlowLayoutPanel1.Controls.Add(Me.SPINXLEFT)
        Me.FlowLayoutPanel1.Controls.Add(Me.SPINXRIGHT)
        Me.FlowLayoutPanel1.Controls.Add(Me._LabelBut_0)
        Me.FlowLayoutPanel1.Controls.Add(Me._LabelBut_1)
        Me.FlowLayoutPanel1.Controls.Add(Me.RadioSmallFont)
        Me.FlowLayoutPanel1.Controls.Add(Me.RadioMediumFont)
        Me.FlowLayoutPanel1.Controls.Add(Me.RadioLargeFont)
        Me.FlowLayoutPanel1.Controls.Add(Me._LabelBut_2)
        Me.FlowLayoutPanel1.Controls.Add(Me._LabelBut_10)
        Me.FlowLayoutPanel1.Controls.Add(Me._LabelBut_3)
        Me.FlowLayoutPanel1.Controls.Add(Me._LabelBut_4)
        Me.FlowLayoutPanel1.Controls.Add(Me._LabelBut_5)
        Me.FlowLayoutPanel1.Controls.Add(Me._LabelBut_6)
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'YMinLock
        '
        resources.ApplyResources(Me.YMinLock, "YMinLock")
        Me.YMinLock.ImageList = Me.LockImageList
        Me.YMinLock.Name = "YMinLock"
        Me.YMinLock.UseVisualStyleBackColor = True
        '
        'LockImageList
        '
        Me.LockImageList.ImageStream = CType(resources.GetObject("LockImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.LockImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.LockImageList.Images.SetKeyName(0, "unlockXP.png")
        Me.LockImageList.Images.SetKeyName(1, "lockXP.png")
        '
        'YMaxLock
        '
        resources.ApplyResources(Me.YMaxLock, "YMaxLock")
        Me.YMaxLock.ImageList = Me.LockImageList
        Me.YMaxLock.Name = "YMaxLock"
        Me.YMaxLock.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.SPINSCALEDOWN, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.SPINSCALEUP, 0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'SPINSCALEDOWN
        '
        Me.SPINSCALEDOWN.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SPINSCALEDOWN, "SPINSCALEDOWN")
        Me.SPINSCALEDOWN.ImageList = Me.ImgList16
        Me.SPINSCALEDOWN.Name = "SPINSCALEDOWN"
        Me.SPINSCALEDOWN.UseVisualStyleBackColor = True
        '
        'ImgList16
        '
        Me.ImgList16.ImageStream = CType(resources.GetObject("ImgList16.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImgList16.TransparentColor = System.Drawing.Color.Transparent
        Me.ImgList16.Images.SetKeyName(0, "up.ico")
        Me.ImgList16.Images.SetKeyName(1, "down.ico")
        '
        'SPINSCALEUP
        '
        Me.SPINSCALEUP.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SPINSCALEUP, "SPINSCALEUP")
        Me.SPINSCALEUP.ImageList = Me.ImgList16
        Me.SPINSCALEUP.Name = "SPINSCALEUP"
        Me.SPINSCALEUP.UseVisualStyleBackColor = True
        '
        'XLock
        '
        resources.ApplyResources(Me.XLock, "XLock")
        Me.XLock.ImageList = Me.LockImageList
        Me.XLock.Name = "XLock"
        Me.XLock.UseVisualStyleBackColor = True
        '
        'SPINXLEFT
        '
        Me.SPINXLEFT.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SPINXLEFT, "SPINXLEFT")
        Me.SPINXLEFT.ImageList = Me.ImgList32
        Me.SPINXLEFT.Name = "SPINXLEFT"
        Me.SPINXLEFT.UseVisualStyleBackColor = True
        '
        'ImgList32
        '
        Me.ImgList32.ImageStream = CType(resources.GetObject("ImgList32.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImgList32.TransparentColor = System.Drawing.Color.Transparent
        Me.ImgList32.Images.SetKeyName(0, "left.ico")
        Me.ImgList32.Images.SetKeyName(1, "right.ico")
        '
        'SPINXRIGHT
        '
        Me.SPINXRIGHT.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SPINXRIGHT, "SPINXRIGHT")
        Me.SPINXRIGHT.ImageList = Me.ImgList32
        Me.SPINXRIGHT.Name = "SPINXRIGHT"
        Me.SPINXRIGHT.UseVisualStyleBackColor = True
        '
        'RadioSmallFont
        '
        resources.ApplyResources(Me.RadioSmallFont, "RadioSmallFont")
        Me.RadioSmallFont.ForeColor = System.Drawing.Color.Navy
        Me.RadioSmallFont.Name = "RadioSmallFont"
        Me.RadioSmallFont.TabStop = True
        Me.ToolTip1.SetToolTip(Me.RadioSmallFont, resources.GetString("RadioSmallFont.ToolTip"))
        Me.RadioSmallFont.UseVisualStyleBackColor = True
        '
        'RadioMediumFont
        '
        resources.ApplyResources(Me.RadioMediumFont, "RadioMediumFont")
        Me.RadioMediumFont.ForeColor = System.Drawing.Color.Navy
        Me.RadioMediumFont.Name = "RadioMediumFont"
        Me.RadioMediumFont.TabStop = True
        Me.ToolTip1.SetToolTip(Me.RadioMediumFont, resources.GetString("RadioMediumFont.ToolTip"))
        Me.RadioMediumFont.UseVisualStyleBackColor = True
        '
        'RadioLargeFont
        '
        resources.ApplyResources(Me.RadioLargeFont, "RadioLargeFont")
        Me.RadioLargeFont.ForeColor = System.Drawing.Color.Navy
        Me.RadioLargeFont.Name = "RadioLargeFont"
        Me.RadioLargeFont.TabStop = True
        Me.ToolTip1.SetToolTip(Me.RadioLargeFont, resources.GetString("RadioLargeFont.ToolTip"))
        Me.RadioLargeFont.UseVisualStyleBackColor = True
        '
        'ContextMenuStripPrint
        '
        Me.ContextMenuStripPrint.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SendToPrinterToolStripMenuItem, Me.PreviewToolStripMenuItem})
        Me.ContextMenuStripPrint.Name = "ContextMenuStripPrint"
        resources.ApplyResources(Me.ContextMenuStripPrint, "ContextMenuStripPrint")
        '
        'SendToPrinterToolStripMenuItem
        '
        Me.SendToPrinterToolStripMenuItem.Name = "SendToPrinterToolStripMenuItem"
        resources.ApplyResources(Me.SendToPrinterToolStripMenuItem, "SendToPrinterToolStripMenuItem")
        '
        'PreviewToolStripMenuItem
        '
        Me.PreviewToolStripMenuItem.Name = "PreviewToolStripMenuItem"
        resources.ApplyResources(Me.PreviewToolStripMenuItem, "PreviewToolStripMenuItem")
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.BottomToolbar, 0, 1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'PLANPROF
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.MainMenu1)
        Me.Controls.Add(Me.PlanPic)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.Color.Black
        Me.MinimizeBox = False
        Me.Name = "PLANPROF"
        Me.ShowInTaskbar = False
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        CType(Me.PlanPic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PlanPic.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.BottomToolbar.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ContextMenuStripPrint.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
