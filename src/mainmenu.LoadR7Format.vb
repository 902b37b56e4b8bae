' Reads a saved project in the R7 text layout from file number 1 into the shared MAINMOD fields
' and arrays. Every stored value comes after a label field, and that label is read into A1 and
' thrown away. A header comes first, then one record per line, LOP records in all, then a block of
' coefficients. After everything is read, a second pass works out each line's bearing and
' coordinates from the loaded data. The caller must already have file 1 open at the start of this
' layout.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.FileIO
Imports System.Globalization


Partial Public Class mainmenu
    Inherits System.Windows.Forms.UserControl

#Region "Load_R7"
    ''' <summary>
    ''' Returns True when the whole layout has been read and never returns False, because any
    ''' failure is thrown instead. A1 is passed ByRef and only ever receives discarded labels. X is
    ''' ByVal, so the record indexes read into it stay local.
    ''' </summary>
    Private Function Load_R7(ByRef A1 As String, ByVal X As Short) As Boolean
        Try
            Dim tVal As Single
            Dim skipVal As Single
            Dim LineIdx As Short
            Dim bline As String
            Dim XtrY As Object
            bline = ""
            Input(1, A1)
            Input(1, MAINMOD.LOP)

            Input(1, A1)
            ' The header writes to slot 0 of GE and slot 1 of HGDN, while per-line records write
            ' at each line's own index.
            Input(1, MAINMOD.GE(0))

            Input(1, A1)
            Input(1, MAINMOD.HGDN(1))

            Input(1, A1)
            Input(1, MAINMOD.RTNP)
            Input(1, A1)
            Input(1, MAINMOD.MCV)

            Input(1, A1)
            Input(1, MAINMOD.VD)

            Input(1, A1)
            Input(1, MAINMOD.MinSlope)
            Input(1, A1)
            Input(1, MAINMOD.MNPS)

            Input(1, A1)
            Input(1, MAINMOD.MXPS)

            Input(1, A1) 'Print storm tally for channel element
            XtrY = String.Empty
            ' This field is read into XtrY so the file keeps its place, and the value is then
            ' dropped.
            Input(1, XtrY)

            Input(1, A1)
            Input(1, MAINMOD.ALIGN)
            Input(1, A1)
            Input(1, MAINMOD.NVI)

            Input(1, A1)
            ' tVal is kept so the same value can be copied into INTH for every line at the end of
            ' each record.
            Input(1, tVal)

            Input(1, A1)

            ProgressBar.Minimum = 0
            ' The bar's Maximum equals LOP, so each index from 1 to LOP is a valid Value. When LOP
            ' is 0 the loop body never runs.
            ProgressBar.Maximum = MAINMOD.LOP
            For LineIdx = 1 To MAINMOD.LOP
                ProgressBar.Value = LineIdx
                NoLines.Text = String.Format(My.Resources.mainmenu_No__Lines___0_, Str(LineIdx))

                Input(1, A1)
                ' The array index comes from the record itself, so records may appear in any
                ' order. Every per-line field below is stored at X, not at LineIdx.
                Input(1, X)

                Input(1, A1)
                Input(1, MAINMOD.LID(X))
                Input(1, A1)

                Input(1, MAINMOD.DNSLN(X))
                Input(1, A1)
                Input(1, MAINMOD.ANG(X))

                Input(1, A1)
                Input(1, MAINMOD.DQ(X))

                Input(1, A1)
                Input(1, MAINMOD.A(X))

                Input(1, A1)
                Input(1, MAINMOD.RC(X))

                Input(1, A1)
                Input(1, MAINMOD.INTM(X))
                'set overriding velocity type default to default velocity method 
                MAINMOD.TcMethod(X) = TcMethodType.StormApp_User
                ' These fields are not in this layout, so each line takes the current defaults.
                MAINMOD.StrType(X) = MAINMOD.DStrType
                MAINMOD.StrLen(X) = MAINMOD.DStrLen
                MAINMOD.StrWid(X) = MAINMOD.DStrWid

                Input(1, A1)
                Input(1, MAINMOD.RLC(X))

                Input(1, A1)
                Input(1, MAINMOD.INVD(X))
                Input(1, A1)
                Input(1, MAINMOD.SLINV(X))
                Input(1, A1)
                Input(1, MAINMOD.INVU(X))
                Input(1, A1)
                Input(1, MAINMOD.PRISE(X))
                Input(1, A1)
                Input(1, MAINMOD.PSPAN(X))

                Input(1, A1)
                Input(1, MAINMOD.NVC(X))

                Input(1, A1)
                Input(1, bline)
                ' Legacy files store the type as display text, which is compared against the
                ' invariant-culture resource strings. Any other text is parsed as a LineType
                ' member name.
                Select Case bline
                    'Support legacy text
                    Case My.Resources.ResourceManager.GetString("mainmenu_Circular", CultureInfo.InvariantCulture)
                        MAINMOD.LTYPE(X) = LineType.StormApp_Cir
                    Case My.Resources.ResourceManager.GetString("mainmenu_Elliptical", CultureInfo.InvariantCulture)
                        MAINMOD.LTYPE(X) = LineType.StormApp_Ell
                    Case Else
                        MAINMOD.LTYPE(X) = EnumFuncs.StringToEnum(GetType(LineType), bline, False)
                End Select

                Input(1, A1)
                Input(1, MAINMOD.JL(X))

                Input(1, A1)
                Input(1, MAINMOD.GE(X))
                ' GED copies GE from the downstream line, using whatever value that line holds at
                ' this point in the read.
                MAINMOD.GED(X) = MAINMOD.GE(MAINMOD.DNSLN(X))

                Input(1, A1)
                Input(1, MAINMOD.INLTYPE(X))
                If MAINMOD.INLTYPE(X) < 0 Or MAINMOD.INLTYPE(X) > 8 Then
                    ' Any inlet type outside 0 to 8 falls back to 4.
                    MAINMOD.INLTYPE(X) = 4
                End If
                Input(1, A1)
                Input(1, MAINMOD.DNINL(X))
                If MAINMOD.DNINL(X) < 0 Then
                    MAINMOD.DNINL(X) = 0
                End If
                Input(1, A1)

                Input(1, MAINMOD.INL(X))

                Input(1, A1)
                Input(1, MAINMOD.GAREA(X))

                Input(1, A1)
                Input(1, MAINMOD.GTW(X))
                Input(1, A1)
                ' This field is read only to advance the file and is not kept.
                Input(1, skipVal)
                'Test to provide default
                If MAINMOD.GTW(X) > 0 Then
                    MAINMOD.GTL(X) = MAINMOD.GTW(X) / 4
                    MAINMOD.GTW(X) = MAINMOD.GTL(X)
                    MAINMOD.INGW(X) = MAINMOD.GTW(X)
                End If

                Input(1, A1)

                Input(1, MAINMOD.INLCAP(X))
                Input(1, A1)

                Input(1, MAINMOD.INGS(X))

                Input(1, A1)
                Input(1, MAINMOD.INSW(X))

                Input(1, A1)
                MAINMOD.INTH(X) = tVal
                MAINMOD.INSX(X) = MAINMOD.INSW(X)
                MAINMOD.GUTTERNV(X) = MAINMOD.DGutterNv
                ' A line is flagged as sag (1) only when INGS is exactly 0.
                If MAINMOD.INGS(X) = 0 Then
                    MAINMOD.INLSAG(X) = 1
                Else
                    MAINMOD.INLSAG(X) = 0
                End If
                ' INGW keeps its earlier value when GTW was not positive, and it is raised to 2 if
                ' that value is 0 or less.
                If MAINMOD.INGW(X) <= 0 Then MAINMOD.INGW(X) = 2
            Next LineIdx

            Input(1, A1)
            ' Eighteen coefficients follow in a fixed order: the B, then D, then E series, each
            ' for 2, 5, 10, 25, 50 and 100.
            Input(1, MAINMOD.B2) 'IDF coefficients
            Input(1, MAINMOD.B5)
            Input(1, MAINMOD.B10)
            Input(1, MAINMOD.B25)
            Input(1, MAINMOD.B50)
            Input(1, MAINMOD.B100)
            Input(1, MAINMOD.D2)
            Input(1, MAINMOD.D5)
            Input(1, MAINMOD.D10)
            Input(1, MAINMOD.D25)
            Input(1, MAINMOD.D50)
            Input(1, MAINMOD.D100)
            Input(1, MAINMOD.E2)
            Input(1, MAINMOD.E5)
            Input(1, MAINMOD.E10)
            Input(1, MAINMOD.E25)
            Input(1, MAINMOD.E50)
            Input(1, MAINMOD.E100)
            ' These six fields are read only to keep the file in step.
            Input(1, skipVal) 'Antecedent precip w14
            Input(1, skipVal) 'normal wet antecedent precip
            Input(1, skipVal) 'soil moisture b6
            Input(1, skipVal) 'soil moisture ratio
            Input(1, skipVal) 'soil moisture load
            Input(1, skipVal) 'Soil moisture ratio load
            Input(1, MAINMOD.IDFTITLE)
            Input(1, A1)
            ' The IDF type is always set to FHA for this layout, whatever the file contains.
            MAINMOD.IDFType = IntensityDurationFrequencyType.StormApp_FHA
            For LineIdx = 1 To MAINMOD.LOP
                ' Each bearing is the downstream line's bearing plus ANG, taken in degrees and
                ' converted to radians below. Example: a downstream bearing of 90, ANG 0 and RLC
                ' 100 give XCRD equal to XCRDD and YCRD equal to YCRDD minus 100, because the sine
                ' term is negated.
                MAINMOD.BEARING(LineIdx) = MAINMOD.BEARING(MAINMOD.DNSLN(LineIdx)) + MAINMOD.ANG(LineIdx)
                MAINMOD.XCRD(LineIdx) = MAINMOD.XCRDD(LineIdx) + MAINMOD.RLC(LineIdx) * System.Math.Cos(MAINMOD.BEARING(LineIdx) * MAINMOD.PI / 180.0!)
                MAINMOD.YCRD(LineIdx) = MAINMOD.YCRDD(LineIdx) + MAINMOD.RLC(LineIdx) * System.Math.Sin(MAINMOD.BEARING(LineIdx) * MAINMOD.PI / 180.0!) * -1
            Next
            Load_R7 = True
        Catch ex As Exception
            ' Any error, including reading past the end of the file, is rethrown as a plain
            ' Exception that keeps only the inner message.
            Throw New Exception("Exception in Load_x:  " + ex.Message)
        End Try

    End Function
#End Region

End Class
