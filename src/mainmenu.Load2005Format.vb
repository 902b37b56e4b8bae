Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Math
Imports Microsoft.Win32
Imports Storm.ExtensionMethods

Partial Public Class mainmenu
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Reads a whole project from file number 1, which the caller must already have opened, into
    ''' the module's shared arrays and settings. It works through the file strictly in sequence with
    ''' Input, and most values are preceded by a label field that is read into A1 and discarded.
    ''' Because every Input takes the next field, the order of reads here must match the writer's
    ''' order exactly, or every later value is misaligned. It returns True only after the last read.
    ''' It returns False when the file's units differ from the current system units.
    ''' </summary>
    Private Function Load_2005(ByRef A1 As String, ByVal X As Short) As Boolean

        Dim I As Short
        Dim W1 As Short
        Dim W2 As Short

        ' readOk is never changed, so the comparison below is simply a test of whether GoMetric is
        ' True.
        Dim readOk As Boolean = True

        Dim Success As Boolean = False
        Try
            Dim temp As String = ""

            ' A1 is ByRef, so after the load the caller's variable holds the last label field
            ' read.
            Input(1, A1)
            Input(1, ProjectName)
            Input(1, A1)
            Input(1, WhatUnits)

            ' A unit mismatch aborts before any further state is read. GoMetric True means the
            ' file is in the other system, US Customary, and False means SI.
            If WhatUnits <> GoMetric Then
                If GoMetric = readOk Then
                    Msg = String.Format(My.Resources.mainmenu__0__is_in_US_Customary_units__You_must_first_change_the_system_units_to_US_Customary_from_the_Options_menu_, FILN)
                Else
                    Msg = String.Format(My.Resources.mainmenu__0__is_in_SI_units__You_must_first_change_the_system_units_to_SI_from_the_Options_menu_, FILN)
                End If
                MsgBox(Msg, vbOKOnly + vbCritical, My.Resources.StormApp_Incompatible_Units)
                ' Resetting FILN, Title and LOP leaves the application as an unnamed new project
                ' rather than a partly loaded one.
                FILN = String.Empty
                Title = My.Resources.StormApp_New_stm
                LOP = 0
                ' With no arguments, FileClose closes every file opened with FileOpen, including
                ' file number 1.
                FileClose()
                Cursor = Cursors.Default
                Return False
            Else

                Input(1, A1)
                Input(1, LOP)
                Input(1, A1)
                ' This header value goes into slot 1 of HGDN. A later line record whose index is 1
                ' overwrites it.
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
                Input(1, temp)
                ' The option is stored as text and converted back to the enum by name.
                HGLOption = CType(EnumFuncs.StringToEnum(GetType(HGLOptionType), temp, False), HGLOptionType)

                Input(1, A1)
                Input(1, AddKnownQs)
                Input(1, A1)
                Input(1, UseInletCaptured)
                Input(1, A1)
                ' The junction loss method is stored as a Boolean: True selects kAuto and False
                ' selects kManual.
                Dim tmp As Boolean = False
                Input(1, tmp)
                If tmp Then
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

                ProgressBar.Minimum = 0
                ' LOP is the line count just read. If it is zero, the loop below is skipped and no
                ' line data is read.
                ProgressBar.Maximum = LOP

                For I = 1 To LOP

                    ProgressBar.Value = I
                    NoLines.Text = String.Format(My.Resources.mainmenu_No__Lines___0_, Str(I))

                    Input(1, A1)
                    ' The ByVal parameter X is overwritten with the index stored in the record.
                    ' Each record's fields land in the slot named by the file, not in the slot
                    ' given by the loop position.
                    Input(1, X)

                    Input(1, A1)
                    Input(1, LID(X))

                    Input(1, A1)
                    Input(1, DNSLN(X))

                    Input(1, A1)
                    Input(1, XCRDD(X))
                    Input(1, YCRDD(X))

                    Input(1, A1)
                    Input(1, XCRD(X))
                    Input(1, YCRD(X))
                    Input(1, A1)
                    Input(1, ANG(X))
                    ' C180 and C360 are shared fields and are reassigned on every pass before use.
                    C180 = 180
                    C360 = 360
                    ' A single addition of 360 brings angles below -180 back into range, so -200
                    ' becomes 160. Because it is applied only once, -600 becomes -240 and stays
                    ' below -180.
                    If ANG(X) < C180 * -1 Then ANG(X) = ANG(X) + C360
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

                    ' These per-line settings are not read from the file. The Tc method is forced
                    ' to user-entered, and the structure fields take the current defaults
                    ' DStrType, DStrLen and DStrWid.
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
                    Input(1, temp)


                    ' The line type is read as a name and mapped to the LineType enum in the same
                    ' way as the HGL option.
                    LTYPE(X) = CType(EnumFuncs.StringToEnum(GetType(LineType), temp, False), LineType)

                    Input(1, A1)
                    Input(1, JL(X))

                    Input(1, A1)
                    Input(1, GED(X))

                    Input(1, A1)
                    Input(1, GE(X))
                    Input(1, A1)
                    Input(1, INLTYPE(X))

                    ' Inlet types outside 0 to 8 are replaced with 4. For example, a stored 9 or
                    ' -1 loads as 4.
                    If INLTYPE(X) < 0 Or INLTYPE(X) > 8 Then
                        INLTYPE(X) = 4
                    End If

                    Input(1, A1)
                    ' USta holds two values per line, at rows 0 and 1.
                    Input(1, USta(0, X))
                    Input(1, USta(1, X))

                    Input(1, A1)
                    Input(1, HGDN(X))
                    Input(1, A1)
                    Input(1, HGUP(X))
                    Input(1, A1)
                    Input(1, HGJ(X))
                    Input(1, A1)
                    Input(1, DNINL(X))
                    ' Negative values are clamped to 0, so -3 loads as 0.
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
                Next I
                ' The label block that follows has no label fields. It has a count, then eleven
                ' properties per label, read in a fixed order.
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
                Input(1, temp)
                ' The IDF type is text mapped to its enum. It is followed by four groups of eight
                ' coefficients, B, D, E and F, with no label fields between them.
                IDFType = CType(EnumFuncs.StringToEnum(GetType(IntensityDurationFrequencyType), temp, False), IntensityDurationFrequencyType)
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

                ' There are four duration values for each of eight slots, interleaved per slot
                ' rather than grouped by duration.
                For X = 1 To 8
                    Input(1, MIN5(X))
                    Input(1, MIN15(X))
                    Input(1, MIN30(X))
                    Input(1, MIN60(X))
                Next X
                Input(1, IDFTITLE)
                Input(1, DXFBackOn)
                Input(1, DXFBACKFILN)
                Input(1, DXFBACKTITLE)
                Input(1, XMLBackOn)
                Input(1, XMLFileName)
                Input(1, XMLFileTitle)

                Input(1, A1)
                Input(1, W1)
                ' ReDim discards any previous XMLL contents. Row and column 0 are allocated but
                ' left unfilled, because the reads below start at 1.
                ReDim XMLL(4, W1)

                Input(1, A1)
                Input(1, W2)
                ' XMLC is resized the same way, with five rows, rows 1 to 5 filled. W2 is its
                ' column count.
                ReDim XMLC(5, W2)

                Input(1, XMLMaxX)
                Input(1, XMLMinX)
                Input(1, XMLMaxY)
                Input(1, XMLMinY)

                ' Each of the W1 XMLL columns takes four consecutive values. If W1 is zero or
                ' negative, nothing is read.
                For X = 1 To W1
                    Input(1, XMLL(1, X))
                    Input(1, XMLL(2, X))
                    Input(1, XMLL(3, X))
                    Input(1, XMLL(4, X))
                Next

                For X = 1 To W2
                    Input(1, XMLC(1, X))
                    Input(1, XMLC(2, X))
                    Input(1, XMLC(3, X))
                    Input(1, XMLC(4, X))
                    Input(1, XMLC(5, X))
                Next

                ' Success is set only after the final read, so any exception above leaves it
                ' False.
                Success = True

            End If

        Catch ex As Exception
            ' Any read or conversion error is rethrown as a new exception. It carries only the
            ' original message text, prefixed with "Exception in Load_x".
            Throw New Exception("Exception in Load_x:  " & ex.Message)
        End Try

        Return Success


    End Function


End Class
