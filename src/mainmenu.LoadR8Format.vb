' Loads a project file in the R8 text format into the form's shared arrays. It reads the values
' with sequential `Input` calls on file number 1, in a fixed order. The header is read first, and
' it is rejected if its unit system differs from `GoMetric`. Then come `LOP` line records, each
' placed at the index stored in the record, and then the intensity-duration-frequency
' coefficients. After reading, it chains bearings and end coordinates from each line's downstream
' line. It returns True only when every step finishes; a unit mismatch returns False, and any
' other failure is rethrown as a new exception.
Partial Public Class mainmenu
    Inherits System.Windows.Forms.UserControl

#Region "Shim Methods"
    Private Function Load_R8(ByRef A1 As String, X As Short) As Boolean
        Dim temp = True
        ' The result stays False until the very end, so the unit-mismatch exit reports failure to
        ' the caller.
        Load_R8 = False
        Try
            Dim WhatOPTION As String = ""
            ' Nearly every value in the file is preceded by a field that is read into `A1` and
            ' then overwritten, so only the order of reads matters.
            Input(1, A1)
            Input(1, WhatUnits)
            If WhatUnits <> GoMetric Then
                ' A mismatch with `GoMetric` True means the file holds US Customary data, so the
                ' message tells the user to switch to that system.
                If GoMetric = temp Then
                    Msg = String.Format(My.Resources.mainmenu__0__is_in_US_Customary_units__You_must_first_change_the_system_units_to_US_Customary_from_the_Options_menu_, FILN)
                Else
                    Msg = String.Format(My.Resources.mainmenu__0__is_in_SI_units__You_must_first_change_the_system_units_to_SI_from_the_Options_menu_, FILN)
                End If
                MsgBox(Msg, MsgBoxStyle.Critical, My.Resources.StormApp_Incompatible_Units)
                ' Clears the file name, title and line count and closes the open files, leaving an
                ' empty project instead of a half-loaded one.
                FILN = String.Empty
                Title = My.Resources.StormApp_New_stm
                LOP = 0
                FileClose()
                Me.Cursor = Cursors.Default
                Exit Function
            End If

            Input(1, A1)
            Input(1, LOP)
            Input(1, A1)
            Input(1, GE(0))
            Input(1, A1)
            Input(1, HGDN(1))
            Input(1, A1)
            Input(1, RTNP)
            Input(1, A1)
            Input(1, MCV)
            Input(1, A1)
            Input(1, VD)
            Input(1, A1)
            Input(1, MinSlope)
            Input(1, A1)
            Input(1, MNPS)
            Input(1, A1)
            Input(1, MXPS)
            Input(1, A1)
            Input(1, OMIT21)
            Input(1, A1)
            Input(1, OMIT27)
            Input(1, A1)
            Input(1, OMIT33)
            Input(1, A1)
            Input(1, ALIGN)
            Input(1, A1)
            Input(1, NVI)
            Input(1, A1)
            Input(1, DesignD)
            Input(1, A1)
            Input(1, CompC1)
            Input(1, A1)
            Input(1, CompC2)
            Input(1, A1)
            Input(1, CompC3)
            Input(1, A1)
            Input(1, WhatOPTION)
            HGLOption = EnumFuncs.StringToEnum(GetType(HGLOptionType), WhatOPTION, False)
            Input(1, A1)
            Input(1, AddKnownQs)
            Input(1, A1)
            Input(1, UseInletCaptured)
            Input(1, A1)

            Dim WhatOPTION2 As Boolean = False
            Input(1, WhatOPTION2)
            ' The file stores this setting as a Boolean: True selects automatic junction-loss
            ' calculation, False selects manual.
            If WhatOPTION2 Then
                kJunctionLossMethod = eJunctionLossCalculationMethod.kAuto
            Else
                kJunctionLossMethod = eJunctionLossCalculationMethod.kManual
            End If
            Input(1, A1)
            With ProgressBar
                .Minimum = 0
                ' The bar's maximum equals the record count, so each value of `Idx` is in range;
                ' with `LOP` 0 the loop below does not run.
                .Maximum = LOP
            End With

            For Idx As Short = 1 To LOP
                ProgressBar.Value = Idx
                NoLines.Text = String.Format(My.Resources.mainmenu_No__Lines___0_, Str(Idx))
                Input(1, A1)
                ' The record's own index is read into `X`, so `Idx` only counts records and drives
                ' the progress display.
                Input(1, X)
                Input(1, A1)
                Input(1, LID(X))
                Input(1, A1)
                Input(1, DNSLN(X))
                Input(1, A1)
                Input(1, ANG(X))
                Input(1, A1)
                Input(1, DQ(X))
                Input(1, A1)
                Input(1, DA1(X))
                Input(1, A1)
                Input(1, DA2(X))
                Input(1, A1)
                Input(1, DA3(X))
                Input(1, A1)
                Input(1, A(X))
                Input(1, A1)
                Input(1, RC(X))
                Input(1, A1)
                Input(1, INTM(X))
                ' This format does not store these fields, so they are set to the defaults.
                TcMethod(X) = TcMethodType.StormApp_User
                StrType(X) = DStrType
                StrLen(X) = DStrLen
                StrWid(X) = DStrWid
                Input(1, A1)
                Input(1, RLC(X))
                Input(1, A1)
                Input(1, INVD(X))
                Input(1, A1)
                Input(1, SLINV(X))
                Input(1, A1)
                Input(1, INVU(X))
                Input(1, A1)
                Input(1, PRISE(X))
                Input(1, A1)
                Input(1, PSPAN(X))
                Input(1, A1)
                Input(1, NVC(X))
                Input(1, A1)
                Input(1, WhatOPTION)
                Select Case WhatOPTION
                    ' The type text is matched against resource strings fetched with the invariant
                    ' culture, so the match does not depend on the UI language; any other text is
                    ' parsed as a `LineType` name.
                    Case My.Resources.ResourceManager.GetString("mainmenu_Circular", System.Globalization.CultureInfo.InvariantCulture)
                        LTYPE(X) = LineType.StormApp_Cir
                    Case My.Resources.ResourceManager.GetString("mainmenu_Elliptical", System.Globalization.CultureInfo.InvariantCulture)
                        LTYPE(X) = LineType.StormApp_Ell
                    Case Else
                        LTYPE(X) = EnumFuncs.StringToEnum(GetType(LineType), WhatOPTION, False)
                End Select
                Input(1, A1)
                Input(1, JL(X))
                Input(1, A1)
                Input(1, GE(X))
                ' Copies the elevation of the downstream line as it stands when this record is
                ' read; `GE(0)` was read in the header.
                GED(X) = GE(DNSLN(X))
                Input(1, A1)
                Input(1, INLTYPE(X))
                ' Inlet types outside 0–8 are replaced with 4, and negative `DNINL` values become
                ' 0 on the next check.
                If INLTYPE(X) < 0 Or INLTYPE(X) > 8 Then INLTYPE(X) = 4
                Input(1, A1)
                Input(1, DNINL(X))
                If DNINL(X) < 0 Then DNINL(X) = 0
                Input(1, A1)
                Input(1, INL(X))
                Input(1, A1)
                Input(1, INTH(X))
                Input(1, A1)
                Input(1, GAREA(X))
                Input(1, A1)
                Input(1, GTW(X))
                Input(1, A1)
                Input(1, GTL(X))
                Input(1, A1)
                Input(1, INLCAP(X))
                Input(1, A1)
                Input(1, INGW(X))
                Input(1, A1)
                Input(1, INGS(X))
                Input(1, A1)
                Input(1, INSW(X))
                Input(1, A1)
                Input(1, INSX(X))
                Input(1, A1)
                Input(1, INLSAG(X))
                Input(1, A1)
                GUTTERNV(X) = DGutterNv
            Next Idx
            Input(1, A1)

            ' The three series of eight coefficients follow one another with no separator fields
            ' between them, and the title comes after them.
            Input(1, B1)
            Input(1, B2)
            Input(1, B3)
            Input(1, B5)
            Input(1, B10)
            Input(1, B25)
            Input(1, B50)
            Input(1, B100)
            Input(1, D1)
            Input(1, D2)
            Input(1, D3)
            Input(1, D5)
            Input(1, D10)
            Input(1, D25)
            Input(1, D50)
            Input(1, D100)
            Input(1, E1)
            Input(1, E2)
            Input(1, E3)
            Input(1, E5)
            Input(1, E10)
            Input(1, E25)
            Input(1, E50)
            Input(1, E100)
            Input(1, IDFTITLE)
            Input(1, A1)
            ' The curve type is always set to FHA, whatever the file holds.
            IDFType = IntensityDurationFrequencyType.StormApp_FHA

            ' Calculate the bearing and coordinates of each line
            For X = 1 To LOP
                ' Bearings build up from downstream: for example, a downstream bearing of 90 plus
                ' `ANG` 30 gives 120. The ascending loop relies on `BEARING(DNSLN(X))` already
                ' holding its value.
                BEARING(X) = BEARING(DNSLN(X)) + ANG(X)
                XCRD(X) = XCRDD(X) + RLC(X) * Math.Cos(BEARING(X) * PI / 180)
                ' With `RLC` 100 at bearing 90, cosine is 0 and sine is 1, so X stays the same and
                ' Y drops by 100 because of the sign flip.
                YCRD(X) = YCRDD(X) + RLC(X) * Math.Sin(BEARING(X) * PI / 180) * -1
            Next
            Load_R8 = True
        Catch ex As Exception
            ' Only the message of the original exception is passed on; it is not attached as the
            ' inner exception.
            Throw New Exception("Exception in Load_x:  " & ex.Message)
        End Try
    End Function
#End Region

End Class
