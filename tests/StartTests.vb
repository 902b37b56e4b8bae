Imports System.Reflection
Imports System.Windows.Forms
Imports Storm

Public Class StartTests
    ''' <summary>
    ''' Run calls a non-public instance method by name through reflection, looking only at members
    ''' declared on or inherited by Target's runtime type, and passes Args as that method's
    ''' parameters.
    ''' </summary>
    Private Shared Function Run(ByVal Target As Object, ByVal Name As String, ParamArray Args() As Object) As Object
        Return Target.GetType().GetMethod(Name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Target, Args)
    End Function

    <Fact>
    Public Sub WithoutALicenceCodeTheProgramShowsItsMessageAndEnds()
        ' The flag is cleared before the startup handler runs, and the check after the answerer
        ' closes expects the handler to leave it False.
        mainmenu.m_bRunningFromC3D = False
        Dim App As New Global.Storm.My.MyApplication()
        ' The startup arguments carry an empty command line.
        Dim Args As New ApplicationServices.StartupEventArgs(New ObjectModel.ReadOnlyCollection(Of String)(New List(Of String)))
        ' The default answer is OK, so the message box the handler shows is closed, and its text
        ' is recorded in Messages.
        Using Answerer As New DialogAnswerer()
            Run(App, "MyApplication_Startup", App, Args)
            ' The arrays must be equal, so exactly one message was shown and it was this resource
            ' text.
            Assert.Equal({Global.Storm.My.Resources.This_executable_can_only_be_run_from_AutoCAD_Civil_3D}, Answerer.Messages.ToArray())
        End Using
        Assert.False(mainmenu.m_bRunningFromC3D)
        ' Showing a new main window and running one DoEvents is enough for it to be disposed,
        ' which is how the test sees that the program ends.
        Dim Window As New MainWindow
        Window.Show()
        Application.DoEvents()
        Assert.True(Window.IsDisposed)
        ' The quit message that Application.Exit posts is taken by one more message loop, so that
        ' later tests can show their dialogs.
        Using Answerer As New DialogAnswerer(), Loop1 As New Form
            ' Loop1 has no buttons, so the answerer sets its DialogResult to OK and ShowDialog
            ' returns after its loop has run.
            Loop1.ShowDialog()
        End Using
    End Sub

    <Fact>
    Public Sub BehindTheCheckTheMainWindowOpensWithItsPlanAndTabs()
        ' OpenMainWindow gets an empty project file, so the window opens on a new project.
        Using Window As MainWindow = OpenMainWindow()
            Dim Panel As mainmenu = Window.Panel1
            Assert.True(Window.Visible)
            ' Only the start of the caption is compared with the resource title.
            Assert.StartsWith(Global.Storm.My.Resources.mainmenu_Talvavan_Storm_Sewers_Extension_for_AutoCAD_Civil_3D__US_Customary_, Window.Text)
            Assert.Equal(mainmenu.EnumDataMode.Plan, Panel.DataMode)
            Assert.Equal(4, Panel.Tab1.TabCount)
            ' And evaluates both sides; a plan wider than 100 pixels shows that the panel has been
            ' laid out.
            Assert.True(Panel.PlanPic.Visible And Panel.PlanPic.Width > 100)
            Assert.Equal(Global.Storm.My.Resources.StormApp_New_stm, Panel.FILENAME.Text)
            Window.Close()
        End Using
    End Sub

    <Fact>
    Public Sub TheSettingsFileIsReadBackAsItWasWritten()
        Using Window As MainWindow = OpenMainWindow()
            ' Every value set here differs from the one given before the second start, so a
            ' setting that is not written or not read fails its assert.
            SoundEffects = False : PlanLineId = True : GridRowAlt = True : LineFormat = "0.00"
            B10 = 192.5F : D10 = 20.1F : E10 = 0.81F : MIN15(5) = 4.2F : IDFTITLE = "Test.idf"
            MNPS = 15 : VD = 2.5F : OMIT33 = True : HGLOption = HGLOptionType.StormApp_Crown
            kJunctionLossMethod = eJunctionLossCalculationMethod.kManual
            DCurbOpening = DCurbOpeningType.StormApp_Inclined : DGrateWidth = 1.75F
            CDescr(2) = "CMP" : CCost(2, 4, 3) = 123.45F : CSize(2, 4) = 24
            CustomTitle = "Mine" : CustomCols = 1
            ' ReDim sizes the arrays for the single custom column: CustomColName gets indices 0 to
            ' 1 by 0 to 3, and only entry (0, 3) is filled.
            ReDim CustomColName(1, 3) : ReDim CustomColType(1) : ReDim CustomColUnit(1)
            CustomColType(0) = CustomColumnTypes.eStormApp_HGL_Dn : CustomColUnit(0) = UnitTypes.emainmenu__ftUnitWithBracket_ : CustomColName(0, 3) = "4"
            ' SaveINIFile is not public on the panel, so it is called through Run.
            Run(Window.Panel1, "SaveINIFile")
            Window.Close()
        End Using
        ' The temp folder of the first start is kept, and the StormSewers folder is set again
        ' after InitializeAtStartUp, so the second start reads the file the first one wrote.
        Dim Folder As String = LocalRootFolder
        mainmenu.InitializeAtStartUp()
        LocalRootFolderStormSewers = Folder & "\StormSewers"
        ' Each setting is changed before the second start, so that only the file's reading brings it back.
        SoundEffects = True : PlanLineId = False : GridRowAlt = False : LineFormat = "0"
        B10 = 0 : D10 = 0 : E10 = 0 : MIN15(5) = 0 : IDFTITLE = "" : MNPS = 0 : VD = 0 : OMIT33 = False
        HGLOption = HGLOptionType.StormApp_Normal : kJunctionLossMethod = eJunctionLossCalculationMethod.kAuto
        DCurbOpening = DCurbOpeningType.StormApp_Horiz : DGrateWidth = 0
        CDescr(2) = "" : CCost(2, 4, 3) = 0 : CSize(2, 4) = 0
        CustomTitle = "" : CustomColType(0) = CustomColumnTypes.eStormApp_HGL_Up : CustomColUnit(0) = UnitTypes.emainmenu__meterUnit_
        ' A plain New MainWindow is used instead of OpenMainWindow, which would restore the
        ' globals and choose a fresh folder.
        Using Window As New MainWindow
            Window.Show()
            Application.DoEvents()
            Assert.False(SoundEffects)
            Assert.True(PlanLineId And GridRowAlt)
            Assert.Equal("0.00", LineFormat)
            ' Single values are compared exactly, so each must come back unchanged.
            Assert.Equal({192.5F, 20.1F, 0.81F, 4.2F}, {B10, D10, E10, MIN15(5)})
            Assert.Equal("Test.idf", IDFTITLE)
            Assert.Equal({15.0F, 2.5F}, {MNPS, VD})
            Assert.True(OMIT33)
            Assert.Equal(HGLOptionType.StormApp_Crown, HGLOption)
            Assert.Equal(eJunctionLossCalculationMethod.kManual, kJunctionLossMethod)
            Assert.Equal(DCurbOpeningType.StormApp_Inclined, DCurbOpening)
            Assert.Equal(1.75F, DGrateWidth)
            Assert.Equal("CMP", CDescr(2))
            Assert.Equal({123.45F, 24.0F}, {CCost(2, 4, 3), CSize(2, 4)})
            Assert.Equal("Mine", CustomTitle)
            Assert.Equal(CustomColumnTypes.eStormApp_HGL_Dn, CustomColType(0))
            Assert.Equal(UnitTypes.emainmenu__ftUnitWithBracket_, CustomColUnit(0))
            Window.Close()
        End Using
    End Sub
End Class
