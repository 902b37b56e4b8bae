Imports System.Reflection
Imports System.Windows.Forms
Imports Storm

''' <summary>
''' DXF and LandXML: a network imported from a drawing, a background drawing, the plan exported to
''' DXF and read back, LandXML pipe networks imported and exported. The files are written here by
''' hand.
''' </summary>
Public Class DXFXMLTests
    ''' <summary>
    ''' Writes Text into LocalRootFolder under Name and returns the full path that the file dialogs
    ''' are given. File.WriteAllText replaces any file already there, so tests that reuse a name
    ''' such as site.dxf or back.dxf each start from their own content.
    ''' </summary>
    Private Shared Function WriteTemp(ByVal Name As String, ByVal Text As String) As String
        Dim FileName As String = IO.Path.Combine(LocalRootFolder, Name)
        IO.File.WriteAllText(FileName, Text)
        Return FileName
    End Function

    ''' <summary>A DXF file: group code and value lines, one a line.</summary>
    Private Shared Function Dxf(ParamArray Lines() As String) As String
        ' Group codes and values alternate, one to a line, joined by CRLF. The trailing CRLF ends
        ' the last value too, so Dxf("0", "EOF") gives "0", CRLF, "EOF", CRLF.
        Return String.Join(vbCrLf, Lines) & vbCrLf
    End Function

    ''' <summary>The main window behind the licence check (US units) with its plan drawn.</summary>
    Private Shared Function OpenPlan() As MainWindow
        Dim Window As MainWindow = OpenMainWindow()
        ' Manual junction losses keep mainmenu_Activated out of the hydraulics; the call itself
        ' is what the window's first resize does (it draws the plan).
        kJunctionLossMethod = eJunctionLossCalculationMethod.kManual
        ' Called directly rather than waiting for a resize, so the plan is drawn before any import
        ' or background load runs.
        Window.Panel1.mainmenu_Activated()
        ' The file dialogs open over the active window.
        Window.Activate()
        ' Lets the activation messages be handled before a menu handler opens its first dialog.
        Application.DoEvents()
        Return Window
    End Function

    ''' <summary>Closes the window, answering No to saving the changes.</summary>
    Private Shared Sub CloseUnsaved(ByVal Window As MainWindow)
        ' The answerer is still in force while Close runs, so the prompt to save the changes is
        ' answered No and the window closes without writing a project.
        Using Answerer As New DialogAnswerer(Function(f) DialogResult.No)
            Window.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Answers the program's open or save file dialog as a user would: types the file name and
    ''' presses Open or Save (a message box gets OK).
    ''' </summary>
    Private Shared Function ChooseFile(ByVal Dialog As Form, ByVal FileName As String) As DialogResult
        ' A message box is answered OK at once, without searching for file-name controls.
        If IsMessage(Dialog) Then Return DialogResult.OK
        ' About 200 ms of message pumping (ten rounds of 20 ms) gives the file dialog time to
        ' create its child controls before they are searched.
        For n As Integer = 1 To 10
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Next
        ' The stack walk gathers controls at every nesting depth, because the name box and buttons
        ' of a file dialog sit inside nested containers.
        Dim All As New List(Of Control)
        Dim Pending As New Stack(Of Control)(Dialog.Controls.Cast(Of Control))
        While Pending.Count > 0
            Dim C As Control = Pending.Pop()
            All.Add(C)
            For Each Child As Control In C.Controls
                Pending.Push(Child)
            Next
        End While
        ' The name box is the first control whose exact type is ComboBox (subclasses are excluded)
        ' with an editable DropDown style. First throws if there is none, which fails the calling
        ' test.
        All.OfType(Of ComboBox).First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = FileName
        ' Clicks the first button captioned Open or Save; this too throws if no such button
        ' exists. OK is returned whether or not the dialog has closed yet.
        All.OfType(Of Button).First(Function(b) b.Text = "Open" OrElse b.Text = "Save").PerformClick()
        Return DialogResult.OK
    End Function

    ''' <summary>
    ''' Reflection tells the kinds of dialog apart: a form with a private instance field named
    ''' msgbox_text counts as a message box, and any other form counts as a file dialog.
    ''' </summary>
    Private Shared Function IsMessage(ByVal Dialog As Form) As Boolean
        Return Dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance) IsNot Nothing
    End Function

    ''' <summary>
    ''' Runs Work on the dialog Owner, which a DialogAnswerer is answering, while the dialogs that
    ''' it opens in turn are answered: message boxes with OK (their texts go to Said), a file
    ''' dialog with FileName.
    ''' </summary>
    Private Shared Sub AnsweringWithin(ByVal Owner As Form, ByVal Work As Action, ByVal Said As List(Of String), Optional ByVal FileName As String = "")
        ' The Windows Forms timer ticks on the UI thread while Work sits in a modal loop. This is
        ' how dialogs that Work opens get answered even though Work has not returned.
        Using Ticker As New Timer With {.Interval = 50}
            AddHandler Ticker.Tick, Sub()
                                        ' Stopping the timer while the dialogs are handled keeps a
                                        ' tick from re-entering during ChooseFile's DoEvents. It
                                        ' is restarted at the end of the handler.
                                        Ticker.Stop()
                                        ' The list is copied first because answering a dialog can
                                        ' close it and change Application.OpenForms during the
                                        ' loop.
                                        For Each Box As Form In Application.OpenForms.Cast(Of Form).ToList()
                                            ' Only visible modal forms are answered. Owner is
                                            ' skipped because the outer DialogAnswerer is
                                            ' answering it.
                                            If Not Box.Modal OrElse Not Box.Visible OrElse Box Is Owner Then Continue For
                                            If IsMessage(Box) Then
                                                ' The text is read through the same private field
                                                ' and recorded before DialogResult is set, which
                                                ' closes the modal box.
                                                Said.Add(CStr(Box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Box)))
                                                Box.DialogResult = DialogResult.OK
                                            Else
                                                ' Any other modal form gets FileName, which is empty
                                                ' unless the caller passed an export name.
                                                ChooseFile(Box, FileName)
                                            End If
                                        Next
                                        Ticker.Start()
                                    End Sub
            ' Started before Work so that it is already running when Work blocks. Leaving the
            ' Using disposes the timer, and nothing more is answered after Work returns.
            Ticker.Start()
            Work()
        End Using
    End Sub

    ''' <summary>
    ''' File > Import DXF > Pipe Network: the file, then in the DXF dialog the layer (and what
    ''' Choose sets) and OK. Returns the layers the dialog offered; no message may appear, unless
    ''' Said is given to take them.
    ''' </summary>
    Private Shared Function ImportDxf(ByVal Panel As mainmenu, ByVal FileName As String, ByVal Layer As String, Optional ByVal Choose As Action(Of DXF) = Nothing, Optional ByVal Said As List(Of String) = Nothing) As List(Of String)
        ' Layers collects the DXF dialog's layer list exactly as offered, before Choose or the
        ' layer text changes anything.
        Dim Layers As New List(Of String)
        ' In quiet mode a private list takes the messages, and it must be empty at the end. Any
        ' message during the import then fails the test instead of going unnoticed.
        Dim Quiet As Boolean = Said Is Nothing
        If Quiet Then Said = New List(Of String)
        Using Answerer As New DialogAnswerer(Function(f)
                                                 ' The file dialog comes first and is answered with
                                                 ' FileName. Only the DXF dialog itself is handled
                                                 ' below.
                                                 If Not TypeOf f Is DXF Then Return ChooseFile(f, FileName)
                                                 Dim Form As DXF = DirectCast(f, DXF)
                                                 Layers.AddRange(Form.LAYERNAME.Items.Cast(Of String))
                                                 ' The dialog keeps its choices from the last import: a new network unless Choose merges.
                                                 Form.NEWF.Checked = True
                                                 ' Choose runs before the layer name is typed, so the
                                                 ' Layer argument is what the dialog holds when OK is
                                                 ' pressed.
                                                 If Choose IsNot Nothing Then Choose(Form)
                                                 Form.LAYERNAME.Text = Layer
                                                 ' OK is pressed inside AnsweringWithin so that
                                                 ' message boxes raised by the import, such as a
                                                 ' layer holding no lines, are answered and recorded.
                                                 AnsweringWithin(Form, AddressOf Form.OK.PerformClick, Said)
                                                 ' If the dialog is still open after OK (after a
                                                 ' message, for example), Cancel closes it so that
                                                 ' MNUDXFIN_Click can return.
                                                 If Form.Visible Then Form.CANCEL.PerformClick()
                                                 Return DialogResult.OK
                                             End Function)
            Panel.MNUDXFIN_Click(Panel.MNUDXFIN, EventArgs.Empty)
            ' Adds the message boxes the outer answerer handled itself, outside the DXF dialog.
            Said.AddRange(Answerer.Messages)
        End Using
        If Quiet Then Assert.Empty(Said)
        Return Layers
    End Function

    ' Two layers: the pipes are a LINE (the outfall, drawn after the rest) and an LWPOLYLINE of
    ' two segments, each drawn from its downstream end; ROADS is left out.
    Private Shared ReadOnly TwoLayers As String = Dxf("0", "SECTION", "2", "ENTITIES",
        "0", "LINE", "8", "ROADS", "10", "0.0", "20", "0.0", "11", "500.0", "21", "0.0",
        "0", "LWPOLYLINE", "8", "PIPES", "90", "3", "70", "0", "10", "30.0", "20", "40.0", "10", "30.0", "20", "100.0", "10", "90.0", "20", "100.0",
        "0", "LINE", "8", "PIPES", "10", "0.0", "20", "0.0", "11", "30.0", "21", "40.0",
        "0", "ENDSEC", "0", "EOF")

    ''' <summary>
    ''' TwoLayers gives three PIPES lines. The outfall runs (0,0)-(30,40), 50 ft long, and the
    ''' polyline's segments run (30,40)-(30,100) and (30,100)-(90,100), 60 ft each; the ROADS line
    ''' is ignored. The layers come back as PIPES then ROADS, though ROADS comes first in the file.
    ''' </summary>
    <Fact>
    Public Sub ADxfImportsTheChosenLayersLinesAsANetwork()
        Using Window As MainWindow = OpenPlan()
            Dim Layers = ImportDxf(Window.Panel1, WriteTemp("site.dxf", TwoLayers), "PIPES")
            Assert.Equal({"PIPES", "ROADS"}, Layers.ToArray())
            Assert.Equal(3S, LOP)
            Assert.Equal({0S, 1S, 2S}, {DNSLN(1), DNSLN(2), DNSLN(3)})
            Assert.Equal({50.0F, 60.0F, 60.0F}, {RLC(1), RLC(2), RLC(3)})
            ' Bearings run clockwise from east (plan Y up): -53.13, -90 and 0; each angle is the
            ' turn from the line below.
            Assert.Equal(-53.13, ANG(1), 2)
            Assert.Equal(-36.87, ANG(2), 2)
            Assert.Equal(90.0, ANG(3), 2)
            Assert.Equal({30.0, 100.0}, {XCRDD(3), YCRDD(3)})
            ' The line numbers stand at the lines' midpoints.
            Assert.Equal({15.0F, 20.0F, 30.0F, 70.0F, 60.0F, 100.0F}, {LXC(1), LYC(1), LXC(2), LYC(2), LXC(3), LYC(3)})
            ' VB's Str puts a leading space before a positive number, so the label holds " 3" in
            ' place of {0}.
            Assert.Equal(Global.Storm.My.Resources.mainmenu_No__Lines___0_.Replace("{0}", Str(3)), Window.Panel1.NoLines.Text)

            ' A polyline of two segments more than a network holds: its first Max segments come in.
            Dim Vertices As New List(Of String) From {"0", "SECTION", "2", "ENTITIES", "0", "POLYLINE", "8", "PIPES", "66", "1"}
            ' n runs from 0 to Max + 2, which gives Max + 3 vertices at (0, 10n) and Max + 2
            ' segments.
            For n = 0 To Max + 2
                Vertices.AddRange({"0", "VERTEX", "8", "PIPES", "10", "0.0", "20", CStr(10 * n), "30", "0.0"})
            Next
            Vertices.AddRange({"0", "SEQEND", "0", "ENDSEC", "0", "EOF"})
            ' NEWF is checked again by ImportDxf, so this import replaces the three-line network
            ' instead of adding to it.
            ImportDxf(Window.Panel1, WriteTemp("long.dxf", Dxf(Vertices.ToArray())), "PIPES")
            Assert.Equal(Max, LOP)
            ' Line k runs from vertex k-1 to vertex k. Line Max therefore ends downstream at (0,
            ' 10(Max-1)) and upstream at (0, 10 Max), and the two extra segments are dropped.
            Assert.Equal({0.0, 10.0 * (Max - 1), 0.0, 10.0 * Max}, {XCRDD(Max), YCRDD(Max), XCRD(Max), YCRD(Max)})
            CloseUnsaved(Window)
        End Using
    End Sub

    <Fact>
    Public Sub MergingShiftsTheImportOntoTheChosenLinesUpstreamEnd()
        Using Window As MainWindow = OpenPlan()
            ' A fresh three-line network from TwoLayers is the base that the branch merges onto.
            ImportDxf(Window.Panel1, WriteTemp("site.dxf", TwoLayers), "PIPES")
            Dim Branch = WriteTemp("branch.dxf", Dxf("0", "SECTION", "2", "ENTITIES",
                "0", "LINE", "8", "PIPES", "10", "0.0", "20", "0.0", "11", "-25.0", "21", "0.0",
                "0", "ENDSEC", "0", "EOF"))
            ImportDxf(Window.Panel1, Branch, "PIPES", Sub(Form)
                                                           Form.MERGE.Checked = True
                                                           Form.STARTLINE.Text = Form.STARTLINE.Items(2).ToString()
                                                       End Sub)
            ' Line 4 hangs off line 2's upstream end (30, 100), keeps its own length and turns
            ' west off line 2.
            Assert.Equal(4S, LOP)
            Assert.Equal(2S, DNSLN(4))
            ' The branch's (0,0) is moved onto (30,100), so its far end (-25,0) lands at (5,100)
            ' and the line keeps its 25 ft.
            Assert.Equal({30.0, 100.0, 5.0, 100.0}, {XCRDD(4), YCRDD(4), XCRD(4), YCRD(4)})
            Assert.Equal(25.0F, RLC(4))
            ' The number sits at the shifted midpoint, halfway between x 30 and x 5, which is
            ' 17.5.
            Assert.Equal({17.5F, 100.0F}, {LXC(4), LYC(4)})
            Assert.Equal(-90.0, ANG(4), 2)

            ' A layer name typed that holds no lines: the dialog says so and the network stays.
            Dim Said As New List(Of String)
            ' branch.dxf holds no WALLS entities. Said is passed, so the expected message is
            ' collected instead of failing the quiet check.
            ImportDxf(Window.Panel1, Branch, "WALLS", Sub(Form)
                                                          Form.MERGE.Checked = True
                                                          Form.STARTLINE.Text = Form.STARTLINE.Items(4).ToString()
                                                      End Sub, Said)
            Assert.Equal({String.Format(Global.Storm.My.Resources.dxf_No_Lines_found_in__0__, "WALLS")}, Said.ToArray())
            Assert.Equal(4S, LOP)
            Assert.Equal(2S, DNSLN(4))
            CloseUnsaved(Window)
        End Using
    End Sub

    ''' <summary>
    ''' The TABLES section gives layer WALLS colour 1. The arc and circle are on layer 0 and the
    ''' circle carries its own colour 3, so both the layer-colour and the own-colour paths are
    ''' exercised.
    ''' </summary>
    <Fact>
    Public Sub ADxfBackgroundShowsArcsAndCirclesIsFittedAndClears()
        Using Window As MainWindow = OpenPlan()
            Dim Panel As mainmenu = Window.Panel1
            Dim FileName = WriteTemp("back.dxf", Dxf("0", "SECTION", "2", "TABLES",
                "0", "LAYER", "2", "WALLS", "62", "1", "0", "ENDSEC",
                "0", "SECTION", "2", "ENTITIES",
                "0", "LINE", "8", "WALLS", "10", "0.0", "20", "0.0", "11", "200.0", "21", "100.0",
                "0", "ARC", "8", "0", "10", "50.0", "20", "40.0", "40", "10.0", "50", "0.0", "51", "90.0",
                "0", "CIRCLE", "8", "0", "10", "150.0", "20", "60.0", "40", "5.0", "62", "3",
                "0", "ENDSEC", "0", "EOF"))
            ' LoadBackground returns the messages its answerer met, so an empty list means the
            ' file loaded without complaint.
            Assert.Empty(LoadBackground(Panel, FileName))
            Assert.True(DXFBackOn)
            Assert.Equal("back.dxf", DXFBACKTITLE)
            ' The line takes its layer's colour (red, 12); the arc keeps its centre, radius and
            ' angles in radians; the circle its colour (green, 10).
            Assert.Equal(1, UBound(DXFL, 2))
            ' DXFL keeps one column per line: rows 1 to 4 hold the end points and row 5 the
            ' colour.
            Assert.Equal({0.0F, 0.0F, 200.0F, 100.0F, 12.0F}, {DXFL(1, 1), DXFL(2, 1), DXFL(3, 1), DXFL(4, 1), DXFL(5, 1)})
            Assert.Equal(2, UBound(DXFA, 2))
            ' DXFA rows 1 to 3 hold centre and radius, rows 4 and 5 the start and end angles in
            ' radians, and row 6 the colour. The arc's 0 and 90 degrees become 0 and pi/2.
            Assert.Equal({50.0F, 40.0F, 10.0F, 0.0F}, {DXFA(1, 1), DXFA(2, 1), DXFA(3, 1), DXFA(4, 1)})
            Assert.Equal(Math.PI / 2, DXFA(5, 1), 5)
            Assert.Equal({150.0F, 60.0F, 5.0F, 10.0F}, {DXFA(1, 2), DXFA(2, 2), DXFA(3, 2), DXFA(6, 2)})
            ' The arc spans x 40 to 60 and the circle 145 to 155 by 55 to 65, both inside the
            ' line's box. So these extents are those of the line.
            Assert.Equal({0.0, 0.0, 200.0, 100.0}, {CDbl(DXFMinX), CDbl(DXFMinY), CDbl(DXFMaxX), CDbl(DXFMaxY)})
            Assert.Equal("back.dxf", Panel.DXFPanel.Text)

            ' Fit: the plan shows the whole drawing.
            Assert.True(Panel._REDRAWDXF_0.Enabled)
            Panel._REDRAWDXF_0.PerformClick()
            ' The visible x range must reach from 0 or less to 200 or more, which covers the whole
            ' drawing.
            Assert.True(Panel.PlanPic.ScaleLeft <= 0 And Panel.PlanPic.ScaleLeft + Panel.PlanPic.ScaleWidth >= 200)
            ' ScaleHeight is negative here (plan Y up), so the top edge is the higher Y. ScaleTop
            ' >= 100 and ScaleTop + ScaleHeight <= 0 mean the view spans y 0 to 100.
            Assert.True(Panel.PlanPic.ScaleTop + Panel.PlanPic.ScaleHeight <= 0 And Panel.PlanPic.ScaleTop >= 100)

            ' Lines imported while the background's scale is being picked come in and are drawn.
            Panel._REDRAWDXF_1.PerformClick()
            ' Clicking _REDRAWDXF_1 here checks that an import still works during that state. The
            ' second click below leaves it again.
            ImportDxf(Panel, WriteTemp("site.dxf", TwoLayers), "PIPES")
            Assert.Equal(3S, LOP)
            Panel._REDRAWDXF_1.PerformClick()

            ' Clearing empties both arrays to upper bound 0, blanks the panel title and disables
            ' Fit.
            Panel.MNUBackClear_Click(Panel.MNUBackClear, EventArgs.Empty)
            Assert.False(DXFBackOn)
            Assert.Equal(0, UBound(DXFL, 2))
            Assert.Equal(0, UBound(DXFA, 2))
            Assert.Equal("", Panel.DXFPanel.Text)
            Assert.False(Panel._REDRAWDXF_0.Enabled)
            CloseUnsaved(Window)
        End Using
    End Sub

    ''' <summary>File > Import DXF background with the file; returns the messages shown.</summary>
    Private Shared Function LoadBackground(ByVal Panel As mainmenu, ByVal FileName As String) As List(Of String)
        ' Messages is read before the Using ends, while the answerer is still alive.
        Using Answerer As New DialogAnswerer(Function(f) ChooseFile(f, FileName))
            Panel.MNUDXFBACK_Click(Panel.MNUDXFBACK, EventArgs.Empty)
            Return Answerer.Messages
        End Using
    End Function

    ''' <summary>
    ''' With no $EXTMIN or $EXTMAX in the header, the extents come out as the single line's box,
    ''' (10,20) to (300,150).
    ''' </summary>
    <Fact>
    Public Sub ADxfBackgroundWhoseHeaderHasNoExtentsTakesThemFromItsLines()
        ' A drawing whose header names only its version loads, its extents those of its line.
        Using Window As MainWindow = OpenPlan()
            Dim FileName = WriteTemp("noext.dxf", Dxf("0", "SECTION", "2", "HEADER", "9", "$ACADVER", "1", "AC1015", "0", "ENDSEC",
                "0", "SECTION", "2", "ENTITIES",
                "0", "LINE", "8", "0", "10", "10.0", "20", "20.0", "11", "300.0", "21", "150.0",
                "0", "ENDSEC", "0", "EOF"))
            Assert.Empty(LoadBackground(Window.Panel1, FileName))
            Assert.True(DXFBackOn)
            Assert.Equal(1, UBound(DXFL, 2))
            Assert.Equal({10.0, 20.0, 300.0, 150.0}, {CDbl(DXFMinX), CDbl(DXFMinY), CDbl(DXFMaxX), CDbl(DXFMaxY)})
            CloseUnsaved(Window)
        End Using
    End Sub

    ''' <summary>
    ''' The line entries' colour row is 12 for the polyline drawn on WALLS.
    ''' </summary>
    <Fact>
    Public Sub ABackgroundPolylineTakesItsLayersColour()
        ' A two-segment polyline on the red layer WALLS is drawn in red (12) along both segments.
        Using Window As MainWindow = OpenPlan()
            Dim FileName = WriteTemp("poly.dxf", Dxf("0", "SECTION", "2", "TABLES",
                "0", "LAYER", "2", "WALLS", "62", "1", "0", "ENDSEC",
                "0", "SECTION", "2", "ENTITIES",
                "0", "LWPOLYLINE", "8", "WALLS", "90", "3", "70", "0", "10", "30.0", "20", "40.0", "10", "30.0", "20", "100.0", "10", "90.0", "20", "100.0",
                "0", "ENDSEC", "0", "EOF"))
            Assert.Empty(LoadBackground(Window.Panel1, FileName))
            ' Three line entries are stored; the second and third, checked next, carry the
            ' polyline's colour.
            Assert.Equal(3, UBound(DXFL, 2))
            Assert.Equal({12.0F, 12.0F}, {DXFL(5, 2), DXFL(5, 3)})
            CloseUnsaved(Window)
        End Using
    End Sub

    ''' <summary>
    ''' Round trip: the three imported lines are exported to plan.dxf and imported again from its
    ''' STORM LINES layer. Each of seven values per line must match.
    ''' </summary>
    <Fact>
    Public Sub ThePlanExportsToADxfThatImportsBackToTheSameLines()
        Using Window As MainWindow = OpenPlan()
            Dim Panel As mainmenu = Window.Panel1
            ImportDxf(Panel, WriteTemp("site.dxf", TwoLayers), "PIPES")
            ' Before holds, for each line, both ends, length, angle and downstream line. It is
            ' captured before the export so the re-import can be compared against it.
            Dim Before = Enumerable.Range(1, 3).Select(Function(k) {XCRDD(k), YCRDD(k), XCRD(k), YCRD(k), RLC(k), ANG(k), DNSLN(k)}).ToArray()
            Dim Plan As String = IO.Path.Combine(LocalRootFolder, "plan.dxf")
            Using Answerer As New DialogAnswerer(Function(f)
                                                     ' The save dialog gets the plan.dxf path; the DXF
                                                     ' export options are accepted as shown.
                                                     If Not TypeOf f Is DXFExport Then Return ChooseFile(f, Plan)
                                                     DirectCast(f, DXFExport).OK.PerformClick()
                                                     Return DialogResult.OK
                                                 End Function)
                Panel.MNUEXPORT_Click(Panel.MNUEXPORT, EventArgs.Empty)
                ' The only message during the export is the completion notice.
                Assert.Equal({Global.Storm.My.Resources.mainmenu_Export_to__DXF_completed_}, Answerer.Messages.ToArray())
            End Using
            ' The line numbers were exported; the bearings stay -53.13, -90 and 0, the numbers'
            ' points at the midpoints.
            Assert.True(Panel.MNUPLANLINENUMBERS.Checked)
            Assert.Equal({-53.13, -90.0, 0.0}, {Math.Round(BEARING(1), 2), Math.Round(BEARING(2), 2), Math.Round(BEARING(3), 2)})
            Assert.Equal({15.0F, 20.0F, 60.0F, 100.0F}, {LXC(1), LYC(1), LXC(3), LYC(3)})
            Dim Text As String = IO.File.ReadAllText(Plan)
            ' CIRCLE surrounded by CRLFs is an entity-type value line, so the export wrote at
            ' least one circle entity.
            Assert.Contains(vbCrLf & "CIRCLE" & vbCrLf, Text)

            ' Emptying the network first means that any line present afterwards came from
            ' plan.dxf.
            LOP = 0
            Dim Layers = ImportDxf(Panel, Plan, "STORM LINES")
            Assert.Contains("STORM LINES", Layers)
            Assert.Equal(3S, LOP)
            For k = 1 To 3
                Dim After = {XCRDD(k), YCRDD(k), XCRD(k), YCRD(k), RLC(k), ANG(k), DNSLN(k)}
                For n = 0 To 6
                    ' CDbl brings the mixed Single, Double and Short values to one type. Each must
                    ' agree to three decimal places.
                    Assert.Equal(CDbl(Before(k - 1)(n)), CDbl(After(n)), 3)
                Next
            Next
            CloseUnsaved(Window)
        End Using
    End Sub

    ''' <summary>
    ''' Two pipes: P1 runs from MH1 to the outlet OUT, and P2 from MH2 to MH1. Units are feet with
    ''' inch diameters. MH1 is a 48 in circular structure, MH2 a 5 by 3 rectangle with a grate inlet
    ''' in a sag.
    ''' </summary>
    Private Const LandXml As String =
"<?xml version=""1.0""?>
<LandXML xmlns=""http://www.landxml.org/schema/LandXML-1.1"" version=""1.1"">
  <Project name=""Hand"" desc=""Made by hand""/>
  <Units><Imperial linearUnit=""foot"" diameterUnit=""inch""/></Units>
  <PipeNetworks>
    <PipeNetwork name=""Net1"" pipeNetType=""storm"">
      <Structs>
        <Struct name=""OUT"" elevRim=""105.00"" elevSump=""100.00"">
          <Center>1000.00 5000.00</Center>
          <OutletStruct/>
          <Invert refPipe=""P1"" elev=""100.00"" flowDir=""in""/>
        </Struct>
        <Struct name=""MH1"" elevRim=""107.00"" elevSump=""101.00"">
          <Center>1040.00 5030.00</Center>
          <CircStruct diameter=""48"" lossCoeff=""0.50""/>
          <Invert refPipe=""P2"" elev=""101.20"" flowDir=""in""/>
          <Invert refPipe=""P1"" elev=""101.00"" flowDir=""out""/>
        </Struct>
        <Struct name=""MH2"" elevRim=""108.00"" elevSump=""102.00"">
          <Center>1040.00 5090.00</Center>
          <RectStruct length=""5"" width=""3"" lossCoeff=""0.20""/>
          <Invert refPipe=""P2"" elev=""102.00"" flowDir=""out""/>
          <Feature code=""Inlet""><Property label=""Type"" value=""Grate""/><Property label=""Location"" value=""Sag""/></Feature>
        </Struct>
      </Structs>
      <Pipes>
        <Pipe name=""P1"" refStart=""MH1"" refEnd=""OUT""><CircPipe diameter=""24"" mannings=""0.013""/></Pipe>
        <Pipe name=""P2"" refStart=""MH2"" refEnd=""MH1""><CircPipe diameter=""18"" mannings=""0.015""/></Pipe>
      </Pipes>
    </PipeNetwork>
  </PipeNetworks>
</LandXML>"

    ''' <summary>
    ''' File > Import > LandXML. With an Import file: opens it, picks what Choose sets (by
    ''' default every pipe network) and imports; otherwise exports the lines (to a new file unless
    ''' Choose sets otherwise) saved as Export. The message texts go to Said.
    ''' </summary>
    Private Shared Sub LandXmlDialog(ByVal Panel As mainmenu, ByVal Import As String, ByVal Export As String, ByVal Said As List(Of String), Optional ByVal Choose As Action(Of XMLImport) = Nothing)
        Using Answerer As New DialogAnswerer(Function(f)
                                                 ' Every dialog this answerer meets is cast to
                                                 ' XMLImport, so the LandXML dialog must be the first
                                                 ' form the button opens; any other form throws here.
                                                 Dim Form As XMLImport = DirectCast(f, XMLImport)
                                                 AnsweringWithin(Form, Sub()
                                                                           ' An empty Import means export: the second tab, with
                                                                           ' Choose setting the options. Export reaches
                                                                           ' AnsweringWithin as the name for the save dialog
                                                                           ' that OK opens.
                                                                           If Import = "" Then
                                                                               Form.SSTab1.SelectedIndex = 1
                                                                               If Choose IsNot Nothing Then Choose(Form)
                                                                           Else
                                                                               Form.SSTab1.SelectedIndex = 0
                                                                               Form.FileText.Text = Import
                                                                               ' Apply reads the typed file, which must happen
                                                                               ' before List1 holds its networks to select.
                                                                               Form.APPLYBUT.PerformClick()
                                                                               If Choose Is Nothing Then
                                                                                   ' By default every listed pipe network is selected
                                                                                   ' and pipes are chosen for import.
                                                                                   For n = 0 To Form.List1.Items.Count - 1
                                                                                       Form.List1.SetSelected(n, True)
                                                                                   Next
                                                                                   Form.CheckPipe.Checked = True
                                                                               Else
                                                                                   Choose(Form)
                                                                               End If
                                                                           End If
                                                                           ' OK runs inside AnsweringWithin so the messages it
                                                                           ' raises, success or parse errors, reach Said.
                                                                           Form.OK.PerformClick()
                                                                       End Sub, Said, Export)
                                                 ' If the dialog stays open after OK, Cancel closes
                                                 ' it so the menu call can return.
                                                 If Form.Visible Then Form.CANCEL.PerformClick()
                                                 Return DialogResult.OK
                                             End Function)
            Panel.XMLBUT.PerformClick()
            Said.AddRange(Answerer.Messages)
        End Using
    End Sub

    ''' <summary>
    ''' Round trip through LandXML: an import checked field by field, an export to out.xml, and a
    ''' second window importing out.xml to the same values.
    ''' </summary>
    <Fact>
    Public Sub ALandXmlNetworkImportsAndExportsToAFileThatImportsTheSame()
        Dim Said As New List(Of String)
        Dim Exported As String
        Using Window As MainWindow = OpenPlan()
            LandXmlDialog(Window.Panel1, WriteTemp("net.xml", LandXml), "", Said)
            Assert.Equal({"XML file opened successfully"}, Said.ToArray())
            Assert.Equal(2S, LOP)
            ' Line IDs come from the pipe names and inlet IDs from each pipe's start structure: P1
            ' starts at MH1 and P2 at MH2.
            Assert.Equal({"P1", "P2"}, {LID(1), LID(2)})
            Assert.Equal({"MH1", "MH2"}, {INLID(1), INLID(2)})
            Assert.Equal({0S, 1S}, {DNSLN(1), DNSLN(2)})
            ' Centres are "northing easting".
            Assert.Equal({5000.0, 1000.0, 5030.0, 1040.0, 5090.0, 1040.0}, {XCRDD(1), YCRDD(1), XCRD(1), YCRD(1), XCRD(2), YCRD(2)})
            ' P1 runs from (5000,1000) to (5030,1040), a 30-40-50 triangle, so 50 ft. P2 runs 60
            ' ft along x from 5030 to 5090.
            Assert.Equal({50.0F, 60.0F}, {RLC(1), RLC(2)})
            Assert.Equal({5015.0F, 1020.0F, 5060.0F, 1040.0F}, {LXC(1), LYC(1), LXC(2), LYC(2)})
            Assert.Equal(53.13, ANG(2), 2)
            Assert.Equal({100.0F, 101.0F, 101.2F, 102.0F}, {INVD(1), INVU(1), INVD(2), INVU(2)})
            Assert.Equal({105.0F, 107.0F, 107.0F, 108.0F}, {GED(1), GE(1), GED(2), GE(2)})
            ' Inches become feet; the manhole is 48 in across, the inlet box 5 by 3 ft.
            Assert.Equal({2.0F, 1.5F}, {PRISE(1), PRISE(2)})
            Assert.Equal({0.013F, 0.015F}, {NVC(1), NVC(2)})
            Assert.Equal({StructureType.StormApp_Cir, StructureType.StormApp_Rect}, {StrType(1), StrType(2)})
            ' The round structure's 48 in diameter becomes both its length and width, 4 ft.
            Assert.Equal({4.0F, 4.0F, 5.0F, 3.0F}, {StrLen(1), StrWid(1), StrLen(2), StrWid(2)})
            ' MH1 has no inlet feature and gets type 0, while MH2's grate feature gives type 2.
            ' The Sag location sets INLSAG.
            Assert.Equal({0S, 2S}, {INLTYPE(1), INLTYPE(2)})
            Assert.Equal(1S, INLSAG(2))
            ' Each line takes its upstream structure's loss coefficient.
            Assert.Equal({0.5F, 0.2F}, {JL(1), JL(2)})

            Said.Clear()
            Exported = IO.Path.Combine(LocalRootFolder, "out.xml")
            LandXmlDialog(Window.Panel1, "", Exported, Said)
            ' The export's only message names the full path written.
            Assert.Equal({String.Format(Global.Storm.My.Resources._0__exported_successfully, Exported)}, Said.ToArray())
            CloseUnsaved(Window)
        End Using

        ' The arrays are read after the first window has closed, so their values persist. First is
        ' the reference for the re-import.
        Dim First = Enumerable.Range(1, 2).Select(Function(k) New Object() {LID(k), INLID(k), DNSLN(k), XCRDD(k), YCRDD(k), XCRD(k), YCRD(k), RLC(k), INVD(k), INVU(k), GE(k), GED(k), PRISE(k), NVC(k), StrType(k), StrLen(k), StrWid(k), INLTYPE(k), INLSAG(k), JL(k)}).ToArray()
        Using Window As MainWindow = OpenPlan()
            Said.Clear()
            LandXmlDialog(Window.Panel1, Exported, "", Said)
            Assert.Equal(2S, LOP)
            For k = 1 To 2
                ' Assert.Equal compares the Object arrays element by element with Equals. Each
                ' value must match in type as well as amount.
                Assert.Equal(First(k - 1), New Object() {LID(k), INLID(k), DNSLN(k), XCRDD(k), YCRDD(k), XCRD(k), YCRD(k), RLC(k), INVD(k), INVU(k), GE(k), GED(k), PRISE(k), NVC(k), StrType(k), StrLen(k), StrWid(k), INLTYPE(k), INLSAG(k), JL(k)})
            Next
            CloseUnsaved(Window)
        End Using
    End Sub

    <Fact>
    Public Sub UpdatingAMetricLandXmlWritesThePipeSizesInCentimetres()
        ' The network turned into SI units (0.6 and 0.45 m pipes) is exported to a new file; after
        ' another network comes in from a file in millimetres, the export updated (and saved as a
        ' new file) gives the pipes' diameters in its centimetres.
        Dim Said As New List(Of String)
        Using Window As MainWindow = OpenPlan()
            LandXmlDialog(Window.Panel1, WriteTemp("net.xml", LandXml), "", Said)
            ' The Yes answers accept the prompts that MNUMETRIC shows when it converts the network
            ' to SI units.
            Using Answerer As New DialogAnswerer(Function(f) DialogResult.Yes)
                Window.Panel1.MNUMETRIC.PerformClick()
            End Using
            Dim Exported = IO.Path.Combine(LocalRootFolder, "out.xml")
            Dim Updated = IO.Path.Combine(LocalRootFolder, "updated.xml")
            LandXmlDialog(Window.Panel1, "", Exported, Said)
            ' The same data with a Metric header, whose diameters are read as millimetres.
            LandXmlDialog(Window.Panel1, WriteTemp("mm.xml", LandXml.Replace("<Imperial linearUnit=""foot"" diameterUnit=""inch""/>", "<Metric linearUnit=""meter"" diameterUnit=""millimeter""/>")), "", Said)
            ' Cleared so that only the update's messages are checked. Applying the file to update
            ' produces the opened message, and saving produces the saved one.
            Said.Clear()
            LandXmlDialog(Window.Panel1, "", Updated, Said, Sub(Form)
                                                                Form.UpdateOption.Checked = True
                                                                Form.ToFileText.Text = Exported
                                                                Form.ApplyExportBut.PerformClick()
                                                                Form.List2.SetSelected(0, True)
                                                            End Sub)
            Assert.Equal({"XML file opened successfully", Updated & " saved successfully"}, Said.ToArray())
            Dim Pipes = Xml.Linq.XDocument.Load(Updated).Descendants().Where(Function(e) e.Name.LocalName = "CircPipe")
            ' Diameters are parsed with the invariant culture and rounded to two places. So 60 and
            ' 45 match even if the writer leaves trailing digits.
            Assert.Equal({60.0, 45.0}, Pipes.Select(Function(e) Math.Round(Double.Parse(e.Attribute("diameter").Value, Globalization.CultureInfo.InvariantCulture), 2)))
            CloseUnsaved(Window)
        End Using
    End Sub

    <Fact>
    Public Sub AMalformedLandXmlGivesTheParseErrorMessage()
        Dim Said As New List(Of String)
        Using Window As MainWindow = OpenPlan()
            ' The mismatched closing tag on the file's third line makes the XML parse fail.
            LandXmlDialog(Window.Panel1, WriteTemp("bad.xml", "<?xml version=""1.0""?>" & vbCrLf & "<LandXML>" & vbCrLf & "  <Units></Imperial>" & vbCrLf & "</LandXML>" & vbCrLf), "", Said)
            CloseUnsaved(Window)
        End Using
        ' Checked after the window has closed. Exactly one message appears, and no lines come in.
        Assert.Equal(1, Said.Count)
        ' The message starts with the line number and then the offending line's text, each ended
        ' by a newline.
        Assert.StartsWith("Error on line 3" & vbNewLine & "  <Units></Imperial>" & vbNewLine, Said(0))
        Assert.Equal(0S, LOP)
    End Sub

    <Fact>
    Public Sub ALandXmlParcelIsTheBackgroundInTheColourPickedAndClears()
        Dim Said As New List(Of String)
        Using Window As MainWindow = OpenPlan()
            Dim Panel As mainmenu = Window.Panel1
            ' A line from (200, 100) to (300, 100) and a quarter circle about (350, 100) from
            ' north round to west.
            LandXmlDialog(Panel, WriteTemp("lot.xml",
"<?xml version=""1.0""?>
<LandXML>
  <Units><Imperial linearUnit=""foot""/></Units>
  <Parcels>
    <Parcel name=""Lot1"">
      <CoordGeom>
        <Line><Start>100 200</Start><End>100 300</End></Line>
        <Curve rot=""ccw"" radius=""50""><Start>150 350</Start><Center>100 350</Center><End>100 300</End></Curve>
      </CoordGeom>
    </Parcel>
  </Parcels>
</LandXML>"), "", Said, Sub(Form) Form.CheckParcels.Checked = True)
            Assert.Equal({"XML file opened successfully"}, Said.ToArray())
            Assert.True(XMLBackOn)
            ' The parcel is an XML background; the DXF background stays off and the network stays
            ' empty.
            Assert.False(DXFBackOn)
            Assert.Equal(0S, LOP)
            Assert.Equal(1, UBound(XMLL, 2))
            Assert.Equal({200.0F, 100.0F, 300.0F, 100.0F}, {XMLL(1, 1), XMLL(2, 1), XMLL(3, 1), XMLL(4, 1)})
            Assert.Equal(1, UBound(XMLC, 2))
            ' XMLC rows 1 to 3 hold the curve's centre and radius; rows 4 and 5 hold the start
            ' angle, pi/2 (north), and the end angle, pi (west).
            Assert.Equal({350.0F, 100.0F, 50.0F}, {XMLC(1, 1), XMLC(2, 1), XMLC(3, 1)})
            Assert.Equal(Math.PI / 2, XMLC(4, 1), 5)
            Assert.Equal(Math.PI, XMLC(5, 1), 5)
            ' The X extents, 200 to 300, are the line's. The curve's points out to x 350 do not
            ' widen them.
            Assert.Equal({200.0F, 300.0F}, {XMLMinX, XMLMaxX})
            Assert.True(Panel._REDRAWDXF_0.Enabled)

            ' Reset to 0 so that the assertion below shows the colour dialog set it.
            XMLColor = 0
            Using Answerer As New DialogAnswerer(Function(f)
                                                     ' Sets the colour dialog's choice to red as a user
                                                     ' would, then answers OK.
                                                     Panel.CMDialog1Color.Color = Drawing.Color.Red
                                                     Return DialogResult.OK
                                                 End Function)
                Panel.MNUXMLColor_Click(Panel.MNUXMLColor, EventArgs.Empty)
            End Using
            ' The colour is stored as an OLE colour value.
            Assert.Equal(Drawing.ColorTranslator.ToOle(Drawing.Color.Red), XMLColor)

            Panel.MNUBackClear_Click(Panel.MNUBackClear, EventArgs.Empty)
            Assert.False(XMLBackOn)
            Assert.Equal(0, UBound(XMLL, 2) + UBound(XMLC, 2))
            CloseUnsaved(Window)
        End Using
    End Sub

    <Fact>
    Public Sub AParcelOf32767LinesIsDrawnSavedOpenedAndConverted()
        ' Line n runs from (n, 100) to (n, 200); 32767 lines is as many as the import keeps.
        Dim Lines As New Text.StringBuilder("<?xml version=""1.0""?><LandXML><Units><Imperial linearUnit=""foot""/></Units><Parcels><Parcel name=""Lot1""><CoordGeom>")
        ' Short.MaxValue lines, one per n from 1 to 32767. Line n runs from (n,100) to (n,200), so
        ' the extents are x 1 to 32767 and y 100 to 200.
        For n = 1 To Short.MaxValue
            Lines.Append("<Line><Start>100 " & n & "</Start><End>200 " & n & "</End></Line>")
        Next
        Lines.Append("</CoordGeom></Parcel></Parcels></LandXML>")
        Dim Project As String
        Dim Said As New List(Of String)
        Using Window As MainWindow = OpenPlan()
            Project = IO.Path.Combine(LocalRootFolder, "Parcel.stm")
            LandXmlDialog(Window.Panel1, WriteTemp("parcel.xml", Lines.ToString()), "", Said, Sub(Form) Form.CheckParcels.Checked = True)
            Assert.Equal({1.0F, 32767.0F, 100.0F, 200.0F}, {XMLMinX, XMLMaxX, XMLMinY, XMLMaxY})
            ' Save As is answered by choosing Parcel.stm; the save's message goes to Said.
            Using Answerer As New DialogAnswerer(DialogAnswerer.ChooseFile(Project))
                Window.Panel1.MNUSAVAS_Click(Nothing, EventArgs.Empty)
                Said.AddRange(Answerer.Messages)
            End Using
            Window.Close()
        End Using
        Assert.Equal({"XML file opened successfully", String.Format(Global.Storm.My.Resources.mainmenu__0__saved_, "Parcel.stm")}, Said.ToArray())
        ' Reopening the saved project with Yes to any prompt must show no messages and restore all
        ' 32767 parcel lines.
        Using Answerer As New DialogAnswerer(Function(f) DialogResult.Yes), Window As MainWindow = OpenMainWindow(Project)
            Assert.Empty(Answerer.Messages)
            Assert.Equal(32767, UBound(XMLL, 2))
            Assert.Equal({32767.0F, 100.0F, 32767.0F, 200.0F}, {XMLL(1, 32767), XMLL(2, 32767), XMLL(3, 32767), XMLL(4, 32767)})
            Window.Panel1.MNUMETRIC.PerformClick()
            ' Converting to metric scales the background too: 200 ft times 0.3048 is 60.96 m.
            Assert.Equal(200.0F * 0.3048F, XMLL(4, 32767), 3)
            ' Leaves the program in US units again once the conversion has been checked.
            Window.Panel1.MNUENGLISH.PerformClick()
            Window.Close()
        End Using
    End Sub

    <Fact>
    Public Sub AutomaticColorsOffHidesTheBackgroundAndOnShowsIt()
        Using Window As MainWindow = OpenPlan()
            Dim Panel As mainmenu = Window.Panel1
            Dim FileName = WriteTemp("back.dxf", Dxf("0", "SECTION", "2", "ENTITIES",
                "0", "LINE", "8", "0", "10", "0.0", "20", "0.0", "11", "200.0", "21", "100.0", "62", "1",
                "0", "ENDSEC", "0", "EOF"))
            LoadBackground(Panel, FileName)
            ' Fit brings the whole line into view, so its red pixels can be counted.
            Panel._REDRAWDXF_0.PerformClick()
            ' The line is drawn in its colour, red (QBColor 12), while the option is on.
            Dim Red As Drawing.Color = Drawing.ColorTranslator.FromOle(QBColor(12))
            Assert.True(PlanTests.Pixels(Panel, Red) > 0)
            ' Each click toggles the automatic colours option. With it off no red pixel remains;
            ' with it on again the line is back in red.
            Panel.MNUDXFOptionsAuto.PerformClick()
            Assert.Equal(0, PlanTests.Pixels(Panel, Red))
            Panel.MNUDXFOptionsAuto.PerformClick()
            Assert.True(PlanTests.Pixels(Panel, Red) > 0)
            CloseUnsaved(Window)
        End Using
    End Sub
End Class
