Partial Public Class mainmenu
    Inherits System.Windows.Forms.UserControl

#Region "INPUT"
    Private Function Load_2010(ByRef A1$, ByVal X As Short) As Boolean
        Dim XMLLineCount As Short
        Dim XMLCurbCount As Short
        Dim bm As Boolean = True
        ' Preset to False so every early exit reports failure; True is set only after the whole
        ' file has been read.
        Load_2010 = False

        Try
            Dim ZallatoString As String = ""
            '-----------------------------FILE SAVE VERSION 3.04----------------------------
            Input(1, A1$)
            Input(1, ProjectName)

            Input(1, A1$)
            ' WhatUnits holds the file's unit flag. It is compared against the current GoMetric
            ' setting before any values are used.
            Input(1, WhatUnits)

            Dim OLDUseJunctionLosses As Boolean
            Dim Ltxt As Short
            If WhatUnits <> GoMetric Then
                Select Case GoMetric
                    ' bm is True, so this branch runs when the program is set to SI and the file
                    ' is not, meaning the file is in US Customary units.
                    Case bm
                        Msg = String.Format(My.Resources.mainmenu__0__is_in_US_Customary_units__You_must_first_change_the_system_units_to_US_Customary_from_the_Options_menu_, FILN)
                    Case Else
                        Msg = String.Format(My.Resources.mainmenu__0__is_in_SI_units__You_must_first_change_the_system_units_to_SI_from_the_Options_menu_, FILN)
                End Select
                MsgBox(Msg, vbCritical, My.Resources.StormApp_Incompatible_Units)
                FILN = String.Empty
                Title = My.Resources.StormApp_New_stm
                ' LOP is cleared so no line count from the refused file remains.
                LOP = 0
                FileClose()
                Cursor = Cursors.Default
                Load_2010 = False
                Exit Function
            Else
                'CONTINUE READING--NO CONVERSIONS NECESSARY BEACUSE UNITS MATCH
                Input(1, A1$)
                Input(1, LOP)
                Input(1, A1$)
                ' This value is replaced later if a line record has index 1, because each line
                ' record reads HGDN(X) again.
                Input(1, HGDN(1))
                Input(1, A1$)
                Input(1, RTNP)
                Input(1, A1$)
                Input(1, MCV)
                Input(1, A1$)
                Input(1, MCVZeroOut)
                Input(1, A1$)
                Input(1, VD)
                Input(1, A1$)
                Input(1, MinSlope)
                Input(1, A1$)
                Input(1, MaxSlope)
                Input(1, A1$)
                Input(1, MNPS)
                Input(1, A1$)
                Input(1, MXPS)
                Input(1, A1$)
                Input(1, DPipeNv)
                Input(1, A1$)
                Input(1, OMIT21)
                Input(1, A1$)
                Input(1, OMIT27)
                Input(1, A1$)
                Input(1, OMIT33)
                Input(1, A1$)
                Input(1, ALIGN)
                Input(1, A1$)
                Input(1, PipeDecrease)
                Input(1, A1$)
                Input(1, NVI)
                Input(1, A1$)
                Input(1, DesignD)
                Input(1, A1$)
                Input(1, CompC1)
                Input(1, A1$)
                Input(1, CompC2)
                Input(1, A1$)
                Input(1, CompC3)
                Input(1, A1$)
                Input(1, ZallatoString)
                ' Enum fields are stored as text and converted back by name.
                HGLOption = EnumFuncs.StringToEnum(GetType(HGLOptionType), ZallatoString, False)
                Input(1, A1$)
                Input(1, AddKnownQs)

                Input(1, A1$)
                Input(1, UseInletCaptured)
                Input(1, A1$)
                ' The saved yes/no junction-loss setting is mapped to a method: True gives kAuto
                ' and False gives kManual.
                OLDUseJunctionLosses = False
                Input(1, OLDUseJunctionLosses)
                If OLDUseJunctionLosses Then
                    kJunctionLossMethod = eJunctionLossCalculationMethod.kAuto
                Else
                    kJunctionLossMethod = eJunctionLossCalculationMethod.kManual
                End If

                Input(1, A1$)
                Input(1, SupressTc)
                Input(1, A1$)
                Input(1, MinTc)
                Input(1, A1$)
                Input(1, InletCheck)
                Input(1, A1$)
                Input(1, EGLDisc)
                Input(1, A1$)
                Input(1, HDS5)
                Input(1, A1$)
                Input(1, ZallatoString)
                DCurbOpening = EnumFuncs.StringToEnum(GetType(DCurbOpeningType), ZallatoString, False)
                ' This label is followed directly by the first line record's label, with no value
                ' between them.
                Input(1, A1$)

                'INPUT LINE DATA
                ProgressBar.Minimum = 0
                ' Ltxt runs from 1 to LOP, so the progress value stays within this range. With LOP
                ' at 0 the loop does not run.
                ProgressBar.Maximum = LOP
                Dim NetworkName As String
                Dim HLtxt As Short
                For Ltxt = 1 To LOP 'LOOP FOR READING & PRINTING OF DATA STARTS
                    ProgressBar.Value = Ltxt
                    NoLines.Text = String.Format(My.Resources.mainmenu_No__Lines___0_, Str(Ltxt))
                    Input(1, A1$)
                    NetworkName = String.Empty
                    ' The network name is optional per record. If the label is not "Network Name",
                    ' the label already read belongs to the line-number field, so files with and
                    ' without names both load.
                    If A1$.StartsWith("Network Name") Then
                        Input(1, NetworkName)
                        Input(1, A1$)
                    End If
                    ' The line index comes from the file, not from Ltxt, so records are stored in
                    ' the slot the file names. X is passed ByVal, so the caller's value is
                    ' unchanged.
                    Input(1, X)
                    Input(1, A1$)
                    Input(1, LID(X))
                    Input(1, A1$)
                    Input(1, DNSLN(X))
                    ' A negative downstream line is stored as 0.
                    If DNSLN(X) < 0 Then DNSLN(X) = 0
                    If DNSLN(X) = 0 AndAlso NetworkName.Length > 0 Then gNetworkNames.Add(NetworkName, LID(X))
                    Input(1, A1$)
                    Input(1, XCRDD(X))
                    Input(1, YCRDD(X))
                    Input(1, A1$)
                    Input(1, XCRD(X)) 'line coordinates
                    Input(1, YCRD(X))
                    Input(1, A1$)
                    Input(1, ANG(X)) 'angle with the horizontal
                    C180 = 180.0 : C360 = 360.0
                    ' One shift of 360 is applied below -180. For example, -200 becomes 160.
                    ' Values below -540 stay below -180, and values above 180 are not changed.
                    If ANG(X) < C180 * (-1) Then ANG(X) = ANG(X) + C360
                    Input(1, A1$)
                    Input(1, BEARING(X)) 'bearing in degrees and decimals of degrees
                    Input(1, A1$)
                    Input(1, DQ(X)) 'user's actual design discharge
                    Input(1, A1$)
                    Input(1, DA1(X)) 'coordinates of 1st strt pnt for len and cover
                    Input(1, A1$)
                    Input(1, DA2(X)) '  "     "  2nd   "   "    "    "
                    Input(1, A1$)
                    Input(1, DA3(X)) '  "user defined catchment area definition
                    Input(1, A1$)
                    Input(1, A(X)) 'calculated catchment area (acres )
                    Input(1, A1$)
                    Input(1, RC(X)) 'excess rainfall intensity
                    Input(1, A1$)
                    Input(1, INTM(X)) 'time of concentration (mins)
                    Input(1, A1$)
                    Input(1, RLC(X)) 'length of channnel used for calculations
                    Input(1, A1$)
                    Input(1, INVD(X)) 'user's specified inverts-down station
                    Input(1, A1$)
                    Input(1, SLINV(X)) '   "      "          "    "  slope
                    Input(1, A1$)
                    Input(1, INVU(X)) 'user's specified inverts-uppr station
                    Input(1, A1$)
                    Input(1, PRISE(X)) 'pavement cross slope
                    Input(1, A1$)
                    Input(1, PSPAN(X)) 'pavement flow spread
                    Input(1, A1$)
                    Input(1, Nb(X)) 'Manning's n for pavement
                    Input(1, A1$)
                    Input(1, NVC(X)) 'total manning's n value for the channel
                    Input(1, A1$)
                    Input(1, ZallatoString)
                    LTYPE(X) = EnumFuncs.StringToEnum(GetType(LineType), ZallatoString, False) 'line type
                    Input(1, A1$)
                    Input(1, JL(X)) 'use user junction loss value
                    Input(1, A1$)
                    Input(1, GED(X)) 'manual EGL Value at downstream of line
                    Input(1, A1$)
                    Input(1, GE(X)) 'manual EGL value at upstream end of line
                    Input(1, A1$)
                    Input(1, INLTYPE(X)) 'inlet element type
                    ' Any inlet type outside 0 to 8 is replaced by 4.
                    If INLTYPE(X) < 0 Or INLTYPE(X) > 8 Then INLTYPE(X) = 4 'big fix 28 apr 97 set any out of range to default 4
                    Input(1, A1$)
                    ' These two stations and the Tc method have no label lines before them.
                    Input(1, USta(0, X))
                    Input(1, USta(1, X))
                    Input(1, ZallatoString)
                    TcMethod(X) = EnumFuncs.StringToEnum(GetType(TcMethodType), ZallatoString, False)
                    ' Three sets of travel-time segment values are read per line, at indexes 1 to
                    ' 3, with no labels between them.
                    For HLtxt = 1 To 3      '<==========for reading change values & scenario names starts
                        Input(1, SHEETNV(X, HLtxt)) 'ITOD= hl txt + 3 * (scen # - 1)
                        Input(1, SHEETFL(X, HLtxt))
                        Input(1, SHEETPRECIP(X, HLtxt))
                        Input(1, SHEETSLOPE(X, HLtxt))
                        Input(1, SHALLOWFL(X, HLtxt))
                        Input(1, SHALLOWSLOPE(X, HLtxt))
                        Input(1, ZallatoString)
                        SHALLOWVEL(X, HLtxt) = EnumFuncs.StringToEnum(GetType(ShallowVelType), ZallatoString, False)
                        Input(1, CHANNELAREA(X, HLtxt)) 'ITOD= hl txt + 3 * (scen # - 1)
                        Input(1, CHANNELWP(X, HLtxt))
                        Input(1, CHANNELSLOPE(X, HLtxt))
                        Input(1, CHANNELNV(X, HLtxt))
                        Input(1, CHANNELFL(X, HLtxt))
                    Next HLtxt   '<==========for reading change values & scenario names ends
                    Input(1, A1$)
                    Input(1, HGDN(X))   '<==========for reading HGL data starts
                    Input(1, A1$)
                    Input(1, HGUP(X))
                    Input(1, A1$)
                    Input(1, HGJ(X))   '<==========for reading HGL data ends
                    Input(1, A1$)
                    Input(1, EGD(X))   '<==========for reading EGL data starts
                    Input(1, A1$)
                    Input(1, EGU(X))
                    Input(1, A1$)
                    Input(1, EGJ(X))   '<==========for reading EGL data ends
                    Input(1, A1$)
                    Input(1, VDN(X))   '<==========for reading velocity data starts
                    Input(1, A1$)
                    Input(1, VUP(X))   '<==========for reading velocity data ends
                    Input(1, A1$)
                    Input(1, DNINL(X))
                    ' A negative inlet-downstream value is stored as 0.
                    If DNINL(X) < 0 Then DNINL(X) = 0
                    Input(1, A1$)
                    Input(1, INL(X)) 'INL(I) =Length of selected inlet list
                    Input(1, A1$)
                    Input(1, INTH(X)) 'INTH(I)=Depth of flow across the pavement from the inlet selected
                    Input(1, A1$)
                    Input(1, GAREA(X)) 'GAREA(I)=grate area
                    Input(1, A1$)
                    Input(1, GTW(X)) 'GTW(I)=grate width
                    Input(1, A1$)
                    Input(1, GTL(X)) 'GTL(I)=grate length
                    Input(1, A1$)
                    Input(1, INLCAP(X)) 'INLCAP(I)=Inlet capture ratio
                    Input(1, A1$)
                    Input(1, INGW(X)) 'INGW(I)=inlet throat width
                    Input(1, A1$)
                    Input(1, INGS(X)) 'INGS(I)=inlet side slope on gutter side
                    Input(1, A1$)
                    Input(1, INSW(X)) 'INSW(I)=inlet side slope on street side
                    Input(1, A1$)
                    Input(1, INSX(X)) 'INSX(I)=inlet street cross slope
                    Input(1, A1$)
                    Input(1, INLSAG(X)) 'INLSAG(I)= inlet vertical sag of grate
                    Input(1, A1$)
                    Input(1, INLID(X)) 'INLID(I)=inlet identifier
                    Input(1, A1$)
                    Input(1, DEPINL(X)) 'DEPINL(I)=inlet depth in cm
                    Input(1, A1$)
                    Input(1, GUTTERNV(X))
                    Input(1, A1$)
                    Input(1, ZallatoString)
                    StrType(X) = EnumFuncs.StringToEnum(GetType(StructureType), ZallatoString, False)
                    Input(1, A1$)
                    Input(1, StrLen(X))
                    Input(1, A1$)
                    Input(1, StrWid(X))
                    ' Each line record ends with a label line, so the next record starts right
                    ' after it.
                    Input(1, A1$)
                Next Ltxt      'LOOP FOR READING & PRINTING OF DATA ENDS


                'USER LABELS INPUT STARTS
                Input(1, max_index)
                ' X is reused as the loop counter here, so it no longer holds the last line index.
                For X = 1 To max_index 'INPUT USER LABEL DATA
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
                Next X
                'USER LABELS INPUT ENDS

                Input(1, A1$)
                Input(1, ZallatoString)
                IDFType = EnumFuncs.StringToEnum(GetType(IntensityDurationFrequencyType), ZallatoString, False)

                ' Thirty-two unlabeled values follow in fixed order: the B, D, E and F series,
                ' each with suffixes 1, 2, 3, 5, 10, 25, 50 and 100.
                Input(1, B1)
                Input(1, B2)
                Input(1, B3)
                Input(1, B5) 'intensity-frequency curve (for a station)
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

                'START--New V3.0 Enhancement
                For X = 1 To 8
                    Input(1, MIN5(X))
                    Input(1, MIN15(X))
                    Input(1, MIN30(X))
                    Input(1, MIN60(X)) 'up to 60 min data input & output section deleted---rev feb 22,95
                Next X
                Input(1, IDFTITLE)
                'END--New V3.0 Enhancement

                '' START--New V3.03 Enhancement
                Input(1, DXFBackOn)
                Input(1, DXFBACKFILN)
                Input(1, DXFBACKTITLE)
                ' For both axes, Max is read before Min. The file must keep this order.
                Input(1, BackScaleXMax)
                Input(1, BackScaleXMin)
                Input(1, BackScaleYMax)
                Input(1, BackScaleYMin)
                '' END--New V3.03 Enhancement
                '' START--New V3.0.8 Enhancement
                Input(1, XMLBackOn)
                Input(1, XMLFileName)
                Input(1, XMLFileTitle)
                '' END--New V3.0.8 Enhancement


                ''line data
                Input(1, A1$)
                Input(1, XMLLineCount)
                ' ReDim without Preserve discards any earlier background line data. Index 0 is
                ' never filled because reading starts at 1.
                ReDim XMLL(4, XMLLineCount) 'DIM LINE DATA ARRAY

                ''curb data
                Input(1, A1$)
                ' Both counts are read before the extents and records, so the records for lines
                ' come first, then the records for curbs.
                Input(1, XMLCurbCount)

                ' Each curb record holds five values, at indexes 1 to 5.
                ReDim XMLC(5, XMLCurbCount) 'DIM RIGHT OF WAY ARRAY

                ' Drawing extents sit between the counts and the records.
                Input(1, XMLMaxX)
                Input(1, XMLMinX)
                Input(1, XMLMaxY)
                Input(1, XMLMinY)
                ' A count of 0 reads no records.
                For X = 1 To XMLLineCount  'LABELS THE LINE ARRAY
                    Input(1, XMLL(1, X))
                    Input(1, XMLL(2, X))
                    Input(1, XMLL(3, X))
                    Input(1, XMLL(4, X))
                Next X       'END OF LABELING THE LINE ARRAY
                For X = 1 To XMLCurbCount   'LABELS THE R/W
                    Input(1, XMLC(1, X))
                    Input(1, XMLC(2, X))
                    Input(1, XMLC(3, X))
                    Input(1, XMLC(4, X))
                    Input(1, XMLC(5, X))
                Next X       'END OF LABELING THE R/W
                '' END--NEW V3.0.8 FILE FORMAT CHANGE

            End If
            ' This is reached only when the units matched and every field was read.
            Load_2010 = True

        Catch ex As Exception
            ' A read or conversion failure does not return False. It reaches the caller as a new
            ' Exception carrying only the message.
            Throw New Exception("Exception in Load_x:  " + ex.Message)

        End Try

    End Function

#End Region 'INPUT   --Converted v2030 to vb.net Aug 2021
End Class
