' Declares the fields and constructor of a Windows Forms user control that holds buttons, text
' boxes, lock check boxes, labels, a tab control, scroll bars and seven numbered report buttons.
' The constructor records the instance in a shared field, builds the controls through
' InitializeComponent, then gathers the report buttons into an indexed list and sets a flag
' marking setup as finished. Dispose releases the designer's component container before handing
' off to the base control.
Partial Public Class mainmenu
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer

    Public WithEvents DNLNApplyBut As System.Windows.Forms.Button
    Public WithEvents DeflAngle As System.Windows.Forms.TextBox
    Public WithEvents Length As System.Windows.Forms.TextBox
    Public WithEvents DNLNTXT As System.Windows.Forms.TextBox
    Public WithEvents AngleLockBut As System.Windows.Forms.CheckBox
    Public WithEvents LengthLockBut As System.Windows.Forms.CheckBox
    Public WithEvents ZOOMBUT As System.Windows.Forms.Button
    Public WithEvents REDRAW As System.Windows.Forms.Button
    Public WithEvents ZOOMOUTBUT As System.Windows.Forms.Button
    Public WithEvents MHLockBut As System.Windows.Forms.CheckBox
    Public WithEvents _REDRAWDXF_0 As System.Windows.Forms.Button
    Public WithEvents Annotate As System.Windows.Forms.Button
    Public WithEvents FontBut As System.Windows.Forms.Button
    Public WithEvents LabOptionBut As System.Windows.Forms.Button
    Public WithEvents _REDRAWDXF_1 As System.Windows.Forms.Button
    Public WithEvents LengthLabel As System.Windows.Forms.Label
    Public WithEvents _Label1_0 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents ANGLEPANEL As System.Windows.Forms.Panel
    Public WithEvents Text1 As System.Windows.Forms.TextBox
    Public WithEvents SCROLLX As System.Windows.Forms.HScrollBar
    Public WithEvents SCROLLY As System.Windows.Forms.VScrollBar
    Public WithEvents _Tab1_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents _Tab1_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents _Tab1_TabPage2 As System.Windows.Forms.TabPage
    Public WithEvents OrderBut As System.Windows.Forms.Button
    Public WithEvents QPRINTBUT As System.Windows.Forms.Button
    Public WithEvents AUTOSIZEBUT As System.Windows.Forms.Button
    Public WithEvents CalcBox As System.Windows.Forms.Panel
    Public WithEvents CostScenarioBut As System.Windows.Forms.Button
    Public WithEvents CustomEditBut As System.Windows.Forms.Button
    Public WithEvents _REPBUT_6 As System.Windows.Forms.Button
    Public WithEvents _REPBUT_5 As System.Windows.Forms.Button
    Public WithEvents _REPBUT_4 As System.Windows.Forms.Button
    Public WithEvents _REPBUT_3 As System.Windows.Forms.Button
    Public WithEvents _REPBUT_2 As System.Windows.Forms.Button
    Public WithEvents _REPBUT_1 As System.Windows.Forms.Button
    Public WithEvents _REPBUT_0 As System.Windows.Forms.Button
    Public WithEvents _Tab1_TabPage3 As System.Windows.Forms.TabPage
    Public WithEvents Tab1 As System.Windows.Forms.TabControl
    Public WithEvents RunoffGrid As System.Windows.Forms.Button
    Public WithEvents CANCELBUT As System.Windows.Forms.Button
    Public WithEvents GOKBUT As System.Windows.Forms.Button

    Public RunInVista As Boolean = False
    Dim STMFileChanged As Boolean = False
    ''' <summary>
    ''' Starts as an empty list, but the constructor replaces it with a new list and fills that one.
    ''' </summary>
    Public REPBUT As List(Of Button) = New List(Of Button)
    ''' <summary>
    ''' Starts empty, and no picture boxes are added here.
    ''' </summary>
    Public Image1 As New List(Of PictureBox)
    ''' <summary>
    ''' Stays False while InitializeComponent runs, so any handler fired during control setup can
    ''' check it and tell that construction is not yet complete.
    ''' </summary>
    Private Initialized As Boolean = False

    Public Shared m_bRunningFromC3D As Boolean = False
    Public Shared ProductKey As String = "Software\Autodesk\AutoCAD\R20.0\ACAD-E001:409"
    ''' <summary>
    ''' Shared by all instances, so it holds only the most recently constructed control.
    ''' </summary>
    Private Shared _currentInstance As mainmenu = Nothing

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()

        ' Assigned before InitializeComponent, so code reached during control setup already sees
        ' this instance; building a second control overwrites it.
        _currentInstance = Me

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        REPBUT = New List(Of Button)
        ' Runs after InitializeComponent because the _REPBUT_ fields are Nothing until then. The
        ' add order keeps REPBUT(i) equal to _REPBUT_i, for example REPBUT(6) is _REPBUT_6.
        REPBUT.Add(_REPBUT_0)
        REPBUT.Add(_REPBUT_1)
        REPBUT.Add(_REPBUT_2)
        REPBUT.Add(_REPBUT_3)
        REPBUT.Add(_REPBUT_4)
        REPBUT.Add(_REPBUT_5)
        REPBUT.Add(_REPBUT_6)

        ' Set last, so it becomes True only once the button list is filled.
        Initialized = True

    End Sub

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is False on the finalizer path, and in that case only the base cleanup runs
        ' and the component container is left alone.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

End Class
