Partial Class mainmenu
    Inherits System.Windows.Forms.UserControl

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(mainmenu))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CostScenarioBut = New System.Windows.Forms.Button()
        Me.CustomEditBut = New System.Windows.Forms.Button()
        Me._REPBUT_6 = New System.Windows.Forms.Button()
        Me._REPBUT_5 = New System.Windows.Forms.Button()
        Me._REPBUT_4 = New System.Windows.Forms.Button()
        Me._REPBUT_3 = New System.Windows.Forms.Button()
        Me._REPBUT_2 = New System.Windows.Forms.Button()
        Me._REPBUT_1 = New System.Windows.Forms.Button()
        Me._REPBUT_0 = New System.Windows.Forms.Button()
        Me.OPENBUT = New System.Windows.Forms.Button()
        Me.RUNBUT = New System.Windows.Forms.Button()
        Me.ZOOMBUT = New System.Windows.Forms.Button()
        Me.Annotate = New System.Windows.Forms.Button()
        Me.FontBut = New System.Windows.Forms.Button()
        Me.LabOptionBut = New System.Windows.Forms.Button()
        Me.REDRAW = New System.Windows.Forms.Button()
        Me.ZOOMOUTBUT = New System.Windows.Forms.Button()
        Me._REDRAWDXF_0 = New System.Windows.Forms.Button()
        Me._REDRAWDXF_1 = New System.Windows.Forms.Button()
        Me.OrderBut = New System.Windows.Forms.Button()
        Me.QPRINTBUT = New System.Windows.Forms.Button()
        Me.AUTOSIZEBUT = New System.Windows.Forms.Button()
        Me.RunoffGrid = New System.Windows.Forms.Button()
        Me.CANCELBUT = New System.Windows.Forms.Button()
        Me.GOKBUT = New System.Windows.Forms.Button()
        Me._JTYPEBUT_0 = New System.Windows.Forms.Button()
        Me._JTYPEBUT_1 = New System.Windows.Forms.Button()
        Me._JTYPEBUT_2 = New System.Windows.Forms.Button()
        Me._JTYPEBUT_3 = New System.Windows.Forms.Button()
        Me._JTYPEBUT_4 = New System.Windows.Forms.Button()
        Me._JTYPEBUT_5 = New System.Windows.Forms.Button()
        Me._JTYPEBUT_6 = New System.Windows.Forms.Button()
        Me._JTYPEBUT_7 = New System.Windows.Forms.Button()
        Me._JTYPEBUT_8 = New System.Windows.Forms.Button()
        Me.DialgBut = New System.Windows.Forms.Button()
        Me.CMDialog1Open = New System.Windows.Forms.OpenFileDialog()
        Me.CMDialog1Save = New System.Windows.Forms.SaveFileDialog()
        Me.CMDialog1Font = New System.Windows.Forms.FontDialog()
        Me.CMDialog1Color = New System.Windows.Forms.ColorDialog()
        Me.Tab1 = New System.Windows.Forms.TabControl()
        Me._Tab1_TabPage0 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.ANGLEPANEL = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.MHLockBut = New System.Windows.Forms.CheckBox()
        Me._Label1_0 = New System.Windows.Forms.Label()
        Me.DeflAngle = New System.Windows.Forms.TextBox()
        Me.AngleLockBut = New System.Windows.Forms.CheckBox()
        Me.LengthLabel = New System.Windows.Forms.Label()
        Me.Length = New System.Windows.Forms.TextBox()
        Me.LengthLockBut = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DNLNTXT = New System.Windows.Forms.TextBox()
        Me.DNLNApplyBut = New System.Windows.Forms.Button()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.PlanPic = New Storm.HydroPictureBox()
        Me.Text1 = New System.Windows.Forms.TextBox()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.ABox = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.SCROLLY = New System.Windows.Forms.VScrollBar()
        Me.SCROLLX = New System.Windows.Forms.HScrollBar()
        Me._Tab1_TabPage1 = New System.Windows.Forms.TabPage()
        Me.TDBGrid1 = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me._Tab1_TabPage2 = New System.Windows.Forms.TabPage()
        Me.TDBGrid2 = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me._Tab1_TabPage3 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.CalcBox = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel4 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Grid = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.ContextMenuStripPlanPic = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddNewItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddingItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextAddAddOK = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContexAddAddCancel = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextAddAddAnother = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataDialogItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlotItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextLinePlotLine = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextLinePlotProfile = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.InsertItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextLineInsertNewLine = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextLineInsertJunction = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.DeleteItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RenumberItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetOutfallItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolPanel = New System.Windows.Forms.Panel()
        Me.TopPanel = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel5 = New System.Windows.Forms.FlowLayoutPanel()
        Me.SAVEBUT = New System.Windows.Forms.Button()
        Me.PRINTBUT = New System.Windows.Forms.Button()
        Me.CODEBUT = New System.Windows.Forms.Button()
        Me.IDFBUT = New System.Windows.Forms.Button()
        Me.EDITBUT = New System.Windows.Forms.Button()
        Me.INSERTBUT = New System.Windows.Forms.Button()
        Me.DELETEBUT = New System.Windows.Forms.Button()
        Me.PLOTBUT = New System.Windows.Forms.Button()
        Me.PROFBUT = New System.Windows.Forms.Button()
        Me.XMLBUT = New System.Windows.Forms.Button()
        Me.fpBtn1 = New System.Windows.Forms.Button()
        Me.JTYPEBUT = New System.Windows.Forms.Panel()
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
        Me.MNUFILE = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUNEW = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUOPEN = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUSAVE = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUSAVAS = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MNUPRINT = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.IMPORT = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUXML = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUDXFBACK = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUDXFIN = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUExportTo = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUEXPORT = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUEXPGRID = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUEXPTAB = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUEXPCOM = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.MNUEXIT = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUEDIT = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUUNDO = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUCODES = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUCostCodes = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNULine = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUEDL = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUAdding = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUAddingOk = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUAddingCancel = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUAddingAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUDialog = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUPlotMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.EDTPLOT = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUPROF = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUInsertMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUIns = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUINSJ = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.MNUDEL = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNURENUM = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUSETCORDS = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUCustomReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUProjTitle = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUCOMP = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUANAL = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUEMS = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUDESIGN = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUCAP = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUIDF = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUIDFED = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.MNUIDFNEW = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUIDFEAST = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUIDFWEST = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUOPTIONS = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUPLANVIEW = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUCOLOR = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUFORE = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUFOREINL = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUBack = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUBackWht = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUBackBlk = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUDEFAULT = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUPLANLABELS = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUPLANLINENUMBERS = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUPLANLINEIDS = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUPLANINLETIDS = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUShowUserLab = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUShowIcons = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUTextScale = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUTextScaleS = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUTextScaleM = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUTextScaleL = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUTextScaleAuto = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUINLETON = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUDXFOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUXMLColor = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUDXFOptionsAuto = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUBackClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUUNITS = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUENGLISH = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUMETRIC = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNULineFormat = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNULine0Dec = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNULine1Dec = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNULine2Dec = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNULine3Dec = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUSOUND = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUTOOL = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUTOOLL = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUTOOLR = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUGridRowAlt = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUHELP = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUHELPContents = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUwebsite = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUGoOnline = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUWebHomePage = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUWebTechSupport = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNUWebUpdateCheck = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuLine = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ContextMenuAdding = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ContextMenuLabels = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ContextMenuInsert = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ContextMenuImpButton = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemBakDXF = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemPipeDXF = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel3D1 = New System.Windows.Forms.StatusStrip()
        Me.ProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.FILENAME = New System.Windows.Forms.ToolStripStatusLabel()
        Me.NoLines = New System.Windows.Forms.ToolStripStatusLabel()
        Me.YCORD = New System.Windows.Forms.ToolStripStatusLabel()
        Me.XCORD = New System.Windows.Forms.ToolStripStatusLabel()
        Me.DXFPanel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.MainTableLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.ToolContainerLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.LockImages = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.FileSystemWatcher1 = New System.IO.FileSystemWatcher()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Tab1.SuspendLayout()
        Me._Tab1_TabPage0.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.ANGLEPANEL.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        CType(Me.PlanPic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PlanPic.SuspendLayout()
        Me._Tab1_TabPage1.SuspendLayout()
        CType(Me.TDBGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._Tab1_TabPage2.SuspendLayout()
        CType(Me.TDBGrid2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._Tab1_TabPage3.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.FlowLayoutPanel3.SuspendLayout()
        Me.FlowLayoutPanel4.SuspendLayout()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStripPlanPic.SuspendLayout()
        Me.ToolPanel.SuspendLayout()
        Me.TopPanel.SuspendLayout()
        Me.FlowLayoutPanel5.SuspendLayout()
        Me.MainMenu1.SuspendLayout()
        Me.ContextMenuImpButton.SuspendLayout()
        Me.Panel3D1.SuspendLayout()
        Me.MainTableLayoutPanel.SuspendLayout()
        Me.ToolContainerLayoutPanel2.SuspendLayout()
        CType(Me.FileSystemWatcher1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'CostScenarioBut
        Me.CostScenarioBut.BackColor = System.Drawing.SystemColors.Control
        Me.CostScenarioBut.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.CostScenarioBut, "CostScenarioBut")
        Me.CostScenarioBut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CostScenarioBut.Name = "CostScenarioBut"
        Me.CostScenarioBut.TabStop = False
        Me.ToolTip1.SetToolTip(Me.CostScenarioBut, resources.GetString("CostScenarioBut.ToolTip"))
        Me.CostScenarioBut.UseVisualStyleBackColor = False
        'CustomEditBut
        Me.CustomEditBut.BackColor = System.Drawing.SystemColors.Control
        Me.CustomEditBut.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.CustomEditBut, "CustomEditBut")
        Me.CustomEditBut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CustomEditBut.Name = "CustomEditBut"
        Me.CustomEditBut.TabStop = False
        Me.ToolTip1.SetToolTip(Me.CustomEditBut, resources.GetString("CustomEditBut.ToolTip"))
        Me.CustomEditBut.UseVisualStyleBackColor = False
        '_REPBUT_6
        resources.ApplyResources(Me._REPBUT_6, "_REPBUT_6")
        Me._REPBUT_6.BackColor = System.Drawing.SystemColors.Control
        Me._REPBUT_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._REPBUT_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me._REPBUT_6.Name = "_REPBUT_6"
        Me.ToolTip1.SetToolTip(Me._REPBUT_6, resources.GetString("_REPBUT_6.ToolTip"))
        Me._REPBUT_6.UseVisualStyleBackColor = False
        '_REPBUT_5
        resources.ApplyResources(Me._REPBUT_5, "_REPBUT_5")
        Me._REPBUT_5.BackColor = System.Drawing.SystemColors.Control
        Me._REPBUT_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._REPBUT_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._REPBUT_5.Name = "_REPBUT_5"
        Me.ToolTip1.SetToolTip(Me._REPBUT_5, resources.GetString("_REPBUT_5.ToolTip"))
        Me._REPBUT_5.UseVisualStyleBackColor = False
        '_REPBUT_4
        resources.ApplyResources(Me._REPBUT_4, "_REPBUT_4")
        Me._REPBUT_4.BackColor = System.Drawing.SystemColors.Control
        Me._REPBUT_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._REPBUT_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._REPBUT_4.Name = "_REPBUT_4"
        Me.ToolTip1.SetToolTip(Me._REPBUT_4, resources.GetString("_REPBUT_4.ToolTip"))
        Me._REPBUT_4.UseVisualStyleBackColor = False
        '_REPBUT_3
        resources.ApplyResources(Me._REPBUT_3, "_REPBUT_3")
        Me._REPBUT_3.BackColor = System.Drawing.SystemColors.Control
        Me._REPBUT_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._REPBUT_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._REPBUT_3.Name = "_REPBUT_3"
        Me.ToolTip1.SetToolTip(Me._REPBUT_3, resources.GetString("_REPBUT_3.ToolTip"))
        Me._REPBUT_3.UseVisualStyleBackColor = False
        '_REPBUT_2
        resources.ApplyResources(Me._REPBUT_2, "_REPBUT_2")
        Me._REPBUT_2.BackColor = System.Drawing.SystemColors.Control
        Me._REPBUT_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._REPBUT_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._REPBUT_2.Name = "_REPBUT_2"
        Me.ToolTip1.SetToolTip(Me._REPBUT_2, resources.GetString("_REPBUT_2.ToolTip"))
        Me._REPBUT_2.UseVisualStyleBackColor = False
        '_REPBUT_1
        resources.ApplyResources(Me._REPBUT_1, "_REPBUT_1")
        Me._REPBUT_1.BackColor = System.Drawing.SystemColors.Control
        Me._REPBUT_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._REPBUT_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._REPBUT_1.Name = "_REPBUT_1"
        Me.ToolTip1.SetToolTip(Me._REPBUT_1, resources.GetString("_REPBUT_1.ToolTip"))
        Me._REPBUT_1.UseVisualStyleBackColor = False
        '_REPBUT_0
        resources.ApplyResources(Me._REPBUT_0, "_REPBUT_0")
        Me._REPBUT_0.BackColor = System.Drawing.SystemColors.Control
        Me._REPBUT_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._REPBUT_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._REPBUT_0.Name = "_REPBUT_0"
        Me.ToolTip1.SetToolTip(Me._REPBUT_0, resources.GetString("_REPBUT_0.ToolTip"))
        Me._REPBUT_0.UseVisualStyleBackColor = False
        'OPENBUT
        resources.ApplyResources(Me.OPENBUT, "OPENBUT")
        Me.OPENBUT.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonFace
        Me.OPENBUT.FlatAppearance.BorderSize = 0
        Me.OPENBUT.Name = "OPENBUT"
        Me.ToolTip1.SetToolTip(Me.OPENBUT, resources.GetString("OPENBUT.ToolTip"))
        Me.OPENBUT.UseVisualStyleBackColor = True
        'RUNBUT
        resources.ApplyResources(Me.RUNBUT, "RUNBUT")
        Me.RUNBUT.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonFace
        Me.RUNBUT.FlatAppearance.BorderSize = 0
        Me.RUNBUT.Name = "RUNBUT"
        Me.ToolTip1.SetToolTip(Me.RUNBUT, resources.GetString("RUNBUT.ToolTip"))
        Me.RUNBUT.UseVisualStyleBackColor = True
        'ZOOMBUT
        Me.ZOOMBUT.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonFace
        Me.ZOOMBUT.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.ZOOMBUT, "ZOOMBUT")
        Me.ZOOMBUT.Name = "ZOOMBUT"
        Me.ToolTip1.SetToolTip(Me.ZOOMBUT, resources.GetString("ZOOMBUT.ToolTip"))
        'Annotate
        Me.Annotate.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonFace
        Me.Annotate.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.Annotate, "Annotate")
        Me.Annotate.Name = "Annotate"
        Me.ToolTip1.SetToolTip(Me.Annotate, resources.GetString("Annotate.ToolTip"))
        'FontBut
        Me.FontBut.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonFace
        Me.FontBut.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.FontBut, "FontBut")
        Me.FontBut.Name = "FontBut"
        Me.ToolTip1.SetToolTip(Me.FontBut, resources.GetString("FontBut.ToolTip"))
        'LabOptionBut
        Me.LabOptionBut.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonFace
        Me.LabOptionBut.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.LabOptionBut, "LabOptionBut")
        Me.LabOptionBut.Name = "LabOptionBut"
        Me.ToolTip1.SetToolTip(Me.LabOptionBut, resources.GetString("LabOptionBut.ToolTip"))
        'REDRAW
        Me.REDRAW.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonFace
        Me.REDRAW.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.REDRAW, "REDRAW")
        Me.REDRAW.Name = "REDRAW"
        Me.ToolTip1.SetToolTip(Me.REDRAW, resources.GetString("REDRAW.ToolTip"))
        'ZOOMOUTBUT
        Me.ZOOMOUTBUT.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonFace
        Me.ZOOMOUTBUT.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.ZOOMOUTBUT, "ZOOMOUTBUT")
        Me.ZOOMOUTBUT.Name = "ZOOMOUTBUT"
        Me.ToolTip1.SetToolTip(Me.ZOOMOUTBUT, resources.GetString("ZOOMOUTBUT.ToolTip"))
        '_REDRAWDXF_0
        Me._REDRAWDXF_0.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonFace
        Me._REDRAWDXF_0.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me._REDRAWDXF_0, "_REDRAWDXF_0")
        Me._REDRAWDXF_0.Name = "_REDRAWDXF_0"
        Me.ToolTip1.SetToolTip(Me._REDRAWDXF_0, resources.GetString("_REDRAWDXF_0.ToolTip"))
        '_REDRAWDXF_1
        Me._REDRAWDXF_1.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonFace
        Me._REDRAWDXF_1.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me._REDRAWDXF_1, "_REDRAWDXF_1")
        Me._REDRAWDXF_1.Name = "_REDRAWDXF_1"
        Me.ToolTip1.SetToolTip(Me._REDRAWDXF_1, resources.GetString("_REDRAWDXF_1.ToolTip"))
        'OrderBut
        Me.OrderBut.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonFace
        Me.OrderBut.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.OrderBut, "OrderBut")
        Me.OrderBut.Name = "OrderBut"
        Me.ToolTip1.SetToolTip(Me.OrderBut, resources.GetString("OrderBut.ToolTip"))
        'QPRINTBUT
        Me.QPRINTBUT.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonFace
        Me.QPRINTBUT.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.QPRINTBUT, "QPRINTBUT")
        Me.QPRINTBUT.Name = "QPRINTBUT"
        Me.ToolTip1.SetToolTip(Me.QPRINTBUT, resources.GetString("QPRINTBUT.ToolTip"))
        'AUTOSIZEBUT
        Me.AUTOSIZEBUT.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonFace
        Me.AUTOSIZEBUT.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.AUTOSIZEBUT, "AUTOSIZEBUT")
        Me.AUTOSIZEBUT.Name = "AUTOSIZEBUT"
        Me.ToolTip1.SetToolTip(Me.AUTOSIZEBUT, resources.GetString("AUTOSIZEBUT.ToolTip"))
        'RunoffGrid
        Me.RunoffGrid.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonFace
        Me.RunoffGrid.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.RunoffGrid, "RunoffGrid")
        Me.RunoffGrid.Name = "RunoffGrid"
        Me.ToolTip1.SetToolTip(Me.RunoffGrid, resources.GetString("RunoffGrid.ToolTip"))
        'CANCELBUT
        Me.CANCELBUT.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonFace
        Me.CANCELBUT.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.CANCELBUT, "CANCELBUT")
        Me.CANCELBUT.Name = "CANCELBUT"
        Me.ToolTip1.SetToolTip(Me.CANCELBUT, resources.GetString("CANCELBUT.ToolTip"))
        'GOKBUT
        Me.GOKBUT.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonFace
        Me.GOKBUT.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.GOKBUT, "GOKBUT")
        Me.GOKBUT.Name = "GOKBUT"
        Me.ToolTip1.SetToolTip(Me.GOKBUT, resources.GetString("GOKBUT.ToolTip"))
        '_JTYPEBUT_0
        Me._JTYPEBUT_0.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonFace
        Me._JTYPEBUT_0.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me._JTYPEBUT_0, "_JTYPEBUT_0")
        Me._JTYPEBUT_0.Name = "_JTYPEBUT_0"
        Me.ToolTip1.SetToolTip(Me._JTYPEBUT_0, resources.GetString("_JTYPEBUT_0.ToolTip"))
        Me._JTYPEBUT_0.UseVisualStyleBackColor = True
        '_JTYPEBUT_1
        Me._JTYPEBUT_1.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonFace
        Me._JTYPEBUT_1.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me._JTYPEBUT_1, "_JTYPEBUT_1")
        Me._JTYPEBUT_1.Name = "_JTYPEBUT_1"
        Me.ToolTip1.SetToolTip(Me._JTYPEBUT_1, resources.GetString("_JTYPEBUT_1.ToolTip"))
        Me._JTYPEBUT_1.UseVisualStyleBackColor = True
        '_JTYPEBUT_2
        Me._JTYPEBUT_2.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonFace
        Me._JTYPEBUT_2.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me._JTYPEBUT_2, "_JTYPEBUT_2")
        Me._JTYPEBUT_2.Name = "_JTYPEBUT_2"
        Me.ToolTip1.SetToolTip(Me._JTYPEBUT_2, resources.GetString("_JTYPEBUT_2.ToolTip"))
        Me._JTYPEBUT_2.UseVisualStyleBackColor = True
        '_JTYPEBUT_3
        Me._JTYPEBUT_3.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonFace
        Me._JTYPEBUT_3.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me._JTYPEBUT_3, "_JTYPEBUT_3")
        Me._JTYPEBUT_3.Name = "_JTYPEBUT_3"
        Me.ToolTip1.SetToolTip(Me._JTYPEBUT_3, resources.GetString("_JTYPEBUT_3.ToolTip"))
        Me._JTYPEBUT_3.UseVisualStyleBackColor = True
        '_JTYPEBUT_4
        Me._JTYPEBUT_4.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonFace
        Me._JTYPEBUT_4.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me._JTYPEBUT_4, "_JTYPEBUT_4")
        Me._JTYPEBUT_4.Name = "_JTYPEBUT_4"
        Me.ToolTip1.SetToolTip(Me._JTYPEBUT_4, resources.GetString("_JTYPEBUT_4.ToolTip"))
        Me._JTYPEBUT_4.UseVisualStyleBackColor = True
        '_JTYPEBUT_5
        Me._JTYPEBUT_5.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonFace
        Me._JTYPEBUT_5.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me._JTYPEBUT_5, "_JTYPEBUT_5")
        Me._JTYPEBUT_5.Name = "_JTYPEBUT_5"
        Me.ToolTip1.SetToolTip(Me._JTYPEBUT_5, resources.GetString("_JTYPEBUT_5.ToolTip"))
        Me._JTYPEBUT_5.UseVisualStyleBackColor = True
        '_JTYPEBUT_6
        Me._JTYPEBUT_6.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonFace
        Me._JTYPEBUT_6.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me._JTYPEBUT_6, "_JTYPEBUT_6")
        Me._JTYPEBUT_6.Name = "_JTYPEBUT_6"
        Me.ToolTip1.SetToolTip(Me._JTYPEBUT_6, resources.GetString("_JTYPEBUT_6.ToolTip"))
        Me._JTYPEBUT_6.UseVisualStyleBackColor = True
        '_JTYPEBUT_7
        Me._JTYPEBUT_7.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonFace
        Me._JTYPEBUT_7.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me._JTYPEBUT_7, "_JTYPEBUT_7")
        Me._JTYPEBUT_7.Name = "_JTYPEBUT_7"
        Me.ToolTip1.SetToolTip(Me._JTYPEBUT_7, resources.GetString("_JTYPEBUT_7.ToolTip"))
        Me._JTYPEBUT_7.UseVisualStyleBackColor = True
        '_JTYPEBUT_8
        Me._JTYPEBUT_8.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonFace
        Me._JTYPEBUT_8.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me._JTYPEBUT_8, "_JTYPEBUT_8")
        Me._JTYPEBUT_8.Name = "_JTYPEBUT_8"
        Me.ToolTip1.SetToolTip(Me._JTYPEBUT_8, resources.GetString("_JTYPEBUT_8.ToolTip"))
        Me._JTYPEBUT_8.UseVisualStyleBackColor = True
        'DialgBut
        Me.DialgBut.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonFace
        Me.DialgBut.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.DialgBut, "DialgBut")
        Me.DialgBut.Name = "DialgBut"
        Me.ToolTip1.SetToolTip(Me.DialgBut, resources.GetString("DialgBut.ToolTip"))
        Me.DialgBut.UseVisualStyleBackColor = True
        'Tab1
        Me.Tab1.Controls.Add(Me._Tab1_TabPage0)
        Me.Tab1.Controls.Add(Me._Tab1_TabPage1)
        Me.Tab1.Controls.Add(Me._Tab1_TabPage2)
        Me.Tab1.Controls.Add(Me._Tab1_TabPage3)
        resources.ApplyResources(Me.Tab1, "Tab1")
        Me.Tab1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Tab1.Name = "Tab1"
        Me.Tab1.SelectedIndex = 0
        Me.Tab1.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.Tab1.TabStop = False
        '_Tab1_TabPage0
        Me._Tab1_TabPage0.Controls.Add(Me.TableLayoutPanel3)
        resources.ApplyResources(Me._Tab1_TabPage0, "_Tab1_TabPage0")
        Me._Tab1_TabPage0.Name = "_Tab1_TabPage0"
        'TableLayoutPanel3
        resources.ApplyResources(Me.TableLayoutPanel3, "TableLayoutPanel3")
        Me.TableLayoutPanel3.Controls.Add(Me.ANGLEPANEL, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel4, 0, 1)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        'ANGLEPANEL
        Me.ANGLEPANEL.Controls.Add(Me.TableLayoutPanel1)
        resources.ApplyResources(Me.ANGLEPANEL, "ANGLEPANEL")
        Me.ANGLEPANEL.Name = "ANGLEPANEL"
        'TableLayoutPanel1
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel2, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        'FlowLayoutPanel1
        Me.FlowLayoutPanel1.Controls.Add(Me.MHLockBut)
        Me.FlowLayoutPanel1.Controls.Add(Me._Label1_0)
        Me.FlowLayoutPanel1.Controls.Add(Me.DeflAngle)
        Me.FlowLayoutPanel1.Controls.Add(Me.AngleLockBut)
        Me.FlowLayoutPanel1.Controls.Add(Me.LengthLabel)
        Me.FlowLayoutPanel1.Controls.Add(Me.Length)
        Me.FlowLayoutPanel1.Controls.Add(Me.LengthLockBut)
        Me.FlowLayoutPanel1.Controls.Add(Me.Label2)
        Me.FlowLayoutPanel1.Controls.Add(Me.DNLNTXT)
        Me.FlowLayoutPanel1.Controls.Add(Me.DNLNApplyBut)
        Me.FlowLayoutPanel1.Controls.Add(Me.FontBut)
        Me.FlowLayoutPanel1.Controls.Add(Me.Annotate)
        Me.FlowLayoutPanel1.Controls.Add(Me.LabOptionBut)
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        'MHLockBut
        resources.ApplyResources(Me.MHLockBut, "MHLockBut")
        Me.MHLockBut.Name = "MHLockBut"
        '_Label1_0
        resources.ApplyResources(Me._Label1_0, "_Label1_0")
        Me._Label1_0.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_0.Name = "_Label1_0"
        'DeflAngle
        Me.DeflAngle.AcceptsReturn = True
        Me.DeflAngle.BackColor = System.Drawing.SystemColors.Window
        Me.DeflAngle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DeflAngle.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.DeflAngle, "DeflAngle")
        Me.DeflAngle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.DeflAngle.Name = "DeflAngle"
        'AngleLockBut
        resources.ApplyResources(Me.AngleLockBut, "AngleLockBut")
        Me.AngleLockBut.Name = "AngleLockBut"
        'LengthLabel
        resources.ApplyResources(Me.LengthLabel, "LengthLabel")
        Me.LengthLabel.BackColor = System.Drawing.SystemColors.Control
        Me.LengthLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.LengthLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LengthLabel.Name = "LengthLabel"
        'Length
        Me.Length.AcceptsReturn = True
        Me.Length.BackColor = System.Drawing.SystemColors.Window
        Me.Length.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Length.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.Length, "Length")
        Me.Length.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Length.Name = "Length"
        'LengthLockBut
        resources.ApplyResources(Me.LengthLockBut, "LengthLockBut")
        Me.LengthLockBut.Name = "LengthLockBut"
        'Label2
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Name = "Label2"
        'DNLNTXT
        Me.DNLNTXT.AcceptsReturn = True
        Me.DNLNTXT.BackColor = System.Drawing.SystemColors.Window
        Me.DNLNTXT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DNLNTXT.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.DNLNTXT, "DNLNTXT")
        Me.DNLNTXT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.DNLNTXT.Name = "DNLNTXT"
        'DNLNApplyBut
        Me.DNLNApplyBut.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonFace
        Me.DNLNApplyBut.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.DNLNApplyBut, "DNLNApplyBut")
        Me.DNLNApplyBut.Name = "DNLNApplyBut"
        'FlowLayoutPanel2
        Me.FlowLayoutPanel2.Controls.Add(Me._REDRAWDXF_1)
        Me.FlowLayoutPanel2.Controls.Add(Me._REDRAWDXF_0)
        Me.FlowLayoutPanel2.Controls.Add(Me.REDRAW)
        Me.FlowLayoutPanel2.Controls.Add(Me.ZOOMOUTBUT)
        Me.FlowLayoutPanel2.Controls.Add(Me.ZOOMBUT)
        resources.ApplyResources(Me.FlowLayoutPanel2, "FlowLayoutPanel2")
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        'TableLayoutPanel4
        resources.ApplyResources(Me.TableLayoutPanel4, "TableLayoutPanel4")
        Me.TableLayoutPanel4.Controls.Add(Me.PlanPic, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.SCROLLY, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.SCROLLX, 0, 1)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        'PlanPic
        Me.PlanPic.BackColor = System.Drawing.SystemColors.Window
        Me.PlanPic.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PlanPic.Controls.Add(Me.Text1)
        Me.PlanPic.Controls.Add(Me.ShapeContainer1)
        Me.PlanPic.CurrentX = 0!
        Me.PlanPic.CurrentY = 0!
        Me.PlanPic.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.PlanPic, "PlanPic")
        Me.PlanPic.DrawMode = Storm.DrawModeConstants.vbBlackness
        Me.PlanPic.DrawStyle = Storm.DrawStyleConstants.vbSolid
        Me.PlanPic.DrawWidth = 1
        Me.PlanPic.FillColor = 0
        Me.PlanPic.FillStyle = Storm.FillStyleConstants.vbFSTransparent
        Me.PlanPic.FontBold = True
        Me.PlanPic.FontItalic = False
        Me.PlanPic.FontName = "Arial"
        Me.PlanPic.FontSize = 8.25!
        Me.PlanPic.FontStrikethru = False
        Me.PlanPic.FontTransparent = True
        Me.PlanPic.FontUnderline = False
        Me.PlanPic.Name = "PlanPic"
        Me.PlanPic.NetForeColor = System.Drawing.SystemColors.ControlText
        Me.PlanPic.ScaleHeight = 720.0!
        Me.PlanPic.ScaleLeft = 0!
        Me.PlanPic.ScaleMode = Storm.ScaleModeConstants.vbPixels
        Me.PlanPic.ScaleTop = 0!
        Me.PlanPic.ScaleWidth = 1440.0!
        Me.PlanPic.TabStop = False
        'Text1
        Me.Text1.AcceptsReturn = True
        Me.Text1.BackColor = System.Drawing.SystemColors.Window
        Me.Text1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text1.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.Text1, "Text1")
        Me.Text1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Text1.HideSelection = False
        Me.Text1.Name = "Text1"
        Me.Text1.TabStop = False
        'ShapeContainer1
        resources.ApplyResources(Me.ShapeContainer1, "ShapeContainer1")
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.ABox})
        Me.ShapeContainer1.TabStop = False
        'ABox
        resources.ApplyResources(Me.ABox, "ABox")
        Me.ABox.Name = "ABox"
        'SCROLLY
        Me.SCROLLY.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.SCROLLY, "SCROLLY")
        Me.SCROLLY.LargeChange = 1
        Me.SCROLLY.Maximum = 32767
        Me.SCROLLY.Name = "SCROLLY"
        'SCROLLX
        Me.SCROLLX.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.SCROLLX, "SCROLLX")
        Me.SCROLLX.LargeChange = 1
        Me.SCROLLX.Maximum = 32767
        Me.SCROLLX.Name = "SCROLLX"
        '_Tab1_TabPage1
        Me._Tab1_TabPage1.Controls.Add(Me.TDBGrid1)
        resources.ApplyResources(Me._Tab1_TabPage1, "_Tab1_TabPage1")
        Me._Tab1_TabPage1.Name = "_Tab1_TabPage1"
        'TDBGrid1
        resources.ApplyResources(Me.TDBGrid1, "TDBGrid1")
        Me.TDBGrid1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.TDBGrid1.CellTips = C1.Win.C1TrueDBGrid.CellTipEnum.Floating
        Me.TDBGrid1.Images.Add(CType(resources.GetObject("TDBGrid1.Images"), System.Drawing.Image))
        Me.TDBGrid1.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.Simple
        Me.TDBGrid1.Name = "TDBGrid1"
        Me.TDBGrid1.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.TDBGrid1.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.TDBGrid1.PreviewInfo.ZoomFactor = 75.0R
        Me.TDBGrid1.PrintInfo.PageSettings = CType(resources.GetObject("TDBGrid1.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.TDBGrid1.RowDivider.Color = CType(resources.GetObject("TDBGrid1.RowDivider.Color"), System.Drawing.Color)
        Me.TDBGrid1.RowDivider.Style = CType(resources.GetObject("TDBGrid1.RowDivider.Style"), C1.Win.C1TrueDBGrid.LineStyleEnum)
        Me.TDBGrid1.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
        Me.TDBGrid1.PropBag = resources.GetString("TDBGrid1.PropBag")
        '_Tab1_TabPage2
        Me._Tab1_TabPage2.Controls.Add(Me.TDBGrid2)
        resources.ApplyResources(Me._Tab1_TabPage2, "_Tab1_TabPage2")
        Me._Tab1_TabPage2.Name = "_Tab1_TabPage2"
        'TDBGrid2
        resources.ApplyResources(Me.TDBGrid2, "TDBGrid2")
        Me.TDBGrid2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.TDBGrid2.CellTips = C1.Win.C1TrueDBGrid.CellTipEnum.Floating
        Me.TDBGrid2.ForeColor = System.Drawing.Color.Black
        Me.TDBGrid2.Images.Add(CType(resources.GetObject("TDBGrid2.Images"), System.Drawing.Image))
        Me.TDBGrid2.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.Simple
        Me.TDBGrid2.Name = "TDBGrid2"
        Me.TDBGrid2.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.TDBGrid2.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.TDBGrid2.PreviewInfo.ZoomFactor = 75.0R
        Me.TDBGrid2.PrintInfo.PageSettings = CType(resources.GetObject("TDBGrid2.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.TDBGrid2.RowDivider.Color = CType(resources.GetObject("TDBGrid2.RowDivider.Color"), System.Drawing.Color)
        Me.TDBGrid2.RowDivider.Style = CType(resources.GetObject("TDBGrid2.RowDivider.Style"), C1.Win.C1TrueDBGrid.LineStyleEnum)
        Me.TDBGrid2.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
        Me.TDBGrid2.PropBag = resources.GetString("TDBGrid2.PropBag")
        '_Tab1_TabPage3
        Me._Tab1_TabPage3.Controls.Add(Me.TableLayoutPanel5)
        resources.ApplyResources(Me._Tab1_TabPage3, "_Tab1_TabPage3")
        Me._Tab1_TabPage3.Name = "_Tab1_TabPage3"
        'TableLayoutPanel5
        resources.ApplyResources(Me.TableLayoutPanel5, "TableLayoutPanel5")
        Me.TableLayoutPanel5.Controls.Add(Me.TableLayoutPanel2, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Grid, 0, 1)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        'TableLayoutPanel2
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.FlowLayoutPanel3, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.FlowLayoutPanel4, 1, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        'FlowLayoutPanel3
        Me.FlowLayoutPanel3.Controls.Add(Me._REPBUT_0)
        Me.FlowLayoutPanel3.Controls.Add(Me._REPBUT_1)
        Me.FlowLayoutPanel3.Controls.Add(Me._REPBUT_2)
        Me.FlowLayoutPanel3.Controls.Add(Me._REPBUT_3)
        Me.FlowLayoutPanel3.Controls.Add(Me._REPBUT_4)
        Me.FlowLayoutPanel3.Controls.Add(Me._REPBUT_5)
        Me.FlowLayoutPanel3.Controls.Add(Me.CostScenarioBut)
        Me.FlowLayoutPanel3.Controls.Add(Me._REPBUT_6)
        Me.FlowLayoutPanel3.Controls.Add(Me.CustomEditBut)
        Me.FlowLayoutPanel3.Controls.Add(Me.CalcBox)
        resources.ApplyResources(Me.FlowLayoutPanel3, "FlowLayoutPanel3")
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        'CalcBox
        resources.ApplyResources(Me.CalcBox, "CalcBox")
        Me.CalcBox.Name = "CalcBox"
        'FlowLayoutPanel4
        Me.FlowLayoutPanel4.Controls.Add(Me.QPRINTBUT)
        Me.FlowLayoutPanel4.Controls.Add(Me.AUTOSIZEBUT)
        Me.FlowLayoutPanel4.Controls.Add(Me.OrderBut)
        resources.ApplyResources(Me.FlowLayoutPanel4, "FlowLayoutPanel4")
        Me.FlowLayoutPanel4.Name = "FlowLayoutPanel4"
        'Grid
        Me.Grid.AllowBigSelection = False
        resources.ApplyResources(Me.Grid, "Grid")
        Me.Grid.AutoGenerateColumns = False
        Me.Grid.AutoSearchDelay = 2.0R
        Me.Grid.ExplorerBar = C1.Win.C1FlexGrid.Classic.ExplorerBarSettings.Move
        Me.Grid.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.Grid.Name = "Grid"
        Me.Grid.NodeClosedPicture = Nothing
        Me.Grid.NodeOpenPicture = Nothing
        Me.Grid.OutlineBar = C1.Win.C1FlexGrid.Classic.OutlineBarSettings.None
        Me.Grid.OutlineCol = 0
        Me.Grid.SheetBorder = System.Drawing.SystemColors.WindowFrame
        Me.Grid.StyleInfo = resources.GetString("Grid.StyleInfo")
        Me.Grid.Tree.Column = 0
        Me.Grid.Tree.LineColor = System.Drawing.SystemColors.ControlDark
        Me.Grid.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.None
        Me.Grid.TreeColor = System.Drawing.SystemColors.ControlDark
        'ContextMenuStripPlanPic
        Me.ContextMenuStripPlanPic.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddNewItem, Me.EditItem, Me.AddingItem, Me.DataDialogItem, Me.PlotItem, Me.ToolStripMenuItem2, Me.InsertItem, Me.ToolStripSeparator6, Me.DeleteItem, Me.RenumberItem, Me.SetOutfallItem})
        Me.ContextMenuStripPlanPic.Name = "ContextMenuStripPlanPic"
        resources.ApplyResources(Me.ContextMenuStripPlanPic, "ContextMenuStripPlanPic")
        'AddNewItem
        Me.AddNewItem.Name = "AddNewItem"
        resources.ApplyResources(Me.AddNewItem, "AddNewItem")
        'EditItem
        Me.EditItem.Name = "EditItem"
        resources.ApplyResources(Me.EditItem, "EditItem")
        'AddingItem
        Me.AddingItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ContextAddAddOK, Me.ContexAddAddCancel, Me.ContextAddAddAnother})
        Me.AddingItem.Name = "AddingItem"
        resources.ApplyResources(Me.AddingItem, "AddingItem")
        'ContextAddAddOK
        Me.ContextAddAddOK.Name = "ContextAddAddOK"
        resources.ApplyResources(Me.ContextAddAddOK, "ContextAddAddOK")
        'ContexAddAddCancel
        Me.ContexAddAddCancel.Name = "ContexAddAddCancel"
        resources.ApplyResources(Me.ContexAddAddCancel, "ContexAddAddCancel")
        'ContextAddAddAnother
        Me.ContextAddAddAnother.Name = "ContextAddAddAnother"
        resources.ApplyResources(Me.ContextAddAddAnother, "ContextAddAddAnother")
        'DataDialogItem
        Me.DataDialogItem.Name = "DataDialogItem"
        resources.ApplyResources(Me.DataDialogItem, "DataDialogItem")
        'PlotItem
        Me.PlotItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ContextLinePlotLine, Me.ContextLinePlotProfile})
        Me.PlotItem.Name = "PlotItem"
        resources.ApplyResources(Me.PlotItem, "PlotItem")
        'ContextLinePlotLine
        Me.ContextLinePlotLine.Name = "ContextLinePlotLine"
        resources.ApplyResources(Me.ContextLinePlotLine, "ContextLinePlotLine")
        'ContextLinePlotProfile
        Me.ContextLinePlotProfile.Name = "ContextLinePlotProfile"
        resources.ApplyResources(Me.ContextLinePlotProfile, "ContextLinePlotProfile")
        'ToolStripMenuItem2
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        resources.ApplyResources(Me.ToolStripMenuItem2, "ToolStripMenuItem2")
        'InsertItem
        Me.InsertItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ContextLineInsertNewLine, Me.ContextLineInsertJunction})
        Me.InsertItem.Name = "InsertItem"
        resources.ApplyResources(Me.InsertItem, "InsertItem")
        'ContextLineInsertNewLine
        Me.ContextLineInsertNewLine.Name = "ContextLineInsertNewLine"
        resources.ApplyResources(Me.ContextLineInsertNewLine, "ContextLineInsertNewLine")
        'ContextLineInsertJunction
        Me.ContextLineInsertJunction.Name = "ContextLineInsertJunction"
        resources.ApplyResources(Me.ContextLineInsertJunction, "ContextLineInsertJunction")
        'ToolStripSeparator6
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        resources.ApplyResources(Me.ToolStripSeparator6, "ToolStripSeparator6")
        'DeleteItem
        Me.DeleteItem.Name = "DeleteItem"
        resources.ApplyResources(Me.DeleteItem, "DeleteItem")
        'RenumberItem
        Me.RenumberItem.Name = "RenumberItem"
        resources.ApplyResources(Me.RenumberItem, "RenumberItem")
        'SetOutfallItem
        Me.SetOutfallItem.Name = "SetOutfallItem"
        resources.ApplyResources(Me.SetOutfallItem, "SetOutfallItem")
        'ToolPanel
        Me.ToolPanel.BackColor = System.Drawing.SystemColors.Control
        Me.ToolPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ToolPanel.Controls.Add(Me.RunoffGrid)
        Me.ToolPanel.Controls.Add(Me.CANCELBUT)
        Me.ToolPanel.Controls.Add(Me.GOKBUT)
        Me.ToolPanel.Controls.Add(Me._JTYPEBUT_0)
        Me.ToolPanel.Controls.Add(Me._JTYPEBUT_1)
        Me.ToolPanel.Controls.Add(Me._JTYPEBUT_2)
        Me.ToolPanel.Controls.Add(Me._JTYPEBUT_3)
        Me.ToolPanel.Controls.Add(Me._JTYPEBUT_4)
        Me.ToolPanel.Controls.Add(Me._JTYPEBUT_5)
        Me.ToolPanel.Controls.Add(Me._JTYPEBUT_6)
        Me.ToolPanel.Controls.Add(Me._JTYPEBUT_7)
        Me.ToolPanel.Controls.Add(Me._JTYPEBUT_8)
        Me.ToolPanel.Controls.Add(Me.DialgBut)
        resources.ApplyResources(Me.ToolPanel, "ToolPanel")
        Me.ToolPanel.Name = "ToolPanel"
        'TopPanel
        Me.TopPanel.BackColor = System.Drawing.SystemColors.Control
        Me.TopPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TopPanel.Controls.Add(Me.FlowLayoutPanel5)
        resources.ApplyResources(Me.TopPanel, "TopPanel")
        Me.TopPanel.Name = "TopPanel"
        'FlowLayoutPanel5
        resources.ApplyResources(Me.FlowLayoutPanel5, "FlowLayoutPanel5")
        Me.FlowLayoutPanel5.Controls.Add(Me.OPENBUT)
        Me.FlowLayoutPanel5.Controls.Add(Me.SAVEBUT)
        Me.FlowLayoutPanel5.Controls.Add(Me.PRINTBUT)
        Me.FlowLayoutPanel5.Controls.Add(Me.CODEBUT)
        Me.FlowLayoutPanel5.Controls.Add(Me.IDFBUT)
        Me.FlowLayoutPanel5.Controls.Add(Me.EDITBUT)
        Me.FlowLayoutPanel5.Controls.Add(Me.INSERTBUT)
        Me.FlowLayoutPanel5.Controls.Add(Me.DELETEBUT)
        Me.FlowLayoutPanel5.Controls.Add(Me.RUNBUT)
        Me.FlowLayoutPanel5.Controls.Add(Me.PLOTBUT)
        Me.FlowLayoutPanel5.Controls.Add(Me.PROFBUT)
        Me.FlowLayoutPanel5.Controls.Add(Me.XMLBUT)
        Me.FlowLayoutPanel5.Controls.Add(Me.fpBtn1)
        Me.FlowLayoutPanel5.Name = "FlowLayoutPanel5"
        'SAVEBUT
        resources.ApplyResources(Me.SAVEBUT, "SAVEBUT")
        Me.SAVEBUT.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonFace
        Me.SAVEBUT.FlatAppearance.BorderSize = 0
        Me.SAVEBUT.Name = "SAVEBUT"
        Me.SAVEBUT.UseVisualStyleBackColor = True
        'PRINTBUT
        resources.ApplyResources(Me.PRINTBUT, "PRINTBUT")
        Me.PRINTBUT.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonFace
        Me.PRINTBUT.FlatAppearance.BorderSize = 0
        Me.PRINTBUT.Name = "PRINTBUT"
        Me.PRINTBUT.UseVisualStyleBackColor = True
        'CODEBUT
        resources.ApplyResources(Me.CODEBUT, "CODEBUT")
        Me.CODEBUT.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonFace
        Me.CODEBUT.FlatAppearance.BorderSize = 0
        Me.CODEBUT.Name = "CODEBUT"
        Me.CODEBUT.UseVisualStyleBackColor = True
        'IDFBUT
        resources.ApplyResources(Me.IDFBUT, "IDFBUT")
        Me.IDFBUT.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonFace
        Me.IDFBUT.FlatAppearance.BorderSize = 0
        Me.IDFBUT.Name = "IDFBUT"
        Me.IDFBUT.UseVisualStyleBackColor = True
        'EDITBUT
        resources.ApplyResources(Me.EDITBUT, "EDITBUT")
        Me.EDITBUT.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonFace
        Me.EDITBUT.FlatAppearance.BorderSize = 0
        Me.EDITBUT.Name = "EDITBUT"
        Me.EDITBUT.UseVisualStyleBackColor = True
        'INSERTBUT
        resources.ApplyResources(Me.INSERTBUT, "INSERTBUT")
        Me.INSERTBUT.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonFace
        Me.INSERTBUT.FlatAppearance.BorderSize = 0
        Me.INSERTBUT.Name = "INSERTBUT"
        Me.INSERTBUT.UseVisualStyleBackColor = True
        'DELETEBUT
        resources.ApplyResources(Me.DELETEBUT, "DELETEBUT")
        Me.DELETEBUT.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonFace
        Me.DELETEBUT.FlatAppearance.BorderSize = 0
        Me.DELETEBUT.Name = "DELETEBUT"
        Me.DELETEBUT.UseVisualStyleBackColor = True
        'PLOTBUT
        resources.ApplyResources(Me.PLOTBUT, "PLOTBUT")
        Me.PLOTBUT.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonFace
        Me.PLOTBUT.FlatAppearance.BorderSize = 0
        Me.PLOTBUT.Name = "PLOTBUT"
        Me.PLOTBUT.UseVisualStyleBackColor = True
        'PROFBUT
        resources.ApplyResources(Me.PROFBUT, "PROFBUT")
        Me.PROFBUT.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonFace
        Me.PROFBUT.FlatAppearance.BorderSize = 0
        Me.PROFBUT.Name = "PROFBUT"
        Me.PROFBUT.UseVisualStyleBackColor = True
        'XMLBUT
        resources.ApplyResources(Me.XMLBUT, "XMLBUT")
        Me.XMLBUT.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonFace
        Me.XMLBUT.FlatAppearance.BorderSize = 0
        Me.XMLBUT.Name = "XMLBUT"
        Me.XMLBUT.UseVisualStyleBackColor = True
        'fpBtn1
        resources.ApplyResources(Me.fpBtn1, "fpBtn1")
        Me.fpBtn1.FlatAppearance.BorderColor = System.Drawing.SystemColors.ButtonFace
        Me.fpBtn1.FlatAppearance.BorderSize = 0
        Me.fpBtn1.Name = "fpBtn1"
        Me.fpBtn1.UseVisualStyleBackColor = True
        'JTYPEBUT
        resources.ApplyResources(Me.JTYPEBUT, "JTYPEBUT")
        Me.JTYPEBUT.Name = "JTYPEBUT"
        'MainMenu1
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MNUFILE, Me.MNUEDIT, Me.MNUCOMP, Me.MNUIDF, Me.MNUOPTIONS, Me.MNUHELP})
        resources.ApplyResources(Me.MainMenu1, "MainMenu1")
        Me.MainMenu1.Name = "MainMenu1"
        'MNUFILE
        Me.MNUFILE.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MNUNEW, Me.MNUOPEN, Me.MNUSAVE, Me.MNUSAVAS, Me.ToolStripSeparator1, Me.MNUPRINT, Me.ToolStripSeparator2, Me.IMPORT, Me.ToolStripSeparator3, Me.MNUEXIT})
        Me.MNUFILE.Name = "MNUFILE"
        resources.ApplyResources(Me.MNUFILE, "MNUFILE")
        'MNUNEW
        Me.MNUNEW.Name = "MNUNEW"
        resources.ApplyResources(Me.MNUNEW, "MNUNEW")
        'MNUOPEN
        Me.MNUOPEN.Name = "MNUOPEN"
        resources.ApplyResources(Me.MNUOPEN, "MNUOPEN")
        'MNUSAVE
        Me.MNUSAVE.Name = "MNUSAVE"
        resources.ApplyResources(Me.MNUSAVE, "MNUSAVE")
        'MNUSAVAS
        Me.MNUSAVAS.Name = "MNUSAVAS"
        resources.ApplyResources(Me.MNUSAVAS, "MNUSAVAS")
        'ToolStripSeparator1
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        'MNUPRINT
        Me.MNUPRINT.Name = "MNUPRINT"
        resources.ApplyResources(Me.MNUPRINT, "MNUPRINT")
        'ToolStripSeparator2
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        'IMPORT
        Me.IMPORT.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MNUXML, Me.MNUImport, Me.MNUExportTo})
        Me.IMPORT.Name = "IMPORT"
        resources.ApplyResources(Me.IMPORT, "IMPORT")
        'MNUXML
        Me.MNUXML.Name = "MNUXML"
        resources.ApplyResources(Me.MNUXML, "MNUXML")
        'MNUImport
        Me.MNUImport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MNUDXFBACK, Me.MNUDXFIN})
        Me.MNUImport.Name = "MNUImport"
        resources.ApplyResources(Me.MNUImport, "MNUImport")
        'MNUDXFBACK
        Me.MNUDXFBACK.Name = "MNUDXFBACK"
        resources.ApplyResources(Me.MNUDXFBACK, "MNUDXFBACK")
        'MNUDXFIN
        Me.MNUDXFIN.Name = "MNUDXFIN"
        resources.ApplyResources(Me.MNUDXFIN, "MNUDXFIN")
        'MNUExportTo
        Me.MNUExportTo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MNUEXPORT, Me.MNUEXPGRID})
        Me.MNUExportTo.Name = "MNUExportTo"
        resources.ApplyResources(Me.MNUExportTo, "MNUExportTo")
        'MNUEXPORT
        Me.MNUEXPORT.Name = "MNUEXPORT"
        resources.ApplyResources(Me.MNUEXPORT, "MNUEXPORT")
        'MNUEXPGRID
        Me.MNUEXPGRID.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MNUEXPTAB, Me.MNUEXPCOM})
        Me.MNUEXPGRID.Name = "MNUEXPGRID"
        resources.ApplyResources(Me.MNUEXPGRID, "MNUEXPGRID")
        'MNUEXPTAB
        Me.MNUEXPTAB.Name = "MNUEXPTAB"
        resources.ApplyResources(Me.MNUEXPTAB, "MNUEXPTAB")
        'MNUEXPCOM
        Me.MNUEXPCOM.Name = "MNUEXPCOM"
        resources.ApplyResources(Me.MNUEXPCOM, "MNUEXPCOM")
        'ToolStripSeparator3
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        'MNUEXIT
        Me.MNUEXIT.Name = "MNUEXIT"
        resources.ApplyResources(Me.MNUEXIT, "MNUEXIT")
        'MNUEDIT
        Me.MNUEDIT.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MNUUNDO, Me.MNUCODES, Me.MNUCostCodes, Me.MNULine, Me.MNUCustomReport, Me.MNUProjTitle})
        Me.MNUEDIT.Name = "MNUEDIT"
        resources.ApplyResources(Me.MNUEDIT, "MNUEDIT")
        'MNUUNDO
        resources.ApplyResources(Me.MNUUNDO, "MNUUNDO")
        Me.MNUUNDO.Name = "MNUUNDO"
        'MNUCODES
        Me.MNUCODES.Name = "MNUCODES"
        resources.ApplyResources(Me.MNUCODES, "MNUCODES")
        'MNUCostCodes
        Me.MNUCostCodes.Name = "MNUCostCodes"
        resources.ApplyResources(Me.MNUCostCodes, "MNUCostCodes")
        'MNULine
        Me.MNULine.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MNUAdd, Me.MNUEDL, Me.MNUAdding, Me.MNUDialog, Me.MNUPlotMenu, Me.MNUInsertMenu, Me.ToolStripSeparator4, Me.MNUDEL, Me.MNURENUM, Me.MNUSETCORDS})
        Me.MNULine.Name = "MNULine"
        resources.ApplyResources(Me.MNULine, "MNULine")
        'MNUAdd
        Me.MNUAdd.Name = "MNUAdd"
        resources.ApplyResources(Me.MNUAdd, "MNUAdd")
        'MNUEDL
        Me.MNUEDL.Name = "MNUEDL"
        resources.ApplyResources(Me.MNUEDL, "MNUEDL")
        'MNUAdding
        Me.MNUAdding.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MNUAddingOk, Me.MNUAddingCancel, Me.MNUAddingAdd})
        Me.MNUAdding.Name = "MNUAdding"
        resources.ApplyResources(Me.MNUAdding, "MNUAdding")
        'MNUAddingOk
        Me.MNUAddingOk.Name = "MNUAddingOk"
        resources.ApplyResources(Me.MNUAddingOk, "MNUAddingOk")
        'MNUAddingCancel
        Me.MNUAddingCancel.Name = "MNUAddingCancel"
        resources.ApplyResources(Me.MNUAddingCancel, "MNUAddingCancel")
        'MNUAddingAdd
        Me.MNUAddingAdd.Name = "MNUAddingAdd"
        resources.ApplyResources(Me.MNUAddingAdd, "MNUAddingAdd")
        'MNUDialog
        Me.MNUDialog.Name = "MNUDialog"
        resources.ApplyResources(Me.MNUDialog, "MNUDialog")
        'MNUPlotMenu
        Me.MNUPlotMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EDTPLOT, Me.MNUPROF})
        Me.MNUPlotMenu.Name = "MNUPlotMenu"
        resources.ApplyResources(Me.MNUPlotMenu, "MNUPlotMenu")
        'EDTPLOT
        Me.EDTPLOT.Name = "EDTPLOT"
        resources.ApplyResources(Me.EDTPLOT, "EDTPLOT")
        'MNUPROF
        Me.MNUPROF.Name = "MNUPROF"
        resources.ApplyResources(Me.MNUPROF, "MNUPROF")
        'MNUInsertMenu
        Me.MNUInsertMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MNUIns, Me.MNUINSJ})
        Me.MNUInsertMenu.Name = "MNUInsertMenu"
        resources.ApplyResources(Me.MNUInsertMenu, "MNUInsertMenu")
        'MNUIns
        Me.MNUIns.Name = "MNUIns"
        resources.ApplyResources(Me.MNUIns, "MNUIns")
        'MNUINSJ
        Me.MNUINSJ.Name = "MNUINSJ"
        resources.ApplyResources(Me.MNUINSJ, "MNUINSJ")
        'ToolStripSeparator4
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        resources.ApplyResources(Me.ToolStripSeparator4, "ToolStripSeparator4")
        'MNUDEL
        Me.MNUDEL.Name = "MNUDEL"
        resources.ApplyResources(Me.MNUDEL, "MNUDEL")
        'MNURENUM
        Me.MNURENUM.Name = "MNURENUM"
        resources.ApplyResources(Me.MNURENUM, "MNURENUM")
        'MNUSETCORDS
        Me.MNUSETCORDS.Name = "MNUSETCORDS"
        resources.ApplyResources(Me.MNUSETCORDS, "MNUSETCORDS")
        'MNUCustomReport
        Me.MNUCustomReport.Name = "MNUCustomReport"
        resources.ApplyResources(Me.MNUCustomReport, "MNUCustomReport")
        'MNUProjTitle
        Me.MNUProjTitle.Name = "MNUProjTitle"
        resources.ApplyResources(Me.MNUProjTitle, "MNUProjTitle")
        'MNUCOMP
        Me.MNUCOMP.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MNUANAL, Me.MNUEMS, Me.MNUDESIGN, Me.MNUCAP})
        Me.MNUCOMP.Name = "MNUCOMP"
        resources.ApplyResources(Me.MNUCOMP, "MNUCOMP")
        'MNUANAL
        Me.MNUANAL.Name = "MNUANAL"
        resources.ApplyResources(Me.MNUANAL, "MNUANAL")
        'MNUEMS
        Me.MNUEMS.Name = "MNUEMS"
        resources.ApplyResources(Me.MNUEMS, "MNUEMS")
        'MNUDESIGN
        Me.MNUDESIGN.Name = "MNUDESIGN"
        resources.ApplyResources(Me.MNUDESIGN, "MNUDESIGN")
        'MNUCAP
        Me.MNUCAP.Name = "MNUCAP"
        resources.ApplyResources(Me.MNUCAP, "MNUCAP")
        'MNUIDF
        Me.MNUIDF.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MNUIDFED, Me.ToolStripSeparator5, Me.MNUIDFNEW})
        Me.MNUIDF.Name = "MNUIDF"
        resources.ApplyResources(Me.MNUIDF, "MNUIDF")
        'MNUIDFED
        Me.MNUIDFED.Name = "MNUIDFED"
        resources.ApplyResources(Me.MNUIDFED, "MNUIDFED")
        'ToolStripSeparator5
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        resources.ApplyResources(Me.ToolStripSeparator5, "ToolStripSeparator5")
        'MNUIDFNEW
        Me.MNUIDFNEW.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MNUIDFEAST, Me.MNUIDFWEST})
        Me.MNUIDFNEW.Name = "MNUIDFNEW"
        resources.ApplyResources(Me.MNUIDFNEW, "MNUIDFNEW")
        'MNUIDFEAST
        Me.MNUIDFEAST.Name = "MNUIDFEAST"
        resources.ApplyResources(Me.MNUIDFEAST, "MNUIDFEAST")
        'MNUIDFWEST
        Me.MNUIDFWEST.Name = "MNUIDFWEST"
        resources.ApplyResources(Me.MNUIDFWEST, "MNUIDFWEST")
        'MNUOPTIONS
        Me.MNUOPTIONS.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MNUPLANVIEW, Me.MNUUNITS, Me.MNULineFormat, Me.MNUSOUND, Me.MNUTOOL, Me.MNUGridRowAlt})
        Me.MNUOPTIONS.Name = "MNUOPTIONS"
        resources.ApplyResources(Me.MNUOPTIONS, "MNUOPTIONS")
        'MNUPLANVIEW
        Me.MNUPLANVIEW.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MNUCOLOR, Me.MNUPLANLABELS, Me.MNUINLETON, Me.MNUDXFOptions})
        Me.MNUPLANVIEW.Name = "MNUPLANVIEW"
        resources.ApplyResources(Me.MNUPLANVIEW, "MNUPLANVIEW")
        'MNUCOLOR
        Me.MNUCOLOR.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MNUFORE, Me.MNUFOREINL, Me.MNUBack, Me.MNUDEFAULT})
        Me.MNUCOLOR.Name = "MNUCOLOR"
        resources.ApplyResources(Me.MNUCOLOR, "MNUCOLOR")
        'MNUFORE
        Me.MNUFORE.Name = "MNUFORE"
        resources.ApplyResources(Me.MNUFORE, "MNUFORE")
        'MNUFOREINL
        Me.MNUFOREINL.Name = "MNUFOREINL"
        resources.ApplyResources(Me.MNUFOREINL, "MNUFOREINL")
        'MNUBack
        Me.MNUBack.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MNUBackWht, Me.MNUBackBlk})
        Me.MNUBack.Name = "MNUBack"
        resources.ApplyResources(Me.MNUBack, "MNUBack")
        'MNUBackWht
        Me.MNUBackWht.Checked = True
        Me.MNUBackWht.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MNUBackWht.Name = "MNUBackWht"
        resources.ApplyResources(Me.MNUBackWht, "MNUBackWht")
        'MNUBackBlk
        Me.MNUBackBlk.Name = "MNUBackBlk"
        resources.ApplyResources(Me.MNUBackBlk, "MNUBackBlk")
        'MNUDEFAULT
        Me.MNUDEFAULT.Name = "MNUDEFAULT"
        resources.ApplyResources(Me.MNUDEFAULT, "MNUDEFAULT")
        'MNUPLANLABELS
        Me.MNUPLANLABELS.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MNUPLANLINENUMBERS, Me.MNUPLANLINEIDS, Me.MNUPLANINLETIDS, Me.MNUShowUserLab, Me.MNUShowIcons, Me.MNUTextScale})
        Me.MNUPLANLABELS.Name = "MNUPLANLABELS"
        resources.ApplyResources(Me.MNUPLANLABELS, "MNUPLANLABELS")
        'MNUPLANLINENUMBERS
        Me.MNUPLANLINENUMBERS.Checked = True
        Me.MNUPLANLINENUMBERS.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MNUPLANLINENUMBERS.Name = "MNUPLANLINENUMBERS"
        resources.ApplyResources(Me.MNUPLANLINENUMBERS, "MNUPLANLINENUMBERS")
        'MNUPLANLINEIDS
        Me.MNUPLANLINEIDS.Name = "MNUPLANLINEIDS"
        resources.ApplyResources(Me.MNUPLANLINEIDS, "MNUPLANLINEIDS")
        'MNUPLANINLETIDS
        Me.MNUPLANINLETIDS.Checked = True
        Me.MNUPLANINLETIDS.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MNUPLANINLETIDS.Name = "MNUPLANINLETIDS"
        resources.ApplyResources(Me.MNUPLANINLETIDS, "MNUPLANINLETIDS")
        'MNUShowUserLab
        Me.MNUShowUserLab.Checked = True
        Me.MNUShowUserLab.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MNUShowUserLab.Name = "MNUShowUserLab"
        resources.ApplyResources(Me.MNUShowUserLab, "MNUShowUserLab")
        'MNUShowIcons
        Me.MNUShowIcons.Checked = True
        Me.MNUShowIcons.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MNUShowIcons.Name = "MNUShowIcons"
        resources.ApplyResources(Me.MNUShowIcons, "MNUShowIcons")
        'MNUTextScale
        Me.MNUTextScale.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MNUTextScaleS, Me.MNUTextScaleM, Me.MNUTextScaleL, Me.MNUTextScaleAuto})
        Me.MNUTextScale.Name = "MNUTextScale"
        resources.ApplyResources(Me.MNUTextScale, "MNUTextScale")
        'MNUTextScaleS
        Me.MNUTextScaleS.Name = "MNUTextScaleS"
        resources.ApplyResources(Me.MNUTextScaleS, "MNUTextScaleS")
        'MNUTextScaleM
        Me.MNUTextScaleM.Name = "MNUTextScaleM"
        resources.ApplyResources(Me.MNUTextScaleM, "MNUTextScaleM")
        'MNUTextScaleL
        Me.MNUTextScaleL.Name = "MNUTextScaleL"
        resources.ApplyResources(Me.MNUTextScaleL, "MNUTextScaleL")
        'MNUTextScaleAuto
        Me.MNUTextScaleAuto.Checked = True
        Me.MNUTextScaleAuto.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MNUTextScaleAuto.Name = "MNUTextScaleAuto"
        resources.ApplyResources(Me.MNUTextScaleAuto, "MNUTextScaleAuto")
        'MNUINLETON
        Me.MNUINLETON.Checked = True
        Me.MNUINLETON.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MNUINLETON.Name = "MNUINLETON"
        resources.ApplyResources(Me.MNUINLETON, "MNUINLETON")
        'MNUDXFOptions
        Me.MNUDXFOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MNUXMLColor, Me.MNUDXFOptionsAuto, Me.MNUBackClear})
        Me.MNUDXFOptions.Name = "MNUDXFOptions"
        resources.ApplyResources(Me.MNUDXFOptions, "MNUDXFOptions")
        'MNUXMLColor
        Me.MNUXMLColor.Name = "MNUXMLColor"
        resources.ApplyResources(Me.MNUXMLColor, "MNUXMLColor")
        'MNUDXFOptionsAuto
        Me.MNUDXFOptionsAuto.Checked = True
        Me.MNUDXFOptionsAuto.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MNUDXFOptionsAuto.Name = "MNUDXFOptionsAuto"
        resources.ApplyResources(Me.MNUDXFOptionsAuto, "MNUDXFOptionsAuto")
        'MNUBackClear
        Me.MNUBackClear.Name = "MNUBackClear"
        resources.ApplyResources(Me.MNUBackClear, "MNUBackClear")
        'MNUUNITS
        Me.MNUUNITS.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MNUENGLISH, Me.MNUMETRIC})
        Me.MNUUNITS.Name = "MNUUNITS"
        resources.ApplyResources(Me.MNUUNITS, "MNUUNITS")
        'MNUENGLISH
        Me.MNUENGLISH.Checked = True
        Me.MNUENGLISH.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MNUENGLISH.Name = "MNUENGLISH"
        resources.ApplyResources(Me.MNUENGLISH, "MNUENGLISH")
        'MNUMETRIC
        Me.MNUMETRIC.Name = "MNUMETRIC"
        resources.ApplyResources(Me.MNUMETRIC, "MNUMETRIC")
        'MNULineFormat
        Me.MNULineFormat.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MNULine0Dec, Me.MNULine1Dec, Me.MNULine2Dec, Me.MNULine3Dec})
        Me.MNULineFormat.Name = "MNULineFormat"
        resources.ApplyResources(Me.MNULineFormat, "MNULineFormat")
        'MNULine0Dec
        Me.MNULine0Dec.Name = "MNULine0Dec"
        resources.ApplyResources(Me.MNULine0Dec, "MNULine0Dec")
        'MNULine1Dec
        Me.MNULine1Dec.Name = "MNULine1Dec"
        resources.ApplyResources(Me.MNULine1Dec, "MNULine1Dec")
        'MNULine2Dec
        Me.MNULine2Dec.Name = "MNULine2Dec"
        resources.ApplyResources(Me.MNULine2Dec, "MNULine2Dec")
        'MNULine3Dec
        Me.MNULine3Dec.Name = "MNULine3Dec"
        resources.ApplyResources(Me.MNULine3Dec, "MNULine3Dec")
        'MNUSOUND
        Me.MNUSOUND.Name = "MNUSOUND"
        resources.ApplyResources(Me.MNUSOUND, "MNUSOUND")
        'MNUTOOL
        Me.MNUTOOL.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MNUTOOLL, Me.MNUTOOLR})
        Me.MNUTOOL.Name = "MNUTOOL"
        resources.ApplyResources(Me.MNUTOOL, "MNUTOOL")
        'MNUTOOLL
        Me.MNUTOOLL.Checked = True
        Me.MNUTOOLL.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MNUTOOLL.Name = "MNUTOOLL"
        resources.ApplyResources(Me.MNUTOOLL, "MNUTOOLL")
        'MNUTOOLR
        Me.MNUTOOLR.Name = "MNUTOOLR"
        resources.ApplyResources(Me.MNUTOOLR, "MNUTOOLR")
        'MNUGridRowAlt
        Me.MNUGridRowAlt.Name = "MNUGridRowAlt"
        resources.ApplyResources(Me.MNUGridRowAlt, "MNUGridRowAlt")
        'MNUHELP
        Me.MNUHELP.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MNUHELPContents, Me.MNUwebsite, Me.MNUGoOnline})
        Me.MNUHELP.Name = "MNUHELP"
        resources.ApplyResources(Me.MNUHELP, "MNUHELP")
        'MNUHELPContents
        Me.MNUHELPContents.Name = "MNUHELPContents"
        resources.ApplyResources(Me.MNUHELPContents, "MNUHELPContents")
        'MNUwebsite
        Me.MNUwebsite.Name = "MNUwebsite"
        resources.ApplyResources(Me.MNUwebsite, "MNUwebsite")
        'MNUGoOnline
        Me.MNUGoOnline.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MNUWebHomePage, Me.MNUWebTechSupport, Me.MNUWebUpdateCheck})
        resources.ApplyResources(Me.MNUGoOnline, "MNUGoOnline")
        Me.MNUGoOnline.Name = "MNUGoOnline"
        'MNUWebHomePage
        Me.MNUWebHomePage.Name = "MNUWebHomePage"
        resources.ApplyResources(Me.MNUWebHomePage, "MNUWebHomePage")
        'MNUWebTechSupport
        Me.MNUWebTechSupport.Name = "MNUWebTechSupport"
        resources.ApplyResources(Me.MNUWebTechSupport, "MNUWebTechSupport")
        'MNUWebUpdateCheck
        Me.MNUWebUpdateCheck.Name = "MNUWebUpdateCheck"
        resources.ApplyResources(Me.MNUWebUpdateCheck, "MNUWebUpdateCheck")
        'ContextMenuLine
        Me.ContextMenuLine.Name = "ContextMenuLine"
        resources.ApplyResources(Me.ContextMenuLine, "ContextMenuLine")
        'ContextMenuAdding
        Me.ContextMenuAdding.Name = "ContextMenuAdding"
        resources.ApplyResources(Me.ContextMenuAdding, "ContextMenuAdding")
        'ContextMenuLabels
        Me.ContextMenuLabels.Name = "ContextMenuLabels"
        resources.ApplyResources(Me.ContextMenuLabels, "ContextMenuLabels")
        'ContextMenuInsert
        Me.ContextMenuInsert.Name = "ContextMenuInsert"
        resources.ApplyResources(Me.ContextMenuInsert, "ContextMenuInsert")
        'ContextMenuImpButton
        Me.ContextMenuImpButton.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemBakDXF, Me.ToolStripMenuItemPipeDXF})
        Me.ContextMenuImpButton.Name = "ContextMenuImpButton"
        resources.ApplyResources(Me.ContextMenuImpButton, "ContextMenuImpButton")
        'ToolStripMenuItemBakDXF
        Me.ToolStripMenuItemBakDXF.Name = "ToolStripMenuItemBakDXF"
        resources.ApplyResources(Me.ToolStripMenuItemBakDXF, "ToolStripMenuItemBakDXF")
        'ToolStripMenuItemPipeDXF
        Me.ToolStripMenuItemPipeDXF.Name = "ToolStripMenuItemPipeDXF"
        resources.ApplyResources(Me.ToolStripMenuItemPipeDXF, "ToolStripMenuItemPipeDXF")
        'Panel3D1
        Me.Panel3D1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProgressBar, Me.FILENAME, Me.NoLines, Me.YCORD, Me.XCORD, Me.DXFPanel})
        resources.ApplyResources(Me.Panel3D1, "Panel3D1")
        Me.Panel3D1.Name = "Panel3D1"
        'ProgressBar
        resources.ApplyResources(Me.ProgressBar, "ProgressBar")
        Me.ProgressBar.BackColor = System.Drawing.SystemColors.Control
        Me.ProgressBar.Name = "ProgressBar"
        'FILENAME
        resources.ApplyResources(Me.FILENAME, "FILENAME")
        Me.FILENAME.BackColor = System.Drawing.SystemColors.Control
        Me.FILENAME.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.FILENAME.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.FILENAME.Name = "FILENAME"
        'NoLines
        resources.ApplyResources(Me.NoLines, "NoLines")
        Me.NoLines.BackColor = System.Drawing.SystemColors.Control
        Me.NoLines.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.NoLines.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.NoLines.Name = "NoLines"
        'YCORD
        resources.ApplyResources(Me.YCORD, "YCORD")
        Me.YCORD.BackColor = System.Drawing.SystemColors.Control
        Me.YCORD.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.YCORD.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.YCORD.Name = "YCORD"
        'XCORD
        resources.ApplyResources(Me.XCORD, "XCORD")
        Me.XCORD.BackColor = System.Drawing.SystemColors.Control
        Me.XCORD.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.XCORD.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.XCORD.Name = "XCORD"
        'DXFPanel
        resources.ApplyResources(Me.DXFPanel, "DXFPanel")
        Me.DXFPanel.BackColor = System.Drawing.SystemColors.Control
        Me.DXFPanel.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.DXFPanel.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.DXFPanel.Spring = True
        Me.DXFPanel.Name = "DXFPanel"
        'MainTableLayoutPanel
        resources.ApplyResources(Me.MainTableLayoutPanel, "MainTableLayoutPanel")
        Me.MainTableLayoutPanel.Controls.Add(Me.Tab1, 1, 0)
        Me.MainTableLayoutPanel.Controls.Add(Me.ToolContainerLayoutPanel2, 0, 0)
        Me.MainTableLayoutPanel.Name = "MainTableLayoutPanel"
        'ToolContainerLayoutPanel2
        resources.ApplyResources(Me.ToolContainerLayoutPanel2, "ToolContainerLayoutPanel2")
        Me.ToolContainerLayoutPanel2.Controls.Add(Me.ToolPanel, 0, 1)
        Me.ToolContainerLayoutPanel2.Name = "ToolContainerLayoutPanel2"
        'LockImages
        Me.LockImages.ImageStream = CType(resources.GetObject("LockImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.LockImages.TransparentColor = System.Drawing.Color.Transparent
        Me.LockImages.Images.SetKeyName(0, "unlockXP.ico")
        Me.LockImages.Images.SetKeyName(1, "lockXP.ico")
        'Panel1
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        'FileSystemWatcher1
        Me.FileSystemWatcher1.EnableRaisingEvents = True
        Me.FileSystemWatcher1.Filter = "*.stm"
        Me.FileSystemWatcher1.NotifyFilter = CType((System.IO.NotifyFilters.FileName Or System.IO.NotifyFilters.LastWrite), System.IO.NotifyFilters)
        Me.FileSystemWatcher1.SynchronizingObject = Me
        'Timer1
        Me.Timer1.Interval = 1000
        'mainmenu
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Controls.Add(Me.MainTableLayoutPanel)
        Me.Controls.Add(Me.Panel3D1)
        Me.Controls.Add(Me.TopPanel)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Name = "mainmenu"
        Me.Tab1.ResumeLayout(False)
        Me._Tab1_TabPage0.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.ANGLEPANEL.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        CType(Me.PlanPic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PlanPic.ResumeLayout(False)
        Me.PlanPic.PerformLayout()
        Me._Tab1_TabPage1.ResumeLayout(False)
        CType(Me.TDBGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me._Tab1_TabPage2.ResumeLayout(False)
        CType(Me.TDBGrid2, System.ComponentModel.ISupportInitialize).EndInit()
        Me._Tab1_TabPage3.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel3.ResumeLayout(False)
        Me.FlowLayoutPanel3.PerformLayout()
        Me.FlowLayoutPanel4.ResumeLayout(False)
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStripPlanPic.ResumeLayout(False)
        Me.ToolPanel.ResumeLayout(False)
        Me.TopPanel.ResumeLayout(False)
        Me.TopPanel.PerformLayout()
        Me.FlowLayoutPanel5.ResumeLayout(False)
        Me.FlowLayoutPanel5.PerformLayout()
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.ContextMenuImpButton.ResumeLayout(False)
        Me.Panel3D1.ResumeLayout(False)
        Me.Panel3D1.PerformLayout()
        Me.MainTableLayoutPanel.ResumeLayout(False)
        Me.ToolContainerLayoutPanel2.ResumeLayout(False)
        CType(Me.FileSystemWatcher1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
