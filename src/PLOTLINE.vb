' Holds the designer-declared controls and the form-level drawing state of a Windows Forms window
' whose controls include plan, profile and inlet radio buttons, navigation, zoom, scale and print
' buttons, and a row of picture boxes. No methods appear here, so the file only fixes the names,
' types and access of what the form's code shares. Control fields marked WithEvents can be bound
' to handlers with Handles clauses. The Dim fields below the region are private to the form and
' keep values between events for as long as the form instance lives.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Printing = System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports System.Data.OleDb
Imports DFLT = Storm.Module1


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class PLOTLINE
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	''' <summary>
	''' Public, so code outside the form can set tool tips on these controls.
	''' </summary>
	Public ToolTip1 As System.Windows.Forms.ToolTip
	''' <summary>
	''' The picture boxes follow a numbered naming scheme, with suffixes running 55 down to 31 and
	''' then 5 down to 0.
	''' </summary>
	Friend WithEvents _Image1_55 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_54 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_53 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_52 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_51 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_50 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_49 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_48 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_47 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_46 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_45 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_44 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_43 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_42 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_41 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_40 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_39 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_38 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_37 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_36 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_35 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_34 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_33 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_32 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_31 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_5 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_4 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_3 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_2 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_1 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_0 As System.Windows.Forms.PictureBox
	''' <summary>
	''' The common dialogs are Public and not WithEvents, so callers use them directly and no dialog
	''' events are bound through these fields.
	''' </summary>
	Public CMDialog1Open As System.Windows.Forms.OpenFileDialog
	Public CMDialog1Save As System.Windows.Forms.SaveFileDialog
	Public CMDialog1Font As System.Windows.Forms.FontDialog
	Public CMDialog1Color As System.Windows.Forms.ColorDialog
	Public CMDialog1Print As System.Windows.Forms.PrintDialog
	''' <summary>
	''' These buttons are WithEvents so their Click handlers can be attached declaratively.
	''' </summary>
	Friend WithEvents EXITBUT As System.Windows.Forms.Button
	Friend WithEvents PRINTBUT As System.Windows.Forms.Button
	Friend WithEvents HOMEBUT As System.Windows.Forms.Button
	Friend WithEvents BACK As System.Windows.Forms.Button
	Friend WithEvents NEXTBUT As System.Windows.Forms.Button
	Friend WithEvents ENDBUT As System.Windows.Forms.Button
	Friend WithEvents REDO As System.Windows.Forms.Button
	Friend WithEvents ZOOMBUT As System.Windows.Forms.Button
	Friend WithEvents ZOOMOUTBUT As System.Windows.Forms.Button
	Friend WithEvents REDRAW As System.Windows.Forms.Button
	''' <summary>
	''' Two check boxes whose Checked state is read or toggled through these fields.
	''' </summary>
	Friend WithEvents EGLBox As System.Windows.Forms.CheckBox
	Friend WithEvents ThreeDBox As System.Windows.Forms.CheckBox
	''' <summary>
	''' Holds the scroll panel, the top panel and a Label named PlanPanel, which is a Label despite
	''' its name.
	''' </summary>
	Friend WithEvents ScrollPanel As System.Windows.Forms.Panel
	Friend WithEvents TOPPANEL As System.Windows.Forms.Panel
	Friend WithEvents PlanPanel As System.Windows.Forms.Label
	Friend WithEvents ImgList16 As System.Windows.Forms.ImageList
	Friend WithEvents ImgList32 As System.Windows.Forms.ImageList
	Friend WithEvents SPINSCALEDOWN As System.Windows.Forms.Button
	Friend WithEvents SPINSCALEUP As System.Windows.Forms.Button
	Friend WithEvents SPINXRIGHT As System.Windows.Forms.Button
	Friend WithEvents SPINXLEFT As System.Windows.Forms.Button
	''' <summary>
	''' These three radio buttons select among profile, inlet and plan.
	''' </summary>
	Friend WithEvents RadioButtonProfile As System.Windows.Forms.RadioButton
	Friend WithEvents RadioButtonInlet As System.Windows.Forms.RadioButton
	Friend WithEvents RadioButtonPlan As System.Windows.Forms.RadioButton
	Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
	Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
	Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
