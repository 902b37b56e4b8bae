Partial Class PLOTLINE
    Inherits System.Windows.Forms.Form

    Public WithEvents _Image1_30 As System.Windows.Forms.PictureBox
    Public WithEvents _Image1_29 As System.Windows.Forms.PictureBox
    Public WithEvents _Image1_28 As System.Windows.Forms.PictureBox
    Public WithEvents _Image1_27 As System.Windows.Forms.PictureBox
    Public WithEvents _Image1_26 As System.Windows.Forms.PictureBox
    Public WithEvents _Image1_25 As System.Windows.Forms.PictureBox
    Public WithEvents _Image1_24 As System.Windows.Forms.PictureBox
    Public WithEvents _Image1_23 As System.Windows.Forms.PictureBox
    Public WithEvents _Image1_22 As System.Windows.Forms.PictureBox
    Public WithEvents _Image1_21 As System.Windows.Forms.PictureBox
    Public WithEvents _Image1_20 As System.Windows.Forms.PictureBox
    Public WithEvents _Image1_19 As System.Windows.Forms.PictureBox
    Public WithEvents _Image1_18 As System.Windows.Forms.PictureBox
    Public WithEvents _Image1_17 As System.Windows.Forms.PictureBox
    Public WithEvents _Image1_16 As System.Windows.Forms.PictureBox
    Public WithEvents _Image1_15 As System.Windows.Forms.PictureBox
    Public WithEvents _Image1_14 As System.Windows.Forms.PictureBox
    Public WithEvents _Image1_13 As System.Windows.Forms.PictureBox
    Public WithEvents _Image1_12 As System.Windows.Forms.PictureBox
    Public WithEvents _Image1_11 As System.Windows.Forms.PictureBox
    Public WithEvents _Image1_10 As System.Windows.Forms.PictureBox
    Public WithEvents _Image1_9 As System.Windows.Forms.PictureBox
    Public WithEvents _Image1_8 As System.Windows.Forms.PictureBox
    Public WithEvents _Image1_7 As System.Windows.Forms.PictureBox
    Public WithEvents _Image1_6 As System.Windows.Forms.PictureBox
End Class
