' Reads a saved project from file number 1, which the caller must already have opened, into the
' form's shared state. The file holds global settings first, then LOP per-line records, then user
' labels, IDF rainfall tables, background drawing settings and XML overlay geometry. Most values
' follow a caption field that is read into A1 and thrown away, so the read order must match the
' writer exactly, or every later value shifts. A units mismatch ends the load early and returns
' False, and any other error is rethrown with a prefixed message.
Imports C1.Win.C1TrueDBGrid
Imports C1.Win.C1FlexGrid
Partial Public Class mainmenu
    Inherits System.Windows.Forms.UserControl

    ''' <summary>Loads a file.</summary>
    Private Function Load_2008(ByRef A1 As String, ByVal X As Short) As Boolean

        ' The result stays False on every early exit and becomes True only after the last XML
        ' record has been read.
        Load_2008 = False
        Try
            Dim LOOPX As Short, SubX As Short, Temp As String = ""
            Dim LineNo As Short


            ' A1 is ByRef, so after the call the caller sees the last caption read, not the value
            ' passed in.
            INPUT(1, A1)
            INPUT(1, ProjectName)

            'Reads whether in US Customary or SI units
            INPUT(1, A1)
            INPUT(1, WhatUnits)


            ' If the file's units differ from the system units, the load stops. GoMetric True
            ' means the system is SI, so the message says the file is in US Customary units.
            If WhatUnits <> GoMetric Then
                If GoMetric = True Then
                    Msg = String.Format(My.Resources.mainmenu__0__is_in_US_Customary_units__You_must_first_change_the_system_units_to_US_Customary_from_the_Options_menu_, FILN)
                Else
                    Msg = String.Format(My.Resources.mainmenu__0__is_in_SI_units__You_must_first_change_the_system_units_to_SI_from_the_Options_menu_, FILN)
                End If
                MsgBox(Msg, vbCritical, My.Resources.StormApp_Incompatible_Units)
                FILN = String.Empty
                Title = My.Resources.StormApp_New_stm
                ' LOP is reset to 0 so no lines count as loaded. FileClose with no arguments
                ' closes every file opened with FileOpen, including file 1.
                LOP = 0
                FileClose()
                Cursor = Cursors.Default
                Return (False)
            End If

            'Reads the RTN File Name
            INPUT(1, A1)
            ' LOP is the number of line records read by the loop below. HGDN(1) is read here and
            ' is overwritten later if a record carries index 1.
            INPUT(1, LOP)
            INPUT(1, A1)
            INPUT(1, HGDN(1))
            INPUT(1, A1)
            INPUT(1, RTNP)

            'NOT USED AT THIS TIME
            INPUT(1, A1)
            ' These values are still read and stored, which keeps the file position aligned for
            ' everything after them.
            INPUT(1, MCV)
            INPUT(1, A1)
            INPUT(1, MCVZeroOut)
            INPUT(1, A1)
            INPUT(1, VD)
            INPUT(1, A1)
            INPUT(1, MinSlope)
            INPUT(1, A1)
            INPUT(1, MaxSlope)
            INPUT(1, A1)
            INPUT(1, MNPS)
            INPUT(1, A1)
            INPUT(1, MXPS)
            INPUT(1, A1)
            INPUT(1, DPipeNv)
            INPUT(1, A1)
            INPUT(1, OMIT21)
            INPUT(1, A1)
            INPUT(1, OMIT27)
            INPUT(1, A1)
            INPUT(1, OMIT33)
            INPUT(1, A1)
            INPUT(1, ALIGN)
            INPUT(1, A1)
            INPUT(1, PipeDecrease)
            INPUT(1, A1)
            INPUT(1, NVI)
            INPUT(1, A1)
            INPUT(1, DesignD)
            INPUT(1, A1)
            INPUT(1, CompC1)
            INPUT(1, A1)
            INPUT(1, CompC2)
            INPUT(1, A1)
            INPUT(1, CompC3)

            'HGLOption
            INPUT(1, A1)
            INPUT(1, Temp)
            ' Enums are stored as text and converted back by name, so renaming an enum member
            ' breaks older files.
            HGLOption = EnumFuncs.StringToEnum(GetType(HGLOptionType), Temp, False)
            INPUT(1, A1)
            INPUT(1, AddKnownQs)
            INPUT(1, A1)
            INPUT(1, UseInletCaptured)

            ' kJunctionLossMethod
            INPUT(1, A1)
            ' The junction loss method is stored as a Boolean: True selects kAuto and False
            ' selects kManual.
            Dim bTemp As Boolean = False
            INPUT(1, bTemp)
            If (bTemp = True) Then
                kJunctionLossMethod = eJunctionLossCalculationMethod.kAuto
            Else
                kJunctionLossMethod = eJunctionLossCalculationMethod.kManual
            End If

            INPUT(1, A1)
            INPUT(1, SupressTc)

            INPUT(1, A1)
            INPUT(1, MinTc)

            INPUT(1, A1)
            INPUT(1, InletCheck)
            INPUT(1, A1)
            INPUT(1, EGLDisc)

            INPUT(1, A1)
            INPUT(1, HDS5)

            INPUT(1, A1)
            INPUT(1, Temp)
            DCurbOpening = EnumFuncs.StringToEnum(GetType(DCurbOpeningType), Temp, False)


            ' This caption closes the settings block, so the loop starts at the first record's
            ' caption.
            INPUT(1, A1)

            ' The bar spans 0 to LOP. When LOP is 0 the loop body never runs.
            ProgressBar.Minimum = 0
            ProgressBar.Maximum = CInt(LOP)

            For LineNo = 1 To LOP
                ProgressBar.Value = LineNo
                NoLines.Text = String.Format(My.Resources.mainmenu_No__Lines___0_, Str(LineNo))
                INPUT(1, A1)
                ' X is overwritten from the file, so each record's stored index picks its array
                ' slot, not LineNo, and the X argument is never used. Two records with the same
                ' index overwrite each other.
                INPUT(1, X)
                INPUT(1, A1)
                INPUT(1, LID(X))
                INPUT(1, A1)
                INPUT(1, DNSLN(X))
                INPUT(1, A1)
                INPUT(1, XCRDD(X))
                INPUT(1, YCRDD(X))
                INPUT(1, A1)
                INPUT(1, XCRD(X))
                INPUT(1, YCRD(X))
                INPUT(1, A1)
                INPUT(1, ANG(X))
                '''  ALIGNMENT ISSUE:  Angles in TRSCAD6 goes from 0 to +360, going counter-clockwise; but in StormCAD, angles go from -180 to +180
                C180 = 180
                C360 = 360

                ' Angles below -180 get one turn added. For example, -270 becomes 90.
                If (ANG(X) < (C180) * (-1)) Then
                    ANG(X) = ANG(X) + C360
                End If
                INPUT(1, A1)
                INPUT(1, BEARING(X))
                INPUT(1, A1)
                INPUT(1, DQ(X))
                INPUT(1, A1)
                INPUT(1, DA1(X))
                INPUT(1, A1)
                INPUT(1, DA2(X))
                INPUT(1, A1)
                INPUT(1, DA3(X))
                INPUT(1, A1)
                INPUT(1, A(X))
                INPUT(1, A1)
                INPUT(1, RC(X))
                INPUT(1, A1)
                INPUT(1, INTM(X))
                INPUT(1, A1)
                INPUT(1, RLC(X))
                INPUT(1, A1)
                INPUT(1, INVD(X))
                INPUT(1, A1)
                INPUT(1, SLINV(X))
                INPUT(1, A1)
                INPUT(1, INVU(X))
                INPUT(1, A1)
                INPUT(1, PRISE(X))
                INPUT(1, A1)
                INPUT(1, PSPAN(X))
                INPUT(1, A1)
                INPUT(1, Nb(X))
                INPUT(1, A1)
                INPUT(1, NVC(X))
                INPUT(1, A1)
                INPUT(1, Temp)
                LTYPE(X) = EnumFuncs.StringToEnum(GetType(LineType), Temp, False)
                INPUT(1, A1)
                INPUT(1, JL(X))
                INPUT(1, A1)
                INPUT(1, GED(X))
                INPUT(1, A1)
                INPUT(1, GE(X))
                INPUT(1, A1)
                INPUT(1, INLTYPE(X))
                ' Inlet types outside 0 to 8 fall back to 4. For example, -1 or 9 both become 4.
                If INLTYPE(X) < 0 Or INLTYPE(X) > 8 Then
                    INLTYPE(X) = 4
                End If
                INPUT(1, A1)
                ' The two USta values and the Tc method text are read with no caption between
                ' them.
                INPUT(1, USta(0, X))
                INPUT(1, USta(1, X))
                INPUT(1, Temp)
                TcMethod(X) = EnumFuncs.StringToEnum(GetType(TcMethodType), Temp, False)

                ' Each line has three flow segments. Each segment holds twelve values for the
                ' sheet, shallow and channel parts, all with no captions.
                For SubX = 1 To 3
                    INPUT(1, SHEETNV(X, SubX))
                    INPUT(1, SHEETFL(X, SubX))
                    INPUT(1, SHEETPRECIP(X, SubX))
                    INPUT(1, SHEETSLOPE(X, SubX))
                    INPUT(1, SHALLOWFL(X, SubX))
                    INPUT(1, SHALLOWSLOPE(X, SubX))
                    INPUT(1, Temp)
                    SHALLOWVEL(X, SubX) = EnumFuncs.StringToEnum(GetType(ShallowVelType), Temp, False)
                    INPUT(1, CHANNELAREA(X, SubX))
                    INPUT(1, CHANNELWP(X, SubX))
                    INPUT(1, CHANNELSLOPE(X, SubX))
                    INPUT(1, CHANNELNV(X, SubX))
                    INPUT(1, CHANNELFL(X, SubX))
                Next SubX

                INPUT(1, A1)
                INPUT(1, HGDN(X))

                INPUT(1, A1)
                INPUT(1, HGUP(X))
                INPUT(1, A1)
                INPUT(1, HGJ(X))
                INPUT(1, A1)
                INPUT(1, DNINL(X))
                ' A negative value here is clamped to 0.
                If DNINL(X) < 0 Then DNINL(X) = 0 'Added 7-20-98 can be removed a later time
                INPUT(1, A1)
                INPUT(1, INL(X))
                INPUT(1, A1)
                INPUT(1, INTH(X))
                INPUT(1, A1)
                INPUT(1, GAREA(X))
                INPUT(1, A1)
                INPUT(1, GTW(X))
                INPUT(1, A1)
                INPUT(1, GTL(X))
                INPUT(1, A1)
                INPUT(1, INLCAP(X))
                INPUT(1, A1)
                INPUT(1, INGW(X))
                INPUT(1, A1)
                INPUT(1, INGS(X))
                INPUT(1, A1)
                INPUT(1, INSW(X))
                INPUT(1, A1)
                INPUT(1, INSX(X))
                INPUT(1, A1)
                INPUT(1, INLSAG(X))
                INPUT(1, A1)
                INPUT(1, INLID(X))
                INPUT(1, A1)
                INPUT(1, DEPINL(X))
                INPUT(1, A1)
                INPUT(1, GUTTERNV(X))

                INPUT(1, A1)
                INPUT(1, Temp)

                StrType(X) = EnumFuncs.StringToEnum(GetType(StructureType), Temp, False)

                INPUT(1, A1)
                INPUT(1, StrLen(X))

                INPUT(1, A1)
                INPUT(1, StrWid(X))

                ' The record's last caption is read and discarded with no value after it, which
                ' ends the record.
                INPUT(1, A1) 'Bottom Wall Type

            Next LineNo

            ' The label count has no caption. UserLab must already be large enough for index
            ' max_index, and a count of 0 skips the loop.
            INPUT(1, max_index)

            For X = 1 To max_index
                INPUT(1, UserLab(X).FBold)
                INPUT(1, UserLab(X).FColor)
                INPUT(1, UserLab(X).FItalic)
                INPUT(1, UserLab(X).FUnder)
                INPUT(1, UserLab(X).FName)
                INPUT(1, UserLab(X).FSize)
                INPUT(1, UserLab(X).Hgt)
                INPUT(1, UserLab(X).Wid)
                INPUT(1, UserLab(X).Text)
                INPUT(1, UserLab(X).X)
                INPUT(1, UserLab(X).Y)
            Next X

            ' After the IDF type come four coefficient groups (B, D, E, F), each with eight values
            ' suffixed 1 to 100, read in that fixed order.
            INPUT(1, A1)
            INPUT(1, Temp)
            IDFType = EnumFuncs.StringToEnum(GetType(IntensityDurationFrequencyType), Temp, False)
            INPUT(1, B1)
            INPUT(1, B2)
            INPUT(1, B3)
            INPUT(1, B5)
            INPUT(1, B10)

            INPUT(1, B25)
            INPUT(1, B50)
            INPUT(1, B100)

            INPUT(1, D1)
            INPUT(1, D2)
            INPUT(1, D3)
            INPUT(1, D5)
            INPUT(1, D10)
            INPUT(1, D25)
            INPUT(1, D50)
            INPUT(1, D100)

            INPUT(1, E1)
            INPUT(1, E2)
            INPUT(1, E3)
            INPUT(1, E5)
            INPUT(1, E10)
            INPUT(1, E25)
            INPUT(1, E50)
            INPUT(1, E100)

            INPUT(1, F1)
            INPUT(1, F2)
            INPUT(1, F3)
            INPUT(1, F5)
            INPUT(1, F10)
            INPUT(1, F25)
            INPUT(1, F50)
            INPUT(1, F100)

            ' Each of the four minute tables holds eight entries, indexed 1 to 8.
            For X = 1 To 8
                INPUT(1, MIN5(X))
                INPUT(1, MIN15(X))
                INPUT(1, MIN30(X))
                INPUT(1, MIN60(X))
            Next X
            INPUT(1, IDFTITLE)

            ' Background drawing settings come next: a DXF on flag, file name and title, then the
            ' four scale extents, max before min.
            INPUT(1, DXFBackOn)
            INPUT(1, DXFBACKFILN)
            INPUT(1, DXFBACKTITLE)

            INPUT(1, BackScaleXMax)
            INPUT(1, BackScaleXMin)
            INPUT(1, BackScaleYMax)
            INPUT(1, BackScaleYMin)


            INPUT(1, XMLBackOn)
            INPUT(1, XMLFileName)
            INPUT(1, XMLFileTitle)


            INPUT(1, A1)
            INPUT(1, LOOPX)
            ' ReDim discards any earlier XMLL contents and sizes it from the stored count. Rows
            ' and columns 0 are left unused because filling starts at 1.
            ReDim XMLL(4, LOOPX)
            INPUT(1, A1)
            ' SubX is reused here as the XMLC record count. Each XMLC record has five values and
            ' each XMLL record has four.
            INPUT(1, SubX)
            ReDim XMLC(5, SubX)
            INPUT(1, XMLMaxX)
            INPUT(1, XMLMinX)
            INPUT(1, XMLMaxY)
            INPUT(1, XMLMinY)

            For X = 1 To LOOPX
                INPUT(1, XMLL(1, X))
                INPUT(1, XMLL(2, X))
                INPUT(1, XMLL(3, X))
                INPUT(1, XMLL(4, X))
            Next

            For X = 1 To SubX
                INPUT(1, XMLC(1, X))
                INPUT(1, XMLC(2, X))
                INPUT(1, XMLC(3, X))
                INPUT(1, XMLC(4, X))
                INPUT(1, XMLC(5, X))
            Next X

            ' Reached only after every section has been read in order.
            Load_2008 = True
        Catch ex As Exception
            ' Any failure, such as reading past end of file or a failed conversion, is raised as a
            ' plain Exception carrying only the original message with a prefix. The original
            ' exception is not attached.
            Throw New Exception("Exception in Load_x:  " + ex.Message)
        End Try

    End Function

End Class
