' Reads one saved project from sequential file number 1 into the program's shared globals, in a
' fixed order that must match the file exactly. Most values come after a label line that is read
' into A1 and thrown away, so adding, removing or reordering any read shifts every later value.
' The header settings come first, then one record per drainage line, then user labels, rainfall
' intensity tables and background drawing data. A unit mismatch stops loading early and closes the
' file. The function returns True only when every section has been read.
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports Storm.Utility
Imports Storm.GlobalDeclarations.Helpers

Partial Public Class mainmenu
    Inherits UserControl

    ''' <summary>
    ''' A1 is scratch storage for the label lines and ends up holding the last label read. X is
    ''' overwritten by the line number stored in each record, so its incoming value is never used.
    ''' The result stays False unless the read reaches the very end.
    ''' </summary>
    Private Function Load_2015(ByRef A1 As String, ByVal X As Integer) As Boolean
        Dim tempX As Short, tempY As Short
        Dim Y As Short
        Dim J As Short
        Dim bError As Boolean = False
        Try

            Dim sTemp As String = ""

            ' Each label is read into A1 and never checked, so the header's layout is trusted
            ' completely. The value that follows it goes straight into the named global.
            Input(1, A1)
            Input(1, MAINMOD.ProjectName)


            Input(1, A1)
            Input(1, WhatUnits)


            'This doesn't seem to check the units if there's no header in the input prior to 1998-----------------
            If WhatUnits <> GoMetric Then
                If GoMetric = True Then
                    Msg = String.Format(My.Resources.mainmenu__0__is_in_US_Customary_units__You_must_first_change_the_system_units_to_US_Customary_from_the_Options_menu_, FILN)
                Else
                    Msg = String.Format(My.Resources.mainmenu__0__is_in_SI_units__You_must_first_change_the_system_units_to_SI_from_the_Options_menu_, FILN)
                End If
                MsgBox(Msg, MsgBoxStyle.Critical, My.Resources.StormApp_Incompatible_Units)
                ' Clears the file name, title and line count so no partly loaded project looks
                ' open. FileClose with no arguments closes every file opened through FileOpen. The
                ' early exit leaves the result False.
                FILN = String.Empty
                Title = My.Resources.StormApp_New_stm
                LOP = 0
                FileClose()
                Cursor = Cursors.Default
                Exit Function
            End If
            Input(1, A1)
            ' LOP is the number of line records to expect, and it later sets the progress bar's
            ' maximum and the loop count.
            Input(1, LOP)
            Input(1, A1)
            Input(1, HGDN(1))
            Input(1, A1)
            Input(1, RTNP)
            Input(1, A1)
            Input(1, MCV) ' removed, retained for compatibility
            Input(1, A1)
            Input(1, MCVZeroOut) ' removed, retained for compatibility

            Input(1, A1)
            Input(1, VD)
            Input(1, A1)
            Input(1, MinSlope)
            Input(1, A1)
            Input(1, MaxSlope)
            Input(1, A1)
            Input(1, MNPS)
            Input(1, A1)
            Input(1, MXPS)
            Input(1, A1)
            Input(1, DPipeNv)
            Input(1, A1)
            Input(1, OMIT21)
            Input(1, A1)
            Input(1, OMIT27)
            Input(1, A1)
            Input(1, OMIT33)
            Input(1, A1)
            Input(1, ALIGN)
            Input(1, A1)
            Input(1, PipeDecrease)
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


            Input(1, sTemp)
            HGLOption = StringToEnum(GetType(HGLOptionType), sTemp, False)


            Input(1, A1)
            Input(1, AddKnownQs)
            Input(1, A1)
            Input(1, UseInletCaptured)
            Input(1, A1)
            ' A True flag forces the automatic junction loss method. Otherwise the method comes
            ' from the registry setting, and falls back to manual when that setting is missing.
            Dim DraftToggle As Boolean = False
            Input(1, DraftToggle)
            If DraftToggle = True Then
                kJunctionLossMethod = eJunctionLossCalculationMethod.kAuto
            Else
                Dim loadedJunctionLossMethod As Object = GetRegistryEnumSetting(GetType(eJunctionLossCalculationMethod))
                If loadedJunctionLossMethod IsNot Nothing Then
                    kJunctionLossMethod = CType(loadedJunctionLossMethod, eJunctionLossCalculationMethod)
                Else
                    kJunctionLossMethod = eJunctionLossCalculationMethod.kManual
                End If
            End If
            Input(1, A1)
            Input(1, SDCritical)
            Input(1, A1)
            Input(1, SupressTc)
            Input(1, A1)
            Input(1, MinTc)
            Input(1, A1)
            Input(1, InletCheck)

            ' This runs after InletCheck and SDCritical are read, so the composite method
            ' overrides whatever the file holds for them. Composite can only come from the
            ' registry branch above.
            If kJunctionLossMethod = eJunctionLossCalculationMethod.kComposite Then
                InletCheck = True
                SDCritical = True
            End If

            Input(1, A1)
            Input(1, EGLDisc)
            Input(1, A1)
            Input(1, HDS5)
            Input(1, A1)

            Input(1, sTemp)
            DCurbOpening = StringToEnum(GetType(DCurbOpeningType), sTemp, False)


            Input(1, A1)
            ProgressBar.Minimum = 0
            ProgressBar.Maximum = LOP

            ' Y only counts records for the progress display. Each record's own index is read into
            ' X, so records can appear in any order.
            For Y = 1 To LOP
                ProgressBar.Value = Y
                NoLines.Text = String.Format(My.Resources.mainmenu_No__Lines___0_, Str(Y))
                Input(1, A1)

                Dim TempNetName = String.Empty
                ' The network name block is optional. When the label matches, the name is read and
                ' then the real label for the line number follows. Without it, the label already
                ' in A1 stands in for that one.
                If A1.StartsWith("Network Name") Then
                    Input(1, TempNetName)
                    Input(1, A1)
                End If


                Input(1, X)

                Input(1, A1)
                Input(1, LID(X))

                Input(1, A1)
                Input(1, DNSLN(X))
                ' A negative downstream line value is clamped to 0. Only lines whose downstream
                ' value ends up 0 register the network name read just before them, keyed with this
                ' line's LID.
                If DNSLN(X) < 0 Then DNSLN(X) = 0
                If DNSLN(X) = 0 AndAlso TempNetName.Length > 0 Then
                    gNetworkNames.Add(TempNetName, LID(X), Nothing, Nothing)
                End If

                Input(1, A1)
                Input(1, XCRDD(X))
                Input(1, YCRDD(X))
                Input(1, A1)
                Input(1, XCRD(X))
                Input(1, YCRD(X))
                Input(1, A1)
                Input(1, ANG(X))
                ' Brings very negative angles back by one turn. For example, -200 becomes 160, but
                ' -400 only becomes -40 because the shift is applied once.
                C180 = 180 : C360 = 360
                If ANG(X) < C180 * -1 Then ANG(X) = ANG(X) + C360
                Input(1, A1)
                Input(1, BEARING(X))
                Input(1, A1)
                Input(1, DQ(X))
                Input(1, A1)
                Input(1, DA1(X)) ' removed, retained for compatibility
                Input(1, A1)
                Input(1, DA2(X)) ' removed, retained for compatibility
                Input(1, A1)
                Input(1, DA3(X)) ' removed, retained for compatibility
                Input(1, A1)
                Input(1, A(X))
                Input(1, A1)
                Input(1, RC(X))  ' removed, retained for compatibility
                Input(1, A1)
                Input(1, INTM(X))  ' removed, retained for compatibility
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
                Input(1, Nb(X))
                Input(1, A1)
                Input(1, NVC(X))
                Input(1, A1)

                Input(1, sTemp)
                LTYPE(X) = StringToEnum(GetType(LineType), sTemp, False)
                Input(1, A1)
                Input(1, LinePartIds(X))
                Input(1, A1)
                Input(1, LinePartDescriptions(X))
                Input(1, A1)
                Input(1, JL(X))
                Input(1, A1)
                Input(1, GED(X))
                Input(1, A1)
                Input(1, GE(X))
                Input(1, A1)
                Input(1, INLTYPE(X))
                ' Any inlet type outside 0 to 8 is replaced by 4.
                If INLTYPE(X) < 0 Or INLTYPE(X) > 8 Then INLTYPE(X) = 4
                Input(1, A1)
                Input(1, JunctionPartIds(X))
                Input(1, A1)
                Input(1, JunctionPartDescriptions(X))
                Input(1, A1)
                ' From here on, two station values, the Tc method and three segments of twelve
                ' values each are read with no label lines between them.
                Input(1, USta(0, X))
                Input(1, USta(1, X))
                Input(1, sTemp)
                TcMethod(X) = StringToEnum(GetType(TcMethodType), sTemp, False)
                ' Each of the three segments reads, in order: the sheet values, the shallow values
                ' (its velocity type is parsed from text into an enum) and then the channel
                ' values.
                For J = 1 To 3
                    Input(1, SHEETNV(X, J))
                    Input(1, SHEETFL(X, J))
                    Input(1, SHEETPRECIP(X, J))
                    Input(1, SHEETSLOPE(X, J))
                    Input(1, SHALLOWFL(X, J))
                    Input(1, SHALLOWSLOPE(X, J))
                    Input(1, sTemp)
                    SHALLOWVEL(X, J) = StringToEnum(GetType(ShallowVelType), sTemp, False)
                    Input(1, CHANNELAREA(X, J))
                    Input(1, CHANNELWP(X, J))
                    Input(1, CHANNELSLOPE(X, J))
                    Input(1, CHANNELNV(X, J))
                    Input(1, CHANNELFL(X, J))
                Next

                Input(1, A1)
                Input(1, HGDN(X))
                Input(1, A1)
                Input(1, HGUP(X))
                Input(1, A1)
                Input(1, HGJ(X))
                Input(1, A1)
                Input(1, EGD(X))
                Input(1, A1)
                Input(1, EGU(X))
                Input(1, A1)
                Input(1, EGJ(X))
                Input(1, A1)
                Input(1, VDN(X))
                Input(1, A1)
                Input(1, VUP(X))
                Input(1, A1)
                Input(1, DNINL(X))
                ' A negative inlet reference is clamped to 0, the same as for the downstream line
                ' above.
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
                Input(1, INLID(X))
                Input(1, A1)
                Input(1, DEPINL(X))
                Input(1, A1)
                Input(1, GUTTERNV(X))
                Input(1, A1)
                Input(1, sTemp)
                StrType(X) = StringToEnum(GetType(StructureType), sTemp, False)
                Input(1, A1)
                Input(1, StrLen(X))
                Input(1, A1)
                Input(1, StrWid(X))
                ' Consumes the label that ends each line record, so the next record starts on its
                ' own label or on the optional network name.
                Input(1, A1)

            Next
            ' The user label count is read with no label line before it. Each label then takes
            ' eleven values in a fixed order. X is reused here as a plain loop counter.
            Input(1, max_index)

            For X = 1 To max_index
                Input(1, UserLab(X).FBold)
                Input(1, UserLab(X).FColor)
                Input(1, UserLab(X).FItalic)
                Input(1, UserLab(X).FUnder)
                Input(1, UserLab(X).FName)
                Input(1, UserLab(X).FSize)
                Input(1, UserLab(X).Hgt)
                Input(1, UserLab(X).Wid)
                Input(1, UserLab(X).Text)
                Input(1, UserLab(X).X)
                Input(1, UserLab(X).Y)
            Next
            Input(1, A1)
            Input(1, sTemp)
            ' The intensity curve type is stored as enum text. Four coefficient groups follow,
            ' each with eight values suffixed 1 to 100, then four values for each of 8 rows, all
            ' read without labels.
            IDFType = StringToEnum(GetType(IntensityDurationFrequencyType), sTemp, False)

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
            Input(1, F1)
            Input(1, F2)
            Input(1, F3)
            Input(1, F5)
            Input(1, F10)
            Input(1, F25)
            Input(1, F50)
            Input(1, F100)

            For X = 1 To 8
                Input(1, MIN5(X))
                Input(1, MIN15(X))
                Input(1, MIN30(X))
                Input(1, MIN60(X))
            Next
            ' Next come the DXF and XML background settings, in file order.
            Input(1, IDFTITLE)
            Input(1, DXFBackOn)
            Input(1, DXFBACKFILN)
            Input(1, DXFBACKTITLE)
            Input(1, BackScaleXMax)
            Input(1, BackScaleXMin)
            Input(1, BackScaleYMax)
            Input(1, BackScaleYMin)
            Input(1, XMLBackOn)
            Input(1, XMLFileName)
            Input(1, XMLFileTitle)
            Input(1, A1)
            ' tempX and tempY give the XML element counts. ReDim discards any earlier contents and
            ' allocates index 0, which the loops starting at 1 never fill. A count of 0 leaves
            ' both loops empty.
            Input(1, tempX)
            ReDim XMLL(4, tempX)
            Input(1, A1)
            Input(1, tempY)
            ReDim XMLC(5, tempY)
            Input(1, XMLMaxX)
            Input(1, XMLMinX)
            Input(1, XMLMaxY)
            Input(1, XMLMinY)
            For X = 1 To tempX
                Input(1, XMLL(1, X))
                Input(1, XMLL(2, X))
                Input(1, XMLL(3, X))
                Input(1, XMLL(4, X))
            Next
            For X = 1 To tempY
                Input(1, XMLC(1, X))
                Input(1, XMLC(2, X))
                Input(1, XMLC(3, X))
                Input(1, XMLC(4, X))
                Input(1, XMLC(5, X))
            Next
            ' Set only after the last XML value is read, so True means the whole file was consumed
            ' without an exception.
            bError = True
        Catch e As Exception
            ' Any read or parse failure is rethrown as a new exception whose message carries the
            ' original text, so callers must catch it.
            Throw New Exception("Exception in Load_2015:  " & e.Message)
        End Try

        Load_2015 = bError

    End Function

End Class
