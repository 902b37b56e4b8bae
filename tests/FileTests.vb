Imports System.IO
Imports System.Windows.Forms
Imports Storm
Imports R = Storm.My.Resources.Resources

''' <summary>
''' Tests opening, saving, renewing, undoing, retitling, refusing, exiting and reloading a
''' storm-sewer project through the main window, always on copies of a project file. Each test
''' copies the hand-made file into its own temp folder, opens it with OpenMainWindow, calls menu
''' handlers directly, and checks the project state read through unqualified members such as LOP and
''' LID as well as the controls. A DialogAnswerer in scope around the calls answers the forms and
''' prompts they raise, and its Messages list records the texts shown. AssertTheHandMadeNetwork is
''' the shared check after any load of that file.
''' </summary>
Public Class FileTests
    ''' <summary>
    ''' A copy of the hand-made project (2015 layout: three lines in two branches, a manhole, a
    ''' curb inlet on grade and a grate in sag, two labels, an IDF curve) in a fresh folder.
    ''' </summary>
    Private Shared Function HandMadeProject() As String
        ' A GUID in "N" form (32 hex digits, no dashes) makes each folder unique, so no two calls
        ' share a file; the folders are not deleted afterwards.
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "StormFiles" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Folder)
        Dim File As String = Path.Combine(Folder, "HandMade2015.stm")
        ' File.Copy without overwrite throws if the target exists, which cannot happen in a folder
        ' that was just created.
        IO.File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "HandMade2015.stm"), File)
        Return File
    End Function

    ''' <summary>
    ''' Expected values after any load of the hand-made file, with arrays indexed from 1; because
    ''' the same check runs after a Save As round trip, it shows those values survive writing and
    ''' reading.
    ''' </summary>
    Private Shared Sub AssertTheHandMadeNetwork()
        Assert.Equal(3S, LOP)
        Assert.Equal("Hand Made", ProjectName)
        Assert.Equal({"Outfall", "East", "North"}, {LID(1), LID(2), LID(3)})
        Assert.Equal({0S, 1S, 1S}, {DNSLN(1), DNSLN(2), DNSLN(3)})
        Assert.Equal({1100.0F, 1180.0F, 1100.0F}, {XCRD(1), XCRD(2), XCRD(3)})
        Assert.Equal({100.0F, 80.0F, 60.0F}, {RLC(1), RLC(2), RLC(3)})
        Assert.Equal(101.5F, INVU(2))
        Assert.Equal({0S, 1S, 2S}, {INLTYPE(1), INLTYPE(2), INLTYPE(3)})
        Assert.Equal(1S, INLSAG(3))
        Assert.Equal("Grate-3", INLID(3))
        Assert.Equal(2S, max_index)
        Assert.Equal("Park", UserLab(2).Text)
        Assert.Equal(192.5F, B10)
        Assert.Equal(4.2F, MIN15(5))
    End Sub

    <Fact>
    Public Sub OpenShowsTheLinesOnThePlanAndInTheGrids()
        Dim File As String = HandMadeProject()
        Using Window As MainWindow = OpenMainWindow(File)
            Dim Panel As mainmenu = Window.Panel1
            AssertTheHandMadeNetwork()
            Assert.Equal("HandMade2015.stm", Panel.FILENAME.Text)
            ' Copies the plan image into a Bitmap so GetPixel can read it, sampling every second
            ' pixel in both directions; a sample counts when blue exceeds red by more than 60,
            ' e.g. (0,0,255) counts while gray (128,128,128) does not, and more than 20 counted
            ' samples mean lines were drawn.
            Dim Plan As New Drawing.Bitmap(Panel.PlanPic.Image)
            Dim Coloured As Integer = 0
            For X As Integer = 0 To Plan.Width - 1 Step 2
                For Y As Integer = 0 To Plan.Height - 1 Step 2
                    Dim C As Drawing.Color = Plan.GetPixel(X, Y)
                    If C.B > C.R + 60 Then Coloured += 1
                Next
            Next
            Assert.True(Coloured > 20, "the lines are drawn on the plan")
            ' DoEvents lets the window process what the tab change queued before the mode and the
            ' grid's column 1 are read.
            Panel.Tab1.SelectedIndex = 1
            Application.DoEvents()
            Assert.Equal(mainmenu.EnumDataMode.Lines, Panel.DataMode)
            Assert.Equal("Outfall", Panel.TDBGrid1.Columns(1).Text)
            Panel.Tab1.SelectedIndex = 2
            Application.DoEvents()
            Assert.Equal("MH-1", Panel.TDBGrid2.Columns(1).Text)
            Window.Close()
        End Using
    End Sub

    <Fact>
    Public Sub SaveAsWritesAFileThatOpensAgainToTheSameValues()
        Dim File As String = HandMadeProject()
        Dim Copy As String = Path.Combine(Path.GetDirectoryName(File), "Copy.stm")
        Using Window As MainWindow = OpenMainWindow(File)
            ' The answerer picks Copy in the file dialog that Save As opens, and is scoped to that
            ' one call.
            Using New DialogAnswerer(DialogAnswerer.ChooseFile(Copy))
                Window.Panel1.MNUSAVAS_Click(Nothing, EventArgs.Empty)
            End Using
            ' Title holds only the file name, not the folder.
            Assert.Equal("Copy.stm", Title)
            Window.Close()
        End Using
        ' The copy's first line must be the quoted 2015 header; reopening it then checks that
        ' every expected value comes back.
        Assert.StartsWith("""Storm Sewers for AutoCAD Civil 3D 2015""", IO.File.ReadAllLines(Copy)(0))
        Using Window As MainWindow = OpenMainWindow(Copy)
            AssertTheHandMadeNetwork()
            Window.Close()
        End Using
    End Sub

    <Fact>
    Public Sub NewEmptiesTheProject()
        ' The answerer is created before the window, so dialogs raised while opening or by New are
        ' answered; Using disposes the window first, then the answerer.
        Using Answerer As New DialogAnswerer(), Window As MainWindow = OpenMainWindow(HandMadeProject())
            Dim Panel As mainmenu = Window.Panel1
            StartHG(1).startHGValue = 103
            Panel.MNUNEW_Click(Nothing, EventArgs.Empty)
            Assert.Equal(0S, LOP)
            Assert.Equal(String.Empty, FILN)
            Assert.Equal(R.StormApp_New_stm, Title)
            Assert.Equal(0S, max_index)
            ' A line drawn in the new project starts where it is drawn, with none of the old line 1's
            ' values (0.5 ac at C 0.9, 18 in, from (1000, 1000)) nor its starting HGL.
            Panel._JTYPEBUT_0.PerformClick()
            PlanTests.Drag(Panel, {New Single() {200, 500}, New Single() {300, 500}})
            Panel.GOKBUT.PerformClick()
            Assert.Equal(1S, LOP)
            ' Drag positions land on pixels, so coordinates are rounded to the nearest 5 before
            ' comparing, e.g. 201.7 / 5 = 40.34 rounds to 40, giving 200.
            Assert.Equal({200.0F, 500.0F, 300.0F, 500.0F}, {XCRDD(1), YCRDD(1), XCRD(1), YCRD(1)}.Select(Function(v) CSng(Math.Round(v / 5) * 5)).ToArray())
            Assert.Equal({0.0F, 0.0F, 0.0F, 0.0F}, {A(1), RC(1), PRISE(1), StartHG(1).startHGValue})
            Window.Close()
        End Using
    End Sub

    <Fact>
    Public Sub UndoPutsBackADeletedLine()
        Using Answerer As New DialogAnswerer(), Window As MainWindow = OpenMainWindow(HandMadeProject())
            EL = 2
            Window.Panel1.MNUDEL_Click(Nothing, EventArgs.Empty)
            Assert.Empty(Answerer.Messages)
            Assert.Equal(2S, LOP)
            Assert.Equal("North", LID(2))
            Assert.True(Window.Panel1.MNUUNDO.Enabled)
            ' Undo puts East back at index 2, then the menu item returns to its plain text and is
            ' disabled.
            Window.Panel1.MNUUNDO_Click(Nothing, EventArgs.Empty)
            Assert.Equal(3S, LOP)
            Assert.Equal({"Outfall", "East", "North"}, {LID(1), LID(2), LID(3)})
            Assert.Equal(R.mainmenu_Undo, Window.Panel1.MNUUNDO.Text)
            Assert.False(Window.Panel1.MNUUNDO.Enabled)
            Window.Close()
        End Using
    End Sub

    <Fact>
    Public Sub TheProjectTitleIsSavedWithTheProject()
        Dim File As String = HandMadeProject()
        Using Window As MainWindow = OpenMainWindow(File)
            ' The callback receives every form shown; only the Project form is filled in and
            ' confirmed with its own OK button, and each form gets OK as its result.
            Using New DialogAnswerer(Function(f)
                                         If TypeOf f Is Project Then
                                             CType(f, Project).Text1.Text = "Culvert Street"
                                             CType(f, Project).OKButton.PerformClick()
                                         End If
                                         Return DialogResult.OK
                                     End Function)
                Window.Panel1.MNUProjTitle_Click(Nothing, EventArgs.Empty)
                Assert.Equal("Culvert Street", ProjectName)
                ' The title change alone must mark the project as needing a save; Save then writes
                ' to the opened file, whose lines must include the quoted name pair.
                Assert.True(INeedSaved)
                Window.Panel1.MNUSAVE.PerformClick()
            End Using
            Window.Close()
        End Using
        Assert.Contains("""Project Name = "",""Culvert Street""", IO.File.ReadAllLines(File))
    End Sub

    <Fact>
    Public Sub AFileInOtherUnitsIsRefusedWithTheReadersMessage()
        Dim File As String = HandMadeProject()
        ' Flips the units flag in the copy from #FALSE# to #TRUE#, so the reader meets a file in
        ' the other units.
        IO.File.WriteAllText(File, IO.File.ReadAllText(File).Replace("""SI Units? "",#FALSE#", """SI Units? "",#TRUE#"))
        Using Answerer As New DialogAnswerer()
            Using Window As MainWindow = OpenMainWindow(File)
                ' The only message must be the refusal with the full path filled in; afterwards
                ' the project is empty with no file name, so nothing from the refused file stays
                ' loaded.
                Assert.Equal({String.Format(R.mainmenu__0__is_in_SI_units__You_must_first_change_the_system_units_to_SI_from_the_Options_menu_, File)}, Answerer.Messages.ToArray())
                Assert.Equal(0S, LOP)
                Assert.Equal(String.Empty, FILN)
                Window.Close()
            End Using
        End Using
    End Sub
    <Fact>
    Public Sub ExitAsksToSaveChangesAndCancelKeepsTheWindowOpen()
        Using Window As MainWindow = OpenMainWindow(HandMadeProject())
            ' Forcing the dirty flag makes Exit ask whether to save.
            INeedSaved = True
            Using Answerer As New DialogAnswerer(Function(f) DialogResult.Cancel)
                ' Cancel at the save prompt leaves the window undisposed; the second Exit,
                ' answered No, closes it without saving.
                Window.Panel1.MNUEXIT_Click(Nothing, EventArgs.Empty)
                Assert.Equal({String.Format(R.mainmenu_Save_changes_to__0___, Title)}, Answerer.Messages.ToArray())
            End Using
            Assert.False(Window.IsDisposed)
            Using Answerer As New DialogAnswerer(Function(f) DialogResult.No)
                Window.Panel1.MNUEXIT_Click(Nothing, EventArgs.Empty)
            End Using
            Assert.True(Window.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub AProjectChangedOnDiskIsReloaded()
        Dim File As String = HandMadeProject()
        Using Answerer As New DialogAnswerer(Function(f) DialogResult.Yes), Window As MainWindow = OpenMainWindow(File)
            IO.File.WriteAllText(File, IO.File.ReadAllText(File).Replace("Hand Made", "Changed"))
            ' Waits up to 10 seconds, pumping messages every 50 ms so the window can notice the
            ' edit on disk and raise its prompt, which the answerer confirms with Yes.
            Dim Until As Date = Now.AddSeconds(10)
            While ProjectName <> "Changed" And Now < Until
                Application.DoEvents()
                Threading.Thread.Sleep(50)
            End While
            ' Exactly one prompt may appear, and the reload must keep all three lines.
            Assert.Equal({R.The_project_you_are_editing_has_been_changed_on_disk__Would_you_like_to_reload_this_project_}, Answerer.Messages.ToArray())
            Assert.Equal("Changed", ProjectName)
            Assert.Equal(3S, LOP)
            Window.Close()
        End Using
    End Sub

    <Fact>
    Public Sub AProjectOfThe2000LayoutThatEndsAfterItsIDFTitleOpens()
        ' A user opens a project saved in the 2000 layout before the depth-inlet item was added
        ' (no lines, the file ends after the IDF title): it opens with no error message.
        Dim File As String = Path.Combine(Path.GetDirectoryName(HandMadeProject()), "Old2000.stm")
        ' Builds a minimal 2000-layout file: header, units flag, zero lines, then 21 values each
        ' written as a "Setting = " pair.
        Dim Settings As New List(Of String) From {"""Storm Sewers 2000""", """SI Units? "",#FALSE#", """Total No. Lines = "",0"}
        For Each Setting As String In {"0", "0", "10", "4", "3", "0.2", "12", "96", "#TRUE#", "#TRUE#", "#FALSE#", "0", "0.016", "1", "0.2", "0.5", "0.9", """Normal""", "#TRUE#", "#FALSE#", "#TRUE#"}
            Settings.Add("""Setting = ""," & Setting)
        Next
        Settings.AddRange({"""LINE DATA ====""", """IDF Curves"",""FHA"""})
        ' Four rows of eight values, then eight rows of four; the IDF title follows as the very
        ' last line, with nothing after it.
        Settings.AddRange(Enumerable.Repeat("0,0,0,0,192.5,0,0,0", 4).Concat(Enumerable.Repeat("6.1,4.2,3.0,1.9", 8)))
        Settings.Add("""Old.idf""")
        ' Lines are joined with CRLF, and the file also ends with one.
        IO.File.WriteAllText(File, String.Join(vbCrLf, Settings) & vbCrLf)
        Using Answerer As New DialogAnswerer(), Window As MainWindow = OpenMainWindow(File)
            ' The file must open silently, with its name as Title and the last line read as the
            ' IDF title.
            Assert.Empty(Answerer.Messages)
            Assert.Equal("Old2000.stm", Title)
            Assert.Equal("Old.idf", IDFTITLE)
            Window.Close()
        End Using
    End Sub
End Class
