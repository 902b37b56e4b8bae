' Drives the profile, inlet and plan plot view from its picture box, buttons, spinners and scroll
' bars, and prints the plot. All handlers share one view window held in SX1, SY1, SX2 and SY2,
' with SY1 the top edge, so heights are SY1 - SY2. Zooming is a fixed sequence: ZOOMBUT snapshots
' the current image and allocates two buffers, mouse moves draw the zoom box on those buffers, and
' a click sets a window half the current span around the click. Mouse-up then frees the buffers.
' Every change to the window calls SetScroll before Plot, so the scroll bars take the new window
' as their centre.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Partial Friend Class PLOTLINE
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Change is held at 1 while the bars are reset, and VScroll1_Change ignores values while it is
    ''' 1. Each bar runs from -50 to 50, and the value formula centres it: -50 + (50 - -50) * 0.5 =
    ''' 0. The recorded SX2 and SY1 are the origin that later scroll offsets are measured from.
    ''' </summary>
    Private Sub SetScroll()
        Change = 1
        InitialScrollSX2 = SX2
        InitialScrollSY1 = SY1
        HScroll1.Minimum = -50
        HScroll1.Maximum = 50 + HScroll1.LargeChange - 1
        HScroll1.Value = HScroll1.Minimum + ((HScroll1.Maximum - HScroll1.LargeChange + 1) - HScroll1.Minimum) * 0.5
        VScroll1.Minimum = -50
        VScroll1.Maximum = 50 + VScroll1.LargeChange - 1
        VScroll1.Value = VScroll1.Minimum + ((VScroll1.Maximum - VScroll1.LargeChange + 1) - VScroll1.Minimum) * 0.5
        Change = 0
    End Sub

    ''' <summary>
    ''' Builds LEG(1) as a "+"-joined chain of line numbers starting at 1. It follows each unused
    ''' line J whose DNSLN(J) equals the current line. When none is found, it jumps to the first
    ''' unused line, so each line up to LOP is added at most once. The chain is then split back into
    ''' LINUM.
    ''' </summary>
    Private Sub Profile()
        ReDim LEG(1)
        Dim LegLen, J, K, N As Short
        Dim REL As Short
        Dim USED(LOP) As Boolean
        LEG(1) = "1"
        USED(1) = True
        For N = 1 To LOP - 1
            For J = N + 1 To LOP
                If DNSLN(J) = N And USED(J) = False Then
                    LEG(1) = LEG(1) & "+" & J.ToString("0")
                    USED(J) = True
                    ' Setting N to J - 1 makes the loop's own increment continue the search from
                    ' line J.
                    N = J - 1
                    Exit For
                End If
            Next J
            If J >= LOP And N < LOP Then
                For J = 1 To LOP
                    If USED(J) = False Then
                        LEG(1) = LEG(1) & "+" & J.ToString("0")
                        USED(J) = True
                        N = J - 1
                        Exit For
                    End If
                Next J
            End If

        Next N

        ' Reads the chain's leading number into each LINUM entry, then cuts it off. For "1+3+2",
        ' LINUM(1) = 1 and K = Len(" 1") = 2, because Str pads positive numbers with a space. That
        ' extra character also removes the "+", leaving Right("1+3+2", 3) = "3+2".
        ReDim LINUM(LOP)
        For REL = 1 To LOP
            LegLen = Len(LEG(1))
            LINUM(REL) = CSng(HHVal(LEG(1)))
            If REL = LOP Then Exit For
            If Str(REL) <> LEG(1) Then
                K = Len(Str(LINUM(REL)))
                LEG(1) = Microsoft.VisualBasic.Right(LEG(1), LegLen - K)
            End If
        Next REL
        LineIndex = 0
    End Sub

    ''' <summary>
    ''' Only acts in zoom mode; WinForms raises MouseClick before MouseUp, so ZoomOn is still set
    ''' here.
    ''' </summary>
    Private Sub Pic_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Pic.MouseClick

        ' Converts the click from pixels to user units; Y is measured down from the top edge SY1.
        Dim Xp As Single = ToPixelsUserX(e.X, 0, 765, SX2 - SX1) + SX1
        Dim Yp As Single = SY1 - ToPixelsUserY(e.Y, 0, 341, SY1 - SY2)

        If ZoomOn = True Then
            ' Each edge sits a quarter of the current span from the click, giving a window half as
            ' wide and high. With SX1 = 0, SX2 = 100 and a click at 40, the window becomes 15 to
            ' 65.
            ZX1 = Xp - 0.25 * (SX2 - SX1)
            ZY1 = Yp + 0.25 * (SY1 - SY2)
            ZX2 = Xp + 0.25 * (SX2 - SX1)
            ZY2 = Yp - 0.25 * (SY1 - SY2)
            ' Refuses to zoom below one user unit in either direction, leaving the window
            ' unchanged.
            If Math.Abs(ZX2 - ZX1) <= 1 Or Math.Abs(ZY1 - ZY2) <= 1 Then
                Beep() : Cursor = System.Windows.Forms.Cursors.Default : Exit Sub
            End If
            SX1 = ZX1
            SY1 = ZY1
            SX2 = ZX2
            SY2 = ZY2
            SetScroll()
            Plot()
            Cursor = System.Windows.Forms.Cursors.Default

        End If

    End Sub

    ''' <summary>
    ''' Draws the zoom box over the snapshot taken by ZOOMBUT. The two buffers alternate so
    ''' Pic.Image is never the bitmap being cleared and drawn.
    ''' </summary>
    Private Sub Pic_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Pic.MouseMove
        Static ZOOMRectangle As Pen = New Pen(Color.Red, 2)
        Static NewImageToggle As Boolean
        If ZoomOn Then
            Dim TmpImage As Image
            TmpImage = IIf(NewImageToggle, ImaBuf2, ImaBuf1)
            NewImageToggle = Not NewImageToggle
            Dim NewGraphics As Graphics = Graphics.FromImage(TmpImage)
            NewGraphics.Clear(Pic.BackColor)
            ' A zero PixelFormat converts to False, so the snapshot is drawn only when it is set
            ' and has a format.
            If oldImage IsNot Nothing AndAlso CBool(oldImage.PixelFormat) Then
                NewGraphics.DrawImage(oldImage, 0, 0)
            End If
            ' The box is half the picture's width and height, centred on the cursor, matching the
            ' window a click will select.
            NewGraphics.DrawRectangle(ZOOMRectangle, CInt(eventArgs.X - Pic.Width / 4), CInt(eventArgs.Y - Pic.Height / 4), CInt(Pic.Width / 2), CInt(Pic.Height / 2))
            NewGraphics.Dispose()
            Pic.Image = TmpImage
        End If
    End Sub
    ''' <summary>
    ''' Also called by ZOOMBUT with Nothing arguments, so the event arguments must stay unused. It
    ''' leaves zoom mode, frees both buffers and the snapshot, and replots.
    ''' </summary>
    Private Sub Pic_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Pic.MouseUp
        If (ZoomOn) Then
            ZoomOn = False
            ImZoomed = True
            ImaBuf1.Dispose()
            ImaBuf1 = Nothing
            ImaBuf2.Dispose()
            ImaBuf2 = Nothing
            oldImage.Dispose()
            oldImage = Nothing
            Plot()
        End If
    End Sub
    Private Sub PRINTBUT_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PRINTBUT.Click
        ' Plan view, and junction types 0, 5 and 6 in the inlet view, are refused before any
        ' dialog opens.
        If RadioButs(3).Checked Then
            MsgBox("Plan view print not available.  Please use Reports from the Main menu.", MsgBoxStyle.Critical, "Cannot Print")
        ElseIf RadioButs(2).Checked And (INLTYPE(PlotLineNo) = 0 Or INLTYPE(PlotLineNo) = 5 Or INLTYPE(PlotLineNo) = 6) Then
            MsgBox("Print not available for this junction type.  Please use Reports from the Main menu.", MsgBoxStyle.Critical, "Cannot Print")
        Else
            ' The handler covers only printer selection; a failure there jumps to ErrHandler and
            ' the handler ends without printing.
            On Error GoTo ErrHandler
            ' ShowPrinter returns an empty name when the dialog is cancelled, and
            ' SetDefaultPrinter turns that into PrintCancel.
            PrinterSelect.SetDefaultPrinter(CStr(PrinterSelect.ShowPrinter(Me)))
            If PrinterSelect.PrintCancel Then
                PrinterSelect.PrintCancel = False
                Exit Sub
            End If
            On Error GoTo 0

            Refresh()
            Cursor = System.Windows.Forms.Cursors.WaitCursor
            ' Lets the form repaint and show the wait cursor before the print runs.
            System.Windows.Forms.Application.DoEvents()
            PrintPictureToFitPage()
            Cursor = System.Windows.Forms.Cursors.Default
            ' A preview is not a finished print, so the completion message is skipped.
            If mainmenu.Printer.PrintAction = Drawing.Printing.PrintAction.PrintToPreview Then
                Exit Sub
            End If

            Msg = "Printing complete."
            MsgBox(Msg, MsgBoxStyle.Information, "Talvavan Storm Sewers Extension")
            Exit Sub
ErrHandler:
            On Error GoTo 0
        End If
    End Sub
    ''' <summary>
    ''' Restores unit 3D scales and the default 2D factors for the junction type. Types not listed
    ''' keep their current factors. REDO stays disabled until a spinner changes a scale again.
    ''' </summary>
    Private Sub REDO_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles REDO.Click
        YScaleFactor = 1
        XScaleFactor = 1
        ZoomOn = False
        Select Case INLTYPE(SS)
            Case 1, 2, 3, 4
                PFactorX = 0.55
                PFactorY = 0.65
            Case 7
                PFactorX = 0.7
                PFactorY = 0.85
            Case 8
                If INLSAG(SS) = 0 Then
                    PFactorX = 0.5
                    PFactorY = 0.5
                Else
                    PFactorX = 0.7
                    PFactorY = 0.85
                End If
        End Select
        REDO.Enabled = False
        INLPLOT()
    End Sub
    Private Sub REDRAW_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles REDRAW.Click

        ImZoomed = False
        ZoomOn = False

        ' In plan view the saved zoom is forgotten, so switching back to plan view will not
        ' restore it.
        If RadioButs(3).Checked = True Then
            ImZoomedBak = False
        End If

        SetScroll()

        Plot()

        Cursor = System.Windows.Forms.Cursors.Default

    End Sub
    ''' <summary>
    ''' In 3D mode this grows YScaleFactor by 10% per click (1, 1.1, 1.21 …) until it reaches 4, and
    ''' is refused while zoomed. In 2D mode it lowers PFactorY by 0.01, down to 0.25.
    ''' </summary>
    Private Sub SPINSCALE_SpinDown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SPINSCALEDOWN.Click

        If ThreeDBox.Checked Then

            If YScaleFactor >= 4 Or ImZoomed Then
                Beep()
            Else
                YScaleFactor *= 1.1
                INLPLOT()
            End If

        Else

            If PFactorY <= 0.25 Then
                Beep()
            Else
                PFactorY -= 0.01
                INLPLOT()
            End If

        End If

        REDO.Enabled = True

    End Sub

    ''' <summary>
    ''' The reverse of the down spinner: 3D mode shrinks YScaleFactor by 10% until it reaches 0.1,
    ''' and 2D mode raises PFactorY by 0.01 up to 1.
    ''' </summary>
    Private Sub SPINSCALE_SpinUp(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SPINSCALEUP.Click

        If ThreeDBox.Checked Then

            If YScaleFactor <= 0.1 Or ImZoomed Then
                Beep()
            Else
                YScaleFactor *= 0.9
                INLPLOT()
            End If

        Else

            If PFactorY >= 1 Then
                Beep()
            Else
                PFactorY += 0.01
                INLPLOT()
            End If

        End If

        REDO.Enabled = True

    End Sub

    ''' <summary>
    ''' Same scheme as the Y spinner, applied to XScaleFactor and PFactorX. It also clears
    ''' AlreadySet before each 3D replot.
    ''' </summary>
    Private Sub SPINX_SpinDown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SPINXLEFT.Click

        If ThreeDBox.Checked Then

            If XScaleFactor >= 4 Or ImZoomed Then
                Beep()
            Else
                XScaleFactor *= 1.1
                AlreadySet = 0
                INLPLOT()
            End If

        Else

            If PFactorX <= 0.25 Then
                Beep()
            Else
                PFactorX -= 0.01
                INLPLOT()
            End If

        End If

        REDO.Enabled = True

    End Sub

    ''' <summary>
    ''' 3D mode shrinks XScaleFactor by 10% down to 0.1. In 2D mode PFactorX stops at 0.95, a lower
    ''' cap than PFactorY's 1.
    ''' </summary>
    Private Sub SPINX_SpinUp(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SPINXRIGHT.Click

        If ThreeDBox.Checked Then

            If XScaleFactor <= 0.1 Or ImZoomed Then
                Beep()
            Else
                XScaleFactor *= 0.9
                AlreadySet = 0
                INLPLOT()
            End If

        Else

            If PFactorX >= 0.95 Then
                Beep()
            Else
                PFactorX += 0.01
                INLPLOT()
            End If

        End If

        REDO.Enabled = True

    End Sub

    Private Sub RadioButsCheckedChanged()
        ' Returns early while any of the three buttons is not yet created, since their check
        ' events can fire during form setup.
        If RadioButs(1) Is Nothing Or RadioButs(2) Is Nothing Or RadioButs(3) Is Nothing Then Exit Sub


        ' Returning to plan view with a saved zoom restores that window and copies it into the
        ' current zoom rectangle.
        If RadioButs(3).Checked = True And ImZoomedBak = True Then
            ImZoomed = True
            SX1 = ZX1Bak
            SY1 = ZY1Bak
            SX2 = ZX2Bak
            SY2 = ZY2Bak
            ZX1 = SX1 : ZY1 = SY1 : ZX2 = SX2 : ZY2 = SY2
            SetScroll()
        Else
            ImZoomed = False
            ZoomOn = False
        End If

        ' The scroll bars and their panel are shown only while the view is zoomed.
        HScroll1.Visible = ImZoomed
        VScroll1.Visible = ImZoomed
        ScrollPanel.Visible = ImZoomed
        Plot()
    End Sub
    ''' <summary>
    ''' Drops any zoom and recentres the scroll bars before replotting the full view.
    ''' </summary>
    Private Sub ThreeDBut_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ImZoomed = False
        ZoomOn = False
        SetScroll()
        Plot()
        Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub VScroll1_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles VScroll1.Scroll
        Dim eventType As System.Windows.Forms.ScrollEventType = eventArgs.Type
        ' Acts only when a scroll ends, so a drag replots once instead of on every step.
        If eventType = System.Windows.Forms.ScrollEventType.EndScroll Then
            VScroll1_Change(eventArgs.NewValue)
        End If
    End Sub
    ''' <summary>
    ''' Keeps the window height ZDY and moves the top edge by 1% of that height per scroll unit from
    ''' the origin SetScroll recorded. With an origin of 100, ZDY = 50 and a value of 10, SY1
    ''' becomes 95 and SY2 becomes 45.
    ''' </summary>
    Private Sub VScroll1_Change(ByVal newScrollValue As Integer)
        If Change <> 1 Then
            Dim ZDY As Single = SY1 - SY2
            SY1 = CSng(InitialScrollSY1 - (newScrollValue * 0.01 * ZDY))
            SY2 = SY1 - ZDY
            Plot()
        End If
    End Sub

    Private Sub ZOOMBUT_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ZOOMBUT.Click

        ' A second press leaves zoom mode through the same path as mouse-up.
        If ZoomOn Then
            Pic_MouseUp(eventSender, Nothing)
            Cursor = System.Windows.Forms.Cursors.Default
        Else
            ZoomOn = True
            Cursor = System.Windows.Forms.Cursors.SizeAll
            ' Keeps the current image as the backdrop for the zoom box, and sizes both buffers to
            ' the picture.
            oldImage = Pic.Image
            ImaBuf1 = New Bitmap(Pic.Width, Pic.Height)
            ImaBuf2 = New Bitmap(Pic.Width, Pic.Height)
        End If
        ImZoomed = ZoomOn

    End Sub

    Private Sub ZOOMOUTBUT_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ZOOMOUTBUT.Click

        ' Widens each edge by 10% of the span, so the span grows by a factor of 1.2; 0 to 100
        ' becomes -10 to 110.
        ZX1 = SX1 - 0.1 * (SX2 - SX1)
        ZY1 = SY1 + 0.1 * (SY1 - SY2)
        ZX2 = SX2 + 0.1 * (SX2 - SX1)
        ZY2 = SY2 - 0.1 * (SY1 - SY2)


        ' Plan view allows spans up to 10000 in both directions. The other views stop at 1000
        ' horizontally and 100 vertically.
        If RadioButs(3).Checked = True Then
            If Math.Abs(ZX2 - ZX1) > 10000 Or Math.Abs(ZY1 - ZY2) > 10000 Then
                Beep()
                Exit Sub
            End If
        Else
            If Math.Abs(ZX2 - ZX1) > 1000 Or Math.Abs(ZY1 - ZY2) > 100 Then
                Beep()
                Exit Sub
            End If
        End If

        ' Leaving an active zoom mode frees its buffers and snapshot, as mouse-up would.
        If ZoomOn Then
            ImaBuf1.Dispose()
            ImaBuf1 = Nothing
            ImaBuf2.Dispose()
            ImaBuf2 = Nothing
            oldImage.Dispose()
            oldImage = Nothing
        End If

        ' ZoomOn is True only for the length of this Plot call.
        ZoomOn = True
        SX1 = ZX1
        SY1 = ZY1
        SX2 = ZX2
        SY2 = ZY2
        SetScroll()
        Plot()
        ZoomOn = False

        Cursor = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub HScroll1_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles HScroll1.Scroll
        Dim eventType As System.Windows.Forms.ScrollEventType = eventArgs.Type
        If eventType = System.Windows.Forms.ScrollEventType.EndScroll Then
            HScroll1_Change(eventArgs.NewValue)
        End If
    End Sub
    ''' <summary>
    ''' Replots so the checkbox change shows at once.
    ''' </summary>
    Private Sub EGLBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EGLBox.CheckedChanged
        Plot()
    End Sub
    ''' <summary>
    ''' Switching between 2D and 3D discards any zoom and recentres the scroll bars.
    ''' </summary>
    Private Sub ThreeDBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ThreeDBox.CheckedChanged
        If ThreeDBox.Checked = True Then
            ThreeDBox.Text = My.Resources.plotline_3D
        Else
            ThreeDBox.Text = My.Resources.plotline_2D
        End If

        ImZoomed = False
        ZoomOn = False
        SetScroll()
        Plot()
        Cursor = System.Windows.Forms.Cursors.Default
    End Sub
    Private Sub RadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonProfile.CheckedChanged, RadioButtonInlet.CheckedChanged, RadioButtonPlan.CheckedChanged

        ' Unchecking a button also raises CheckedChanged, so only the newly checked one refreshes
        ' the view. Sender is late-bound here.
        If sender.Checked Then RadioButsCheckedChanged()

    End Sub

    ''' <summary>
    ''' Converts a width from the picture's current scale units to pixels through the VB6
    ''' compatibility ScaleX.
    ''' </summary>
    Private Function WidthFromUserModeToPixels(ByVal width As Single) As Single
        Return Pic.ScaleX(width, Pic.ScaleMode, VB6Constants.vbPixels)
    End Function


    Private Function XFromPixelsToUserMode(ByVal width As Single) As Single
        ' Adding ScaleLeft turns a converted pixel distance into an X coordinate in user units.
        Return Pic.ScaleX(width, VB6Constants.vbPixels, Pic.ScaleMode) + Pic.ScaleLeft
    End Function


    Private Function YFromPixelsToUserMode(ByVal height As Single) As Single
        ' Adding ScaleTop turns a converted pixel distance into a Y coordinate in user units.
        Return Pic.ScaleY(height, VB6Constants.vbPixels, Pic.ScaleMode) + Pic.ScaleTop
    End Function


    Private Function HeightFromUserModeToPixels(ByVal height As Single) As Single
        ' Abs keeps the pixel height non-negative, whatever sign the conversion returns.
        Return Math.Abs(Pic.ScaleY(height, Pic.ScaleMode, VB6Constants.vbPixels))
    End Function

End Class
