Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports Microsoft.VisualBasic.PowerPacks
Imports C1.Win.C1FlexGrid
Partial Friend Class INTERACT
	Inherits System.Windows.Forms.Form

	'!!!!OK for PIC




	
	Private Sub SPINBUT_SpinUp(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SPINBUTUP.Click
		' GN is only the loop index used when a ground elevation change is pushed to the lines
		' draining into SS.
		Dim GN As Short
        ' The first radio button edits pipe properties of line SS and the second edits its inlet;
        ' with neither checked the click just beeps.
        If RadioButs(1).Checked Then
            Select Case ColIndex
                Case 1
                    If GoMetric = False Then

                        'this subroutine is used for both ENGLISH and METRIC
                        'cause they used slightly differenet pipe sizes ...
                        PIPESIZE = PRISE(SS) * InchPerFt
                        ' Rounds the current size down to its step and adds one step, so the
                        ' result is always the next size up. In pipe-size units, 18 gives
                        ' Int(18/3)*3+3 = 21, and 36 gives Int(36/6)*6+6 = 42; sizes of 36 and
                        ' above step by 6, smaller ones by 3.
                        If PIPESIZE >= 36 Then
                            PIPESIZE = Int(PIPESIZE / 6)
                            PIPESIZE = PIPESIZE * 6
                            PIPESIZE = PIPESIZE + 6
                        Else
                            PIPESIZE = Int(PIPESIZE / 3)
                            PIPESIZE = PIPESIZE * 3
                            PIPESIZE = PIPESIZE + 3
                        End If


                        ' Skips sizes flagged as omitted by jumping to the following step, for
                        ' example 21 becomes 24 when OMIT21 is set.
                        If PIPESIZE = 21 And OMIT21 Then PIPESIZE = 24
                        If PIPESIZE = 27 And OMIT27 Then PIPESIZE = 30
                        If PIPESIZE = 33 And OMIT33 Then PIPESIZE = 36


                        ' Lowering both inverts by the growth in rise keeps invert plus rise
                        ' unchanged, so the pipe crown stays put while the pipe gets bigger; a
                        ' locked invert leaves the inverts alone and the crown rises instead.
                        If LockInvBut.Checked = False Then
                            INVD(SS) = INVD(SS) + PRISE(SS) - PIPESIZE / InchPerFt
                            INVU(SS) = INVU(SS) + PRISE(SS) - PIPESIZE / InchPerFt
                        End If


                        ' PRISE must be updated only after the invert shift, which needs the old
                        ' rise.
                        PRISE(SS) = PIPESIZE / InchPerFt

                        If LTYPE(SS) = LineType.StormApp_Cir Then PSPAN(SS) = PRISE(SS)
                    Else
                        'GoMetric is True
                        'need a step higher then crt.

                        PIPESIZE = GetBiggerMetricPipeSize(PRISE(SS) * 1000) / 1000

                        ' The metric size is looked up after scaling the rise by 1000 and scaled
                        ' back, and then the same crown-preserving invert shift is applied.
                        If LockInvBut.Checked = False Then
                            INVD(SS) = INVD(SS) + PRISE(SS) - PIPESIZE
                            INVU(SS) = INVU(SS) + PRISE(SS) - PIPESIZE
                        End If

                        PRISE(SS) = PIPESIZE


                        If LTYPE(SS) = LineType.StormApp_Cir Then PSPAN(SS) = PRISE(SS)


                    End If
                Case 2
                    Nb(SS) = Nb(SS) + 1
                    ' Nb cannot exceed 4; a click at the cap beeps and leaves it at 4.
                    If Nb(SS) > 4 Then
                        Nb(SS) = 4
                        Beep()
                    End If

                Case 3
                    If LockInvBut.Checked = False Then
                        ' Each step is Slider.Value hundredths, and ElevChange records the total
                        ' move since the backup, not just this click.
                        INVD(SS) = CSng(INVD(SS) + (Slider.Value * 0.01))
                        ElevChange = INVD(SS) - INVDBAK(SS)
                    Else
                        Beep()
                    End If

                Case 4
                    If LockInvBut.Checked = False Then
                        INVD(SS) = CSng(INVD(SS) + (Slider.Value * 0.01))
                        INVU(SS) = CSng(INVU(SS) + (Slider.Value * 0.01))
                        ElevChange = INVD(SS) - INVDBAK(SS)
                    Else
                        Beep()
                    End If

                Case 5
                    If LockInvBut.Checked = False Then
                        INVU(SS) = CSng(INVU(SS) + (Slider.Value * 0.01))
                        ElevChange = INVU(SS) - INVUBAK(SS)
                    Else
                        Beep()
                    End If
                Case 6
                    GED(SS) = CSng(GED(SS) + (Slider.Value * 0.01))
                    ' The downstream end's ground elevation of SS also sets the upstream ground of
                    ' the line it drains into, DNSLN(SS).
                    GE(DNSLN(SS)) = GED(SS)

                Case 7

                    GE(SS) = CSng(GE(SS) + (Slider.Value * 0.01))
                    ' Every later line whose downstream line is SS gets its downstream ground set
                    ' to the new upstream ground of SS, so connected ends stay equal.
                    For GN = SS To LOP
                        If DNSLN(GN) = SS Then
                            GED(GN) = GE(SS)
                        End If
                    Next

                Case 8
                    DQ(SS) = CSng(DQ(SS) + (Slider.Value * 0.01))
                    ' Flows are recomputed right away because DQ feeds them.
                    FlowCalc()

            End Select

            ' Redesign runs with Designing set and the range SS to GetUp; inlet-capture mode runs
            ' CapacityCalc before CALC so CALC sees updated capacities.
            Select Case CAP
                Case PrimaryCAPACITYCalcType.FlowCapacity
                    Designing = True
                    DesigningLine = SS
                    'INLINE ALLOWED ONLY IN THE FIRST ONE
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

            ' Redraws, allows undo back to the backup arrays and marks the project as changed,
            ' even when the click only beeped.
            Plot13D()
            UNDO.Enabled = True
            INeedSaved = True
        ElseIf RadioButs(2).Checked = True Then

            Select Case ColIndex
                Case 1
                    ' Each inlet column is accepted only for the inlet types listed; other types
                    ' beep and leave the value untouched.
                    Select Case INLTYPE(SS)
                        Case 0, 2, 4, 5, 6, 8
                            Beep()
                        Case 1, 3, 7
                            ' MultipleofSpin snaps the current value first, so repeated clicks
                            ' land on whole steps rather than keeping an odd remainder.
                            INL(SS) = MultipleofSpin(INL(SS))
                            INL(SS) = CSng(INL(SS) + (Slider.Value * 0.01))
                    End Select

                Case 2
                    Select Case INLTYPE(SS)
                        Case 0, 2, 4, 5, 6, 8
                            Beep()
                        Case 1, 3, 7
                            INTH(SS) = MultipleofSpin(INTH(SS))
                            INTH(SS) = CSng(INTH(SS) + (Slider.Value * 0.01))
                    End Select

                Case 3
                    Select Case INLTYPE(SS)
                        Case 0, 1, 4, 5, 6, 7
                            Beep()
                        Case 2, 3, 8
                            GTL(SS) = MultipleofSpin(GTL(SS))
                            GTL(SS) = CSng(GTL(SS) + (Slider.Value * 0.01))
                            ' For type 3 the grate length cannot exceed the inlet length INL.
                            If GTL(SS) > INL(SS) And INLTYPE(SS) = 3 Then
                                GTL(SS) = INL(SS)
                                Beep()
                            End If
                    End Select

                Case 4
                    Select Case INLTYPE(SS)
                        Case 0, 1, 4, 5, 6, 7
                            Beep()
                        Case 2, 3, 8
                            GTW(SS) = MultipleofSpin(GTW(SS))
                            GTW(SS) = CSng(GTW(SS) + (Slider.Value * 0.01))
                            ' For types 2 and 3 with INLSAG zero the two widths move together;
                            ' otherwise GTW is clipped to INGW.
                            If (INLTYPE(SS) = 2 Or INLTYPE(SS) = 3) And INLSAG(SS) = 0 Then
                                INGW(SS) = GTW(SS)
                            Else
                                If GTW(SS) > INGW(SS) Then
                                    Beep()
                                    GTW(SS) = INGW(SS)
                                End If
                            End If
                    End Select


                Case 5

                    Select Case INLTYPE(SS)
                        Case 0, 1, 4, 5, 6, 7
                            Beep()
                        Case 2, 3, 8
                            ' Grate area is adjustable only when INLSAG is nonzero.
                            If INLSAG(SS) = 0 Then
                                Beep()
                            Else
                                GAREA(SS) = MultipleofSpin(GAREA(SS))
                                GAREA(SS) = CSng(GAREA(SS) + (Slider.Value * 0.01))
                            End If
                    End Select

                ' Column 6 edits INLCAP for type 4, is blocked for type 7, and edits INGW for
                ' every other type.
                Case 6
                    Select Case INLTYPE(SS)
                        Case 4
                            INLCAP(SS) = MultipleofSpin(INLCAP(SS))
                            INLCAP(SS) = CSng(INLCAP(SS) + (Slider.Value * 0.01))
                        Case 7
                            Beep()
                        Case Else
                            INGW(SS) = MultipleofSpin(INGW(SS))
                            INGW(SS) = CSng(INGW(SS) + (Slider.Value * 0.01))
                            If (INLTYPE(SS) = 2 Or INLTYPE(SS) = 3) And INLSAG(SS) = 0 Then
                                GTW(SS) = INGW(SS)
                            End If
                    End Select


                Case 7
                    Select Case INLTYPE(SS)
                        Case 0, 4, 5, 6, 7, 8
                            Beep()
                        Case Else
                            DEPINL(SS) = MultipleofSpin(DEPINL(SS))
                            DEPINL(SS) = CSng(DEPINL(SS) + (Slider.Value * 0.01))
                    End Select


                Case 8
                    Select Case INLTYPE(SS)
                        Case 7
                            ' Type 7 is forced to INLSAG = 1; for other types raising the grade
                            ' INGS sets INLSAG to 0.
                            INLSAG(SS) = 1
                            Beep()
                        Case Else
                            INGS(SS) = CSng(INGS(SS) + (Slider.Value * 0.001))
                            INLSAG(SS) = 0
                    End Select

                Case 9
                    INSW(SS) = CSng(INSW(SS) + (Slider.Value * 0.001))
                    If INLTYPE(SS) = 7 Or INLTYPE(SS) = 8 Then
                        INSX(SS) = INSW(SS)
                    Else
                        ' Limits the slope difference so that (INSW - INSX) * INGW stays within
                        ' DEPINL / InchPerFt. With INSX = 0.02, INGW = 2 and DEPINL / InchPerFt =
                        ' 0.1, INSW is clipped to 0.02 + 0.1 / 2 = 0.07.
                        If ((INSW(SS) - INSX(SS)) * (INGW(SS))) > (DEPINL(SS) / InchPerFt) Then
                            Beep()
                            INSW(SS) = INSX(SS) + (DEPINL(SS) / InchPerFt) / (INGW(SS))
                        End If
                    End If


                Case 10
                    INSX(SS) = CSng(INSX(SS) + (Slider.Value * 0.001))
                    ' Types 7 and 8 keep INSW and INSX equal, whichever of the two is spun.
                    If INLTYPE(SS) = 7 Or INLTYPE(SS) = 8 Then
                        INSW(SS) = INSX(SS)
                    End If
            End Select

            ' Inlet edits change flows, and when UseInletCaptured is set they trigger a redesign
            ' of every line from 1 to LOP, not just from SS.
            FlowCalc()
            If UseInletCaptured = True Then

                Designing = True
                DesigningLine = 1
                DesigningLine2 = LOP

                CALC()
                Designing = False

            End If
            INLPLOT()


            ' Types 0, 5 and 6 leave UNDO as it was; every other type enables it.
            Select Case INLTYPE(SS)
                Case 0, 5, 6
                Case Else
                    UNDO.Enabled = True

            End Select

            INeedSaved = True
        Else
            Beep()
        End If


    End Sub

	
	Private Sub SPINSCALE_SpinDown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SPINSCALEDOWN.Click

		' In 3D view the Y scale grows by 10% per click; the limit of 4 is checked before
		' multiplying, so the value can end slightly above 4. Zoomed 3D views refuse to rescale.
		If ThreeDBut.Checked = True Then
			If YScaleFactor >= 4 Or ImZoomed = True Then
				Beep()
			Else
				YScaleFactor = YScaleFactor * 1.1
				' AlreadySet is cleared so the next plot recomputes its scaling.
				AlreadySet = False
				INLPLOT()
			End If
		Else
			' In 2D view PFactorY shrinks by 0.01 per click down to 0.25.
			If PFactorY <= 0.25 Then
				Beep()
			Else
				PFactorY = PFactorY - 0.01
				INLPLOT()
			End If
		End If
		' REDO is enabled on every click, including ones that only beep.
		REDO.Enabled = True

	End Sub
	
	Private Sub SPINSCALE_SpinUp(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SPINSCALEUP.Click
		If ThreeDBut.Checked = True Then
			' The reverse of the spin-down: 3D factors shrink by 10% down to 0.1, and the 2D
			' factor grows by 0.01 up to 1.
			If YScaleFactor <= 0.1 Or ImZoomed = True Then
				Beep()
			Else
				YScaleFactor = YScaleFactor * 0.9
				AlreadySet = False
				INLPLOT()
			End If
		Else
			If PFactorY >= 1 Then
				Beep()
			Else
				PFactorY = PFactorY + 0.01
				INLPLOT()
			End If
		End If
		REDO.Enabled = True

	End Sub
	
	Private Sub SPINX_SpinDown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SPINXLEFT.Click

		If ThreeDBut.Checked = True Then
			If XScaleFactor >= 4 Or ImZoomed = True Then
				Beep()
			Else
				XScaleFactor = XScaleFactor * 1.1
				AlreadySet = False
				INLPLOT()
			End If
		Else
			If PFactorX <= 0.25 Then
				Beep()
			Else
				PFactorX = PFactorX - 0.01
				INLPLOT()
			End If
		End If
		REDO.Enabled = True

	End Sub
	Private Sub SPINX_SpinUp(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SPINXRIGHT.Click


		If ThreeDBut.Checked = True Then
			If XScaleFactor <= 0.1 Or ImZoomed = True Then
				Beep()
			Else
				XScaleFactor = XScaleFactor * 0.9
				AlreadySet = False
				INLPLOT()
			End If
		Else
			' The horizontal 2D factor stops at 0.95, while the vertical one stops at 1.
			If PFactorX >= 0.95 Then
				Beep()
			Else
				PFactorX = PFactorX + 0.01

				INLPLOT()
			End If
		End If
		REDO.Enabled = True

	End Sub

	'OK for PIC
	Private Sub RadioButs_Changed()

		' Returns early while any of the three buttons is Nothing, so the handler does nothing
		' until all three exist.
		If RadioButs(1) Is Nothing Or RadioButs(2) Is Nothing Or RadioButs(3) Is Nothing Then Exit Sub
		' Switching to the third view restores the zoom window saved in the Z*Bak values into both
		' the SX/SY window and the ZX/ZY corners; every other case drops zoom.
		If RadioButs(3).Checked = True And ImZoomedBak = True Then
			ImZoomed = True
			SX1 = ZX1Bak
			SY1 = ZY1Bak
			SX2 = ZX2Bak
			SY2 = ZY2Bak


			ZX1 = SX1
			ZY1 = SY1
			ZX2 = SX2
			ZY2 = SY2
		Else
			ImZoomed = False
			ZoomOn = False

		End If

		' Scrollbars and their panel show only while zoomed.
		HScroll1.Visible = ImZoomed
		VScroll1.Visible = ImZoomed
		ScrollPanel.Visible = ImZoomed
		PlotDirector()

	End Sub


	Private Sub ThreeDBut_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ThreeDBut.Click

		' The 3D toggle always discards zoom and resets scrolling before redrawing.
		AlreadySet = False
		ImZoomed = False
		ZoomOn = False
		SetScroll()

		PlotDirector()

		Cursor = System.Windows.Forms.Cursors.Default

	End Sub
	Private Sub UNDO_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles UNDO.Click
		Cursor = System.Windows.Forms.Cursors.WaitCursor
		Dim GN As Short
		' Restores every line from 1 to LOP from its backup, including PSPAN for circular pipes.
		For GN = 1 To LOP
			INVU(GN) = INVUBAK(GN)
			INVD(GN) = INVDBAK(GN)
			PRISE(GN) = DIABAK(GN)
			If LTYPE(GN) = LineType.StormApp_Cir Then PSPAN(GN) = DIABAK(GN)
			GED(GN) = GEDBAK(GN)
			GE(GN) = GEBAK(GN)
			INL(GN) = INLBAK(GN)
			INTH(GN) = INTHBAK(GN)
			GTL(GN) = GTLBAK(GN)
			GTW(GN) = GTWBAK(GN)
			GAREA(GN) = GAREABAK(GN)
			INLCAP(GN) = INLCAPBAK(GN)
			DEPINL(GN) = DEPINLBAK(GN)
			INGW(GN) = INGWBAK(GN)
			INGS(GN) = INGSBAK(GN)
			INSW(GN) = INSWBAK(GN)
			INSX(GN) = INSXBAK(GN)
			DQ(GN) = DQBAK(GN)
			Nb(GN) = NbBAK(GN)
		Next GN

		FlowCalc()

		Select Case CAP

			Case PrimaryCAPACITYCalcType.FlowCapacity
				Designing = True
				DesigningLine = 1
				DesigningLine2 = GetUp
				CALC()
				Designing = False

			Case PrimaryCAPACITYCalcType.InletCapture
				Designing = True
				DesigningLine = 1
				DesigningLine2 = GetUp
				CapacityCalc()
				CALC()
				Designing = False
		End Select

		' ElevChange is cleared since the inverts are back at their backups, and UNDO is disabled
		' until the next edit.
		ElevChange = 0
		PlotDirector()

		UNDO.Enabled = False

		Cursor = System.Windows.Forms.Cursors.Arrow

	End Sub
	Private Sub VScroll1_Change(ByVal newScrollValue As Integer)

		Dim SYr As Single
		' Change = 1 suppresses scrolling, for example while the scrollbar is being set up.
		If Change = 1 Then Exit Sub

		' Keeps the window height SYr fixed and shifts the top from InitialScrollSY1 by
		' newScrollValue percent of it. With SY1 = 100, SY2 = 80, InitialScrollSY1 = 100 and a
		' value of 10, SY1 becomes 98 and SY2 becomes 78.
		SYr = SY1 - SY2

		SY1 = InitialScrollSY1 - newScrollValue * 0.01 * SYr
		SY2 = SY1 - SYr
		PlotDirector()

	End Sub

	Private Sub ZOOMBUT_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ZOOMBUT.Click

		' A second click ends the zoom by running Pic_MouseUp with no mouse arguments.
		If ZoomOn = True Then
			Pic_MouseUp(eventSender, Nothing)

			'User have already pressed ZoomButton
			'Need to REFRESH BLANK FORM
			Cursor = System.Windows.Forms.Cursors.Default
		Else
			ZoomOn = True
			Cursor = System.Windows.Forms.Cursors.SizeAll
			' Starting a zoom keeps the current image and allocates two bitmaps of the picture's
			' size for drawing the zoom rectangle.
			oldImage = Pic.Image
			ImaBuf1 = New System.Drawing.Bitmap(Pic.Width, Pic.Height)
			ImaBuf2 = New System.Drawing.Bitmap(Pic.Width, Pic.Height)
		End If
		ImZoomed = ZoomOn
	End Sub

	Private Sub ZOOMOUTBUT_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ZOOMOUTBUT.Click

		ZoomOn = True

		' Widens the window by 10% of its size on each side. SX1 = 0 and SX2 = 100 become -10 and
		' 110; Y works the same way with SY1 as the larger top value.
		ZX1 = SX1 - 0.1 * (SX2 - SX1)
		ZY1 = SY1 + 0.1 * (SY1 - SY2)
		ZX2 = SX2 + 0.1 * (SX2 - SX1)
		ZY2 = SY2 - 0.1 * (SY1 - SY2)

		' The third view allows spans up to 10000 on both axes; other views allow 1000
		' horizontally and 100 vertically. Too wide a span beeps and leaves the window unchanged.
		If RadioButs(3).Checked = True Then

			If Abs(ZX2 - ZX1) > 10000 Or Abs(ZY1 - ZY2) > 10000 Then
				Beep()
				ZoomOn = False
				Exit Sub
			End If
		Else
			If Abs(ZX2 - ZX1) > 1000 Or Abs(ZY1 - ZY2) > 100 Then
				Beep()
				ZoomOn = False
				Exit Sub
			End If
		End If

		SX1 = ZX1
		SY1 = ZY1
		SX2 = ZX2
		SY2 = ZY2

		SetScroll()
		PlotDirector()
		ZoomOn = False

		Cursor = System.Windows.Forms.Cursors.Default
	End Sub
	Private Sub HScroll1_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles HScroll1.Scroll
		' Only the end of a scroll redraws, so dragging the thumb does not replot on every step.
		Select Case eventArgs.Type
			Case System.Windows.Forms.ScrollEventType.EndScroll
				HScroll1_Change(eventArgs.NewValue)
		End Select
	End Sub

	Private Sub VScroll1_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles VScroll1.Scroll
		Select Case eventArgs.Type
			Case System.Windows.Forms.ScrollEventType.EndScroll
				VScroll1_Change(eventArgs.NewValue)
		End Select
	End Sub
	Private Sub RadioButtons_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RadioButtonProfile.CheckedChanged, RadioButtonInlet.CheckedChanged, RadioButtonPlan.CheckedChanged
		' CheckedChanged fires for both the button that turns off and the one that turns on;
		' acting only on the checked sender redraws once.
		If (sender.Checked) Then RadioButs_Changed()
	End Sub
End Class
