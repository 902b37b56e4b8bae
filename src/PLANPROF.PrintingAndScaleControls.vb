Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility
Imports C1.Win.C1FlexGrid

Partial Friend Class PLANPROF
    Inherits System.Windows.Forms.Form

    Private Sub PrintPictureToFitPage()

        Dim pageAspect As Double

        Dim bmWidth As Double, bmHeight As Double
        Dim bitmapAspect As Double
        Dim newWidth As Double, newHeight As Double

        Dim p As Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer = mainmenu.Printer

        'Clear the Clipboard.
        My.Computer.Clipboard.Clear()

        'Print the image in landscape orientation
        p.Orientation = 2

        p.FontName = "Arial"
        'Aspect ratio for the page in portrait orientation.


        pageAspect = VB6Compatability.PixelsToTwipsX(Me.Width) / VB6Compatability.PixelsToTwipsY(Me.Height)
        ' Unit 8 is used for both sides so the page aspect ratio compares like units with the form
        ' aspect ratio.
        bmWidth = p.ScaleX(p.ScaleWidth, p.ScaleMode, 8) 'width of printer device
        bmHeight = p.ScaleY(p.ScaleHeight, p.ScaleMode, 8) 'height of printer device
        bitmapAspect = bmWidth / bmHeight

        ' When the form is relatively wider than the page, the full page width is used and the
        ' height follows; otherwise the full height is used. For example, form 1.5 and page 1.3
        ' gives width = page width and height = width / 1.5. The height is kept to the page height
        ' less the tenth above the picture.
        If pageAspect >= bitmapAspect Then
            'Make the bitmap the correct aspect ratio for a portrait.
            newWidth = p.ScaleX(bmWidth, 8, p.ScaleMode)
            newHeight = p.ScaleY(bmWidth / pageAspect, 8, p.ScaleMode)
        Else
            'Make the bitmap the correct aspect ratio for a landscape.
            newHeight = p.ScaleY(bmHeight / 1.1, 8, p.ScaleMode)
            newWidth = p.ScaleX(bmHeight / 1.1 * pageAspect, 8, p.ScaleMode)
        End If

        'Paint the Picture to the Printer.
        'PlanPic has the plan view of the storm sewer system
        p.PaintPicture(PlanPic.Image, 0 + 0.05 * newWidth, 0 + 0.1 * newHeight, newWidth * 0.9, newHeight, 0, 0)

        'Draw border around the picture.
        p.DrawWidth = 4
        ' From here on, coordinates are percentages of the page. This must come after
        ' PaintPicture, whose coordinates are in the earlier scale.
        p.Scale(0, 0, 100, 100)
        ' FillStyle 1 is transparent, so the box drawn next outlines the picture without covering
        ' it.
        p.FillStyle = 1
        p.Line(5, 5, 98, 96,  , True)

        p.CurrentX = 49
        p.CurrentY = 88
        p.FontSize = 10
        p.Print(String.Format(My.Resources.StormApp_Reach__0_, EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet)))

        'ELEVATIONS
        p.CurrentX = 8
        p.CurrentY = 28
        p.Print(String.Format(My.Resources.planprof_Elev___0_, EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet)))

        'WRITE TITLE TOP RIGHT
        LabelText = String.Format(My.Resources.StormApp_Proj__file___0_, Title)
        p.FontBold = False
        ' Subtracting the text width from 98 right-aligns the text on the border's right edge.
        p.CurrentX = 98 - p.TextWidth(LabelText)
        p.CurrentY = 2
        p.FontSize = 10
        p.Print(LabelText)

        'WRITE APP.TITLE
        p.FontSize = 8
        p.CurrentX = 98 - p.TextWidth(My.Application.Info.Title)
        p.CurrentY = 97
        p.Print(My.Application.Info.Title)

        'TITLE
        p.CurrentX = 5
        p.CurrentY = 1
        p.FontBold = True
        p.FontSize = 18
        p.Print(My.Resources.planprof_Storm_Sewer_Profile)

        'RETURN TO NORMAL
        p.FontSize = 10

        Printing = 0

        ' If EndDoc fails, execution still reaches a reset of Printing, so the flag never stays
        ' set, and the error is passed on to MNUPrinter_Click, which shows it.
        On Error GoTo Error1
        p.EndDoc()

        On Error GoTo 0
        Printing = 0
        Exit Sub

Error1:

        Printing = 0
        Err.Raise(Err.Number, Err.Source, Err.Description)


    End Sub

    Sub MNUPrinter_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUPrinter.Click, SendToPrinterToolStripMenuItem.Click


        If Preview Then
            OPr = PrintPreview._PreviewPic_0
            PvIndex = 0
            ItsBeenSet = False
            FontScale = 1
            PrintOrigin = My.Resources.StormApp_PlanProfile
            PrintPreview.ShowDialog()
            Me.Cursor = System.Windows.Forms.Cursors.Default
            PrintOrigin = ""
            ItsBeenSet = False
            ' Preview is still True after the dialog closes only when the preview was cancelled.
            If Preview Then 'They hit cancel on the preview
                FontScale = 1
                Preview = False
                Exit Sub
            End If
        End If

        If Preview = False Then
            FontScale = 1
            On Error GoTo ErrorHandler

            SetDefaultPrinter(CStr(ShowPrinter(Me, 0)))

            ' The flag is cleared so that the next print starts without it.
            If PrintCancel Then
                PrintCancel = False

            Else
                'ok to print...
                PlanPic.Refresh()
                ' Errors from here on go to the handler, so the cursor is always restored.
                On Error GoTo ErrorHandler
                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                Plotting = 1

                WriteDXF = 0
                Printing = 1

                ' A zoomed or scrolled view is printed from the current image. Otherwise the
                ' profile is redrawn with Printing and Plotting set to 1.
                If ZoomOn Then
                    PlanPic.Refresh()
                    System.Windows.Forms.Application.DoEvents()
                    PrintPictureToFitPage()
                Else
                    GetLineWidths()
                    DrawProfile()
                End If

                Me.Cursor = System.Windows.Forms.Cursors.Default
                ' The completion message is skipped when the output only goes to preview.
                If mainmenu.Printer.PrintAction <> System.Drawing.Printing.PrintAction.PrintToPreview Then
                    Msg = My.Resources.StormApp_Printing_complete_
                    MsgBox(Msg, MsgBoxStyle.Information, My.Resources.StormApp_Talvavan_Storm_Sewers_Extension)
                End If
                Exit Sub

            End If

        End If
