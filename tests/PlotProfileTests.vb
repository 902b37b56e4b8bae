Imports System.Drawing
Imports System.Reflection
Imports System.Windows.Forms
Imports Storm

''' <summary>
''' The line plot (PLOTLINE) and the profile along a run of lines (PLANPROF), with printing and the
''' profile's DXF export, on a network made by hand with its results filled in as a run of the
''' hydraulics leaves them.
''' </summary>
Public Class PlotProfileTests

    ''' <summary>
    ''' Four lines: 1 is the outfall line, 2 runs up from it, 3 and 4 branch off line 2. Line 2 ends
    ''' at a curb inlet on grade, line 3 at a grate, lines 1 and 4 at manholes. The results (grade
    ''' lines, depths, velocities, inlet flows) are what a computed network holds.
    ''' </summary>
    Private Shared Function MakeNetwork() As MainWindow
        Dim Window As MainWindow = OpenMainWindow()
        LOP = 4
        Dim Dn() As Short = {0, 0, 1, 2, 2}
        Dim Len() As Single = {0, 100, 150, 120, 80}
        Dim Turn() As Single = {0, 0, 0, 30, -60}
        Dim InvDn() As Single = {0, 100.0F, 100.7F, 101.65F, 101.7F}
        Dim Rise() As Single = {0, 2.0F, 1.5F, 1.25F, 1.25F}
        Dim GrDn() As Single = {0, 106.0F, 107.0F, 108.5F, 108.5F}
        Dim GrUp() As Single = {0, 107.0F, 108.5F, 109.5F, 109.0F}
        Dim Junction() As Short = {0, 0, 1, 2, 0}
        Dim Q() As Single = {0, 12.0F, 9.0F, 4.0F, 3.5F}
        Dim HglDn() As Single = {0, 102.0F, 102.8F, 103.6F, 103.6F}
        Dim HglUp() As Single = {0, 102.6F, 103.4F, 103.9F, 103.8F}
        Dim HglJ() As Single = {0, 102.75F, 103.55F, 104.0F, 103.9F}
        Dim Head() As Single = {0, 0.35F, 0.3F, 0.2F, 0.15F}
        ' The geometry arrays grow with the lines, as adding a line on the plan does.
        ReDim BEARING(LOP), XCRD(LOP), YCRD(LOP), XCRDD(LOP), YCRDD(LOP), LXC(LOP), LYC(LOP)
        XCRDD(1) = 1000 : YCRDD(1) = 1000
        For X As Short = 1 To 4
            DNSLN(X) = Dn(X) : RLC(X) = Len(X) : ANG(X) = Turn(X)
            SLINV(X) = 0.005F
            INVD(X) = InvDn(X) : INVU(X) = InvDn(X) + Len(X) * SLINV(X)
            PRISE(X) = Rise(X) : PSPAN(X) = Rise(X) : LTYPE(X) = LineType.StormApp_Cir : Nb(X) = 1
            GED(X) = GrDn(X) : GE(X) = GrUp(X)
            INLTYPE(X) = Junction(X) : StrType(X) = StructureType.StormApp_Cir : StrLen(X) = 4 : StrWid(X) = 4
            LID(X) = String.Empty : INLID(X) = String.Empty
            QCH(X) = Q(X)
            HGDN(X) = HglDn(X) : HGUP(X) = HglUp(X) : HGJ(X) = HglJ(X)
            EGD(X) = HglDn(X) + Head(X) : EGU(X) = HglUp(X) + Head(X) : EGJ(X) = HglJ(X) + Head(X)
            DEPD(X) = Math.Min(HglDn(X) - INVD(X), Rise(X)) : DEPU(X) = Math.Min(HglUp(X) - INVU(X), Rise(X))
            VDN(X) = 4.5F : VUP(X) = 4.0F
            JL(X) = HglJ(X) - HglUp(X)
            Jump(X) = False
        Next X
        ' The inlets of lines 2 (curb) and 3 (grate), both on grade.
        For X As Short = 2 To 3
            QIN(X) = 2.0F : QCO(X) = 0.5F : QC(X) = 1.8F : QBY(X) = 0.7F : DNINL(X) = 1 : INLSAG(X) = 0
            INL(X) = 10 : INTH(X) = 6 : DEPINL(X) = 2 : GTL(X) = 2 : GTW(X) = 2
            INGW(X) = 2 : INGS(X) = 0.01F : INSW(X) = 0.05F : INSX(X) = 0.02F : GUTTERNV(X) = 0.016F
            GutterDepth(X) = 0.25F : GutterSpread(X) = 8.5F : InletDepth(X) = 0.35F : InletSpread(X) = 9.0F
        Next X
        ComputeCoords(1)
        CurrentCalc = True
        Return Window
    End Function

    ''' <summary>The line plot as the main window's PLOTBUT shows it (PlotLineNo set), but not modal.</summary>
    Private Shared Function OpenPlotLine(ByVal LineNo As Short) As PLOTLINE
        PlotLineNo = LineNo
        Dim Plot As PLOTLINE = Storm.My.MyProject.Forms.PLOTLINE
        Plot.Show()
        ' Activated comes from the window manager, which the test display lacks.
        Raise(Plot, "OnActivated", EventArgs.Empty)
        Return Plot
    End Function

    ''' <summary>The profile as the main window's PROFBUT shows it (PPDOWN and PPUP set), but not modal.</summary>
    Private Shared Function OpenProfile(ByVal DnLine As Short, ByVal UpLine As Short) As PLANPROF
        PPDOWN = DnLine
        PPUP = UpLine
        Dim Prof As PLANPROF = Storm.My.MyProject.Forms.PLANPROF
        Prof.Show()
        Application.DoEvents()
        Return Prof
    End Function

    ''' <summary>Raises a control's event as the mouse, a click or the window manager would, through its On... method.</summary>
    Private Shared Sub Raise(ByVal Target As Control, ByVal OnEvent As String, ByVal Args As EventArgs)
        Target.GetType().GetMethod(OnEvent, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Target, {Args})
        Application.DoEvents()
    End Sub

    Private Shared Function Snapshot(ByVal Picture As PictureBox) As Bitmap
        Return New Bitmap(Picture.Image)
    End Function

    Private Shared Function Count(ByVal Picture As Bitmap, ByVal Colour As Integer) As Integer
        Dim Wanted As Integer = ColorTranslator.FromOle(Colour).ToArgb()
        Dim N As Integer = 0
        For Y As Integer = 0 To Picture.Height - 1
            For X As Integer = 0 To Picture.Width - 1
                If Picture.GetPixel(X, Y).ToArgb() = Wanted Then N += 1
            Next X
        Next Y
        Return N
    End Function

    Private Shared Function Same(ByVal A As Bitmap, ByVal B As Bitmap) As Boolean
        If A.Size <> B.Size Then Return False
        For Y As Integer = 0 To A.Height - 1 Step 2
            For X As Integer = 0 To A.Width - 1
                If A.GetPixel(X, Y) <> B.GetPixel(X, Y) Then Return False
            Next X
        Next Y
        Return True
    End Function

    ''' <summary>
    ''' Answers the dialogs of a print or an export as a user would: a printer is chosen in the print
    ''' dialog (the machine has none, so its name is typed into the dialog's settings), the export
    ''' options are confirmed, the file name is typed into the save dialog, and messages get OK.
    ''' </summary>
    Private Shared Function Answer(ByVal Dialog As Form, Optional ByVal FileName As String = "") As DialogResult
        Dim Common As Object = Nothing
        Dim Kind As Type = Dialog.GetType()
        While Kind IsNot Nothing And Common Is Nothing
            Dim Owner As FieldInfo = Kind.GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.DeclaredOnly)
            If Owner IsNot Nothing Then Common = Owner.GetValue(Dialog)
            Kind = Kind.BaseType
        End While
        If TypeOf Common Is PrintDialog Then
            GetType(Printing.PrinterSettings).GetField("printer_name", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(CType(Common, PrintDialog).PrinterSettings, "Test printer")
        ElseIf TypeOf Common Is SaveFileDialog Then
            Dim Controls As New List(Of Control)
            Dim Walk As Action(Of Control) = Sub(c)
                                                 For Each Child As Control In c.Controls
                                                     Controls.Add(Child) : Walk(Child)
                                                 Next
                                             End Sub
            Walk(Dialog)
            Controls.OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = FileName
            Controls.OfType(Of Button)().First(Function(b) b.Text = "Save").PerformClick()
        ElseIf TypeOf Dialog Is ProfExp Then
            CType(Dialog, ProfExp).OK.PerformClick()
        End If
        Return DialogResult.OK
    End Function

    Private Shared Function PrintedPages() As String()
        Return IO.Directory.GetFiles(IO.Path.GetTempPath(), "StormPrint_*_page*.png")
    End Function

    <Fact>
    Public Sub TheLinePlotShowsTheLineWithItsGradeLinesAndTogglesTheEGL()
        Using Window As MainWindow = MakeNetwork()
            Dim Shown As New List(Of String)
            Dim Red As Integer, EglEnabled, EglChanges, EglGoes As Boolean
            EL = 2
            Using New DialogAnswerer(Function(f) DialogAnswerer.Later(f, Sub()
                                                                              Dim Plot As PLOTLINE = CType(f, PLOTLINE)
                                                                              ' Activated comes from the window manager, which the test display lacks.
                                                                              Raise(Plot, "OnActivated", EventArgs.Empty)
                                                                              Shown.Add(Plot.PlanPanel.Text)
                                                                              Plot.Grid.Row = 3
                                                                              Plot.Grid.Col = 0
                                                                              Shown.Add(Plot.Grid.Text)
                                                                              Plot.Grid.Col = 7
                                                                              Shown.Add(Plot.Grid.Text)
                                                                              Dim Before As Bitmap = Snapshot(Plot.Pic)
                                                                              Red = Count(Before, QBColor(12))
                                                                              EglEnabled = Plot.EGLBox.Enabled
                                                                              Plot.EGLBox.Checked = True
                                                                              Application.DoEvents()
                                                                              EglChanges = Not Same(Before, Snapshot(Plot.Pic))
                                                                              Plot.EGLBox.Checked = False
                                                                              Application.DoEvents()
                                                                              EglGoes = Same(Before, Snapshot(Plot.Pic))
                                                                              Plot.EXITBUT.PerformClick()
                                                                          End Sub))
                Window.Panel1.PLOTBUT.PerformClick()
            End Using
            ' The form was shown modally from the one instance the program keeps; the next test
            ' starts with a new one.
            Storm.My.MyProject.Forms.PLOTLINE = Nothing
            Assert.StartsWith(String.Format(Storm.My.Resources.StormApp_Line__0_, "2"), Shown(0))
            Assert.Equal({"2", 102.8F.ToString(UnitFormat)}, Shown.Skip(1).ToArray())
            Assert.True(Red > 100)
            Assert.True(EglEnabled And EglChanges And EglGoes)
            Window.Close()
        End Using
    End Sub

    <Fact>
    Public Sub TheLinePlotStepsThroughTheLinesInTheirRunOrder()
        Using Window As MainWindow = MakeNetwork()
            Dim Plot As PLOTLINE = OpenPlotLine(2)
            Dim Seen As New List(Of Short)
            For Each B As Button In {Plot.NEXTBUT, Plot.NEXTBUT, Plot.NEXTBUT, Plot.BACK, Plot.HOMEBUT, Plot.ENDBUT}
                B.PerformClick()
                Application.DoEvents()
                Seen.Add(PlotLineNo)
            Next B
            Assert.Equal(New Short() {3, 4, 1, 4, 1, 4}, Seen.ToArray())
            Assert.StartsWith(String.Format(Storm.My.Resources.StormApp_Line__0_, "4"), Plot.PlanPanel.Text)
            Plot.EXITBUT.PerformClick()
            Assert.True(Plot.IsDisposed)
            Assert.Equal(0S, PlotLineNo)
            Window.Close()
        End Using
    End Sub

    <Fact>
    Public Sub TheLinePlotZoomsOnAClickAndRedrawsTheWholeLine()
        Using Window As MainWindow = MakeNetwork()
            Dim Plot As PLOTLINE = OpenPlotLine(2)
            Dim Whole As Bitmap = Snapshot(Plot.Pic)
            Plot.ZOOMBUT.PerformClick()
            Dim Centre As New MouseEventArgs(MouseButtons.Left, 1, 380, 170, 0)
            Raise(Plot.Pic, "OnMouseMove", Centre)
            Raise(Plot.Pic, "OnMouseClick", Centre)
            Raise(Plot.Pic, "OnMouseUp", Centre)
            Assert.True(Plot.HScroll1.Visible)
            Dim Zoomed As Bitmap = Snapshot(Plot.Pic)
            Assert.False(Same(Whole, Zoomed))
            Plot.ZOOMOUTBUT.PerformClick()
            Assert.False(Same(Zoomed, Snapshot(Plot.Pic)))
            Plot.REDRAW.PerformClick()
            Assert.False(Plot.HScroll1.Visible)
            Assert.True(Same(Whole, Snapshot(Plot.Pic)))
            Plot.Close()
            Window.Close()
        End Using
    End Sub

    <Fact>
    Public Sub AVerticalScaleTypedInTheExportOptionsIsKeptWhenTheFieldIsLeft()
        ' A user types 1 in = 40000 as the vertical scale of the profile's DXF export and tabs on:
        ' the field keeps 40000.
        Using Window As MainWindow = MakeNetwork()
            Dim Prof As PLANPROF = OpenProfile(1, 3)
            Dim Shown As String = Nothing, Failure As Exception = Nothing
            Using New DialogAnswerer(Function(f)
                                         Dim Options As ProfExp = CType(f, ProfExp)
                                         Try
                                             Options.VSCALE.Focus()
                                             Options.VSCALE.Text = "40000"
                                             Options.TextScaleS.Focus()
                                             Shown = Options.VSCALE.Text
                                         Catch ex As Exception
                                             Failure = ex
                                         End Try
                                         Return DialogResult.Cancel
                                     End Function)
                Prof.ExportButton.PerformClick()
            End Using
            Assert.Null(Failure)
            Assert.Equal("40000", Shown)
            Prof.Close()
            Window.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ASecondPressOfZoomFromTheKeyboardEndsTheZoom()
        ' A user presses Zoom on the line plot and then presses it again from the keyboard: zoom
        ' mode ends, so moving the mouse over the plot draws no zoom box.
        Using Window As MainWindow = MakeNetwork()
            Dim Plot As PLOTLINE = OpenPlotLine(2)
            Plot.ZOOMBUT.PerformClick()
            Plot.ZOOMBUT.PerformClick()
            Assert.Equal(Cursors.Default, Plot.Cursor)
            Dim Whole As Bitmap = Snapshot(Plot.Pic)
            Raise(Plot.Pic, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 380, 170, 0))
            Assert.True(Same(Whole, Snapshot(Plot.Pic)))
            Plot.Close()
            Window.Close()
        End Using
    End Sub

    <Fact>
    Public Sub TheInletViewFillsTheInletTableAndTogglesTheFlatSection()
        Using Window As MainWindow = MakeNetwork()
            Dim Plot As PLOTLINE = OpenPlotLine(2)
            Plot.RadioButtonInlet.Checked = True
            Application.DoEvents()
            Assert.Equal(17, Plot.Grid.Cols)
            Plot.Grid.Row = 3
            Dim Row As New List(Of String)
            For C As Integer = 0 To 16
                Plot.Grid.Col = C
                Row.Add(Plot.Grid.Text)
            Next C
            Assert.Equal({"2", "2.00", "0.50", "1.80", "0.70", "10.00", "2.0", "6.0", "2.00", "0.010", "0.050", "0.020", "0.25", "0.18", "8.50", "9.00", "1"}, Row.ToArray())
            Assert.True(Plot.ThreeDBox.Visible)
            Dim CutAway As Bitmap = Snapshot(Plot.Pic)
            Plot.ThreeDBox.Checked = True
            Application.DoEvents()
            Assert.Equal(Storm.My.Resources.plotline_3D, Plot.ThreeDBox.Text)
            Assert.False(Same(CutAway, Snapshot(Plot.Pic)))
            Plot.Close()
            Window.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ThePlanViewShowsEveryLineAndAnIconLeadsToItsLine()
        Using Window As MainWindow = MakeNetwork()
            Dim Plot As PLOTLINE = OpenPlotLine(2)
            Plot.RadioButtonPlan.Checked = True
            Application.DoEvents()
            Assert.False(Plot.Grid.Visible)
            Assert.Equal({False, True, True, True, True, False}, {Plot._Image1_0.Visible, Plot._Image1_1.Visible, Plot._Image1_2.Visible, Plot._Image1_3.Visible, Plot._Image1_4.Visible, Plot._Image1_5.Visible})
            ' Lines run east from the outfall, so each icon on the main run lies right of the last.
            Assert.True(Plot._Image1_1.Left < Plot._Image1_2.Left And Plot._Image1_2.Left < Plot._Image1_3.Left)
            Assert.True(Count(Snapshot(Plot.Pic), RGB(255, 0, 0)) > 50)
            Raise(Plot._Image1_3, "OnClick", EventArgs.Empty)
            Assert.Equal(3S, PlotLineNo)
            Assert.StartsWith(String.Format(Storm.My.Resources.StormApp_Line__0_, "3"), Plot.PlanPanel.Text)
            Plot.Close()
            Window.Close()
        End Using
    End Sub

    <Fact>
    Public Sub TheLinePlotPrintsTheProfileOnALandscapePage()
        Using Window As MainWindow = MakeNetwork()
            Dim Plot As PLOTLINE = OpenPlotLine(2)
            Dim Before As String() = PrintedPages()
            Using Answerer As New DialogAnswerer(Function(f) Answer(f))
                Plot.PRINTBUT.PerformClick()
                Assert.Equal({"Printing complete."}, Answerer.Messages.ToArray())
            End Using
            Dim Pages As String() = PrintedPages().Except(Before).ToArray()
            Assert.Single(Pages)
            Using Page As Image = Image.FromFile(Pages(0))
                Assert.True(Page.Width > Page.Height)
                Assert.True(Count(New Bitmap(Page), QBColor(12)) > 100)
            End Using
            Plot.Close()
            Window.Close()
        End Using
    End Sub

    <Fact>
    Public Sub TheProfileShowsTheChosenRunOfLines()
        Using Window As MainWindow = MakeNetwork()
            Dim Prof As PLANPROF = OpenProfile(1, 3)
            Assert.StartsWith("1", Prof.DOWN.Text)
            Assert.StartsWith("3", Prof.UP.Text)
            Dim Run13 As Bitmap = Snapshot(Prof.PlanPic)
            Assert.True(Count(Run13, RGB(255, 0, 0)) > 100)
            Prof.UP.Text = "2"
            Prof.RedoButton.PerformClick()
            Assert.StartsWith("2", Prof.UP.Text)
            Assert.False(Same(Run13, Snapshot(Prof.PlanPic)))
            Prof.Close()
            Window.Close()
        End Using
    End Sub

    <Fact>
    Public Sub TheLineMenusProfileItemOpensTheProfile()
        Using Window As MainWindow = MakeNetwork()
            Dim Shown As String = Nothing
            Using Answerer As New DialogAnswerer(Function(f)
                                                     If TypeOf f Is PLANPROF Then Shown = CType(f, PLANPROF).UP.Text
                                                     Return DialogResult.Cancel
                                                 End Function)
                Window.Panel1.MNULine.PerformClick()
                Window.Panel1.MNUPROF.PerformClick()
            End Using
            ' On the plan no line is chosen, so the profile is that of line 1.
            Assert.StartsWith("1", Shown)
            Assert.Equal(0S, PPUP)
            Window.Close()
        End Using
    End Sub

    <Fact>
    Public Sub TheProfileZoomsOnTheDraggedBox()
        Using Window As MainWindow = MakeNetwork()
            Dim Prof As PLANPROF = OpenProfile(1, 3)
            Dim Whole As Bitmap = Snapshot(Prof.PlanPic)
            Raise(Prof.PlanPic, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 200, 300, 0))
            Raise(Prof.PlanPic, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 600, 550, 0))
            Assert.True(Prof.ZoomBox.Visible)
            Raise(Prof.PlanPic, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 600, 550, 0))
            Assert.False(Prof.ZoomBox.Visible)
            Assert.True(Prof.HScroll1.Visible)
            Assert.False(Same(Whole, Snapshot(Prof.PlanPic)))
            Prof.RedoButton.PerformClick()
            Assert.False(Prof.HScroll1.Visible)
            Assert.True(Same(Whole, Snapshot(Prof.PlanPic)))
            Prof.Close()
            Window.Close()
        End Using
    End Sub

    <Fact>
    Public Sub TheProfilePrintsOnALandscapePage()
        Using Window As MainWindow = MakeNetwork()
            Dim Prof As PLANPROF = OpenProfile(1, 3)
            Dim Before As String() = PrintedPages()
            Using Answerer As New DialogAnswerer(Function(f) Answer(f))
                Prof.SendToPrinterToolStripMenuItem.PerformClick()
                Assert.Equal({Storm.My.Resources.StormApp_Printing_complete_}, Answerer.Messages.ToArray())
            End Using
            Dim Pages As String() = PrintedPages().Except(Before).ToArray()
            Assert.Single(Pages)
            Using Page As Image = Image.FromFile(Pages(0))
                Assert.True(Page.Width > Page.Height)
                Assert.True(Count(New Bitmap(Page), RGB(255, 0, 0)) > 100)
            End Using
            Prof.Close()
            Window.Close()
        End Using
    End Sub

    <Fact>
    Public Sub TheProfilePreviewShowsOnePage()
        Using Window As MainWindow = MakeNetwork()
            Dim Prof As PLANPROF = OpenProfile(1, 3)
            Dim Shown As String = Nothing
            Dim Before As String() = PrintedPages()
            ' The preview's page boxes record into a metafile, which Mono does not play back, so
            ' what the preview says of its pages is what can be looked at here.
            Using Answerer As New DialogAnswerer(Function(f)
                                                     If TypeOf f Is PrintPreview Then
                                                         Shown = CType(f, PrintPreview).Page.Text
                                                         Return DialogResult.Cancel
                                                     End If
                                                     Return DialogResult.OK
                                                 End Function)
                Prof.MNUPreview.PerformClick()
                Assert.Empty(Answerer.Messages)
            End Using
            Assert.Equal(String.Format(Storm.My.Resources.PrintPreview_Page__0___1_, 1, 1), Shown)
            ' Closing the preview without printing prints nothing.
            Assert.False(Preview)
            Assert.Empty(PrintedPages().Except(Before))
            Prof.Close()
            Window.Close()
        End Using
    End Sub

    <Fact>
    Public Sub TheProfileExportsItsLinesToDXF()
        Using Window As MainWindow = MakeNetwork()
            Dim Prof As PLANPROF = OpenProfile(1, 3)
            Dim FileName As String = IO.Path.Combine(LocalRootFolder, "profile.dxf")
            Using Answerer As New DialogAnswerer(Function(f) Answer(f, FileName))
                Prof.ExportButton.PerformClick()
                Assert.Equal({Storm.My.Resources.planprof_DXF_Export_was_successful_}, Answerer.Messages.ToArray())
            End Using
            ' The file is pairs of lines, a group code and its value; entities start at code 0.
            Dim Lines As String() = IO.File.ReadAllLines(FileName)
            Dim Entities As New List(Of Dictionary(Of String, String))
            For I As Integer = 0 To Lines.Length - 2 Step 2
                If Lines(I).Trim() = "0" Then Entities.Add(New Dictionary(Of String, String))
                Entities.Last()(Lines(I).Trim()) = Lines(I + 1).Trim()
            Next I
            Assert.Equal({"SECTION", "ENDSEC", "EOF"}, {Entities.First()("0"), Entities(Entities.Count - 2)("0"), Entities.Last()("0")})
            Dim Drawn = Entities.Where(Function(e) e.ContainsKey("8")).ToList()
            Assert.Equal({"STORMBORDER", "STORMGRID", "STORMGRND", "STORMHGL", "STORMLABELS", "STORMPROFILE"}, Drawn.Select(Function(e) e("8")).Distinct().OrderBy(Function(n) n).ToArray())
            ' The ground is one segment a line, and the HGL two for the outfall line and three for
            ' each other line (across the structure, along the pipe, across the next structure).
            Assert.Equal(3, Drawn.Where(Function(e) e("8") = "STORMGRND").Count())
            Dim Hgl = Drawn.Where(Function(e) e("8") = "STORMHGL").ToList()
            Assert.Equal(8, Hgl.Count)
            ' Elevations are drawn ten times exaggerated (1 in = 50 ft across, 5 ft down), so each
            ' pipe's HGL segment rises ten times HGUP - HGDN over its length between structures.
            For X As Short = 1 To 3
                Dim Rise As Single = 10 * (HGUP(X) - HGDN(X))
                Assert.Contains(Hgl, Function(e) Math.Abs(CSng(e("21")) - CSng(e("20")) - Rise) < 0.01)
            Next X
            Assert.Contains(Drawn, Function(e) e("0") = "TEXT" AndAlso e("1") = "Sta 0+00.00 - Ln: 1")
            ' The plot starts at 97 (lowest invert 100, less a quarter of the 9.5 up to the highest
            ' rim, rounded, less 1) and ends at 117 (four ticks of 5); the grid's rows of 5 run from
            ' 95 to 120, their elevations written at the left (justified right, 72 = 2).
            Dim Rows = Drawn.Where(Function(e) e("8") = "STORMGRID" AndAlso e.ContainsKey("72") AndAlso e("72") = "2")
            Assert.Equal({"95.00", "100.00", "105.00", "110.00", "115.00", "120.00"}, Rows.Select(Function(e) e("1")).ToArray())
            Prof.Close()
            Window.Close()
        End Using
    End Sub
End Class
