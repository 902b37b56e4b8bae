' Declares the child controls and class-scope state of a Windows Forms window: thirty picture
' boxes, five common dialogs, two image lists, six buttons, three radio buttons, and many numeric,
' flag, array and image fields. Every field lives at class scope, so all methods of the class read
' and write the same values, and a value set in one event handler stays visible to later handlers
' until something overwrites it. Option Strict Off lets the class's code rely on implicit
' narrowing conversions and late binding, and Option Explicit On still requires every variable to
' be declared.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class INTERACT
	Inherits System.Windows.Forms.Form

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	''' <summary>
	''' Declared Public rather than Friend, so code outside this assembly that holds a reference to
	''' the form can reach the tooltip.
	''' </summary>
	Public ToolTip1 As System.Windows.Forms.ToolTip
	''' <summary>
	''' The WithEvents picture boxes from _Image1_51 to _Image1_80 can be wired to handlers through
	''' Handles clauses, and reassigning one of these fields moves those handlers to the new
	''' control.
	''' </summary>
	Friend WithEvents _Image1_51 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_52 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_53 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_54 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_55 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_56 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_57 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_58 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_59 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_60 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_61 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_62 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_63 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_64 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_65 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_66 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_67 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_68 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_69 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_70 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_71 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_72 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_73 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_74 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_75 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_76 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_77 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_78 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_79 As System.Windows.Forms.PictureBox
	Friend WithEvents _Image1_80 As System.Windows.Forms.PictureBox
	''' <summary>
	''' The five dialog fields are Public, so other code can set up and show them through the form
	''' instance.
	''' </summary>
	Public CMDialog1Open As System.Windows.Forms.OpenFileDialog
	Public CMDialog1Save As System.Windows.Forms.SaveFileDialog
	Public CMDialog1Font As System.Windows.Forms.FontDialog
	Public CMDialog1Color As System.Windows.Forms.ColorDialog
	Public CMDialog1Print As System.Windows.Forms.PrintDialog
	Friend WithEvents ImgList16 As System.Windows.Forms.ImageList
	Friend WithEvents ImgList32 As System.Windows.Forms.ImageList
	''' <summary>
	''' The six buttons are declared WithEvents, so their Click handlers can be attached with
	''' Handles clauses.
	''' </summary>
	Friend WithEvents SPINSCALEUP As System.Windows.Forms.Button
	Friend WithEvents SPINSCALEDOWN As System.Windows.Forms.Button
	Friend WithEvents SPINXLEFT As System.Windows.Forms.Button
	Friend WithEvents SPINXRIGHT As System.Windows.Forms.Button
	Friend WithEvents SPINBUTUP As System.Windows.Forms.Button
	Friend WithEvents SPINBUTDOWN As System.Windows.Forms.Button
	''' <summary>
	''' Radio buttons that share a container are mutually exclusive, so checking one of these three
	''' unchecks the other two.
	''' </summary>
	Friend WithEvents RadioButtonProfile As System.Windows.Forms.RadioButton
	Friend WithEvents RadioButtonInlet As System.Windows.Forms.RadioButton
	Friend WithEvents RadioButtonPlan As System.Windows.Forms.RadioButton

#Region "Class Scope Variable Declarations"
	''' <summary>
	''' A class-level Dim is Private. Short fields hold only -32768 to 32767, so an assignment
	''' outside that range raises an overflow at run time.
	''' </summary>
	Dim X As Short
	Dim SS As Short
	Dim LineIndex As Short
	Dim SSU As Short
	''' <summary>
	''' Arrays declared without bounds are Nothing until ReDim sizes them, so indexing one before
	''' that throws a NullReferenceException.
	''' </summary>
	Dim LINUM() As Short
	Dim LEG() As String
	Dim ElevChange As Single
	Dim PIPESIZE As Single
	Dim Note1 As Boolean
	Dim ImLoading As Boolean
	Dim DownLine As Short
	Dim UpLine As Short
	Dim JColor As Integer
	''' <summary>
	''' The Single arrays from INVUBAK to NbBAK start as Nothing too. Each needs its own ReDim
	''' before use, since sizing one does not size the others.
	''' </summary>
	Dim INVUBAK() As Single
	Dim INVDBAK() As Single
	Dim DIABAK() As Single
	Dim GEDBAK() As Single
	Dim GEBAK() As Single
	Dim INLBAK() As Single
	Dim INTHBAK() As Single
	Dim GTLBAK() As Single
	Dim GTWBAK() As Single
	Dim GAREABAK() As Single
	Dim INLCAPBAK() As Single
	Dim INGWBAK() As Single
	Dim INGSBAK() As Single
	Dim INSWBAK() As Single
	Dim INSXBAK() As Single
	Dim DEPINLBAK() As Single
	Dim DQBAK() As Single
	Dim NbBAK() As Short
	Dim NatGrd As Boolean 'True if ground is natural, False if ground is Imaginary
	Dim MHBottom As Single
	Dim ZoomOn As Boolean
	Dim SX1 As Single
	Dim SX2 As Single
	Dim SY1 As Single
	Dim SY2 As Single
	Dim Change As Short
	''' <summary>
	''' Unlike the Single fields it sits beside, this one is a Double, so a Single assigned from it
	''' is narrowed to about seven significant digits.
	''' </summary>
	Dim InitialScrollSX2 As Double
	Dim InitialScrollSY1 As Double
	Dim ZX1 As Single
	Dim ZX2 As Single
	Dim ZY1 As Single
	Dim ZY2 As Single
	Dim ImZoomed As Boolean
	Dim ImZoomedBak As Boolean
	Dim ZX2Bak As Single
	Dim ZX1Bak As Single
	Dim ZY1Bak As Single
	Dim ZY2Bak As Single
	Dim MHRadD As Single
	Dim MHRad As Single
	Dim MHCenter As Single
	Dim MHCenterD As Single
	Dim MHBaseHt As Single
	Dim MHBaseBt As Single
	Dim PipeLenD As Single
	Dim PipeLen As Single
	Dim PipeLenU As Single
	Dim K As Single
	Dim H As Single
	Dim R As Single
	Dim XC As Single
	Dim YC As Single
	Dim SCX As Single
	Dim YYC As Single
	Dim XXC As Single
	Dim AspectRatio As Single
	Dim XMAXV As Single
	Dim YMAXV As Single
	Dim XMINV As Single
	Dim YMINV As Single
	Dim GEDN As Single
	Dim GEUP As Single
	Dim DATUM As Single
	Dim HT As Single
	Dim PADX As Single
	Dim YScaleTicks As Single
	Dim YSCALE As Single
	Dim LIMIT As Single
	Dim StartY As Single
	Dim Bottom_Renamed As Single
	Dim IncV As Single
	Dim YScaleFactor As Single
	Dim XScaleFactor As Single
	Dim XRed As Single
	Dim TopCurbWidth As Single
	Dim PipeWidth As Single
	
	Dim ColIndex As Short
	
	Dim IveBeenClicked As Boolean
	Dim AlreadySet As Boolean
	
	Dim X1L As Single 'Left Bank
	Dim X2L As Single 'Left Bank, elev of Co3
	Dim Y1L As Single 'Left Bank
	Dim Y2L As Single 'Left Bank, elev of Co3
	Dim SpreadWidth As Single
	Dim GutterWidth As Single
	Dim ScaleYY As Single
	Dim ScaleXX As Single
	Dim WedgeX As Single
	Dim GDepth As Single
	Dim GSpread As Single
	Dim Yu As Single
	Dim Xu As Single
	Dim Zu As Single
	Dim Yt As Single
	Dim Xt As Single
	Dim Zt As Single
	''' <summary>
	''' A two-dimensional array that stays Nothing until a ReDim gives it both bounds. After that,
	''' only the last dimension can change under ReDim Preserve.
	''' </summary>
	Dim Grate(,) As Single
	Dim Yn As Single
	Dim Xn As Single
	Dim Zn As Single
	Dim ZMin As Single
	Dim ZMax As Single
	Dim PFactorY As Single
	Dim PFactorX As Single
	
	
	''' <summary>
	''' Unlike the Short fields above, this one is a 32-bit Integer.
	''' </summary>
	Dim Fx As Integer
	
	Dim OpenBearing As Single
	Dim OpenXCRD As Single
	Dim OpenYCRD As Single
	Dim Xb As Single
	Dim Yb As Single
	
	''' <summary>
	''' These three fields are references only. Assigning one image field to another shares the same
	''' Image object, and disposing it through one field affects every field that points to it.
	''' </summary>
	Dim oldImage As System.Drawing.Image
	Dim ImaBuf1 As System.Drawing.Image
	Dim ImaBuf2 As System.Drawing.Image
	Dim strText As String

#End Region

End Class
