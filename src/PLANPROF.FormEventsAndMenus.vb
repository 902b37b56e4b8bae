' Runs the storm sewer profile window: it sizes and fills the form, rebuilds the upstream and
' downstream line lists, and sends every redraw through DrawProfile. Shared flags such as
' Plotting, Printing, WriteDXF, Exporting, Preview and ZoomOn are set by one handler and read by
' another or by DrawProfile. Load runs the resize work before PLANPROF_Activated, and export sets
' Exporting so the next Activated call stops early. Mouse dragging on PlanPic sets a zoom window
' in SX1/SX2/SY1/SY2, and the scroll handler slides that window sideways at a fixed width.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Collections.Generic

Partial Friend Class PLANPROF
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
#End Region 


    Private Sub ExitButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ExitButton.Click
        ' Clears Plotting and Xx before closing and reports Cancel; FormClosed sends every close
        ' that isn't OK through this same reset.
        Plotting = 0
        Xx = 0
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub ExportButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ExportButton.Click
        Dim DXFFile As String
        ' Exporting makes the next PLANPROF_Activated call return right after recoloring the
        ' spinners, so it skips rebuilding the lists and redrawing.
        Exporting = True
        ProfExp.ShowDialog()
        Application.DoEvents()
        If CancelPrint = True Then
            Exit Sub
        End If
        ' Only steps after the options dialog fall under this handler; on error it restores the
        ' default cursor, clears WriteDXF, Plotting and Printing, and closes open files.
        On Error GoTo EDONE6
        CMDialog1Save.Title = My.Resources.StormApp_Export_to_DXF
        CMDialog1Save.Filter = My.Resources.StormApp__dxf_Files____dxf_Filter
        CMDialog1Save.FilterIndex = 1
        CMDialog1Save.DefaultExt = "dxf"

        If CMDialog1Save.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        DXFFile = CMDialog1Save.FileName
        If DXFFile = String.Empty Then Exit Sub

        ' Both the DXF file name and the DXF title take the full chosen path.
        DXFFILNPP = CMDialog1Save.FileName
        DXFTitlePP = CMDialog1Save.FileName
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        ' Printing and Plotting are cleared and WriteDXF set to 1 before DrawProfile, so that
        ' drawing runs with only the DXF flag on.
        Plotting = 0
        Printing = 0
        WriteDXF = 1
        Application.DoEvents()
        DrawProfile()
        Application.DoEvents()
        Exit Sub

