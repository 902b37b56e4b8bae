Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid

''' <summary>
''' The IDF editor: the 5-, 15-, 30- and 60-minute intensities of the eight return periods, the
''' coefficients fitted to them for the IDF type (the two forms FlowCalc reads), the intensities
''' those curves give every 5 minutes, the units of the table, and .idf files. The project's
''' curves (MAINMOD) change only on OK.
''' </summary>
Friend Class IDFCOEFF
    Inherits System.Windows.Forms.Form

    ' Rows 1 to 8 are the return periods (yr) of MIN5..MIN60 and B1..B100; columns 1 to 4 the
    ' durations (min).
    Friend Shared ReadOnly Periods() As Short = {0, 1, 2, 3, 5, 10, 25, 50, 100}
    Friend Shared ReadOnly Durations() As Single = {0, 5, 15, 30, 60}
    ' Centimetres per inch: the program's SIIntensity in SI units.
    Private Const CmPerIn As Single = 2.54
    ' The greatest intensity taken as realistic, in in/hr.
    Private Const MaxIntensity As Single = 30

    ' The curves being edited: intensities (row, duration), coefficients (row, 1 to 4 = B, D, E,
    ' F), the rows whose intensities no curve fits, the units of both, the type and the file.
    Private Intens(8, 4) As Single
    Private Coef(8, 4) As Single
    Private NoFit(8) As Boolean
    Private InSI As Boolean
    Private IdfTyp As IntensityDurationFrequencyType
    Private IdfFile As String = String.Empty
    Private IdfName As String = String.Empty
    Private NewTable As Boolean
    Private Showing As Boolean

    Private Sub IDFCOEFF_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim r As Short
        If NewTable Then
            ' NewCurves has filled the table.
            NewTable = False
        Else
            For r = 1 To 8
                Intens(r, 1) = MIN5(r)
                Intens(r, 2) = MIN15(r)
                Intens(r, 3) = MIN30(r)
                Intens(r, 4) = MIN60(r)
                Select Case r
                    Case 1 : SetRow(r, B1, D1, E1, F1)
                    Case 2 : SetRow(r, B2, D2, E2, F2)
                    Case 3 : SetRow(r, B3, D3, E3, F3)
                    Case 4 : SetRow(r, B5, D5, E5, F5)
                    Case 5 : SetRow(r, B10, D10, E10, F10)
                    Case 6 : SetRow(r, B25, D25, E25, F25)
                    Case 7 : SetRow(r, B50, D50, E50, F50)
                    Case 8 : SetRow(r, B100, D100, E100, F100)
                End Select
                NoFit(r) = False
            Next r
            IdfTyp = IDFType
            InSI = GoMetric
            IdfFile = IDFFILN
            IdfName = IDFTITLE
        End If
        ShowCurves()
        IntGrid.Row = 1
        IntGrid.Col = 1
    End Sub

    ''' <summary>
    ''' New curves from IDFH35 or IDFWEST (intensities in in/hr, rows and columns as above), shown
    ''' at the next opening with coefficients fitted for the project's IDF type and no file yet.
    ''' </summary>
    Friend Sub NewCurves(ByVal Table(,) As Single)
        Dim r, c As Short
        IdfTyp = IDFType
        InSI = False
        IdfFile = String.Empty
        IdfName = My.Resources.StormApp_New_idf_FileName
        For r = 1 To 8
            For c = 1 To 4
                Intens(r, c) = Table(r, c)
            Next c
            FitRow(r)
        Next r
        NewTable = True
    End Sub

    Private Sub SetRow(ByVal r As Short, ByVal B As Single, ByVal D As Single, ByVal E As Single, ByVal F As Single)
        Coef(r, 1) = B
        Coef(r, 2) = D
        Coef(r, 3) = E
        Coef(r, 4) = F
    End Sub

