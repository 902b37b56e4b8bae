' Converts stored drawing coordinates from the scale units of PlanPic or OPr into pixels, and
' recentres both scrollbars after saving SX2 and SY1.
Partial Class PLANPROF
    Inherits System.Windows.Forms.Form

    Private Sub ConvertToPixels()

        ' Subtracting ScaleLeft first measures from the control's origin, so XDN 30 with ScaleLeft
        ' 10 becomes 20 units before conversion.
        XDN = PlanPic.ScaleX((XDN - PlanPic.ScaleLeft), PlanPic.ScaleMode, vbPixels)
        YDN = PlanPic.ScaleY((YDN - PlanPic.ScaleTop), PlanPic.ScaleMode, vbPixels)

    End Sub

    Private Sub ConvertToPixelsPrint()

        XUP = OPr.ScaleX((XUP - OPr.ScaleLeft), OPr.ScaleMode, vbPixels)
        YUP = OPr.ScaleY((YUP - OPr.ScaleTop), OPr.ScaleMode, vbPixels)

    End Sub

    Private Sub SetScroll()

        Change = 1
        InitialScrollSX2 = SX2
        InitialScrollSY1 = SY1

        HScroll1.Minimum = -50
        ' Adding LargeChange - 1 makes 50 the highest value a user can scroll to.
        HScroll1.Maximum = 50 + HScroll1.LargeChange - 1
        ' (-50 + 100 * 0.5) puts the thumb at 0.
        HScroll1.Value = CInt(HScroll1.Minimum + (HScroll1.Maximum - HScroll1.LargeChange + 1 - HScroll1.Minimum) * 0.5)
        VScroll1.Minimum = -50
        VScroll1.Maximum = 50 + VScroll1.LargeChange - 1
        VScroll1.Value = CInt(VScroll1.Minimum + (VScroll1.Maximum - VScroll1.LargeChange + 1 - VScroll1.Minimum) * 0.5)
        Change = 0

    End Sub

End Class
