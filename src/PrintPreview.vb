''' <summary>
''' A print preview form that stacks page-shaped picture boxes on Panel1, has the report or profile
''' draw into them, and shows one page at a time. Load sizes the window and pages to the screen,
''' then runs the activation routine, which trims the pages to two, clears them, draws and shows
''' page 1. The navigation buttons move the shared PvIndex and call Director. The zoom and redraw
''' buttons resize every page, rescale FontScale and redraw with PvIndex held at 0, then restore the
''' page that was shown. Print and Exit close the form with OK or Cancel, setting Preview to match.
''' </summary>
Friend Class PrintPreview
	Inherits System.Windows.Forms.Form

	Private Loading As Short
	''' <summary>
	''' Keeps the shown page while DrawPages runs with PvIndex at 0.
	''' </summary>
	Private PvIndexBak As Short
	''' <summary>
	''' Width over height of a page, set in Load. Heights are computed as width divided by this, so
	''' pages come out landscape.
	''' </summary>
	Private PageRatio As Single
	Public PreviewPic As New PreviewPages(Me)

	''' <summary>
	''' The preview pages. A page that a report adds (a new HydroPictureBox) takes the size of the
	''' first and joins the others on Panel1, hidden until Director shows it, so that it is drawn at
	''' page size and can be shown.
	''' </summary>
	Public Class PreviewPages
		Inherits System.Collections.ObjectModel.Collection(Of System.Windows.Forms.PictureBox)
		''' <summary>
		''' The form whose Panel1 receives the pages added after the first.
		''' </summary>
		Private ReadOnly Owner As PrintPreview

		Public Sub New(ByVal Owner As PrintPreview)
			Me.Owner = Owner
		End Sub

		Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As System.Windows.Forms.PictureBox)
			' Applies only to a box not yet on any control, and only when a first page exists to
			' copy its look from.
			If item.Parent Is Nothing And Count > 0 Then
				item.Visible = False
				item.Bounds = Me.Item(0).Bounds
				item.BackColor = Me.Item(0).BackColor
				item.BorderStyle = Me.Item(0).BorderStyle
				item.SizeMode = Me.Item(0).SizeMode
				Owner.Panel1.Controls.Add(item)
			End If
			MyBase.InsertItem(index, item)
		End Sub
	End Class

	Private Sub Director()
		Dim J As Short

		' PvIndex must lie in 0 to Count-1, or Item throws. With four pages and PvIndex 2, the
		' label is formatted with 2 and 3.
		For J = 0 To PreviewPic.Count - 1
			PreviewPic.Item(J).Visible = False
		Next J
		PreviewPic.Item(PvIndex).Visible = True
		Page.Text = String.Format(My.Resources.PrintPreview_Page__0___1_, PvIndex, PreviewPic.Count - 1)
	End Sub

	Private Sub BACK_ClickEvent(eventSender As Object, eventArgs As EventArgs) Handles ToolStripButton4.Click
		' Page 1 is the lowest page reachable, so item 0 is never shown by navigation.
		If PvIndex > 1 Then
			PvIndex = PvIndex - 1
			Director()
		Else
			Beep()
		End If
	End Sub

	Private Sub ENDBUT_ClickEvent(eventSender As Object, eventArgs As EventArgs) Handles ToolStripButton6.Click
		If PvIndex < PreviewPic.Count - 1 Then
			PvIndex = PreviewPic.Count - 1
			Director()
		Else
			Beep()
		End If
	End Sub

	Private Sub EXIT_Renamed_ClickEvent(eventSender As Object, eventArgs As EventArgs) Handles ToolStripButton1.Click
		' Exit marks a preview-only close and returns Cancel, while Print returns OK with Preview
		' False.
		Preview = True
		DialogResult = System.Windows.Forms.DialogResult.Cancel
		Close()
	End Sub

	Private Sub PrintPreview_Activated()
		Dim J As Short
		Loading = 1

		' Pages that an earlier, longer report added go, so the count shown is this report's.
		Do While PreviewPic.Count > 2
			' Keeps items 0 and 1. With five pages, item 2 is disposed and removed three times.
			PreviewPic.Item(2).Dispose()
			PreviewPic.RemoveAt(2)
		Loop
		For J = 0 To PreviewPic.Count - 1
			' Every page must be a HydroPictureBox, or this cast throws.
			CType(PreviewPic.Item(J), HydroPictureBox).Cls()
			PreviewPic.Item(J).Visible = False
		Next J

		FontScale = 0.9
		' DrawPages runs with PvIndex at 0, and page 1 is shown only after it returns.
		PvIndex = 0
		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

		DrawPages()
		PvIndex = 1
		Director()
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Loading = 0
	End Sub

	''' <summary>Draws the pages of the report or profile that opened the preview.</summary>
	Private Sub DrawPages()
		' PrintOrigin picks the drawing routine: the plan profile printer for a plan profile, the
		' report printer for anything else.
		If PrintOrigin = My.Resources.StormApp_PlanProfile Then
			PLANPROF.PrintPP()
		Else
			PRINTMOD.REPORTS()
		End If
	End Sub

	Private Sub PrintPreview_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
		' Leaves PvIndex at 0 for the next time the form opens.
		PvIndex = 0
	End Sub

	Private Sub PrintPreview_Load(eventSender As Object, eventArgs As EventArgs) Handles Me.Load
		Dim I As Short
		Dim MINWINHEIGHT As Integer
		Loading = 1

		' The work area height caps the window height.
		MINWINHEIGHT = System.Windows.Forms.SystemInformation.WorkingArea.Height
		' A primary screen 800 wide with a work area 570 high gives an 800 by 570 window. A wider
		' screen with a 1040 high work area gives 1024 by 768.
		If System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width <= 800 Then
			Me.Width = 800
			If MINWINHEIGHT < 600 Then
				Me.Height = MINWINHEIGHT
			Else
				Me.Height = 600
			End If
		Else
			Me.Width = 1024
			If MINWINHEIGHT < 768 Then
				Me.Height = MINWINHEIGHT
			Else
				Me.Height = 768
			End If
		End If
		' Centres horizontally on the screen and vertically within the work area.
		Me.SetBounds((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2, (MINWINHEIGHT - Me.Height) / 2, 0, 0, Windows.Forms.BoundsSpecified.Location)
		PageRatio = 11 / 8.5
		For I = 0 To PreviewPic.Count - 1
			PreviewPic.Item(I).Top = VB6Compatability.TwipsToPixelsY(100)
			' With a 1024 wide form, width is 1024 × 0.9 × 11/8.5 ≈ 1193 and height ≈ 922. Width
			' is about 1.16 times the form's, so pages start pinned 75 twips from the left.
			PreviewPic.Item(I).Width = Me.Width * 0.9 * PageRatio
			PreviewPic.Item(I).Height = PreviewPic.Item(I).Width / PageRatio
			PreviewPic.Item(I).SetBounds((Me.Width - PreviewPic.Item(I).Width) * 0.5, 0, 0, 0, System.Windows.Forms.BoundsSpecified.X)
			If PreviewPic.Item(I).Width > Me.Width Then
				PreviewPic.Item(I).Left = VB6Compatability.TwipsToPixelsX(75)
			End If
			PreviewPic.Item(I).Visible = False
		Next I
		Loading = 0
		' The two designer pages get their graphics here, before the activation routine clears and
		' draws them.
		_PreviewPic_0.CreateHydroGraphics()
		_PreviewPic_1.CreateHydroGraphics()
		PrintPreview_Activated()
	End Sub

	Private Sub HOMEBUT_ClickEvent(eventSender As Object, eventArgs As EventArgs) Handles ToolStripButton3.Click
		If PvIndex > 1 Then
			PvIndex = 1
			Director()
		Else
			Beep()
		End If
	End Sub

	Private Sub NEXTBUT_ClickEvent(eventSender As Object, eventArgs As EventArgs) Handles ToolStripButton5.Click
		If PvIndex < PreviewPic.Count - 1 Then
			PvIndex = PvIndex + 1
			Director()
		Else
			Beep()
		End If
	End Sub

	Private Sub PRINTBUT_ClickEvent(eventSender As Object, eventArgs As EventArgs) Handles ToolStripButton2.Click
		Preview = False
		DialogResult = System.Windows.Forms.DialogResult.OK
		Close()
	End Sub

	Private Sub REDRAW_ClickEvent(eventSender As Object, eventArgs As EventArgs) Handles ToolStripButton9.Click
		Dim I As Short
		For I = 0 To PreviewPic.Count - 1

			PreviewPic.Item(I).Top = VB6Compatability.TwipsToPixelsY(100)
			' Recomputes the Load sizes through twip conversions, undoing any zoom, and FontScale
			' returns to 0.9 below.
			PreviewPic.Item(I).Width = VB6Compatability.TwipsToPixelsX(VB6Compatability.PixelsToTwipsX(Me.Width) * 0.9 * PageRatio)
			PreviewPic.Item(I).Height = VB6Compatability.TwipsToPixelsY(VB6Compatability.PixelsToTwipsX(PreviewPic.Item(I).Width) / PageRatio)
			PreviewPic.Item(I).SetBounds(VB6Compatability.TwipsToPixelsX((VB6Compatability.PixelsToTwipsX(Me.Width) - VB6Compatability.PixelsToTwipsX(PreviewPic.Item(I).Width)) * 0.5), 0, 0, 0, System.Windows.Forms.BoundsSpecified.X)
			If VB6Compatability.PixelsToTwipsX(PreviewPic.Item(I).Width) > VB6Compatability.PixelsToTwipsX(Me.Width) Then
				PreviewPic.Item(I).Left = VB6Compatability.TwipsToPixelsX(75)
			End If
		Next I
		FontScale = 0.9
		' The shown page is kept across the redraw.
		PvIndexBak = PvIndex
		PvIndex = 0

		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
		DrawPages()
		PvIndex = PvIndexBak
		Director()
		Me.Cursor = System.Windows.Forms.Cursors.Default
	End Sub

	Private Sub ZOOMBUT_ClickEvent(eventSender As Object, eventArgs As EventArgs) Handles ToolStripButton7.Click
		Dim I As Short
		' Refuses when the width scaled by 1.21 would reach 32767 twips, the largest Short. It
		' also refuses when the height scaled by 1.21 and divided by PageRatio would pass that
		' value.
		If VB6Compatability.PixelsToTwipsX(PreviewPic.Item(PvIndex).Width) * (1.1 * 1.1) >= 32767 Or VB6Compatability.PixelsToTwipsY(PreviewPic.Item(PvIndex).Height) * (1.1 * 1.1) / PageRatio > 32767 Then
			Beep()
			Exit Sub
		End If

		For I = 0 To PreviewPic.Count - 1
			' Each zoom grows the width by 10%, and the height is then derived from the new width
			' to keep the page ratio.
			PreviewPic.Item(I).Width = VB6Compatability.TwipsToPixelsX(VB6Compatability.PixelsToTwipsX(PreviewPic.Item(I).Width) * 1.1)
			PreviewPic.Item(I).Height = VB6Compatability.TwipsToPixelsY(VB6Compatability.PixelsToTwipsX(PreviewPic.Item(I).Width) / PageRatio)
			' A page wider than the form is pinned 75 twips from the left; otherwise it is
			' centred.
			If VB6Compatability.PixelsToTwipsX(PreviewPic.Item(I).Width) > VB6Compatability.PixelsToTwipsX(Me.Width) Then
				PreviewPic.Item(I).Left = VB6Compatability.TwipsToPixelsX(75)
			Else
				PreviewPic.Item(I).SetBounds(VB6Compatability.TwipsToPixelsX((VB6Compatability.PixelsToTwipsX(Me.Width) - VB6Compatability.PixelsToTwipsX(PreviewPic.Item(I).Width)) * 0.5), 0, 0, 0, System.Windows.Forms.BoundsSpecified.X)
			End If

			' For the visible page, the panel's scroll offset is subtracted so it sits 100 twips
			' down the scrolled content rather than the visible area.
			If VB6Compatability.PixelsToTwipsY(PreviewPic.Item(I).Height) > VB6Compatability.PixelsToTwipsY(Me.Height) Then
				If PreviewPic.Item(I).Visible Then
					PreviewPic.Item(I).Top = VB6Compatability.TwipsToPixelsY(100) - Panel1.VerticalScroll.Value
				Else
					PreviewPic.Item(I).Top = VB6Compatability.TwipsToPixelsY(100)
				End If
			End If
		Next I

		' Text scales with the page. Two zooms from 0.9 give 0.9 × 1.21 = 1.089.
		FontScale = FontScale * 1.1
		PvIndexBak = PvIndex
		PvIndex = 0

		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
		DrawPages()
		PvIndex = PvIndexBak
		Director()
		Me.Cursor = System.Windows.Forms.Cursors.Default
	End Sub

	Private Sub ZOOMOUTBUT_ClickEvent(eventSender As Object, eventArgs As EventArgs) Handles ToolStripButton8.Click
		Dim I As Short

		' Zoom out stops once the shown page is shorter than three quarters of the form's height.
		If VB6Compatability.PixelsToTwipsY(PreviewPic.Item(PvIndex).Height) < VB6Compatability.PixelsToTwipsY(Me.Height) * 0.75 Then
			Beep()
			Exit Sub
		End If

		For I = 0 To PreviewPic.Count - 1
			' Undoes one zoom step; height again follows width.
			PreviewPic.Item(I).Width = VB6Compatability.TwipsToPixelsX(VB6Compatability.PixelsToTwipsX(PreviewPic.Item(I).Width) / 1.1)
			PreviewPic.Item(I).Height = VB6Compatability.TwipsToPixelsY(VB6Compatability.PixelsToTwipsX(PreviewPic.Item(I).Width) / PageRatio)
			PreviewPic.Item(I).SetBounds(VB6Compatability.TwipsToPixelsX((VB6Compatability.PixelsToTwipsX(Me.Width) - VB6Compatability.PixelsToTwipsX(PreviewPic.Item(I).Width)) * 0.5), 0, 0, 0, System.Windows.Forms.BoundsSpecified.X)

			If VB6Compatability.PixelsToTwipsX(PreviewPic.Item(I).Width) > VB6Compatability.PixelsToTwipsX(Me.Width) Then
				If PreviewPic.Item(I).Visible Then
					' The horizontal scroll offset is subtracted so the visible page keeps its 75
					' twip margin inside the scrolled content.
					PreviewPic.Item(I).Left = VB6Compatability.TwipsToPixelsX(75) - Panel1.HorizontalScroll.Value
				Else
					PreviewPic.Item(I).Left = VB6Compatability.TwipsToPixelsX(75)
				End If
			Else
				PreviewPic.Item(I).SetBounds(VB6Compatability.TwipsToPixelsX((VB6Compatability.PixelsToTwipsX(Me.Width) - VB6Compatability.PixelsToTwipsX(PreviewPic.Item(I).Width)) * 0.5), 0, 0, 0, System.Windows.Forms.BoundsSpecified.X)
			End If
		Next I

		' Keeps FontScale in step with the page size, reversing one zoom step.
		FontScale = FontScale / 1.1
		PvIndexBak = PvIndex
		PvIndex = 0

		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
		DrawPages()
		PvIndex = PvIndexBak
		Director()
		Me.Cursor = System.Windows.Forms.Cursors.Default
	End Sub
End Class
