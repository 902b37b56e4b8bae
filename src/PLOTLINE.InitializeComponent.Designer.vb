Partial Class PLOTLINE
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PLOTLINE))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Pic = New HydroPictureBox()
        Me.ScrollPanel = New System.Windows.Forms.Panel()
        Me.VScroll1 = New System.Windows.Forms.VScrollBar()
        Me.HScroll1 = New System.Windows.Forms.HScrollBar()
        Me._Image1_100 = New System.Windows.Forms.PictureBox()
        Me._Image1_99 = New System.Windows.Forms.PictureBox()
        Me._Image1_98 = New System.Windows.Forms.PictureBox()
        Me._Image1_97 = New System.Windows.Forms.PictureBox()
        Me._Image1_96 = New System.Windows.Forms.PictureBox()
        Me._Image1_95 = New System.Windows.Forms.PictureBox()
        Me._Image1_94 = New System.Windows.Forms.PictureBox()
        Me._Image1_93 = New System.Windows.Forms.PictureBox()
        Me._Image1_92 = New System.Windows.Forms.PictureBox()
        Me._Image1_91 = New System.Windows.Forms.PictureBox()
        Me._Image1_90 = New System.Windows.Forms.PictureBox()
        Me._Image1_89 = New System.Windows.Forms.PictureBox()
        Me._Image1_88 = New System.Windows.Forms.PictureBox()
        Me._Image1_87 = New System.Windows.Forms.PictureBox()
        Me._Image1_86 = New System.Windows.Forms.PictureBox()
        Me._Image1_85 = New System.Windows.Forms.PictureBox()
        Me._Image1_84 = New System.Windows.Forms.PictureBox()
        Me._Image1_83 = New System.Windows.Forms.PictureBox()
        Me._Image1_82 = New System.Windows.Forms.PictureBox()
        Me._Image1_81 = New System.Windows.Forms.PictureBox()
        Me._Image1_80 = New System.Windows.Forms.PictureBox()
        Me._Image1_79 = New System.Windows.Forms.PictureBox()
        Me._Image1_78 = New System.Windows.Forms.PictureBox()
        Me._Image1_77 = New System.Windows.Forms.PictureBox()
        Me._Image1_76 = New System.Windows.Forms.PictureBox()
        Me._Image1_75 = New System.Windows.Forms.PictureBox()
        Me._Image1_74 = New System.Windows.Forms.PictureBox()
        Me._Image1_73 = New System.Windows.Forms.PictureBox()
        Me._Image1_72 = New System.Windows.Forms.PictureBox()
        Me._Image1_71 = New System.Windows.Forms.PictureBox()
        Me._Image1_70 = New System.Windows.Forms.PictureBox()
        Me._Image1_69 = New System.Windows.Forms.PictureBox()
        Me._Image1_68 = New System.Windows.Forms.PictureBox()
        Me._Image1_67 = New System.Windows.Forms.PictureBox()
        Me._Image1_66 = New System.Windows.Forms.PictureBox()
        Me._Image1_65 = New System.Windows.Forms.PictureBox()
        Me._Image1_64 = New System.Windows.Forms.PictureBox()
        Me._Image1_63 = New System.Windows.Forms.PictureBox()
        Me._Image1_62 = New System.Windows.Forms.PictureBox()
        Me._Image1_61 = New System.Windows.Forms.PictureBox()
        Me._Image1_60 = New System.Windows.Forms.PictureBox()
        Me._Image1_59 = New System.Windows.Forms.PictureBox()
        Me._Image1_58 = New System.Windows.Forms.PictureBox()
        Me._Image1_57 = New System.Windows.Forms.PictureBox()
        Me._Image1_56 = New System.Windows.Forms.PictureBox()
        Me._Image1_55 = New System.Windows.Forms.PictureBox()
        Me._Image1_54 = New System.Windows.Forms.PictureBox()
        Me._Image1_53 = New System.Windows.Forms.PictureBox()
        Me._Image1_52 = New System.Windows.Forms.PictureBox()
        Me._Image1_51 = New System.Windows.Forms.PictureBox()
        Me._Image1_50 = New System.Windows.Forms.PictureBox()
        Me._Image1_49 = New System.Windows.Forms.PictureBox()
        Me._Image1_48 = New System.Windows.Forms.PictureBox()
        Me._Image1_47 = New System.Windows.Forms.PictureBox()
        Me._Image1_46 = New System.Windows.Forms.PictureBox()
        Me._Image1_45 = New System.Windows.Forms.PictureBox()
        Me._Image1_44 = New System.Windows.Forms.PictureBox()
        Me._Image1_43 = New System.Windows.Forms.PictureBox()
        Me._Image1_42 = New System.Windows.Forms.PictureBox()
        Me._Image1_41 = New System.Windows.Forms.PictureBox()
        Me._Image1_40 = New System.Windows.Forms.PictureBox()
        Me._Image1_39 = New System.Windows.Forms.PictureBox()
        Me._Image1_38 = New System.Windows.Forms.PictureBox()
        Me._Image1_37 = New System.Windows.Forms.PictureBox()
        Me._Image1_36 = New System.Windows.Forms.PictureBox()
        Me._Image1_35 = New System.Windows.Forms.PictureBox()
        Me._Image1_34 = New System.Windows.Forms.PictureBox()
        Me._Image1_33 = New System.Windows.Forms.PictureBox()
        Me._Image1_32 = New System.Windows.Forms.PictureBox()
        Me._Image1_31 = New System.Windows.Forms.PictureBox()
        Me._Image1_30 = New System.Windows.Forms.PictureBox()
        Me._Image1_29 = New System.Windows.Forms.PictureBox()
        Me._Image1_28 = New System.Windows.Forms.PictureBox()
        Me._Image1_27 = New System.Windows.Forms.PictureBox()
        Me._Image1_26 = New System.Windows.Forms.PictureBox()
        Me._Image1_25 = New System.Windows.Forms.PictureBox()
        Me._Image1_24 = New System.Windows.Forms.PictureBox()
        Me._Image1_23 = New System.Windows.Forms.PictureBox()
        Me._Image1_22 = New System.Windows.Forms.PictureBox()
        Me._Image1_21 = New System.Windows.Forms.PictureBox()
        Me._Image1_20 = New System.Windows.Forms.PictureBox()
        Me._Image1_19 = New System.Windows.Forms.PictureBox()
        Me._Image1_18 = New System.Windows.Forms.PictureBox()
        Me._Image1_17 = New System.Windows.Forms.PictureBox()
        Me._Image1_16 = New System.Windows.Forms.PictureBox()
        Me._Image1_15 = New System.Windows.Forms.PictureBox()
        Me._Image1_14 = New System.Windows.Forms.PictureBox()
        Me._Image1_13 = New System.Windows.Forms.PictureBox()
        Me._Image1_12 = New System.Windows.Forms.PictureBox()
        Me._Image1_11 = New System.Windows.Forms.PictureBox()
        Me._Image1_10 = New System.Windows.Forms.PictureBox()
        Me._Image1_9 = New System.Windows.Forms.PictureBox()
        Me._Image1_8 = New System.Windows.Forms.PictureBox()
        Me._Image1_7 = New System.Windows.Forms.PictureBox()
        Me._Image1_6 = New System.Windows.Forms.PictureBox()
        Me._Image1_5 = New System.Windows.Forms.PictureBox()
        Me._Image1_4 = New System.Windows.Forms.PictureBox()
        Me._Image1_3 = New System.Windows.Forms.PictureBox()
        Me._Image1_2 = New System.Windows.Forms.PictureBox()
        Me._Image1_1 = New System.Windows.Forms.PictureBox()
        Me._Image1_0 = New System.Windows.Forms.PictureBox()
        Me.CMDialog1Open = New System.Windows.Forms.OpenFileDialog()
        Me.CMDialog1Save = New System.Windows.Forms.SaveFileDialog()
        Me.CMDialog1Font = New System.Windows.Forms.FontDialog()
        Me.CMDialog1Color = New System.Windows.Forms.ColorDialog()
        Me.CMDialog1Print = New System.Windows.Forms.PrintDialog()
        Me.EXITBUT = New System.Windows.Forms.Button()
        Me.PRINTBUT = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.HOMEBUT = New System.Windows.Forms.Button()
        Me.BACK = New System.Windows.Forms.Button()
        Me.NEXTBUT = New System.Windows.Forms.Button()
        Me.ENDBUT = New System.Windows.Forms.Button()
        Me.REDO = New System.Windows.Forms.Button()
        Me.ZOOMBUT = New System.Windows.Forms.Button()
        Me.ZOOMOUTBUT = New System.Windows.Forms.Button()
        Me.REDRAW = New System.Windows.Forms.Button()
        Me.EGLBox = New System.Windows.Forms.CheckBox()
        Me.ThreeDBox = New System.Windows.Forms.CheckBox()
        Me.TOPPANEL = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.PlanPanel = New System.Windows.Forms.Label()
        Me.ImgList16 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImgList32 = New System.Windows.Forms.ImageList(Me.components)
        Me.SPINSCALEDOWN = New System.Windows.Forms.Button()
        Me.SPINSCALEUP = New System.Windows.Forms.Button()
        Me.SPINXRIGHT = New System.Windows.Forms.Button()
        Me.SPINXLEFT = New System.Windows.Forms.Button()
        Me.RadioButtonProfile = New System.Windows.Forms.RadioButton()
        Me.RadioButtonInlet = New System.Windows.Forms.RadioButton()
        Me.RadioButtonPlan = New System.Windows.Forms.RadioButton()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Grid = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        CType(Me.Pic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pic.SuspendLayout()
        CType(Me._Image1_100, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_99, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_98, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_97, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_96, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_95, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_94, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_93, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_92, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_91, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_90, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_89, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_88, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_87, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_86, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_85, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_84, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_83, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_82, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_81, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_80, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_79, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_78, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_77, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_76, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_75, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_74, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_73, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_72, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_71, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_70, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_69, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_68, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_67, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_66, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_65, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_64, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_63, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_62, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_61, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_60, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_59, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_58, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_57, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_56, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_55, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_54, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_53, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_52, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_51, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_50, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_49, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_48, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_47, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_46, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_45, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_44, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_43, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_42, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_41, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_40, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_39, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_38, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_37, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_36, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_35, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_33, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TOPPANEL.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Pic
        '
        Me.Pic.BackColor = System.Drawing.SystemColors.Window
        Me.Pic.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Pic.Controls.Add(Me.ScrollPanel)
        Me.Pic.Controls.Add(Me.VScroll1)
        Me.Pic.Controls.Add(Me.HScroll1)
        Me.Pic.Controls.Add(Me._Image1_100)
        Me.Pic.Controls.Add(Me._Image1_99)
        Me.Pic.Controls.Add(Me._Image1_98)
        Me.Pic.Controls.Add(Me._Image1_97)
        Me.Pic.Controls.Add(Me._Image1_96)
        Me.Pic.Controls.Add(Me._Image1_95)
        Me.Pic.Controls.Add(Me._Image1_94)
        Me.Pic.Controls.Add(Me._Image1_93)
        Me.Pic.Controls.Add(Me._Image1_92)
        Me.Pic.Controls.Add(Me._Image1_91)
        Me.Pic.Controls.Add(Me._Image1_90)
        Me.Pic.Controls.Add(Me._Image1_89)
        Me.Pic.Controls.Add(Me._Image1_88)
        Me.Pic.Controls.Add(Me._Image1_87)
        Me.Pic.Controls.Add(Me._Image1_86)
        Me.Pic.Controls.Add(Me._Image1_85)
        Me.Pic.Controls.Add(Me._Image1_84)
        Me.Pic.Controls.Add(Me._Image1_83)
        Me.Pic.Controls.Add(Me._Image1_82)
        Me.Pic.Controls.Add(Me._Image1_81)
        Me.Pic.Controls.Add(Me._Image1_80)
        Me.Pic.Controls.Add(Me._Image1_79)
        Me.Pic.Controls.Add(Me._Image1_78)
        Me.Pic.Controls.Add(Me._Image1_77)
        Me.Pic.Controls.Add(Me._Image1_76)
        Me.Pic.Controls.Add(Me._Image1_75)
        Me.Pic.Controls.Add(Me._Image1_74)
        Me.Pic.Controls.Add(Me._Image1_73)
        Me.Pic.Controls.Add(Me._Image1_72)
        Me.Pic.Controls.Add(Me._Image1_71)
        Me.Pic.Controls.Add(Me._Image1_70)
        Me.Pic.Controls.Add(Me._Image1_69)
        Me.Pic.Controls.Add(Me._Image1_68)
        Me.Pic.Controls.Add(Me._Image1_67)
        Me.Pic.Controls.Add(Me._Image1_66)
        Me.Pic.Controls.Add(Me._Image1_65)
        Me.Pic.Controls.Add(Me._Image1_64)
        Me.Pic.Controls.Add(Me._Image1_63)
        Me.Pic.Controls.Add(Me._Image1_62)
        Me.Pic.Controls.Add(Me._Image1_61)
        Me.Pic.Controls.Add(Me._Image1_60)
        Me.Pic.Controls.Add(Me._Image1_59)
        Me.Pic.Controls.Add(Me._Image1_58)
        Me.Pic.Controls.Add(Me._Image1_57)
        Me.Pic.Controls.Add(Me._Image1_56)
        Me.Pic.Controls.Add(Me._Image1_55)
        Me.Pic.Controls.Add(Me._Image1_54)
        Me.Pic.Controls.Add(Me._Image1_53)
        Me.Pic.Controls.Add(Me._Image1_52)
        Me.Pic.Controls.Add(Me._Image1_51)
        Me.Pic.Controls.Add(Me._Image1_50)
        Me.Pic.Controls.Add(Me._Image1_49)
        Me.Pic.Controls.Add(Me._Image1_48)
        Me.Pic.Controls.Add(Me._Image1_47)
        Me.Pic.Controls.Add(Me._Image1_46)
        Me.Pic.Controls.Add(Me._Image1_45)
        Me.Pic.Controls.Add(Me._Image1_44)
        Me.Pic.Controls.Add(Me._Image1_43)
        Me.Pic.Controls.Add(Me._Image1_42)
        Me.Pic.Controls.Add(Me._Image1_41)
        Me.Pic.Controls.Add(Me._Image1_40)
        Me.Pic.Controls.Add(Me._Image1_39)
        Me.Pic.Controls.Add(Me._Image1_38)
        Me.Pic.Controls.Add(Me._Image1_37)
        Me.Pic.Controls.Add(Me._Image1_36)
        Me.Pic.Controls.Add(Me._Image1_35)
        Me.Pic.Controls.Add(Me._Image1_34)
        Me.Pic.Controls.Add(Me._Image1_33)
        Me.Pic.Controls.Add(Me._Image1_32)
        Me.Pic.Controls.Add(Me._Image1_31)
        Me.Pic.Controls.Add(Me._Image1_30)
        Me.Pic.Controls.Add(Me._Image1_29)
        Me.Pic.Controls.Add(Me._Image1_28)
        Me.Pic.Controls.Add(Me._Image1_27)
        Me.Pic.Controls.Add(Me._Image1_26)
        Me.Pic.Controls.Add(Me._Image1_25)
        Me.Pic.Controls.Add(Me._Image1_24)
        Me.Pic.Controls.Add(Me._Image1_23)
        Me.Pic.Controls.Add(Me._Image1_22)
        Me.Pic.Controls.Add(Me._Image1_21)
        Me.Pic.Controls.Add(Me._Image1_20)
        Me.Pic.Controls.Add(Me._Image1_19)
        Me.Pic.Controls.Add(Me._Image1_18)
        Me.Pic.Controls.Add(Me._Image1_17)
        Me.Pic.Controls.Add(Me._Image1_16)
        Me.Pic.Controls.Add(Me._Image1_15)
        Me.Pic.Controls.Add(Me._Image1_14)
        Me.Pic.Controls.Add(Me._Image1_13)
        Me.Pic.Controls.Add(Me._Image1_12)
        Me.Pic.Controls.Add(Me._Image1_11)
        Me.Pic.Controls.Add(Me._Image1_10)
        Me.Pic.Controls.Add(Me._Image1_9)
        Me.Pic.Controls.Add(Me._Image1_8)
        Me.Pic.Controls.Add(Me._Image1_7)
        Me.Pic.Controls.Add(Me._Image1_6)
        Me.Pic.Controls.Add(Me._Image1_5)
        Me.Pic.Controls.Add(Me._Image1_4)
        Me.Pic.Controls.Add(Me._Image1_3)
        Me.Pic.Controls.Add(Me._Image1_2)
        Me.Pic.Controls.Add(Me._Image1_1)
        Me.Pic.Controls.Add(Me._Image1_0)
        Me.Pic.CurrentX = 0!
        Me.Pic.CurrentY = 0!
        Me.Pic.Cursor = System.Windows.Forms.Cursors.Default
        Me.Pic.DrawMode = 0
        Me.Pic.DrawStyle = 0
        Me.Pic.DrawWidth = 1
        Me.Pic.FillColor = 0
        Me.Pic.FillStyle = 1
        Me.Pic.FontBold = False
        Me.Pic.FontItalic = False
        Me.Pic.FontName = "Arial"
        Me.Pic.FontSize = 8.25!
        Me.Pic.FontStrikethru = False
        Me.Pic.FontTransparent = True
        Me.Pic.FontUnderline = False
        resources.ApplyResources(Me.Pic, "Pic")
        Me.Pic.Name = "Pic"
        Me.Pic.NetForeColor = System.Drawing.Color.Black
        Me.Pic.ScaleHeight = 720!
        Me.Pic.ScaleLeft = 0!
        Me.Pic.ScaleMode = 0
        Me.Pic.ScaleTop = 0!
        Me.Pic.ScaleWidth = 1440!
        Me.Pic.TabStop = False
        '
        'ScrollPanel
        '
        resources.ApplyResources(Me.ScrollPanel, "ScrollPanel")
        Me.ScrollPanel.Name = "ScrollPanel"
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
        '_Image1_100
        '
        Me._Image1_100.BackColor = System.Drawing.Color.Transparent
        Me._Image1_100.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_100, "_Image1_100")
        Me._Image1_100.Name = "_Image1_100"
        Me._Image1_100.TabStop = False
        '
        '_Image1_99
        '
        Me._Image1_99.BackColor = System.Drawing.Color.Transparent
        Me._Image1_99.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_99, "_Image1_99")
        Me._Image1_99.Name = "_Image1_99"
        Me._Image1_99.TabStop = False
        '
        '_Image1_98
        '
        Me._Image1_98.BackColor = System.Drawing.Color.Transparent
        Me._Image1_98.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_98, "_Image1_98")
        Me._Image1_98.Name = "_Image1_98"
        Me._Image1_98.TabStop = False
        '
        '_Image1_97
        '
        Me._Image1_97.BackColor = System.Drawing.Color.Transparent
        Me._Image1_97.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_97, "_Image1_97")
        Me._Image1_97.Name = "_Image1_97"
        Me._Image1_97.TabStop = False
        '
        '_Image1_96
        '
        Me._Image1_96.BackColor = System.Drawing.Color.Transparent
        Me._Image1_96.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_96, "_Image1_96")
        Me._Image1_96.Name = "_Image1_96"
        Me._Image1_96.TabStop = False
        '
        '_Image1_95
        '
        Me._Image1_95.BackColor = System.Drawing.Color.Transparent
        Me._Image1_95.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_95, "_Image1_95")
        Me._Image1_95.Name = "_Image1_95"
        Me._Image1_95.TabStop = False
        '
        '_Image1_94
        '
        Me._Image1_94.BackColor = System.Drawing.Color.Transparent
        Me._Image1_94.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_94, "_Image1_94")
        Me._Image1_94.Name = "_Image1_94"
        Me._Image1_94.TabStop = False
        '
        '_Image1_93
        '
        Me._Image1_93.BackColor = System.Drawing.Color.Transparent
        Me._Image1_93.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_93, "_Image1_93")
        Me._Image1_93.Name = "_Image1_93"
        Me._Image1_93.TabStop = False
        '
        '_Image1_92
        '
        Me._Image1_92.BackColor = System.Drawing.Color.Transparent
        Me._Image1_92.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_92, "_Image1_92")
        Me._Image1_92.Name = "_Image1_92"
        Me._Image1_92.TabStop = False
        '
        '_Image1_91
        '
        Me._Image1_91.BackColor = System.Drawing.Color.Transparent
        Me._Image1_91.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_91, "_Image1_91")
        Me._Image1_91.Name = "_Image1_91"
        Me._Image1_91.TabStop = False
        '
        '_Image1_90
        '
        Me._Image1_90.BackColor = System.Drawing.Color.Transparent
        Me._Image1_90.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_90, "_Image1_90")
        Me._Image1_90.Name = "_Image1_90"
        Me._Image1_90.TabStop = False
        '
        '_Image1_89
        '
        Me._Image1_89.BackColor = System.Drawing.Color.Transparent
        Me._Image1_89.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_89, "_Image1_89")
        Me._Image1_89.Name = "_Image1_89"
        Me._Image1_89.TabStop = False
        '
        '_Image1_88
        '
        Me._Image1_88.BackColor = System.Drawing.Color.Transparent
        Me._Image1_88.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_88, "_Image1_88")
        Me._Image1_88.Name = "_Image1_88"
        Me._Image1_88.TabStop = False
        '
        '_Image1_87
        '
        Me._Image1_87.BackColor = System.Drawing.Color.Transparent
        Me._Image1_87.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_87, "_Image1_87")
        Me._Image1_87.Name = "_Image1_87"
        Me._Image1_87.TabStop = False
        '
        '_Image1_86
        '
        Me._Image1_86.BackColor = System.Drawing.Color.Transparent
        Me._Image1_86.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_86, "_Image1_86")
        Me._Image1_86.Name = "_Image1_86"
        Me._Image1_86.TabStop = False
        '
        '_Image1_85
        '
        Me._Image1_85.BackColor = System.Drawing.Color.Transparent
        Me._Image1_85.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_85, "_Image1_85")
        Me._Image1_85.Name = "_Image1_85"
        Me._Image1_85.TabStop = False
        '
        '_Image1_84
        '
        Me._Image1_84.BackColor = System.Drawing.Color.Transparent
        Me._Image1_84.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_84, "_Image1_84")
        Me._Image1_84.Name = "_Image1_84"
        Me._Image1_84.TabStop = False
        '
        '_Image1_83
        '
        Me._Image1_83.BackColor = System.Drawing.Color.Transparent
        Me._Image1_83.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_83, "_Image1_83")
        Me._Image1_83.Name = "_Image1_83"
        Me._Image1_83.TabStop = False
        '
        '_Image1_82
        '
        Me._Image1_82.BackColor = System.Drawing.Color.Transparent
        Me._Image1_82.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_82, "_Image1_82")
        Me._Image1_82.Name = "_Image1_82"
        Me._Image1_82.TabStop = False
        '
        '_Image1_81
        '
        Me._Image1_81.BackColor = System.Drawing.Color.Transparent
        Me._Image1_81.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_81, "_Image1_81")
        Me._Image1_81.Name = "_Image1_81"
        Me._Image1_81.TabStop = False
        '
        '_Image1_80
        '
        Me._Image1_80.BackColor = System.Drawing.Color.Transparent
        Me._Image1_80.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_80, "_Image1_80")
        Me._Image1_80.Name = "_Image1_80"
        Me._Image1_80.TabStop = False
        '
        '_Image1_79
        '
        Me._Image1_79.BackColor = System.Drawing.Color.Transparent
        Me._Image1_79.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_79, "_Image1_79")
        Me._Image1_79.Name = "_Image1_79"
        Me._Image1_79.TabStop = False
        '
        '_Image1_78
        '
        Me._Image1_78.BackColor = System.Drawing.Color.Transparent
        Me._Image1_78.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_78, "_Image1_78")
        Me._Image1_78.Name = "_Image1_78"
        Me._Image1_78.TabStop = False
        '
        '_Image1_77
        '
        Me._Image1_77.BackColor = System.Drawing.Color.Transparent
        Me._Image1_77.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_77, "_Image1_77")
        Me._Image1_77.Name = "_Image1_77"
        Me._Image1_77.TabStop = False
        '
        '_Image1_76
        '
        Me._Image1_76.BackColor = System.Drawing.Color.Transparent
        Me._Image1_76.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_76, "_Image1_76")
        Me._Image1_76.Name = "_Image1_76"
        Me._Image1_76.TabStop = False
        '
        '_Image1_75
        '
        Me._Image1_75.BackColor = System.Drawing.Color.Transparent
        Me._Image1_75.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_75, "_Image1_75")
        Me._Image1_75.Name = "_Image1_75"
        Me._Image1_75.TabStop = False
        '
        '_Image1_74
        '
        Me._Image1_74.BackColor = System.Drawing.Color.Transparent
        Me._Image1_74.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_74, "_Image1_74")
        Me._Image1_74.Name = "_Image1_74"
        Me._Image1_74.TabStop = False
        '
        '_Image1_73
        '
        Me._Image1_73.BackColor = System.Drawing.Color.Transparent
        Me._Image1_73.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_73, "_Image1_73")
        Me._Image1_73.Name = "_Image1_73"
        Me._Image1_73.TabStop = False
        '
        '_Image1_72
        '
        Me._Image1_72.BackColor = System.Drawing.Color.Transparent
        Me._Image1_72.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_72, "_Image1_72")
        Me._Image1_72.Name = "_Image1_72"
        Me._Image1_72.TabStop = False
        '
        '_Image1_71
        '
        Me._Image1_71.BackColor = System.Drawing.Color.Transparent
        Me._Image1_71.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_71, "_Image1_71")
        Me._Image1_71.Name = "_Image1_71"
        Me._Image1_71.TabStop = False
        '
        '_Image1_70
        '
        Me._Image1_70.BackColor = System.Drawing.Color.Transparent
        Me._Image1_70.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_70, "_Image1_70")
        Me._Image1_70.Name = "_Image1_70"
        Me._Image1_70.TabStop = False
        '
        '_Image1_69
        '
        Me._Image1_69.BackColor = System.Drawing.Color.Transparent
        Me._Image1_69.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_69, "_Image1_69")
        Me._Image1_69.Name = "_Image1_69"
        Me._Image1_69.TabStop = False
        '
        '_Image1_68
        '
        Me._Image1_68.BackColor = System.Drawing.Color.Transparent
        Me._Image1_68.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_68, "_Image1_68")
        Me._Image1_68.Name = "_Image1_68"
        Me._Image1_68.TabStop = False
        '
        '_Image1_67
        '
        Me._Image1_67.BackColor = System.Drawing.Color.Transparent
        Me._Image1_67.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_67, "_Image1_67")
        Me._Image1_67.Name = "_Image1_67"
        Me._Image1_67.TabStop = False
        '
        '_Image1_66
        '
        Me._Image1_66.BackColor = System.Drawing.Color.Transparent
        Me._Image1_66.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_66, "_Image1_66")
        Me._Image1_66.Name = "_Image1_66"
        Me._Image1_66.TabStop = False
        '
        '_Image1_65
        '
        Me._Image1_65.BackColor = System.Drawing.Color.Transparent
        Me._Image1_65.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_65, "_Image1_65")
        Me._Image1_65.Name = "_Image1_65"
        Me._Image1_65.TabStop = False
        '
        '_Image1_64
        '
        Me._Image1_64.BackColor = System.Drawing.Color.Transparent
        Me._Image1_64.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_64, "_Image1_64")
        Me._Image1_64.Name = "_Image1_64"
        Me._Image1_64.TabStop = False
        '
        '_Image1_63
        '
        Me._Image1_63.BackColor = System.Drawing.Color.Transparent
        Me._Image1_63.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_63, "_Image1_63")
        Me._Image1_63.Name = "_Image1_63"
        Me._Image1_63.TabStop = False
        '
        '_Image1_62
        '
        Me._Image1_62.BackColor = System.Drawing.Color.Transparent
        Me._Image1_62.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_62, "_Image1_62")
        Me._Image1_62.Name = "_Image1_62"
        Me._Image1_62.TabStop = False
        '
        '_Image1_61
        '
        Me._Image1_61.BackColor = System.Drawing.Color.Transparent
        Me._Image1_61.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_61, "_Image1_61")
        Me._Image1_61.Name = "_Image1_61"
        Me._Image1_61.TabStop = False
        '
        '_Image1_60
        '
        Me._Image1_60.BackColor = System.Drawing.Color.Transparent
        Me._Image1_60.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_60, "_Image1_60")
        Me._Image1_60.Name = "_Image1_60"
        Me._Image1_60.TabStop = False
        '
        '_Image1_59
        '
        Me._Image1_59.BackColor = System.Drawing.Color.Transparent
        Me._Image1_59.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_59, "_Image1_59")
        Me._Image1_59.Name = "_Image1_59"
        Me._Image1_59.TabStop = False
        '
        '_Image1_58
        '
        Me._Image1_58.BackColor = System.Drawing.Color.Transparent
        Me._Image1_58.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_58, "_Image1_58")
        Me._Image1_58.Name = "_Image1_58"
        Me._Image1_58.TabStop = False
        '
        '_Image1_57
        '
        Me._Image1_57.BackColor = System.Drawing.Color.Transparent
        Me._Image1_57.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_57, "_Image1_57")
        Me._Image1_57.Name = "_Image1_57"
        Me._Image1_57.TabStop = False
        '
        '_Image1_56
        '
        Me._Image1_56.BackColor = System.Drawing.Color.Transparent
        Me._Image1_56.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_56, "_Image1_56")
        Me._Image1_56.Name = "_Image1_56"
        Me._Image1_56.TabStop = False
        '
        '_Image1_55
        '
        Me._Image1_55.BackColor = System.Drawing.Color.Transparent
        Me._Image1_55.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_55, "_Image1_55")
        Me._Image1_55.Name = "_Image1_55"
        Me._Image1_55.TabStop = False
        '
        '_Image1_54
        '
        Me._Image1_54.BackColor = System.Drawing.Color.Transparent
        Me._Image1_54.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_54, "_Image1_54")
        Me._Image1_54.Name = "_Image1_54"
        Me._Image1_54.TabStop = False
        '
        '_Image1_53
        '
        Me._Image1_53.BackColor = System.Drawing.Color.Transparent
        Me._Image1_53.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_53, "_Image1_53")
        Me._Image1_53.Name = "_Image1_53"
        Me._Image1_53.TabStop = False
        '
        '_Image1_52
        '
        Me._Image1_52.BackColor = System.Drawing.Color.Transparent
        Me._Image1_52.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_52, "_Image1_52")
        Me._Image1_52.Name = "_Image1_52"
        Me._Image1_52.TabStop = False
        '
        '_Image1_51
        '
        Me._Image1_51.BackColor = System.Drawing.Color.Transparent
        Me._Image1_51.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_51, "_Image1_51")
        Me._Image1_51.Name = "_Image1_51"
        Me._Image1_51.TabStop = False
        '
        '_Image1_50
        '
        Me._Image1_50.BackColor = System.Drawing.Color.Transparent
        Me._Image1_50.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_50, "_Image1_50")
        Me._Image1_50.Name = "_Image1_50"
        Me._Image1_50.TabStop = False
        '
        '_Image1_49
        '
        Me._Image1_49.BackColor = System.Drawing.Color.Transparent
        Me._Image1_49.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_49, "_Image1_49")
        Me._Image1_49.Name = "_Image1_49"
        Me._Image1_49.TabStop = False
        '
        '_Image1_48
        '
        Me._Image1_48.BackColor = System.Drawing.Color.Transparent
        Me._Image1_48.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_48, "_Image1_48")
        Me._Image1_48.Name = "_Image1_48"
        Me._Image1_48.TabStop = False
        '
        '_Image1_47
        '
        Me._Image1_47.BackColor = System.Drawing.Color.Transparent
        Me._Image1_47.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_47, "_Image1_47")
        Me._Image1_47.Name = "_Image1_47"
        Me._Image1_47.TabStop = False
        '
        '_Image1_46
        '
        Me._Image1_46.BackColor = System.Drawing.Color.Transparent
        Me._Image1_46.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_46, "_Image1_46")
        Me._Image1_46.Name = "_Image1_46"
        Me._Image1_46.TabStop = False
        '
        '_Image1_45
        '
        Me._Image1_45.BackColor = System.Drawing.Color.Transparent
        Me._Image1_45.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_45, "_Image1_45")
        Me._Image1_45.Name = "_Image1_45"
        Me._Image1_45.TabStop = False
        '
        '_Image1_44
        '
        Me._Image1_44.BackColor = System.Drawing.Color.Transparent
        Me._Image1_44.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_44, "_Image1_44")
        Me._Image1_44.Name = "_Image1_44"
        Me._Image1_44.TabStop = False
        '
        '_Image1_43
        '
        Me._Image1_43.BackColor = System.Drawing.Color.Transparent
        Me._Image1_43.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_43, "_Image1_43")
        Me._Image1_43.Name = "_Image1_43"
        Me._Image1_43.TabStop = False
        '
        '_Image1_42
        '
        Me._Image1_42.BackColor = System.Drawing.Color.Transparent
        Me._Image1_42.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_42, "_Image1_42")
        Me._Image1_42.Name = "_Image1_42"
        Me._Image1_42.TabStop = False
        '
        '_Image1_41
        '
        Me._Image1_41.BackColor = System.Drawing.Color.Transparent
        Me._Image1_41.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_41, "_Image1_41")
        Me._Image1_41.Name = "_Image1_41"
        Me._Image1_41.TabStop = False
        '
        '_Image1_40
        '
        Me._Image1_40.BackColor = System.Drawing.Color.Transparent
        Me._Image1_40.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_40, "_Image1_40")
        Me._Image1_40.Name = "_Image1_40"
        Me._Image1_40.TabStop = False
        '
        '_Image1_39
        '
        Me._Image1_39.BackColor = System.Drawing.Color.Transparent
        Me._Image1_39.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_39, "_Image1_39")
        Me._Image1_39.Name = "_Image1_39"
        Me._Image1_39.TabStop = False
        '
        '_Image1_38
        '
        Me._Image1_38.BackColor = System.Drawing.Color.Transparent
        Me._Image1_38.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_38, "_Image1_38")
        Me._Image1_38.Name = "_Image1_38"
        Me._Image1_38.TabStop = False
        '
        '_Image1_37
        '
        Me._Image1_37.BackColor = System.Drawing.Color.Transparent
        Me._Image1_37.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_37, "_Image1_37")
        Me._Image1_37.Name = "_Image1_37"
        Me._Image1_37.TabStop = False
        '
        '_Image1_36
        '
        Me._Image1_36.BackColor = System.Drawing.Color.Transparent
        Me._Image1_36.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_36, "_Image1_36")
        Me._Image1_36.Name = "_Image1_36"
        Me._Image1_36.TabStop = False
        '
        '_Image1_35
        '
        Me._Image1_35.BackColor = System.Drawing.Color.Transparent
        Me._Image1_35.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_35, "_Image1_35")
        Me._Image1_35.Name = "_Image1_35"
        Me._Image1_35.TabStop = False
        '
        '_Image1_34
        '
        Me._Image1_34.BackColor = System.Drawing.Color.Transparent
        Me._Image1_34.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_34, "_Image1_34")
        Me._Image1_34.Name = "_Image1_34"
        Me._Image1_34.TabStop = False
        '
        '_Image1_33
        '
        Me._Image1_33.BackColor = System.Drawing.Color.Transparent
        Me._Image1_33.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_33, "_Image1_33")
        Me._Image1_33.Name = "_Image1_33"
        Me._Image1_33.TabStop = False
        '
        '_Image1_32
        '
        Me._Image1_32.BackColor = System.Drawing.Color.Transparent
        Me._Image1_32.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_32, "_Image1_32")
        Me._Image1_32.Name = "_Image1_32"
        Me._Image1_32.TabStop = False
        '
        '_Image1_31
        '
        Me._Image1_31.BackColor = System.Drawing.Color.Transparent
        Me._Image1_31.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_31, "_Image1_31")
        Me._Image1_31.Name = "_Image1_31"
        Me._Image1_31.TabStop = False
        '
        '_Image1_30
        '
        Me._Image1_30.BackColor = System.Drawing.Color.Transparent
        Me._Image1_30.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_30, "_Image1_30")
        Me._Image1_30.Name = "_Image1_30"
        Me._Image1_30.TabStop = False
        '
        '_Image1_29
        '
        Me._Image1_29.BackColor = System.Drawing.Color.Transparent
        Me._Image1_29.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_29, "_Image1_29")
        Me._Image1_29.Name = "_Image1_29"
        Me._Image1_29.TabStop = False
        '
        '_Image1_28
        '
        Me._Image1_28.BackColor = System.Drawing.Color.Transparent
        Me._Image1_28.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_28, "_Image1_28")
        Me._Image1_28.Name = "_Image1_28"
        Me._Image1_28.TabStop = False
        '
        '_Image1_27
        '
        Me._Image1_27.BackColor = System.Drawing.Color.Transparent
        Me._Image1_27.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_27, "_Image1_27")
        Me._Image1_27.Name = "_Image1_27"
        Me._Image1_27.TabStop = False
        '
        '_Image1_26
        '
        Me._Image1_26.BackColor = System.Drawing.Color.Transparent
        Me._Image1_26.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_26, "_Image1_26")
        Me._Image1_26.Name = "_Image1_26"
        Me._Image1_26.TabStop = False
        '
        '_Image1_25
        '
        Me._Image1_25.BackColor = System.Drawing.Color.Transparent
        Me._Image1_25.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_25, "_Image1_25")
        Me._Image1_25.Name = "_Image1_25"
        Me._Image1_25.TabStop = False
        '
        '_Image1_24
        '
        Me._Image1_24.BackColor = System.Drawing.Color.Transparent
        Me._Image1_24.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_24, "_Image1_24")
        Me._Image1_24.Name = "_Image1_24"
        Me._Image1_24.TabStop = False
        '
        '_Image1_23
        '
        Me._Image1_23.BackColor = System.Drawing.Color.Transparent
        Me._Image1_23.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_23, "_Image1_23")
        Me._Image1_23.Name = "_Image1_23"
        Me._Image1_23.TabStop = False
        '
        '_Image1_22
        '
        Me._Image1_22.BackColor = System.Drawing.Color.Transparent
        Me._Image1_22.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_22, "_Image1_22")
        Me._Image1_22.Name = "_Image1_22"
        Me._Image1_22.TabStop = False
        '
        '_Image1_21
        '
        Me._Image1_21.BackColor = System.Drawing.Color.Transparent
        Me._Image1_21.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_21, "_Image1_21")
        Me._Image1_21.Name = "_Image1_21"
        Me._Image1_21.TabStop = False
        '
        '_Image1_20
        '
        Me._Image1_20.BackColor = System.Drawing.Color.Transparent
        Me._Image1_20.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_20, "_Image1_20")
        Me._Image1_20.Name = "_Image1_20"
        Me._Image1_20.TabStop = False
        '
        '_Image1_19
        '
        Me._Image1_19.BackColor = System.Drawing.Color.Transparent
        Me._Image1_19.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_19, "_Image1_19")
        Me._Image1_19.Name = "_Image1_19"
        Me._Image1_19.TabStop = False
        '
        '_Image1_18
        '
        Me._Image1_18.BackColor = System.Drawing.Color.Transparent
        Me._Image1_18.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_18, "_Image1_18")
        Me._Image1_18.Name = "_Image1_18"
        Me._Image1_18.TabStop = False
        '
        '_Image1_17
        '
        Me._Image1_17.BackColor = System.Drawing.Color.Transparent
        Me._Image1_17.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_17, "_Image1_17")
        Me._Image1_17.Name = "_Image1_17"
        Me._Image1_17.TabStop = False
        '
        '_Image1_16
        '
        Me._Image1_16.BackColor = System.Drawing.Color.Transparent
        Me._Image1_16.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_16, "_Image1_16")
        Me._Image1_16.Name = "_Image1_16"
        Me._Image1_16.TabStop = False
        '
        '_Image1_15
        '
        Me._Image1_15.BackColor = System.Drawing.Color.Transparent
        Me._Image1_15.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_15, "_Image1_15")
        Me._Image1_15.Name = "_Image1_15"
        Me._Image1_15.TabStop = False
        '
        '_Image1_14
        '
        Me._Image1_14.BackColor = System.Drawing.Color.Transparent
        Me._Image1_14.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_14, "_Image1_14")
        Me._Image1_14.Name = "_Image1_14"
        Me._Image1_14.TabStop = False
        '
        '_Image1_13
        '
        Me._Image1_13.BackColor = System.Drawing.Color.Transparent
        Me._Image1_13.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_13, "_Image1_13")
        Me._Image1_13.Name = "_Image1_13"
        Me._Image1_13.TabStop = False
        '
        '_Image1_12
        '
        Me._Image1_12.BackColor = System.Drawing.Color.Transparent
        Me._Image1_12.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_12, "_Image1_12")
        Me._Image1_12.Name = "_Image1_12"
        Me._Image1_12.TabStop = False
        '
        '_Image1_11
        '
        Me._Image1_11.BackColor = System.Drawing.Color.Transparent
        Me._Image1_11.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_11, "_Image1_11")
        Me._Image1_11.Name = "_Image1_11"
        Me._Image1_11.TabStop = False
        '
        '_Image1_10
        '
        Me._Image1_10.BackColor = System.Drawing.Color.Transparent
        Me._Image1_10.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_10, "_Image1_10")
        Me._Image1_10.Name = "_Image1_10"
        Me._Image1_10.TabStop = False
        '
        '_Image1_9
        '
        Me._Image1_9.BackColor = System.Drawing.Color.Transparent
        Me._Image1_9.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_9, "_Image1_9")
        Me._Image1_9.Name = "_Image1_9"
        Me._Image1_9.TabStop = False
        '
        '_Image1_8
        '
        Me._Image1_8.BackColor = System.Drawing.Color.Transparent
        Me._Image1_8.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_8, "_Image1_8")
        Me._Image1_8.Name = "_Image1_8"
        Me._Image1_8.TabStop = False
        '
        '_Image1_7
        '
        Me._Image1_7.BackColor = System.Drawing.Color.Transparent
        Me._Image1_7.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_7, "_Image1_7")
        Me._Image1_7.Name = "_Image1_7"
        Me._Image1_7.TabStop = False
        '
        '_Image1_6
        '
        Me._Image1_6.BackColor = System.Drawing.Color.Transparent
        Me._Image1_6.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_6, "_Image1_6")
        Me._Image1_6.Name = "_Image1_6"
        Me._Image1_6.TabStop = False
        '
        '_Image1_5
        '
        Me._Image1_5.BackColor = System.Drawing.Color.Transparent
        Me._Image1_5.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_5, "_Image1_5")
        Me._Image1_5.Name = "_Image1_5"
        Me._Image1_5.TabStop = False
        '
        '_Image1_4
        '
        Me._Image1_4.BackColor = System.Drawing.Color.Transparent
        Me._Image1_4.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_4, "_Image1_4")
        Me._Image1_4.Name = "_Image1_4"
        Me._Image1_4.TabStop = False
        '
        '_Image1_3
        '
        Me._Image1_3.BackColor = System.Drawing.Color.Transparent
        Me._Image1_3.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_3, "_Image1_3")
        Me._Image1_3.Name = "_Image1_3"
        Me._Image1_3.TabStop = False
        '
        '_Image1_2
        '
        Me._Image1_2.BackColor = System.Drawing.Color.Transparent
        Me._Image1_2.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_2, "_Image1_2")
        Me._Image1_2.Name = "_Image1_2"
        Me._Image1_2.TabStop = False
        '
        '_Image1_1
        '
        Me._Image1_1.BackColor = System.Drawing.Color.Transparent
        Me._Image1_1.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_1, "_Image1_1")
        Me._Image1_1.Name = "_Image1_1"
        Me._Image1_1.TabStop = False
        '
        '_Image1_0
        '
        Me._Image1_0.BackColor = System.Drawing.Color.Transparent
        Me._Image1_0.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._Image1_0, "_Image1_0")
        Me._Image1_0.Name = "_Image1_0"
        Me._Image1_0.TabStop = False
        '
        'EXITBUT
        '
        resources.ApplyResources(Me.EXITBUT, "EXITBUT")
        Me.EXITBUT.FlatAppearance.BorderSize = 0
        Me.EXITBUT.Name = "EXITBUT"
        Me.EXITBUT.UseVisualStyleBackColor = True
        '
        'PRINTBUT
        '
        resources.ApplyResources(Me.PRINTBUT, "PRINTBUT")
        Me.PRINTBUT.FlatAppearance.BorderSize = 0
        Me.PRINTBUT.ImageList = Me.ImageList1
        Me.PRINTBUT.Name = "PRINTBUT"
        Me.PRINTBUT.UseVisualStyleBackColor = True
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Printxp.ico")
        '
        'HOMEBUT
        '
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
        'REDO
        '
        Me.REDO.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.REDO, "REDO")
        Me.REDO.Name = "REDO"
        Me.REDO.UseVisualStyleBackColor = True
        '
        'ZOOMBUT
        '
        Me.ZOOMBUT.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.ZOOMBUT, "ZOOMBUT")
        Me.ZOOMBUT.Name = "ZOOMBUT"
        Me.ZOOMBUT.UseVisualStyleBackColor = True
        '
        'ZOOMOUTBUT
        '
        Me.ZOOMOUTBUT.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.ZOOMOUTBUT, "ZOOMOUTBUT")
        Me.ZOOMOUTBUT.Name = "ZOOMOUTBUT"
        Me.ZOOMOUTBUT.UseVisualStyleBackColor = True
        '
        'REDRAW
        '
        Me.REDRAW.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.REDRAW, "REDRAW")
        Me.REDRAW.Name = "REDRAW"
        Me.REDRAW.UseVisualStyleBackColor = True
        '
        'EGLBox
        '
        resources.ApplyResources(Me.EGLBox, "EGLBox")
        Me.EGLBox.FlatAppearance.BorderSize = 0
        Me.EGLBox.Name = "EGLBox"
        Me.EGLBox.UseVisualStyleBackColor = True
        '
        'ThreeDBox
        '
        resources.ApplyResources(Me.ThreeDBox, "ThreeDBox")
        Me.ThreeDBox.FlatAppearance.BorderSize = 0
        Me.ThreeDBox.ForeColor = System.Drawing.Color.Navy
        Me.ThreeDBox.Name = "ThreeDBox"
        Me.ThreeDBox.UseVisualStyleBackColor = True
        '
        'TOPPANEL
        '
        resources.ApplyResources(Me.TOPPANEL, "TOPPANEL")
        Me.TOPPANEL.Controls.Add(Me.FlowLayoutPanel2)
        Me.TOPPANEL.Controls.Add(Me.PlanPanel)
        Me.TOPPANEL.Name = "TOPPANEL"
        Me.TOPPANEL.Tag = "SSPanel"
        '
        'FlowLayoutPanel2
        '
        resources.ApplyResources(Me.FlowLayoutPanel2, "FlowLayoutPanel2")
        Me.FlowLayoutPanel2.Controls.Add(Me.EXITBUT)
        Me.FlowLayoutPanel2.Controls.Add(Me.PRINTBUT)
        Me.FlowLayoutPanel2.Controls.Add(Me.HOMEBUT)
        Me.FlowLayoutPanel2.Controls.Add(Me.BACK)
        Me.FlowLayoutPanel2.Controls.Add(Me.NEXTBUT)
        Me.FlowLayoutPanel2.Controls.Add(Me.ENDBUT)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        '
        'PlanPanel
        '
        Me.PlanPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.PlanPanel, "PlanPanel")
        Me.PlanPanel.Name = "PlanPanel"
        '
        'ImgList16
        '
        Me.ImgList16.ImageStream = CType(resources.GetObject("ImgList16.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImgList16.TransparentColor = System.Drawing.Color.Transparent
        Me.ImgList16.Images.SetKeyName(0, "up.ico")
        Me.ImgList16.Images.SetKeyName(1, "down.ico")
        '
        'ImgList32
        '
        Me.ImgList32.ImageStream = CType(resources.GetObject("ImgList32.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImgList32.TransparentColor = System.Drawing.Color.Transparent
        Me.ImgList32.Images.SetKeyName(0, "left.ico")
        Me.ImgList32.Images.SetKeyName(1, "right.ico")
        '
        'SPINSCALEDOWN
        '
        Me.SPINSCALEDOWN.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SPINSCALEDOWN, "SPINSCALEDOWN")
        Me.SPINSCALEDOWN.ImageList = Me.ImgList16
        Me.SPINSCALEDOWN.Name = "SPINSCALEDOWN"
        Me.SPINSCALEDOWN.UseVisualStyleBackColor = True
        '
        'SPINSCALEUP
        '
        Me.SPINSCALEUP.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SPINSCALEUP, "SPINSCALEUP")
        Me.SPINSCALEUP.ImageList = Me.ImgList16
        Me.SPINSCALEUP.Name = "SPINSCALEUP"
        Me.SPINSCALEUP.UseVisualStyleBackColor = True
        '
        'SPINXRIGHT
        '
        Me.SPINXRIGHT.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SPINXRIGHT, "SPINXRIGHT")
        Me.SPINXRIGHT.ImageList = Me.ImgList32
        Me.SPINXRIGHT.Name = "SPINXRIGHT"
        Me.SPINXRIGHT.UseVisualStyleBackColor = True
        '
        'SPINXLEFT
        '
        Me.SPINXLEFT.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.SPINXLEFT, "SPINXLEFT")
        Me.SPINXLEFT.ImageList = Me.ImgList32
        Me.SPINXLEFT.Name = "SPINXLEFT"
        Me.SPINXLEFT.UseVisualStyleBackColor = True
        '
        'RadioButtonProfile
        '
        resources.ApplyResources(Me.RadioButtonProfile, "RadioButtonProfile")
        Me.RadioButtonProfile.Checked = True
        Me.RadioButtonProfile.Name = "RadioButtonProfile"
        Me.RadioButtonProfile.TabStop = True
        Me.RadioButtonProfile.UseVisualStyleBackColor = True
        '
        'RadioButtonInlet
        '
        resources.ApplyResources(Me.RadioButtonInlet, "RadioButtonInlet")
        Me.RadioButtonInlet.Name = "RadioButtonInlet"
        Me.RadioButtonInlet.UseVisualStyleBackColor = True
        '
        'RadioButtonPlan
        '
        resources.ApplyResources(Me.RadioButtonPlan, "RadioButtonPlan")
        Me.RadioButtonPlan.Name = "RadioButtonPlan"
        Me.RadioButtonPlan.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.RadioButtonProfile)
        Me.FlowLayoutPanel1.Controls.Add(Me.RadioButtonInlet)
        Me.FlowLayoutPanel1.Controls.Add(Me.RadioButtonPlan)
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'Grid
        '
        Me.Grid.AllowBigSelection = False
        Me.Grid.AllowSelection = False
        Me.Grid.AllowUserResizing = C1.Win.C1FlexGrid.Classic.AllowUserResizeSettings.flexResizeNone
        Me.Grid.AutoSearchDelay = 2R
        resources.ApplyResources(Me.Grid, "Grid")
        Me.Grid.ExplorerBar = C1.Win.C1FlexGrid.Classic.ExplorerBarSettings.flexExNone
        Me.Grid.ExtendLastCol = True
        Me.Grid.FixedRows = 2
        Me.Grid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.Grid.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.Grid.MergeCells = C1.Win.C1FlexGrid.Classic.MergeSettings.flexMergeFixedOnly
        Me.Grid.Name = "Grid"
        Me.Grid.NodeClosedPicture = Nothing
        Me.Grid.NodeOpenPicture = Nothing
        Me.Grid.OutlineBar = C1.Win.C1FlexGrid.Classic.OutlineBarSettings.flexOutlineBarNone
        Me.Grid.OutlineCol = 0
        Me.Grid.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.Grid.SheetBorder = System.Drawing.SystemColors.WindowFrame
        Me.Grid.StyleInfo = resources.GetString("Grid.StyleInfo")
        Me.Grid.Tree.Column = 0
        Me.Grid.Tree.LineColor = System.Drawing.SystemColors.ControlDark
        Me.Grid.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.None
        Me.Grid.TreeColor = System.Drawing.SystemColors.ControlDark
        '
        'PLOTLINE
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.Grid)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.SPINSCALEDOWN)
        Me.Controls.Add(Me.SPINSCALEUP)
        Me.Controls.Add(Me.SPINXRIGHT)
        Me.Controls.Add(Me.SPINXLEFT)
        Me.Controls.Add(Me.TOPPANEL)
        Me.Controls.Add(Me.ThreeDBox)
        Me.Controls.Add(Me.EGLBox)
        Me.Controls.Add(Me.REDRAW)
        Me.Controls.Add(Me.ZOOMOUTBUT)
        Me.Controls.Add(Me.ZOOMBUT)
        Me.Controls.Add(Me.REDO)
        Me.Controls.Add(Me.Pic)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PLOTLINE"
        Me.ShowInTaskbar = False
        CType(Me.Pic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pic.ResumeLayout(False)
        CType(Me._Image1_100, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_99, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_98, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_97, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_96, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_95, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_94, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_93, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_92, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_91, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_90, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_89, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_88, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_87, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_86, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_85, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_84, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_83, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_82, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_81, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_80, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_79, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_78, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_77, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_76, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_75, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_74, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_73, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_72, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_71, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_70, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_69, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_68, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_67, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_66, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_65, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_64, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_63, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_62, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_61, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_60, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_59, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_58, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_57, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_56, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_55, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_54, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_53, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_52, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_51, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_50, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_49, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_48, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_47, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_46, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_45, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_44, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_43, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_42, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_41, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_40, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_39, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_38, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_37, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_36, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_35, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_34, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_33, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TOPPANEL.ResumeLayout(False)
        Me.TOPPANEL.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
