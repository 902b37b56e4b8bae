' Declares the state of a designer-generated user control: a public tooltip and open, save, font
' and color dialogs; three WithEvents components whose events methods can bind to with Handles;
' many private numeric, Boolean, string and image fields that keep their values between calls on
' one instance; a printer shared by every instance; and Win32 entry points for dial-up connection
' and shell launching. The Imports let the class name grid, printing, SQL client and interop types
' without qualifying them.
Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1TrueDBGrid
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.ControlChars
Imports System.ComponentModel
Imports System.IO
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.PowerPacks
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility
Imports System.Runtime.InteropServices
Imports System.Drawing.Drawing2D
Imports System.Security
Imports System.Windows.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class mainmenu
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The dialogs are Public so code outside the control can reach them, but without WithEvents
    ''' their events cannot be bound with a Handles clause.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public CMDialog1Open As System.Windows.Forms.OpenFileDialog
    Public CMDialog1Save As System.Windows.Forms.SaveFileDialog
    Public CMDialog1Font As System.Windows.Forms.FontDialog
    Public CMDialog1Color As System.Windows.Forms.ColorDialog
    ''' <summary>
    ''' Assigning a new object to a WithEvents field moves any Handles-bound handlers from the old
    ''' object to the new one.
    ''' </summary>
    Friend WithEvents PlanPic As HydroPictureBox
    Friend WithEvents FileSystemWatcher1 As System.IO.FileSystemWatcher
    Friend WithEvents Timer1 As System.Windows.Forms.Timer

    Private Angle As Single
    Private AlignChanged As Boolean
    Private THT As Short
    Private TW As Single
    Private TH As Single
    Private DELTAX As Single
    Private DELTAY As Single
    Private SETSEL As Short
    Private LastLineNo As Short
    Private RAD As Single
    Private LineWidth As Short
    ''' <summary>
    ''' In VB.NET the single As clause types every name in the list, so both captions are String,
    ''' not Variant as in VB6.
    ''' </summary>
    Private HydCaptionM, HydCaptionE As String
    Private AlreadySet As Boolean
    Private Change As Short
    Private ZX1 As Single
    Private ZY1 As Single
    Private ZX2 As Single
    Private ZY2 As Single
    ''' <summary>
    ''' Typed Object, so it can hold any value, with value types boxed on assignment.
    ''' </summary>
    Private DrawNow As Object
    Private LASTX As Single
    Private LASTY As Single
    Private Pan As Boolean
    Private PanMove As Boolean
    Private ZoomOn As Boolean
    Private PX1 As Single
    Private PX2 As Single
    Private PY1 As Single
    Private PY2 As Single
    Private IWasEdited As Short
    Private WhatUnits As Boolean
    Private PreCAP As Short
    Private InitialScrollX2, InitialScrollY1 As Double
    Private ScenarioD As Short
    Private LineNo As Short
    Private MX As Short
    Private ImDrawing As Boolean
    ''' <summary>
    ''' All four names are Single, because the one As clause covers the whole list.
    ''' </summary>
    Private C10, C180, C360, ANGL As Single
    Private AngleLock As Boolean
    Private LengthLock As Boolean
    Private DEX As Single
    Private DEY As Single
    Private LOPBACKUP As Short
    Private DNLNBACKUP As Short
    Private RLCBACKUP As Single
    Private ANGBACKUP As Single
    Private DNINLBACKUP As Short
    Private SwitchTabs As Boolean

    ''' <summary>
    ''' Until assigned, an enum field holds its underlying zero value.
    ''' </summary>
    Private m_DataMode As EnumDataMode

    Private RIndex As Short
    Private CIndex As Short
    Private JTypeIndex As Short
    Private CrossHair As Boolean
    Private JctHit As Boolean
    Private MoveZero As Boolean
    Private ManholeLock As Boolean
    Private RepType As Short
    Private RepFirst As Short
    Private RepLast As Short
    Private DispT, DispL, DispH, DispW As Single
    Private TempTxt As String

    Private LEX As Short


    Private Wrnd As Short
    Private DXFAutoOff As Boolean
    Private IveClicked As Boolean
    Private ImInsertingAJunction As Boolean
    Private Annotating As Boolean
    Private ASquared, BSquared, Dist As Single
    Private TestDist As Single
    Private ConnectLine As Short
    Private H As Single
    Private K As Single
    Private BackScale As Boolean
    Private BackScaleMove As Boolean
    Private BackScaleXMin As Single
    Private BackScaleXMax As Single
    Private BackScaleYMin As Single
    Private BackScaleYMax As Single
    Private OldPointX As Integer
    Private OldPointY As Integer

    ''' <summary>
    ''' Shared means one printer reference serves every mainmenu instance, so a change made through
    ''' one control is seen by all.
    ''' </summary>
    Private Shared StormPrinter As VB6.Printer
    Private ImZoomed, ImZoomedBak As Boolean
    Private ZX2Bak, ZX1Bak, ZY1Bak, ZY2Bak As Single
    ''' <summary>
    ''' All three are Image references and start as Nothing.
    ''' </summary>
    Private oldImage, ImaBuf1, ImaBuf2 As Image
    Private TextEdit As Boolean
    Private LabelIndex As Short
    Private MoveLabelIndex As Short
    Private MoveLabel As Boolean
    Private LabelCrossHair As Boolean
    Private BranchMove As Boolean

    ''' <summary>
    ''' A Declare with no charset modifier marshals strings as ANSI, and Integer here is 32 bits
    ''' wide.
    ''' </summary>
    Private Declare Function InternetAutodial Lib "wininet.dll" (ByVal dwFlags As Integer, ByVal dwReserved As Integer) As Integer
    Private Declare Function InternetAutodialHangup Lib "wininet.dll" (ByVal dwReserved As Integer) As Integer
    ''' <summary>
    ''' The Alias picks the ANSI entry point to match Declare's default string marshaling;
    ''' ShellExecute reports success with a return value greater than 32.
    ''' </summary>
    Private Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hWnd As IntPtr, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Integer
    ''' <summary>
    ''' With no access modifier these class constants are Private; their Short values widen to the
    ''' Integer dwFlags parameter without a cast.
    ''' </summary>
    Const INTERNET_AUTODIAL_FORCE_ONLINE As Short = 1
    Const INTERNET_AUTODIAL_FORCE_UNATTENDED As Short = 2
    ''' <summary>
    ''' Passed as nShowCmd, this value asks the launched window to open at its normal size and
    ''' position.
    ''' </summary>
    Const SW_SHOWNORMAL As Short = 1
End Class
