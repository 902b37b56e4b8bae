Partial Class Dialog
    Inherits System.Windows.Forms.Form

    Public InletFrames(5) As GroupBox
    Public LineFrame(3) As GroupBox
    Public Label1 As New List(Of Label)
    Public LineNo As New List(Of Label)
    Public UnitFtLabel As New List(Of Label)
    Public UnitInLabel As New List(Of Label)
    Public UnitLabel As New List(Of Label)
    Public UnitQLabel As New List(Of Label)
    Public UnitSlopeLabel As New List(Of Label)
    Public Station As New List(Of TextBox)

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Label1 = New List(Of Label)
        LineNo = New List(Of Label)
        UnitFtLabel = New List(Of Label)
        UnitInLabel = New List(Of Label)
        UnitLabel = New List(Of Label)
        UnitQLabel = New List(Of Label)
        UnitSlopeLabel = New List(Of Label)
        Station = New List(Of TextBox)
        Label1.Add(_Label1_0)
        Label1.Add(_Label1_1)
        Label1.Add(_Label1_2)
        Label1.Add(_Label1_3)
        Label1.Add(_Label1_4)
        Label1.Add(_Label1_5)
        Label1.Add(_Label1_6)
        Label1.Add(_Label1_7)
        Label1.Add(_Label1_8)
        Label1.Add(_Label1_9)
        Label1.Add(_Label1_10)
        Label1.Add(_Label1_11)
        Label1.Add(_Label1_12)
        Label1.Add(_Label1_13)
        Label1.Add(_Label1_14)
        Label1.Add(_Label1_15)
        Label1.Add(_Label1_16)
        Label1.Add(_Label1_17)
        Label1.Add(_Label1_18)
        Label1.Add(_Label1_19)
        Label1.Add(_Label1_20)
        Label1.Add(_Label1_21)
        Label1.Add(_Label1_22)
        Label1.Add(_Label1_23)
        Label1.Add(_Label1_24)
        Label1.Add(_Label1_25)
        Label1.Add(_Label1_26)
        Label1.Add(_Label1_27)
        Label1.Add(_Label1_28)
        Label1.Add(_Label1_29)
        Label1.Add(_Label1_30)
        Label1.Add(_Label1_31)
        Label1.Add(_Label1_32)
        Label1.Add(_Label1_33)
        Label1.Add(_Label1_34)
        Label1.Add(_Label1_35)
        Label1.Add(_Label1_36)
        Label1.Add(_Label1_37)
        Label1.Add(_Label1_38)
        Label1.Add(_Label1_39)
        LineNo.Add(_LineNo_0)
        LineNo.Add(_LineNo_1)
        UnitFtLabel.Add(_UnitFtLabel_0)
        UnitFtLabel.Add(_UnitFtLabel_1)
        UnitFtLabel.Add(_UnitFtLabel_2)
        UnitFtLabel.Add(_UnitFtLabel_3)
        UnitFtLabel.Add(_UnitFtLabel_4)
        UnitFtLabel.Add(_UnitFtLabel_5)
        UnitFtLabel.Add(_UnitFtLabel_6)
        UnitFtLabel.Add(_UnitFtLabel_7)
        UnitFtLabel.Add(_UnitFtLabel_8)
        UnitFtLabel.Add(_UnitFtLabel_9)
        UnitFtLabel.Add(_UnitFtLabel_10)
        UnitFtLabel.Add(_UnitFtLabel_11)
        UnitFtLabel.Add(_UnitFtLabel_12)
        UnitFtLabel.Add(_UnitFtLabel_13)
        UnitInLabel.Add(_UnitInLabel_0)
        UnitInLabel.Add(_UnitInLabel_1)
        UnitInLabel.Add(_UnitInLabel_2)
        UnitInLabel.Add(_UnitInLabel_3)
        UnitLabel.Add(_UnitLabel_1)
        UnitLabel.Add(_UnitLabel_4)
        UnitLabel.Add(_UnitLabel_6)
        UnitLabel.Add(_UnitLabel_3)
        UnitQLabel.Add(_UnitQLabel_0)
        UnitQLabel.Add(_UnitQLabel_1)
        UnitSlopeLabel.Add(_UnitSlopeLabel_0)
        UnitSlopeLabel.Add(_UnitSlopeLabel_1)
        UnitSlopeLabel.Add(_UnitSlopeLabel_2)
        Station.Add(_Station_0)
        Station.Add(_Station_1)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    Public WithEvents Barrels As System.Windows.Forms.ComboBox
    Public WithEvents NGElev1 As System.Windows.Forms.TextBox
    Public WithEvents NGElev As System.Windows.Forms.TextBox
    Public WithEvents JLC As System.Windows.Forms.TextBox
    Public WithEvents Span As System.Windows.Forms.TextBox
    Public WithEvents Rise As System.Windows.Forms.TextBox
    Public WithEvents INVUP As System.Windows.Forms.TextBox
    Public WithEvents SINV As System.Windows.Forms.TextBox
    Public WithEvents INVDN As System.Windows.Forms.TextBox
    Public WithEvents NValue As System.Windows.Forms.ComboBox
    Public WithEvents PType As System.Windows.Forms.ComboBox
    Public WithEvents _Label1_40 As System.Windows.Forms.Label
    Public WithEvents _Label1_10 As System.Windows.Forms.Label
    Public WithEvents _Label1_11 As System.Windows.Forms.Label
    Public WithEvents _Label1_12 As System.Windows.Forms.Label
    Public WithEvents _Label1_13 As System.Windows.Forms.Label
    Public WithEvents _Label1_14 As System.Windows.Forms.Label
    Public WithEvents _Label1_15 As System.Windows.Forms.Label
    Public WithEvents _Label1_16 As System.Windows.Forms.Label
    Public WithEvents _Label1_17 As System.Windows.Forms.Label
    Public WithEvents _Label1_18 As System.Windows.Forms.Label
    Public WithEvents _Label1_19 As System.Windows.Forms.Label
    Public WithEvents _Label1_20 As System.Windows.Forms.Label
    Public WithEvents _UnitLabel_6 As System.Windows.Forms.Label
    Public WithEvents _UnitFtLabel_1 As System.Windows.Forms.Label
    Public WithEvents _UnitFtLabel_2 As System.Windows.Forms.Label
    Public WithEvents _UnitFtLabel_3 As System.Windows.Forms.Label
    Public WithEvents _UnitInLabel_0 As System.Windows.Forms.Label
    Public WithEvents _UnitInLabel_1 As System.Windows.Forms.Label
    Public WithEvents OptionTcUser As System.Windows.Forms.RadioButton
    Public WithEvents OptionTcTR55 As System.Windows.Forms.RadioButton
    Public WithEvents OptionTcFAA As System.Windows.Forms.RadioButton
    Public WithEvents Inltime As System.Windows.Forms.TextBox
    Public WithEvents C As System.Windows.Forms.TextBox
    Public WithEvents DA As System.Windows.Forms.TextBox
    Public WithEvents KnownQ As System.Windows.Forms.TextBox
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents _Label1_6 As System.Windows.Forms.Label
    Public WithEvents _Label1_7 As System.Windows.Forms.Label
    Public WithEvents _Label1_8 As System.Windows.Forms.Label
    Public WithEvents _Label1_9 As System.Windows.Forms.Label
    Public WithEvents _UnitLabel_3 As System.Windows.Forms.Label
    Public WithEvents _UnitLabel_4 As System.Windows.Forms.Label
    Public WithEvents _UnitQLabel_0 As System.Windows.Forms.Label
    Public WithEvents Northing As System.Windows.Forms.TextBox
End Class
