' Handles user input on the profile form by updating shared form state and then redrawing. Scroll
' bars pass only a scroll's final position to their change handlers. Lock toggles enable or
' disable the matching Y scale box before calling DrawProfile. Font choices set PFontSize and
' redraw. The print menu works out whether preview is available from ZoomOn each time it opens.
Imports VB = Microsoft.VisualBasic

Partial Friend Class PLANPROF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on a click rather than on focus entry, and passes straight to SetSelected.
    ''' </summary>
    Private Sub YScaleMax_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles YScaleMax.Click
        SetSelected()
    End Sub
    Private Sub YScaleMin_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles YScaleMin.Click
        SetSelected()
    End Sub
    Private Sub HScroll1_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles HScroll1.Scroll
        ' Only EndScroll is acted on, so dragging the thumb sends just the final NewValue to
        ' HScroll1_Change and skips every intermediate position.
        Select Case eventArgs.type
            Case System.Windows.Forms.ScrollEventType.EndScroll
                HScroll1_Change(eventArgs.NewValue)
        End Select
    End Sub
    Private Sub VScroll1_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles VScroll1.Scroll
        Select Case eventArgs.type
            Case System.Windows.Forms.ScrollEventType.EndScroll
                VScroll1_Change(eventArgs.NewValue)
        End Select

    End Sub
    Private Sub ContextMenuStripPrint_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStripPrint.Opening
        ' Preview is cleared on every opening, before the zoom check, so both branches leave it
        ' False.
        Preview = False
        If ZoomOn = True Then
            MNUPreview.Enabled = False
            PreviewToolStripMenuItem.Enabled = False
            Exit Sub
        End If
        MNUPreview.Enabled = True
        PreviewToolStripMenuItem.Enabled = True
    End Sub
    Private Sub YMinLock_CheckedChanged(sender As Object, e As EventArgs) Handles YMinLock.CheckedChanged
        ' When checked, the minimum box is disabled and image 1 is shown; when unchecked, the box
        ' is re-enabled with image 0. The profile is redrawn either way.
        If YMinLock.Checked Then
            YScaleMin.Enabled = False
            YMinLock.ImageIndex = 1
        Else
            YScaleMin.Enabled = True
            YMinLock.ImageIndex = 0
        End If
        DrawProfile()
    End Sub
    Private Sub YMaxLock_CheckedChanged(sender As Object, e As EventArgs) Handles YMaxLock.CheckedChanged
        If YMaxLock.Checked Then
            YScaleMax.Enabled = False
            YMaxLock.ImageIndex = 1
        Else
            YScaleMax.Enabled = True
            YMaxLock.ImageIndex = 0
        End If
        DrawProfile()
    End Sub
    Private Sub RadioSmallFont_CheckedChanged(sender As Object, e As EventArgs) Handles RadioSmallFont.CheckedChanged
        ' CheckedChanged fires both for the button being cleared and for the one being set, so
        ' testing Checked limits each font change to one redraw.
        If sender.Checked Then
            PFontSize = 7.0
            DrawProfile()
        End If
    End Sub
    Private Sub RadioMediumFont_CheckedChanged(sender As Object, e As EventArgs) Handles RadioMediumFont.CheckedChanged
        If sender.Checked Then
            PFontSize = 8.0
            DrawProfile()
        End If
    End Sub
    Private Sub RadioLargeFont_CheckedChanged(sender As Object, e As EventArgs) Handles RadioLargeFont.CheckedChanged
        If sender.Checked Then
            PFontSize = 10.0
            DrawProfile()
        End If
    End Sub
End Class
