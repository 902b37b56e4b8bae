Imports System.IO
Imports System.Windows.Forms
Imports Storm
Imports R = Storm.My.Resources.Resources

Public Class UnitsTests
    ''' <summary>
    ''' The shipped HandMade2015.stm is copied as Units.stm into a uniquely named temp folder, so
    ''' each test changes its own copy of the project.
    ''' </summary>
    Private Shared Function HandMadeProject() As String
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "StormUnits" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Folder)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "HandMade2015.stm"), Path.Combine(Folder, "Units.stm"))
        Return Path.Combine(Folder, "Units.stm")
    End Function

    <Fact>
    Public Sub AProjectConvertsToSIAndBack()
        ' Every dialog is answered Yes, so the conversion question shown on the switch to metric
        ' is accepted, and its text becomes Messages(0).
        Using Answerer As New DialogAnswerer(Function(f) DialogResult.Yes), Window As MainWindow = OpenMainWindow(HandMadeProject())
            Dim Panel As mainmenu = Window.Panel1
            ' With the labels hidden, the plan's own text (line numbers, IDs, "Outfall") takes the
            ' size of the plan's width band: 200 to 500 ft (61 to 152 m) wide, here 216 ft, 10 pt in
            ' either unit.
            If Panel.MNUShowUserLab.Checked Then Panel.MNUShowUserLab.PerformClick()
            Assert.InRange(X2 - X1, 200.0F, 500.0F)
            Assert.Equal(10.0F, Panel.PlanPic.FontSize)
            ' Lengths are converted at 0.3048, so 100 ft becomes 30.48 m; DQ and A use the factors
            ' shown, for example 1.5 × 0.0283 = 0.04245.
            Panel.MNUMETRIC.PerformClick()
            Assert.Equal(10.0F, Panel.PlanPic.FontSize)
            Assert.Equal(R.mainmenu_Convert_data_, Answerer.Messages(0))
            Assert.True(GoMetric)
            ' The precision argument rounds both values to three decimals before comparing.
            Assert.Equal(30.48F, RLC(1), 3)
            Assert.Equal(30.48F, INVD(1), 3)
            Assert.Equal(1.5F * 0.0283F, DQ(3), 4)
            Assert.Equal(0.5F * 0.4047F, A(1), 4)
            Assert.Equal(0.45F, PRISE(1), 3)
            ' Line 1's number at its midpoint (1050, 1000) and label 2 at (1150, 960), in metres.
            Assert.Equal({320.04, 304.8, 350.52, 292.608}, {LXC(1), LYC(1), UserLab(2).X, UserLab(2).Y}.Select(Function(v) Math.Round(v, 3)))
            Assert.Equal(UnitTypes.emainmenu__meterUnit_, UnitFeet)
            ' Back in English units, the values must return to their originals within two
            ' decimals, so the round trip may not drift.
            Panel.MNUENGLISH.PerformClick()
            Assert.False(GoMetric)
            Assert.Equal(100.0F, RLC(1), 2)
            Assert.Equal(100.0F, INVD(1), 2)
            Assert.Equal(1.5F, DQ(3), 3)
            Assert.Equal(1.5F, PRISE(1), 3)
            Assert.Equal({1050.0, 1000.0, 1150.0, 960.0}, {LXC(1), LYC(1), UserLab(2).X, UserLab(2).Y}.Select(Function(v) Math.Round(v, 2)))
            Window.Close()
        End Using
    End Sub

    <Fact>
    Public Sub TheOptionsAndUnitsMenusShowTheSettings()
        Using Answerer As New DialogAnswerer(), Window As MainWindow = OpenMainWindow()
            Dim Panel As mainmenu = Window.Panel1
            ' The two passes use opposite settings, so a menu that always shows the same check
            ' marks fails one of them.
            For Each Sound As Boolean In {False, True}
                SoundEffects = Sound : LineFormat = If(Sound, "0", "0.0")
                ' Clicking the parent menu should set its check marks from the globals: Sound
                ' pairs with line format "0" and, for the Units menu, with metric.
                Panel.MNUOPTIONS.PerformClick()
                Assert.Equal(Sound, Panel.MNUSOUND.Checked)
                Assert.True(Panel.MNULine0Dec.Checked = Sound And Panel.MNULine1Dec.Checked = Not Sound, "decimals")
                GoMetric = Sound
                Panel.MNUUNITS.PerformClick()
                Assert.True(Panel.MNUMETRIC.Checked = Sound And Panel.MNUENGLISH.Checked = Not Sound)
            Next
            ' The last pass left GoMetric True.
            GoMetric = False
            Window.Close()
        End Using
    End Sub

    <Fact>
    Public Sub HelpAndTheWebItemsRunWithoutStoppingTheProgram()
        Using Answerer As New DialogAnswerer(), Window As MainWindow = OpenMainWindow()
            Dim Panel As mainmenu = Window.Panel1
            Panel.MNUHELPContents.PerformClick()
            ' Help shows one message box, which is answered OK.
            Assert.Equal({R.Module2_HelpFile_Not_Exist}, Answerer.Messages.ToArray())
            ' The web items are checked only by the window still being visible afterwards.
            For Each Item As ToolStripMenuItem In {Panel.MNUwebsite, Panel.MNUWebHomePage, Panel.MNUWebTechSupport, Panel.MNUWebUpdateCheck}
                Item.PerformClick()
            Next
            Assert.True(Window.Visible)
            Window.Close()
        End Using
    End Sub

    <Fact>
    Public Sub InSIUnitsAnInsertedJunctionSplitsTheLineInHalves()
        ' In SI units a user picks the 30.48 m outfall line on the plan and inserts a junction on
        ' it: the line becomes two lines of 15.24 m.
        Using Answerer As New DialogAnswerer(Function(f) DialogResult.Yes), Window As MainWindow = OpenMainWindow(HandMadeProject())
            Dim Panel As mainmenu = Window.Panel1
            Panel.MNUMETRIC.PerformClick()
            ' Lengths shown (and taken back from the plan's length box) to the centimetre.
            Panel.MNULine2Dec.PerformClick()
            PlanTests.Drag(Panel, {New Single() {1040 * 0.3048F, 1000 * 0.3048F}})
            Assert.Equal(1S, EL)
            Panel.MNULine.PerformClick()
            Panel.MNUINSJ.PerformClick()
            Panel.GOKBUT.PerformClick()
            Assert.Equal(4S, LOP)
            Assert.Equal({0S, 1S}, {DNSLN(1), DNSLN(2)})
            ' Each half is 30.48 / 2 = 15.24 m.
            Assert.Equal(15.24, RLC(1), 2)
            Assert.Equal(15.24, RLC(2), 2)
            Window.Close()
        End Using
    End Sub
End Class
