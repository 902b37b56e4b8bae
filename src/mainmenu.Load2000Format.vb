' Loads a saved storm-sewer project from the already-open file number 1 into the form's shared
' arrays and settings, returning True on success. Most values in the file sit behind a label
' field, which is read into A1 and thrown away. The units stored in the file are checked first,
' and a mismatch ends the load. After that come the global settings, one block per line up to LOP,
' the label-free intensity tables, and then trailing items that are read only if the file still
' has data. A last pass turns each line's bearing and length into downstream coordinates.
Option Strict Off
Option Explicit On
Imports System.Math
Imports VB = Microsoft.VisualBasic
Partial Public Class mainmenu
    Inherits System.Windows.Forms.UserControl

    '------------------

    Private Function Load_2000(ByRef A1 As String, ByVal X As Short) As Boolean
        Dim bTrue As Boolean = True
        Dim bDeprecatedWhatTcMethod As Boolean 'Deprecated Junction loss calculation method
        Dim S As String
        Dim N As Short
        ' Stays False unless the read reaches the end, so the units-mismatch exit reports failure
        ' to the caller.
        Load_2000 = False
        Try
            S = ""
            ' The first label is followed by the units flag, which must match the current GoMetric
            ' setting.
            Input(1, A1)
            Input(1, WhatUnits)     'LOADS/SAVES INPUT UNITS TO/FROM DATA FILE
            '-------------------------------------------------------------------------
            If WhatUnits <> GoMetric Then
                ' GoMetric is True here, so the file holds the other system, US Customary.
                If GoMetric = bTrue Then
                    Msg = String.Format(My.Resources.mainmenu__0__is_in_US_Customary_units__You_must_first_change_the_system_units_to_US_Customary_from_the_Options_menu_, FILN)
                Else
                    Msg = String.Format(My.Resources.mainmenu__0__is_in_SI_units__You_must_first_change_the_system_units_to_SI_from_the_Options_menu_, FILN)
                End If
                MsgBox(Msg, vbCritical, My.Resources.StormApp_Incompatible_Units)
                ' Resets the form to an empty new document so no half-loaded project stays in
                ' memory.
                FILN = String.Empty
                Title = My.Resources.StormApp_New_stm
                LOP = 0
                FileClose()
                Cursor = Cursors.Default
                Exit Function
            End If
            '-------------------------------------------------------------------------

            '------------------------------------------------------------
            Input(1, A1) : Input(1, LOP)
            '------------------------------------------------------------
            'LOADS DETENTION CONTROL DATA
            Input(1, A1) : Input(1, GE(0))
            Input(1, A1) : Input(1, HGDN(1))
            Input(1, A1) : Input(1, RTNP)
            Input(1, A1) : Input(1, MCV)
            Input(1, A1) : Input(1, VD)
            '-------------------------------------------
            Input(1, A1) : Input(1, MinSlope)
            Input(1, A1) : Input(1, MNPS)
            Input(1, A1) : Input(1, MXPS)
            Input(1, A1) : Input(1, OMIT21)
            Input(1, A1) : Input(1, OMIT27)
            Input(1, A1) : Input(1, OMIT33)
            Input(1, A1) : Input(1, ALIGN)
            Input(1, A1) : Input(1, NVI)
            Input(1, A1) : Input(1, DesignD)
            Input(1, A1) : Input(1, CompC1)
            Input(1, A1) : Input(1, CompC2)
            Input(1, A1) : Input(1, CompC3)
            Input(1, A1) : Input(1, S)
            HGLOption = CType(EnumFuncs.StringToEnum(GetType(HGLOptionType), S, False), HGLOptionType)
            Input(1, A1) : Input(1, AddKnownQs)
            Input(1, A1) : Input(1, UseInletCaptured)
            ' The stored Boolean picks the junction loss method: True selects automatic and False
            ' selects manual.
            Input(1, A1) : bDeprecatedWhatTcMethod = 0
            Input(1, bDeprecatedWhatTcMethod)
            If bDeprecatedWhatTcMethod Then
                kJunctionLossMethod = eJunctionLossCalculationMethod.kAuto
            Else
                kJunctionLossMethod = eJunctionLossCalculationMethod.kManual
            End If
            Input(1, A1)
            '-------------------------------------------
            ProgressBar.Minimum = 0
            ' When LOP is 0 the loop below does not run, and the progress value stays inside
            ' 1..LOP.
            ProgressBar.Maximum = LOP    'SET PROGRESSBAR MAXIMUM
            For N = 1 To LOP
                ProgressBar.Value = N  'INCREMENT PROGRESSBAR
                NoLines.Text = String.Format(My.Resources.mainmenu_No__Lines___0_, Str(N))
                ' X comes from the file, so lines are stored at their saved index rather than in
                ' read order; the ByVal parameter is simply overwritten.
                Input(1, A1) : Input(1, X)
                Input(1, A1) : Input(1, LID(X))
                Input(1, A1) : Input(1, DNSLN(X))
                Input(1, A1) : Input(1, ANG(X))
                C180 = 180.0!
                C360 = 360.0!
                ' Brings bearings below -180 back into range; for example, -270 + 360 = 90.
                If ANG(X) < C180 * -1 Then  'FIX BEARING ERROR CREATED IN STORM96
                    ANG(X) = ANG(X) + C360
                End If
                '------------------------------------------------------------
                Input(1, A1) : Input(1, DQ(X))
                Input(1, A1) : Input(1, DA1(X))
                Input(1, A1) : Input(1, DA2(X))
                Input(1, A1) : Input(1, DA3(X))
                Input(1, A1) : Input(1, A(X))
                Input(1, A1) : Input(1, RC(X))
                Input(1, A1) : Input(1, INTM(X))
                ' These per-line values are not in the file and are filled from fixed or default
                ' values.
                TcMethod(X) = TcMethodType.StormApp_User    'Turned off for now
                StrType(X) = DStrType
                StrLen(X) = DStrLen
                StrWid(X) = DStrWid
                '-------------------------------------------------------------
                Input(1, A1) : Input(1, RLC(X))
                Input(1, A1) : Input(1, INVD(X))
                Input(1, A1) : Input(1, SLINV(X))
                Input(1, A1) : Input(1, INVU(X))
                Input(1, A1) : Input(1, PRISE(X))
                Input(1, A1) : Input(1, PSPAN(X))
                Input(1, A1) : Input(1, NVC(X))
                Input(1, A1) : Input(1, S)
                LTYPE(X) = CType(EnumFuncs.StringToEnum(GetType(LineType), S, False), LineType)
                Input(1, A1) : Input(1, JL(X))
                Input(1, A1) : Input(1, GE(X))
                ' This takes whatever elevation is already stored for the downstream index, so it
                ' holds a file value only if that line, or outlet index 0, was read earlier.
                GED(X) = GE(DNSLN(X))      'GET DOWNSTREAM ELEV
                '------------------------------------------------------------------
                Input(1, A1) : Input(1, INLTYPE(X))
                ' An inlet type outside 0..8 falls back to type 4.
                If INLTYPE(X) < 0 Or INLTYPE(X) > 8 Then INLTYPE(X) = 4

                Input(1, A1) : Input(1, DNINL(X))
                If DNINL(X) < 0 Then DNINL(X) = 0
                '---------------------
                Input(1, A1) : Input(1, INL(X))
                Input(1, A1) : Input(1, INTH(X))
                Input(1, A1) : Input(1, GAREA(X))
                Input(1, A1) : Input(1, GTW(X))
                Input(1, A1) : Input(1, GTL(X))
                Input(1, A1) : Input(1, INLCAP(X))
                Input(1, A1) : Input(1, INGW(X))
                Input(1, A1) : Input(1, INGS(X))
                Input(1, A1) : Input(1, INSW(X))
                Input(1, A1) : Input(1, INSX(X))
                Input(1, A1) : Input(1, INLSAG(X))
                Input(1, A1) : Input(1, INLID(X))
                Dim DI As Single
                Input(1, A1) : Input(1, DI)
                ' -1 marks a depth inlet with the placeholder 1, which is replaced by the
                ' file-wide depth read after the tables.
                If DI = -1 Then
                    DEPINL(X) = 1
                End If
                Input(1, A1) : Input(1, GUTTERNV(X))
                Input(1, A1)
            Next N
            Input(1, A1) : Input(1, S)
            IDFType = CType(EnumFuncs.StringToEnum(GetType(IntensityDurationFrequencyType), S, False), IntensityDurationFrequencyType)
            ' The intensity coefficient blocks have no label fields: four groups of eight values,
            ' read in a fixed order.
            Input(1, B1)
            Input(1, B2)
            Input(1, B3)
            Input(1, B5)
            Input(1, B10)
            Input(1, B25)
            Input(1, B50)
            Input(1, B100)
            '---------------------------------------'
            Input(1, D1)
            Input(1, D2)
            Input(1, D3)
            Input(1, D5)
            Input(1, D10)
            Input(1, D25)
            Input(1, D50)
            Input(1, D100)
            '---------------------------------------'
            Input(1, E1)
            Input(1, E2)
            Input(1, E3)
            Input(1, E5)
            Input(1, E10)
            Input(1, E25)
            Input(1, E50)
            Input(1, E100)
            '---------------------------------------'
            Input(1, F1)
            Input(1, F2)
            Input(1, F3)
            Input(1, F5)
            Input(1, F10)
            Input(1, F25)
            Input(1, F50)
            Input(1, F100)
            '---------------------------------------'
            For X = 1 To 8
                Input(1, MIN5(X))
                Input(1, MIN15(X))
                Input(1, MIN30(X))
                Input(1, MIN60(X))
            Next X
            '------
            Input(1, IDFTITLE)
            'New DataItem added to file 11/02/09
            Dim DepthInlets As Single
            ' This optional item, a label plus the inlet depth, is read only if data remains, so
            ' older files without it still load.
            If EOF(1) = False Then
                Input(1, A1)
                If EOF(1) = False Then Input(1, DepthInlets)
            End If
            For X = 1 To LOP
                ' Only lines flagged with the placeholder 1 get the depth. If the depth value was
                ' never read, the local Single stays at its default of 0.
                If DEPINL(X) = 1 Then DEPINL(X) = DepthInlets
            Next X
            'New Data Items Added to file 01/13/2018
            If EOF(1) = False Then
                ' The outlet coordinates and the DXF background settings are each read only if the
                ' file has more data.
                Input(1, XCRD(0)) : Input(1, YCRD(0))
            End If
            If EOF(1) = False Then
                Input(1, DXFBackOn)
                Input(1, DXFBACKFILN) : Input(1, DXFBACKTITLE)
            End If

            ' The downstream bearing is read before it has been set in this pass, so lines are
            ' handled in index order 1..LOP.
            For X = 1 To LOP
                'Added 12/31/2012 XCRD, YCRD, XCRDD, YCRDD
                BEARING(X) = BEARING(DNSLN(X)) + ANG(X)
                XCRDD(X) = XCRD(X) - RLC(X) * Cos(BEARING(X) * PI / 180)
                ' The -1 turns subtraction into addition on Y. With bearing 90, RLC 100, XCRD 500
                ' and YCRD 200, this gives XCRDD 500 (cos ≈ 0) and YCRDD 300.
                YCRDD(X) = YCRD(X) - RLC(X) * Sin(BEARING(X) * PI / 180) * (-1)
            Next X

            Return True
        Catch ex As Exception
            ' Any read or conversion error reaches the caller as a new exception whose message
            ' starts with the fixed prefix.
            Throw New Exception("Exception in Load_x:  " & ex.Message)
        End Try
    End Function
End Class
