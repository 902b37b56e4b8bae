' Handles mouse, button and slider events for a form that edits one storm-sewer line or its inlet
' at a time, selected by SS. When ZoomOn is set, each image in the Image1 array forwards its mouse
' events to Pic. Pic then draws a moving red zoom box, narrows the view window SX1..SY2 on click,
' and ends zoom mode on mouse up. Redesign and spin-down buttons change the arrays for line SS,
' depending on which RadioButs option is checked and on ColIndex. They then run FlowCalc and CALC
' inside a Designing bracket and replot. The zoom buffers ImaBuf1, ImaBuf2 and oldImage must exist
' whenever ZoomOn is true, because the mouse-move handler draws into them and the mouse-up handler
' disposes of them.
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid
Partial Friend Class INTERACT
	Inherits System.Windows.Forms.Form
	
    Private Sub Image1_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles _Image1_0.MouseMove, _Image1_1.MouseMove, _Image1_2.MouseMove, _Image1_3.MouseMove, _Image1_4.MouseMove, _Image1_5.MouseMove, _Image1_6.MouseMove, _Image1_7.MouseMove, _Image1_8.MouseMove, _Image1_9.MouseMove, _Image1_10.MouseMove, _Image1_11.MouseMove, _Image1_12.MouseMove, _Image1_13.MouseMove, _Image1_14.MouseMove, _Image1_15.MouseMove, _Image1_16.MouseMove, _Image1_17.MouseMove, _Image1_18.MouseMove, _Image1_19.MouseMove, _Image1_20.MouseMove, _Image1_21.MouseMove, _Image1_22.MouseMove, _Image1_23.MouseMove, _Image1_24.MouseMove, _Image1_25.MouseMove, _Image1_26.MouseMove, _Image1_27.MouseMove, _Image1_28.MouseMove, _Image1_29.MouseMove, _Image1_30.MouseMove, _Image1_31.MouseMove, _Image1_32.MouseMove, _Image1_33.MouseMove, _Image1_34.MouseMove, _Image1_35.MouseMove, _Image1_36.MouseMove, _Image1_37.MouseMove, _Image1_38.MouseMove, _Image1_39.MouseMove, _Image1_40.MouseMove, _Image1_41.MouseMove, _Image1_42.MouseMove, _Image1_43.MouseMove, _Image1_44.MouseMove, _Image1_45.MouseMove, _Image1_46.MouseMove, _Image1_47.MouseMove, _Image1_48.MouseMove, _Image1_49.MouseMove, _Image1_50.MouseMove, _Image1_51.MouseMove, _Image1_52.MouseMove, _Image1_53.MouseMove, _Image1_54.MouseMove, _Image1_55.MouseMove, _Image1_56.MouseMove, _Image1_57.MouseMove, _Image1_58.MouseMove, _Image1_59.MouseMove, _Image1_60.MouseMove, _Image1_61.MouseMove, _Image1_62.MouseMove, _Image1_63.MouseMove, _Image1_64.MouseMove, _Image1_65.MouseMove, _Image1_66.MouseMove, _Image1_67.MouseMove, _Image1_68.MouseMove, _Image1_69.MouseMove, _Image1_70.MouseMove, _Image1_71.MouseMove, _Image1_72.MouseMove, _Image1_73.MouseMove, _Image1_74.MouseMove, _Image1_75.MouseMove, _Image1_76.MouseMove, _Image1_77.MouseMove, _Image1_78.MouseMove, _Image1_79.MouseMove, _Image1_80.MouseMove, _Image1_81.MouseMove, _Image1_82.MouseMove, _Image1_83.MouseMove, _Image1_84.MouseMove, _Image1_85.MouseMove, _Image1_86.MouseMove, _Image1_87.MouseMove, _Image1_88.MouseMove, _Image1_89.MouseMove, _Image1_90.MouseMove, _Image1_91.MouseMove, _Image1_92.MouseMove, _Image1_93.MouseMove, _Image1_94.MouseMove, _Image1_95.MouseMove, _Image1_96.MouseMove, _Image1_97.MouseMove, _Image1_98.MouseMove, _Image1_99.MouseMove, _Image1_100.MouseMove
        ' Integer division by &H100000 turns the MouseButtons flag into a 1/2/4 button code (Left
        ' = &H100000 gives 1, Right gives 2, Middle gives 4); the forwarded event multiplies it
        ' back.
        Dim MouseBut As Short = eventArgs.Button \ &H100000
        Dim X As Short = Image1.IndexOf(eventSender)
        Dim TipInlet As String
        If ZoomOn Then
            ' In zoom mode the image acts as part of Pic: a new event is built from the image's
            ' Left/Top and half its size, converted between the two scale systems, so the zoom box
            ' follows the cursor across images.
            Pic_MouseMove(Pic, New System.Windows.Forms.MouseEventArgs(MouseBut * &H100000, 0, CInt(VB6Compatability.ToPixelsUserX(VB6Compatability.FromPixelsUserX(Image1(X).Left, 0, 11415, 765) + VB6Compatability.FromPixelsUserWidth(Image1(X).Width, 11415, 765) * 0.5, 0, 11880, 792)), CInt(VB6Compatability.ToPixelsUserHeight(VB6Compatability.FromPixelsUserY(Image1(X).Top, 0, 5055, 341) - VB6Compatability.FromPixelsUserHeight(Image1(X).Height, 5055, 341) * 0.5, 8490, 566)), 0))
        Else
            ' Outside zoom mode, the tooltip shows the inlet type for the array index of the image
            ' under the mouse.
            TipInlet = GetInletType(X)
            ToolTip1.SetToolTip(Image1(X), TipInlet)
            SetCursor(LoadCursor(0, 32649))
        End If
    End Sub
    Private Sub Image1_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles _Image1_0.MouseUp, _Image1_1.MouseUp, _Image1_2.MouseUp, _Image1_3.MouseUp, _Image1_4.MouseUp, _Image1_5.MouseUp, _Image1_6.MouseUp, _Image1_7.MouseUp, _Image1_8.MouseUp, _Image1_9.MouseUp, _Image1_10.MouseUp, _Image1_11.MouseUp, _Image1_12.MouseUp, _Image1_13.MouseUp, _Image1_14.MouseUp, _Image1_15.MouseUp, _Image1_16.MouseUp, _Image1_17.MouseUp, _Image1_18.MouseUp, _Image1_19.MouseUp, _Image1_20.MouseUp, _Image1_21.MouseUp, _Image1_22.MouseUp, _Image1_23.MouseUp, _Image1_24.MouseUp, _Image1_25.MouseUp, _Image1_26.MouseUp, _Image1_27.MouseUp, _Image1_28.MouseUp, _Image1_29.MouseUp, _Image1_30.MouseUp, _Image1_31.MouseUp, _Image1_32.MouseUp, _Image1_33.MouseUp, _Image1_34.MouseUp, _Image1_35.MouseUp, _Image1_36.MouseUp, _Image1_37.MouseUp, _Image1_38.MouseUp, _Image1_39.MouseUp, _Image1_40.MouseUp, _Image1_41.MouseUp, _Image1_42.MouseUp, _Image1_43.MouseUp, _Image1_44.MouseUp, _Image1_45.MouseUp, _Image1_46.MouseUp, _Image1_47.MouseUp, _Image1_48.MouseUp, _Image1_49.MouseUp, _Image1_50.MouseUp, _Image1_51.MouseUp, _Image1_52.MouseUp, _Image1_53.MouseUp, _Image1_54.MouseUp, _Image1_55.MouseUp, _Image1_56.MouseUp, _Image1_57.MouseUp, _Image1_58.MouseUp, _Image1_59.MouseUp, _Image1_60.MouseUp, _Image1_61.MouseUp, _Image1_62.MouseUp, _Image1_63.MouseUp, _Image1_64.MouseUp, _Image1_65.MouseUp, _Image1_66.MouseUp, _Image1_67.MouseUp, _Image1_68.MouseUp, _Image1_69.MouseUp, _Image1_70.MouseUp, _Image1_71.MouseUp, _Image1_72.MouseUp, _Image1_73.MouseUp, _Image1_74.MouseUp, _Image1_75.MouseUp, _Image1_76.MouseUp, _Image1_77.MouseUp, _Image1_78.MouseUp, _Image1_79.MouseUp, _Image1_80.MouseUp, _Image1_81.MouseUp, _Image1_82.MouseUp, _Image1_83.MouseUp, _Image1_84.MouseUp, _Image1_85.MouseUp, _Image1_86.MouseUp, _Image1_87.MouseUp, _Image1_88.MouseUp, _Image1_89.MouseUp, _Image1_90.MouseUp, _Image1_91.MouseUp, _Image1_92.MouseUp, _Image1_93.MouseUp, _Image1_94.MouseUp, _Image1_95.MouseUp, _Image1_96.MouseUp, _Image1_97.MouseUp, _Image1_98.MouseUp, _Image1_99.MouseUp, _Image1_100.MouseUp
        Dim MouseBut, Shift As Short
        Dim TX, TY As Single
        With eventArgs
            MouseBut = .Button \ &H100000
            Shift = System.Windows.Forms.Control.ModifierKeys \ &H10000
            TX = VB6Compatability.PixelsToTwipsX(.X) : TY = VB6Compatability.PixelsToTwipsY(.Y)
        End With
        ' The sender's position in the Image1 array picks which image's bounds are converted.
        Dim X As Short = Image1.IndexOf(eventSender)
        If ZoomOn Then
            ' Forwarding to Pic_MouseUp ends zoom mode and frees the zoom buffers, just as
            ' releasing the button over Pic itself would.
            Pic_MouseUp(Pic, New System.Windows.Forms.MouseEventArgs(MouseBut * &H100000, 0, CInt(VB6Compatability.ToPixelsUserX(VB6Compatability.FromPixelsUserX(Image1(X).Left, 0, 11415, 765) + VB6Compatability.FromPixelsUserWidth(Image1(X).Width, 11415, 765) * 0.5, 0, 11880, 792)), CInt(VB6Compatability.ToPixelsUserHeight(VB6Compatability.FromPixelsUserY(Image1(X).Top, 0, 5055, 341) - VB6Compatability.FromPixelsUserHeight(Image1(X).Height, 5055, 341) * 0.5, 8490, 566)), 0))
        End If
    End Sub
    Private Sub LockInvBut_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LockInvBut.Click
        ' The button image shows the lock state: index 4 when checked, 3 when not; while the form
        ' is loading, the replot is skipped.
        LockInvBut.ImageIndex = IIf(LockInvBut.Checked, 4, 3)
        If Not ImLoading Then Call Plot13D()
    End Sub
    Private Sub Pic_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Pic.MouseClick
        Dim VX1, VX2, VY1, VY2 As Single
        ' Converts the click pixel into view coordinates: X is measured right from SX1 and Y down
        ' from SY1, so SY1 is the top of the window and SY2 the bottom.
        VX1 = VB6Compatability.ToPixelsUserX(e.X, 0, 765, CInt(SX2 - SX1)) + SX1
        VY1 = SY1 - VB6Compatability.ToPixelsUserY(e.Y, 0, 341, CInt(SY1 - SY2))
        If ZoomOn = True Then
            ' The new window is centred on the click and covers half the current width and height,
            ' the same size as the red box drawn in Pic_MouseMove. Example: SX1=0, SX2=400, click
            ' at X=200 gives ZX1=100, ZX2=300.
            ZX1 = VX1 - 0.25 * (SX2 - SX1)
            ZY1 = VY1 + 0.25 * (SY1 - SY2)
            ZX2 = VX1 + 0.25 * (SX2 - SX1)
            ZY2 = VY1 - 0.25 * (SY1 - SY2)
            ' A window of 1 unit or less is refused with a beep and the view stays unchanged; for
            ' example, a current span of 2 would give a zoomed span of 1.
            If (System.Math.Abs(ZX2 - ZX1) <= 1) Or (System.Math.Abs(ZY1 - ZY2) <= 1) Then
                Beep()
                Me.Cursor = System.Windows.Forms.Cursors.Default : Exit Sub
            End If
            ' The zoom is committed only after the size check passes; SetScroll and PlotDirector
            ' then redraw with the narrowed window.
            SX1 = ZX1 : SY1 = ZY1 : SX2 = ZX2 : SY2 = ZY2
            Call SetScroll() : Call PlotDirector()
            Me.Cursor = System.Windows.Forms.Cursors.Default
        Else
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Draws a rubber-band box of half the picture's size centred on the cursor, over the saved
    ''' plot in oldImage.
    ''' </summary>
    Private Sub Pic_MouseMove(ByVal eventSender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Pic.MouseMove
        Static flop As Boolean
        Dim Ima As System.Drawing.Image
        Dim imageGraphics As Graphics
        ' The pen is Static, so one pen is created and reused on every move.
        Static Pn1 As New System.Drawing.Pen(System.Drawing.Color.Red, 2)
        If Not ZoomOn Then Exit Sub
        ' The static flop alternates between two buffers, so the frame being drawn is never the
        ' one Pic.Image currently shows.
        Ima = IIf(flop, ImaBuf2, ImaBuf1)
        flop = Not flop
        With Pic
            imageGraphics = Graphics.FromImage(Ima)
            imageGraphics.Clear(.BackColor)
            If oldImage IsNot Nothing And oldImage.PixelFormat <> 0 Then imageGraphics.DrawImage(oldImage, 0, 0)
            ' The box is Width/2 by Height/2, offset by a quarter of each size so the cursor sits
            ' at its centre; this matches the window Pic_MouseClick applies.
            imageGraphics.DrawRectangle(Pn1, CInt(e.X - .Width / 4), CInt(e.Y - .Height / 4), CInt(.Width / 2), CInt(.Height / 2))
            imageGraphics.Dispose()
            .Image = Ima
        End With
    End Sub
    ''' <summary>
    ''' In Windows Forms, MouseClick is raised before MouseUp, so the click handler applies the zoom
    ''' while ZoomOn is still true; this handler then leaves zoom mode.
    ''' </summary>
    Private Sub Pic_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Pic.MouseUp
        If Not ZoomOn Then Exit Sub
        ZoomOn = False : ImZoomed = True
        ' The buffers and snapshot are disposed of and set to Nothing here, so they must be
        ' created again before ZoomOn is next set.
        ImaBuf1.Dispose() : ImaBuf1 = Nothing
        ImaBuf2.Dispose() : ImaBuf2 = Nothing
        oldImage.Dispose() : oldImage = Nothing
        Call PlotDirector()
    End Sub
    Private Sub QPRINTBUT_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles QPRINTBUT.Click
        ' The third view option cannot be printed from here; the user is sent to Reports instead.
        If RadioButs(3).Checked = True Then
            MsgBox(My.Resources.StormApp_Plan_view_print_not_available__Please_use_Reports_from_the_Main_menu_, MsgBoxStyle.Critical, My.Resources.StormApp_Cannot_Print)
            Exit Sub
        End If
        On Error GoTo DefaultError
        ' Errors while choosing the printer jump to DefaultError and the method ends silently.
        PrinterSelect.SetDefaultPrinter(PrinterSelect.ShowPrinter(Me, 0))
        If PrinterSelect.PrintCancel Then
            ' The cancel flag is cleared so the next print request is not treated as cancelled.
            PrinterSelect.PrintCancel = False
            Exit Sub
        End If
        ' Resume Next lets the cursor be restored even if printing fails; the error is then read
        ' from Err.
        On Error Resume Next
        Me.Refresh()
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        System.Windows.Forms.Application.DoEvents()
        Call PrintPictureToFitPage()
        Me.Cursor = System.Windows.Forms.Cursors.Default
        ' Err.Number is captured before On Error GoTo 0, because an On Error statement resets the
        ' Err object.
        Dim PrintFailed As Boolean = (Err.Number <> 0)
        On Error GoTo 0
        ' No completion message is shown for a print preview or when printing raised an error.
        If Not PrintFailed AndAlso mainmenu.Printer.PrintAction <> Printing.PrintAction.PrintToPreview Then
            Msg = My.Resources.StormApp_Printing_complete_
            MsgBox(Msg, MsgBoxStyle.Information, My.Resources.StormApp_Talvavan_Storm_Sewers_Extension)
        End If
        Exit Sub
DefaultError:
        On Error GoTo 0
    End Sub
    Private Sub REDESIGN_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles REDESIGN.Click
        ' A line without flow cannot be designed, so nothing is changed.
        If QCH(SS) <= 0 Then
            Msg = String.Format(My.Resources.interact_Line_0__has_no_flow__Cannot_design_, Str(SS))
            MsgBox(Msg, MsgBoxStyle.Critical, My.Resources.StormApp_Data_Error) : Exit Sub
        End If
        If RadioButs(1).Checked = True Then
            ' In line mode, CAP picks the design path: 1 and 4 recalculate in place, and 3 is
            ' handed to DESIGN3.
            Select Case CAP
                Case 1, 4
                    ' For CAP 1 the pipe rise and span are cleared as well, so size is
                    ' recalculated along with inverts; CAP 4 keeps the size.
                    If CAP = 1 Then PRISE(SS) = 0 : PSPAN(SS) = 0
                    If LockInvBut.Checked = 0 Then INVU(SS) = 0
                    If LockInvBut.Checked = 0 Then
                        ' When DNSLN(SS) is 0, the downstream invert is kept for the critical,
                        ' normal and entered-elevation starting HG codes. Other codes clear it and
                        ' seed HGDN from the starting HG value.
                        If DNSLN(SS) = 0 Then
                            Select Case StartHG(SS).startHGCode
                                Case StartHGType.StormApp_Critical, StartHGType.StormApp_Normal, StartHGType.StormApp_Enter_elevEllipsis
                                    'INVD(SS) remains a constant
                                Case Else
                                    INVD(SS) = 0 : HGDN(SS) = StartHG(SS).startHGValue
                            End Select
                        Else
                            INVD(SS) = 0
                        End If
                    End If
                    ' The Designing bracket limits the calculation to lines from SS to the one
                    ' GetUp returns; Designing is reset afterwards so later calculations run
                    ' normally.
                    Designing = True : DesigningLine = SS : DesigningLine2 = GetUp()
                    Call FlowCalc() : If CAP = 4 Then Call CapacityCalc()
                    Call CALC() : Designing = False
                Case 3
                    Call DESIGN3(SS)
            End Select
        ElseIf RadioButs(2).Checked Then
            ' In inlet mode the dimension that governs each inlet type is cleared before FlowCalc:
            ' length for types 1 and 7; sag area or grate length for 2 and 8; length plus sag area
            ' for 3; capacity for 4.
            Select Case INLTYPE(SS)
                Case 1, 7 : INL(SS) = 0
                Case 2, 8 : If INLSAG(SS) = 1 Then GAREA(SS) = 0 Else GTL(SS) = 0
                Case 3 : INL(SS) = 0 : If INLSAG(SS) = 1 Then GAREA(SS) = 0
                Case 4 : INLCAP(SS) = 0
            End Select
            Call FlowCalc()
            ' Everything after Then on this line is conditional: when captured inlet flow is used,
            ' all lines from 1 to LOP are recalculated.
            If UseInletCaptured Then Designing = True : DesigningLine = 1 : DesigningLine2 = LOP : Call CALC() : Designing = False
        Else : Beep()
        End If
        ' ElevChange is reset because the redesign replaces any manual invert changes.
        ElevChange = 0
        PlotLineNo = SS
        Call PlotDirector() : UNDO.Enabled = True : INeedSaved = True
    End Sub

    Private Sub REDO_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles REDO.Click
        ' Scale factors and zoom are reset before the inlet plot is redrawn from scratch.
        YScaleFactor = 1 : XScaleFactor = 1 : ZoomOn = False : AlreadySet = False
        ' The plot proportion factors depend on the inlet type; type 8 differs between sag (INLSAG
        ' nonzero) and on-grade, and other types keep their current factors.
        Select Case INLTYPE(SS)
            Case 1, 2, 3, 4 : PFactorX = 0.55 : PFactorY = 0.65
            Case 7 : PFactorX = 0.7 : PFactorY = 0.85
            Case 8
                If INLSAG(SS) = 0 Then PFactorX = 0.5 : PFactorY = 0.5 Else PFactorX = 0.7 : PFactorY = 0.85
        End Select
        REDO.Enabled = False : Call INLPLOT()
    End Sub

    Private Sub REDRAW_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles REDRAW.Click
        ' In the third view, the saved zoom state is cleared too, so the redraw shows the full
        ' extent.
        If RadioButs(3).Checked = True Then ImZoomedBak = False
        AlreadySet = False : ImZoomed = False
        ZoomOn = False : Call SetScroll() : Call PlotDirector()
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub Slider_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Slider.Scroll
        ' Slider.Value is in hundredths. The ranges snap it to one of five step labels, and the
        ' first matching range wins at shared bounds: Value 5 gives 0.01, 15 gives 0.1, 40 gives
        ' 0.5 and 80 gives 1.0.
        Dim Sval As Double = Slider.Value * 0.01
        If Sval >= 0 AndAlso Sval <= 0.05 Then
            SliderLabel.Text = 0.01.ToString()
        ElseIf Sval >= 0.05 AndAlso Sval <= 0.15 Then
            SliderLabel.Text = 0.1.ToString()
        ElseIf Sval >= 0.15 AndAlso Sval <= 0.35 Then
            SliderLabel.Text = 0.25.ToString()
        ElseIf Sval >= 0.35 AndAlso Sval <= 0.75 Then
            SliderLabel.Text = 0.5.ToString("0.00")
        Else
            SliderLabel.Text = 1.0.ToString("0.0")
        End If
    End Sub

    Private Sub Slider_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles Slider.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        ' Snaps the slider to the label's step, for example "0.25" to 25, so the spin handlers
        ' step by exactly the displayed amount; the Cancel flag is passed back unchanged.
        Slider.Value = CInt(HHVal(SliderLabel.Text) / 0.01)
        eventArgs.Cancel = Cancel
    End Sub

    Private Sub SPINBUT_SpinDown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SPINBUTDOWN.Click
        Dim I As Short
        If RadioButs(1).Checked = True Then
            Select Case ColIndex
                Case 1
                    If Not GoMetric Then
                        ' Imperial sizes are worked in inches: sizes above 36 drop to the next
                        ' lower multiple of 6, and smaller ones to the next lower multiple of 3.
                        ' Example: 42 gives 36 and 36 gives 33, while a non-multiple such as 40
                        ' gives 30.
                        PIPESIZE = PRISE(SS) * InchPerFt
                        If PIPESIZE > 36 Then
                            PIPESIZE = Int(PIPESIZE / 6)
                            PIPESIZE = PIPESIZE * 6
                            PIPESIZE = PIPESIZE - 6
                        Else
                            PIPESIZE = Int(PIPESIZE / 3)
                            PIPESIZE = PIPESIZE * 3
                            PIPESIZE = PIPESIZE - 3
                        End If
                        ' Sizes flagged as omitted are skipped to the next smaller size; 24 with
                        ' OMIT21 set becomes 18.
                        If PIPESIZE = 21 And OMIT21 Then PIPESIZE = 18
                        If PIPESIZE = 27 And OMIT27 Then PIPESIZE = 24
                        If PIPESIZE = 33 And OMIT33 Then PIPESIZE = 30
                        If LockInvBut.Checked = 0 Then
                            ' Unless inverts are locked, both inverts rise by the old rise minus
                            ' the new rise, so the crown elevation (invert plus rise) stays where
                            ' it was.
                            INVD(SS) = INVD(SS) + PRISE(SS) - PIPESIZE / InchPerFt
                            INVU(SS) = INVU(SS) + PRISE(SS) - PIPESIZE / InchPerFt
                        End If
                        PRISE(SS) = PIPESIZE / InchPerFt
                        ' A circular pipe keeps its span equal to its rise.
                        If LTYPE(SS) = LineType.StormApp_Cir Then
                            PSPAN(SS) = PRISE(SS)
                        End If
                    Else
                        ' Metric sizes are looked up in millimetres and converted back to metres.
                        PIPESIZE = GetSmallerMetricPipeSize(PRISE(SS) * 1000) / 1000
                        If LockInvBut.Checked = 0 Then
                            INVD(SS) = INVD(SS) + PRISE(SS) - PIPESIZE
                            INVU(SS) = INVU(SS) + PRISE(SS) - PIPESIZE
                        End If
                        PRISE(SS) = PIPESIZE
                        If LTYPE(SS) = LineType.StormApp_Cir Then
                            PSPAN(SS) = PRISE(SS)
                        End If
                    End If
                Case 2
                    ' The barrel count never drops below 1; reaching the floor beeps.
                    Nb(SS) = Nb(SS) - 1 : If Nb(SS) < 1 Then Nb(SS) = 1 : Beep()
                Case 3
                    If LockInvBut.Checked = 0 Then
                        INVD(SS) = CType(INVD(SS) - Slider.Value * 0.01, Single)
                        ' ElevChange records the total shift from the backed-up invert, not just
                        ' this step.
                        ElevChange = INVD(SS) - INVDBAK(SS)
                    Else
                        Beep()
                    End If
                Case 4
                    If LockInvBut.Checked = 0 Then
                        INVD(SS) = CType(INVD(SS) - Slider.Value * 0.01, Single)
                        INVU(SS) = CType(INVU(SS) - Slider.Value * 0.01, Single)
                        ElevChange = INVD(SS) - INVDBAK(SS)
                    Else
                        Beep()
                    End If
                Case 5
                    If LockInvBut.Checked = 0 Then
                        INVU(SS) = CType(INVU(SS) - Slider.Value * 0.01, Single)
                        ElevChange = INVU(SS) - INVUBAK(SS)
                    Else
                        Beep()
                    End If
                Case 6
                    GED(SS) = CType(GED(SS) - Slider.Value * 0.01, Single)
                    ' The downstream-end ground elevation is copied onto the downstream line's own
                    ' ground elevation, so both ends of the shared junction agree.
                    GE(DNSLN(SS)) = GED(SS)
                Case 7
                    GE(SS) = CType(GE(SS) - Slider.Value * 0.01, Single)
                    ' Each line from SS to LOP that drains into SS gets its downstream ground
                    ' elevation set to the new value.
                    For I = SS To LOP
                        If DNSLN(I) = SS Then GED(I) = GE(SS)
                    Next I
                Case 8
                    ' Lowering the direct flow changes accumulated flows, so FlowCalc runs at
                    ' once.
                    DQ(SS) = CType(DQ(SS) - Slider.Value * 0.01, Single) : Call FlowCalc()
            End Select
            ' Only CAP 1 and 4 recalculate after a spin; with any other CAP value the change is
            ' just replotted.
            Select Case CAP
                Case 1
                    Designing = True : DesigningLine = SS : DesigningLine2 = GetUp() : Call CALC() : Designing = False
                Case 4
                    Designing = True : DesigningLine = SS : DesigningLine2 = GetUp()
                    Call CapacityCalc() : Call CALC() : Designing = False
            End Select
            Plot13D() : UNDO.Enabled = True : INeedSaved = True
        ElseIf RadioButs(2).Checked Then
            Select Case ColIndex
                Case 1
                    Select Case INLTYPE(SS)
                        Case 0, 2, 4, 5, 6, 8 : Beep()
                        Case 1, 7
                            ' Each inlet value is first passed through MultipleofSpin and then
                            ' reduced by one step.
                            INL(SS) = MultipleofSpin(INL(SS))
                            INL(SS) = CType(INL(SS) - Slider.Value * 0.01, Single)
                            If INL(SS) < 0 Then INL(SS) = 0
                        Case 3
                            INL(SS) = MultipleofSpin(INL(SS))
                            INL(SS) = CType(INL(SS) - Slider.Value * 0.01, Single)
                            If INL(SS) < 0 Then INL(SS) = 0
                            ' For type 3 the length may not fall below the grate length; it is
                            ' raised back to GTL with a beep.
                            If INL(SS) < GTL(SS) Then Beep() : INL(SS) = GTL(SS)
                    End Select
                Case 2
                    Select Case INLTYPE(SS)
                        Case 0, 2, 4, 5, 6, 8 : Beep()
                        Case 1, 3, 7
                            INTH(SS) = MultipleofSpin(INTH(SS))
                            INTH(SS) = CType(INTH(SS) - Slider.Value * 0.01, Single)
                            ' The value is held at a minimum of 1.
                            If INTH(SS) < 1 Then INTH(SS) = 1 : Beep()
                    End Select
                Case 3
                    Select Case INLTYPE(SS)
                        Case 0, 1, 4, 5, 6, 7 : Beep()
                        Case 2, 3, 8
                            GTL(SS) = MultipleofSpin(GTL(SS))
                            GTL(SS) = CType(GTL(SS) - Slider.Value * 0.01, Single)
                            If GTL(SS) < 0 Then GTL(SS) = 0
                    End Select
                Case 4
                    Select Case INLTYPE(SS)
                        Case 0, 1, 4, 5, 6, 7 : Beep()
                        Case 2, 3, 8
                            GTW(SS) = MultipleofSpin(GTW(SS))
                            GTW(SS) = CType(GTW(SS) - Slider.Value * 0.01, Single)
                            ' A step that would make the grate width negative is undone rather
                            ' than clamped to zero.
                            If GTW(SS) < 0 Then GTW(SS) = CType(GTW(SS) + Slider.Value * 0.01, Single) : Beep()
                    End Select
                    ' For on-grade types 2 and 3, the gutter width follows the grate width.
                    If (INLTYPE(SS) = 2 Or INLTYPE(SS) = 3) And INLSAG(SS) = 0 Then INGW(SS) = GTW(SS)
                Case 5
                    Select Case INLTYPE(SS)
                        Case 0, 1, 4, 5, 6, 7 : Beep()
                        Case 2, 3, 8
                            ' Grate area can only be edited in sag; on-grade inlets beep.
                            If INLSAG(SS) = 0 Then
                                Beep()
                            Else
                                GAREA(SS) = MultipleofSpin(GAREA(SS))
                                GAREA(SS) = CType(GAREA(SS) - Slider.Value * 0.01, Single)
                                If GAREA(SS) < 0 Then GAREA(SS) = 0
                            End If
                    End Select
                Case 6
                    Select Case INLTYPE(SS)
                        Case 4
                            INLCAP(SS) = MultipleofSpin(INLCAP(SS))
                            INLCAP(SS) = CType(INLCAP(SS) - Slider.Value * 0.01, Single)
                            If INLCAP(SS) < 0 Then INLCAP(SS) = 0
                        Case 7 : Beep()
                        Case Else
                            INGW(SS) = MultipleofSpin(INGW(SS))
                            INGW(SS) = CType(INGW(SS) - Slider.Value * 0.01, Single)
                            ' The width must stay above zero; a step that reaches zero or below is
                            ' reversed.
                            If INGW(SS) <= 0 Then
                                INGW(SS) = CType(INGW(SS) + Slider.Value * 0.01, Single)
                                Beep()
                            End If
                            If INLTYPE(SS) = 2 Or INLTYPE(SS) = 3 Then
                                If INLSAG(SS) = 0 Then
                                    GTW(SS) = INGW(SS)
                                Else
                                    ' In sag, types 2 and 3 keep this width at least the grate
                                    ' width; on grade they copy it into GTW instead.
                                    If INGW(SS) < GTW(SS) Then Beep() : INGW(SS) = GTW(SS)
                                End If
                            End If
                            If INLTYPE(SS) = 8 And INGW(SS) < GTW(SS) Then INGW(SS) = GTW(SS) : Beep()
                    End Select
                Case 7
                    Select Case INLTYPE(SS)
                        Case 0, 4, 5, 6, 7, 8 : Beep()
                        Case Else
                            DEPINL(SS) = MultipleofSpin(DEPINL(SS))
                            DEPINL(SS) = CType(DEPINL(SS) - Slider.Value * 0.01, Single)
                            ' Once the depth falls below one step, it is set to zero; for example,
                            ' 0.15 less a 0.1 step leaves 0.05, which becomes 0.
                            If DEPINL(SS) < Slider.Value * 0.01 Then DEPINL(SS) = 0 : Beep()
                    End Select
                Case 8
                    Select Case INLTYPE(SS)
                        Case 7 : Beep()
                        Case Else
                            ' Slopes step ten times finer than other values: a slider value of 25
                            ' changes the slope by 0.025.
                            INGS(SS) = CType(INGS(SS) - Slider.Value * 0.001, Single)
                            ' A slope below one step becomes zero and flags the inlet as in sag;
                            ' any other slope marks it on grade.
                            If INGS(SS) < Slider.Value * 0.001 Then INGS(SS) = 0 : INLSAG(SS) = 1 Else INLSAG(SS) = 0
                    End Select
                Case 9
                    INSW(SS) = CType(INSW(SS) - Slider.Value * 0.001, Single)
                    ' Cross slopes are floored at one step, never at zero.
                    If INSW(SS) < Slider.Value * 0.001 Then INSW(SS) = CType(Slider.Value * 0.001, Single) : Beep()
                    ' For inlet types 7 and 8 both cross slopes are kept equal.
                    If INLTYPE(SS) = 7 Or INLTYPE(SS) = 8 Then INSX(SS) = INSW(SS)
                Case 10
                    INSX(SS) = CType(INSX(SS) - Slider.Value * 0.001, Single)
                    If INSX(SS) < Slider.Value * 0.001 Then INSX(SS) = CType(Slider.Value * 0.001, Single) : Beep()
                    If INLTYPE(SS) = 7 Or INLTYPE(SS) = 8 Then INSW(SS) = INSX(SS)
            End Select
            Call FlowCalc()
            If UseInletCaptured Then Designing = True : DesigningLine = 1 : DesigningLine2 = LOP : Call CALC() : Designing = False
            Call INLPLOT() : Select Case INLTYPE(SS)
                ' Undo is not enabled for inlet types 0, 5 and 6, but the data is still marked as
                ' needing to be saved.
                Case 0, 5, 6 'NONE
                Case Else : UNDO.Enabled = True
            End Select : INeedSaved = True
        Else
            Beep()
        End If
    End Sub
End Class
