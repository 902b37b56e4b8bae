' Handles mouse-up gestures on the plan picture, along with the toolbar actions for redrawing,
' plotting, profiling, printing and starting a run, all working on shared mainmenu state. Mouse-up
' picks one action from mode flags that other handlers set: background scaling, annotating, label
' moving, panning, zoom, drawing or branch moving. Most paths end in DrawPlan, which repaints from
' the plan extents X1, Y1, X2 and Y2. The plot and print handlers turn the current grid selection
' into line numbers before opening modal dialogs. SetSystemDefaultPrinter switches the system
' default printer and returns the previous one, so QPRINTBUT can restore it afterwards.
Option Strict Off
Option Explicit On
Imports Storm.ComboBoxHelper
Imports Storm.TextBoxHelper
Imports System.Drawing.Printing
Imports System.Management
Imports Microsoft.VisualBasic.PowerPacks

Partial Public Class mainmenu
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' Acts only while ZoomOn is set; otherwise it does nothing, so callers can call it
    ''' unconditionally. It marks the view as zoomed, disposes the three cached images and sets them
    ''' to Nothing so no later drawing reuses a disposed bitmap, then repaints.
    ''' </summary>
    Private Sub ClearZoomInRectAndRedrawPlanPic()
        If ZoomOn = True Then
            ZoomOn = False
            ImZoomed = True
            If Not ImaBuf1 Is Nothing Then
                ImaBuf1.Dispose()
                ImaBuf1 = Nothing
            End If
            If Not ImaBuf2 Is Nothing Then
                ImaBuf2.Dispose()
                ImaBuf2 = Nothing
            End If
            If Not oldImage Is Nothing Then
                oldImage.Dispose()
                oldImage = Nothing
            End If
            Call DrawPlan()
        End If
    End Sub
    ''' <summary>
    ''' The ElseIf chain picks the first matching mode in a fixed order: scaling first corner,
    ''' scaling second corner, annotation, label drop, pan end, then the fallback for zoom, drawing,
    ''' branch move and context menus. When several flags are set at once, this order decides which
    ''' mode wins.
    ''' </summary>
    Private Sub PlanPic_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles PlanPic.MouseUp
        ' Integer-dividing the MouseButtons value by &H100000 turns Left into 1 and Right into 2;
        ' only the value 2 is tested below.
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        ' Pixel positions are converted into the picture's user scale and offset by its scale
        ' origin, so X and Y are in the same drawing units as the stored extents.
        Dim X As Single = PlanPic.ScaleX(eventArgs.X, VB6Constants.vbPixels, PlanPic.ScaleMode) + PlanPic.ScaleLeft
        Dim Y As Single = PlanPic.ScaleY(eventArgs.Y, VB6Constants.vbPixels, PlanPic.ScaleMode) + PlanPic.ScaleTop
        ' First click of background scaling records one corner and arms BackScaleMove. A right
        ' click instead leaves scaling mode and refits the view through the redraw-background
        ' handler.
        If (DXFBackOn Or XMLBackOn) And BackScale And Not BackScaleMove Then
            If Button = 2 Then
                BackScaleMove = False
                BackScale = False
                REDRAWDXF_ClickEvent(_REDRAWDXF_0, New System.EventArgs())
                Exit Sub
            End If
            BackScaleXMin = X
            BackScaleYMin = Y
            BackScaleMove = True
            PlanPic.Cursor = System.Windows.Forms.Cursors.Cross
            Exit Sub
        ElseIf (DXFBackOn Or XMLBackOn) And BackScale And BackScaleMove Then
            If Button = 2 Then
                BackScaleMove = False
                BackScale = False
                REDRAWDXF_ClickEvent(_REDRAWDXF_0, New System.EventArgs())
                Exit Sub
            End If
            BackScaleMove = False
            BackScale = False
            INeedSaved = True
            BackScaleXMax = X
            BackScaleYMax = Y
            If DXFBackOn Then
                DXFMinX = BackScaleXMin
                DXFMinY = BackScaleYMin
                DXFMaxX = BackScaleXMax
                DXFMaxY = BackScaleYMax
            Else
                XMLMinX = BackScaleXMin
                XMLMinY = BackScaleYMin
                XMLMaxX = BackScaleXMax
                XMLMaxY = BackScaleYMax
            End If
            REDRAWDXF_ClickEvent(_REDRAWDXF_0, New System.EventArgs())
        ElseIf Annotating Then
            ABox.Visible = False
            PlanPic.Cursor = System.Windows.Forms.Cursors.Default
            If Button <> 2 Then
                ZX1 = X
                ZY1 = Y
                CreateLabel()
            End If
            Annotating = False
        ElseIf LabelCrossHair And MoveLabel Then
            LabelCrossHair = False
            PlanPic.Cursor = System.Windows.Forms.Cursors.Default
            LabelIndex = 0
            DrawPlan()
        ElseIf Pan And PanMove And (Math.Abs(ZX2 - ZX1) > (5 * SIFeet) Or ((Math.Abs(ZY2 - ZY1)) > (5 * SIFeet))) Then
            X1 = PX1 + (ZX2 - ZX1)
            Y1 = PY1 + (ZY2 - ZY1)
            X2 = PX2 + (ZX2 - ZX1)
            Y2 = PY2 + (ZY2 - ZY1)
            DrawPlan()
            ' Change is held at 1 while the scrollbars are reset and set back to 0 afterwards. The
            ' new extents become the scroll baseline, and Maximum = 50 + LargeChange - 1 makes the
            ' reachable range -50 to 50, centred at 0.
            Change = 1
            InitialScrollX2 = X2
            InitialScrollY1 = Y1
            SCROLLX.Minimum = -50
            SCROLLX.Maximum = 50 + SCROLLX.LargeChange - 1
            SCROLLX.Value = 0
            SCROLLY.Minimum = -50
            SCROLLY.Maximum = 50 + SCROLLY.LargeChange - 1
            SCROLLY.Value = 0
            Change = 0
            PlanPic.Cursor = System.Windows.Forms.Cursors.Default
            Pan = False
            PanMove = False
        Else
            Pan = False
            PanMove = False
            If ZoomOn = True Then
                ClearZoomInRectAndRedrawPlanPic()
                Exit Sub
            ElseIf ImDrawing Or MoveZero Then
                Dim I As Short
                ' LineNo and ConnectLine get temporary marker IDs because setting the downstream
                ' link to the outfall and running GOKBUT can move lines in the list. The loop then
                ' finds the markers, restores the original IDs and updates both indexes to the
                ' lines' new positions.
                If BranchMove Then
                    ImDrawing = False
                    CrossHair = False
                    Dim LineUpstream As String = LID(LineNo)
                    Dim LineDownstream As String = LID(ConnectLine)
                    LID(LineNo) = My.Resources.mainmenu_LineNo
                    LID(ConnectLine) = My.Resources.mainmenu_ConnectLine
                    DNLNTXT.Text = My.Resources.StormApp_Outfall
                    DNLNApplyBut_ClickEvent(DNLNApplyBut, New System.EventArgs())
                    GOKBUT_ClickEvent(GOKBUT, New System.EventArgs())
                    For I = 1 To LOP
                        If LID(I) = My.Resources.mainmenu_LineNo Then
                            LineNo = I
                            LID(I) = LineUpstream
                        End If
                        If LID(I) = My.Resources.mainmenu_ConnectLine Then
                            ConnectLine = I
                            LID(I) = LineDownstream
                        End If
                    Next
                    ' With a connecting line, the moved line is attached to it with sound effects
                    ' switched off. It is then renumbered repeatedly until DNSLN(LineNo) is 0 or
                    ' lower than LineNo.
                    If ConnectLine > 0 Then
                        Dim SoundIsOn As String = SoundEffects
                        SoundEffects = False
                        Dim FullLineStore As Boolean
                        DNLNTXT.Text = ConnectLine.ToString("0")
                        DNLNApplyBut_ClickEvent(DNLNApplyBut, New System.EventArgs())
                        GOKBUT_ClickEvent(GOKBUT, New System.EventArgs())

                        If DNSLN(LineNo) > LineNo Then
                            FullLineStore = False
                            While FullLineStore = False
                                RenumberMe(DNSLN(LineNo), LineNo)
                                System.Windows.Forms.Application.DoEvents()
                                GOKBUT_ClickEvent(GOKBUT, New System.EventArgs())
                                ' And binds tighter than Or, so the test reads: positive and below
                                ' LineNo, or zero. For example, with LineNo 7, a DNSLN of 9 keeps
                                ' looping while a DNSLN of 3 stops it.
                                If DNSLN(LineNo) < LineNo And DNSLN(LineNo) > 0 Or DNSLN(LineNo) = 0 Then
                                    FullLineStore = True
                                End If
                            End While
                            FullLineStore = False
                        End If

                        SoundEffects = SoundIsOn
                    End If
                    ' A branch move resets the drawing state and coordinate box colours, then
                    ' exits here, skipping the label-position update below.
                    IveClicked = False
                    XCORD.BackColor = System.Drawing.SystemColors.Control
                    YCORD.BackColor = System.Drawing.SystemColors.Control
                    BranchMove = False
                    Exit Sub
                ElseIf MoveZero Then
                    ImDrawing = False
                    CrossHair = False
                Else
                    ' A normal drawing step stores the current angle ANGL for LineNo and shows a
                    ' hint next to the cursor.
                    ANG(LineNo) = ANGL
                    ImDrawing = False
                    Call ToolTip1.Show(My.Resources.mainmenu_Click_Ok_when_done, PlanPic, eventArgs.X + 5, eventArgs.Y + 15)
                End If
                PlanPic.Cursor = System.Windows.Forms.Cursors.WaitCursor
                ' LXC and LYC become the midpoints of XCRD/XCRDD and YCRD/YCRDD for every line
                ' from LineNo to LOP; e.g. XCRD 100 and XCRDD 60 give 100 - 40 * 0.5 = 80.
                For I = LineNo To LOP
                    LXC(I) = XCRD(I) - (XCRD(I) - XCRDD(I)) * 0.5
                    LYC(I) = YCRD(I) - (YCRD(I) - YCRDD(I)) * 0.5
                Next
                PlanPic.Cursor = System.Windows.Forms.Cursors.Default
                DrawPlan()
            End If

            ' With a selected line (EL > 0) outside EDIT mode, the line menu opens; otherwise, in
            ' EDIT or ADD mode, the adding menu opens. Zoom clearing and branch move exit before
            ' reaching this point.
            If Button = 2 And EL > 0 And (currentMenuMode <> MenuMode.EDIT) Then
                FillContextMenuLine()

                ContextMenuLine.Show(PlanPic, eventArgs.X, eventArgs.Y)
                Exit Sub
            ElseIf Button = 2 And (currentMenuMode = MenuMode.EDIT Or currentMenuMode = MenuMode.ADD) Then
                FillContextMenuAdding()

                ContextMenuAdding.Show(PlanPic, eventArgs.X, eventArgs.Y)
                Exit Sub
            End If
        End If
    End Sub
    'UPGRADE_NOTE: DoEvents was upgraded to System.Windows.Forms.Application.DoEvents. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="349C5851-65DF-11DA-9384-00065B846F21"'
    Public Sub PrintReports()
        ' Calculation-dependent report options are enabled only when CurrentCalc is true; the
        ' cover option and the option read through REPOPT.TcOpt are always enabled. RepOK is read
        ' after the modal options dialog closes.
        Dim dFrom As Single
        Dim dTo As Single
        Dim RepCopy As Short
        Dim RepYesNo, CalcExists As Boolean
        RepYesNo = True

        CalcExists = CurrentCalc
        Select Case CalcExists
            Case False
                REPOPT.SUMOPT.Enabled = False
                REPOPT.DOTOPT.Enabled = False
                REPOPT.INLETOPT.Enabled = False

                REPOPT.FLDOTOPT.Enabled = False
                REPOPT.CALCOPT.Enabled = False
                REPOPT.PROCOPT.Enabled = False

                REPOPT.COSTOPT1.Enabled = False
                REPOPT.COSTOPT2.Enabled = False
                REPOPT.COSTOPT3.Enabled = False
                REPOPT.CUSTOMOPT.Enabled = False
            Case True
                REPOPT.SUMOPT.Enabled = True
                REPOPT.DOTOPT.Enabled = True
                REPOPT.INLETOPT.Enabled = True

                REPOPT.FLDOTOPT.Enabled = True
                REPOPT.CALCOPT.Enabled = True
                REPOPT.PROCOPT.Enabled = True

                REPOPT.COSTOPT1.Enabled = True
                REPOPT.COSTOPT2.Enabled = True
                REPOPT.COSTOPT3.Enabled = True
                REPOPT.CUSTOMOPT.Enabled = True
        End Select
        REPOPT.TcOpt.Enabled = True
        REPOPT.COVEROPT.Enabled = True
        REPOPT.ShowDialog()
        System.Windows.Forms.Application.DoEvents()
        System.Windows.Forms.Application.DoEvents()
        If RepOK = True Then
            ' The range is clamped to 1..LOP: a From below 1 becomes 1, and a To above LOP or
            ' below From becomes LOP. For example, with LOP = 12, From 0 and To 20 become 1 and
            ' 12.
            If HHVal(REPOPT.FromLine.Text) < 1.0# Then
                REPOPT.FromLine.Text = CStr(1)
            End If
            If HHVal(REPOPT.ToLine.Text) > LOP Or HHVal(REPOPT.ToLine.Text) < HHVal(REPOPT.FromLine.Text) Then
                REPOPT.ToLine.Text = CStr(LOP)
            End If
            dFrom = HHVal(REPOPT.FromLine.Text)
            dTo = HHVal(REPOPT.ToLine.Text)
            SetSystemDefaultPrinter(PrtName)
            Call GetLineWidths()
            ' In preview mode, output goes to the preview picture, and the method returns after
            ' the dialog if Preview is still set. If the preview dialog cleared Preview, control
            ' falls through to real printing.
            If Preview = True Then
                OPr = PrintPreview._PreviewPic_0
                PvIndex = 0
                ItsBeenSet = False
                FontScale = 1.0#
                PrintPreview.ShowDialog()
                Me.Cursor = System.Windows.Forms.Cursors.Default
                ItsBeenSet = False
                If Preview = True Then
                    FontScale = 1.0#
                    Preview = False
                    Exit Sub
                End If
            End If
            If Preview = False Then
                FontScale = 1.0#
                ' From here on, errors jump to PrintError. That label is also reached on normal
                ' completion, so Err.Number <> 0 tells the two cases apart.
                On Error GoTo PrintError
                Dim ownerForm As System.Windows.Forms.Form = Me.ParentForm
                SetDefaultPrinter(ShowPrinter(ownerForm, 0))
                ' PrintCancel is checked after the printer dialog to abandon printing without
                ' output.
                If PrintCancel Then
                    PrintCancel = False
                    Exit Sub
                Else
                    Call GetLineWidths()
                    OPr = Printer
                    PlanPic.Refresh()
                    System.Windows.Forms.Application.DoEvents()
                    Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                    ' REPORTS runs once per requested copy; for example, Copies = 3 produces three
                    ' passes.
                    If OPr.Copies > 1 Then
                        RepCopy = 1
                        While RepCopy <= OPr.Copies
                            REPORTS()
                            RepCopy = RepCopy + 1
                        End While
                    Else
                        REPORTS()
                    End If
                    PrintInMonoColor = False
                    ' The completion message is skipped when the printer is routed to preview.
                    If Printer.PrintAction <> PrintAction.PrintToPreview Then
                        Msg = My.Resources.StormApp_Printing_complete_
                        MsgBox((Msg), MsgBoxStyle.Information, My.Resources.StormApp_Talvavan_Storm_Sewers_Extension)
                    End If
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                End If
            End If
PrintError:
            If Err.Number <> 0 Then
                Me.Cursor = System.Windows.Forms.Cursors.Default
                MsgBox(Err.Description, MsgBoxStyle.Exclamation, My.Resources.StormApp_Talvavan_Storm_Sewers_Extension)
            End If
            On Error GoTo 0
        End If
    End Sub
    Private Sub PLOTBUT_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PLOTBUT.Click

        If LOP = 0 Then
            Msg = My.Resources.mainmenu_No_lines_to_plot_
            MsgBox(Msg, MsgBoxStyle.Information, My.Resources.mainmenu_Can_t_Plot)
        Else
            If m_DataMode = EnumDataMode.Results Then
                Dim FCol, FRow, LCol, LRow As Integer
                Dim TY As Short

                TY = RepType

                Select Case TY
                    Case 0, 1, 2, 4, 6
                        Grid.GetSelection(FRow, FCol, LRow, LCol)
                        If RepFirst = LOP And LOP > 1 Then
                            PlotLineNo = LOP - (FRow - Grid.FixedRows + 1) + 1
                            If PlotLineNo > LOP Then PlotLineNo = LOP
                        Else
                            PlotLineNo = FRow - Grid.FixedRows + 1
                        End If
                        ' The result is clamped to 1..LOP.
                        If PlotLineNo < 1 Then PlotLineNo = 1
                        If PlotLineNo <= LOP Then
                        Else
                            PlotLineNo = LOP
                        End If
                    Case Else
                        PlotLineNo = 1
                End Select
            Else
                If EL > 0 And EL <= LOP Then
                    PlotLineNo = EL
                Else
                    PlotLineNo = 1
                End If
            End If
            PLOTLINE.ShowDialog()
        End If

    End Sub
    Private Sub PRINTBUT_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PRINTBUT.Click, MNUPRINT.Click
        Call PrintReports()
    End Sub
    ''' <summary>
    ''' Turns the selection into a profile range from PPDOWN to PPUP and opens PLANPROF. Both values
    ''' are reset to 0 after the dialog closes.
    ''' </summary>
    Private Sub PROFBUT_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PROFBUT.Click, MNUPROF.Click

        If LOP = 0 Then
            Msg = My.Resources.mainmenu_No_lines_to_plot_
            MsgBox((Msg), MsgBoxStyle.Information, My.Resources.mainmenu_Can_t_Plot)
            Exit Sub
        Else
            Dim FCol, FRow, LCol, LRow As Integer
            Dim TY As Short
            Select Case m_DataMode
                Case EnumDataMode.Results
                    TY = RepType

                    Select Case TY
                        Case 0, 1, 2, 4, 6
                            Grid.GetSelection(FRow, FCol, LRow, LCol)
                            ' With rows counting down, the first selected row gives the upper line
                            ' and the last row gives the lower one. For example, LOP = 10 with
                            ' rows r = 2 to 4 gives PPUP = 9 and PPDOWN = 7; an out-of-range
                            ' PPDOWN becomes 1.
                            If RepFirst = LOP And LOP > 1 Then
                                PPUP = LOP - (FRow - Grid.FixedRows + 1) + 1
                                If PPUP > LOP Then PPUP = LOP
                                PPDOWN = LOP - (LRow - Grid.FixedRows + 1) + 1
                                If PPDOWN < 1 Or PPDOWN > PPUP Then PPDOWN = 1
                            Else
                                PPDOWN = FRow - Grid.FixedRows + 1
                                If PPDOWN < 1 Or PPDOWN > LRow - Grid.FixedRows + 1 Then PPDOWN = 1
                                PPUP = LRow - Grid.FixedRows + 1
                                If PPUP > LOP Then PPUP = LOP
                            End If
                    End Select
                ' In line or inlet mode, the profile covers just the selected line EL.
                Case EnumDataMode.Lines
                    PPDOWN = EL
                    PPUP = EL
                    If PPUP < EL Or PPUP > LOP Then PPUP = EL
                Case EnumDataMode.Inlets
                    PPDOWN = EL
                    PPUP = EL
                    If PPUP < EL Or PPUP > LOP Then PPUP = EL
            End Select
            If PPDOWN = 0 Then
                PPDOWN = 1
            End If
            If PPUP = 0 Then
                PPUP = 1
            End If
            PLANPROF.ShowDialog()
            PPDOWN = 0
            PPUP = 0
        End If

    End Sub
    ''' <summary>
    ''' Prints the grid directly, with a title and layout number chosen by RepType; types outside 0
    ''' to 5 keep an empty title and layout 0. The system default printer is switched to the chosen
    ''' one and restored afterwards. The results view is refreshed whether or not printing was
    ''' cancelled.
    ''' </summary>
    Private Sub QPRINTBUT_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles QPRINTBUT.Click

        Dim GridFormType As String
        Dim GridFormNum As Short
        Dim TY As Short
        GridFormType = String.Empty
        TY = RepType
        Select Case TY
            Case 0
                GridFormType = My.Resources.mainmenu_Talvavan_Summary_Report
                GridFormNum = 1
            Case 1
                GridFormType = My.Resources.mainmenu_Talvavan_DOT_Report
                GridFormNum = 2
            Case 2
                GridFormType = My.Resources.mainmenu_Talvavan_Inlet_Report
                GridFormNum = 2
            Case 3
                GridFormNum = 2
                GridFormType = My.Resources.mainmenu_Talvavan_FL_DOT_Report
            Case 4
                GridFormType = My.Resources.mainmenu_Talvavan_Calculation_Report
                GridFormNum = 2
            Case 5
                GridFormType = My.Resources.mainmenu_Talvavan_Cost_Report
                GridFormNum = 1
        End Select

        Dim PrtName As String = String.Empty

        PrtName = SetSystemDefaultPrinter(ShowPrinter(Me.ParentForm, 0))
        If PrintCancel = False Then
            Grid.PrintGrid(GridFormType, False, GridFormNum, 110, 200)
            SetSystemDefaultPrinter(PrtName)
        End If
        PrintCancel = False
        ResultsSet()
    End Sub


    ''' <summary>
    ''' An empty DeviceName sets PrintCancel and returns an empty string without touching the
    ''' default. Otherwise it queries WMI Win32_Printer and returns the previous default name, or an
    ''' empty string if none was found.
    ''' </summary>
    Public Function SetSystemDefaultPrinter(ByVal DeviceName As String) As String
        Dim objPrinter As ManagementObject
        Dim objGetDefault As ManagementObject
        Dim strTxtDefault As String = String.Empty

        PrintCancel = False

        If DeviceName = String.Empty Then
            'Printer Dialog Cancel
            PrintCancel = True

            SetSystemDefaultPrinter = String.Empty
            Exit Function
        End If

        ' Mono has no WMI (Get throws NotImplementedException): there the default printer stays as it is.
        Try
            Dim searcher As New ManagementObjectSearcher("SELECT * FROM Win32_Printer")
            Dim objPrinters As ManagementObjectCollection = searcher.Get()

            ' The current default is read in a first pass before any change, so the returned name
            ' is the one to restore later.
            For Each objGetDefault In objPrinters
                If CBool(objGetDefault("Default")) Then
                    strTxtDefault = objGetDefault("Name").ToString
                End If
            Next

            For Each objPrinter In objPrinters
                ' Names are compared case-insensitively, and only the first match is made default.
                ' A name with no match leaves the default as it was.
                If String.Compare(objPrinter("Name").ToString, DeviceName, True) = 0 Then
                    objPrinter.InvokeMethod("SetDefaultPrinter", Nothing)
                    Exit For
                End If
            Next
        Catch ex As NotImplementedException
        End Try

        'Return Default Printer
        SetSystemDefaultPrinter = strTxtDefault
    End Function

    ''' <summary>
    ''' Refused with a beep while a text edit is in progress. Otherwise it resets label selection,
    ''' the zoom button and the screen setup; the helper then repaints only if a zoom rectangle is
    ''' active.
    ''' </summary>
    Private Sub REDRAW_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles REDRAW.Click

        If TextEdit = True Then
            Beep()
            Exit Sub
        End If
        LabelIndex = 0
        ZOOMBUT.Enabled = True
        Me.Cursor = System.Windows.Forms.Cursors.Default
        AlreadySet = False
        SentToObj = False
        SETSCREEN()
        Call ClearZoomInRectAndRedrawPlanPic()

    End Sub
    ''' <summary>
    ''' Index 0 fits the view to the loaded background's extents. Index 1 toggles background scaling
    ''' mode, whose two clicks are handled in PlanPic_MouseUp.
    ''' </summary>
    Private Sub REDRAWDXF_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _REDRAWDXF_0.Click, _REDRAWDXF_1.Click
        Dim Index As Short
        If eventSender.Equals(_REDRAWDXF_0) Then
            Index = 0
        Else
            Index = 1
        End If

        Select Case Index
            Case 0
                If TextEdit = True Then
                    Beep()
                    Exit Sub
                End If
                LabelIndex = 0
                If DXFBackOn = True Or XMLBackOn = True Then
                    Dim Xh As Single
                    If DXFBackOn = True Then
                        BackScale = False
                        BackScaleMove = False
                        X1 = DXFMinX
                        X2 = DXFMaxX
                        Y2 = DXFMinY

                        ' The height comes from the width and the picture's aspect ratio. If that
                        ' height falls short of the background, the full height is used instead
                        ' and the width widened and centred. For example, 0..100 square extents on
                        ' a picture twice as wide give Y1 = 50 < 100, so Y1 = 100, X2 = 200, Xh =
                        ' 100, X1 = -50, X2 = 150.
                        Y1 = Y2 + (X2 - X1) * Math.Abs(VB6Compatability.PixelsToTwipsY(PlanPic.Height) / VB6Compatability.PixelsToTwipsX(PlanPic.Width))

                        If Y1 < DXFMaxY Then
                            Y1 = DXFMaxY
                            X2 = X1 + (Y1 - Y2) * Math.Abs(VB6Compatability.PixelsToTwipsX(PlanPic.Width) / VB6Compatability.PixelsToTwipsY(PlanPic.Height))

                            Xh = X2 - DXFMaxX
                            X1 = X1 - Xh * 0.5
                            X2 = X2 - Xh * 0.5
                        End If
                    End If

                    ' When both backgrounds are on, this block runs after the DXF one, so its
                    ' extents are the ones kept.
                    If XMLBackOn = True Then
                        X1 = XMLMinX
                        X2 = XMLMaxX
                        Y2 = XMLMinY

                        Y1 = Y2 + (X2 - X1) * Math.Abs(VB6Compatability.PixelsToTwipsY(PlanPic.Height) / VB6Compatability.PixelsToTwipsX(PlanPic.Width))

                        If Y1 < XMLMaxY Then
                            Y1 = XMLMaxY
                            X2 = X1 + (Y1 - Y2) * Math.Abs(VB6Compatability.PixelsToTwipsX(PlanPic.Width) / VB6Compatability.PixelsToTwipsY(PlanPic.Height))

                            Xh = X2 - XMLMaxX
                            X1 = X1 - Xh * 0.5
                            X2 = X2 - Xh * 0.5
                        End If
                    End If

                    ' Both scrollbars are re-centred. Their reachable range is -50 to 50, so -50 +
                    ' 100 * 0.5 = 0 is the value set.
                    Change = 1
                    InitialScrollX2 = X2
                    InitialScrollY1 = Y1
                    SCROLLX.Minimum = -50
                    SCROLLX.Maximum = 50 + SCROLLX.LargeChange - 1
                    SCROLLX.Value = SCROLLX.Minimum + ((SCROLLX.Maximum - SCROLLX.LargeChange + 1) - SCROLLX.Minimum) * 0.5
                    SCROLLY.Minimum = -50
                    SCROLLY.Maximum = 50 + SCROLLY.LargeChange - 1
                    SCROLLY.Value = SCROLLY.Minimum + ((SCROLLY.Maximum - SCROLLY.LargeChange + 1) - SCROLLY.Minimum) * 0.5
                    Change = 0
                    DrawPlan()
                End If
            Case 1
                If BackScale = True Then

                    BackScale = False
                    BackScaleMove = False
                    PlanPic.Cursor = System.Windows.Forms.Cursors.Arrow
                    DrawPlan()
                Else
                    ' Entering scaling mode cancels any pan and resets the corner values before
                    ' the first click.
                    BackScale = True
                    BackScaleMove = False
                    Pan = False
                    PanMove = False
                    BackScaleXMin = 0.0#
                    BackScaleXMax = 1.0#
                    BackScaleYMin = 1.0#
                    BackScaleYMax = 0.0#
                    PlanPic.Cursor = System.Windows.Forms.Cursors.Cross

                End If
        End Select
        Exit Sub
    End Sub

    ''' <summary>
    ''' The clicked button's position in the REPBUT array becomes RepType. The results view is
    ''' rebuilt only when the type actually changes.
    ''' </summary>
    Private Sub REPBUT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _REPBUT_6.Click, _REPBUT_5.Click, _REPBUT_4.Click, _REPBUT_3.Click, _REPBUT_2.Click, _REPBUT_1.Click, _REPBUT_0.Click
        Dim Index As Short = REPBUT.IndexOf(eventSender)
        If RepType <> Index Then
            RepType = Index
            ResultsSet()
        End If

    End Sub
    ''' <summary>
    ''' CAP is saved before INITIAL opens and read after it closes. A value of 10 restores the saved
    ''' CAP and abandons the run; 0 or 1 (normalised to 1), 2, 3 and 4 each start a different menu
    ''' routine. The menu mode is RUN only while that routine executes.
    ''' </summary>
    Private Sub RUNBUT_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RUNBUT.Click

        PreCAP = CAP


        INITIAL.ShowDialog()
        currentMenuMode = MenuMode.RUN
        Select Case CAP
            Case 10
                CAP = PreCAP
                ProgressBar.Value = 0
                currentMenuMode = MenuMode.NONE
                Exit Sub
            Case 0, 1
                CAP = 1
                MNUANAL_Click(MNUANAL, New System.EventArgs())
            Case 2
                MNUEMS_Click(MNUEMS, New System.EventArgs())
            Case 3
                MNUDESIGN_Click(MNUDESIGN, New System.EventArgs())
            Case 4
                MNUCAP_Click(MNUCAP, New System.EventArgs())
        End Select
        currentMenuMode = MenuMode.NONE

        Exit Sub

    End Sub

    ''' <summary>
    ''' IllBeBack is set before any dialog opens. Columns 7 and 8 open COMPC. Columns 9 and 10 open
    ''' the FAA or TR55 dialog depending on column 9's text, then write INTM(EL) into column 10 with
    ''' two decimals; the FAA path also round-trips column 8's runoff value.
    ''' </summary>
    Private Sub RunoffGrid_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RunoffGrid.Click

        IllBeBack = True
        Select Case CIndex
            Case 7, 8
                COMPC.ShowDialog()
            Case 9, 10
                If TDBGrid1.Columns(9).Text = EnumToString(GetType(TcMethodType), TcMethodType.StormApp_FAA, False) Then
                    Dialog.C.Text = TDBGrid1.Columns(8).Text
                    FAA.ShowDialog()
                    TDBGrid1.Columns(8).Text = FAA.RUNOFFC.Text
                    TDBGrid1.Columns(10).Text = INTM(EL).ToString("0.00")
                ElseIf TDBGrid1.Columns(9).Text = EnumToString(GetType(TcMethodType), TcMethodType.StormApp_TR55, False) Then
                    TR55.ShowDialog()
                    TDBGrid1.Columns(10).Text = INTM(EL).ToString("0.00")
                End If
        End Select
        If Not currentMenuMode = MenuMode.ADD And Not currentMenuMode = MenuMode.ADDFIRST Then
            Dim e As Short = EL
        Else
            Dim e As Short = LOP
        End If

    End Sub
End Class
