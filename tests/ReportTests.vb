Imports System.Windows.Forms
Imports Storm

''' <summary>
''' The reports (Print: report options, preview, printing), the custom report layout, the quick
''' print of the grid and the grid export, on a small computed network made by hand. Printed pages
''' are the PNG files of the printer stand-in (no printer is installed here).
''' </summary>
Public Class ReportTests

    <Fact>
    Public Sub EachReportPreviewsTheNetworkAndPrints()
        Dim Window = ReportNetwork.OpenWindow()
        Try
            CustomTitle = "Pipes"
            CustomCols = 2
            ReDim CustomColType(2) : ReDim CustomColUnit(2) : ReDim CustomColName(2, 3)
            CustomColType(0) = CustomColumnTypes.eStormApp_Line_No_ : CustomColName(0, 3) = "4"
            CustomColType(1) = CustomColumnTypes.eStormApp_Line_ID : CustomColName(1, 3) = "4"
            ' What each report shows of the network (an invert, a line or junction ID, the outfall), or
            ' its title for the computation procedure, which shows no values.
            Dim Expected As New Dictionary(Of String, String) From {
                {"COVEROPT", Storm.My.Resources.StormApp_Outfall}, {"INVENTORYOPT", "101.20"}, {"STRUCTOPT", "J2"},
                {"TcOpt", "L2"}, {"SUMOPT", "L2"}, {"DOTOPT", "101.20"}, {"INLETOPT", "J2"},
                {"FLDOTOPT", "101.20"}, {"CALCOPT", "101.20"}, {"PROCOPT", Storm.My.Resources.printmod_Talvavan_HGL_Computation_Procedure}, {"CUSTOMOPT", "L2"},
                {"COSTOPT1", Storm.My.Resources.StormApp_Total}, {"COSTOPT2", Storm.My.Resources.StormApp_Total},
                {"COSTOPT3", Storm.My.Resources.StormApp_Total}}
            For Each Report In Expected
                Dim Page = ReportNetwork.RecordPreviewPage()
                ReportNetwork.RunReports(Report.Key, Preview:=True)
                Assert.True(Page.Texts.Any(Function(t) t.Trim() = Report.Value), Report.Key & " preview lacks " & Report.Value)

                Dim Before = ReportNetwork.PrintedPages()
                ReportNetwork.RunReports(Report.Key, Preview:=False)
                Assert.True(ReportNetwork.PrintedPages().Except(Before).Count() >= 1, Report.Key & " printed no page")
            Next
        Finally
            ReportNetwork.CloseWindow(Window)
        End Try
    End Sub

    <Fact>
    Public Sub APreviewShowsEveryPageOfItsReportAndNoMore()
        Dim Window = ReportNetwork.OpenWindow(Lines:=60)
        Try
            Dim Pages As Integer, First As PictureBox = Nothing, Second As PictureBox = Nothing
            Using New DialogAnswerer(Function(f)
                                         If TypeOf f Is REPOPT Then
                                             ReportNetwork.Tick(CType(f, REPOPT), "DOTOPT")
                                             CType(f, REPOPT).PreviewBut.PerformClick()
                                         ElseIf TypeOf f Is PrintPreview Then
                                             Dim Preview = CType(f, PrintPreview)
                                             Pages = Preview.PreviewPic.Count - 1
                                             First = Preview.PreviewPic(1)
                                             Preview.ToolStripButton5.PerformClick()
                                             Second = Preview.PreviewPic(2)
                                             Assert.True(Second.Visible)
                                             Return DialogResult.Cancel
                                         End If
                                         Return DialogResult.OK
                                     End Function)
                mainmenu.GetCurrentInstance.PrintReports()
            End Using
            ' 60 lines of the tabulation take more than one page; the second is shown at the size of
            ' the first.
            Assert.True(Pages > 1)
            Assert.Equal(First.Size, First.Image.Size)
            Assert.Equal(First.Size, Second.Size)
            Assert.Equal(Second.Size, Second.Image.Size)

            ' A one-page report previewed next counts one page, not the pages left from before.
            ReportNetwork.Make(3)
            Dim Shown As String = Nothing
            Using New DialogAnswerer(Function(f)
                                         If TypeOf f Is REPOPT Then
                                             ReportNetwork.Tick(CType(f, REPOPT), "DOTOPT")
                                             CType(f, REPOPT).ToLine.Text = "3"
                                             CType(f, REPOPT).PreviewBut.PerformClick()
                                         ElseIf TypeOf f Is PrintPreview Then
                                             Shown = CType(f, PrintPreview).Page.Text
                                             Return DialogResult.Cancel
                                         End If
                                         Return DialogResult.OK
                                     End Function)
                mainmenu.GetCurrentInstance.PrintReports()
            End Using
            Assert.Equal(String.Format(Storm.My.Resources.PrintPreview_Page__0___1_, 1, 1), Shown)
        Finally
            ReportNetwork.CloseWindow(Window)
        End Try
    End Sub

    <Fact>
    Public Sub ZoomingInOnThePreviewDrawsThePagesAgainAtTheirNewSize()
        ' A user zooms in on a previewed report: the page grows and is drawn at its new size.
        Dim Window = ReportNetwork.OpenWindow()
        Try
            Dim Before As Drawing.Size, Shown As PictureBox = Nothing
            Using New DialogAnswerer(Function(f)
                                         If TypeOf f Is REPOPT Then
                                             ReportNetwork.Tick(CType(f, REPOPT), "DOTOPT")
                                             CType(f, REPOPT).PreviewBut.PerformClick()
                                         ElseIf TypeOf f Is PrintPreview Then
                                             Dim Preview = CType(f, PrintPreview)
                                             Before = Preview.PreviewPic(1).Size
                                             Preview.ToolStripButton7.PerformClick()
                                             Shown = Preview.PreviewPic(1)
                                             Return DialogResult.Cancel
                                         End If
                                         Return DialogResult.OK
                                     End Function)
                mainmenu.GetCurrentInstance.PrintReports()
            End Using
            Assert.True(Shown.Width > Before.Width)
            Assert.Equal(Shown.Size, Shown.Image.Size)
        Finally
            ReportNetwork.CloseWindow(Window)
        End Try
    End Sub

    <Fact>
    Public Sub ALineUnderInletControlIsMarkedAndTheNotesSayWhy()
        ' A user previews the HGL calculations with line 2 under inlet control: its upstream EGL
        ' carries the "i" mark and the notes at the foot of the page explain it.
        Dim Window = ReportNetwork.OpenWindow()
        Try
            InlControl(2) = True
            Dim Page = ReportNetwork.RecordPreviewPage()
            ReportNetwork.RunReports("CALCOPT", Preview:=True)
            Assert.Contains("102.95" & Storm.My.Resources.StormApp_i, Page.Texts)
            Assert.Contains(Page.Texts, Function(t) t.Contains(Storm.My.Resources.StormApp___i_Inlet_control_))
        Finally
            InlControl(2) = False
            ReportNetwork.CloseWindow(Window)
        End Try
    End Sub

    <Fact>
    Public Sub CustomReportIsSavedOpenedAgainAndPrinted()
        Dim Window = ReportNetwork.OpenWindow()
        Try
            Dim File As String = IO.Path.Combine(LocalRootFolder, "Pipes.rpt")
            Using New DialogAnswerer(Function(f)
                                         Dim Custom = CType(f, CustomReport)
                                         Custom.TitleBox.Text = "Pipes and HGL"
                                         Custom.AddCol.PerformClick()
                                         Custom.Grid.Row = 0
                                         Custom.Grid.Col = 1
                                         Custom.Grid.Text = EnumTypeMapInstances.customColumnTypeMap.lookUpDisplayString(CustomColumnTypes.eStormApp_Line_ID)
                                         Custom.Grid.Col = 2
                                         Custom.Grid.Text = EnumTypeMapInstances.customColumnTypeMap.lookUpDisplayString(CustomColumnTypes.eStormApp_HGL_Up)
                                         Custom.OKBUT.PerformClick()
                                         Custom.CMDialog1Save.FileName = File
                                         Using New FileDialogConfirmer()
                                             Custom.SAVEBUT.PerformClick()
                                         End Using
                                         Return DialogResult.Cancel
                                     End Function)
                Window.Panel1.MNUCustomReport.PerformClick()
            End Using
            Assert.True(IO.File.Exists(File))

            ' Another layout, then the saved one opened again.
            CustomTitle = "Other"
            CustomCols = 1
            Storm.My.MyProject.Forms.CustomReport = Nothing
            Using New DialogAnswerer(Function(f)
                                         Dim Custom = CType(f, CustomReport)
                                         Custom.CMDialog1Open.FileName = File
                                         Using New FileDialogConfirmer()
                                             Custom.OPENBUT.PerformClick()
                                         End Using
                                         Assert.Equal("Pipes and HGL", Custom.TitleBox.Text)
                                         Assert.Equal(3, Custom.Grid.Cols)
                                         Return DialogResult.Cancel
                                     End Function)
                Window.Panel1.MNUCustomReport.PerformClick()
            End Using
            Assert.Equal("Pipes and HGL", CustomTitle)
            Assert.Equal(3S, CustomCols)
            Assert.Equal(CustomColumnTypes.eStormApp_Line_ID, CustomColType(1))
            Assert.Equal(CustomColumnTypes.eStormApp_HGL_Up, CustomColType(2))
            Assert.Equal(UnitFeet, CustomColUnit(2))

            Dim Page = ReportNetwork.RecordPreviewPage()
            ReportNetwork.RunReports("CUSTOMOPT", Preview:=True)
            Assert.Contains("Pipes and HGL", Page.Texts)
            Assert.Contains("102.70", Page.Texts.Select(Function(t) t.Trim()))
            Dim Before = ReportNetwork.PrintedPages()
            ReportNetwork.RunReports("CUSTOMOPT", Preview:=False)
            Assert.NotEmpty(ReportNetwork.PrintedPages().Except(Before))
        Finally
            ReportNetwork.CloseWindow(Window)
        End Try
    End Sub

    <Fact>
    Public Sub QuickPrintPrintsTheGrid()
        Dim Window = ReportNetwork.OpenWindow()
        Try
            Dim Main = ReportNetwork.ShowCostGrid()
            Dim Before = ReportNetwork.PrintedPages()
            Using New DialogAnswerer()
                Main.QPRINTBUT.PerformClick()
            End Using
            Assert.NotEmpty(ReportNetwork.PrintedPages().Except(Before))
        Finally
            ReportNetwork.CloseWindow(Window)
        End Try
    End Sub

    <Fact>
    Public Sub GridExportWritesTabAndCommaSeparatedFiles()
        Dim Window = ReportNetwork.OpenWindow()
        Try
            Dim Main = ReportNetwork.ShowCostGrid()
            Dim Cells As New List(Of String)
            For Row As Integer = 0 To Main.Grid.Rows - 1
                Main.Grid.Row = Row
                Main.Grid.Col = 0
                Cells.Add(Main.Grid.Text)
            Next
            For Each Export In {Main.MNUEXPTAB, Main.MNUEXPCOM}
                Dim File As String = IO.Path.Combine(LocalRootFolder, Export.Name & ".txt")
                Using New DialogAnswerer(DialogAnswerer.ChooseFile(File))
                    Export.PerformClick()
                End Using
                Dim Lines = IO.File.ReadAllLines(File)
                Dim Separator As Char = If(Export Is Main.MNUEXPTAB, ControlChars.Tab, ","c)
                Assert.Equal(Main.Grid.Rows, Lines.Length)
                Assert.Equal(Main.Grid.Cols, Lines(2).Split(Separator).Length)
                ' The first column holds the sizes (15 and 18 in) and the row titles.
                Assert.Equal("15", Lines(2).Split(Separator)(0))
                Assert.Equal("18", Lines(6).Split(Separator)(0))
                Assert.Equal(Cells.Last(), Lines.Last().Split(Separator)(0))
            Next
        Finally
            ReportNetwork.CloseWindow(Window)
        End Try
    End Sub
End Class

''' <summary>A preview page that also keeps every text the reports write on it.</summary>
Friend Class RecordingPage
    Inherits HydroPictureBox
    Public ReadOnly Texts As New List(Of String)

    Public Shadows Sub Write(ByVal ParamArray items() As Object)
        Dim Text As String = String.Concat(items)
        Texts.Add(Text)
        MyBase.Write(Text)
    End Sub

    Public Shadows Sub Print()
        MyBase.Print()
    End Sub

    Public Shadows Sub Print(ByRef text As String)
        Texts.Add(text)
        MyBase.Print(text)
    End Sub
