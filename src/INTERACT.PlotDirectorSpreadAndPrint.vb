' Sizes bypass flow in a gutter by raising depth until the computed capacity reaches the bypass
' flow. It also chooses which view to draw (3D profile, inlet or plan) and sets button and grid
' states to match. Further routines print the picture box scaled onto a landscape page, build the
' line order that GetUp steps through, and centre the pan scroll bars. The sizing routines share
' the selected index SS and leave their results in GSpread and GDepth. Profile fills LINUM and
' resets LineIndex, which GetUp then reads.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.PowerPacks
Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1FlexGrid

Partial Friend Class INTERACT
    Inherits System.Windows.Forms.Form

    Public WithEvents Grid As C1FlexGridClassic
    Public WithEvents Grid2 As C1FlexGridClassic

    ''' <summary>
    ''' Rounds only the fractional part to the nearest multiple of Slider.Value*0.01 and then adds
    ''' the integer part back. For example, 2.37 with Slider.Value 5 gives 0.37/0.05 = 7.4, which
    ''' CShort rounds to 7, so the result is 2.35.
    ''' </summary>
    Private Function MultipleofSpin(ByRef SpinVariable As Single) As Single
        MultipleofSpin = (CShort((SpinVariable - Fix(SpinVariable)) / (Slider.Value * 0.01)) * Slider.Value * 0.01)
        MultipleofSpin = MultipleofSpin + Fix(SpinVariable)
    End Function
    ''' <summary>
    ''' Steps trial depth X upward in 0.001 (metric) or 0.01 steps up to 5 and stops at the first
    ''' depth whose gutter capacity DD+T2 reaches QBY(SS). If no depth reaches it, Num1 and Num4
    ''' keep their values from the last pass.
    ''' </summary>
    Private Sub BypSpread()
        Dim Num1, X, Num3, Num4, T2, DD As Single
        Dim kd As Single
        If GoMetric = True Then kd = 0.001 Else kd = 0.01
        ' Num3 is the depth reached at the edge of the INGW-wide section on slope INSW. The depth
        ' above it (Num4) is carried on slope INSX.
        Num3 = INSW(SS) * INGW(SS)
        For X = kd To 5 Step kd
            Num1 = X
            Num4 = X - Num3
            ' While the depth is still within the first section, all flow is in one triangle on
            ' slope INSW.
            If Num4 < 0 Then
                Num4 = 0
                T2 = 0
                DD = GutterKc * (Num1 ^ 2.67) * INGS(SS) ^ 0.5
                DD = DD / (GUTTERNV(SS) * INSW(SS))
            Else
                T2 = GutterKc * (Num4 ^ 2.67) * INGS(SS) ^ 0.5
                T2 = T2 / (GUTTERNV(SS) * INSX(SS))
                ' Flow over the first section is the full triangle minus the part above Num3,
                ' which T2 already counts on slope INSX.
                DD = GutterKc * ((Num1 ^ 2.67) - (Num4 ^ 2.67)) * INGS(SS) ^ 0.5
                DD = DD / (GUTTERNV(SS) * INSW(SS))
            End If
            If DD + T2 >= QBY(SS) Then Exit For
        Next X
        ' If the water rose past the first section, the spread is that section's width plus the
        ' extra width on slope INSX. Otherwise the spread is depth over INSW.
        If Num4 > 0 Then
            GSpread = (Num4 / INSX(SS)) + INGW(SS)
        Else
            GSpread = Num1 / INSW(SS)
        End If
        GDepth = Num1
    End Sub
    ''' <summary>
    ''' Finds depth by stepping Num4 up to 10*SIFeet until Manning flow, A*R^0.67*S^0.5*ManEq/n, for
    ''' a section of bottom width INGW and side run X reaches QBY(SS).
    ''' </summary>
    Private Sub BypSpreadDrop()
        Dim X, Num3, Num4, ZED As Single
        Dim HT1 As Single
        If GoMetric = True Then HT1 = 0.001 Else HT1 = 0.01
        For Num4 = HT1 To 10 * SIFeet Step HT1
            X = 1 / INSW(SS)
            Dim BottomWidth As Single = INGW(SS)
            ' Num3 starts as the wetted perimeter, and ZED is the flow area. Their quotient is the
            ' hydraulic radius.
            Num3 = BottomWidth + 2 * Num4 * ((1 + X ^ 2) ^ 0.5)
            ZED = BottomWidth * Num4 + X * (Num4 ^ 2)
            Num3 = ZED / Num3
            Num3 = Num3 ^ 0.67
            Num3 = Num3 * INGS(SS) ^ 0.5
            Num3 = Num3 * ZED
            Num3 = Num3 * ManEq / GUTTERNV(SS)
            If Num3 >= QBY(SS) Then Exit For
        Next Num4
        ' The spread adds the run at slope INSX on both sides to the bottom width INGW.
        GSpread = (2 * Num4 / INSX(SS)) + INGW(SS)
        GDepth = Num4
    End Sub
    ''' <summary>
    ''' Returns the next line in LINUM order when that line drains into DesigningLine. Otherwise,
    ''' and always at the last index LOP, it returns the current line.
    ''' </summary>
    Private Function GetUp() As Short
        If LineIndex < LOP Then
            If DNSLN(LINUM(LineIndex + 1)) = DesigningLine Then
                GetUp = LINUM(LineIndex + 1)
            Else
                GetUp = LINUM(LineIndex)
            End If
        Else
            GetUp = LINUM(LineIndex)
        End If
    End Function
    ''' <summary>
    ''' Draws one view, chosen by radio button. Button 1 gives the 3D/profile plot with redesign
    ''' enabled. Button 2 gives the inlet plot. Any other choice falls through to the plan plot.
    ''' Each of the first two branches exits early, so the code after them runs only for plan view.
    ''' </summary>
    Private Sub PlotDirector()
        Dim Txt As String
        Dim X As Short
        ' Makes the LockInvBut font bold, and only when it is not bold already.
        If Not LockInvBut.Font.Bold Then
            Dim MyFontConstant2 As New System.Drawing.Font(LockInvBut.Font, FontStyle.Bold)
            LockInvBut.Font = MyFontConstant2
        End If
        Pic.ForeColor = vbBlack
        Pic.BackColor = Color.White
        If RadioButs(1).Checked = True Then
            Grid2.BackColorSel = System.Drawing.ColorTranslator.FromOle(&H80000018)
            For X = 0 To Image1.Count - 1
                Image1(X).Visible = False
            Next X
            AlreadySet = False
            Call Plot13D()
            Grid.Visible = True
            ZOOMBUT.Visible = True
            ZOOMOUTBUT.Visible = True
            REDRAW.Visible = True
            EGLBUT.Enabled = True
            EGLBUT.Visible = True
            Txt = String.Format(My.Resources.StormApp_Line__0_, (PlotLineNo.ToString("0")))
            If LID(PlotLineNo) <> vbNullString Then
                Txt = Txt + My.Resources.StormApp_BlankLinkBlank + LID(PlotLineNo)
            End If
            ThreeDBut.Visible = False
            SPINSCALEUP.Visible = False
            SPINSCALEDOWN.Visible = False
            SPINXLEFT.Visible = False
            SPINXRIGHT.Visible = False
            REDO.Visible = False
            REDESIGN.Enabled = True
            LockInvBut.Enabled = True
            Grid2.Enabled = True
            Cursor = Cursors.Default
            Exit Sub
        ElseIf RadioButs(2).Checked = True Then
            AlreadySet = False
            PFactorX = 0.0#
            PFactorY = 0.0#
            For X = 0 To Image1.Count - 1
                Image1(X).Visible = False
            Next X
            Call INLPLOT()
            EGLBUT.Enabled = False
            ' For inlet types 0, 5 and 6, redesign and the grid are disabled and the selection
            ' colour is set to QBColor(15). Every other type enables both.
            Select Case INLTYPE(SS)
                Case 0, 5, 6
                    REDESIGN.Enabled = False
                    Grid2.BackColorSel = System.Drawing.ColorTranslator.FromOle(QBColor(15))
                    Grid2.Enabled = False
                Case Else
                    REDESIGN.Enabled = True
                    Grid2.Enabled = True
                    Grid2.BackColorSel = System.Drawing.ColorTranslator.FromOle(&H80000018)
            End Select
            AlignMCVDnBut.Enabled = False
            ABUT.Enabled = False
            LockInvBut.Enabled = False
            CarryDnBut.Enabled = False
            CarryUpBut.Enabled = False
            Exit Sub
        End If
        Grid2.BackColorSel = System.Drawing.ColorTranslator.FromOle(QBColor(15))
        ZOOMBUT.Visible = True
        ZOOMOUTBUT.Visible = True
        REDRAW.Visible = True
        EGLBUT.Enabled = False
        EGLBUT.Visible = True
        Txt = String.Format(My.Resources.StormApp_Line__0_, (PlotLineNo.ToString("0")))
        If LID(PlotLineNo) <> vbNullString Then
            Txt = Txt + My.Resources.StormApp_BlankLinkBlank + LID(PlotLineNo)
        End If
        ThreeDBut.Visible = False
        SPINSCALEUP.Visible = False
        SPINSCALEDOWN.Visible = False
        SPINXLEFT.Visible = False
        SPINXRIGHT.Visible = False
        REDO.Visible = False
        Call PLANPLOT()
        REDESIGN.Enabled = False
        Grid2.Enabled = False
        AlignMCVDnBut.Enabled = False
        ABUT.Enabled = False
        LockInvBut.Enabled = False
        CarryDnBut.Enabled = False
        CarryUpBut.Enabled = False
    End Sub
    ''' <summary>
    ''' Fits the picture box image to a landscape page. If the picture is relatively wider than the
    ''' page, it uses the full page width. Otherwise it uses the page height divided by 1.3. For
    ''' example, a 10 by 7.5 page (ratio 1.33) with a picture of ratio 2 gives width 10 and height
    ''' 5.
    ''' </summary>
    Private Sub PrintPictureToFitPage()
        Dim Txt As String
        Dim PicRatio As Double
        Static PageWidth As Double
        Static PageHeight As Double
        Dim PageRatio As Double
        Static CalcHeight As Double
        Static CalcWidth As Double
        With mainmenu.Printer
            .Orientation = 2
            .FontName = "Arial"
            ' Page sizes are converted to ScaleMode 8 so they share units with the picture ratio.
            ' The results are then converted back to the printer's current ScaleMode for drawing.
            PicRatio = PixelsToTwipsX(Pic.Width) / PixelsToTwipsY(Pic.Height)
            PageWidth = .ScaleX(.ScaleWidth, .ScaleMode, 8)
            PageHeight = .ScaleY(.ScaleHeight, .ScaleMode, 8)
            PageRatio = PageWidth / PageHeight
            If PicRatio >= PageRatio Then
                CalcWidth = .ScaleX(PageWidth, 8, .ScaleMode)
                CalcHeight = .ScaleY(PageWidth / PicRatio, 8, .ScaleMode)
            Else
                CalcHeight = .ScaleY(PageHeight / 1.3, 8, .ScaleMode)
                CalcWidth = .ScaleX(PageHeight / 1.3 * PicRatio, 8, .ScaleMode)
            End If
            Dim OldPic As System.Drawing.Bitmap
            OldPic = New System.Drawing.Bitmap(Pic.Width, Pic.Height)
            ' The border is removed while capturing so it does not show in the printed bitmap,
            ' then restored.
            Dim OldBorderStyle = Pic.BorderStyle
            Pic.BorderStyle = System.Windows.Forms.BorderStyle.None
            Pic.DrawToBitmap(OldPic, New Rectangle(0, 0, OldPic.Width, OldPic.Height))
            Pic.BorderStyle = OldBorderStyle
            ' The image is offset 5% of its width from the left and 30% of its height from the
            ' top, and drawn at 90% of the fitted width.
            .PaintPicture(OldPic, 0 + 5 * CalcWidth / 100, 0 + 30 * CalcHeight / 100, CalcWidth * 90 / 100, CalcHeight, , , , )
            OldPic.Dispose()
            .DrawWidth = 4
            ' Switches to a 0–100 coordinate system after the picture is placed, so the border and
            ' text below are positioned as page percentages.
            .Scale(0, 0, 100, 100)
            .FillStyle = 1
            .Line(5, 5, 98, 96, -1, True, False)
            .FontSize = 10
            If ProjectName = vbNullString Then
                Txt = String.Format(My.Resources.StormApp_Proj__file___0_, Title)
            Else
                Txt = ProjectName
            End If
            .FontBold = False
            ' Right-aligns the header at x=98 by subtracting its width. The project name is used
            ' when set; otherwise the file title is used.
            .CurrentX = 98 - .TextWidth(Txt)
            .CurrentY = 2
            .FontSize = 10
            .Print(Txt)
            .FontSize = 8
            .CurrentX = 98 - .TextWidth(My.Application.Info.Title)
            .CurrentY = 97
            .Print(My.Application.Info.Title)
            .CurrentX = 5
            .CurrentY = 1
            .FontBold = True
            .FontSize = 18
            .Print(My.Resources.StormApp_Talvavan_Storm_Sewers_Extension_for_AutoCAD__Civil_3D__)
            .FontSize = 10
        End With
        ' An error from EndDoc is shown to the user and passed on to the caller.
        On Error GoTo L0
        mainmenu.Printer.EndDoc()
        On Error GoTo 0
        Exit Sub
L0:
        MsgBox(Err.Description, MsgBoxStyle.Exclamation)
        ' Passed on so QPRINTBUT_ClickEvent does not also report printing complete.
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Sub
    Private Sub Profile()
        Dim CU As Short
        Dim NumLen As Short
        Dim Xl As Short
        ReDim LEG(1)
        Dim PU(LOP) As Boolean
        LEG(1) = "1"
        PU(1) = True
        For X = 1 To LOP - 1
            For CU = X + 1 To LOP
                ' Setting X to CU-1 makes Next X resume the outer loop at CU, so the walk
                ' continues from the line just added.
                If DNSLN(CU) = X And PU(CU) = False Then LEG(1) = LEG(1) + My.Resources.StormApp_Plus + CU.ToString("0") : PU(CU) = True : X = CU - 1 : Exit For
            Next CU
            If CU >= LOP And X < LOP Then
                For CU = 1 To LOP
                    If PU(CU) = False Then LEG(1) = LEG(1) + My.Resources.StormApp_Plus + CU.ToString("0") : PU(CU) = True : X = CU - 1 : Exit For
                Next CU
            End If
        Next X
        ReDim LINUM(LOP)
        ' Reads the numbers back off the front of LEG(1) into LINUM. Str gives positive numbers a
        ' leading space, so each cut removes the digit count plus one character.
        For CU = 1 To LOP
            Xl = Len(LEG(1))
            LINUM(CU) = HHVal(LEG(1))
            If CU = LOP Then Exit For
            If Str(CU) <> LEG(1) Then
                NumLen = Len(Str(LINUM(CU)))
                LEG(1) = Microsoft.VisualBasic.Right(LEG(1), Xl - NumLen)
            End If
        Next CU
        ' Resets LineIndex so GetUp starts from the first line in the new order.
        LineIndex = 0
    End Sub
    ''' <summary>
    ''' Records SX2 and SY1 as the baseline for scrolling and centres both bars. Change is 1 while
    ''' the values are set and 0 afterwards.
    ''' </summary>
    Private Sub SetScroll()
        Change = 1
        InitialScrollSX2 = SX2
        InitialScrollSY1 = SY1
        HScroll1.Minimum = -50
        ' In WinForms the reachable maximum is Maximum-LargeChange+1, so this gives a usable range
        ' of -50 to 50. The centring formula then works out to -50 + 100/2 = 0.
        HScroll1.Maximum = 50 + HScroll1.LargeChange - 1
        HScroll1.Value = HScroll1.Minimum + (HScroll1.Maximum - HScroll1.LargeChange + 1 - HScroll1.Minimum) / 2
        VScroll1.Minimum = -50
        VScroll1.Maximum = 50 + VScroll1.LargeChange - 1
        VScroll1.Value = VScroll1.Minimum + (VScroll1.Maximum - VScroll1.LargeChange + 1 - VScroll1.Minimum) / 2
        Change = 0
    End Sub
End Class
