Partial Class Dialog
    Inherits System.Windows.Forms.Form

    Public WithEvents _UnitFtLabel_6 As System.Windows.Forms.Label
    Public WithEvents UnitSqftLabel As System.Windows.Forms.Label
    Public WithEvents CURBLENTXT As System.Windows.Forms.TextBox
    Public WithEvents THROATHTTXT As System.Windows.Forms.TextBox
    Public WithEvents _Label1_23 As System.Windows.Forms.Label
    Public WithEvents _Label1_24 As System.Windows.Forms.Label
    Public WithEvents _UnitFtLabel_4 As System.Windows.Forms.Label
    Public WithEvents _UnitInLabel_2 As System.Windows.Forms.Label
    Public WithEvents INLETIDTXT As System.Windows.Forms.TextBox
    Public WithEvents _LineNo_0 As System.Windows.Forms.Label
    Public WithEvents _Label1_22 As System.Windows.Forms.Label
    Public WithEvents StrWidth As System.Windows.Forms.TextBox
    Public WithEvents StrLength As System.Windows.Forms.TextBox
    Public WithEvents StrShape As System.Windows.Forms.ComboBox
    Public WithEvents _UnitFtLabel_13 As System.Windows.Forms.Label
    Public WithEvents _UnitFtLabel_12 As System.Windows.Forms.Label
    Public WithEvents _Label1_39 As System.Windows.Forms.Label
    Public WithEvents _Label1_38 As System.Windows.Forms.Label
    Public WithEvents _Label1_37 As System.Windows.Forms.Label
    Public WithEvents _SSTab1_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents SSTab1 As System.Windows.Forms.TabControl
    Public WithEvents OKButton As System.Windows.Forms.Button
    Public WithEvents AddBut As System.Windows.Forms.Button
    Public WithEvents GlobalBut As System.Windows.Forms.Button
    Public WithEvents CancelButton_Renamed As System.Windows.Forms.Button
    Public WithEvents HehpBut As System.Windows.Forms.Button
End Class
