' Shows one storm-sewer line as a profile, an inlet section or a plan view, steps between lines,
' and prints the view. Plot reads the checked radio button (index 1, 2, or any other) and calls
' the matching drawing routine, updating the caption and controls. On activation the form finds
' the current line's position in LINUM, runs the NEXT handler and then Plot. BACK and ENDBUT move
' through LineIndex and map it to a line number before redrawing. PrintPictureToFitPage scales the
' picture onto the page and, for inlet and profile views, adds a title block and a one-row data
' table read from row 3 of Grid. State is shared through MAINMOD globals such as PlotLineNo, LOP
' and LINUM.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid
Partial Friend Class PLOTLINE
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Redraws for the current view mode. Index 1 is profile, index 2 is inlet, and anything else
	''' is plan. Each branch sets which controls show, then builds the caption from the line number
	''' and, when it is not empty, the line's LID after a link separator. AlreadySet is cleared
	''' first, so every redraw starts from that reset state.
	''' </summary>
	Private Sub Plot()
		
		Dim CAPTION_Renamed As String
		Dim K As Short
        AlreadySet = False
        Pic.ForeColor = VB6Constants.vbBlack
		Pic.BackColor = System.Drawing.Color.White
		If RadioButs(1).Checked = True Then
			For K = 0 To Image1.Count - 1
				Image1(K).Visible = False
			Next K
			' The profile branch hides every Image1 picture before drawing. The EGL option is
			' usable only when MAINMOD.CurrentCalc is set.
			Plot13D()
			Grid.Visible = True
			ZOOMBUT.Visible = True
			ZOOMOUTBUT.Visible = True
			REDRAW.Visible = True
			If MAINMOD.CurrentCalc Then
				EGLBox.Enabled = True
			Else
				EGLBox.Enabled = False
			End If
			EGLBox.Visible = True
			CAPTION_Renamed = String.Format(My.Resources.StormApp_Line__0_, PlotLineNo.ToString("0"))
            If MAINMOD.LID(MAINMOD.PlotLineNo) <> String.Empty Then
                CAPTION_Renamed = CAPTION_Renamed & My.Resources.StormApp_BlankLinkBlank & MAINMOD.LID(MAINMOD.PlotLineNo)
            End If
			PlanPanel.Text = CAPTION_Renamed
			ThreeDBox.Visible = False
			SPINSCALEUP.Visible = False
			SPINSCALEDOWN.Visible = False
			SPINXLEFT.Visible = False
			SPINXRIGHT.Visible = False
            REDO.Visible = False
		ElseIf RadioButs(2).Checked = True Then 
			For K = 0 To Image1.Count - 1
				Image1(K).Visible = False
			Next K
			' The inlet branch zeroes the pan offsets before INLPLOT, so it always draws with no
			' shift. The EGL option is turned off after drawing.
			PFactorX = 0
			PFactorY = 0
			Grid.Visible = True
			CAPTION_Renamed = String.Format(My.Resources.StormApp_Line__0_, PlotLineNo.ToString("0"))
            If MAINMOD.LID(MAINMOD.PlotLineNo) <> String.Empty Then
                CAPTION_Renamed = CAPTION_Renamed & My.Resources.StormApp_BlankLinkBlank & MAINMOD.LID(MAINMOD.PlotLineNo)
            End If
			PlanPanel.Text = CAPTION_Renamed
			INLPLOT()
			EGLBox.Enabled = False
		Else
			ZOOMBUT.Visible = True
			ZOOMOUTBUT.Visible = True
			REDRAW.Visible = True
			EGLBox.Enabled = False
			EGLBox.Visible = True
			CAPTION_Renamed = String.Format(My.Resources.StormApp_Line__0_, PlotLineNo.ToString("0"))
			If MAINMOD.LID(MAINMOD.PlotLineNo) <> String.Empty Then
                CAPTION_Renamed = CAPTION_Renamed & My.Resources.StormApp_BlankLinkBlank & MAINMOD.LID(MAINMOD.PlotLineNo)
			End If
			PlanPanel.Text = CAPTION_Renamed
            ThreeDBox.Visible = False
            SPINSCALEUP.Visible = False
            SPINSCALEDOWN.Visible = False
            SPINXLEFT.Visible = False
            SPINXRIGHT.Visible = False
            REDO.Visible = False
            ' The plan branch hides the grid and the profile-only scale and shift spinners before
            ' PLANPLOT draws.
            Grid.Visible = False
			PLANPLOT()
		End If
		
	End Sub
	
	Private Sub PrintPictureToFitPage()
		
		' All six names declared on this line are Double, because a single As clause covers every
		' name in the list.
		Dim PicAspect, PageWidth, PageHeight, PageAspect, XX, YY As Double
		
		Dim I, JJ As Short
		Dim T As Object
        With MAINMENU.Printer
            .PrintAction = Drawing.Printing.PrintAction.PrintToPrinter

            My.Computer.Clipboard.Clear()

            .Orientation = 2
            .FontName = "Arial"

            ' The aspect is width over height in twips. Comparing it with the page aspect,
            ' computed in the same unit 8 below, picks the side that limits the fit.
            PicAspect = VB6Compatability.PixelsToTwipsX(Pic.Width) / VB6Compatability.PixelsToTwipsY(Pic.Height)
            PageWidth = .ScaleX(.ScaleWidth, .ScaleMode, 8)
            PageHeight = .ScaleY(.ScaleHeight, .ScaleMode, 8)
            PageAspect = PageWidth / PageHeight
            ' The picture is fitted to whichever page side limits it. For a page of 10 by 7.5
            ' (aspect 1.33), a picture of aspect 2 takes the first branch and gets XX = 10, YY =
            ' 5. A picture of aspect 1 takes the second branch and gets YY = 6.25, XX = 6.25, so
            ' that the picture, started a fifth of its height down, still ends at the page bottom.
            If PicAspect >= PageAspect Then
                'Project's image is generally wider than the page.
                .ScaleMode = 0
                XX = .ScaleX(CSng(PageWidth), 8, .ScaleMode)
                YY = .ScaleY(CSng(PageWidth / PicAspect), 8, .ScaleMode)
            Else
                'Project's image is generally taller than the page.
                YY = .ScaleY(CSng(PageHeight / 1.2), 8, .ScaleMode)
                XX = .ScaleX(CSng(PageHeight / 1.2 * PicAspect), 8, .ScaleMode)
            End If

            ' Horizontally the picture gets a 5% margin and 90% of the fitted width, centred. With
            ' XX = 10 it starts at 0.5 and is 9 wide.
            .PaintPicture(Pic.Image, 0 + 0.05 * XX, 0 + 0.2 * YY, 0.9 * XX, YY)
            If RadioButs(2).Checked = True Then
                .DrawWidth = 3
                .FillStyle = 1
                ' Switches to a 108 by 80 user coordinate system, so every position below is a
                ' fraction of the page. The frame spans X 4 to 107 and Y 5 to 76, the table sits
                ' between Y 60 and 73, and the footer strip lies between 73 and 76.
                .Scale(0, 0, 108, 80)
                .Line(4, 5, 107, 76, -1, True)
                .Line(4, 73, 107, 73)
                .Line(67, 73, 67, 76)
                .Line(87, 73, 87, 76)
                .CurrentX = 4
                .CurrentY = 1
                .FontBold = True
                .FontSize = 18
                If MAINMOD.PlotLineNo = 0 Then MAINMOD.PlotLineNo = 1
                JJ = MAINMOD.PlotLineNo
                If JJ = 0 Then JJ = 1
                ' Inlet types 1, 2, 3, 4, 7 and 8 each get their own title. Every other type gets
                ' the plain inlet-section title.
                Select Case INLTYPE(JJ)
                    Case 1
                        T = String.Format(My.Resources.plotline_Inlet_Section__Line__0____Curb_Inlet_, JJ.ToString("0"))
                    Case 2
                        T = String.Format(My.Resources.plotline_Inlet_Section__Line__0____Grate_Inlet_, JJ.ToString("0"))
                    Case 3
                        T = String.Format(My.Resources.plotline_Inlet_Section__Line__0____Combination_Inlet_, JJ.ToString("0"))
                    Case 4
                        T = String.Format(My.Resources.plotline_Inlet_Section__Line__0____Generic_Inlet_, JJ.ToString("0"))
                    Case 7
                        T = String.Format(My.Resources.plotline_Inlet_Section__Line__0____Drop_Curb_Inlet_, JJ.ToString("0"))
                    Case 8
                        T = String.Format(My.Resources.plotline_Inlet_Section__Line__0____Drop_Grate_Inlet_, JJ.ToString("0"))
                    Case Else
                        T = String.Format(My.Resources.plotline_Inlet_Section__Line__0_, JJ.ToString("0"))
                End Select
                If INLID(JJ) <> String.Empty Then
                    T = T & My.Resources.StormApp_BlankLinkBlank & INLID(JJ)
                End If
                .Write(T)
                .FontBold = False
                .FontSize = 8
                .CurrentX = 100
                .CurrentY = 2
                .Write(My.Resources.StormApp_Page_1_of_1)
                .FontSize = 10
                .CurrentY = 74
                .CurrentX = 6
                If MAINMOD.ProjectName = "" Then
                    .Write(String.Format(My.Resources.StormApp_Project_File____0_, Title))
                Else
                    .FontBold = True
                    .Write(ProjectName)
                    .FontBold = False
                End If
                .CurrentX = 68
                .Write(String.Format(My.Resources.plotline_No__Lines__0_, Str(LOP)))
                .CurrentX = 88
                ' Writes the run-date label followed by today's date in short date format.
                .Write(My.Resources.StormApp_Run_Date___, VB.Format(Now, "d"))

                .FontSize = 6
                T = My.Application.Info.Title
                ' Right-aligns the program title so that its text ends at X = 106.
                .CurrentX = 106 - .TextWidth(T)
                .CurrentY = 76.5
                .Write(T)
                .FontSize = 10
                .Line(4, 60, 107, 60)
                .Line(4, 68, 107, 68)
                ' Draws seventeen vertical column dividers at ColBorder spacing from X = 4.
                ' Dividers 1, 5, 8, 12, 14 and 16 run from Y 60 and separate the header groups.
                ' The others start at Y 63, under the group headings.
                For I = 1 To 17
                    Select Case I
                        Case 1, 5, 8, 12, 14, 16
                            .Line(I * ColBorder + 4, 60, I * ColBorder + 4, 73)
                        Case Else
                            .Line(I * ColBorder + 4, 63, I * ColBorder + 4, 73)
                    End Select
                Next I
                ' Draws the rule under the group headings, from divider 1 to divider 16, so the
                ' sub-headings sit between Y 63 and 68.
                .Line(4 + ColBorder, 63, 16 * ColBorder + 4, 63)
                .CurrentY = 63
                .CurrentX = 4.2
                .Write(My.Resources.plotline_Line_Sharp)
                .CurrentY = 60.75
                .CurrentX = 21.5
                .Write(My.Resources.StormApp_Q)
                .CurrentX = 42
                .Write(My.Resources.StormApp_Inlet)
                .CurrentX = 62
                .Write(My.Resources.StormApp_Gutter)
                .CurrentX = 81
                .Write(My.Resources.StormApp_Depth)
                .CurrentX = 92
                .Write(My.Resources.StormApp_Spread)
                .CurrentX = 101.2
                .Write(My.Resources.StormApp_Byp)
                .CurrentY = 64
                .CurrentX = 10.2
                .Write(My.Resources.StormApp_Catch)
                .CurrentX = 16.5
                .Write(My.Resources.StormApp_Carry)
                .CurrentX = 22.5
                .Write(My.Resources.StormApp_Capt)
                .CurrentX = 28.5
                .Write(My.Resources.StormApp_Byp)
                .CurrentX = 34.5
                .Write(My.Resources.StormApp_Length)
                .CurrentX = 40.5
                .Write(My.Resources.StormApp_Depr)
                .CurrentX = 49.5
                ' The header of the eighth column depends on the inlet. Curb and combination types
                ' show throat, grate types show width on grade or area in sag, and all others show
                ' efficiency.
                Select Case INLTYPE(JJ)
                    Case 1, 3, 7
                        T = My.Resources.StormApp_Throat
                    Case 2, 8
                        If INLSAG(JJ) = 0 Then
                            T = My.Resources.StormApp_Width
                        Else
                            T = My.Resources.StormApp_Area
                        End If
                    Case Else
                        T = My.Resources.StormApp_Effic
                End Select
                ' Centres the label on X = 49.5 by backing up half its text width.
                .CurrentX = .CurrentX - 0.5 * .TextWidth(T)
                .Write(T)
                .CurrentX = 52.5
                .Write(My.Resources.StormApp_Width)
                .CurrentX = 59
                .Write(My.Resources.StormApp_Slope)
                .CurrentX = 65
                .Write(My.Resources.StormApp_Sw)
                .CurrentX = 71
                .Write(My.Resources.StormApp_Sx)
                .CurrentX = 77
                .Write(My.Resources.StormApp_Gutter)
                .CurrentX = 83.5
                .Write(My.Resources.StormApp_Inlet)
                .CurrentX = 89
                .Write(My.Resources.StormApp_Gutter)
                .CurrentX = 95.5
                .Write(My.Resources.StormApp_Inlet)
                .CurrentX = 101
                .Write(My.Resources.StormApp_Line)
                T = String.Empty
                .CurrentY = 66
                ' Writes the unit row. Column I's unit starts 1 unit left of its centre, (I - 0.5)
                ' * ColBorder + 4. Column 1 has no unit because the loop starts at 2.
                For I = 2 To 17
                    Select Case I
                        Case 2, 3, 4, 5
                            T = unitTypeMap.lookUpDisplayString(UnitQ)
                        Case 6, 9, 13 To 16
                            T = unitTypeMap.lookUpDisplayString(UnitFeet)
                        Case 10 To 12
                            T = unitTypeMap.lookUpDisplayString(UnitSlope)
                        Case 7
                            T = unitTypeMap.lookUpDisplayString(UnitIn)

                        Case 8
                            ' The unit of column 8 follows the same inlet-type choice as its
                            ' header: inches, feet or area, or a percent sign for efficiency.
                            Select Case INLTYPE(JJ)
                                Case 1, 3, 7
                                    T = unitTypeMap.lookUpDisplayString(UnitIn)
                                Case 2, 8
                                    If INLSAG(JJ) = 0 Then
                                        T = unitTypeMap.lookUpDisplayString(UnitFeet)
                                    Else
                                        T = unitTypeMap.lookUpDisplayString(UnitArea)
                                    End If
                                Case Else
                                    T = My.Resources.StormApp_PercentBracket
                            End Select

                        Case Else
                            ' Column 17, the line the bypass goes to, has no unit.
                            T = String.Empty
                    End Select

                    .CurrentX = (I - 1 / 2) * ColBorder + 4 - 1
                    .Write(T)
                Next I
                T = String.Empty
                .CurrentY = 69.5
                Grid.Row = 3
                For I = 1 To 17
                    Grid.Col = I - 1
                    T = Grid.Text

                    .CurrentX = (I - 1 / 2) * ColBorder + 4
                    .CurrentX = .CurrentX - 1 / 2 * .TextWidth(T)
                    .Write(T)
                Next I
                ' If EndDoc raises an error, control jumps to ERR1, the handler is cleared and the
                ' method returns without further action.
                On Error GoTo ERR1
                .EndDoc()

            ElseIf RadioButs(1).Checked = True Then
                ' The profile table uses the same frame and footer layout, with ColBorder2
                ' spacing. The plan view gets only the painted picture, with no table and no
                ' EndDoc call here.
                .FillStyle = 1
                .Scale(0, 0, 108, 80)
                .DrawWidth = 3
                .Line(4, 5, 107, 76, -1, True)
                .Line(4, 73, 107, 73)
                .Line(67, 73, 67, 76)
                .Line(87, 73, 87, 76)
                .CurrentX = 4
                .CurrentY = 1
                .FontBold = True
                .FontSize = 18
                If MAINMOD.PlotLineNo = 0 Then MAINMOD.PlotLineNo = 1
                JJ = MAINMOD.PlotLineNo
                If JJ = 0 Then JJ = 1
                T = String.Format(My.Resources.plotline_Line_Profile__Line__0__, JJ.ToString("0"))
                If LID(JJ) <> String.Empty Then
                    T = T & My.Resources.StormApp_BlankLinkBlank & LID(JJ)
                End If
                .Write(T)
                .FontBold = False
                .FontSize = 8
                .CurrentX = 100
                .CurrentY = 2
                .Write(My.Resources.StormApp_Page_1_of_1)
                .FontSize = 10
                .CurrentY = 74
                .CurrentX = 6
                If MAINMOD.ProjectName = "" Then
                    .Write(String.Format(My.Resources.StormApp_Project_File____0_, Title))
                Else
                    .FontBold = True
                    .Write(ProjectName)
                    .FontBold = False
                End If
                .CurrentX = 68
                .Write(String.Format(My.Resources.plotline_No__Lines__0_, Str(LOP)))
                .CurrentX = 88
                .Write(My.Resources.StormApp_Run_Date___, VB.Format(Now, "d"))

                .FontSize = 6
                T = My.Application.Info.Title
                .CurrentX = 106 - .TextWidth(T)
                .CurrentY = 76.5
                .Write(T)
                .FontSize = 10
                .Line(4, 60, 107, 60)
                .Line(4, 68, 107, 68)
                ' Thirteen dividers. Those at 1, 2, 4, 7, 10 and 12 run full height as group
                ' separators, and the others start under the group headings at Y 63.
                For I = 1 To 13
                    Select Case I
                        Case 1, 2, 4, 7, 10, 12
                            .Line(I * ColBorder2 + 4, 60, I * ColBorder2 + 4, 73)
                        Case Else
                            .Line(I * ColBorder2 + 4, 63, I * ColBorder2 + 4, 73)
                    End Select
                Next I
                ' The sub-heading rule starts at divider 2 because the line number and Q columns
                ' have no sub-headings.
                .Line(4 + ColBorder2 * 2, 63, 107, 63)
                .CurrentY = 63
                .CurrentX = 4.2
                .Write(My.Resources.plotline_Line_Sharp)
                .CurrentX = 14
                .Write(My.Resources.StormApp_Q)
                .CurrentY = 60.5
                .CurrentX = 21
                .Write(My.Resources.plotline_Invert_Elevation)
                .CurrentX = 40
                .Write(My.Resources.plotline_Depth_of_Flow)
                .CurrentX = 60
                .Write(My.Resources.plotline_Hydraulic_Grade_Line)
                .CurrentX = 82
                .Write(My.Resources.plotline_Velocity)
                .CurrentX = 97
                .Write(My.Resources.StormApp_Cover)
                .CurrentY = 64
                .CurrentX = 20.5
                .Write(My.Resources.StormApp_Dn)
                .CurrentX = 27
                .Write(My.Resources.StormApp_Up)
                .CurrentX = 35
                .Write(My.Resources.StormApp_Dn)
                .CurrentX = 42.5
                .Write(My.Resources.StormApp_Up)
                .CurrentX = 50
                .Write(My.Resources.StormApp_Hw)
                .CurrentX = 57.5
                .Write(My.Resources.StormApp_Dn)
                .CurrentX = 64.5
                .Write(My.Resources.StormApp_Up)
                .CurrentX = 71.5
                .Write(My.Resources.StormApp_Jnct)
                .CurrentX = 79
                .Write(My.Resources.StormApp_Dn)
                .CurrentX = 86.5
                .Write(My.Resources.StormApp_Up)
                .CurrentX = 94
                .Write(My.Resources.StormApp_Dn)
                .CurrentX = 101.5
                .Write(My.Resources.StormApp_Up)
                T = String.Empty
                .CurrentY = 66
                ' Units for columns 2 to 14: flow for column 2, velocity for columns 11 and 12,
                ' and feet for the rest. Column 1, the line number, has none.
                For I = 2 To 14
                    Select Case I
                        Case 2
                            T = unitTypeMap.lookUpDisplayString(UnitQ)
                        Case 3 To 10, 13, 14
                            T = unitTypeMap.lookUpDisplayString(UnitFeet)
                        Case 11, 12
                            T = unitTypeMap.lookUpDisplayString(UnitVel)
                    End Select
                    .CurrentX = (I - 1 / 2) * ColBorder2 + 4 - 1.5
                    .Write(T)
                Next I
                T = String.Empty
                .CurrentY = 69.5
                T = String.Empty
                .CurrentY = 69.5
                Grid.Row = 3
                ' Fourteen values are read from Grid row 3, columns 0 to 13, and centred in the
                ' same way as in the inlet table.
                For I = 1 To 14
                    Grid.Col = I - 1
                    T = Grid.Text

                    .CurrentX = (I - 1 / 2) * ColBorder2 + 4
                    .CurrentX = .CurrentX - 1 / 2 * .TextWidth(T)
                    .Write(T)
                Next I
                On Error GoTo ERR1
                .EndDoc()
            End If
        End With
