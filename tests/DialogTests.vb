Imports System.Windows.Forms
Imports Storm
Imports Texts = Storm.My.Resources.Resources

''' <summary>
''' The line dialog (Dialog) and what it opens: Global edit, FAA, TR-55, composite C, Renumber and
''' Set coordinates, behind the licence check with the main window open.
''' </summary>
Public Class DialogTests
    Implements IDisposable

    ''' <summary>
    ''' Shared handle to the project's default form instances, so the tests reach the same Dialog,
    ''' FAA, TR55, COMPC, Renumber and SetCords objects that the menu opens.
    ''' </summary>
    Private Shared ReadOnly Forms As Global.Storm.My.MyProject.MyForms = Global.Storm.My.MyProject.Forms
    ''' <summary>
    ''' The main window is opened once per test in the constructor and closed in Dispose; Menu is
    ''' its Panel1, whose buttons, tabs and grids the tests click and read.
    ''' </summary>
    Private ReadOnly Window As MainWindow
    Private ReadOnly Menu As mainmenu

    ''' <summary>
    ''' The main window with three lines: line 1 is the outfall line, lines 2 and 3 drain into it.
    ''' </summary>
    Public Sub New()
        ' The answerer is in scope while the window opens, so any message box or modal form raised
        ' at startup is answered instead of blocking the test thread.
        Using New DialogAnswerer()
            Window = OpenMainWindow()
        End Using
        Menu = Window.Panel1
        ReDim XCRD(Max), YCRD(Max), XCRDD(Max), YCRDD(Max), LXC(Max), LYC(Max)
        ' LOP is the line count. The add tests expect it to become 4 and then 5.
        LOP = 3
        For L As Short = 1 To 3
            LID(L) = "Pipe " & L
            DNSLN(L) = If(L = 1, 0, 1)
            DNINL(L) = 0
            RLC(L) = 100
            ANG(L) = If(L = 3, 90, 0)
            INVD(L) = 100 + L
            INVU(L) = 100.5 + L
            SLINV(L) = 0.005
            ' A rise of 1.5 shows as 18 in the dialog's Rise box; the box and the array differ by
            ' a factor of 12, as 24 typed also stores as 2.0.
            PRISE(L) = 1.5
            PSPAN(L) = 1.5
            LTYPE(L) = LineType.StormApp_Cir
            Nb(L) = 1
            NVC(L) = 0.013
            A(L) = 1
            RC(L) = 0.5
            INTM(L) = 10
            ' A user-entered time method, so INTM stays 10 unless an FAA or TR-55 computation is
            ' accepted. The refusal tests assert both values unchanged.
            TcMethod(L) = TcMethodType.StormApp_User
            INLTYPE(L) = 1
            INLSAG(L) = 1
            INL(L) = 10
            INTH(L) = 6
            INSX(L) = 0.02
            INSW(L) = 0.08
            GUTTERNV(L) = 0.016
            StrType(L) = StructureType.StormApp_Cir
            StrLen(L) = 4
            StrWid(L) = 4
            GED(L) = 109
            GE(L) = 110 + L
            INLID(L) = "Inlet " & L
        Next
        XCRDD(1) = 1000
        YCRDD(1) = 1000
        ComputeCoords(1)
        ' The line the dialog opens on unless a test sets another or picks one in the grid.
        EL = 1
        ' Runs the menu's activation handler directly, after all the arrays are filled.
        Menu.mainmenu_Activated()
    End Sub

    ''' <summary>
    ''' Clears the default forms, then closes the window inside an answerer. INeedSaved is reset
    ''' first, and Close and DoEvents run under the answerer, so any prompt they raise is answered
    ''' rather than left open.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Each test gets new instances of the forms it opened.
        Forms.Dialog = Nothing
        Forms.GlobalEdit = Nothing
        Forms.FAA = Nothing
        Forms.TR55 = Nothing
        Forms.COMPC = Nothing
        Forms.Renumber = Nothing
        Forms.SetCords = Nothing
        INeedSaved = False
        Using New DialogAnswerer()
            Window.Close()
            Application.DoEvents()
        End Using
    End Sub

    ''' <summary>The dialog shown without waiting, on line EL, for the jobs that open another form.</summary>
    Private Function ShowDialogForm() As Dialog
        ' Show returns at once, unlike the modal path DialgBut takes, so the caller can keep
        ' focusing and typing into the form. DoEvents lets its load messages run before the first
        ' control is touched.
        Dim Shown As Dialog = Forms.Dialog
        Shown.Show()
        Application.DoEvents()
        Return Shown
    End Function

    ''' <summary>
    ''' Pumps the message loop for Seconds (0.2 by default), sleeping 10 ms between passes. Message
    ''' boxes, deferred answers and focus-change handlers queued by a click are then processed
    ''' before the test asserts.
    ''' </summary>
    Private Shared Sub Wait(Optional ByVal Seconds As Double = 0.2)
        Dim Until As Date = Date.Now.AddSeconds(Seconds)
        While Date.Now < Until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>The line dialog opened on line EL as a user opens it (DialgBut), Work done on it, then cancelled.</summary>
    Private Sub OnLineDialog(ByVal Work As Action(Of Dialog))
        ' Forms other than the line dialog, such as message boxes, are answered OK. The dialog
        ' gets Work, then Cancel and Close, and returns Cancel, so nothing done in Work is stored.
        Using New DialogAnswerer(Function(f)
                                     If Not TypeOf f Is Dialog Then Return DialogResult.OK
                                     Dim D As Dialog = DirectCast(f, Dialog)
                                     Work(D)
                                     ' The cancel click runs first so the dialog's own cancel
                                     ' handling takes place (it leaves dialog mode, as a later
                                     ' test shows); Close then removes the form.
                                     D.CancelButton_Renamed.PerformClick()
                                     D.Close()
                                     Return DialogResult.Cancel
                                 End Function)
            Menu.DialgBut.PerformClick()
            Wait()
        End Using
    End Sub

    ''' <summary>
    ''' Adds a line through the junction-type button, fills it in the dialog, and checks the arrays,
    ''' both grids and the saved file agree.
    ''' </summary>
    <Fact>
    Public Sub OkStoresTheLineSeenInTheGridsAndTheSavedFile()
        ' A curb inlet line drawn on the plan: the dialog opens on it while it is being added.
        Menu._JTYPEBUT_1.PerformClick()
        Assert.Equal(4S, LOP)
        Using Answers As New DialogAnswerer(Function(f)
                                     If Not TypeOf f Is Dialog Then Return DialogResult.OK
                                     Dim D As Dialog = DirectCast(f, Dialog)
                                     Assert.Equal("4", D.LineNo(1).Text)
                                     D.DNLN.Text = "2"
                                     D.LineLength.Text = "120"
                                     ' The two inverts and the length are typed but the slope is
                                     ' not; SLINV(4) must come out as their derived 0.005.
                                     D.INVDN.Text = "103.10"
                                     D.INVUP.Text = "103.70"
                                     ' Rise 24 stores as PRISE 2.0 (24 / 12).
                                     D.Rise.Text = "24"
                                     D.Span.Text = "24"
                                     D.CURBLENTXT.Text = "8"
                                     D.THROATHTTXT.Text = "5"
                                     D.INLETIDTXT.Text = "Curb 4"
                                     D.OKButton.PerformClick()
                                     Return DialogResult.OK
                                 End Function)
            Menu.DialgBut.PerformClick()
            Wait()
        Assert.Equal(2S, DNSLN(4))
        Assert.Equal(120.0F, RLC(4))
        Assert.Equal(103.1F, INVD(4), 3)
        Assert.Equal(0.005, SLINV(4), 4)
        Assert.Equal(2.0F, PRISE(4))
        Assert.Equal(8.0F, INL(4))
        Assert.Equal(5.0F, INTH(4))
        ' The line now starts at line 2's upper end and runs 120 along line 2's bearing.
        Assert.Equal(XCRD(2), XCRDD(4))
        Assert.Equal(XCRD(2) + 120, XCRD(4), 2)
        ' After OK the menu is back out of dialog mode.
        Assert.Equal(mainmenu.MenuMode.NONE, currentMenuMode)

        Menu.Tab1.SelectedIndex = 1
        Application.DoEvents()
        Menu.TDBGrid1.Bookmark = 3
        Assert.Equal("120.00", Menu.TDBGrid1.Columns(3).Text)
        Assert.Equal("103.70", Menu.TDBGrid1.Columns(13).Text)
        ' The slope, 0.6 / 120 = 0.005, shows in percent under a percent heading.
        Assert.Equal("0.50", Menu.TDBGrid1.Columns(12).Text)
        ' CellText is not public, so reflection reaches it. The text it returns for 0 and 12 must
        ' end with the percent bracket resource.
        Assert.EndsWith(Texts.StormApp_PercentBracket, CStr(Menu.TDBGrid1.GetType().GetMethod("CellText", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Menu.TDBGrid1, {0, 12})))
        ' Tab 2 holds the inlet grid: column 1 is the inlet ID and column 5 shows INL(4) to two
        ' decimals.
        Menu.Tab1.SelectedIndex = 2
        Application.DoEvents()
        Menu.TDBGrid2.Bookmark = 3
        Assert.Equal("Curb 4", Menu.TDBGrid2.Columns(1).Text)
        Assert.Equal("8.00", Menu.TDBGrid2.Columns(5).Text)

        ' Points FILN at a file under LocalRootFolder so the save button writes there. The text is
        ' then searched for quoted labels followed by a comma and the value.
        FILN = IO.Path.Combine(LocalRootFolder, "Dialog.stm")
        Menu.SAVEBUT.PerformClick()
        Dim Saved As String = IO.File.ReadAllText(FILN)
        Assert.Contains("""Line Length = "",120", Saved)
        Assert.Contains("""Invert Elev Up = "",103.7", Saved)
        Assert.Contains("""Inlet Length = "",8", Saved)
        Assert.Contains("""Inlet ID = "",""Curb 4""", Saved)
        ' Writes the answered messages to the test output; no assertion rests on them.
        Console.WriteLine(String.Join("|", Answers.Messages))
        End Using
    End Sub

    <Fact>
    Public Sub TheDialogOpensOnTheLineChosenInTheLinesGrid()
        Menu.Tab1.SelectedIndex = 1
        Application.DoEvents()
        ' EL is still 1, yet the dialog opens on Pipe 3: DialgBut follows the row chosen in the
        ' lines grid.
        Menu.TDBGrid1.Bookmark = 2
        Using New DialogAnswerer(Function(f)
                                     ' The cast has no type check, so any other form shown here
                                     ' fails the test.
                                     Dim D As Dialog = DirectCast(f, Dialog)
                                     Assert.Equal("Pipe 3", D.LineID.Text)
                                     D.LineLength.Text = "75"
                                     D.OKButton.PerformClick()
                                     Return DialogResult.OK
                                 End Function)
            Menu.DialgBut.PerformClick()
            Wait()
        End Using
        Assert.Equal(75.0F, RLC(3))
        ' Re-selects the row after the dialog so the column reads the refreshed value.
        Menu.TDBGrid1.Bookmark = 2
        Assert.Equal("75.00", Menu.TDBGrid1.Columns(3).Text)
    End Sub

    <Fact>
    Public Sub AddStoresTheLineAndGoesOnToANewOneDrainingIntoIt()
        Menu._JTYPEBUT_2.PerformClick()
        Using New DialogAnswerer(Function(f)
                                     Dim D As Dialog = DirectCast(f, Dialog)
                                     D.DNLN.Text = "3"
                                     D.LineID.Text = "Four"
                                     D.LineLength.Text = "80"
                                     D.AddBut.PerformClick()
                                     Assert.Equal("5", D.LineNo(1).Text)
                                     Assert.Equal("4", D.DNLN.Text)
                                     D.LineID.Text = "Five"
                                     D.OKButton.PerformClick()
                                     Return DialogResult.OK
                                 End Function)
            Menu.DialgBut.PerformClick()
            Wait()
        End Using
        Assert.Equal(5S, LOP)
        Assert.Equal("Four", LID(4))
        Assert.Equal(80.0F, RLC(4))
        Assert.Equal(3S, DNSLN(4))
        Assert.Equal("Five", LID(5))
        Assert.Equal(4S, DNSLN(5))
        ' The new line takes the program's defaults: the default length and a grate inlet (the
        ' junction type last chosen).
        Assert.Equal(DefaultLength * SIFeet, RLC(5))
        Assert.Equal(2S, INLTYPE(5))
        Assert.Equal(XCRD(4), XCRDD(5))
    End Sub

    <Fact>
    Public Sub EmptyAndNonNumericFieldsAreHandledAsTheChecksDo()
        EL = 2
        Using Answers As New DialogAnswerer()
            ' Opened modeless so each field can be focused and left in turn. Moving focus to
            ' KnownQ leaves a field and runs that field's check, and Wait lets the refusal message
            ' be answered.
            Dim D As Dialog = ShowDialogForm()
            ' A length that reads as zero is refused and reset to the least length.
            D.LineLength.Focus()
            D.LineLength.Text = "abc"
            D.KnownQ.Focus()
            Wait()
            ' The message names the least length, formatted with SIFeet, and the box is reset to
            ' 1.
            Assert.Equal(String.Format(Texts.Dialog_Line_length_must_be_____0_, SIFeet), Answers.Messages.Last())
            Assert.Equal("1", D.LineLength.Text)
            ' An empty downstream invert is designed, and so are the slope and the upstream invert.
            D.INVDN.Focus()
            D.INVDN.Text = ""
            D.KnownQ.Focus()
            ' No message is raised here, so no Wait is needed; the designed text also spreads to
            ' the upper invert.
            Assert.Equal(Texts.StormApp_Design, D.INVDN.Text)
            Assert.Equal(Texts.StormApp_Design, D.INVUP.Text)
            ' A runoff coefficient outside 0 to 1 is refused and the stored one shown again.
            D.C.Focus()
            D.C.Text = "1.5"
            D.KnownQ.Focus()
            Wait()
            Assert.Equal(Texts.Dialog_Runoff_coefficient_must_be____0__and____1_, Answers.Messages.Last())
            ' The refused value is replaced by the stored RC(2), 0.5, in two-decimal form.
            Assert.Equal("0.50", D.C.Text)
            ' Line 2 can only drain into line 1 or the outfall.
            D.DNLN.Focus()
            D.DNLN.Text = "2"
            D.KnownQ.Focus()
            Wait()
            ' Str(2) gives " 2" with Visual Basic's leading sign space, and the message must match
            ' exactly.
            Assert.Equal(String.Format(Texts.Dialog_Downstream_Line_Number_must_be_less_than_0_, Str(2)), Answers.Messages.Last())
            ' Reset to the stored downstream line, 1.
            Assert.Equal("1", D.DNLN.Text)
            ' Text in a number field stores as zero, the way the grids read it.
            D.KnownQ.Text = "none"
            ' OK is pressed with designed inverts and text in KnownQ. The asserts below show both
            ' store as 0.
            D.OKButton.PerformClick()
            Wait()
        End Using
        ' The length keeps its reset value of 1, and the refused coefficient leaves RC(2) at 0.5.
        Assert.Equal(1.0F, RLC(2))
        Assert.Equal(0.0F, INVD(2))
        Assert.Equal(0.0F, INVU(2))
        Assert.Equal(0.0F, SLINV(2))
        Assert.Equal(0.0F, DQ(2))
        Assert.Equal(0.5F, RC(2))
    End Sub

    <Fact>
    Public Sub StoringAppliesTheChecksOfTheGrids()
        EL = 3
        Using Answers As New DialogAnswerer()
            Dim D As Dialog = ShowDialogForm()
            ' Each entry breaks one rule the grids also enforce. Only the quote message is checked
            ' as the last one raised; the other values are corrected without needing a message
            ' here.
            D.LineID.Text = "Say ""3"""
            D.Span.Text = "36"
            D.AngleTXT.Text = "200"
            ' Index 7 of JTYPEI is the drop curb inlet referred to below; a throat height of 0 is
            ' then replaced.
            D.JTYPEI.SelectedIndex = 7
            D.THROATHTTXT.Text = "0"
            D.CSlopeSx.Text = "0.03"
            ' Index 0 of StrShape is the circular structure, so the width of 9 is replaced by the
            ' length.
            D.StrShape.SelectedIndex = 0
            D.StrWidth.Text = "9"
            D.OKButton.PerformClick()
            Wait()
            Assert.Equal(Texts.StormApp_Cannot_use_quotes_in_Line_ID_s_, Answers.Messages.Last())
        End Using
        ' The ID is stored with its quotes stripped rather than refused outright.
        Assert.Equal("Say 3", LID(3))
        ' A circular pipe's span is its rise; an angle beyond 180 degrees is reset to 0.
        Assert.Equal(PRISE(3), PSPAN(3))
        Assert.Equal(0.0F, ANG(3))
        ' A drop curb is in sag, takes the default throat height and Sw = Sx.
        Assert.Equal(1S, INLSAG(3))
        Assert.Equal(DThroatHt, INTH(3))
        Assert.Equal(0.03F, INSW(3))
        ' A circular structure is as wide as it is long.
        Assert.Equal(StrLen(3), StrWid(3))
    End Sub

    <Fact>
    Public Sub NavigationShowsEachLineAndCancelStoresNothing()
        EL = 1
        Dim Shown As New List(Of String)
        ' Dialog forms are handed to DialogAnswerer.Later with the actions, and other forms get
        ' OK. Shown collects the texts seen at each step.
        Using New DialogAnswerer(Function(f) If(Not TypeOf f Is Dialog, DialogResult.OK, DialogAnswerer.Later(f, Sub()
                                                                          Dim D As Dialog = CType(f, Dialog)
                                                                          Shown.Add(D.LineID.Text)
                                                                          ' ENDBUT jumps to the last line, 3, with its 90.00
                                                                          ' angle and "Inlet 3".
                                                                          D.ENDBUT.PerformClick()
                                                                          Shown.AddRange({D.LineNo(1).Text, D.LineID.Text, D.AngleTXT.Text, D.INLETIDTXT.Text})
                                                                          D.BACK.PerformClick()
                                                                          Shown.AddRange({D.LineID.Text, D.INVUP.Text, D.Rise.Text})
                                                                          ' The edit is dropped by Cancel: LID(2) is still
                                                                          ' "Pipe 2" afterwards.
                                                                          D.LineID.Text = "Changed"
                                                                          D.CancelButton_Renamed.PerformClick()
                                                                      End Sub)))
            Menu.DialgBut.PerformClick()
        End Using
        Assert.Equal({"Pipe 1", "3", "Pipe 3", "90.00", "Inlet 3", "Pipe 2", "102.50", "18"}, Shown.ToArray())
        Assert.Equal("Pipe 2", LID(2))
        Assert.Equal(mainmenu.MenuMode.NONE, currentMenuMode)
    End Sub

    <Fact>
    Public Sub GlobalEditChangesOneFieldOverARangeOfLines()
        EL = 1
        Dim Field As String = Nothing
        ' Both the line dialog and the GlobalEdit form it opens are driven here. Each is handed to
        ' Later, and every other form is answered OK.
        Using New DialogAnswerer(Function(f) If(Not TypeOf f Is Dialog And Not TypeOf f Is GlobalEdit, DialogResult.OK, DialogAnswerer.Later(f, Sub()
                                                                          If TypeOf f Is GlobalEdit Then
                                                                              Dim G As GlobalEdit = CType(f, GlobalEdit)
                                                                              G.FromLine.SelectedIndex = 1
                                                                              G.ToLine.SelectedIndex = 2
                                                                              G.OKButton.PerformClick()
                                                                              Return
                                                                          End If
                                                                          Dim D As Dialog = CType(f, Dialog)
                                                                          ' Focusing C and calling EditLine makes C the field
                                                                          ' being edited, which GlobalControl reports as "C"
                                                                          ' when the global button is pressed.
                                                                          D.C.Focus()
                                                                          D.EditLine()
                                                                          D.C.Text = "0.75"
                                                                          Field = GlobalControl
                                                                          D.GlobalBut.PerformClick()
                                                                          D.CancelButton_Renamed.PerformClick()
                                                                      End Sub)))
            Menu.DialgBut.PerformClick()
        End Using
        Assert.Equal("C", Field)
        Assert.Equal(0.5F, RC(1))
        Assert.Equal(0.75F, RC(2))
        Assert.Equal(0.75F, RC(3))
    End Sub

    <Fact>
    Public Sub FaaComputesTheInletTimeOfTheLine()
        EL = 2
        Using New DialogAnswerer(Function(f)
                                     Dim F1 As FAA = DirectCast(f, FAA)
                                     F1.FlowLength.Text = "100"
                                     F1.Slope.Text = "8"
                                     F1.RUNOFFC.Text = "0.5"
                                     F1.COMPUTEBUT.PerformClick()
                                     Return DialogResult.Cancel
                                 End Function)
            Dim D As Dialog = ShowDialogForm()
            ' The FAA option must be checked before TCBut, which opens the worksheet of the chosen
            ' method.
            D.OptionTcFAA.Checked = True
            D.TCBut.PerformClick()
            Wait()
            ' 1.1 - 0.5 = 0.6 and 100^0.5 = 10, so 10.8 / 8^0.333 ≈ 10.8 / 1.9985 ≈ 5.40 at two
            ' decimals.
            Assert.Equal("5.40", D.Inltime.Text)
            D.OKButton.PerformClick()
            Wait()
        End Using
        ' The FAA formula as the program takes it: 1.8 (1.1 - C) L^0.5 / S^0.333 = 1.8 * 0.6 * 10 / 8^0.333.
        Assert.Equal(CSng(1.8 * 0.6 * 10 / 8 ^ 0.333), INTM(2), 4)
        Assert.Equal(TcMethodType.StormApp_FAA, TcMethod(2))
        ' The worksheet inputs are kept in the line's first shallow-flow slot, so reopening the
        ' form can show them.
        Assert.Equal(100.0F, SHALLOWFL(2, 1))
        Assert.Equal(8.0F, SHALLOWSLOPE(2, 1))
        Assert.Equal(0.5F, RC(2))
    End Sub

    ''' <summary>The printer stand-in that notes the row (CurrentY) each text is drawn on.</summary>
    Private Class RowPrinter
        Inherits Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer
        ''' <summary>
        ''' Maps each printed text to the CurrentY it was printed at; printing the same text again
        ''' overwrites its row.
        ''' </summary>
        Public ReadOnly Rows As New Dictionary(Of String, Single)
        ''' <summary>
        ''' Records the concatenated items under the current row, then passes them on for printing.
        ''' </summary>
        Public Shadows Sub Write(ByVal ParamArray Items() As Object)
            Rows(String.Concat(Items)) = CurrentY : MyBase.Write(Items)
        End Sub
        Public Shadows Sub Print(ByVal Text As String)
            Rows(Text) = CurrentY : MyBase.Print(Text)
        End Sub
        ''' <summary>
        ''' Passes through without recording, so bare line feeds only move the row.
        ''' </summary>
        Public Shadows Sub Print()
            MyBase.Print()
        End Sub
    End Class

    <Fact>
    Public Sub FaaPrintPutsLengthSlopeAndCoefficientOnRowsOfTheirOwn()
        ' The user computes the FAA worksheet and prints it: length, slope and C are printed on three rows.
        EL = 2
        ' The current printer is kept in Before so the Finally block restores it even when an
        ' assertion fails.
        Dim Sheet As New RowPrinter(), Before = mainmenu.Printer
        Dim Fill As Action(Of FAA) = Sub(F1)
                                         F1.FlowLength.Text = "100" : F1.Slope.Text = "8" : F1.RUNOFFC.Text = "0.5"
                                         ' The order matters: compute fills the results that Print
                                         ' puts on paper, and Exit closes the worksheet.
                                         F1.COMPUTEBUT.PerformClick() : F1.PRINTBut.PerformClick() : F1.EXITBUT.PerformClick()
                                     End Sub
        mainmenu.Printer = Sheet
        Try
            Using Answers As New DialogAnswerer(Function(f) If(TypeOf f Is FAA, DialogAnswerer.Later(f, Sub() Fill(CType(f, FAA))), DialogResult.OK))
                Dim D As Dialog = ShowDialogForm()
                D.OptionTcFAA.Checked = True
                D.TCBut.PerformClick()
                Wait()
                ' Printing must raise exactly one message, the completion notice.
                Assert.Equal({Texts.StormApp_Printing_complete_}, Answers.Messages.ToArray())
                D.CancelButton_Renamed.PerformClick()
            End Using
        Finally
            mainmenu.Printer = Before
        End Try
        ' For each value prefix, takes the row of the first recorded text starting with it. Three
        ' distinct rows mean no two of length, slope and C share a line.
        Assert.Equal(3, {"=  100", "=  8", "=  0.5"}.Select(Function(t) Sheet.Rows.First(Function(r) r.Key.StartsWith(t)).Value).Distinct().Count())
    End Sub

    <Fact>
    Public Sub FaaRefusesALengthSlopeOrCoefficientOutOfRange()
        EL = 2
        Using Answers As New DialogAnswerer()
            ' Opened directly, without the line dialog, so only the worksheet's own checks run.
            Dim F1 As FAA = Forms.FAA
            F1.Show()
            ' Each entry pairs the length, slope and C with the message expected: zero length, an
            ' empty slope, and C of 1.
            For Each Entry In {({"0", "8", "0.5"}, Texts.FAAStorm_Flow_Length_must_be_GreaterThan_0),
                               ({"100", "", "0.5"}, Texts.FAAStorm_Slope_must_be_GreaterThan_0),
                               ({"100", "8", "1"}, Texts.FAAStorm_Invalid_Runoff_Coefficient)}
                F1.FlowLength.Text = Entry.Item1(0)
                F1.Slope.Text = Entry.Item1(1)
                F1.RUNOFFC.Text = Entry.Item1(2)
                F1.COMPUTEBUT.PerformClick()
                Wait()
                Assert.Equal(Entry.Item2, Answers.Messages.Last())
            Next
            F1.Close()
        End Using
        Assert.Equal(10.0F, INTM(2))
        Assert.Equal(TcMethodType.StormApp_User, TcMethod(2))
    End Sub

    <Fact>
    Public Sub Tr55SumsTheSheetShallowAndChannelTimesIntoTheLine()
        EL = 2
        Using New DialogAnswerer(Function(f)
                                     Dim T As TR55 = DirectCast(f, TR55)
                                     ' Control index 0 fills segment slot 1 of the line
                                     ' (SHALLOWVEL(2, 1), CHANNELWP(2, 1)). Slopes are typed in
                                     ' percent, 1 meaning 0.01 in the formulas below.
                                     T.SHEETN(0).Text = "0.24"
                                     T.SHEETL(0).Text = "100"
                                     T.SHEETP2(0).Text = "3.6"
                                     T.SHEETS(0).Text = "1"
                                     T.SHALLOWL(0).Text = "500"
                                     T.SHALLOWS(0).Text = "2"
                                     ' Index 1 of the velocity list is unpaved and index 0 paved,
                                     ' as SHALLOWVEL(2, 1) and (2, 2) assert.
                                     T.SHALLOWV(0).SelectedIndex = 1
                                     T.SHALLOWL(1).Text = "200"
                                     T.SHALLOWS(1).Text = "1"
                                     T.SHALLOWV(1).SelectedIndex = 0
                                     ' Area 10 over wetted perimeter 5 gives the hydraulic radius
                                     ' of 2 used in the channel velocity.
                                     T.CHANNELA(0).Text = "10"
                                     T.CHANNELW(0).Text = "5"
                                     T.CHANNELS(0).Text = "1"
                                     T.CHANNELN(0).Text = "0.030"
                                     T.CHANNELL(0).Text = "1000"
                                     T.COMPUTEBUT.PerformClick()
                                     Return DialogResult.Cancel
                                 End Function)
            Dim D As Dialog = ShowDialogForm()
            D.OptionTcTR55.Checked = True
            D.TCBut.PerformClick()
            Wait()
            D.OKButton.PerformClick()
            Wait()
        End Using
        ' NRCS TR-55: sheet flow 0.007 (nL)^0.8 / (P2^0.5 s^0.4) hours; shallow concentrated flow
        ' at 16.1345 s^0.5 (unpaved) or 20.3282 s^0.5 (paved) ft/s; channel flow at Manning's
        ' 1.49 R^0.67 s^(1/2) / n ft/s (the program takes 0.67 for 2/3).
        Dim Sheet As Double = 0.007 * (0.24 * 100) ^ 0.8 / (3.6 ^ 0.5 * 0.01 ^ 0.4) * 60
        Dim Shallow As Double = 500 / (16.1345 * 0.02 ^ 0.5) / 60 + 200 / (20.3282 * 0.01 ^ 0.5) / 60
        Dim Channel As Double = 1000 / (1.49 * 2 ^ 0.67 * 0.01 ^ 0.5 / 0.03) / 60
        Assert.Equal(Sheet + Shallow + Channel, INTM(2), 2)
        Assert.Equal(TcMethodType.StormApp_TR55, TcMethod(2))
        Assert.Equal(ShallowVelType.UnPaved, SHALLOWVEL(2, 1))
        Assert.Equal(ShallowVelType.Paved, SHALLOWVEL(2, 2))
        Assert.Equal(5.0F, CHANNELWP(2, 1))
    End Sub

    <Fact>
    Public Sub Tr55RefusesASheetFlowLongerThan300Feet()
        EL = 2
        Using Answers As New DialogAnswerer()
            Dim T As TR55 = Forms.TR55
            T.Show()
            ' Index 1 is segment slot 2, so SHEETFL(2, 2) is the value that must stay 0 after the
            ' refusal.
            T.SHEETL(1).Text = "301"
            T.SHEETS(1).Text = "1"
            T.SHEETP2(1).Text = "3"
            T.COMPUTEBUT.PerformClick()
            Wait()
            ' The limit, 300, and the feet unit are formatted into the message.
            Assert.Equal(String.Format(Texts.TR55Storm_Flow_lengths_greater_than_0_1_are_not_applicable_to_sheet_flow_, 300, Texts.StormApp_ft), Answers.Messages.Last())
            T.Close()
        End Using
        Assert.Equal(0.0F, SHEETFL(2, 2))
        Assert.Equal(10.0F, INTM(2))
    End Sub

    <Fact>
    Public Sub CompositeCIsTheAreaWeightedMeanOfTheSubAreas()
        EL = 3
        ' The three sub-area coefficients the composite form weighs the areas by.
        CompC1 = 0.5
        CompC2 = 0.9
        CompC3 = 0.3
        Using New DialogAnswerer(Function(f)
                                     Dim Comp As COMPC = DirectCast(f, COMPC)
                                     ' Each Focus call leaves the previous box and runs its
                                     ' handler. The final focus on Area1 leaves Area3, so all
                                     ' three areas are counted before COMC is read.
                                     Comp.Area1.Focus()
                                     Comp.Area1.Text = "2"
                                     Comp.Area2.Focus()
                                     Comp.Area2.Text = "3"
                                     Comp.Area3.Focus()
                                     Comp.Area3.Text = "0"
                                     Comp.Area1.Focus()
                                     Assert.Equal("0.74", Comp.COMC.Text)
                                     Comp.OKComp.PerformClick()
                                     Return DialogResult.OK
                                 End Function)
            Dim D As Dialog = ShowDialogForm()
            ' Runoff opens the composite form. Its OK passes the total area, 2 + 3 + 0 = 5, to DA
            ' and the weighted C to the C box.
            D.Runoff.PerformClick()
            Wait()
            Assert.Equal("5.00", D.DA.Text)
            Assert.Equal("0.74", D.C.Text)
            D.OKButton.PerformClick()
            Wait()
        End Using
        ' (2 * 0.5 + 3 * 0.9) / (2 + 3) = 0.74
        Assert.Equal(0.74F, RC(3), 4)
        Assert.Equal(5.0F, A(3))
        ' The sub-areas are stored per line as well as their total.
        Assert.Equal(2.0F, DA1(3))
        Assert.Equal(3.0F, DA2(3))
    End Sub

    <Fact>
    Public Sub CompositeCOfNoAreaIsZeroAndIsRoundedToHundredths()
        EL = 1
        CompC1 = 0.35
        CompC2 = 0.95
        CompC3 = 0.2
        Using New DialogAnswerer()
            Dim Comp As COMPC = Forms.COMPC
            Comp.Show()
            ' Clearing gives zero area and a C of 0.00, with no division by the zero total.
            Comp.CLEARBUT.PerformClick()
            Assert.Equal("0.00", Comp.COMC.Text)
            Assert.Equal("0.00", Comp.TotArea.Text)
            Comp.Area1.Focus()
            Comp.Area1.Text = "1"
            Comp.Area2.Focus()
            Comp.Area2.Text = "2"
            Comp.Area3.Focus()
            ' Leaving Area3 resets the negative entry to 0 before the mean is taken.
            Comp.Area3.Text = "-4"
            Comp.Area1.Focus()
            ' A negative area counts as none: (0.35 + 1.9) / 3 = 0.75.
            Assert.Equal("0", Comp.Area3.Text)
            Assert.Equal("0.75", Comp.COMC.Text)
            Comp.Close()
        End Using
    End Sub

    <Fact>
    Public Sub LeavingTheAngleLengthOrEndPointFieldsConvertsOneIntoTheOther()
        EL = 3
        Dim Shown As New List(Of String)
        ' Angles count from the +x axis, positive toward lower northing, minus the downstream
        ' line's bearing. Computed values are formatted to two decimals, while typed ones stay as
        ' typed.
        OnLineDialog(Sub(D)
            ' A field typed in and left, as a user tabs on to the next one.
            Dim Type = Sub(Field As TextBox, Text As String)
                           Field.Focus()
                           Field.Text = Text
                           D.DA.Focus()
                       End Sub
            Dim Look = Sub() Shown.AddRange({D.AngleTXT.Text, D.LineLength.Text, D.Northing.Text, D.Easting.Text})
            ' Line 3 starts at line 1's upper end (1100, 1000) and turns off line 1's bearing of 0.
            Type(D.AngleTXT, "90") : Type(D.LineLength, "100") : Look()
            ' Easting +30 and northing -40 give a 3-4-5 triangle: length 50, angle atan(40 / 30) =
            ' 53.13.
            Type(D.Northing, "960") : Type(D.Easting, "1130") : Look()
            ' Both deltas negative: the third quadrant.
            Type(D.Northing, "1040") : Type(D.Easting, "1070") : Look()
            ' Along the x axis, backwards: the axis case.
            Type(D.Northing, "1000") : Type(D.Easting, "1000") : Look()
            ' The angle is measured from the downstream line's bearing and kept within +-180.
            BEARING(1) = 170
            ' Northing +10 alone is -90 off the axis. With bearing 170, -90 - 170 = -260, brought
            ' within range by adding 360, gives 100.00 and a length of 10.00.
            Type(D.Northing, "1010") : Type(D.Easting, "1100") : Look()
            ' Typing the angle back with bearing 170 and length 10 rebuilds the same end point,
            ' now formatted: 1010.00 and 1100.00.
            Type(D.AngleTXT, "100") : Look()
        End Sub)
        Assert.Equal({"90", "100", "900.00", "1100.00",
                      "53.13", "50.00", "960", "1130",
                      "-126.87", "50.00", "1040", "1070",
                      "180.00", "100.00", "1000", "1000",
                      "100.00", "10.00", "1010", "1100",
                      "100", "10.00", "1010.00", "1100.00"}, Shown.ToArray())
    End Sub

    <Fact>
    Public Sub RenumberGivesTheLineAnotherNumber()
        EL = 2
        Using New DialogAnswerer(Function(f)
                                     Dim R As Renumber = DirectCast(f, Renumber)
                                     R.NewLine.Text = "3"
                                     R.OKBUT.PerformClick()
                                     Return DialogResult.OK
                                 End Function)
            ' The line menu is opened first, then its renumber item, which shows Renumber for line
            ' EL.
            Menu.MNULine.PerformClick()
            Menu.MNURENUM.PerformClick()
            Wait()
        End Using
        Assert.Equal("Pipe 3", LID(2))
        Assert.Equal("Pipe 2", LID(3))
        Assert.Equal(1S, DNSLN(3))
        Assert.Equal(102.5F, INVU(3))
    End Sub

    <Fact>
    Public Sub RenumberToALowerNumberKeepsEachLinesStructureType()
        ' Line 3 has a rectangular structure and line 2 a round one; renumbered to 2, line 3 takes
        ' its rectangular structure along and the old line 2 (now 3) keeps its round one.
        StrType(3) = StructureType.StormApp_Rect
        EL = 3
        Using New DialogAnswerer(Function(f)
                                     Dim R As Renumber = DirectCast(f, Renumber)
                                     R.NewLine.Text = "2"
                                     R.OKBUT.PerformClick()
                                     Return DialogResult.OK
                                 End Function)
            Menu.MNULine.PerformClick()
            Menu.MNURENUM.PerformClick()
            Wait()
        End Using
        Assert.Equal({"Pipe 3", "Pipe 2"}, {LID(2), LID(3)})
        Assert.Equal({StructureType.StormApp_Rect, StructureType.StormApp_Cir}, {StrType(2), StrType(3)})
    End Sub

    <Fact>
    Public Sub SetCoordinatesMovesTheOutfallAndTheLinesAboveIt()
        EL = 3
        Dim East As String = Nothing
        Using Answers As New DialogAnswerer(Function(f)
                                                If Not TypeOf f Is SetCords Then Return DialogResult.OK
                                                Return DialogAnswerer.Later(f, Sub()
                                                                                   Dim S As SetCords = CType(f, SetCords)
                                                                                   ' Read before the change: the form opens showing the
                                                                                   ' outfall easting, 1000.
                                                                                   East = S.EASTTEXT.Text
                                                                                   S.NORTHTEXT.Text = "5000"
                                                                                   S.EASTTEXT.Text = "2000"
                                                                                   S.OKButton.PerformClick()
                                                                               End Sub)
                                            End Function)
            Menu.MNUSETCORDS.PerformClick()
            Assert.Equal("1000", East)
            Assert.Equal(Texts.SetCords_Set_Outfall_Coordinate_successful__Click_the__Zoom_Drawing_Extents__button_to_reset_plan_scale_, Answers.Messages.Last())
        End Using
        Assert.Equal(2000.0F, XCRDD(1))
        Assert.Equal(5000.0F, YCRDD(1))
        Assert.Equal(2100.0F, XCRD(1), 2)
        Assert.Equal(2100.0F, XCRDD(3), 2)
        Assert.Equal(4900.0F, YCRD(3), 2)
    End Sub

    <Fact>
    Public Sub ANegativeAreaOrStructureLengthIsResetAndCancelLeavesTheDialog()
        EL = 2
        StrLen(2) = 5
        Using New DialogAnswerer()
            Dim D As Dialog = ShowDialogForm()
            ' A click on the structure shape starts an edit, as on the other fields.
            D.SSTab1.SelectedIndex = 1
            ' OnClick is protected, so reflection raises the click. A disabled Add button shows
            ' the click began an edit.
            GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(D.StrShape, {EventArgs.Empty})
            Assert.False(D.AddBut.Enabled)
            ' A structure length of zero or less takes the default (4 ft); a negative area is none.
            D.StrLength.Focus()
            D.StrLength.Text = "-3"
            ' Leaving the length box resets -3 to the default, shown as 4.00.
            D.INLETIDTXT.Focus()
            Assert.Equal("4.00", D.StrLength.Text)
            D.SSTab1.SelectedIndex = 0
            D.DA.Focus()
            D.DA.Text = "-2"
            D.KnownQ.Focus()
            Assert.Equal("0.00", D.DA.Text)
            D.OKButton.PerformClick()
            Wait()
            Assert.Equal(0.0F, A(2))
            Assert.Equal(4.0F, StrLen(2))
            ' Cancel itself leaves the dialog mode, before the dialog closes.
            D = ShowDialogForm()
            Assert.Equal(mainmenu.MenuMode.DIALOG, currentMenuMode)
            D.CancelButton_Renamed.PerformClick()
            Assert.Equal(mainmenu.MenuMode.NONE, currentMenuMode)
            D.Close()
        End Using
    End Sub

    <Fact>
    Public Sub AClickOnAnInvertBoxKeepsTheElevationTypedInIt()
        EL = 2
        Dim Shown As New List(Of String)
        ' Raises the protected OnClick of a text box through reflection, as a mouse click would.
        Dim Click = Sub(Box As TextBox) Box.GetType().GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Box, {EventArgs.Empty})
        OnLineDialog(Sub(D)
            D.INVDN.Text = "100.5"
            ' The click keeps the typed elevation and shows it to two decimals.
            Click(D.INVDN)
            Shown.Add(D.INVDN.Text)
            ' Without a slope the upper invert is the one typed.
            D.SINV.Text = Texts.StormApp_Design
            ' With the slope set to design, the clicked upper invert is not recomputed from the
            ' lower one and shows as 101.00.
            D.INVUP.Text = "101"
            Click(D.INVUP)
            Shown.Add(D.INVUP.Text)
        End Sub)
        Assert.Equal({"100.50", "101.00"}, Shown.ToArray())
    End Sub
End Class
