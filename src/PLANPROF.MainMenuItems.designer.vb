Partial Class PLANPROF
    Inherits System.Windows.Forms.Form

    Public WithEvents MENUCUT2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MENUCUT3 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MENUCUTOFF As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MENUCUT As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNUDRAW As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNUOPTIONS As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNUHELPCONTENTS As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNUHELP As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
End Class
