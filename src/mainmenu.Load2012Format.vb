' Reads a project saved in the 2012 text layout from the sequential file already open as file
' number 1, filling the shared module-level design variables and per-line arrays. Most values are
' preceded by a label string read into A1 and discarded, so the read order must match the writer
' exactly. Global settings come first, then LOP line records, user labels, rainfall table data and
' background drawing data. A file whose unit system differs from the current one is rejected
' before any line data is read. Any read failure surfaces as a single exception whose message is
' prefixed with the method name.
Option Strict Off
Option Explicit On

Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.FileIO



Partial Public Class mainmenu
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Returns True only when every section has been read, and False on a unit mismatch. The
    ''' incoming value of X is not used because X is reused as a loop counter. A1 is ByRef, so the
    ''' caller sees the last label read.
    ''' </summary>
    Private Function Load_2012(ByRef A1 As String, ByVal X As Short) As Boolean
        Dim bm = True
        Dim bl = False

        Try
            Dim Y As Short

            Dim options As String = ""

            ' The first label is skipped, then the project name; the next label precedes the unit
            ' flag that is compared below.
            Input(1, A1)
            Input(1, MAINMOD.ProjectName)
            Input(1, A1)
            Input(1, WhatUnits)
            ' GoMetric is the current system setting. With GoMetric True, a differing file must be
            ' in US Customary units, which is what Case bm selects; otherwise the SI message is
            ' shown.
            If WhatUnits <> GoMetric Then
                Select Case GoMetric
                    Case bm : Msg = String.Format(My.Resources.mainmenu__0__is_in_US_Customary_units__You_must_first_change_the_system_units_to_US_Customary_from_the_Options_menu_, FILN)
                    Case Else : Msg = String.Format(My.Resources.mainmenu__0__is_in_SI_units__You_must_first_change_the_system_units_to_SI_from_the_Options_menu_, FILN)
                End Select
                MsgBox(Msg, MsgBoxStyle.Critical, My.Resources.StormApp_Incompatible_Units)
                ' Resets the file name, title and line count so the program is left as an untitled
                ' empty project. Only this path closes the file inside this method.
                FILN = String.Empty
                Title = My.Resources.StormApp_New_stm
                LOP = 0

                FileClose()
                Cursor = Cursors.Default

                Return False
            End If

            Input(1, A1)
            Input(1, LOP)

            Input(1, A1)
            Input(1, HGDN(1))
            Input(1, A1)
            Input(1, RTNP)
            Input(1, A1)
            Input(1, MCV)
            Input(1, A1)
            Input(1, MCVZeroOut)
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
            ' Enum settings are stored as text and converted by name through StringToEnum; the
            ' same pattern is used for every enum-typed field below.
            Input(1, options) : HGLOption = EnumFuncs.StringToEnum(GetType(HGLOptionType), options, False)
            Input(1, A1)
            Input(1, AddKnownQs)
            Input(1, A1)
            Input(1, UseInletCaptured)
            Input(1, A1)
            Dim automaticMSeriesInletLosses As Boolean = False
            Input(1, automaticMSeriesInletLosses)
            ' The file stores a Boolean, which is mapped onto the two-value junction loss method:
            ' True gives kAuto and False gives kManual.
            kJunctionLossMethod = If(automaticMSeriesInletLosses, eJunctionLossCalculationMethod.kAuto, eJunctionLossCalculationMethod.kManual)
            Input(1, A1)
            Input(1, SupressTc)
            Input(1, A1)
            Input(1, MinTc)
            Input(1, A1)
            Input(1, InletCheck)
            Input(1, A1)
            Input(1, EGLDisc)
            Input(1, A1)
            Input(1, HDS5)
            Input(1, A1)
            Input(1, options) : DCurbOpening = EnumFuncs.StringToEnum(GetType(DCurbOpeningType), options, False)
            Input(1, A1)
            ' The bar runs from 0 to LOP and is advanced once per line record, so LOP must already
            ' hold the count read earlier.
            ProgressBar.Minimum = 0
            ProgressBar.Maximum = LOP
            Dim IDz As String
            Dim nLength As Short
            Dim nGauge As Short
            For X = 1 To LOP
                ProgressBar.Value = X
                NoLines.Text = String.Format(My.Resources.mainmenu_No__Lines___0_, Str(X))
                Input(1, A1)
                IDz = String.Empty
                ' A record may start with an optional network name. When the label matches, the
                ' name and the following label are read. Otherwise A1 already holds the label that
                ' precedes the line index.
                If A1.StartsWith("Network Name") Then
                    Input(1, IDz)
                    Input(1, A1)
                End If

                ' The record's own index Y, not the loop counter X, picks the array slot, so
                ' records may appear in any order. Y must lie within the bounds of the line
                ' arrays.
                Input(1, Y)
                Input(1, A1)
                Input(1, LID(Y))
                Input(1, A1)
                Input(1, DNSLN(Y))
                ' A negative downstream line number is clamped to 0. A line with downstream 0 that
                ' carries a name is registered as a named network under its line ID.
                If DNSLN(Y) < 0 Then DNSLN(Y) = 0
                If DNSLN(Y) = 0 AndAlso IDz.Length > 0 Then gNetworkNames.Add(IDz, LID(Y))
                Input(1, A1)
                Input(1, XCRDD(Y))
                Input(1, YCRDD(Y))
                Input(1, A1)
                Input(1, XCRD(Y))
                Input(1, YCRD(Y))
                Input(1, A1)
                Input(1, ANG(Y))
                C180 = 180.0#
                C360 = 360.0#
                ' A single 360-degree shift is applied to angles below -180; for example, -200
                ' becomes 160. Values below -540 would still be below -180 afterward.
                If ANG(Y) < C180 * -1 Then ANG(Y) = ANG(Y) + C360
                Input(1, A1)
                Input(1, BEARING(Y))
                Input(1, A1)
                Input(1, DQ(Y))
                Input(1, A1)
                Input(1, DA1(Y))
                Input(1, A1)
                Input(1, DA2(Y))
                Input(1, A1)
                Input(1, DA3(Y))
                Input(1, A1)
                Input(1, A(Y))
                Input(1, A1)
                Input(1, RC(Y))
                Input(1, A1)
                Input(1, INTM(Y))
                Input(1, A1)
                Input(1, RLC(Y))
                Input(1, A1)
                Input(1, INVD(Y))
                Input(1, A1)
                Input(1, SLINV(Y))
                Input(1, A1)
                Input(1, INVU(Y))
                Input(1, A1)
                Input(1, PRISE(Y))
                Input(1, A1)
                Input(1, PSPAN(Y))
                Input(1, A1)
                Input(1, Nb(Y))
                Input(1, A1)
                Input(1, NVC(Y))
                Input(1, A1)
                Input(1, options) : LTYPE(Y) = EnumFuncs.StringToEnum(GetType(LineType), options, False)
                Input(1, A1)
                Input(1, LinePartIds(Y))
                Input(1, A1)
                Input(1, LinePartDescriptions(Y))
                Input(1, A1)
                Input(1, JL(Y))
                Input(1, A1)
                Input(1, GED(Y))
                Input(1, A1)
                Input(1, GE(Y))
                Input(1, A1)
                Input(1, INLTYPE(Y))
                ' An inlet type outside 0 through 8 falls back to 4; for example, a stored 9 is
                ' read as 4.
                If INLTYPE(Y) < 0 Or INLTYPE(Y) > 8 Then INLTYPE(Y) = 4

                Input(1, A1)
                Input(1, JunctionPartIds(Y))
                Input(1, A1)
                Input(1, JunctionPartDescriptions(Y))
                Input(1, A1)
                ' The two station values and the Tc method enum are read back to back with no
                ' labels between them.
                Input(1, USta(0, Y))
                Input(1, USta(1, Y))
                Input(1, options) : TcMethod(Y) = EnumFuncs.StringToEnum(GetType(TcMethodType), options, False)


                ' There are three gauge sets per line, each with twelve unlabeled fields in fixed
                ' order: sheet, shallow and channel flow values.
                For nGauge = 1 To 3
                    Input(1, SHEETNV(Y, nGauge))
                    Input(1, SHEETFL(Y, nGauge))
                    Input(1, SHEETPRECIP(Y, nGauge))
                    Input(1, SHEETSLOPE(Y, nGauge))
                    Input(1, SHALLOWFL(Y, nGauge))
                    Input(1, SHALLOWSLOPE(Y, nGauge))
                    Input(1, options) : SHALLOWVEL(Y, nGauge) = EnumFuncs.StringToEnum(GetType(ShallowVelType), options, False)
                    Input(1, CHANNELAREA(Y, nGauge))
                    Input(1, CHANNELWP(Y, nGauge))
                    Input(1, CHANNELSLOPE(Y, nGauge))
                    Input(1, CHANNELNV(Y, nGauge))
                    Input(1, CHANNELFL(Y, nGauge))
                Next


                Input(1, A1)
                Input(1, HGDN(Y))
                Input(1, A1)
                Input(1, HGUP(Y))
                Input(1, A1)
                Input(1, HGJ(Y))
                Input(1, A1)
                Input(1, EGD(Y))
                Input(1, A1)
                Input(1, EGU(Y))
                Input(1, A1)
                Input(1, EGJ(Y))
                Input(1, A1)
                Input(1, VDN(Y))
                Input(1, A1)
                Input(1, VUP(Y))
                Input(1, A1)
                Input(1, DNINL(Y))
                ' Negative downstream inlet references are clamped to 0, the same as the
                ' downstream line number.
                If DNINL(Y) < 0 Then DNINL(Y) = 0
                Input(1, A1)
                Input(1, INL(Y))
                Input(1, A1)
                Input(1, INTH(Y))
                Input(1, A1)
                Input(1, GAREA(Y))
                Input(1, A1)
                Input(1, GTW(Y))
                Input(1, A1)
                Input(1, GTL(Y))
                Input(1, A1)
                Input(1, INLCAP(Y))
                Input(1, A1)
                Input(1, INGW(Y))
                Input(1, A1)
                Input(1, INGS(Y))
                Input(1, A1)
                Input(1, INSW(Y))
                Input(1, A1)
                Input(1, INSX(Y))
                Input(1, A1)
                Input(1, INLSAG(Y))
                Input(1, A1)
                Input(1, INLID(Y))
                Input(1, A1)
                Input(1, DEPINL(Y))
                Input(1, A1)
                Input(1, GUTTERNV(Y))
                Input(1, A1)
                Input(1, options) : StrType(Y) = EnumFuncs.StringToEnum(GetType(StructureType), options, False)
                Input(1, A1)
                Input(1, StrLen(Y))
                Input(1, A1)
                Input(1, StrWid(Y))
                Input(1, A1)
            Next

            ' The user label count is read directly without a preceding label. Each label's font,
            ' size, text and position fields follow unlabeled, filling entries 1 through
            ' max_index.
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
            Next X

            Input(1, A1)
            ' The rainfall table type is followed by four coefficient groups B, D, E and F. Each
            ' group has eight values with suffixes 1, 2, 3, 5, 10, 25, 50 and 100.
            Input(1, options) : IDFType = EnumFuncs.StringToEnum(GetType(IntensityDurationFrequencyType), options, False)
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
            ' There are eight entries for each of the four duration arrays, read row by row, with
            ' the four values of one index together.
            For X = 1 To 8
                Input(1, MIN5(X))
                Input(1, MIN15(X))
                Input(1, MIN30(X))
                Input(1, MIN60(X))
            Next X

            ' The DXF background settings and scale extents come next, followed by the XML
            ' background flag, file name and title.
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
            Dim NumberOfLineSections As Short
            Input(1, NumberOfLineSections)
            ' ReDim discards any previous contents and sizes the array from the stored count. The
            ' loop below fills rows 1 to 4 and columns 1 to N, so index 0 in both dimensions is
            ' left unset. A count of 0 skips the loop.
            ReDim MAINMOD.XMLL(4, NumberOfLineSections)

            Input(1, A1)
            Dim NumberOfContours As Short
            Input(1, NumberOfContours)
            ' The contour array is sized in the same way, with five values per contour filled in
            ' rows 1 to 5.
            ReDim MAINMOD.XMLC(5, NumberOfContours)

            ' The XML extents are read after both counts but before the line sections and contour
            ' data they bound.
            Input(1, XMLMaxX)
            Input(1, XMLMinX)
            Input(1, XMLMaxY)
            Input(1, XMLMinY)
            For X = 1 To NumberOfLineSections
                Input(1, XMLL(1, X))
                Input(1, XMLL(2, X))
                Input(1, XMLL(3, X))
                Input(1, XMLL(4, X))
            Next X
            For X = 1 To NumberOfContours
                Input(1, XMLC(1, X))
                Input(1, XMLC(2, X))
                Input(1, XMLC(3, X))
                Input(1, XMLC(4, X))
                Input(1, XMLC(5, X))
            Next X

            ' The flag is set only after the final contour value is read, so a failure anywhere
            ' above leaves it False and goes to the Catch block.
            bl = True
        Catch ex As Exception
            ' The failure is rethrown as a plain Exception carrying only the prefixed message
            ' text. The original exception's type is not kept as an inner exception, so callers
            ' cannot catch by the specific failure type.
            Throw New Exception("Exception in Load_2012:  " + ex.Message)
        End Try

        Return bl
    End Function

End Class
