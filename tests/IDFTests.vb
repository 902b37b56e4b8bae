Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports Storm
Imports R = Storm.My.Resources.Resources

''' <summary>
''' The IDF forms: the editor (IDFCOEFF) with its fits and .idf files, and the HYDRO-35 and NOAA
''' Atlas 2 forms (IDFH35, IDFWEST) that make new curves.
''' </summary>
Public Class IDFTests

    ' A US project whose 10-year curve is i = 100 / (Tc + 12)^0.8, its intensities in MIN5..MIN60.
    Private Shared Sub StartProject()
        BeginBehindLicenceCheck()
        Curves()
    End Sub

    ' The project of StartProject in the main window.
    Private Shared Function OpenWindow() As MainWindow
        Dim Window As MainWindow = OpenMainWindow()
        Curves()
        Return Window
    End Function

    Private Shared Sub Curves()
        GoMetric = False
        SIIntensity = 1
        RatK = 1
        MinTc = 5
        IDFType = IntensityDurationFrequencyType.StormApp_FHA
        B1 = 0 : D1 = 0 : E1 = 0 : F1 = 0
        B2 = 0 : D2 = 0 : E2 = 0 : F2 = 0
        B3 = 0 : D3 = 0 : E3 = 0 : F3 = 0
        B5 = 0 : D5 = 0 : E5 = 0 : F5 = 0
        B10 = 100 : D10 = 12 : E10 = 0.8F : F10 = 0
        B25 = 0 : D25 = 0 : E25 = 0 : F25 = 0
        B50 = 0 : D50 = 0 : E50 = 0 : F50 = 0
        B100 = 0 : D100 = 0 : E100 = 0 : F100 = 0
        MIN5(5) = Fha(100, 12, 0.8, 5)
        MIN15(5) = Fha(100, 12, 0.8, 15)
        MIN30(5) = Fha(100, 12, 0.8, 30)
        MIN60(5) = Fha(100, 12, 0.8, 60)
        IDFFILN = IO.Path.Combine(LocalRootFolderIDF, "Project.idf")
        IDFTITLE = "Project.idf"
        CurrentCalc = True
        INeedSaved = False
    End Sub

    Private Shared Function Fha(ByVal B As Double, ByVal D As Double, ByVal E As Double, ByVal Tc As Double) As Single
        Return CSng(B / (Tc + D) ^ E)
    End Function

    Private Shared Function OpenEditor() As IDFCOEFF
        Dim F As New IDFCOEFF
        F.Show()
        Application.DoEvents()
        Return F
    End Function

    Private Shared Function Cell(ByVal G As C1FlexGridClassic, ByVal r As Integer, ByVal c As Integer) As String
        G.Row = r
        G.Col = c
        Return G.Text
    End Function

    ' An edit as the grid makes it: the new text in the cell, then AfterEdit.
    Private Shared Sub Edit(ByVal F As IDFCOEFF, ByVal r As Integer, ByVal c As Integer, ByVal Text As String)
        F.IntGrid.Row = r
        F.IntGrid.Col = c
        F.IntGrid.Text = Text
        F.IntGrid_AfterEdit(F.IntGrid, New RowColEventArgs(r, c))
    End Sub

    ' Enters the four intensities of i = B / (Tc + D)^E in a row of the editor.
    Private Shared Sub EnterCurve(ByVal F As IDFCOEFF, ByVal r As Integer, ByVal B As Double, ByVal D As Double, ByVal E As Double)
        Edit(F, r, 4, Fha(B, D, E, 60).ToString("R"))
        Edit(F, r, 3, Fha(B, D, E, 30).ToString("R"))
        Edit(F, r, 2, Fha(B, D, E, 15).ToString("R"))
        Edit(F, r, 1, Fha(B, D, E, 5).ToString("R"))
    End Sub

    <Fact>
    Public Sub TheEditorShowsTheProjectsCurves()
        StartProject()
        Dim F As IDFCOEFF = OpenEditor()
        Try
            ' Row 5 is the 10-year period; the 20-minute intermediate value is row 5 of its grid.
            Assert.Equal("10", Cell(F.IntGrid, 5, 0))
            Assert.Equal(MIN15(5).ToString("0.00"), Cell(F.IntGrid, 5, 2))
            Assert.Equal("100.0000", Cell(F.CoefGrid, 5, 1))
            Assert.Equal("12.0000", Cell(F.CoefGrid, 5, 2))
            Assert.Equal("0.8000", Cell(F.CoefGrid, 5, 3))
            Assert.Equal("20", Cell(F.InterGrid, 5, 0))
            Assert.Equal(Fha(100, 12, 0.8, 20).ToString("0.00"), Cell(F.InterGrid, 5, 5))
            Assert.Equal(R.idfcoeff_Intensity___B_Divide_Tc_Plus_D_PowerE_, F.FrameCoef.Text)
            Assert.Contains(IDFFILN, F.FileLabel.Text)
            Assert.True(F.USOpt.Checked)
        Finally
            F.Dispose()
        End Try
    End Sub

    ' One line, C = 0.5 on 2 acres, the 10-year storm.
    Private Shared Sub OneLine(ByVal InletTime As Single)
        LOP = 1
        DNSLN(1) = 0
        A(1) = 2
        RC(1) = 0.5F
        INTM(1) = InletTime
        RLC(1) = 100
        VD = 3
        RTNP = 10
        AddKnownQs = True
        UseInletCaptured = False
        CAP = 0
    End Sub

    <Fact>
    Public Sub TheNewCurvesChangeTheFlowsOfARun()
        Using Window As MainWindow = OpenWindow()
            OneLine(10)
            Using Answerer As New DialogAnswerer(Function(f) DialogAnswerer.Later(f, Sub()
                                                                                           EnterCurve(CType(f, IDFCOEFF), 5, 150, 15, 0.85)
                                                                                           CType(f, IDFCOEFF).OKBUT.PerformClick()
                                                                                       End Sub))
                FlowCalc()
                Assert.Empty(Answerer.Messages)
                Assert.Equal(0.5 * 2 * Fha(100, 12, 0.8, 10), QCH(1), 3)
                Window.Panel1.IDFBUT.PerformClick()
                FlowCalc()
            End Using
            Assert.Equal(0.5 * 2 * Fha(150, 15, 0.85, 10), QCH(1), 2)
            ReportNetwork.CloseWindow(Window)
        End Using
    End Sub

    <Fact>
    Public Sub AnIdfFileSavedAndOpenedAgainGivesTheSameCurves()
        StartProject()
        ' Polynomial curves, so that the type is read back too.
        IDFType = IntensityDurationFrequencyType.StormApp_Poly
        B10 = 9.5F : D10 = -1.2F : E10 = -0.3F : F10 = 0.04F
        Dim Path As String = IO.Path.Combine(LocalRootFolderIDF, "Saved.idf")
        Dim F As IDFCOEFF = OpenEditor()
        F.WriteIDF(Path)
        F.Dispose()
        StartProject()
        Dim G As IDFCOEFF = OpenEditor()
        G.ReadIDF(Path)
        Assert.Equal(R.StormApp_Intensity___A_Plus_BX_Plus_CXPower2_Plus_DX_Power3, G.FrameCoef.Text)
        Assert.Contains(Path, G.FileLabel.Text)
        G.OKBUT.PerformClick()
        Assert.Equal(IntensityDurationFrequencyType.StormApp_Poly, IDFType)
        Assert.Equal(9.5F, B10)
        Assert.Equal(-1.2F, D10)
        Assert.Equal(-0.3F, E10)
        Assert.Equal(0.04F, F10)
        Assert.Equal(Fha(100, 12, 0.8, 30), MIN30(5))
        Assert.Equal("Saved.idf", IDFTITLE)
        Assert.Equal(Path, IDFFILN)
    End Sub

    <Fact>
    Public Sub AnOlderIdfFileIsReadAsUSUnitsOnceTheUserAgrees()
        StartProject()
        GoMetric = True
        ' An older file: the block starts at the type, with no header and no units line.
        Dim Path As String = IO.Path.Combine(LocalRootFolderIDF, "Old.idf")
        Using W As IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(Path, False, Text.Encoding.ASCII)
            HHWriteLine(W, "FHA")
            HHWriteLine(W, 0.0F, 80.0F, 0.0F, 0.0F, 0.0F, 0.0F, 0.0F, 0.0F)
            HHWriteLine(W, 0.0F, 9.0F, 0.0F, 0.0F, 0.0F, 0.0F, 0.0F, 0.0F)
            HHWriteLine(W, 0.0F, 0.7F, 0.0F, 0.0F, 0.0F, 0.0F, 0.0F, 0.0F)
            HHWriteLine(W, 0.0F, 0.0F, 0.0F, 0.0F, 0.0F, 0.0F, 0.0F, 0.0F)
            For r As Integer = 1 To 8
                HHWriteLine(W, 0.0F, 0.0F, 0.0F, 0.0F)
            Next
            HHWriteLine(W, "Old.idf")
        End Using
        Dim F As IDFCOEFF = OpenEditor()
        Using Answerer As New DialogAnswerer(Function(d) DialogResult.Yes)
            F.ReadIDF(Path)
            Assert.Equal(R.idfcoeff_Talvavan_has_detected_an_older_version_IDF_file__This_file_must_be_V8_0x_and_in_US_Customary_units__Continue_, Answerer.Messages.Single())
        End Using
        Assert.True(F.USOpt.Checked)
        Assert.Equal("80.0000", Cell(F.CoefGrid, 2, 1))
        ' OK stores the curves in the project's units (cm/hr).
        F.OKBUT.PerformClick()
        Assert.Equal(80 * 2.54, B2, 3)
        Assert.Equal(9.0F, D2)
    End Sub

    <Fact>
    Public Sub AnIntensityOutOfTheRealisticRangeIsRefusedWithTheMessage()
        StartProject()
        Dim F As IDFCOEFF = OpenEditor()
        Try
            For Each Entry As String In {"500", "-1", "0", "x"}
                Using Answerer As New DialogAnswerer()
                    Edit(F, 5, 1, Entry)
                    Assert.Equal(R.idfcoeff_Intensity_value_s__are_out_of_realistic_range_, Answerer.Messages.Single())
                End Using
                Assert.Equal(MIN5(5).ToString("0.00"), Cell(F.IntGrid, 5, 1))
                Assert.Equal("100.0000", Cell(F.CoefGrid, 5, 1))
            Next
        Finally
            F.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub IntensitiesThatNoCurveFitsGiveTheMessageAndAreNotTaken()
        StartProject()
        Dim F As IDFCOEFF = OpenEditor()
        Try
            ' A 15-minute intensity above the 5-minute one.
            Using Answerer As New DialogAnswerer()
                Edit(F, 5, 2, "12")
                Assert.Equal(R.idfcoeff_There_is_no_solution_, Answerer.Messages.Single())
                Assert.Equal(String.Empty, Cell(F.CoefGrid, 5, 1))
                F.OKBUT.PerformClick()
                Assert.Equal(R.idfcoeff_There_is_no_solution_, Answerer.Messages.Last())
            End Using
            Assert.True(F.Visible)
            Assert.Equal(100.0F, B10)
            Assert.True(CurrentCalc)
        Finally
            F.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub AUnitChangeConvertsTheTableOnceTheUserAgrees()
        StartProject()
        Dim F As IDFCOEFF = OpenEditor()
        Using Answerer As New DialogAnswerer(Function(d) DialogResult.No)
            F.SIOpt.PerformClick()
            Assert.Equal(R.idfcoeff_Convert_I_D_F_data_to_SI_units__This_will_not_affect_the_saved_file_, Answerer.Messages.Single())
        End Using
        Assert.True(F.USOpt.Checked)
        Assert.Equal("100.0000", Cell(F.CoefGrid, 5, 1))
        Using New DialogAnswerer(Function(d) DialogResult.Yes)
            F.SIOpt.PerformClick()
        End Using
        Assert.True(F.SIOpt.Checked)
        Assert.Equal("254.0000", Cell(F.CoefGrid, 5, 1))
        Assert.Equal("12.0000", Cell(F.CoefGrid, 5, 2))
        Assert.Equal((MIN60(5) * 2.54F).ToString("0.00"), Cell(F.IntGrid, 5, 4))
        Assert.Equal(R.idfcoeff_Intermediate_Intensity_Values__Cm_hr_, F.FrameInter.Text)
        ' The project is in US units: OK stores in/hr.
        F.OKBUT.PerformClick()
        Assert.Equal(100, B10, 3)
        Assert.Equal(Fha(100, 12, 0.8, 60), MIN60(5), 4)
    End Sub

    ' ---- the fits ----

    <Fact>
    Public Sub TheFhaFitOfScatteredIntensitiesIsTheLeastSquaresCurveAndOkMakesItTheProjects()
        Using Window As MainWindow = OpenWindow()
            ' Intensities on no one curve in the 10-year row, entered from 60 min down (each edit
            ' refits the row, and intensities must fall with duration).
            Using Answerer As New DialogAnswerer(Function(f) DialogAnswerer.Later(f, Sub()
                                                                                           Dim Editor As IDFCOEFF = CType(f, IDFCOEFF)
                                                                                           Edit(Editor, 5, 4, "1.85") : Edit(Editor, 5, 3, "2.9") : Edit(Editor, 5, 2, "4.3") : Edit(Editor, 5, 1, "6.1")
                                                                                           Editor.OKBUT.PerformClick()
                                                                                       End Sub))
                Window.Panel1.IDFBUT.PerformClick()
                Assert.Empty(Answerer.Messages)
            End Using
            ' By hand (python, mpmath at 40 digits): for each D the least-squares line of ln i on
            ' ln(Tc + D) gives ln B and -E; its squared error, scanned over D = 0 to 100 in steps of
            ' 0.001 and refined at the root of its derivative, is least (0.000355; 0.000379 at
            ' D - 1, 0.000376 at D + 1) at D = 15.47999, B = 98.67988, E = 0.920636.
            Assert.Equal(98.67988, B10, 0.001)
            Assert.Equal(15.47999, D10, 0.001)
            Assert.Equal(0.920636, E10, 0.00001)
            Assert.Equal({6.1F, 4.3F, 2.9F, 1.85F}, {MIN5(5), MIN15(5), MIN30(5), MIN60(5)})
            Assert.False(CurrentCalc)
            Assert.True(INeedSaved)
            ReportNetwork.CloseWindow(Window)
        End Using
    End Sub

    <Fact>
    Public Sub ThePolynomialCurveOfTheEditorPassesThroughItsIntensitiesInARun()
        Using Window As MainWindow = OpenWindow()
            IDFType = IntensityDurationFrequencyType.StormApp_Poly
            ' The 15-minute intensity is 5.1 in/hr: a line whose inlet time is 15 min gets it.
            OneLine(15)
            Using New DialogAnswerer(Function(f) DialogAnswerer.Later(f, Sub()
                                                                              Dim Editor As IDFCOEFF = CType(f, IDFCOEFF)
                                                                              Edit(Editor, 5, 1, "7.2") : Edit(Editor, 5, 2, "5.1") : Edit(Editor, 5, 3, "3.6") : Edit(Editor, 5, 4, "2.3")
                                                                              Editor.OKBUT.PerformClick()
                                                                          End Sub))
                Window.Panel1.MNUIDFED.PerformClick()
                FlowCalc()
            End Using
            Assert.Equal(IntensityDurationFrequencyType.StormApp_Poly, IDFType)
            Assert.Equal(0.5 * 2 * 5.1, QCH(1), 3)
            ReportNetwork.CloseWindow(Window)
        End Using
    End Sub

    ' ---- new curves from the published depths ----

    ' Fills in the form of new curves (Fill) and takes its OK; answers the IDF editor that the new
    ' curves open in with its OK.
    Private Shared Function NewCurves(Of T As Form)(ByVal Fill As Action(Of T), ByVal OK As Func(Of T, Button)) As Func(Of Form, DialogResult)
        Return Function(d)
                   If TypeOf d Is T Then Return DialogAnswerer.Later(d, Sub()
                                                                            Fill(CType(d, T))
                                                                            OK(CType(d, T)).PerformClick()
                                                                        End Sub)
                   If TypeOf d Is IDFCOEFF Then DirectCast(d, IDFCOEFF).OKBUT.PerformClick()
                   Return DialogResult.OK
               End Function
    End Function

    <Fact>
    Public Sub Hydro35DepthsMakeTheCurvesOfTheHandCalculation()
        Dim Window As MainWindow = OpenWindow()
        Using New DialogAnswerer(NewCurves(Of IDFH35)(Sub(F)
                                                          F.P2_5.Text = "0.47" : F.P2_15.Text = "0.97" : F.P2_60.Text = "1.80"
                                                          F.P100_5.Text = "0.85" : F.P100_15.Text = "1.80" : F.P100_60.Text = "3.70"
                                                      End Sub, Function(F) F.OKBUT))
            Window.Panel1.MNUIDFEAST.PerformClick()
        End Using
        ' By hand: 30 min = 0.51 x 15 min + 0.49 x 60 min; 10-yr = 0.496 x 2-yr + 0.449 x 100-yr;
        ' intensity = depth x 60 / duration.
        ' 2-yr: 0.47 x 12, 0.97 x 4, (0.51 x 0.97 + 0.49 x 1.80) x 2, 1.80.
        Assert.Equal(5.64, MIN5(2), 4) : Assert.Equal(3.88, MIN15(2), 4) : Assert.Equal(2.7534, MIN30(2), 4) : Assert.Equal(1.8, MIN60(2), 4)
        ' 10-yr: depths 0.61477, 1.28932, 1.909062, 2.5541.
        Assert.Equal(7.37724, MIN5(5), 4) : Assert.Equal(5.15728, MIN15(5), 4) : Assert.Equal(3.818124, MIN30(5), 4) : Assert.Equal(2.5541, MIN60(5), 4)
        ' 100-yr: 0.85 x 12, 1.80 x 4, (0.51 x 1.80 + 0.49 x 3.70) x 2, 3.70.
        Assert.Equal(10.2, MIN5(8), 4) : Assert.Equal(7.2, MIN15(8), 4) : Assert.Equal(5.462, MIN30(8), 4) : Assert.Equal(3.7, MIN60(8), 4)
        ' HYDRO-35 gives no 1- or 3-year values; the other rows have their fitted curves.
        Assert.Equal(0.0F, MIN5(1)) : Assert.Equal(0.0F, B3)
        Assert.Equal(CDbl(MIN30(5)), B10 / (30 + D10) ^ E10, 1)
        Assert.Equal("New.idf", IDFTITLE)
        Assert.False(CurrentCalc)
        ReportNetwork.CloseWindow(Window)
    End Sub

    <Fact>
    Public Sub Hydro35RefusesDepthsOutOfTheRealisticRange()
        StartProject()
        Dim F As New IDFH35
        F.Show()
        Try
            ' A 60-minute depth below the 15-minute one, then a 100-year depth below the 2-year one.
            For Each Depths As String() In {New String() {"0.47", "0.97", "0.90", "0.85", "1.80", "3.70"}, New String() {"0.47", "0.97", "1.80", "0.40", "1.80", "3.70"}}
                F.P2_5.Text = Depths(0) : F.P2_15.Text = Depths(1) : F.P2_60.Text = Depths(2)
                F.P100_5.Text = Depths(3) : F.P100_15.Text = Depths(4) : F.P100_60.Text = Depths(5)
                Using Answerer As New DialogAnswerer()
                    F.OKBUT.PerformClick()
                    Assert.Equal(R.Idfh35_Precipitation_value_s__is_out_of_realistic_range_, Answerer.Messages.Single())
                End Using
            Next
            Assert.Equal(100.0F, B10)
        Finally
            F.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub AtlasTwoDepthsMakeTheCurvesOfTheHandCalculation()
        Dim Window As MainWindow = OpenWindow()
        Using New DialogAnswerer(NewCurves(Of IDFWEST)(Sub(F)
                                                           F.P2_6.Text = "1.40" : F.P2_24.Text = "1.80" : F.P100_6.Text = "3.00" : F.P100_24.Text = "4.30"
                                                           F.ElevText.Text = "5300"
                                                           F.Region1Opt.Checked = True
                                                       End Sub, Function(F) F.OKBUT))
            Window.Panel1.MNUIDFWEST.PerformClick()
        End Using
        ' By hand (region 1, Z = 53): 2-yr 1-hr = 0.218 + 0.709 x 1.40 x 1.40 / 1.80 = 0.990022;
        ' 100-yr 1-hr = 1.897 + 0.439 x 3.00 x 3.00 / 4.30 - 0.008 x 53 = 2.391837;
        ' 25-yr 1-hr = 0.293 x 0.990022 + 0.669 x 2.391837 = 1.890215; 5, 15, 30 min = 0.29, 0.57,
        ' 0.79 of the hour.
        Assert.Equal(0.990022, MIN60(2), 4) : Assert.Equal(3.445277, MIN5(2), 4) : Assert.Equal(2.257251, MIN15(2), 4) : Assert.Equal(1.564235, MIN30(2), 4)
        Assert.Equal(1.890215, MIN60(6), 4) : Assert.Equal(6.57795, MIN5(6), 4) : Assert.Equal(4.309691, MIN15(6), 4) : Assert.Equal(2.98654, MIN30(6), 4)
        Assert.Equal(2.391837, MIN60(8), 4) : Assert.Equal(8.323593, MIN5(8), 4)
        Assert.Equal(0.0F, MIN60(1)) : Assert.Equal(0.0F, MIN60(3))
        Assert.Equal(CDbl(MIN15(8)), B100 / (15 + D100) ^ E100, 1)
        ReportNetwork.CloseWindow(Window)
    End Sub

    <Fact>
    Public Sub AtlasTwoRefusesValuesOutOfTheRealisticRange()
        StartProject()
        Dim F As New IDFWEST
        F.Show()
        Try
            ' A 24-hour depth below the 6-hour one; an elevation beyond range; depths whose
            ' regression gives a 1-hour depth above the 6-hour one (region 3).
            For Each Values As String() In {New String() {"1.40", "1.20", "3.00", "4.30", "5300", "1"},
                                             New String() {"1.40", "1.80", "3.00", "4.30", "25000", "1"},
                                             New String() {"0.30", "0.30", "0.40", "0.40", "0", "3"}}
                F.P2_6.Text = Values(0) : F.P2_24.Text = Values(1) : F.P100_6.Text = Values(2) : F.P100_24.Text = Values(3)
                F.ElevText.Text = Values(4)
                F.Region3Opt.Checked = Values(5) = "3"
                F.Region1Opt.Checked = Values(5) = "1"
                Using Answerer As New DialogAnswerer()
                    F.OKBUT.PerformClick()
                    Assert.Equal(R.Idfwest_Value_s__out_of_realistic_range_, Answerer.Messages.Single())
                End Using
            Next
            Assert.Equal(100.0F, B10)
        Finally
            F.Dispose()
        End Try
    End Sub
End Class
