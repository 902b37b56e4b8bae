Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Math
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class Dialog
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Public, unlike the other control fields, so code outside this assembly can reach it too. It
    ''' is not declared WithEvents, so no Handles clause in this class can name it.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Every control field from here on is WithEvents. Assigning a new object to one moves any
    ''' Handles-clause handlers in this class from the old object to the new one, and assigning
    ''' Nothing detaches them. Friend access lets any code in the same assembly read or replace
    ''' these fields.
    ''' </summary>
    Friend WithEvents IDBUT As System.Windows.Forms.Button
    Friend WithEvents PDBUT As System.Windows.Forms.Button
    Friend WithEvents CNBut As System.Windows.Forms.Button
    Friend WithEvents TCBut As System.Windows.Forms.Button
    ''' <summary>
    ''' A Button like its neighbours, even though its name does not end in BUT or But. Rely on the
    ''' declared type, not the naming pattern.
    ''' </summary>
    Friend WithEvents Runoff As System.Windows.Forms.Button
    Friend WithEvents DefaultBut As System.Windows.Forms.Button
    Friend WithEvents CAPBUT As System.Windows.Forms.Button
    Friend WithEvents GLBUT As System.Windows.Forms.Button
    Friend WithEvents GABUT As System.Windows.Forms.Button
    Friend WithEvents CLBUT As System.Windows.Forms.Button
    Friend WithEvents HOMEBUT As System.Windows.Forms.Button
    Friend WithEvents BACK As System.Windows.Forms.Button
    Friend WithEvents NEXTBUT As System.Windows.Forms.Button
    Friend WithEvents ENDBUT As System.Windows.Forms.Button
    ''' <summary>
    ''' Declared as a Label, not a panel control, so only Label members and Label events are
    ''' available through this field.
    ''' </summary>
    Friend WithEvents AutoPanel As System.Windows.Forms.Label
    ''' <summary>
    ''' LightSinkedPanel is declared elsewhere. WithEvents only requires it to be a class or
    ''' interface type, so these three fields can hold an instance of it or of any type derived from
    ''' it.
    ''' </summary>
    Friend WithEvents _LineIdPanel_0 As LightSinkedPanel
    Friend WithEvents _LineIdPanel_1 As LightSinkedPanel
    Friend WithEvents SSPanel1 As LightSinkedPanel
    ''' <summary>
    ''' Text is a String property. Under Option Strict Off, assigning a number to it converts
    ''' implicitly instead of failing to compile.
    ''' </summary>
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    ''' <summary>
    ''' These GroupBox fields are containers. Setting Enabled or Visible to False on one also
    ''' disables or hides every control placed inside it, so state changes to a frame reach its
    ''' children.
    ''' </summary>
    Friend WithEvents _InletFrames_0 As System.Windows.Forms.GroupBox
    Friend WithEvents _InletFrames_4 As System.Windows.Forms.GroupBox
    Friend WithEvents _InletFrames_5 As System.Windows.Forms.GroupBox
    Friend WithEvents _InletFrames_1 As System.Windows.Forms.GroupBox
    Friend WithEvents _InletFrames_2 As System.Windows.Forms.GroupBox
    Friend WithEvents SSFrame1 As System.Windows.Forms.GroupBox
    Friend WithEvents _LineFrame_0 As System.Windows.Forms.GroupBox
    Friend WithEvents _LineFrame_1 As System.Windows.Forms.GroupBox
    Friend WithEvents _LineFrame_2 As System.Windows.Forms.GroupBox
    Friend WithEvents SSFrame2 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Table and flow layout panels position their child controls themselves. Setting Location on a
    ''' child inside one of them does not stick, so change its cell, span or flow order instead.
    ''' </summary>
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents FlowLayoutPanel3 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents FlowLayoutPanel4 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FlowLayoutPanel7 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel7 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel8 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel9 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel10 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel11 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel12 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FlowLayoutPanel5 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents TableLayoutPanel13 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel14 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel15 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel16 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel17 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel18 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel19 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel20 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel21 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel22 As System.Windows.Forms.TableLayoutPanel

    ''' <summary>
    ''' A Short holds only -32768 to 32767. With Option Strict Off a wider value can be assigned
    ''' without a cast, but an out-of-range value raises an OverflowException when integer overflow
    ''' checks are on, which is the default.
    ''' </summary>
    Dim UndoIt As Short
    ''' <summary>
    ''' A Boolean field starts False on each new instance of the dialog.
    ''' </summary>
    Dim OK As Boolean 'Okay not pushed to close the dialog
    ''' <summary>
    ''' Starts False on each new instance. Nothing in this declaration resets it between uses of the
    ''' same instance.
    ''' </summary>
    Dim XYChanged As Boolean
    ''' <summary>
    ''' Like XYChanged, this starts False on each new instance. Nothing in this declaration assigns
    ''' it, so readers see False until another member of the class sets it.
    ''' </summary>
    Dim AlignChanged As Boolean
    ''' <summary>
    ''' Also False when the dialog is created. Both of these Dim fields are private, so only this
    ''' class, including its other partial declarations, can read or change them.
    ''' </summary>
    Dim JustLooking As Boolean

End Class
