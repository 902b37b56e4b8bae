Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class PLOTLINE
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws the plan of the whole system: each line from its downstream to its upstream end with
    ''' its number beside it, the line shown (PlotLineNo) in red, and at each upstream end the icon
    ''' of the line's junction type, which shows that line when clicked (Image1_Click). The window
    ''' fits the system with a unit as long across as down, unless a zoom has set it; a zoomed window
    ''' is kept for the next return to the plan view (RadioButsCheckedChanged).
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
    ''' Fills Grid for inlet X: a row of group headings, a row of column headings, a row of units and
    ''' a row of values. The 17 columns are those PrintPictureToFitPage prints from row 3 under its
    ''' inlet table headings: Line; Q catch, carry, captured, bypass; inlet length, local depression
    ''' and throat, width, area or efficiency; gutter width, slope, Sw, Sx; gutter and inlet depth;
    ''' gutter and inlet spread; and the line the bypass goes to. Cells that do not apply to the inlet
    ''' type show an ellipsis or n/a, as on the interactive design screen.
    ''' </summary>
    Private Sub DISPLAYInl(ByRef X As Short)
        Dim K As Short
        Dim T As String

        Grid.Cols = 17
        Grid.Rows = 4
        ' With free merging, neighbouring heading cells with equal text join into one.
        Grid.MergeCells = MergeSettings.flexMergeFree
        Grid.MergeRow(0) = True
        For K = 0 To Grid.Cols - 1
            Grid.ColAlignment(K) = AlignmentSettings.flexAlignCenterCenter
            Grid.FixedAlignment(K) = AlignmentSettings.flexAlignCenterCenter
        Next K
        Grid.ColWidth(0) = 30
        For K = 1 To Grid.Cols - 1
            Grid.ColWidth(K) = CInt((Grid.Width - Grid.ColWidth(0)) / (Grid.Cols - 1) - 1)
        Next K

        Grid.Row = 0
        Grid.RowHeight(0) = 21
        Grid.Col = 0 : Grid.Text = My.Resources.StormApp_Line
        For K = 1 To 4
            Grid.Col = K : Grid.Text = My.Resources.StormApp_Q
        Next K
        For K = 5 To 7
            Grid.Col = K : Grid.Text = My.Resources.StormApp_Inlet
        Next K
        For K = 8 To 11
            Grid.Col = K : Grid.Text = My.Resources.StormApp_Gutter
        Next K
        Grid.Col = 12 : Grid.Text = My.Resources.StormApp_Depth
        Grid.Col = 13 : Grid.Text = My.Resources.StormApp_Depth
        Grid.Col = 14 : Grid.Text = My.Resources.StormApp_Spread
        Grid.Col = 15 : Grid.Text = My.Resources.StormApp_Spread
        Grid.Col = 16 : Grid.Text = My.Resources.StormApp_Byp

        Grid.Row = 1
        Grid.RowHeight(1) = 21
        ' Column 0 reads Line in rows 0 and 1, so the two cells merge into one tall heading.
        Grid.Col = 0 : Grid.MergeCol(0) = True : Grid.Text = My.Resources.StormApp_Line
        Grid.Col = 1 : Grid.Text = My.Resources.StormApp_Catch
        Grid.Col = 2 : Grid.Text = My.Resources.StormApp_Carry
        Grid.Col = 3 : Grid.Text = My.Resources.StormApp_Capt
        Grid.Col = 4 : Grid.Text = My.Resources.StormApp_Byp
        Grid.Col = 5 : Grid.Text = My.Resources.StormApp_Length
        Grid.Col = 6 : Grid.Text = My.Resources.StormApp_Depr
        ' Column 7's heading, unit and value follow the same INLTYPE and INLSAG groups.
        Grid.Col = 7
        Select Case INLTYPE(X)
            Case 1, 3, 7
                Grid.Text = My.Resources.StormApp_Throat
            Case 2, 8
                If INLSAG(X) = 0 Then Grid.Text = My.Resources.StormApp_Width Else Grid.Text = My.Resources.StormApp_Area
            Case Else
                Grid.Text = My.Resources.StormApp_Effic
        End Select
        Grid.Col = 8 : Grid.Text = My.Resources.StormApp_Width
        Grid.Col = 9 : Grid.Text = My.Resources.StormApp_Slope
        Grid.Col = 10 : Grid.Text = My.Resources.StormApp_Sw
        Grid.Col = 11 : Grid.Text = My.Resources.StormApp_Sx
        Grid.Col = 12 : Grid.Text = My.Resources.StormApp_Gutter
        Grid.Col = 13 : Grid.Text = My.Resources.StormApp_Inlet
        Grid.Col = 14 : Grid.Text = My.Resources.StormApp_Gutter
        Grid.Col = 15 : Grid.Text = My.Resources.StormApp_Inlet
        Grid.Col = 16 : Grid.Text = My.Resources.StormApp_Line

        Grid.Row = 2
        Grid.RowHeight(2) = 21
        Grid.Col = 0 : Grid.Text = String.Empty
        For K = 1 To 16
            Select Case K
                Case 1 To 4
                    T = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitQ)
                Case 5, 8, 12 To 15
                    T = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet)
                Case 9 To 11
                    T = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitSlope)
                Case 6
                    T = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitIn)
                Case 7
                    Select Case INLTYPE(X)
                        Case 1, 3, 7
                            T = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitIn)
                        Case 2, 8
                            If INLSAG(X) = 0 Then
                                T = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet)
                            Else
                                T = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitArea)
                            End If
                        Case Else
                            T = My.Resources.StormApp_PercentBracket
                    End Select
                Case Else
                    T = String.Empty
            End Select
            Grid.Col = K : Grid.Text = T
        Next K

        Grid.Row = 3
        Grid.RowHeight(3) = 28
        Grid.Col = 0 : Grid.Text = CStr(X)
        Grid.Col = 1 : Grid.Text = QIN(X).ToString(UnitFormat)
        ' Types 0 and 6 have no carryover, captured or bypass flow.
        Grid.Col = 2
        If INLTYPE(X) = 0 Or INLTYPE(X) = 6 Then Grid.Text = My.Resources.StormApp_Ellipsis4 Else Grid.Text = QCO(X).ToString(UnitFormat)
        Grid.Col = 3
        If INLTYPE(X) = 0 Or INLTYPE(X) = 6 Then Grid.Text = My.Resources.StormApp_Ellipsis4 Else Grid.Text = QC(X).ToString(UnitFormat)
        Grid.Col = 4
        If INLTYPE(X) = 0 Or INLTYPE(X) = 6 Then Grid.Text = My.Resources.StormApp_Ellipsis4 Else Grid.Text = QBY(X).ToString(UnitFormat)

        Grid.Col = 5
        Select Case INLTYPE(X)
            Case 1, 7
                Grid.Text = INL(X).ToString(UnitFormat)
            Case 2, 8
                Grid.Text = GTL(X).ToString(UnitFormat)
            Case 3
                ' A combination inlet shows its curb length only when the grate is at least as long.
                If GTL(X) >= INL(X) Then Grid.Text = INL(X).ToString(UnitFormat) Else Grid.Text = My.Resources.StormApp_Sweep
            Case Else
                Grid.Text = My.Resources.StormApp_Ellipsis4
        End Select

        ' Types 0 and 5 to 8 have no local depression.
        Grid.Col = 6
        If INLTYPE(X) = 0 Or (INLTYPE(X) >= 5 And INLTYPE(X) <= 8) Then
            Grid.Text = My.Resources.StormApp_Ellipsis4
        Else
            Grid.Text = DEPINL(X).ToString("0.0#")
        End If

        Grid.Col = 7
        Select Case INLTYPE(X)
            Case 1, 3, 7
                Grid.Text = INTH(X).ToString("0.0")
            Case 2, 8
                If INLSAG(X) = 0 Then Grid.Text = GTW(X).ToString(UnitFormat) Else Grid.Text = GAREA(X).ToString(UnitFormat)
            Case Else
                ' Efficiency is the captured flow over the flow reaching the inlet, in whole percent.
                If (QIN(X) + QCO(X)) <> 0 Then
                    Grid.Text = ((QC(X) / (QIN(X) + QCO(X))) * 100.0!).ToString("0")
                Else
                    Grid.Text = "0"
                End If
        End Select

        Grid.Col = 8
        If INLTYPE(X) = 7 Then Grid.Text = My.Resources.StormApp_Ellipsis4 Else Grid.Text = INGW(X).ToString(UnitFormat)

        ' Junctions without an inlet (types 0, 5 and 6) have no gutter.
        Grid.Col = 9
        If INLTYPE(X) = 0 Or INLTYPE(X) = 5 Or INLTYPE(X) = 6 Then
            Grid.Text = My.Resources.StormApp_Ellipsis4
        ElseIf INLSAG(X) = 1 Then
            Grid.Text = My.Resources.StormApp_Sag
        Else
            Grid.Text = INGS(X).ToString("0.000")
        End If
        Grid.Col = 10
        If INLTYPE(X) = 0 Or INLTYPE(X) = 5 Or INLTYPE(X) = 6 Then Grid.Text = My.Resources.StormApp_Ellipsis4 Else Grid.Text = INSW(X).ToString("0.000")
        Grid.Col = 11
        If INLTYPE(X) = 0 Or INLTYPE(X) = 5 Or INLTYPE(X) = 6 Then Grid.Text = My.Resources.StormApp_Ellipsis4 Else Grid.Text = INSX(X).ToString("0.000")

        ' A negative gutter depth or spread marks a value that does not apply. Bypass depth and
        ' spread at the inlet are not reported for sag inlets.
        Grid.Col = 12
        If INLTYPE(X) = 0 Or INLTYPE(X) = 5 Or INLTYPE(X) = 6 Then
            Grid.Text = My.Resources.StormApp_Ellipsis4
        ElseIf GutterDepth(X) < 0 Then
            Grid.Text = My.Resources.StormApp_n_a
        Else
            Grid.Text = GutterDepth(X).ToString(UnitFormat)
        End If
        Grid.Col = 13
        If INLTYPE(X) = 0 Or INLTYPE(X) = 5 Or INLTYPE(X) = 6 Then
            Grid.Text = My.Resources.StormApp_Ellipsis4
        ElseIf INLSAG(X) = 1 Then
            Grid.Text = My.Resources.StormApp_n_a
        Else
            ' DEPINL is in inches, so it is taken off in the depth unit.
            Grid.Text = (InletDepth(X) - (DEPINL(X) / InchPerFt)).ToString(UnitFormat)
        End If
        Grid.Col = 14
        If INLTYPE(X) = 0 Or INLTYPE(X) = 5 Or INLTYPE(X) = 6 Then
            Grid.Text = My.Resources.StormApp_Ellipsis4
        ElseIf GutterSpread(X) < 0 Then
            Grid.Text = My.Resources.StormApp_n_a
        Else
            Grid.Text = GutterSpread(X).ToString(UnitFormat)
        End If
        Grid.Col = 15
        If INLTYPE(X) = 0 Or INLTYPE(X) = 5 Or INLTYPE(X) = 6 Then
            Grid.Text = My.Resources.StormApp_Ellipsis4
        ElseIf INLSAG(X) = 1 Then
            Grid.Text = My.Resources.StormApp_n_a
        Else
            Grid.Text = InletSpread(X).ToString(UnitFormat)
        End If

        ' A DNINL of zero means the bypass goes to no downstream inlet; sag inlets always show Sag.
        Grid.Col = 16
        If DNINL(X) = 0 Then
            If INLTYPE(X) = 0 Or INLTYPE(X) = 5 Or INLTYPE(X) = 6 Then
                Grid.Text = My.Resources.StormApp_n_a
            ElseIf INLSAG(X) = 1 Then
                Grid.Text = My.Resources.StormApp_Sag
            Else
                Grid.Text = My.Resources.StormApp_Offsite
            End If
        ElseIf INLSAG(X) = 1 Then
            Grid.Text = My.Resources.StormApp_Sag
        Else
            Grid.Text = DNINL(X).ToString("0")
        End If

        ' Sized after all text is placed, so every column fits its final content.
        Grid.AutoSize(0, Grid.Cols - 1, False, 0)
    End Sub
End Class