EDONE6:
        Me.Cursor = System.Windows.Forms.Cursors.Default
        WriteDXF = 0
        Plotting = 0
        Printing = 0
        FileClose()
    End Sub
    Private Sub PLANPROF_Activated()
        ' The spinner colors are reset on every call, even when the export flag makes the rest of
        ' this method stop early.
        SPINSCALEUP.ForeColor = System.Drawing.ColorTranslator.FromOle(RGB(49, 106, 197))
        SPINSCALEDOWN.ForeColor = System.Drawing.ColorTranslator.FromOle(RGB(49, 106, 197))
        SPINXLEFT.ForeColor = System.Drawing.ColorTranslator.FromOle(RGB(49, 106, 197))
        SPINXRIGHT.ForeColor = System.Drawing.ColorTranslator.FromOle(RGB(49, 106, 197))
        If Exporting = True Then
            Exporting = False
            Exit Sub
        End If
        ZoomBox.Visible = False
        UP.Items.Clear()
        DOWN.Items.Clear()
        ' Each list item shows the 1-based line number, then the link ID, or the station of the
        ' line's first point when label button 6 is checked.
        For J = 1 To LOP
            If LabelBut.Item(6).Checked = False Then
                UP.Items.Add(J.ToString("0") & My.Resources.Resources.StormApp_BlankLinkBlank & LID(J))
                DOWN.Items.Add(J.ToString("0") & My.Resources.Resources.StormApp_BlankLinkBlank & LID(J))
            Else
                Sta = USta(1, J)
                ' Splits the station into hundreds and remainder, e.g. Sta 1234.5 gives StaH 12
                ' and StaF 34.5, shown as 12 and 34.50.
                StaH = CShort(Fix(Sta / 100))
                StaF = Sta - (StaH * 100)
                UP.Items.Add(String.Format(My.Resources.planprof__0____Sta__1___2_, J.ToString("0"), StaH.ToString("0"), StaF.ToString("00.00#")))
                DOWN.Items.Add(String.Format(My.Resources.planprof__0____Sta__1___2_, J.ToString("0"), StaH.ToString("0"), StaF.ToString("00.00#")))
            End If
        Next J
        ' Line numbers start at 1 and list indexes at 0: 0 selects the second item, a number past
        ' LOP selects the last, e.g. LOP 8 and DnLineNo 12 give index 7, and any other number n
        ' gives n-1.
        If DnLineNo = 0 Then
            DOWN.SelectedIndex = 1
        Else
            If DnLineNo > LOP Then
                DOWN.SelectedIndex = LOP - 1
            Else
                DOWN.SelectedIndex = DnLineNo - 1
            End If
        End If

        If UpLineNo = 0 Then
            UP.SelectedIndex = 1
        Else
            If UpLineNo > LOP Then
                UP.SelectedIndex = LOP - 1
            Else
                UP.SelectedIndex = UpLineNo - 1
            End If
        End If
        Application.DoEvents()
        ' Only an enabled XCOMBO is refilled; the metric list drops 500 and adds 5 at the low end.
        If XCOMBO.Enabled = True Then
            XCOMBO.Items.Clear()
            Select Case GoMetric
                Case False
                    XCOMBO.Items.Add("10")
                    XCOMBO.Items.Add("25")
                    XCOMBO.Items.Add("50")
                    XCOMBO.Items.Add("100")
                    XCOMBO.Items.Add("200")
                    XCOMBO.Items.Add("500")
                Case True
                    XCOMBO.Items.Add("5")
                    XCOMBO.Items.Add("10")
                    XCOMBO.Items.Add("25")
                    XCOMBO.Items.Add("50")
                    XCOMBO.Items.Add("100")
                    XCOMBO.Items.Add("200")
            End Select
        End If
        MENUCUT1.Text = CDescr(1)
        MENUCUT2.Text = CDescr(2)
        MENUCUT3.Text = CDescr(3)
        ' Calling the cut menu's handler syncs the cut items with CurrentCalc before the first
        ' drawing.
        MENUCUT_Click(MENUCUT, New System.EventArgs())
        ZoomOn = False
        If ProjectName <> String.Empty Then
            Me.Text = String.Format(My.Resources.planprof_Storm_Sewer_Profile____0_, ProjectName)
        Else
            Me.Text = My.Resources.planprof_Storm_Sewer_Profile
        End If
        DrawProfile()

    End Sub
	Private Sub PLANPROF_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		Dim MaxPixelsY As Integer = System.Windows.Forms.SystemInformation.WorkingArea.Height
        'form is the desired size of the form when maximized
        If System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width <= 800 Then
            ' Screens 800 wide or narrower get an 800x600 form, wider ones 1024x768; the height is
            ' capped at the working area.
            Me.Width = 800
            If MaxPixelsY < 600 Then Me.Height = MaxPixelsY Else Me.Height = 600
        Else
            Me.Width = 1024
            If MaxPixelsY < 768 Then Me.Height = MaxPixelsY Else Me.Height = 768
        End If
        ' Only X and Y are applied, which centers the form across the screen width and within the
        ' working area height.
        Me.SetBounds((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2, (MaxPixelsY - Me.Height) / 2, 0, 0, System.Windows.Forms.BoundsSpecified.X Or System.Windows.Forms.BoundsSpecified.Y)

		UpLineNo = 1
		DnLineNo = 1
        Dim FS As System.Drawing.Font = New System.Drawing.Font(LabelBut(X).Font, FontStyle.Regular)
        For X = 0 To 5
            LabelBut(X).Font = FS
        Next X
        ' After the loop X is 6, so the bold font is built from LabelBut(6)'s own font.
        FS = New System.Drawing.Font(LabelBut(X).Font, FontStyle.Bold)
        LabelBut(6).Font = FS
        ExitButton.Font = New System.Drawing.Font(ExitButton.Font, System.Drawing.FontStyle.Regular)
        ExportButton.Font = New System.Drawing.Font(ExportButton.Font, System.Drawing.FontStyle.Regular)
        PrintButton.Font = New System.Drawing.Font(PrintButton.Font, System.Drawing.FontStyle.Regular)
        RedoButton.Font = New System.Drawing.Font(RedoButton.Font, System.Drawing.FontStyle.Regular)

        ' The resize work (the picture's graphics, the label font, a first drawing that takes the
        ' run PPDOWN to PPUP into DOWN and UP) must come before Activated's, and a form already at
        ' its size gets no Resize event here.
        PLANPROF_Resize(Me, New System.EventArgs())
        PLANPROF_Activated()
	End Sub

    Private Sub PlanPic_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PlanPic.MouseDown
        ' A press anchors a 1x1 zoom box at the cursor; MouseMove grows it from this corner.
        ZoomBox.Top = e.Y
        ZoomBox.Left = e.X
        ZoomBox.Width = 1
        ZoomBox.Height = 1
    End Sub
    Private Sub PlanPic_MouseMove(ByVal eventSender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PlanPic.MouseMove
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            Me.Cursor = System.Windows.Forms.Cursors.Cross
            ZoomOn = True
            ' Dragging left or up gives a negative width or height, which is why MouseUp compares
            ' absolute values.
            ZoomBox.Width = (e.X - ZoomBox.Left)
            ZoomBox.Height = (e.Y - ZoomBox.Top)
            ZoomBox.Visible = True
        End If
    End Sub
    Private Sub PlanPic_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles PlanPic.MouseUp
        ' The box size is converted from unit mode 3 into PlanPic's scale; a box narrower than SCX
        ' or shorter than YSCALE is rejected with a beep and a plain redraw.
        If Math.Abs(PlanPic.ScaleX(ZoomBox.Width, 3, PlanPic.ScaleMode)) < SCX Or Math.Abs(PlanPic.ScaleY(ZoomBox.Height, 3, PlanPic.ScaleMode)) < YSCALE Then
            ZoomOn = False
            VB.Beep()
            ZoomBox.Visible = False
            PlanPic.Refresh()
            DrawProfile()
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If
        If ZoomOn = True Then
            ' The box corners become drawing coordinates by adding the picture's ScaleLeft and
            ' ScaleTop offsets; SetScroll then runs before the zoomed drawing.
            SX1 = PlanPic.ScaleX(ZoomBox.Left, 3, PlanPic.ScaleMode) + PlanPic.ScaleLeft
            SX2 = PlanPic.ScaleX(ZoomBox.Left + ZoomBox.Width, 3, PlanPic.ScaleMode) + PlanPic.ScaleLeft
            SY1 = (PlanPic.ScaleY(ZoomBox.Top, 3, PlanPic.ScaleMode) + PlanPic.ScaleTop) * 1.02
            SY2 = PlanPic.ScaleY(ZoomBox.Top + ZoomBox.Height, 3, PlanPic.ScaleMode) + PlanPic.ScaleTop
            ZoomBox.Visible = False
            PlanPic.Refresh()
            SetScroll()
            DrawProfile()
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End If
    End Sub
	Private Sub PLANPROF_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
		
		PlanPic.CreateHydroGraphics()
		' The graphics are recreated for the new size before the redraw. The first resize comes
		' while InitializeComponent sizes the form, before the constructor fills LabelBut, which
		' DrawProfile reads; the first drawing then waits for Load.
		If LabelBut.Count > 0 Then RedoButton_Click(RedoButton, New System.EventArgs())
	End Sub
    Private Sub PLANPROF_FormClosed(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Me.DialogResult <> Windows.Forms.DialogResult.OK Then
            ExitButton_Click(ExitButton, New System.EventArgs())
        End If
    End Sub


    Private Sub HScroll1_Change(ByVal newScrollValue As Integer)
        ' Change = 1 blocks the scroll from redrawing.
        If Change = 1 Then Exit Sub
        DIFFX = SX2 - SX1
        ' The window keeps its width and slides by a percentage of it from InitialScrollSX2, e.g.
        ' SX1 100, SX2 300, start 300 and value 25 give SX2 350 and SX1 150.
        SX2 = InitialScrollSX2 + (newScrollValue * 0.01 * DIFFX)
        SX1 = SX2 - DIFFX
        ' ZoomOn stays true only for this one drawing, so DrawProfile uses the shifted window.
        ZoomOn = True
        DrawProfile()
        ZoomOn = False
    End Sub
    Private Sub LabelBut_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _LabelBut_0.CheckedChanged, _LabelBut_10.CheckedChanged, _LabelBut_1.CheckedChanged, _LabelBut_2.CheckedChanged, _LabelBut_3.CheckedChanged, _LabelBut_4.CheckedChanged, _LabelBut_5.CheckedChanged, _LabelBut_6.CheckedChanged
        ' Buttons with an ImageList show image 1 when checked and image 0 when not.
        If eventSender.ImageList IsNot Nothing Then
            If eventSender.Checked Then
                eventSender.ImageIndex = 1
            Else
                eventSender.ImageIndex = 0
            End If
        End If
        Dim Index As Short = LabelBut.IndexOf(eventSender)

        ' Button 6 switches the list text between link IDs and stations; the current run is saved
        ' in PPDOWN and PPUP first, since clearing the lists loses the selection and DrawProfile
        ' takes that run back into DOWN and UP.
        If Index = 6 Then
            PPDOWN = DnLineNo
            PPUP = UpLineNo
            UP.Items.Clear()
            DOWN.Items.Clear()
            For J = 1 To LOP
                If LabelBut.Item(6).Checked = False Then
                    UP.Items.Add(J.ToString("0") & My.Resources.Resources.StormApp_BlankLinkBlank & LID(J))
                    DOWN.Items.Add(J.ToString("0") & My.Resources.Resources.StormApp_BlankLinkBlank & LID(J))
                Else
                    Sta = USta(1, J)
                    StaH = CShort(Fix(Sta / 100))
                    StaF = Sta - (StaH * 100)
                    UP.Items.Add(String.Format(My.Resources.planprof__0____Sta__1___2_, J.ToString("0"), StaH.ToString("0"), StaF.ToString("00.00#")))
                    DOWN.Items.Add(String.Format(My.Resources.planprof__0____Sta__1___2_, J.ToString("0"), StaH.ToString("0"), StaF.ToString("00.00#")))
                End If
            Next J
        End If
        DrawProfile()
    End Sub
    Public Sub MENUCUT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MENUCUT.Click
        ' The cut items can be chosen only when CurrentCalc is true; otherwise the off item is
        ' forced on.
        MENUCUT1.Enabled = CurrentCalc
        MENUCUT2.Enabled = CurrentCalc
        MENUCUT3.Enabled = CurrentCalc
        If Not CurrentCalc Then
            MENUCUT1.Checked = False
            MENUCUT2.Checked = False
            MENUCUT3.Checked = False
            MENUCUTOFF.Checked = True
        End If
    End Sub
    Public Sub MENUCUT1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MENUCUT1.Click
        ' The three cut items and the off item act as one choice group: each click checks one,
        ' unchecks the rest and redraws.
        MENUCUT1.Checked = True
        MENUCUT2.Checked = False
        MENUCUT3.Checked = False
        MENUCUTOFF.Checked = False
        DrawProfile()
    End Sub
    Public Sub MENUCUT2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MENUCUT2.Click
        MENUCUT1.Checked = False
        MENUCUT2.Checked = True
        MENUCUT3.Checked = False
        MENUCUTOFF.Checked = False
        DrawProfile()
    End Sub
    Public Sub MENUCUT3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MENUCUT3.Click
        MENUCUT1.Checked = False
        MENUCUT2.Checked = False
        MENUCUT3.Checked = True
        MENUCUTOFF.Checked = False
        DrawProfile()
    End Sub
    Public Sub MENUCUTOFF_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MENUCUTOFF.Click
        MENUCUT1.Checked = False
        MENUCUT2.Checked = False
        MENUCUT3.Checked = False
        MENUCUTOFF.Checked = True
        DrawProfile()
    End Sub
    Public Sub MNUDRAW_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUDRAW.Click
        RedoButton_Click(RedoButton, New System.EventArgs)
    End Sub
    Public Sub MNUEXIT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUEXIT.Click
        ExitButton_Click(ExitButton, New System.EventArgs)
    End Sub
    Public Sub MNUEXPORT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUEXPORT.Click
        ExportButton_Click(ExportButton, New System.EventArgs)
    End Sub
    Public Sub MNUHELPCONTENTS_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUHELPCONTENTS.Click
        ShowHelp(Me.Handle, 900)
    End Sub
    Public Sub MNUOPTIONS_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUOPTIONS.Click
        ' The cut menu is disabled while station labels are on.
        If LabelBut.Item(6).Checked = True Then
            MENUCUT.Enabled = False
        Else
            MENUCUT.Enabled = True
        End If
    End Sub

    Public Sub MNUPreview_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUPreview.Click, PreviewToolStripMenuItem.Click
        ' Preview is set first and then the printer handler runs, so preview and print share one
        ' path.
        Preview = True
        MNUPrinter_Click(MNUPrinter, New System.EventArgs())
    End Sub
    Public Sub MNUPRINT_Opening(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUPrint.DropDownOpening
        ' Each time the print menu opens, Preview is reset so a plain print doesn't inherit an
        ' earlier preview, and both preview items are disabled while a zoom is active.
        Preview = False
        If ZoomOn = True Then
            MNUPreview.Enabled = False
            PreviewToolStripMenuItem.Enabled = False
        Else
            MNUPreview.Enabled = True
            PreviewToolStripMenuItem.Enabled = True
        End If
    End Sub
End Class