#Region " Fits "

    ''' <summary>
    ''' Fits a row's coefficients to its four intensities for the IDF type. A row without
    ''' intensities (all zero) gets no curve: zero coefficients, as a new project has. A row with
    ''' some of them still zero has no curve yet.
    ''' </summary>
    Private Sub FitRow(ByVal r As Short)
        Dim I(3) As Double
        Dim B, D, E, F As Double
        Dim c As Short
        Dim Given, Missing, Fitted As Boolean
        For c = 1 To 4
            I(c - 1) = Intens(r, c)
            If Intens(r, c) <> 0 Then Given = True Else Missing = True
        Next c
        If Not Given Then
            SetRow(r, 0, 0, 0, 0)
            NoFit(r) = False
            Exit Sub
        End If
        If Missing Then
            Fitted = False
        ElseIf IdfTyp = IntensityDurationFrequencyType.StormApp_FHA Then
            Fitted = FitFHA(I, B, D, E)
            F = 0
        Else
            Fitted = FitPoly(I, B, D, E, F)
        End If
        NoFit(r) = Not Fitted
        If Fitted Then
            SetRow(r, CSng(B), CSng(D), CSng(E), CSng(F))
        Else
            SetRow(r, 0, 0, 0, 0)
        End If
    End Sub

    ''' <summary>
    ''' Least-squares fit of i = B / (Tc + D)^E to the 5-, 15-, 30- and 60-minute intensities I(0)
    ''' to I(3). For a given D, ln i = ln B - E ln(Tc + D) is a straight line, so least squares
    ''' gives B and E; D (0 to 100 min) is the one whose line leaves the least squared error, found
    ''' on a quarter-minute scan and then by golden section. No curve of this form fits
    ''' intensities that do not fall with duration (E would not be positive): False.
    ''' </summary>
    Friend Shared Function FitFHA(ByVal I() As Double, ByRef B As Double, ByRef D As Double, ByRef E As Double) As Boolean
        Dim k As Integer
        Dim Best, BestErr, Er, Lo, Hi, X1, X2 As Double
        Const Golden As Double = 0.6180339887
        For k = 1 To 3
            If I(k) >= I(k - 1) Or I(k) <= 0 Then Return False
        Next k
        BestErr = Double.MaxValue
        For k = 0 To 400
            Er = LogLineError(I, k * 0.25, B, E)
            If Er < BestErr Then
                BestErr = Er
                Best = k * 0.25
            End If
        Next k
        Lo = Math.Max(0, Best - 0.25)
        Hi = Math.Min(100, Best + 0.25)
        Do While Hi - Lo > 0.000001
            X1 = Hi - Golden * (Hi - Lo)
            X2 = Lo + Golden * (Hi - Lo)
            If LogLineError(I, X1, B, E) <= LogLineError(I, X2, B, E) Then Hi = X2 Else Lo = X1
        Loop
        D = (Lo + Hi) / 2
        LogLineError(I, D, B, E)
        Return E > 0
    End Function

    ''' <summary>
    ''' The least-squares line of ln i on ln(Tc + D): B and E, and the sum of squared residuals.
    ''' </summary>
    Private Shared Function LogLineError(ByVal I() As Double, ByVal D As Double, ByRef B As Double, ByRef E As Double) As Double
        Dim k As Integer
        Dim X(3), Y(3) As Double
        Dim Sx, Sy, Sxx, Sxy, Slope, Icept As Double
        For k = 0 To 3
            X(k) = Math.Log(Durations(k + 1) + D)
            Y(k) = Math.Log(I(k))
            Sx += X(k)
            Sy += Y(k)
            Sxx += X(k) * X(k)
            Sxy += X(k) * Y(k)
        Next k
        Slope = (4 * Sxy - Sx * Sy) / (4 * Sxx - Sx * Sx)
        Icept = (Sy - Slope * Sx) / 4
        B = Math.Exp(Icept)
        E = -Slope
        LogLineError = 0
        For k = 0 To 3
            LogLineError += (Y(k) - Icept - Slope * X(k)) ^ 2
        Next k
    End Function

    ''' <summary>
    ''' Least-squares fit of the polynomial i = A + B X + C X^2 + D X^3, X = ln Tc (taken as
    ''' FlowCalc takes it), to the 5-, 15-, 30- and 60-minute intensities I(0) to I(3). Four
    ''' points and four coefficients: the fit passes through the points (Gaussian elimination).
    ''' </summary>
    Friend Shared Function FitPoly(ByVal I() As Double, ByRef A As Double, ByRef B As Double, ByRef C As Double, ByRef D As Double) As Boolean
        Dim M(3, 4) As Double
        Dim k, j, n, Pivot As Integer
        Dim X, T As Double
        For k = 0 To 3
            X = Math.Log(Durations(k + 1)) / Math.Log(2.718282)
            M(k, 0) = 1
            M(k, 1) = X
            M(k, 2) = X ^ 2
            M(k, 3) = X ^ 3
            M(k, 4) = I(k)
        Next k
        For k = 0 To 3
            Pivot = k
            For j = k + 1 To 3
                If Math.Abs(M(j, k)) > Math.Abs(M(Pivot, k)) Then Pivot = j
            Next j
            If Math.Abs(M(Pivot, k)) < 0.000000000001 Then Return False
            For n = 0 To 4
                T = M(k, n) : M(k, n) = M(Pivot, n) : M(Pivot, n) = T
            Next n
            For j = 0 To 3
                If j <> k Then
                    T = M(j, k) / M(k, k)
                    For n = k To 4
                        M(j, n) -= T * M(k, n)
                    Next n
                End If
            Next j
        Next k
        A = M(0, 4) / M(0, 0)
        B = M(1, 4) / M(1, 1)
        C = M(2, 4) / M(2, 2)
        D = M(3, 4) / M(3, 3)
        Return True
    End Function

    ''' <summary>
    ''' The intensity of row r's curve at Tc minutes, as FlowCalc computes it.
    ''' </summary>
    Private Function CurveIntensity(ByVal r As Short, ByVal Tc As Single) As Single
        Dim X As Single
        If IdfTyp = IntensityDurationFrequencyType.StormApp_FHA Then
            Return Coef(r, 1) / (Tc + Coef(r, 2)) ^ Coef(r, 3)
        End If
        X = Math.Log(Tc) / Math.Log(2.718282)
        Return Coef(r, 1) + Coef(r, 2) * X + Coef(r, 3) * X ^ 2 + Coef(r, 4) * X ^ 3
    End Function

#End Region

#Region " Display "

    ''' <summary>
    ''' Shows the table, the coefficients and the intermediate values, in the units of the table.
    ''' </summary>
    Private Sub ShowCurves()
        Dim r, c, t As Short
        Dim Tc As Single
        Dim Head As String
        Showing = True
        USOpt.Checked = Not InSI
        SIOpt.Checked = InSI
        If InSI Then
            FrameInt.Text = My.Resources.printmod2_Intensity_Values__cm_hr_
            FrameInter.Text = My.Resources.idfcoeff_Intermediate_Intensity_Values__Cm_hr_
        Else
            FrameInt.Text = My.Resources.printmod2_Intensity_Values__in_hr_
            FrameInter.Text = My.Resources.idfcoeff_Intermediate_Intensity_Values__In_hr_
        End If
        If IdfFile <> String.Empty Then
            FileLabel.Text = String.Format(My.Resources.idfcoeff_IDF_file___0_, IdfFile)
        Else
            FileLabel.Text = String.Format(My.Resources.idfcoeff_IDF_file___0_, IdfName)
        End If

        ' The intensities: return periods down, durations across.
        Head = My.Resources.StormApp_Return & " " & My.Resources.StormApp_Period & " " & My.Resources.StormApp_Yrs_Bracket
        IntGrid.Rows = 9
        IntGrid.Cols = 5
        IntGrid.FixedRows = 1
        IntGrid.FixedCols = 1
        IntGrid.ColWidth(0) = 110
        IntGrid.Row = 0
        IntGrid.Col = 0
        IntGrid.Text = Head
        For c = 1 To 4
            IntGrid.ColWidth(c) = 68
            IntGrid.Col = c
            IntGrid.Text = Choose(c, My.Resources.idfcoeff_5_Minute, My.Resources.idfcoeff_15_Minute, My.Resources.idfcoeff_30_Minute, My.Resources.idfcoeff_60_Minute)
        Next c
        For r = 1 To 8
            IntGrid.Row = r
            IntGrid.Col = 0
            IntGrid.Text = CStr(Periods(r))
            For c = 1 To 4
                IntGrid.Col = c
                IntGrid.Text = Intens(r, c).ToString("0.00")
            Next c
        Next r

        ' The coefficients, headed as the IDF report heads them.
        If IdfTyp = IntensityDurationFrequencyType.StormApp_FHA Then
            FrameCoef.Text = My.Resources.idfcoeff_Intensity___B_Divide_Tc_Plus_D_PowerE_
            CoefGrid.Cols = 4
        Else
            FrameCoef.Text = My.Resources.StormApp_Intensity___A_Plus_BX_Plus_CXPower2_Plus_DX_Power3
            CoefGrid.Cols = 5
        End If
        CoefGrid.Rows = 9
        CoefGrid.FixedRows = 1
        CoefGrid.FixedCols = 1
        CoefGrid.ColWidth(0) = 110
        CoefGrid.Row = 0
        CoefGrid.Col = 0
        CoefGrid.Text = Head
        For c = 1 To CoefGrid.Cols - 1
            CoefGrid.ColWidth(c) = IIf(CoefGrid.Cols = 4, 82, 62)
            CoefGrid.Col = c
            If IdfTyp = IntensityDurationFrequencyType.StormApp_FHA Then
                CoefGrid.Text = Choose(c, My.Resources.StormApp_B, My.Resources.StormApp_D, "E")
            Else
                CoefGrid.Text = Choose(c, My.Resources.StormApp_A, My.Resources.StormApp_B, My.Resources.StormApp_C, My.Resources.StormApp_D)
            End If
        Next c
        For r = 1 To 8
            CoefGrid.Row = r
            CoefGrid.Col = 0
            CoefGrid.Text = CStr(Periods(r))
            For c = 1 To CoefGrid.Cols - 1
                CoefGrid.Col = c
                If NoFit(r) Then
                    CoefGrid.Text = String.Empty
                Else
                    CoefGrid.Text = Coef(r, c).ToString("0.0000")
                End If
            Next c
        Next r

        ' The intensities the curves give every 5 minutes (durations down, return periods
        ' across), durations under MinTc taken at MinTc as FlowCalc and the IDF report take them.
        InterGrid.Rows = 14
        InterGrid.Cols = 9
        InterGrid.FixedRows = 2
        InterGrid.FixedCols = 1
        InterGrid.MergeCells = Classic.MergeSettings.flexMergeFixedOnly
        InterGrid.MergeRow(0) = True
        InterGrid.MergeCol(0) = True
        InterGrid.ColWidth(0) = 76
        InterGrid.Col = 0
        InterGrid.Row = 0
        InterGrid.Text = My.Resources.idfcoeff_Time__min_
        InterGrid.Row = 1
        InterGrid.Text = My.Resources.idfcoeff_Time__min_
        For r = 1 To 8
            InterGrid.ColWidth(r) = 55
            InterGrid.Col = r
            InterGrid.Row = 0
            InterGrid.Text = Head
            InterGrid.Row = 1
            InterGrid.Text = CStr(Periods(r))
        Next r
        For t = 1 To 12
            InterGrid.Row = t + 1
            InterGrid.Col = 0
            InterGrid.Text = CStr(t * 5)
            Tc = t * 5
            If Tc < MinTc Then Tc = MinTc
            For r = 1 To 8
                InterGrid.Col = r
                If NoFit(r) Then
                    InterGrid.Text = String.Empty
                Else
                    InterGrid.Text = CurveIntensity(r, Tc).ToString("0.00")
                End If
            Next r
        Next t
        Showing = False
    End Sub