ErrorHandler:
        Me.Cursor = System.Windows.Forms.Cursors.Default
        If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Exclamation, My.Resources.StormApp_Talvavan_Storm_Sewers_Extension)
    End Sub

    Private Sub PrintButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintButton.Click
        ContextMenuStripPrint.Show(PrintButton, New System.Drawing.Point(PrintButton.Size.Width, PrintButton.Size.Height))
    End Sub

    Private Sub RedoButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RedoButton.Click

        ' Clearing the scale overrides lets DrawProfile work out the default scales again.
        ZoomOn = False

        UpLineNo = HHVal(UP.Text)
        DnLineNo = HHVal(DOWN.Text)

        ChangeYScale = False
        ChangeXScale = False
        NewXMAX = 0
        XMAXMIN = 0
        SCX = 0

        ' A zero font size means none has been chosen yet, so 8 and the medium option are used.
        If PFontSize = 0 Then
            PFontSize = 8
            RadioMediumFont.Checked = True
        End If

        DrawProfile()

    End Sub

    Private Sub SPINSCALE_SpinDown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SPINSCALEDOWN.Click
        System.Windows.Forms.Application.DoEvents()
        ChangeYScale = True
        ' The tick count is kept at 1 or more.
        If YScaleTicks > 1 Then
            YScaleTicks = YScaleTicks - 1
            DrawProfile()
        Else
            Beep()

        End If
    End Sub

    Private Sub SPINSCALE_SpinUp(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SPINSCALEUP.Click
        System.Windows.Forms.Application.DoEvents()
        ChangeYScale = True
        ' Incrementing only while the count is 24 or less caps it at 25.
        If YScaleTicks <= 24 Then
            YScaleTicks = YScaleTicks + 1
            DrawProfile()
        Else
            'BEEP
            Beep()
        End If
    End Sub

    Private Sub SPINX_SpinDown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SPINXLEFT.Click

        ChangeXScale = True
        ' Once NewXMAX has been set, the scale is not narrowed below XMAXMIN.
        If (NewXMAX - SCX) < XMAXMIN And NewXMAX > 0 Then
            Beep()
        Else
            NewXMAX = XMAX - SCX
        End If

        DrawProfile()

    End Sub

    Private Sub SPINX_SpinUp(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SPINXRIGHT.Click
        ChangeXScale = True
        NewXMAX = XMAX + SCX
        ' The horizontal maximum stays below 32000. Reaching that limit steps back one increment
        ' instead.
        If NewXMAX >= 32000 Then
            Beep()
            NewXMAX = XMAX - SCX
        End If

        DrawProfile()

    End Sub

    Private Sub UP_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles UP.Leave
        ' The upstream line number must not be less than the downstream one.
        If HHVal(UP.Text) < HHVal(DOWN.Text) Then
            Msg = My.Resources.StormApp_Invalid_Upstream_line_
            MsgBox(Msg, MsgBoxStyle.Critical, My.Resources.StormApp_Data_Error)
            UP.Focus()
        End If
    End Sub
    Private Sub VScroll1_Change(ByVal newScrollValue As Integer)
        'This routine is processed when the VScroll actually changes value
        If Change = 1 Then GoTo ExitSub

        ' The view height is kept, and the window moves by a percentage of it. For example, with
        ' DIFFY = 40 and a scroll value of 25, SY1 = InitialScrollSY1 - 10.
        DIFFY = SY1 - SY2
        SY1 = InitialScrollSY1 - newScrollValue * 0.01 * DIFFY
        SY2 = SY1 - DIFFY

        ' ZoomOn is set only for this redraw.
        ZoomOn = True
        DrawProfile()
        ZoomOn = False

ExitSub:

    End Sub

    Private Sub XCOMBO_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles XCOMBO.Leave
        ' This needs at least six items. Values outside the range from item 0 to item 5 revert to
        ' the first item.
        If HHVal(XCOMBO.Text) < HHVal(XCOMBO.Items.Item(0).ToString) Or HHVal(XCOMBO.Text) > HHVal(XCOMBO.Items.Item(5).ToString) Then XCOMBO.SelectedIndex = 0
    End Sub

    Private Sub XLock_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles XLock.CheckedChanged
        If XLock.Checked = True Then
            XCOMBO.Enabled = False
            XLock.ImageIndex = 1
        Else
            XCOMBO.Enabled = True
            XLock.ImageIndex = 0
        End If

        DrawProfile()

    End Sub


End Class
