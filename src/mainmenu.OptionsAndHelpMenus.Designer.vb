Partial Class mainmenu
    Inherits System.Windows.Forms.UserControl

    Public WithEvents MNUTextScale As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNUPLANLABELS As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNUINLETON As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNUXMLColor As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNUDXFOptionsAuto As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNUBackClear As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNUDXFOptions As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNUPLANVIEW As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNUENGLISH As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNUMETRIC As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNUUNITS As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNULine0Dec As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNULine1Dec As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNULine2Dec As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNULine3Dec As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNULineFormat As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNUSOUND As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNUTOOLL As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNUTOOLR As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNUTOOL As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNUGridRowAlt As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNUOPTIONS As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNUHELPContents As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNUwebsite As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNUWebHomePage As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNUWebTechSupport As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNUWebUpdateCheck As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNUGoOnline As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNUHELP As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
End Class
