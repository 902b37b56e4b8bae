Partial Friend Class INTERACT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes the values a user can change here, for every line, as the snapshot UNDO_Click puts
    ''' back and the invert spins measure ElevChange from. It is taken on entering a line, so UNDO
    ''' undoes what was done on the line shown.
    ''' </summary>
    Private Sub UndoSave()
        Dim GN As Short
        ReDim INVUBAK(LOP)
        ReDim INVDBAK(LOP)
        ReDim DIABAK(LOP)
        ReDim GEDBAK(LOP)
        ReDim GEBAK(LOP)
        ReDim INLBAK(LOP)
        ReDim INTHBAK(LOP)
        ReDim GTLBAK(LOP)
        ReDim GTWBAK(LOP)
        ReDim GAREABAK(LOP)
        ReDim INLCAPBAK(LOP)
        ReDim INGWBAK(LOP)
        ReDim INGSBAK(LOP)
        ReDim INSWBAK(LOP)
        ReDim INSXBAK(LOP)
        ReDim DEPINLBAK(LOP)
        ReDim DQBAK(LOP)
        ReDim NbBAK(LOP)
        For GN = 1 To LOP
            INVUBAK(GN) = INVU(GN)
            INVDBAK(GN) = INVD(GN)
            DIABAK(GN) = PRISE(GN)
            GEDBAK(GN) = GED(GN)
            GEBAK(GN) = GE(GN)
            INLBAK(GN) = INL(GN)
            INTHBAK(GN) = INTH(GN)
            GTLBAK(GN) = GTL(GN)
            GTWBAK(GN) = GTW(GN)
            GAREABAK(GN) = GAREA(GN)
            INLCAPBAK(GN) = INLCAP(GN)
            DEPINLBAK(GN) = DEPINL(GN)
            INGWBAK(GN) = INGW(GN)
            INGSBAK(GN) = INGS(GN)
            INSWBAK(GN) = INSW(GN)
            INSXBAK(GN) = INSX(GN)
            DQBAK(GN) = DQ(GN)
            NbBAK(GN) = Nb(GN)
        Next GN
    End Sub

    ''' <summary>
    ''' Starts interactive design on the first line of the run order (Profile): the line is
    ''' computed (an analysis run has only its flows when it opens this form), drawn in the
    ''' profile view, and becomes the undo snapshot.
    ''' </summary>
    Private Sub INTERACT_Activated()
        Profile()
        LineIndex = 1
        If ProjectName <> String.Empty Then
            Text = String.Format(My.Resources.interact_Storm_Sewer_Design____0_, ProjectName)
        Else
            Text = My.Resources.interact_Storm_Sewer_Design
        End If
        ToolTip1.SetToolTip(BACKBUT, My.Resources.interact_Move_downstream)
        ToolTip1.SetToolTip(CONTINUEBUT, My.Resources.interact_Move_upstream)
        ' ALIGN 0 matches crowns and ALIGN 1 matches inverts, as the design does.
        If ALIGN = 1 Then
            ToolTip1.SetToolTip(ABUT, My.Resources.interact_Match_inverts)
        Else
            ToolTip1.SetToolTip(ABUT, My.Resources.interact_Match_crowns)
        End If
        ' Scale factors must stay positive; zero falls back to 1.
        If YScaleFactor <= 0 Then YScaleFactor = 1
        If XScaleFactor <= 0 Then XScaleFactor = 1
        PFactorX = 0
        PFactorY = 0
        ElevChange = 0
        REDO.Enabled = False

        Cursor = Cursors.WaitCursor
        Designing = True
        DesigningLine = LINUM(LineIndex)
        DesigningLine2 = LINUM(LineIndex)
        CALC()
        Designing = False
        Cursor = Cursors.Default

        mainmenu.GetCurrentInstance.ProgressBar.Value = (mainmenu.GetCurrentInstance.ProgressBar.Maximum - mainmenu.GetCurrentInstance.ProgressBar.Minimum) / LOP * LineIndex
        PlotLineNo = LINUM(LineIndex)
        PlotDirector()

        UndoSave()
        UNDO.Enabled = False
    End Sub

    ''' <summary>
    ''' Draws the plan of the whole system: each line from its downstream to its upstream end with
    ''' its number beside it, the line being designed (PlotLineNo) in red, and at each upstream end
    ''' the icon of the line's junction type, which moves the design to that line when clicked
    ''' (Image1_Click). The window fits the system with a unit as long across as down, unless a zoom
    ''' has set it; a zoomed window is kept for the next return to the plan view (RadioButs_Changed).
    ''' </summary>
    Private Sub PLANPLOT()
        Dim I As Short
        Dim XMN, XMX, YMN, YMX, WD, HG, PAD As Single
        Dim BCol As Integer
        Dim Num As String
        ' The main window's junction-type buttons carry the icons, indexed by INLTYPE (0 to 8).
        Dim M As mainmenu = mainmenu.GetCurrentInstance
        Dim Icons() As Button = {M._JTYPEBUT_0, M._JTYPEBUT_1, M._JTYPEBUT_2, M._JTYPEBUT_3, M._JTYPEBUT_4, M._JTYPEBUT_5, M._JTYPEBUT_6, M._JTYPEBUT_7, M._JTYPEBUT_8}

        Pic.CreateHydroGraphics()
        Pic.Cls()

        If ZoomOn = False And ImZoomed <> True Then
            XMN = XCRDD(1) : XMX = XMN : YMN = YCRDD(1) : YMX = YMN
            For I = 1 To LOP
                XMN = Math.Min(XMN, Math.Min(XCRDD(I), XCRD(I)))
                XMX = Math.Max(XMX, Math.Max(XCRDD(I), XCRD(I)))
                YMN = Math.Min(YMN, Math.Min(YCRDD(I), YCRD(I)))
                YMX = Math.Max(YMX, Math.Max(YCRDD(I), YCRD(I)))
            Next I
            ' A tenth of the longer side (at least 100 ft) is left round the system. The shorter
            ' side is then widened to the picture's proportions, so the plan is not distorted.
            PAD = 0.1 * Math.Max(Math.Max(XMX - XMN, YMX - YMN), 100 * SIFeet)
            WD = XMX - XMN + 2 * PAD
            HG = YMX - YMN + 2 * PAD
            If WD / HG < Pic.Width / Pic.Height Then
                WD = HG * Pic.Width / Pic.Height
            Else
                HG = WD * Pic.Height / Pic.Width
            End If
            ' Y grows upward, as on the main window's plan.
            SX1 = 0.5 * (XMN + XMX - WD)
            SX2 = SX1 + WD
            SY1 = 0.5 * (YMN + YMX + HG)
            SY2 = SY1 - HG
            SetScroll()
        ElseIf ImZoomed Then
            ZX1Bak = SX1 : ZY1Bak = SY1 : ZX2Bak = SX2 : ZY2Bak = SY2
            ImZoomedBak = True
        End If

        HScroll1.Visible = ImZoomed
        VScroll1.Visible = ImZoomed
        ScrollPanel.Visible = ImZoomed

        Pic.Scale(SX1, SY1, SX2, SY2)
        If LineColor = 0 Then BCol = RGB(49, 106, 197) Else BCol = LineColor
        Pic.FontSize = 8
        Pic.FontBold = False
        Pic.DrawStyle = 0
        Pic.FillStyle = 0
        For I = 1 To LOP
            If I = PlotLineNo Then
                Pic.DrawWidth = 3
                Pic.Line(XCRDD(I), YCRDD(I), XCRD(I), YCRD(I), RGB(255, 0, 0), False, False)
            Else
                Pic.DrawWidth = 2
                Pic.Line(XCRDD(I), YCRDD(I), XCRD(I), YCRD(I), BCol, False, False)
            End If
            ' A dot marks the junction under the icon.
            Pic.DrawWidth = 1
            Pic.FillColor = BCol
            Pic.Circle(XCRD(I), YCRD(I), Pic.ScaleX(3, VB6Constants.vbPixels, VB6Constants.vbUser), BCol)
            ' The number sits beside the middle of the line, half its width to the right and a line
            ' lower.
            Num = I.ToString("0")
            Pic.ForeColor = QBColor(0)
            Pic.CurrentX = 0.5 * (XCRDD(I) + XCRD(I)) + 0.5 * Pic.TextWidth(Num)
            Pic.CurrentY = 0.5 * (YCRDD(I) + YCRD(I)) + Pic.TextHeight(Num)
            Pic.Print(Num)
        Next I
        Pic.FillStyle = 1

        ' Image1(I) is line I's icon; index 0 and icons past LOP stay hidden.
        For I = 0 To Image1.Count - 1
            If I >= 1 And I <= LOP Then
                Image1(I).Image = Icons(INLTYPE(I)).Image
                Image1(I).Left = CInt(Pic.ScaleX(XCRD(I) - Pic.ScaleLeft, VB6Constants.vbUser, VB6Constants.vbPixels) - 0.5 * Image1(I).Width)
                Image1(I).Top = CInt(Pic.ScaleY(YCRD(I) - Pic.ScaleTop, VB6Constants.vbUser, VB6Constants.vbPixels) - 0.5 * Image1(I).Height)
                Image1(I).Visible = True
            Else
                Image1(I).Visible = False
            End If
        Next I
    End Sub

    ''' <summary>
    ''' Leaves interactive design with the network as the user left it. The run that opened the
    ''' form is told it did not finish (ErrorCalcStop), so it does not mark the results current;
    ''' ENDBUT is the way to finish the run. Closing the window comes here too (FormClosed).
    ''' </summary>
    Private Sub EXITBUT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles EXITBUT.Click
        ErrorCalcStop = True
        Designing = False
        PlotLineNo = 0
        ZoomOn = False
        ImZoomed = False
        ImZoomedBak = False
        Cursor = Cursors.Default
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Finishes the run: the whole network is computed again with the sizes and inverts as they
    ''' now stand (lines not yet reached are computed for the first time), the costs follow, and
    ''' the form closes with OK so the run marks the results current.
    ''' </summary>
    Private Sub ENDBUT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ENDBUT.Click
        Cursor = Cursors.WaitCursor
        FlowCalc()
        Designing = False
        CALC()
        ' A failed calculation leaves ErrorCalcStop set, and the run stops on it.
        If ErrorCalcStop = False Then CostCalc()
        Cursor = Cursors.Default
        PlotLineNo = 0
        ZoomOn = False
        ImZoomed = False
        ImZoomedBak = False
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub CONTINUEBUT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CONTINUEBUT.Click

        ' At the last line there is nothing further upstream, so it only beeps.
        If LineIndex = LOP Then
            Beep()
            Exit Sub
        End If
        ' The next line in the run order is computed from the grades below it as they now stand.
        Cursor = Cursors.WaitCursor
        FlowCalc()
        Designing = True
        DesigningLine = LINUM(LineIndex + 1)
        DesigningLine2 = LINUM(LineIndex + 1)
        CALC()
        Designing = False
        Cursor = Cursors.Default
        ' A failed calculation keeps the line shown; the flag is cleared so the next try runs.
        If ErrorCalcStop = True Then
            ErrorCalcStop = False
            Exit Sub
        End If
        LineIndex = LineIndex + 1
        mainmenu.GetCurrentInstance.ProgressBar.Value = (mainmenu.GetCurrentInstance.ProgressBar.Maximum - mainmenu.GetCurrentInstance.ProgressBar.Minimum) / LOP * LineIndex
        ElevChange = 0
        PlotLineNo = LINUM(LineIndex)
        PlotDirector()

        UndoSave()
        UNDO.Enabled = False
    End Sub

    Private Sub BACKBUT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BACKBUT.Click

        ' At the first line it only beeps.
        If LineIndex = 1 Then
            Beep()
            Exit Sub
        End If
        LineIndex = LineIndex - 1
        mainmenu.GetCurrentInstance.ProgressBar.Value = (mainmenu.GetCurrentInstance.ProgressBar.Maximum - mainmenu.GetCurrentInstance.ProgressBar.Minimum) / LOP * LineIndex
        ElevChange = 0
        PlotLineNo = LINUM(LineIndex)
        PlotDirector()

        UndoSave()
        UNDO.Enabled = False
    End Sub

    ''' <summary>
    ''' Aligns line SS with the line it meets, matching crowns (ALIGN 0) or inverts (ALIGN 1): at
    ''' the downstream end (columns 3 and 4) with the upper end of the line it drains into, at the
    ''' upstream end (columns 4 and 5) with the lower end of the next line, which drains into it.
    ''' Column 4 moves the whole line, keeping its slope.
    ''' </summary>
    Private Sub ABUT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ABUT.Click
        Dim DN, UP As Short
        Dim Target, Shift As Single
        ' Locked inverts are kept, as the invert spins keep them.
        If LockInvBut.Checked Then
            Beep()
            Exit Sub
        End If
        DN = DNSLN(SS)
        UP = 0
        If LineIndex < LOP Then
            If DNSLN(LINUM(LineIndex + 1)) = SS Then UP = LINUM(LineIndex + 1)
        End If
        Select Case ColIndex
            Case 3, 4
                If DN > 0 Then
                    If ALIGN = 1 Then Target = INVU(DN) Else Target = INVU(DN) + PRISE(DN) - PRISE(SS)
                    Shift = Target - INVD(SS)
                    INVD(SS) = Target
                    If ColIndex = 4 Then INVU(SS) = INVU(SS) + Shift
                    ElevChange = INVD(SS) - INVDBAK(SS)
                ElseIf ColIndex = 4 And UP > 0 Then
                    If ALIGN = 1 Then Target = INVD(UP) Else Target = INVD(UP) + PRISE(UP) - PRISE(SS)
                    Shift = Target - INVU(SS)
                    INVU(SS) = Target
                    INVD(SS) = INVD(SS) + Shift
                    ElevChange = INVD(SS) - INVDBAK(SS)
                Else
                    Beep()
                    Exit Sub
                End If
            Case 5
                If UP > 0 Then
                    If ALIGN = 1 Then Target = INVD(UP) Else Target = INVD(UP) + PRISE(UP) - PRISE(SS)
                    INVU(SS) = Target
                    ElevChange = INVU(SS) - INVUBAK(SS)
                Else
                    Beep()
                    Exit Sub
                End If
            Case Else
                Beep()
                Exit Sub
        End Select
        RedesignThisLine()
    End Sub

    ''' <summary>
    ''' Puts the minimum cover (MCV, over the crown) at the end the selected column names: the
    ''' downstream invert (3), the upstream invert (5), the whole line moved as one so that its end
    ''' with less cover has MCV (4), or the rim over the line's downstream (6) or upstream (7) end,
    ''' which the lines meeting there share.
    ''' </summary>
    Private Sub AlignMCVDnBut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AlignMCVDnBut.Click
        Dim GN As Short
        Dim Shift As Single
        Select Case ColIndex
            Case 3, 4, 5
                If LockInvBut.Checked Then
                    Beep()
                    Exit Sub
                End If
                Select Case ColIndex
                    Case 3
                        INVD(SS) = GED(SS) - MCV - PRISE(SS)
                        ElevChange = INVD(SS) - INVDBAK(SS)
                    Case 4
                        Shift = Math.Min(GED(SS) - MCV - PRISE(SS) - INVD(SS), GE(SS) - MCV - PRISE(SS) - INVU(SS))
                        INVD(SS) = INVD(SS) + Shift
                        INVU(SS) = INVU(SS) + Shift
                        ElevChange = INVD(SS) - INVDBAK(SS)
                    Case 5
                        INVU(SS) = GE(SS) - MCV - PRISE(SS)
                        ElevChange = INVU(SS) - INVUBAK(SS)
                End Select
            Case 6
                GED(SS) = INVD(SS) + PRISE(SS) + MCV
                GE(DNSLN(SS)) = GED(SS)
            Case 7
                GE(SS) = INVU(SS) + PRISE(SS) + MCV
                For GN = SS To LOP
                    If DNSLN(GN) = SS Then GED(GN) = GE(SS)
                Next GN
            Case Else
                Beep()
                Exit Sub
        End Select
        RedesignThisLine()
    End Sub

    ''' <summary>
    ''' Carries the elevation change of line SS (ElevChange, from the undo snapshot) down the lines
    ''' the water takes from SS to the outfall: each is put, as a whole, that much off its own
    ''' snapshot, so they meet line SS as before and a second carry changes nothing.
    ''' </summary>
    Private Sub CarryDnBut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CarryDnBut.Click
        Dim GN, Last As Short
        If ElevChange = 0 Or DNSLN(SS) = 0 Then
            Beep()
            Exit Sub
        End If
        Last = DNSLN(SS)
        Do While DNSLN(Last) > 0
            Last = DNSLN(Last)
        Loop
        Msg = String.Format(My.Resources.interact_Change_invert_elevations_for_Lines__0__through__1__by__2__, DNSLN(SS), Last, ElevChange.ToString(UnitFormat))
        If MsgBox(Msg, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.interact_Carry_Edit_Downstream) <> MsgBoxResult.Yes Then Exit Sub
        GN = DNSLN(SS)
        Do While GN > 0
            INVD(GN) = INVDBAK(GN) + ElevChange
            INVU(GN) = INVUBAK(GN) + ElevChange
            GN = DNSLN(GN)
        Loop
        ' The lines below changed, so the grades are computed from the outfall up.
        Cursor = Cursors.WaitCursor
        Designing = True
        DesigningLine = SS
        DesigningLine2 = GetUp()
        DesigningLine = 1
        CALC()
        Designing = False
        Cursor = Cursors.Default
        Plot13D()
        UNDO.Enabled = True
        INeedSaved = True
    End Sub

    ''' <summary>
    ''' Carries the elevation change of line SS (ElevChange) up every line that drains into SS,
    ''' directly or through others: each is put, as a whole, that much off its own snapshot.
    ''' </summary>
    Private Sub CarryUpBut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CarryUpBut.Click
        Dim GN, First, Last As Short
        Dim Up(LOP) As Boolean
        If ElevChange = 0 Then
            Beep()
            Exit Sub
        End If
        ' Every line drains into a lower-numbered one, so one pass upward finds them all.
        For GN = SS + 1 To LOP
            If DNSLN(GN) = SS Or Up(DNSLN(GN)) Then
                Up(GN) = True
                If First = 0 Then First = GN
                Last = GN
            End If
        Next GN
        If First = 0 Then
            Beep()
            Exit Sub
        End If
        Msg = String.Format(My.Resources.interact_Change_invert_elevations_for_Lines__0__through__1__by__2__, First, Last, ElevChange.ToString(UnitFormat))
        If MsgBox(Msg, MsgBoxStyle.Question + MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
        For GN = First To Last
            If Up(GN) Then
                INVD(GN) = INVDBAK(GN) + ElevChange
                INVU(GN) = INVUBAK(GN) + ElevChange
            End If
        Next GN
        RedesignThisLine()
    End Sub

    ''' <summary>
    ''' Shows or hides the energy grade line on the profile (Plot13D reads EGLBUT).
    ''' </summary>
    Private Sub EGLBUT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles EGLBUT.Click
        Plot13D()
    End Sub

    Private Sub CodeBut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CodeBut.Click
        codes.ShowDialog()
    End Sub

    ''' <summary>
    ''' After an edit of line SS in the profile: its grades are computed again (with the next line
    ''' when that drains into it), as the spin buttons do, and the profile redrawn.
    ''' </summary>
    Private Sub RedesignThisLine()
        Select Case CAP
            Case PrimaryCAPACITYCalcType.FlowCapacity
                Designing = True
                DesigningLine = SS
                DesigningLine2 = GetUp
                CALC()
                Designing = False
            Case PrimaryCAPACITYCalcType.InletCapture
                Designing = True
                DesigningLine = SS
                DesigningLine2 = GetUp
                CapacityCalc()
                CALC()
                Designing = False
        End Select
        Plot13D()
        UNDO.Enabled = True
        INeedSaved = True
    End Sub

    ''' <summary>
    ''' The point (H, K) in the user scale as pixels of Pic, for FloodFill.
    ''' </summary>
    Private Sub ConvertToPixels()
        H = Pic.ScaleX(H, VB6Constants.vbUser, VB6Constants.vbPixels)
        H = H - Pic.ScaleX(SX1, VB6Constants.vbUser, VB6Constants.vbPixels)
        K = System.Math.Abs(Pic.ScaleY(K, VB6Constants.vbUser, VB6Constants.vbPixels))
        K = K + Pic.ScaleY(SY2, VB6Constants.vbUser, VB6Constants.vbPixels)
        Pic.ScaleMode = VB6Constants.vbPixels
        K = System.Math.Abs(Pic.ScaleHeight) - K
        Pic.Scale(SX1, SY1, SX2, SY2)
    End Sub
End Class
