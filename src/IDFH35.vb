Option Strict Off
Option Explicit On

''' <summary>
''' New IDF curves for the eastern and central states (US units only) from the precipitation
''' depths of NOAA Technical Memorandum NWS HYDRO-35 (Frederick, Myers and Auciello, 1977,
''' "Five- to 60-Minute Precipitation Frequency for the Eastern and Central United States"): the
''' 2- and 100-year 5-, 15- and 60-minute depths of its maps. The curves open in the IDF editor.
''' </summary>
Friend Class IDFH35
    Inherits System.Windows.Forms.Form

    ' The greatest depth taken as realistic, in inches.
    Private Const MaxDepth As Single = 10

    ''' <summary>
    ''' HYDRO-35's return-period relation: the T-year depth is a * (2-year depth) + b * (100-year
    ''' depth), with HYDRO-35's coefficients for 5, 10, 25 and 50 years. It is also the relation of
    ''' the return-period nomogram of NOAA Atlas 2 (IDFWEST). Other periods: False (neither
    ''' publication gives 1 or 3 years).
    ''' </summary>
    Friend Shared Function PeriodWeights(ByVal Period As Short, ByRef a As Single, ByRef b As Single) As Boolean
        Select Case Period
            Case 2 : a = 1 : b = 0
            Case 5 : a = 0.674 : b = 0.278
            Case 10 : a = 0.496 : b = 0.449
            Case 25 : a = 0.293 : b = 0.669
            Case 50 : a = 0.146 : b = 0.835
            Case 100 : a = 0 : b = 1
            Case Else : Return False
        End Select
        Return True
    End Function

    ''' <summary>
    ''' The intensities (in/hr; rows and columns as IDFCOEFF holds them) from the 2- and 100-year
    ''' 5-, 15- and 60-minute depths (in). HYDRO-35: 30-minute depth = 0.51 (15-minute) + 0.49
    ''' (60-minute); the other return periods by PeriodWeights; a depth over d minutes is an
    ''' intensity of depth * 60 / d. The 1- and 3-year rows stay empty.
    ''' </summary>
    Friend Shared Function Curves(ByVal P2() As Single, ByVal P100() As Single) As Single(,)
        Dim Table(8, 4) As Single
        Dim r As Short
        Dim a, b, P5, P15, P30, P60 As Single
        For r = 1 To 8
            If PeriodWeights(IDFCOEFF.Periods(r), a, b) Then
                P5 = a * P2(0) + b * P100(0)
                P15 = a * P2(1) + b * P100(1)
                P60 = a * P2(2) + b * P100(2)
                P30 = 0.51 * P15 + 0.49 * P60
                Table(r, 1) = P5 * 60 / 5
                Table(r, 2) = P15 * 60 / 15
                Table(r, 3) = P30 * 60 / 30
                Table(r, 4) = P60
            End If
        Next r
        Return Table
    End Function

    ''' <summary>
    ''' Depths that are positive, realistic and grow with duration and return period make the
    ''' curves, which open in the IDF editor.
    ''' </summary>
    Public Sub OKBUT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKBUT.Click
        Dim P2() As Single = {HHVal(P2_5.Text), HHVal(P2_15.Text), HHVal(P2_60.Text)}
        Dim P100() As Single = {HHVal(P100_5.Text), HHVal(P100_15.Text), HHVal(P100_60.Text)}
        Dim k As Short
        For k = 0 To 2
            If P2(k) <= 0 Or P100(k) > MaxDepth Or P100(k) <= P2(k) Or (k > 0 AndAlso (P2(k) <= P2(k - 1) Or P100(k) <= P100(k - 1))) Then
                MsgBox(My.Resources.Idfh35_Precipitation_value_s__is_out_of_realistic_range_, MsgBoxStyle.Critical, My.Resources.StormApp_Data_Error)
                Exit Sub
            End If
        Next k
        IDFCOEFF.NewCurves(Curves(P2, P100))
        DialogResult = IDFCOEFF.ShowDialog()
        Me.Close()
    End Sub

    Private Sub CANCEL_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CANCEL.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