#End Region

    ''' <summary>
    ''' Class-level Dim fields are Private and start at zero, False or Nothing, so code must not
    ''' assume any other starting value.
    ''' </summary>
    Dim SS As Short
    Dim LineIndex As Short
    ''' <summary>
    ''' Both arrays are declared without bounds and stay Nothing until a ReDim sizes them.
    ''' </summary>
    Dim LINUM() As Short, LEG() As String
    Dim MHBottom, AveVel As Single
    Dim ZoomOn As Boolean
    Dim SX1 As Single, SX2 As Single, SY1 As Single, SY2 As Single
    Dim Change As Short
    ''' <summary>
    ''' In a VB.NET Dim list, the trailing As applies to every name, so both values here are Double;
    ''' on the other lines, the names before an As clause likewise take that type.
    ''' </summary>
    Dim InitialScrollSX2, InitialScrollSY1 As Double
    Dim ZX1, ZX2, ZY1, ZY2 As Single
    ''' <summary>
    ''' Each of the names ImZoomed, ZX1, ZX2, ZY1 and ZY2 has a matching field ending in Bak, which
    ''' gives a second copy of the zoom flag and rectangle.
    ''' </summary>
    Dim ImZoomed, ImZoomedBak As Boolean
    Dim ZX2Bak, ZX1Bak As Single
    Dim ZY1Bak, ZY2Bak As Single
    Dim AlreadySet As Boolean
    Dim LText As String
    Dim X1L, X2L, Y1L, Y2L As Single
    ''' <summary>
    ''' MHCenterD is an Object, and Option Strict Off lets it take part in arithmetic through late
    ''' binding.
    ''' </summary>
    Dim MHRadD, MHRad, MHCenter As Single, MHCenterD As Object
    Dim MHBaseHt, MHBaseBt As Single
    Dim PipeLenD, PipeLen, PipeLenU As Single
    Dim R, H, K, HJ, XC, YC As Single, SCX As Single, YYC As Single, XXC As Single
    Dim AspectRatio As Single, XMAXV, YMAXV, XMINV, YMINV As Single, GEDN, GEUP, DATUM As Single, HT As Single, PADX As Single, YScaleTicks As Single
    Dim YSCALE, LIMIT As Single, StartY, Bottom_Renamed As Single, dx As Single, IncV, XDN, XUP As Single
    Dim YDN, YUP, Angle, YScaleFactor, XScaleFactor, XRed As Single
    Dim TopCurbWidth, TopInletWidth, PipeWidth, SpreadWidth, GutterWidth As Single
    Dim ScaleYY, ScaleXX, WedgeX As Single
    Dim GDepth, GSpread As Single
    Dim Yu, Xu, Zu, Yt, Xt, Zt As Single
    Dim Yn, Xn, Zn As Single 'Normal Vector for Gutter Points
    Dim ZMin, ZMax As Single
    Dim PFactorY, PFactorX As Single
    Dim Fx As Integer 'Counter
    ''' <summary>
    ''' This is a two-dimensional array with no bounds until a ReDim sets both dimensions.
    ''' </summary>
    Dim Grate(,) As Single

    ''' <summary>
    ''' The bearing and the X and Y coordinates are kept as separate Single fields rather than a
    ''' point structure.
    ''' </summary>
    Dim OpenBearing As Single
    Dim OpenXCRD As Single
    Dim OpenYCRD As Single
    Dim Xb As Single
    Dim Yb As Single
    Dim JColor As Integer
    ''' <summary>
    ''' Image implements IDisposable, so overwriting one of these references does not release the
    ''' bitmap it previously held.
    ''' </summary>
    Dim oldImage As System.Drawing.Image
    Dim ImaBuf1 As System.Drawing.Image
    Dim ImaBuf2 As System.Drawing.Image


End Class
