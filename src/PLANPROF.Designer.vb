Imports System.Drawing.Printing
Imports C1.Win.C1TrueDBGrid
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Friend Partial Class PLANPROF
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
        Label4 = New List(Of Label)
        LabelBut = New List(Of CheckBox)
        Label4.Add(_Label4_0)
        Label4.Add(_Label4_1)
        LabelBut.Add(_LabelBut_0)
        LabelBut.Add(_LabelBut_1)
        LabelBut.Add(_LabelBut_2)
        LabelBut.Add(_LabelBut_3)
        LabelBut.Add(_LabelBut_4)
        LabelBut.Add(_LabelBut_5)
        LabelBut.Add(_LabelBut_6)
        LabelBut.Add(_LabelBut_10)
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    Public WithEvents XCOMBO As System.Windows.Forms.ComboBox
    Public WithEvents YScaleMax As System.Windows.Forms.TextBox
    Public WithEvents YScaleMin As System.Windows.Forms.TextBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents _Label4_1 As System.Windows.Forms.Label
    Public WithEvents _Label4_0 As System.Windows.Forms.Label
    Public WithEvents VScroll1 As System.Windows.Forms.VScrollBar
    Public WithEvents HScroll1 As System.Windows.Forms.HScrollBar
    Public WithEvents UP As System.Windows.Forms.ComboBox
    Public WithEvents DOWN As System.Windows.Forms.ComboBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public CMDialog1Save As System.Windows.Forms.SaveFileDialog
    Public WithEvents MNUEXPORT As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNUPrinter As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNUPreview As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNUPrint As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNUBAR As System.Windows.Forms.ToolStripSeparator
    Public WithEvents MNUEXIT As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNUFILE As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MENUCUT1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlanPic As HydroPictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ExitButton As System.Windows.Forms.Button
    Friend WithEvents PrintButton As System.Windows.Forms.Button
    Friend WithEvents ExportButton As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents RedoButton As System.Windows.Forms.Button
    Friend WithEvents BottomToolbar As System.Windows.Forms.Panel
    Friend WithEvents ContextMenuStripPrint As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SendToPrinterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PreviewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents ZoomBox As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ScrollPanel As System.Windows.Forms.Panel
    Friend WithEvents YMinLock As System.Windows.Forms.CheckBox
    Friend WithEvents YMaxLock As System.Windows.Forms.CheckBox
    Friend WithEvents LockImageList As System.Windows.Forms.ImageList
    Friend WithEvents XLock As System.Windows.Forms.CheckBox
    Friend WithEvents _LabelBut_0 As System.Windows.Forms.CheckBox
    Friend WithEvents _LabelBut_10 As System.Windows.Forms.CheckBox
    Friend WithEvents _LabelBut_2 As System.Windows.Forms.CheckBox
    Friend WithEvents _LabelBut_1 As System.Windows.Forms.CheckBox
    Friend WithEvents _LabelBut_3 As System.Windows.Forms.CheckBox
    Friend WithEvents _LabelBut_6 As System.Windows.Forms.CheckBox
    Friend WithEvents _LabelBut_5 As System.Windows.Forms.CheckBox
    Friend WithEvents _LabelBut_4 As System.Windows.Forms.CheckBox
    Friend WithEvents ImageList0 As System.Windows.Forms.ImageList
    Friend WithEvents ImageList3 As System.Windows.Forms.ImageList
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ImageList10 As System.Windows.Forms.ImageList
    Friend WithEvents RadioLargeFont As System.Windows.Forms.RadioButton
    Friend WithEvents RadioMediumFont As System.Windows.Forms.RadioButton
    Friend WithEvents RadioSmallFont As System.Windows.Forms.RadioButton
    Friend WithEvents ImgList16 As System.Windows.Forms.ImageList
    Friend WithEvents ImgList32 As System.Windows.Forms.ImageList
    Friend WithEvents SPINSCALEDOWN As System.Windows.Forms.Button
    Friend WithEvents SPINSCALEUP As System.Windows.Forms.Button
    Friend WithEvents SPINXRIGHT As System.Windows.Forms.Button
    Friend WithEvents SPINXLEFT As System.Windows.Forms.Button
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents FlowLayoutPanel2 As FlowLayoutPanel
#End Region
    Private Xx As Short
    Private X As Short
    Private Y As Short
    Private S As Short
    Private J As Short
    Private II As Short
    Private Z As Short
    Private V As Short
    Private L As Short
    Private LL As Short
    Private ZZ As String
    Private LabelText As String
    Private GridText As String
    Private TextL As Single
    Private TextLL As Single
    Private dx As Single
    Private Radi As Single
    Private YLAB As Single
    Private GRND As Single
    Private GRNDD As Single
    Private CVDN As Single
    Private CVUP As Single
    Private RAD As Single
    Private YBegin As Short
    Private YEnd As Short
    Private YStep As Short
    Private Bottom_Renamed As Single
    Private Other As Single
    Private Start As Object
    Private NBRS As Short
    Private Plotting As Short
    Private COUNT1 As Short
    Private Printing As Short
    Private WriteDXF As Short
    Private NLINES As Short
    Private ArrayProf() As String
    Private LEG() As String
    Private LINUM() As Short
    Private XCORD() As Single
    Private YCORD() As Single
    Private BEARING() As Single
    Private XMAX As Single
    Private YMAX As Single
    Private XMIN As Single
    Private YMIN As Single
    Private PADX As Single
    Private DXFFILNPP As String
    Private DXFTitlePP As String
    Private UpLineNo As Short
    Private DnLineNo As Short
    Private Change As Short
    Private InitialScrollSX2 As Double
    Private InitialScrollSY1 As Double
    Private DIFFY As Single
    Private DIFFX As Single
    Private YSCALE As Single
    Private SCX As Single
    Private YScaleTicks As Single
    Private StartY As Short
    Private ChangeYScale As Boolean
    Private ChangeXScale As Boolean
    Private NewXMAX As Single
    Private XMAXMIN As Single
    Private LIMIT As Short
    Private MHDepth As Single
    Private MHRad As Single
    Private MHRadD As Single
    Private DATUM As Single
    Private HT As Single
    Private THT As Single
    Private THTL As Single
    Private Angle As Single
    Private Sta As Single
    Private StaF As Single
    Private StaH As Short
    Private Exporting As Boolean
    Private PAngle As Integer
    Private SX1 As Single
    Private SX2 As Single
    Private SY1 As Single
    Private SY2 As Single
    Private XDN As Single
    Private XUP As Single
    Private YDN As Single
    Private YUP As Single
    Private ZoomOn As Boolean
    Private InterYScale As Single
    Private LText As String
    Private PFontSize As Single
    Private FontSizeBak As Single
    Private IncV As Single
    Private LabAngle As Single
    Private GRND1 As Single
    Private PSX1 As Single
    Private PSX2 As Single
    Private PSY1 As Single
    Private PSY2 As Single
    Private OffsetX As Single
    Private OffsetY As Single
    Private LabelX() As Single
    Private LabelWidthUp As Single
    Private LabelWidthDn As Single
    Private LabelY() As Single
    Public Label4 As New List(Of Label)
    Public LabelBut As New List(Of CheckBox)
End Class
