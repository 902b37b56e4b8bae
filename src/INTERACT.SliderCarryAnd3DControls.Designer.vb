Partial Friend Class INTERACT
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	Public WithEvents Slider As System.Windows.Forms.TrackBar
	Public WithEvents LockInvBut As System.Windows.Forms.CheckBox
	Public WithEvents CarryDnBut As System.Windows.Forms.Button
	Public WithEvents CarryUpBut As System.Windows.Forms.Button
	Public WithEvents Label7 As System.Windows.Forms.Label
	Public WithEvents Label8 As System.Windows.Forms.Label
	Public WithEvents SliderLabel As System.Windows.Forms.Label
	Public WithEvents Panel3D2 As System.Windows.Forms.Panel
	Public WithEvents ThreeDBut As System.Windows.Forms.CheckBox
#End Region 
End Class