#End Region

#Region " Edits "

    ''' <summary>
    ''' An edited intensity refits its row. A value that is not a positive intensity within the
    ''' realistic limit is refused (the cell gets its old value back).
    ''' </summary>
    Public Sub IntGrid_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles IntGrid.AfterEdit
        Dim r As Short = e.Row
        Dim c As Short = e.Col
        Dim Value As Single
        Dim Limit As Single = MaxIntensity
        If InSI Then Limit = MaxIntensity * CmPerIn
        IntGrid.Row = r
        IntGrid.Col = c
        Value = HHVal(IntGrid.Text)
        If Not IsNumeric(IntGrid.Text) Or Value <= 0 Or Value > Limit Then
            MsgBox(My.Resources.idfcoeff_Intensity_value_s__are_out_of_realistic_range_, MsgBoxStyle.Critical, My.Resources.StormApp_Data_Error)
            IntGrid.Row = r
            IntGrid.Col = c
            IntGrid.Text = Intens(r, c).ToString("0.00")
            Exit Sub
        End If
        Intens(r, c) = Value
        FitRow(r)
        ' A row still being filled in (a zero left) is told only on OK.
        If NoFit(r) And Intens(r, 1) > 0 And Intens(r, 2) > 0 And Intens(r, 3) > 0 And Intens(r, 4) > 0 Then
            MsgBox(My.Resources.idfcoeff_There_is_no_solution_, MsgBoxStyle.Critical, My.Resources.StormApp_Data_Error)
        End If
        ShowCurves()
        IntGrid.Row = r
        IntGrid.Col = c
    End Sub

    ''' <summary>
    ''' Converts the table and its coefficients to the units chosen, once the user agrees. B
    ''' scales with the intensity in both forms, D, E and F only in the polynomial.
    ''' </summary>
    Public Sub UnitOpt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles USOpt.Click, SIOpt.Click
        If Showing Or SIOpt.Checked = InSI Then Exit Sub
        If SIOpt.Checked Then
            Msg = My.Resources.idfcoeff_Convert_I_D_F_data_to_SI_units__This_will_not_affect_the_saved_file_
        Else
            Msg = My.Resources.idfcoeff_Convert_I_D_F_data_to_US_Customary_units__This_will_not_affect_the_saved_file_
        End If
        If MsgBox(Msg, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.idfcoeff_Change_I_D_F_Units) = MsgBoxResult.Yes Then
            If SIOpt.Checked Then ConvertUnits(CmPerIn) Else ConvertUnits(1 / CmPerIn)
            InSI = SIOpt.Checked
        End If
        ShowCurves()
    End Sub

    Private Sub ConvertUnits(ByVal Factor As Single)
        Dim r, c As Short
        For r = 1 To 8
            For c = 1 To 4
                Intens(r, c) = Intens(r, c) * Factor
            Next c
            Coef(r, 1) = Coef(r, 1) * Factor
            If IdfTyp <> IntensityDurationFrequencyType.StormApp_FHA Then
                For c = 2 To 4
                    Coef(r, c) = Coef(r, c) * Factor
                Next c
            End If
        Next r
    End Sub

    ''' <summary>
    ''' True when every row has its curve; otherwise the program's message.
    ''' </summary>
    Private Function AllFitted() As Boolean
        Dim r As Short
        For r = 1 To 8
            If NoFit(r) Then
                MsgBox(My.Resources.idfcoeff_There_is_no_solution_, MsgBoxStyle.Critical, My.Resources.StormApp_Data_Error)
                Return False
            End If
        Next r
        Return True
    End Function

#End Region

#Region " IDF files "

    Public Sub OpenBut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OpenBut.Click
        Using Dlg As New OpenFileDialog
            Dlg.Title = My.Resources.idfcoeff_Open_IDF_File
            Dlg.Filter = My.Resources.idfcoeff__IDF_Files_Filter
            Dlg.InitialDirectory = LocalRootFolderIDF
            If Dlg.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub
            ReadIDF(Dlg.FileName)
        End Using
    End Sub

    Public Sub SaveBut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SaveBut.Click
        If Not AllFitted() Then Exit Sub
        Using Dlg As New SaveFileDialog
            Dlg.Filter = My.Resources.idfcoeff__IDF_Files_Filter
            Dlg.InitialDirectory = LocalRootFolderIDF
            Dlg.FileName = IdfName
            Dlg.DefaultExt = "idf"
            If Dlg.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub
            WriteIDF(Dlg.FileName)
        End Using
    End Sub

    ''' <summary>
    ''' Writes the table to an .idf file: a header line, the units of the values (GoMetric's
    ''' meaning), then the IDF block as SaveINIFile writes it (type, the B, D, E and F lines, the
    ''' eight rows of intensities, the title).
    ''' </summary>
    Friend Sub WriteIDF(ByVal FileName As String)
        Dim r As Short
        Dim Out As IO.StreamWriter
        IdfFile = FileName
        IdfName = IO.Path.GetFileName(FileName)
        Out = My.Computer.FileSystem.OpenTextFileWriter(FileName, False, System.Text.Encoding.ASCII)
        Try
            HHWriteLine(Out, My.Resources.idfcoeff_Talvavan_Storm_Sewers_2000_IDF_Curves)
            HHWriteLine(Out, InSI)
            HHWriteLine(Out, EnumToString(GetType(IntensityDurationFrequencyType), IdfTyp, False))
            For c As Short = 1 To 4
                HHWriteLine(Out, Coef(1, c), Coef(2, c), Coef(3, c), Coef(4, c), Coef(5, c), Coef(6, c), Coef(7, c), Coef(8, c))
            Next c
            For r = 1 To 8
                HHWriteLine(Out, Intens(r, 1), Intens(r, 2), Intens(r, 3), Intens(r, 4))
            Next r
            HHWriteLine(Out, IdfName)
        Finally
            Out.Close()
        End Try
        ShowCurves()
    End Sub

    ''' <summary>
    ''' Reads what WriteIDF writes. A file without the header line is an older one: its block
    ''' starts at the type and its values are in US units, which the user confirms.
    ''' </summary>
    Friend Sub ReadIDF(ByVal FileName As String)
        Dim n As Integer
        Dim r, c As Short
        Dim First As String = String.Empty
        Dim Units As Boolean
        Dim TypeText As String = String.Empty
        Dim NewCoef(8, 4), NewInt(8, 4) As Single
        Dim Title As String = String.Empty
        n = FreeFile()
        FileOpen(n, FileName, OpenMode.Input)
        Try
            Input(n, First)
            If First = My.Resources.idfcoeff_Talvavan_Storm_Sewers_2000_IDF_Curves Then
                Input(n, Units)
                Input(n, TypeText)
            Else
                If MsgBox(My.Resources.idfcoeff_Talvavan_has_detected_an_older_version_IDF_file__This_file_must_be_V8_0x_and_in_US_Customary_units__Continue_, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.idfcoeff_Open_IDF_File) <> MsgBoxResult.Yes Then Exit Sub
                Units = False
                TypeText = First
            End If
            For c = 1 To 4
                For r = 1 To 8
                    Input(n, NewCoef(r, c))
                Next r
            Next c
            For r = 1 To 8
                For c = 1 To 4
                    Input(n, NewInt(r, c))
                Next c
            Next r
            Input(n, Title)
        Finally
            FileClose(n)
        End Try
        Intens = NewInt
        Coef = NewCoef
        ReDim NoFit(8)
        InSI = Units
        IdfTyp = StringToEnum(GetType(IntensityDurationFrequencyType), TypeText, False)
        IdfFile = FileName
        IdfName = Title
        ShowCurves()
    End Sub

#End Region

    ''' <summary>
    ''' The table becomes the project's curves, in the project's units; results are out of date.
    ''' </summary>
    Public Sub OKBUT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKBUT.Click
        Dim r As Short
        If Not AllFitted() Then Exit Sub
        If InSI And Not GoMetric Then ConvertUnits(1 / CmPerIn)
        If GoMetric And Not InSI Then ConvertUnits(CmPerIn)
        InSI = GoMetric
        For r = 1 To 8
            MIN5(r) = Intens(r, 1)
            MIN15(r) = Intens(r, 2)
            MIN30(r) = Intens(r, 3)
            MIN60(r) = Intens(r, 4)
        Next r
        B1 = Coef(1, 1) : D1 = Coef(1, 2) : E1 = Coef(1, 3) : F1 = Coef(1, 4)
        B2 = Coef(2, 1) : D2 = Coef(2, 2) : E2 = Coef(2, 3) : F2 = Coef(2, 4)
        B3 = Coef(3, 1) : D3 = Coef(3, 2) : E3 = Coef(3, 3) : F3 = Coef(3, 4)
        B5 = Coef(4, 1) : D5 = Coef(4, 2) : E5 = Coef(4, 3) : F5 = Coef(4, 4)
        B10 = Coef(5, 1) : D10 = Coef(5, 2) : E10 = Coef(5, 3) : F10 = Coef(5, 4)
        B25 = Coef(6, 1) : D25 = Coef(6, 2) : E25 = Coef(6, 3) : F25 = Coef(6, 4)
        B50 = Coef(7, 1) : D50 = Coef(7, 2) : E50 = Coef(7, 3) : F50 = Coef(7, 4)
        B100 = Coef(8, 1) : D100 = Coef(8, 2) : E100 = Coef(8, 3) : F100 = Coef(8, 4)
        IDFType = IdfTyp
        IDFFILN = IdfFile
        IDFTITLE = IdfName
        CurrentCalc = False
        INeedSaved = True
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub CANCEL_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CANCEL.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