ERR1: 
        On Error GoTo 0
		
	End Sub

	
	''' <summary>
	''' Builds the window text for line SS and prints it centred at the top of Pic. The text is made
	''' from the inlet type label, "in sag" when INLSAG is 1 and "on grade" for any other value, and
	''' the inlet ID when it is not empty.
	''' </summary>
	Public Sub InletTitle()
		Dim strDCurbShape As String
        ' An empty enum string for the curb opening shape falls back to the generic curb inlet
        ' text. Otherwise the shape is inserted into the curb-inlet template.
        strDCurbShape = EnumFuncs.EnumToString(GetType(DCurbOpeningType), DCurbOpening, True)
        If strDCurbShape.Length = 0 Then
            strDCurbShape = My.Resources.Curb_Inlet
        Else
            strDCurbShape = String.Format(My.Resources.Dialog_Curb_Inlet____0_, strDCurbShape)
        End If
		Me.Text = String.Format(My.Resources.StormApp_Line__0____, SS.ToString("0"))
		Select Case INLTYPE(SS)
			Case 0 'node
                Me.Text = Me.Text & My.Resources.StormApp_Manhole
			Case 5 'open channel/headwall
                Me.Text = Me.Text & My.Resources.StormApp_Open___Hdwall
			Case 6 'no junction
                Me.Text = Me.Text & My.Resources.StormApp_No_Junction
			Case Else
				Select Case INLTYPE(SS)
					Case 1
                        Me.Text = Me.Text & strDCurbShape
					Case 2
                        Me.Text = Me.Text & My.Resources.StormApp_Grate_Inlet
					Case 3
						' A combination inlet whose GTL is below its INL is labelled as a sweeper
						' inlet.
						If GTL(SS) < INL(SS) Then
                            Me.Text = Me.Text & My.Resources.StormApp_Combination__Sweeper__Inlet
						Else
                            Me.Text = Me.Text & My.Resources.StormApp_Combination_Inlet
						End If
					Case 4
                        Me.Text = Me.Text & My.Resources.StormApp_Generic_Inlet
					Case 7
                        Me.Text = Me.Text & My.Resources.StormApp_Drop_Curb_Inlet
					Case 8
                        Me.Text = Me.Text & My.Resources.StormApp_Drop_Grate_Inlet
				End Select
		End Select
		If INLSAG(SS) = 1 Then
            Me.Text = Me.Text & My.Resources.StormApp__in_Sag
		Else
            Me.Text = Me.Text & My.Resources.StormApp__on_Grade
		End If
        If INLID(SS) <> String.Empty Then Me.Text = Me.Text & String.Concat(My.Resources.StormApp_BlankLinkBlank, INLID(SS))
        Pic.FontBold = True
		Pic.FontSize = 8
		' Centres the text horizontally. With ScaleLeft 0, ScaleWidth 100 and a text width of 40,
		' CurrentX is 30. CurrentY puts the text half a text height below the top.
		Pic.CurrentX = Pic.ScaleLeft + Pic.ScaleWidth * 0.5 - 0.5 * Pic.TextWidth(Me.Text)
		Pic.CurrentY = Pic.ScaleTop + 0.5 * Pic.TextHeight(Me.Text)
		Pic.Print(Me.Text)
		Pic.FontSize = 8
        Pic.FontBold = False
    End Sub

    ''' <summary>
    ''' Steps to the previous line in LINUM order and wraps from position 1 to LOP. For example,
    ''' LineIndex 1 becomes 0 and is then reset to LOP.
    ''' </summary>
    Private Sub BACK_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BACK.Click

        LineIndex = LineIndex - 1
        If LineIndex < 1 Then LineIndex = LOP
        MAINMOD.PlotLineNo = LINUM(LineIndex)
        Plot()

    End Sub


    ''' <summary>
    ''' Redraws the current view with the present EGL setting.
    ''' </summary>
    Private Sub EGLBUT_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        Plot()

    End Sub


    ''' <summary>
    ''' At the last position it only beeps. Otherwise it jumps to position LOP and redraws.
    ''' </summary>
    Private Sub ENDBUT_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ENDBUT.Click

        If Me.LineIndex = MAINMOD.LOP Then
            Beep()
            Exit Sub
        End If
        LineIndex = LOP
        MAINMOD.PlotLineNo = LINUM(LineIndex)
        Plot()

    End Sub

    ''' <summary>
    ''' Clears PlotLineNo and every zoom flag, so the next opening starts unzoomed, then closes with
    ''' Cancel.
    ''' </summary>
    Private Sub EXITBUT_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles EXITBUT.Click

        MAINMOD.PlotLineNo = 0
        ZoomOn = False
        ImZoomed = False
        ImZoomedBak = False
        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' Runs Profile first and then looks up PlotLineNo in LINUM. LineIndex is set one below the
    ''' matching position before the NEXT handler runs. If nothing matches, LineIndex keeps its
    ''' previous value, and a negative value is raised to 0. Scale factors that are zero or negative
    ''' are reset to 1, and the pan offsets are zeroed.
    ''' </summary>
    Private Sub PLOTLINE_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Dim K As Short
        Dim I As Short

        Profile()
        For I = 1 To LOP
            If LINUM(I) = MAINMOD.PlotLineNo Then
                LineIndex = I - 1
                Exit For
            End If
        Next I
        If LineIndex < 0 Then LineIndex = 0
        If YScaleFactor <= 0 Then YScaleFactor = 1
        If XScaleFactor <= 0 Then XScaleFactor = 1
        PFactorX = 0
        PFactorY = 0
        If MAINMOD.ProjectName <> String.Empty Then
            Text = String.Format(My.Resources.plotline_Storm_Sewer_Layout____0_, MAINMOD.ProjectName)
        Else
            Text = My.Resources.plotline_Storm_Sewer_Layout
        End If
        Me.REDO.Enabled = False

        Me.NEXT_Renamed_ClickEvent(NEXTBUT, New System.EventArgs())

        ' Hides every Image1 picture and gives each one the cursor currently set on the main
        ' menu's PlanPic.
        For K = 0 To Me.Image1.Count - 1
            Me.Image1(K).Visible = False
            Me.Image1(K).Cursor = mainmenu.GetCurrentInstance.PlanPic.Cursor
        Next K
        Plot()
    End Sub

    Private Sub PLOTLINE_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim p As Point = New Point
        ' Centres the form horizontally on the primary screen and vertically within the working
        ' area. BoundsSpecified.Location makes SetBounds ignore the zero size.
        p.X = (Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2
        p.Y = (SystemInformation.WorkingArea.Height - (Me.Height)) / 2
        Me.SetBounds(p.X, p.Y, 0, 0, BoundsSpecified.Location)

        EXITBUT.Font = New Font(EXITBUT.Font, FontStyle.Regular)
        PRINTBUT.Font = New Font(PRINTBUT.Font, FontStyle.Regular)
        REDO.Font = New Font(REDO.Font, FontStyle.Regular)
        ' Maps array slots 1 to 3 to the profile, inlet and plan buttons. Plot and the print code
        ' test slots 1 and 2 and treat anything else as plan.
        RadioButs(1) = RadioButtonProfile
        RadioButs(2) = RadioButtonInlet
        RadioButs(3) = RadioButtonPlan
    End Sub

    Private Sub PLOTLINE_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' Any close that is not OK, such as closing from the window frame, runs the same reset as
        ' the exit button.
        If Me.DialogResult <> System.Windows.Forms.DialogResult.OK Then
            EXITBUT_ClickEvent(EXITBUT, New System.EventArgs())
        End If

    End Sub

End Class
