Partial Friend Class INTERACT
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	Public WithEvents _Image1_81 As System.Windows.Forms.PictureBox
	Public WithEvents _Image1_82 As System.Windows.Forms.PictureBox
	Public WithEvents _Image1_83 As System.Windows.Forms.PictureBox
	Public WithEvents _Image1_84 As System.Windows.Forms.PictureBox
	Public WithEvents _Image1_85 As System.Windows.Forms.PictureBox
	Public WithEvents _Image1_86 As System.Windows.Forms.PictureBox
	Public WithEvents _Image1_87 As System.Windows.Forms.PictureBox
	Public WithEvents _Image1_88 As System.Windows.Forms.PictureBox
	Public WithEvents _Image1_89 As System.Windows.Forms.PictureBox
	Public WithEvents _Image1_90 As System.Windows.Forms.PictureBox
	Public WithEvents _Image1_91 As System.Windows.Forms.PictureBox
	Public WithEvents _Image1_92 As System.Windows.Forms.PictureBox
	Public WithEvents _Image1_93 As System.Windows.Forms.PictureBox
	Public WithEvents _Image1_94 As System.Windows.Forms.PictureBox
	Public WithEvents _Image1_95 As System.Windows.Forms.PictureBox
	Public WithEvents _Image1_96 As System.Windows.Forms.PictureBox
	Public WithEvents _Image1_97 As System.Windows.Forms.PictureBox
	Public WithEvents _Image1_98 As System.Windows.Forms.PictureBox
	Public WithEvents _Image1_99 As System.Windows.Forms.PictureBox
	Public WithEvents _Image1_100 As System.Windows.Forms.PictureBox
	Public WithEvents Pic As HydroPictureBox
	Public WithEvents ZOOMBUT As System.Windows.Forms.Button
	Public WithEvents REDRAW As System.Windows.Forms.Button
	Public WithEvents ZOOMOUTBUT As System.Windows.Forms.Button
	Public WithEvents EGLBUT As System.Windows.Forms.CheckBox
	Public WithEvents CodeBut As System.Windows.Forms.Button
	Public WithEvents GoToStartBut As System.Windows.Forms.Button
	Public WithEvents GoToEndBut As System.Windows.Forms.Button
	Public WithEvents UNDO As System.Windows.Forms.Button
	Public WithEvents EXITBUT As System.Windows.Forms.Button
	Public WithEvents CONTINUEBUT As System.Windows.Forms.Button
	Public WithEvents BACKBUT As System.Windows.Forms.Button
	Public WithEvents AlignMCVDnBut As System.Windows.Forms.Button
	Public WithEvents ABUT As System.Windows.Forms.Button
#End Region
End Class
