Imports System.Drawing
Imports System.Reflection
Imports System.Windows.Forms
Imports Storm

''' <summary>
''' Interactive design (INTERACT) as a run from the main window opens it with interactive design
''' chosen in the run's dialog, on a network made by hand: stepping through the lines, changing a
''' line's size and slope, carrying and aligning inverts, the EGL, the plan and inlet views, the
''' codes, undo, and the two ways back to the main window.
''' </summary>
Public Class InteractTests

#Region "Hand calculation"
    ' From the published equations, with HydraulicsTests' helpers, not by the routines under test.

    ''' <summary>A value is the hand value within Tolerance (the program works in Single).</summary>
    Private Shared Sub Near(ByVal Expected As Double, ByVal Actual As Double, Optional ByVal Tolerance As Double = 0.001)
        Assert.InRange(Actual, Expected - Tolerance, Expected + Tolerance)
    End Sub
#End Region

#Region "Set-up"
    Private Shared Sub SetLine(ByVal L As Short, ByVal Dn As Short, ByVal Rise As Single, ByVal Length As Single, ByVal InvDn As Single, ByVal InvUp As Single, ByVal Junction As Short, ByVal Angle As Single)
        DNSLN(L) = Dn : LTYPE(L) = LineType.StormApp_Cir : PRISE(L) = Rise : PSPAN(L) = Rise : Nb(L) = 1
        RLC(L) = Length : INVD(L) = InvDn : INVU(L) = InvUp : NVC(L) = 0.013F : INLTYPE(L) = Junction : ANG(L) = Angle
        StrType(L) = StructureType.StormApp_Cir : StrLen(L) = 4 : StrWid(L) = 4
        LID(L) = "L" & L : INLID(L) = "I" & L : A(L) = 0.1F : RC(L) = 0.5F
    End Sub

    ''' <summary>
    ''' An outfall line and three lines in two branches (1-2-4 and 1-3), known flows only, running
    ''' part full over a low tailwater. Line 4 ends at a curb opening on grade that bypasses to the curb
    ''' opening in sag at line 2; lines 1 and 3 end at access holes. The run order is 1, 2, 4, 3.
    ''' </summary>
    Private Shared Sub Network()
        HydraulicsTests.UsUnits()
        LOP = 4
        RTNP = Global.Storm.My.Resources.ResourceManager.GetString("StormApp_Known_Qs_only", Globalization.CultureInfo.InvariantCulture)
        SetLine(1, 0, 2, 200, 100, 101, MANHOLE, 0)
        SetLine(2, 1, 1.5F, 150, 101.5F, 102.25F, CURB, 30)
        SetLine(3, 1, 1.25F, 120, 101.75F, 102.35F, MANHOLE, -60)
        SetLine(4, 2, 1.25F, 100, 102.5F, 103, CURB, 0)
        GED(1) = 105 : GE(1) = 106 : GED(2) = 106 : GE(2) = 107 : GED(3) = 106 : GE(3) = 107 : GED(4) = 107 : GE(4) = 108
        ReDim XCRD(LOP) : ReDim YCRD(LOP) : ReDim XCRDD(LOP) : ReDim YCRDD(LOP) : ReDim LXC(LOP) : ReDim LYC(LOP)
        ComputeCoords(1)
        DQ(1) = 0.5F : DQ(2) = 1.5F : DQ(3) = 2.5F : DQ(4) = 4
        For L As Short = 2 To 4 Step 2
            INGW(L) = 2 : INSW(L) = 0.1033F : INSX(L) = 0.02F : GUTTERNV(L) = 0.016F : DEPINL(L) = 0 : INTH(L) = 6 : INL(L) = 5
        Next
        INLSAG(2) = 1 : INGS(2) = 0
        INLSAG(4) = 0 : INGS(4) = 0.01F : DNINL(4) = 2
        HGDN(1) = 100.5F
        ALIGN = 0 : MCV = 4 : OMIT21 = True : OMIT27 = True : OMIT33 = False
        InletCheck = False
        kJunctionLossMethod = eJunctionLossCalculationMethod.kAuto
    End Sub

    ''' <summary>
    ''' Answers the dialogs of a run as a user would: the run's dialog (INITIAL) with interactive
    ''' design checked and OK, message boxes with Yes (or OK), the codes with Cancel; INTERACT, once
    ''' it shows, is handed to the test's script. Only the topmost modal form is answered, so a
    ''' message box raised by the script is answered in its turn.
    ''' </summary>
    Private Class InteractAnswerer
        Implements IDisposable
        Private WithEvents Ticker As New Timer With {.Interval = 50}
        Private ReadOnly Busy As New HashSet(Of Form)
        Private ReadOnly Script As Action(Of INTERACT)
        Public ReadOnly Messages As New List(Of String)
        Public ReadOnly Errors As New List(Of Exception)
        Public ReadOnly Seen As New List(Of Type)

        Public Sub New(ByVal Script As Action(Of INTERACT))
            Me.Script = Script
            Ticker.Start()
        End Sub

        Private Sub Ticker_Tick(sender As Object, e As EventArgs) Handles Ticker.Tick
            Dim Open = Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal AndAlso f.Visible AndAlso Not f.IsDisposed).ToList()
            If Open.Count = 0 Then Return
            Dim Top As Form = Open.Last()
            If Busy.Contains(Top) Then Return
            Busy.Add(Top)
            Seen.Add(Top.GetType())
            Dim Work As Action
            Dim TextField = Top.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            If TextField IsNot Nothing Then
                Messages.Add(CStr(TextField.GetValue(Top)))
                ' A message box's buttons are not all marked with their results under Mono.
                Dim Result As DialogResult = If(Top.Controls.OfType(Of Button)().Any(Function(b) b.Text.Replace("&", "") = "Yes"), DialogResult.Yes, DialogResult.OK)
                Work = Sub() Top.DialogResult = Result
            ElseIf TypeOf Top Is INITIAL Then
                Dim Dialog As INITIAL = DirectCast(Top, INITIAL)
                Work = Sub()
                           Dialog.InteractCheck.CheckState = CheckState.Checked
                           Dialog.OK.PerformClick()
                       End Sub
            ElseIf TypeOf Top Is INTERACT Then
                Dim Form As INTERACT = DirectCast(Top, INTERACT)
                Work = Sub()
                           Try
                               Script(Form)
                           Finally
                               If Form.Visible AndAlso Form.DialogResult = DialogResult.None Then Form.EXITBUT.PerformClick()
                           End Try
                       End Sub
            Else
                Work = Sub() Top.DialogResult = DialogResult.Cancel
            End If
            Top.BeginInvoke(New Action(Sub()
                                           Try
                                               Work()
                                           Catch ex As Exception
                                               Errors.Add(ex)
                                           Finally
                                               Busy.Remove(Top)
                                           End Try
                                       End Sub))
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Ticker.Stop()
            Ticker.Dispose()
        End Sub
    End Class

    ''' <summary>
    ''' Makes the network (with the test's Change to it) on a fresh main window and runs Design (or
    ''' Analysis) from it with interactive design on; Script drives INTERACT and ends it (EXIT if it
    ''' does not).
    ''' </summary>
    Private Shared Function Run(ByVal Design As Boolean, ByVal Script As Action(Of INTERACT), Optional ByVal Change As Action = Nothing) As InteractAnswerer
        Dim Answerer As New InteractAnswerer(Script)
        Using Window As MainWindow = OpenMainWindow()
            Dim Panel As mainmenu = Window.Panel1
            Network()
            If Change IsNot Nothing Then Change()
            Using Answerer
                If Design Then
                    Panel.MNUDESIGN_Click(Panel.MNUDESIGN, EventArgs.Empty)
                Else
                    Panel.MNUANAL_Click(Panel.MNUANAL, EventArgs.Empty)
                End If
            End Using
            ' The form is shown modally from the one instance the program keeps; the next test
            ' starts with a new one.
            Storm.My.MyProject.Forms.INTERACT = Nothing
            ' Edits mark the project as changed; the window closes without asking to save it.
            INeedSaved = False
            Window.Close()
        End Using
        Assert.True(Answerer.Errors.Count = 0, String.Join(vbLf, Answerer.Errors.Select(Function(x) x.ToString())))
        Assert.Contains(GetType(INTERACT), Answerer.Seen)
        Return Answerer
    End Function

    Private Shared Function Cell(ByVal Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal Row As Integer, ByVal Col As Integer) As String
        Grid.Row = Row
        Grid.Col = Col
        Return Grid.Text
    End Function

    ''' <summary>Picks a column of the line's values (Grid2) as a click on it does.</summary>
    Private Shared Sub PickColumn(ByVal Form As INTERACT, ByVal Col As Integer)
        Form.Grid2.Row = 2
        Form.Grid2.Col = Col
        Form.Grid2.ColSel = Col
        Raise(Form.Grid2, "OnClick", EventArgs.Empty)
    End Sub

    Private Shared Sub Raise(ByVal Target As Control, ByVal OnEvent As String, ByVal Args As EventArgs)
        Target.GetType().GetMethod(OnEvent, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Target, {Args})
        Application.DoEvents()
    End Sub

    Private Shared Function Snapshot(ByVal Picture As PictureBox) As Bitmap
        Return New Bitmap(Picture.Image)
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
#End Region

    <Fact>
    Public Sub ADesignRunOpensInteractiveDesignOnTheFirstLine()
        Dim Title As String = Nothing, LineShown As String = Nothing, Size As String = Nothing
        Run(True, Sub(Form)
                      Title = Form.Text
                      LineShown = Cell(Form.Grid, 2, 0)
                      Size = Cell(Form.Grid2, 2, 0)
                  End Sub)
        Assert.Equal(Global.Storm.My.Resources.interact_Storm_Sewer_Design, Title)
        Assert.Equal("1", LineShown)
        ' The design sized line 1 at 18 in.
        Assert.Equal("18", Size)
    End Sub

    <Fact>
    Public Sub TheLinesAreSteppedInRunOrderAndEachIsComputedOnTheWay()
        Dim Lines As New List(Of Short), Shown As New List(Of String)
        Dim Up2Before As Single = -1, HglDn2 As String = Nothing, HglUp2 As String = Nothing
        Run(False, Sub(Form)
                       ' An analysis run hands over the flows only: line 1 is computed on opening.
                       Up2Before = HGUP(2)
                       Lines.Add(PlotLineNo)
                       For Each B As Button In {Form.CONTINUEBUT, Form.CONTINUEBUT, Form.CONTINUEBUT, Form.CONTINUEBUT, Form.BACKBUT, Form.GoToStartBut, Form.BACKBUT, Form.GoToEndBut}
                           B.PerformClick()
                           Lines.Add(PlotLineNo)
                           Shown.Add(Cell(Form.Grid, 2, 0))
                           If PlotLineNo = 2 And HglDn2 Is Nothing Then HglDn2 = Cell(Form.Grid, 2, 8) : HglUp2 = Cell(Form.Grid, 2, 9)
                       Next B
                   End Sub)
        Assert.Equal(0.0F, Up2Before)
        ' 1, 2, 4 up one branch, then 3; Continue at the last line and Back at the first stay put.
        Assert.Equal(New Short() {1, 2, 4, 3, 3, 4, 1, 1, 3}, Lines.ToArray())
        Assert.Equal({"2", "4", "3", "3", "4", "1", "1", "3"}, Shown.ToArray())
        ' Line 2 (18 in, 0.5 %, 5.5 cfs), computed on the way: the junction grade of line 1 below
        ' it (about 102.04, line 1 running near critical depth) is under normal depth, which is
        ' above critical (0.96 > 0.90), so the line starts at normal depth and, uniform, ends at it.
        Dim Yn2 As Double = HydraulicsTests.NormalDepth(5.5, 1.5, 0.005)
        HydraulicsTests.Near(101.5 + Yn2, HglDn2)
        HydraulicsTests.Near(102.25 + Yn2, HglUp2)
        ' Exit leaves the run unfinished.
        Assert.False(CurrentCalc)
        Assert.False(ErrorCalcStop)
    End Sub

    <Fact>
    Public Sub ALinesSizeAndSlopeChangeAndTheGradesFollowUndoAndExitKeepTheRest()
        Dim Size As New List(Of String), Velocity As New List(Of String), DepthUp As New List(Of String)
        Dim Invert As New List(Of Single)
        Run(True, Sub(Form)
                      PickColumn(Form, 0)
                      Size.Add(Cell(Form.Grid2, 2, 0)) : Velocity.Add(Cell(Form.Grid, 2, 11))
                      Invert.Add(INVD(1))
                      ' One size up from 18 in skips the omitted 21 in; the crown stays.
                      Form.SPINBUTUP.PerformClick()
                      Size.Add(Cell(Form.Grid2, 2, 0)) : Velocity.Add(Cell(Form.Grid, 2, 11))
                      Invert.Add(INVD(1))
                      ' The upstream invert one step (0.1) up makes the line steeper.
                      PickColumn(Form, 4)
                      DepthUp.Add(Cell(Form.Grid, 2, 6))
                      Invert.Add(INVU(1))
                      Form.SPINBUTUP.PerformClick()
                      DepthUp.Add(Cell(Form.Grid, 2, 6))
                      Invert.Add(INVU(1))
                      ' Undo goes back to the line as it was entered.
                      Form.UNDO.PerformClick()
                      Size.Add(Cell(Form.Grid2, 2, 0))
                      Invert.Add(INVU(1))
                      PickColumn(Form, 0)
                      Form.SPINBUTUP.PerformClick()
                      Form.EXITBUT.PerformClick()
                  End Sub)
        Assert.Equal({"18", "24", "18"}, Size.ToArray())
        Assert.NotEqual(Velocity(0), Velocity(1))
        Assert.Equal(Invert(0) - 0.5F, Invert(1), 4)
        Assert.Equal(Invert(2) + 0.1F, Invert(3), 4)
        Assert.NotEqual(DepthUp(0), DepthUp(1))
        Assert.Equal(Invert(2) + 0.5F, Invert(4), 4)
        ' Back on the main window the network keeps the last change; the run is not finished.
        Assert.Equal(2.0F, PRISE(1))
        Assert.False(CurrentCalc)
    End Sub

    <Fact>
    Public Sub AnInvertChangeIsCarriedUpAndDownTheLines()
        Dim Before(4), After(4) As Single
        Dim Answerer As InteractAnswerer = Run(True, Sub(Form)
                                                        Form.CONTINUEBUT.PerformClick()
                                                        For L As Integer = 1 To 4 : Before(L) = INVD(L) : Next
                                                        ' Line 2 lowered 0.3 as a whole, then carried up to line 4 and down to line 1.
                                                        PickColumn(Form, 3)
                                                        For K As Integer = 1 To 3 : Form.SPINBUTDOWN.PerformClick() : Next
                                                        Form.CarryUpBut.PerformClick()
                                                        Form.CarryDnBut.PerformClick()
                                                        ' A second carry puts the lines where the first did.
                                                        Form.CarryDnBut.PerformClick()
                                                        For L As Integer = 1 To 4 : After(L) = INVD(L) : Next
                                                    End Sub)
        Dim Msg As String = Global.Storm.My.Resources.interact_Change_invert_elevations_for_Lines__0__through__1__by__2__
        Assert.Equal({String.Format(Msg, 4, 4, "-0.30"), String.Format(Msg, 1, 1, "-0.30"), String.Format(Msg, 1, 1, "-0.30")}, Answerer.Messages.ToArray())
        For L As Integer = 1 To 4
            Assert.Equal(If(L = 3, Before(L), Before(L) - 0.3F), After(L), 4)
        Next L
    End Sub

    <Fact>
    Public Sub CrownsAreMatchedAndTheMinimumCoverSet()
        Dim Crowns(1) As String, Cover As String = Nothing
        Run(True, Sub(Form)
                      Form.CONTINUEBUT.PerformClick()
                      Form.CONTINUEBUT.PerformClick()
                      ' Line 4 (15 in) meets line 2 (18 in) crown to crown.
                      PickColumn(Form, 2)
                      Form.ABUT.PerformClick()
                      Crowns(0) = (INVU(2) + PRISE(2)).ToString("0.000")
                      Crowns(1) = (INVD(4) + PRISE(4)).ToString("0.000")
                      ' Its upper end at the minimum cover (4 ft) under the rim.
                      PickColumn(Form, 4)
                      Form.AlignMCVDnBut.PerformClick()
                      Cover = Cell(Form.Grid, 2, 14)
                  End Sub)
        Assert.Equal(Crowns(0), Crowns(1))
        Assert.Equal(108 - 4 - 1.25, INVU(4), 4)
        Assert.Equal("4.00", Cover)
    End Sub

    <Fact>
    Public Sub TheEGLIsShownAndHidden()
        Dim Shown, Hidden As Boolean
        Run(True, Sub(Form)
                      Dim Before As Bitmap = Snapshot(Form.Pic)
                      Raise(Form.EGLBUT, "OnClick", EventArgs.Empty)
                      Shown = Form.EGLBUT.Checked And Not Same(Before, Snapshot(Form.Pic))
                      Raise(Form.EGLBUT, "OnClick", EventArgs.Empty)
                      Hidden = Not Form.EGLBUT.Checked And Same(Before, Snapshot(Form.Pic))
                  End Sub)
        Assert.True(Shown)
        Assert.True(Hidden)
    End Sub

    <Fact>
    Public Sub ASecondPressOfZoomFromTheKeyboardEndsTheZoom()
        ' A user presses Zoom and then presses it again from the keyboard: zoom mode ends, so
        ' moving the mouse over the plot draws no zoom box.
        Dim Ended As Boolean
        Run(True, Sub(Form)
                      Form.ZOOMBUT.PerformClick()
                      Form.ZOOMBUT.PerformClick()
                      Dim Before As Bitmap = Snapshot(Form.Pic)
                      Raise(Form.Pic, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 300, 150, 0))
                      Ended = Form.Cursor = Cursors.Default AndAlso Same(Before, Snapshot(Form.Pic))
                  End Sub)
        Assert.True(Ended)
    End Sub

    <Fact>
    Public Sub ThePlanShowsEveryLineAndAnIconMovesTheDesignToItsLine()
        Dim Icons As Boolean() = Nothing, Picked As Short, Shown As String = Nothing
        Run(True, Sub(Form)
                      Form.RadioButtonPlan.Checked = True
                      Application.DoEvents()
                      Icons = {Form._Image1_0.Visible, Form._Image1_1.Visible, Form._Image1_2.Visible, Form._Image1_3.Visible, Form._Image1_4.Visible, Form._Image1_5.Visible}
                      Raise(Form._Image1_4, "OnClick", EventArgs.Empty)
                      Picked = PlotLineNo
                      Form.RadioButtonProfile.Checked = True
                      Application.DoEvents()
                      Shown = Cell(Form.Grid, 2, 0)
                  End Sub)
        Assert.Equal({False, True, True, True, True, False}, Icons)
        Assert.Equal(4S, Picked)
        Assert.Equal("4", Shown)
    End Sub

    <Fact>
    Public Sub TheInletViewShowsTheCapturedFlowAsTheInletChanges()
        Dim Captured As New List(Of String)
        Run(True, Sub(Form)
                      Form.CONTINUEBUT.PerformClick()
                      Form.CONTINUEBUT.PerformClick()
                      Form.RadioButtonInlet.Checked = True
                      Application.DoEvents()
                      Captured.Add(Cell(Form.Grid, 2, 3))
                      ' The curb opening of line 4 one step (0.1 ft) longer captures more.
                      PickColumn(Form, 0)
                      Form.SPINBUTUP.PerformClick()
                      Captured.Add(Cell(Form.Grid, 2, 3))
                  End Sub)
        ' Line 4's curb opening on grade takes its 4 cfs (HEC-22): 1.94 at 5 ft, 1.97 at 5.1 ft.
        HydraulicsTests.Near(HydraulicsTests.CurbCaptured(4, 5), Captured(0))
        HydraulicsTests.Near(HydraulicsTests.CurbCaptured(4, 5.1), Captured(1))
        Assert.True(Double.Parse(Captured(1)) > Double.Parse(Captured(0)))
        Assert.Equal(5.1F, INL(4), 4)
    End Sub

    <Fact>
    Public Sub TheInletViewOfAnAccessHoleLeavesTheFormsTextPlain()
        ' A user shows the inlet view of line 1, which ends at an access hole: the form's buttons
        ' and labels keep their plain font.
        Dim Struck As Boolean = True
        Run(True, Sub(Form)
                      Form.RadioButtonInlet.Checked = True
                      Application.DoEvents()
                      Struck = Form.Font.Strikeout
                  End Sub)
        Assert.False(Struck)
    End Sub

    <Fact>
    Public Sub TheSplashOverWarningKeepsTheWindowTitle()
        ' A user shows the inlet view of line 4, a short grate on a steep street that the gutter
        ' flow splashes over: the warning is drawn and the window keeps its title.
        Dim Title As String = Nothing, Shown As String = Nothing, Fast As Boolean
        Run(True, Sub(Form)
                      Form.CONTINUEBUT.PerformClick()
                      Form.CONTINUEBUT.PerformClick()
                      Title = Form.Text
                      Form.RadioButtonInlet.Checked = True
                      Application.DoEvents()
                      Shown = Form.Text
                      Fast = GutterVel(4) > InlSplashOverVel(4) And InlSplashOverVel(4) > 0
                  End Sub, Sub()
                               INLTYPE(4) = GRATE : GTL(4) = 1 : GTW(4) = 2 : INGS(4) = 0.06F
                           End Sub)
        Assert.True(Fast)
        Assert.Equal(Title, Shown)
    End Sub

    <Fact>
    Public Sub CodesOpensTheDesignCodes()
        Dim Answerer As InteractAnswerer = Run(True, Sub(Form) Form.CodeBut.PerformClick())
        Assert.Contains(GetType(codes), Answerer.Seen)
    End Sub

    <Fact>
    Public Sub FinishComputesTheWholeSystemAndEndsTheRun()
        Dim Up4Before As Single = -1
        Run(False, Sub(Form)
                       Up4Before = HGUP(4)
                       Form.ENDBUT.PerformClick()
                   End Sub)
        Assert.Equal(0.0F, Up4Before)
        ' Lines 3 and 4 (15 in, 0.5 %; 2.5 and 4 cfs), not reached before Finish, start at normal
        ' depth (above critical, and above the junction grades of lines 1 and 2 below them) and
        ' keep it; their junctions add K V^2/2g at that depth: access hole 0.15, inlet 0.5.
        Dim Yn3 As Double = HydraulicsTests.NormalDepth(2.5, 1.25, 0.005), Yn4 As Double = HydraulicsTests.NormalDepth(4, 1.25, 0.005)
        Near(101.75 + Yn3, HGDN(3))
        Near(102.35 + Yn3, HGUP(3))
        Near(102.35 + Yn3 + 0.15 * HydraulicsTests.HV(2.5, HydraulicsTests.CircArea(1.25, Yn3)), HGJ(3))
        Near(103 + Yn4, HGUP(4))
        Near(103 + Yn4 + 0.5 * HydraulicsTests.HV(4, HydraulicsTests.CircArea(1.25, Yn4)), HGJ(4))
        Assert.True(CurrentCalc)
    End Sub

    <Fact>
    Public Sub ExitAfterAFinishedRunLeavesItsResultsOutOfDate()
        Dim Finish As Boolean = True
        Using Window As MainWindow = OpenMainWindow()
            Dim Panel As mainmenu = Window.Panel1
            Network()
            Panel.Tab1.SelectedIndex = 3
            Using New InteractAnswerer(Sub(Form) If Finish Then Form.ENDBUT.PerformClick() Else Form.EXITBUT.PerformClick())
                Panel.MNUANAL_Click(Panel.MNUANAL, EventArgs.Empty)
                Assert.True(CurrentCalc)
                Finish = False
                Panel.MNUANAL_Click(Panel.MNUANAL, EventArgs.Empty)
            End Using
            Assert.False(CurrentCalc)
            Assert.True(Panel.CalcBox.Visible)
            Storm.My.MyProject.Forms.INTERACT = Nothing
            INeedSaved = False
            Window.Close()
        End Using
    End Sub
End Class
