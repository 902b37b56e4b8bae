Partial Class PLOTLINE
    Inherits System.Windows.Forms.Form

    Friend WithEvents _Image1_80 As System.Windows.Forms.PictureBox
    Friend WithEvents _Image1_79 As System.Windows.Forms.PictureBox
    Friend WithEvents _Image1_78 As System.Windows.Forms.PictureBox
    Friend WithEvents _Image1_77 As System.Windows.Forms.PictureBox
    Friend WithEvents _Image1_76 As System.Windows.Forms.PictureBox
    Friend WithEvents _Image1_75 As System.Windows.Forms.PictureBox
    Friend WithEvents _Image1_74 As System.Windows.Forms.PictureBox
    Friend WithEvents _Image1_73 As System.Windows.Forms.PictureBox
    Friend WithEvents _Image1_72 As System.Windows.Forms.PictureBox
    Friend WithEvents _Image1_71 As System.Windows.Forms.PictureBox
    Friend WithEvents _Image1_70 As System.Windows.Forms.PictureBox
    Friend WithEvents _Image1_69 As System.Windows.Forms.PictureBox
    Friend WithEvents _Image1_68 As System.Windows.Forms.PictureBox
    Friend WithEvents _Image1_67 As System.Windows.Forms.PictureBox
    Friend WithEvents _Image1_66 As System.Windows.Forms.PictureBox
    Friend WithEvents _Image1_65 As System.Windows.Forms.PictureBox
    Friend WithEvents _Image1_64 As System.Windows.Forms.PictureBox
    Friend WithEvents _Image1_63 As System.Windows.Forms.PictureBox
    Friend WithEvents _Image1_62 As System.Windows.Forms.PictureBox
    Friend WithEvents _Image1_61 As System.Windows.Forms.PictureBox
    Friend WithEvents _Image1_60 As System.Windows.Forms.PictureBox
    Friend WithEvents _Image1_59 As System.Windows.Forms.PictureBox
    Friend WithEvents _Image1_58 As System.Windows.Forms.PictureBox
    Friend WithEvents _Image1_57 As System.Windows.Forms.PictureBox
    Friend WithEvents _Image1_56 As System.Windows.Forms.PictureBox
End Class