End Class

''' <summary>
''' A computed network made by hand: line 1 (J1) is the outfall line, lines 2 and 3 drain into it;
''' 18 in pipes (line 3 15 in), 100 ft long at 1 %, with their results filled as a run leaves them.
''' </summary>
Friend Module ReportNetwork
    Sub Begin()
        StormSession.BeginBehindLicenceCheck()
        FreshForms()
        Make(3)
    End Sub

    Function OpenWindow(Optional ByVal Lines As Short = 3) As MainWindow
        FreshForms()
        Dim Window As MainWindow
        ' Lets the window's pending messages pass before the first dialog opens (a dialog opened
        ' straight after the window closes at once); an error box of the start is answered.
        Using New DialogAnswerer()
            Window = StormSession.OpenMainWindow()
            For I As Integer = 1 To 20
                Application.DoEvents()
                Threading.Thread.Sleep(10)
            Next
        End Using
        Make(Lines)
        Return Window
    End Function

    ''' <summary>Closes the main window, keeping neither the codes nor the project (No to both).</summary>
    Sub CloseWindow(ByVal Window As MainWindow)
        Using New DialogAnswerer(Function(f) DialogResult.No)
            Window.Close()
        End Using
    End Sub

    Sub FreshForms()
        Storm.My.MyProject.Forms.codes = Nothing
        Storm.My.MyProject.Forms.COST = Nothing
        Storm.My.MyProject.Forms.CustomReport = Nothing
        Storm.My.MyProject.Forms.REPOPT = Nothing
        Storm.My.MyProject.Forms.PrintPreview = Nothing
    End Sub

    Sub Make(ByVal Lines As Short)
        ' US customary units, as the main window's start sets them.
        GoMetric = False : InchPerFt = 12 : SIFeet = 1 : SIInch = 1
        LOP = Lines
        ReDim BEARING(LOP) : ReDim XCRD(LOP) : ReDim YCRD(LOP) : ReDim XCRDD(LOP) : ReDim YCRDD(LOP)
        ReDim LXC(LOP) : ReDim LYC(LOP)
        For K As Short = 1 To Lines
            LID(K) = "L" & K : INLID(K) = "J" & K
            RLC(K) = 100 : SLINV(K) = 0.01
            PRISE(K) = 1.5 : PSPAN(K) = 1.5 : Nb(K) = 1 : LTYPE(K) = LineType.StormApp_Cir : NVC(K) = 0.013
            A(K) = 1 : RC(K) = 0.5 : INTM(K) = 10 : INLTYPE(K) = 0
            DNSLN(K) = If(K = 1, 0, If(K <= 3, 1, K - 1))
            XCRDD(K) = 100 * (K - 1) : XCRD(K) = 100 * K
        Next
        XCRDD(3) = 100 : YCRDD(3) = 0 : XCRD(3) = 100 : YCRD(3) = 100
        For K As Short = 4 To Lines
            XCRDD(K) = XCRD(K - 1) : YCRDD(K) = YCRD(K - 1) : XCRD(K) = XCRDD(K) + 100 : YCRD(K) = YCRDD(K)
        Next
        INVD(1) = 100 : INVU(1) = 101 : GED(1) = 108 : GE(1) = 110
        INVD(2) = 101.2 : INVU(2) = 102.2 : GED(2) = 110 : GE(2) = 111
        INVD(3) = 100.5 : INVU(3) = 101.5 : GED(3) = 106 : GE(3) = 107 : PRISE(3) = 1.25 : PSPAN(3) = 1.25
        For K As Short = 4 To Lines
            INVD(K) = INVU(K - 1) + 0.2 : INVU(K) = INVD(K) + 1 : GED(K) = GE(K - 1) : GE(K) = GED(K) + 1
        Next
        QCH(1) = 18 : QCH(2) = 6 : QCH(3) = 10
        For K As Short = 1 To Lines
            If K > 3 Then QCH(K) = 6
            QCAP(K) = 10.5 : VUP(K) = 4 : VDN(K) = 4.2 : HVUP(K) = 0.25 : HVDN(K) = 0.27
            DEPD(K) = 1 : DEPU(K) = 0.9 : CD(K) = 0.8 : NDepth(K) = 0.7
            HGDN(K) = INVD(K) + DEPD(K) : HGUP(K) = INVU(K) + 0.5 : HGJ(K) = HGUP(K) + 0.1
            EGD(K) = HGDN(K) + HVDN(K) : EGU(K) = HGUP(K) + HVUP(K) : EGJ(K) = HGJ(K) + HVUP(K)
            TC(K) = 10 + 0.1 * K : MAINMOD.i(K) = 5 : SUMA(K) = A(K) : SUMCA(K) = A(K) * RC(K)
            StrLen(K) = 4 : StrWid(K) = 4 : JL(K) = 0.5
        Next
        RTNP = 10
        CurrentCalc = True
    End Sub

    ''' <summary>Points the reports' first preview page at a new recording page and returns it.</summary>
    Function RecordPreviewPage() As RecordingPage
        Storm.My.MyProject.Forms.PrintPreview = Nothing
        ' The size of a preview page on a 1024-wide screen.
        Dim Page As New RecordingPage With {.Size = New Drawing.Size(1192, 921)}
        Storm.My.MyProject.Forms.PrintPreview.PreviewPic(1) = Page
        Preview = True
        PvIndex = 0
        FontScale = 0.9
        GetLineWidths()
        Return Page
    End Function

    ''' <summary>Sets only the named report option of REPOPT.</summary>
    Sub Tick(ByVal Options As REPOPT, ByVal Name As String)
        For Each Box In Options.GroupBox1.Controls.OfType(Of CheckBox)()
            Box.Checked = (Box.Name = Name)
        Next
    End Sub

    ''' <summary>
    ''' File > Print with one report option, previewed (closing the preview) or printed.
    ''' </summary>
    Sub RunReports(ByVal Name As String, ByVal Preview As Boolean)
        Dim Main = mainmenu.GetCurrentInstance
        ' The window takes in the lines, and the File menu opens.
        Main.mainmenu_Activated()
        Main.MNUFILE_Click(Main.MNUFILE, EventArgs.Empty)
        Using New DialogAnswerer(Function(f)
                                     If TypeOf f Is REPOPT Then
                                         Tick(CType(f, REPOPT), Name)
                                         If Preview Then CType(f, REPOPT).PreviewBut.PerformClick() Else CType(f, REPOPT).OK.PerformClick()
                                     ElseIf TypeOf f Is PrintPreview Then
                                         Return DialogResult.Cancel
                                     End If
                                     Return DialogResult.OK
                                 End Function)
            Main.MNUPRINT.PerformClick()
        End Using
    End Sub

    ''' <summary>The main window's grid showing the cost report (Results, Cost).</summary>
    Function ShowCostGrid() As mainmenu
        ' The cost tables get their pipe sizes when the cost codes are first shown.
        Using New DialogAnswerer(Function(f) DialogResult.Cancel)
            Storm.My.MyProject.Forms.COST.ShowDialog()
        End Using
        Dim Main = mainmenu.GetCurrentInstance
        Main.Tab1.SelectedIndex = 3
        Application.DoEvents()
        Using New DialogAnswerer()
            Main.REPBUT(5).PerformClick()
        End Using
        Return Main
    End Function

    Function PrintedPages() As String()
        Return IO.Directory.GetFiles(IO.Path.GetTempPath(), "StormPrint_*_page*.png")
    End Function

End Module

''' <summary>
''' Confirms, with the file name they show, the file dialogs (Open, Save) that open while it lives
''' and leaves other dialogs alone, so that it can work inside the answer to the form that opens
''' them.
''' </summary>
Friend Class FileDialogConfirmer
    Implements IDisposable
    Private WithEvents Ticker As New Timer With {.Interval = 50}

    Public Sub New()
        Ticker.Start()
    End Sub

    Private Sub Ticker_Tick(sender As Object, e As EventArgs) Handles Ticker.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Modal OrElse Not f.Visible OrElse f.AcceptButton Is Nothing Then Continue For
            If Not DialogAnswerer.AllControls(f).OfType(Of ComboBox)().Any(Function(c) c.GetType() Is GetType(ComboBox)) Then Continue For
            f.AcceptButton.PerformClick()
            Exit For
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ticker.Stop()
        Ticker.Dispose()
    End Sub
End Class
