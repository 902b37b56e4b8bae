Option Strict Off
Option Explicit On

''' <summary>
''' New IDF curves for the western states (US units only) by the procedure of NOAA Atlas 2
''' (Miller, Frederick and Tracey, 1973, "Precipitation-Frequency Atlas of the Western United
''' States"): from the 2- and 100-year 6- and 24-hour depths of its maps, the point's elevation
''' and its region. The curves open in the IDF editor.
''' </summary>
Friend Class IDFWEST
    Inherits System.Windows.Forms.Form

    ' The greatest depth and elevation taken as realistic, in inches and feet.
    Private Const MaxDepth As Single = 40
    Private Const MaxElevation As Single = 15000

    ''' <summary>
    ''' The 2- and 100-year 1-hour depths (in) by NOAA Atlas 2's regressions, with X1, X2 the 2-year
    ''' 6- and 24-hour depths, X3, X4 the 100-year ones and Z the elevation in hundreds of feet. The
    ''' coefficients are those of the three regions of the Atlas' Colorado volume (Vol. III).
    ''' </summary>
    Friend Shared Sub OneHour(ByVal X1 As Single, ByVal X2 As Single, ByVal X3 As Single, ByVal X4 As Single, ByVal ElevationFt As Single, ByVal Region As Short, ByRef Y2 As Single, ByRef Y100 As Single)
        Dim Z As Single = ElevationFt / 100
        Select Case Region
            Case 1
                Y2 = 0.218 + 0.709 * (X1 * X1 / X2)
                Y100 = 1.897 + 0.439 * (X3 * X3 / X4) - 0.008 * Z
            Case 2
                Y2 = 0.019 + 0.711 * (X1 * X1 / X2) + 0.001 * Z
                Y100 = 0.338 + 0.67 * (X3 * X3 / X4) + 0.001 * Z
            Case Else
                Y2 = -0.011 + 0.942 * (X1 * X1 / X2)
                Y100 = 0.494 + 0.755 * (X3 * X3 / X4)
        End Select
    End Sub

    ''' <summary>
    ''' The intensities (in/hr; rows and columns as IDFCOEFF holds them) from the 2- and 100-year
    ''' 1-hour depths (in). The return periods between 2 and 100 years come off NOAA Atlas 2's
    ''' nomogram, whose relation IDFH35.PeriodWeights holds; the 5-, 15- and 30-minute depths are
    ''' 0.29, 0.57 and 0.79 of the 1-hour depth (NOAA Atlas 2's ratios); a depth over d minutes
    ''' is an intensity of depth * 60 / d. The 1- and 3-year rows stay empty.
    ''' </summary>
    Friend Shared Function Curves(ByVal Y2 As Single, ByVal Y100 As Single) As Single(,)
        Dim Table(8, 4) As Single
        Dim r As Short
        Dim a, b, P60 As Single
        For r = 1 To 8
            If IDFH35.PeriodWeights(IDFCOEFF.Periods(r), a, b) Then
                P60 = a * Y2 + b * Y100
                Table(r, 1) = 0.29 * P60 * 60 / 5
                Table(r, 2) = 0.57 * P60 * 60 / 15
                Table(r, 3) = 0.79 * P60 * 60 / 30
                Table(r, 4) = P60
            End If
        Next r
        Return Table
    End Function

    ''' <summary>
    ''' Depths that are positive, realistic and grow with duration and return period, an elevation
    ''' within range and 1-hour depths between zero and the 6-hour depths make the curves, which
    ''' open in the IDF editor.
    ''' </summary>
    Public Sub OKBUT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKBUT.Click
        Dim X1 As Single = HHVal(P2_6.Text)
        Dim X2 As Single = HHVal(P2_24.Text)
        Dim X3 As Single = HHVal(P100_6.Text)
        Dim X4 As Single = HHVal(P100_24.Text)
        Dim Elevation As Single = HHVal(ElevText.Text)
        Dim Region As Short = 1
        Dim Y2, Y100 As Single
        If Region2Opt.Checked Then Region = 2
        If Region3Opt.Checked Then Region = 3
        If X1 <= 0 Or X2 < X1 Or X3 <= X1 Or X4 < X3 Or X4 <= X2 Or X4 > MaxDepth Or Elevation < 0 Or Elevation > MaxElevation Then
            MsgBox(My.Resources.Idfwest_Value_s__out_of_realistic_range_, MsgBoxStyle.Critical, My.Resources.StormApp_Data_Error)
            Exit Sub
        End If
        OneHour(X1, X2, X3, X4, Elevation, Region, Y2, Y100)
        If Y2 <= 0 Or Y2 > X1 Or Y100 <= Y2 Or Y100 > X3 Then
            MsgBox(My.Resources.Idfwest_Value_s__out_of_realistic_range_, MsgBoxStyle.Critical, My.Resources.StormApp_Data_Error)
            Exit Sub
        End If
        IDFCOEFF.NewCurves(Curves(Y2, Y100))
        DialogResult = IDFCOEFF.ShowDialog()
        Me.Close()
    End Sub

    Private Sub CANCEL_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CANCEL.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
