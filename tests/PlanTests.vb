Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Storm

''' <summary>
''' Drives the main window's plan picture through synthetic mouse events and checks the network
''' arrays, the grids and the drawn image after drawing, picking, editing, zooming and deleting.
''' </summary>
Public Class PlanTests
    ''' <summary>
    ''' What a user's mouse does on the plan: a press, moves and a release (with the click that
    ''' Windows Forms raises before the release), at points given in the plan's own units.
    ''' </summary>
    Friend Shared Sub Drag(ByVal Panel As mainmenu, ByVal Points()() As Single, Optional ByVal Button As MouseButtons = MouseButtons.Left)
        ' Converts a point from plan units to the client coordinates that the mouse events carry,
        ' by taking off the picture's ScaleLeft and ScaleTop and rescaling from its ScaleMode.
        Dim Raise = Sub(Name As String, P() As Single, B As MouseButtons)
                        Dim Px As Integer = CInt(Panel.PlanPic.ScaleX(P(0) - Panel.PlanPic.ScaleLeft, Panel.PlanPic.ScaleMode, 3))
                        Dim Py As Integer = CInt(Panel.PlanPic.ScaleY(P(1) - Panel.PlanPic.ScaleTop, Panel.PlanPic.ScaleMode, 3))
                        ' The protected On* handlers of Control are invoked by reflection, so the
                        ' picture's own event handlers run as they would for a real mouse.
                        GetType(Control).GetMethod(Name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Panel.PlanPic, {New MouseEventArgs(B, 1, Px, Py, 0)})
                        Application.DoEvents()
                    End Sub
        ' With a single point there are no moves and the drag is a plain click; with more points,
        ' every later point is a move with the button held.
        Raise("OnMouseDown", Points(0), Button)
        For Each P In Points.Skip(1)
            Raise("OnMouseMove", P, Button)
        Next
        ' The click comes before the release, at the last point.
        Raise("OnMouseClick", Points.Last(), Button)
        Raise("OnMouseUp", Points.Last(), Button)
    End Sub

    Private Shared Function Picture(ByVal Panel As mainmenu) As String
        Using Stream As New MemoryStream
            Panel.PlanPic.Image.Save(Stream, Drawing.Imaging.ImageFormat.Png)
            ' The PNG bytes of the plan are hashed, so two pictures can be compared as short
            ' strings; any change to the drawing gives a different string.
            Return Convert.ToBase64String(Security.Cryptography.MD5.Create().ComputeHash(Stream.ToArray()))
        End Using
    End Function

    <Fact>
    Public Sub ThreeLinesDrawnWithTheMouseAreAddedAndShown()
        Using Answerer As New DialogAnswerer(), Window As MainWindow = OpenMainWindow()
            Dim Panel As mainmenu = Window.Panel1
            Panel._JTYPEBUT_0.PerformClick()
            Drag(Panel, {New Single() {200, 500}, New Single() {300, 500}})
            Panel.GOKBUT.PerformClick()
            Panel._JTYPEBUT_1.PerformClick()
            Drag(Panel, {New Single() {300, 500}, New Single() {380, 500}})
            Panel.GOKBUT.PerformClick()
            Panel._JTYPEBUT_2.PerformClick()
            Drag(Panel, {New Single() {300, 500}, New Single() {300, 440}})
            Panel.GOKBUT.PerformClick()
            Assert.Equal(3S, LOP)
            Assert.Equal({0S, 1S, 1S}, {DNSLN(1), DNSLN(2), DNSLN(3)})
            Assert.Equal({100.0F, 80.0F, 60.0F}, {RLC(1), RLC(2), RLC(3)}.Select(Function(v) CSng(Math.Round(v))).ToArray())
            Assert.Equal({0S, 1S, 2S}, {INLTYPE(1), INLTYPE(2), INLTYPE(3)})
            Assert.Equal(90.0F, CSng(Math.Round(ANG(3))))
            Panel.Tab1.SelectedIndex = 1
            Application.DoEvents()
            Panel.TDBGrid1.Bookmark = 2
            Assert.Equal("1", Panel.TDBGrid1.Columns(2).Text)
            Panel.Tab1.SelectedIndex = 2
            Application.DoEvents()
            Panel.TDBGrid2.Bookmark = 2
            Assert.Equal(Global.Storm.My.Resources.StormApp_Grate_Inlet, Panel.TDBGrid2.Columns(2).Text)
            Assert.Empty(Answerer.Messages)
            Window.Close()
        End Using
    End Sub

    Private Shared Function HandMadeProject() As String
        ' A new folder named from a fresh Guid lets each test edit and save its own copy without
        ' touching the project in the data folder.
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "StormPlan" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Folder)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "HandMade2015.stm"), Path.Combine(Folder, "Plan.stm"))
        Return Path.Combine(Folder, "Plan.stm")
    End Function

    <Fact>
    Public Sub ALinePickedOnThePlanOrInTheGridIsCurrentAndItsLengthEditRedrawsIt()
        Using Answerer As New DialogAnswerer(), Window As MainWindow = OpenMainWindow(HandMadeProject())
            Dim Panel As mainmenu = Window.Panel1
            Dim Before As String = Picture(Panel)
            Drag(Panel, {New Single() {1140, 1000}})
            Assert.Equal(2S, EL)
            Assert.Equal(80.0, HHVal(Panel.Length.Text))
            Panel.EDITBUT.PerformClick()
            Panel.Length.Text = "100"
            Panel.GOKBUT.PerformClick()
            Assert.Equal(100.0F, RLC(2))
            Assert.Equal(1200.0F, XCRD(2))
            Assert.NotEqual(Before, Picture(Panel))
            Panel.Tab1.SelectedIndex = 1
            Application.DoEvents()
            Panel.TDBGrid1.Bookmark = 2
            Assert.Equal(3S, EL)
            Window.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ALabelIsAddedMovedAndDeleted()
        Using Answerer As New DialogAnswerer(), Window As MainWindow = OpenMainWindow(HandMadeProject())
            Dim Panel As mainmenu = Window.Panel1
            Panel.Annotate.PerformClick()
            ' With Annotate on, a click places a new label there; the project already has two
            ' labels, so this one is number 3.
            Drag(Panel, {New Single() {1050, 1060}})
            Panel.Text1.Text = "Inlet road"
            Panel.GOKBUT.PerformClick()
            Assert.Equal(3S, max_index)
            Assert.Equal("Inlet road", UserLab(3).Text)
            Dim X As Single = UserLab(3).X
            ' A click just inside the label's corner picks it; the drag that follows moves it by
            ' 20 across and 10 up.
            Drag(Panel, {New Single() {X + 1, UserLab(3).Y - 1}})
            Drag(Panel, {New Single() {X + 1, UserLab(3).Y - 1}, New Single() {X + 21, UserLab(3).Y - 11}})
            ' The move is checked within a range because plan units pass through whole pixels on
            ' the way.
            Assert.InRange(UserLab(3).X - X, 19.0F, 21.0F)
            Drag(Panel, {New Single() {UserLab(3).X + 1, UserLab(3).Y - 1}})
            Panel.MNUDEL_Click(Nothing, EventArgs.Empty)
            Assert.Equal(2S, max_index)
            Window.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ZoomScrollAndTheDisplayItemsChangeThePicture()
        Using Answerer As New DialogAnswerer(), Window As MainWindow = OpenMainWindow(HandMadeProject())
            Dim Panel As mainmenu = Window.Panel1
            Dim Width As Single = X2 - X1
            Panel.ZOOMBUT.PerformClick()
            ' A zoom click at one point halves the visible width about it.
            Drag(Panel, {New Single() {1100, 1000}})
            Assert.Equal(Width / 2, X2 - X1, 1)
            Panel.ZOOMOUTBUT.PerformClick()
            Assert.True(X2 - X1 > Width / 2)
            ' Redraw goes back to the full extent, so the width is the same as it was before the
            ' zoom.
            Panel.REDRAW.PerformClick()
            Assert.Equal(Width, X2 - X1, 1)
            Dim Left As Single = X1
            ' A scroll value of 10 moves the left edge by a tenth of the full width.
            Panel.SCROLLX.Value = 10
            Application.DoEvents()
            Assert.Equal(Left + 0.1 * Width, X1, 1)
            ' Each display item toggles something drawn, so every press must change the hashed
            ' picture.
            For Each Item As ToolStripMenuItem In {Panel.MNUPLANLINENUMBERS, Panel.MNUPLANLINEIDS, Panel.MNUPLANINLETIDS, Panel.MNUShowUserLab, Panel.MNUShowIcons, Panel.MNUTextScaleS}
                Dim Before As String = Picture(Panel)
                Item.PerformClick()
                Assert.True(Before <> Picture(Panel), Item.Name)
            Next
            Panel.MNUTOOLR.PerformClick()
            Application.DoEvents()
            ' With the toolbar on the right, its left edge on screen is past the plan picture's
            ' right edge.
            Assert.True(ToolBarRight And Panel.ToolPanel.PointToScreen(Drawing.Point.Empty).X > Panel.PlanPic.PointToScreen(Drawing.Point.Empty).X + Panel.PlanPic.Width)
            Window.Close()
        End Using
    End Sub
    <Fact>
    Public Sub InsertingAJunctionSplitsTheLine()
        Using Answerer As New DialogAnswerer(), Window As MainWindow = OpenMainWindow(HandMadeProject())
            Dim Panel As mainmenu = Window.Panel1
            Drag(Panel, {New Single() {1140, 1000}})
            Panel.MNUINSJ_Click(Nothing, EventArgs.Empty)
            Panel.GOKBUT.PerformClick()
            Assert.Equal(4S, LOP)
            Assert.Equal({0S, 1S, 2S, 1S}, {DNSLN(1), DNSLN(2), DNSLN(3), DNSLN(4)})
            ' The two parts together keep the 80 of the line they came from.
            Assert.Equal(80.0F, RLC(2) + RLC(3), 3)
            Assert.Equal(1180.0F, XCRD(3), 3)
            Window.Close()
        End Using
    End Sub

    ''' <summary>The pixels of the plan's picture in the given colour.</summary>
    Friend Shared Function Pixels(ByVal Panel As mainmenu, ByVal Colour As Drawing.Color) As Integer
        Using Image As New Drawing.Bitmap(Panel.PlanPic.Image)
            ' Each pixel index is turned into a column (i Mod Width) and a row (i \ Width);
            ' colours are compared by ARGB value, because Color equality also compares a colour's
            ' name.
            Return Enumerable.Range(0, Image.Width * Image.Height).Count(Function(i) Image.GetPixel(i Mod Image.Width, i \ Image.Width).ToArgb() = Colour.ToArgb())
        End Using
    End Function

    <Fact>
    Public Sub OnBlackTheLineNumbersTheOutfallAndItsDotAreWhite()
        Using Answerer As New DialogAnswerer(), Window As MainWindow = OpenMainWindow(HandMadeProject())
            Dim Panel As mainmenu = Window.Panel1
            ' With no icons the structures are drawn first; the numbers, "Outfall" and its dot after them.
            Panel.MNUBackBlk.PerformClick()
            Dim WithNumbers As Integer = Pixels(Panel, Drawing.Color.White)
            Panel.MNUPLANLINENUMBERS.PerformClick()
            ' Turning the line numbers off takes away some white, but not all of it, since
            ' "Outfall" and its dot stay white.
            Assert.InRange(Pixels(Panel, Drawing.Color.White), 1, WithNumbers - 1)
            Window.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ADoubleClickedLineOpensItsDialogAndAnEmptyProjectNone()
        Dim Shown As New List(Of String)
        ' Only the line dialog is recorded and cancelled; every other form is answered No.
        Using Answerer As New DialogAnswerer(Function(f)
                                                 If Not TypeOf f Is Dialog Then Return DialogResult.No
                                                 Shown.Add(DirectCast(f, Dialog).LineNo(1).Text)
                                                 Return DialogResult.Cancel
                                             End Function), Window As MainWindow = OpenMainWindow(HandMadeProject())
            Dim Panel As mainmenu = Window.Panel1
            ' The double-click's first click picks line 2.
            Drag(Panel, {New Single() {1140, 1000}})
            GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Panel.PlanPic, {EventArgs.Empty})
            Application.DoEvents()
            Assert.Equal({"2"}, Shown)
            ' With no lines, as the Edit menu's Dialog, the button opens none.
            Panel.MNUNEW.PerformClick()
            ' After New there are no lines, so the Dialog button opens nothing and the list keeps
            ' its one entry.
            Panel.DialgBut.PerformClick()
            Assert.Equal({"2"}, Shown)
            Window.Close()
        End Using
    End Sub

    <Fact>
    Public Sub CancelOfAPlanEditPutsBackTheLengthAsItWas()
        Using Answerer As New DialogAnswerer(), Window As MainWindow = OpenMainWindow(HandMadeProject())
            Dim Panel As mainmenu = Window.Panel1
            Drag(Panel, {New Single() {1140, 1000}})
            Panel.EDITBUT.PerformClick()
            ' A fractional length checks that Cancel later restores the exact value saved here,
            ' decimal included.
            Panel.Length.Text = "50.4"
            Panel.GOKBUT.PerformClick()
            Drag(Panel, {New Single() {1140, 1000}})
            Panel.EDITBUT.PerformClick()
            Panel.Length.Text = "70"
            ' Cancel drops the 70 typed in this edit and puts back the 50.4 saved by the earlier
            ' OK.
            Panel.CANCELBUT.PerformClick()
            Assert.Equal(50.4F, RLC(2))
            Window.Close()
        End Using
    End Sub
End Class
