Partial Class mainmenu
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Because these fields are declared WithEvents, any method here with a Handles clause naming
    ''' one of them follows whatever item the field currently holds, and assigning a new item moves
    ''' those handlers to it.
    ''' </summary>
    Public WithEvents MNUAddingOk As ToolStripMenuItem
    Public WithEvents MNUAddingCancel As ToolStripMenuItem
    Public WithEvents MNUAddingAdd As ToolStripMenuItem
    Public WithEvents MNUAdding As ToolStripMenuItem
    Public WithEvents MNUPlotMenu As ToolStripMenuItem
    Public WithEvents MNUInsertMenu As ToolStripMenuItem
    Public WithEvents MNULine As ToolStripMenuItem
    Public WithEvents MNUCustomReport As ToolStripMenuItem
    Public WithEvents MNUProjTitle As ToolStripMenuItem
    Public WithEvents MNUANAL As ToolStripMenuItem
    Public WithEvents MNUEMS As ToolStripMenuItem
    ''' <summary>
    ''' Each field starts as Nothing, so using a member through it before an item is assigned throws
    ''' a NullReferenceException.
    ''' </summary>
    Public WithEvents MNUDESIGN As ToolStripMenuItem
    Public WithEvents MNUCAP As ToolStripMenuItem
    Public WithEvents MNUIDFED As ToolStripMenuItem
    Public WithEvents MNUIDFEAST As ToolStripMenuItem
    Public WithEvents MNUIDFWEST As ToolStripMenuItem
    Public WithEvents MNUIDFNEW As ToolStripMenuItem
    Public WithEvents MNUFORE As ToolStripMenuItem
    Public WithEvents MNUFOREINL As ToolStripMenuItem
    Public WithEvents MNUBackWht As ToolStripMenuItem
    Public WithEvents MNUBackBlk As ToolStripMenuItem
    Public WithEvents MNUBack As ToolStripMenuItem
    Public WithEvents MNUDEFAULT As ToolStripMenuItem
    Public WithEvents MNUCOLOR As ToolStripMenuItem
    ''' <summary>
    ''' These four text-scale items are separate public fields, so code outside this control can
    ''' read or replace each one independently.
    ''' </summary>
    Public WithEvents MNUTextScaleS As ToolStripMenuItem
    Public WithEvents MNUTextScaleM As ToolStripMenuItem
    Public WithEvents MNUTextScaleL As ToolStripMenuItem
    ''' <summary>
    ''' Setting one of these fields to Nothing detaches its Handles methods, but it does not remove
    ''' the item from any menu it was already added to.
    ''' </summary>
    Public WithEvents MNUTextScaleAuto As ToolStripMenuItem
End Class
