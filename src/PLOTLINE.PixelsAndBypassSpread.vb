' Converts a user-scale point H,K into pixel offsets from the picture's top-left, and finds the
' gutter depth carrying bypass flow QBY(SS) by raising a trial depth in DT steps until computed
' capacity reaches it, storing GSpread and GDepth.
Partial Friend Class PLOTLINE
    Inherits System.Windows.Forms.Form

    Private Sub ConvertToPixels()
        H = Pic.ScaleX(H, VB6Constants.vbUser, VB6Constants.vbPixels)
        H = H - Pic.ScaleX(SX1, VB6Constants.vbUser, VB6Constants.vbPixels)
        K = System.Math.Abs(Pic.ScaleY(K, VB6Constants.vbUser, VB6Constants.vbPixels))
        K = K + Pic.ScaleY(SY2, VB6Constants.vbUser, VB6Constants.vbPixels)
        Pic.ScaleMode = VB6Constants.vbPixels
        ' Pixel mode must be set first so ScaleHeight is read in pixels; subtracting flips K to
        ' count down from the top.
        K = System.Math.Abs(Pic.ScaleHeight) - K
        Pic.Scale(SX1, SY1, SX2, SY2)
    End Sub

    Private Sub BypSpreadDrop()
        Dim Area, P, T1, Q1, DT, DX As Single

        If GoMetric Then DT = 0.001 Else DT = 0.01
        DX = 10 * SIFeet
        For T1 = DT To DX Step DT
            'Assume an initial depth
            Area = (1 / INSW(SS))
            ' Gutter bottom plus two sloped sides gives the wetted perimeter; area divided by it
            ' is the hydraulic radius.
            P = (INGW(SS) + 2 * T1 * (1 + Area ^ 2) ^ 0.5)
            Q1 = (INGW(SS) * T1 + Area * T1 ^ 2)
            P = Q1 / P
            P = P ^ 0.67
            P = P * INGS(SS) ^ 0.5
            P = P * Q1
            P = P * ManEq / GUTTERNV(SS)
            If P >= QBY(SS) Then Exit For
        Next T1
        GSpread = 2 * T1 / INSX(SS) + INGW(SS)
        GDepth = T1
    End Sub

    Private Sub BypSpread()
        Dim d1, F, Q1, DT, BY As Single, d2, Q2 As Single

        If GoMetric Then DT = 0.001 Else DT = 0.01
        F = INSW(SS) * INGW(SS)
        For BY = DT To 5 Step DT
            d1 = BY
            ' F is the depth gained across the gutter width, e.g. INSW 0.08 and INGW 2 give F
            ' 0.16, so depth 0.2 leaves 0.04 beyond the gutter.
            d2 = BY - F
            If d2 < 0 Then
                d2 = 0
                Q2 = 0
                Q1 = GutterKc * d1 ^ 2.67 * INGS(SS) ^ 0.5
                Q1 = Q1 / (GUTTERNV(SS) * INSW(SS))
            Else
                Q2 = GutterKc * d2 ^ 2.67 * INGS(SS) ^ 0.5
                Q2 = Q2 / (GUTTERNV(SS) * INSX(SS))
                Q1 = GutterKc * (d1 ^ 2.67 - d2 ^ 2.67) * INGS(SS) ^ 0.5
                Q1 = Q1 / (GUTTERNV(SS) * INSW(SS))
            End If
            If Q1 + Q2 >= QBY(SS) Then Exit For
        Next BY
        If d2 > 0 Then
            GSpread = (d2 / INSX(SS)) + INGW(SS)
        Else
            GSpread = d1 / INSW(SS)
        End If
        GDepth = d1
    End Sub
End Class
