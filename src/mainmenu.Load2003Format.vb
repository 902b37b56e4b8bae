' Reads a saved drainage project from a sequential text file, which must already be open as file
' number 1, into the form's shared settings and per-line arrays. It first compares the file's unit
' flag with the current GoMetric setting and rejects a mismatched file before anything else is
' read. Otherwise it reads, in a fixed order, the global design options, then LOP line records,
' then the IDF coefficients and table, then the DXF and XML background data. Input reads fields by
' position, so the order of reads here must match the file exactly; most values follow a label
' field that is read into A1 and discarded.
Imports System.IO
Imports Microsoft.VisualBasic.CallType
Imports C1.Win.C1FlexGrid
Imports System.Runtime.InteropServices
Imports Storm.EnumFuncs
Imports System.Linq
Imports System.Xml

Partial Public Class mainmenu
    Inherits System.Windows.Forms.UserControl

    '            ===============================
    Private Function Load_2003(ByRef A1 As String, ByVal X As Short) As Boolean
        '           ===============================
        'Loads all pertinent input data from the input file as written by StormCAD 2004 version (MODDATE >= 2003) and beyond


        Dim J5, J6 As Short
        ' Any path that reaches the final Return leaves this True, because the rejection path
        ' returns False directly.
        Dim LoadOK As Boolean = True

        ' A failed read, such as hitting the end of the file or a field that cannot be converted,
        ' is caught below and rethrown as a plain Exception that carries only the original
        ' message.
        Try
            Dim strHGLOptionNoTW As String
            strHGLOptionNoTW = ""
            Input(1, A1)
            ' WhatUnits receives the file's unit flag, which is compared with the unit system
            ' currently in use.
            Input(1, WhatUnits)
            Dim WantMetric As Boolean
            Select Case WhatUnits
                Case Is <> GoMetric
                    ' WantMetric is the current setting, so the message names the units the file
                    ' uses. For example, if the system is metric, the file must be US Customary
                    ' and the user is told to switch to that.
                    WantMetric = GoMetric
                    If WantMetric = True Then
                        Msg = String.Format(My.Resources.mainmenu__0__is_in_US_Customary_units__You_must_first_change_the_system_units_to_US_Customary_from_the_Options_menu_, FILN)
                    Else
                        Msg = String.Format(My.Resources.mainmenu__0__is_in_SI_units__You_must_first_change_the_system_units_to_SI_from_the_Options_menu_, FILN)
                    End If
                    MsgBox(Msg, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, My.Resources.StormApp_Incompatible_Units)
                    ' Clears the file name, title and line count, closes every open file and
                    ' restores the cursor, so no partial project is left loaded.
                    FILN = String.Empty
                    Title = My.Resources.StormApp_New_stm
                    LOP = 0
                    FileClose()
                    Cursor = Cursors.Default
                    Return False
                Case Else

                    ' From here on, each label read into A1 must stay paired with its value;
                    ' dropping or adding one read shifts every later field.
                    Input(1, A1)
                    ' LOP is the number of line records read in the loop below, and it also sets
                    ' the progress bar's range.
                    Input(1, LOP)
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
                    Input(1, strHGLOptionNoTW)
                    ' The HGL option is stored as text and converted back into its enum value.
                    HGLOption = StringToEnum(GetType(HGLOptionType), strHGLOptionNoTW, False)

                    Input(1, A1)
                    Input(1, AddKnownQs)
                    Input(1, A1)
                    Input(1, UseInletCaptured)
                    Input(1, A1)
                    ' The file stores only a Boolean for junction losses. True selects the
                    ' automatic method and anything else selects the manual one.
                    Dim bolJuncLossesAuto As Boolean
                    bolJuncLossesAuto = False
                    Input(1, bolJuncLossesAuto)
                    If bolJuncLossesAuto Then
                        kJunctionLossMethod = eJunctionLossCalculationMethod.kAuto
                    Else
                        kJunctionLossMethod = eJunctionLossCalculationMethod.kManual
                    End If
                    Input(1, A1)
                    Input(1, SupressTc)
                    Input(1, A1)
                    Input(1, MinTc)
                    Input(1, A1)
                    Input(1, InletCheck)
                    Input(1, A1)
                    Input(1, HDS5)
                    Input(1, A1)

                    ' With a range of 0 to LOP, each record sets Value to its 1-based position.
                    ' When LOP is 0, the loop is skipped.
                    With ProgressBar
                        .Minimum = 0
                        .Maximum = LOP
                    End With

                    For J5 = 1 To LOP
                        With ProgressBar
                            .Value = J5
                        End With
                        NoLines.Text = String.Format(My.Resources.mainmenu_No__Lines___0_, Str(J5))
                        Input(1, A1)
                        ' X is overwritten with the index stored in the file, so each record fills
                        ' the arrays at its own saved position rather than at J5. Because X is
                        ' ByVal, the caller's value is unchanged.
                        Input(1, X)
                        Input(1, A1)
                        Input(1, LID(X))
                        Input(1, A1)
                        Input(1, DNSLN(X))
                        Input(1, A1)
                        ' Each coordinate pair is two consecutive values with no label between
                        ' them.
                        Input(1, XCRDD(X))
                        Input(1, YCRDD(X))
                        Input(1, A1)
                        Input(1, XCRD(X))
                        Input(1, YCRD(X))
                        Input(1, A1)
                        Input(1, ANG(X))
                        ' Angles below -180 get one 360 added, so -190 becomes 170. Because only
                        ' one correction is applied, -550 would become -190.
                        C180 = 180.0
                        C360 = 360.0
                        If (ANG(X) < -C180) Then ANG(X) = ANG(X) + C360
                        Input(1, A1)
                        Input(1, BEARING(X))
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
                        ' This format holds no Tc method or structure size, so every loaded line
                        ' gets the user Tc method and the default structure type, length and
                        ' width.
                        TcMethod(X) = TcMethodType.StormApp_User
                        'New Types not saved in this STM file format.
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

                        Dim strLineType As String
                        Input(1, strLineType)
                        ' The line type is stored as text and converted to the LineType enum.
                        LTYPE(X) = StringToEnum(GetType(LineType), strLineType, False)
                        Input(1, A1)
                        Input(1, JL(X))
                        Input(1, A1)
                        Input(1, GED(X))
                        Input(1, A1)
                        Input(1, GE(X))
                        Input(1, A1)
                        Input(1, INLTYPE(X))
                        ' Inlet types outside 0 to 8 fall back to 4. For example, a stored 9 or -1
                        ' becomes 4.
                        If INLTYPE(X) < 0 Or INLTYPE(X) > 8 Then
                            INLTYPE(X) = 4
                        End If
                        Input(1, A1)
                        Input(1, DNINL(X))
                        ' Negative values are clamped to zero.
                        If DNINL(X) < 0.0 Then
                            DNINL(X) = 0.0
                        End If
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
                        ' Each record ends with a label field, which must be consumed before the
                        ' next record's index is read.
                        Input(1, A1)
                    Next J5
                    Input(1, A1)
                    Dim strTemp As String
                    strTemp = ""
                    Input(1, strTemp)
                    ' The IDF type is stored as text and converted back into its enum.
                    IDFType = StringToEnum(GetType(IntensityDurationFrequencyType), strTemp, False)
                    ' Four groups of eight coefficients (B, D, E, F) follow with no labels between
                    ' them.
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
                    ' X is reused here as a plain row counter. The table is eight rows of four
                    ' duration values, read row by row.
                    For X = 1 To 8
                        Input(1, MIN5(X))
                        Input(1, MIN15(X))
                        Input(1, MIN30(X))
                        Input(1, MIN60(X))
                    Next
                    Input(1, IDFTITLE)

                    'DXF File Input
                    Input(1, DXFBackOn)
                    ' The DXF background data is an on/off flag followed by a file name and a
                    ' title, with no labels.
                    Input(1, DXFBACKFILN)
                    Input(1, DXFBACKTITLE)

                    'XML File Input
                    Input(1, XMLBackOn)
                    ' The XML background data starts with a flag, a file name and a title,
                    ' followed by two counted lists.
                    Input(1, XMLFileName)
                    Input(1, XMLFileTitle)
                    Input(1, A1)
                    Input(1, J5)
                    ' ReDim without Preserve discards any previous XML lines and sizes the array
                    ' from the stored count. Index 0 is never filled because the loops start at 1,
                    ' and a count of 0 leaves both loops empty.
                    ReDim XMLL(4, J5)
                    Input(1, A1)
                    Input(1, J6)
                    ' XMLC entries have five fields each, while XMLL entries have four.
                    ReDim XMLC(5, J6)
                    ' The overall extents are read before the entries, in the order max X, min X,
                    ' max Y, min Y.
                    Input(1, XMLMaxX)
                    Input(1, XMLMinX)
                    Input(1, XMLMaxY)
                    Input(1, XMLMinY)
                    For X = 1 To J5
                        Input(1, XMLL(1, X))
                        Input(1, XMLL(2, X))
                        Input(1, XMLL(3, X))
                        Input(1, XMLL(4, X))
                    Next
                    For X = 1 To J6
                        Input(1, XMLC(1, X))
                        Input(1, XMLC(2, X))
                        Input(1, XMLC(3, X))
                        Input(1, XMLC(4, X))
                        Input(1, XMLC(5, X))
                    Next

                    ' Reached only after every section has been read without error.
                    LoadOK = True

            End Select

        Catch ex As Exception
            ' The original exception type is not kept, so callers can only tell failures apart by
            ' the message text.
            Throw New Exception("Exception in Load_x:  " + ex.Message)
        End Try
        Return LoadOK
    End Function
End Class
