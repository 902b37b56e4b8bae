Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Module Module1
    ''' <summary>
    ''' Module-level loop counters shared by several procedures: ComputeCoords, DataCheck,
    ''' CapacityCalc and RenumberMe drive X, and DataCheck, FlowCalc and SuperCrit drive J, so
    ''' calling one of these from inside another's loop over the same counter would move that loop.
    ''' DESIGN3, GetInletType, StartingHG and SuperCrit take their own X parameter, which hides this
    ''' field.
    ''' </summary>
    Dim X, J As Short
    ''' <summary>
    ''' Full cross-section area, written by FlowCalc (there multiplied by the barrel count Nb) and
    ''' by CapacityCalc for elliptical lines; each sets it right before using it, so no value
    ''' carries over between calls.
    ''' </summary>
    Dim AREAFULL As Single 'full area for round pipe
    ''' <summary>
    ''' Range of lines CapacityCalc works on; VB names are not case-sensitive, so its START and ENDD
    ''' are these fields.
    ''' </summary>
    Dim Start, Endd As Short

    ''' <summary>
    ''' Adds the inlet depression DEPINL, divided by InchPerFt, to the line's gutter depth, so
    ''' DEPINL is held in the smaller unit and the result in the gutter depth's unit; a gutter depth
    ''' of 0.5 with DEPINL equal to InchPerFt gives 1.5.
    ''' </summary>
    Public Function CalcInletDepth(ByVal inletIndex As Short) As Single
        CalcInletDepth = GutterDepth(inletIndex) + DEPINL(inletIndex) / InchPerFt
    End Function

    ''' <summary>
    ''' Turns a relative depth Cy (depth over rise) into a table index with CShort(Cy * 100), which
    ''' rounds to the nearest whole number with halves going to the even one, and returns that entry
    ''' of the table LoadCentroid fills; Cy of 0.456 gives index 46 and 0.194. LoadCentroid has to
    ''' run first, and Cy outside 0 to 1 points beyond the entries it sets.
    ''' </summary>
    Public Function GetCentroid(ByRef Cy As Single) As Single
        Dim CY1FORM As Short
        CY1FORM = CShort(Cy * 100)
        GetCentroid = Centroid(CY1FORM)
    End Function

    ''' <summary>
    ''' Maps the line's INLTYPE code to a display name from the resources: 0 manhole, 1 curb, 2
    ''' grate, 3 combination, 4 generic, 5 open headwall, 6 none, 7 drop curb, 8 drop grate, and any
    ''' other code also reads as manhole. The curb name is followed by the name of the DCurbOpening
    ''' enum value, a single setting with no line index, so every curb line shows the same opening
    ''' type.
    ''' </summary>
    Public Function GetInletType(ByRef X As Short) As String

        Select Case INLTYPE(X)
            Case 0 'Manhole
                GetInletType = My.Resources.StormApp_Manhole
            Case 1 'Curb
                GetInletType = My.Resources.Module1_Curb_ + EnumFuncs.EnumToString(GetType(DCurbOpeningType), DCurbOpening, True)
            Case 2 'Grate
                GetInletType = My.Resources.StormApp_Grate
            Case 3 'Combination
                GetInletType = My.Resources.Module1_Combination
            Case 4 'Generic
                GetInletType = My.Resources.StormApp_Generic
            Case 5 'Open Headwall
                GetInletType = My.Resources.Module1_OpenHeadwall
            Case 6 'None
                GetInletType = My.Resources.StormApp_None
            Case 7 'Drop Curb
                GetInletType = My.Resources.Module1_DropCurb
            Case 8 'Drop Grate
                GetInletType = My.Resources.Module1_DropGrate
            Case Else
                GetInletType = My.Resources.StormApp_Manhole
        End Select
    End Function

    ''' <summary>
    ''' Lays out plan coordinates for lines LineNo through LOP in increasing order, which works
    ''' because each line's downstream line has a lower number and so already has its end point. A
    ''' line's bearing is its downstream line's bearing plus its own deflection ANG in degrees, and
    ''' its start (XCRDD, YCRDD) is the downstream line's end; an outfall line keeps its stored
    ''' start and adds ANG to BEARING(0).
    ''' </summary>
    Public Sub ComputeCoords(ByRef LineNo As Short)
        For X = LineNo To LOP
            BEARING(X) = BEARING(DNSLN(X)) + ANG(X)
            If DNSLN(X) > 0 Then 'PREVIOUS X COORD BECOMES X START OF CURRENT LINE
                XCRDD(X) = XCRD(DNSLN(X))
                YCRDD(X) = YCRD(DNSLN(X))
            End If
            ' End point is the start moved RLC along the bearing with the Y term negated: a
            ' bearing of 0 moves +RLC in X, and a bearing of 90 leaves X alone and lowers Y by
            ' RLC.
            XCRD(X) = XCRDD(X) + RLC(X) * Math.Cos(BEARING(X) * PI / 180)
            YCRD(X) = YCRDD(X) + RLC(X) * Math.Sin(BEARING(X) * PI / 180) * -1
        Next
    End Sub

    ''' <summary>
    ''' Sizes line X as a circular pipe for the design velocity VD, then sets its upper and lower
    ''' inverts and its slope. The rise comes from the flow and is raised to the largest upstream
    ''' pipe unless PipeDecrease is set; the upper invert comes from the lower inverts of the lines
    ''' draining into X, the minimum cover MCV below ground and the slope limits. Because it reads
    ''' INVD and PRISE of those upstream lines, they need their values before X is designed.
    ''' </summary>
    Public Sub DESIGN3(ByRef X As Short)
        Dim RAD, DIA, SliceDia As Single, ManningNV As Single
        Dim DEL As Single
        Dim DNNV As Single
        ' Cover required at the lower end: none at an outfall line when MCVZeroOut is set,
        ' otherwise MCV; the upper end always uses MCV.
        If DNSLN(X) = 0 And MCVZeroOut Then
            DNNV = 0
        Else
            DNNV = MCV
        End If
        ' RAD is a diameter, not a radius: the one that carries one barrel's share QCH/Nb at
        ' velocity VD, from Q = V·π·D²/4. QCH 10, Nb 1 and VD 3 give √(40/(3π)), about 2.06.
        RAD = (QCH(X) / Nb(X) * 4 / (PI * VD)) ^ 0.5
        If Not GoMetric Then 'English units
            DIA = RAD * InchPerFt
            ' English sizes round down to a multiple of 6 at 37.5 and above and to a multiple of 3
            ' below, so a computed 40 gives 36 and 24.7 gives 24. OMIT21, OMIT27 and OMIT33 push
            ' an excluded size down one 3-step (22 gives 21, or 18 with OMIT21), then MNPS and
            ' MXPS clamp it, and PRISE stores the size divided by InchPerFt.
            If DIA >= 37.5 Then
                SliceDia = VB.Int(DIA / 6)
                SliceDia = SliceDia * 6
            Else
                SliceDia = VB.Int(DIA / 3)
                SliceDia = SliceDia * 3
            End If
            If SliceDia = 21 And OMIT21 Then SliceDia = 18
            If SliceDia = 27 And OMIT27 Then SliceDia = 24
            If SliceDia = 33 And OMIT33 Then SliceDia = 30
            If SliceDia < MNPS Then SliceDia = MNPS
            If SliceDia > MXPS Then SliceDia = MXPS
            PRISE(X) = SliceDia / InchPerFt
            PSPAN(X) = PRISE(X)
        Else 'Metric
            ' Metric sizing passes the diameter times 1000 to GetProperMetricPipeSize and stores
            ' the result divided by 1000; the same MNPS and MXPS clamp applies, but there are no
            ' omitted sizes.
            SliceDia = GetProperMetricPipeSize(RAD * 1000)
            If SliceDia < MNPS Then SliceDia = MNPS
            If SliceDia > MXPS Then SliceDia = MXPS
            PRISE(X) = SliceDia / 1000
            PSPAN(X) = PRISE(X)
        End If
        ' DESIGN3 always produces a circular line with span equal to rise.
        LTYPE(X) = LineType.StormApp_Cir

        ManningNV = CSng((ManDia * NVC(X) * QCH(X) / RAD ^ 2.67) ^ 2)
        If ManningNV * 100 < MinSlope Then
            DEL = MinSlope / 100
        End If
        ' Unless PipeDecrease is set, X takes the largest rise among lines draining into it so it
        ' is never smaller than an upstream pipe; Y can start at X because only higher-numbered
        ' lines drain into X.
        If Not PipeDecrease Then
            For Y As Short = X To LOP
                If DNSLN(Y) = X And PRISE(Y) > PRISE(X) Then
                    PRISE(X) = PRISE(Y)
                End If
            Next Y
        End If
        INVU(X) = 0
        INVU(X) = 0
        Dim ProHeight1 As Single
        ' ProHeight1 chooses how an upstream pipe's lower end meets X: with ALIGN 0 it is 1 and
        ' X's upper invert sits at INVD(Y) + PRISE(Y) - PRISE(X), lining up the crowns; otherwise
        ' it is 0 and the inverts line up. A 2.0 upstream pipe at invert 100 meeting a 2.5 line X
        ' gives 99.5 with ALIGN 0 and 100 otherwise.
        If ALIGN = 0 Then ProHeight1 = 1 Else ProHeight1 = 0
        ' Each line Y draining into X offers an upper invert for X and the lowest is kept, the
        ' first offer being taken while INVU(X) is still 0. X equal to LOP has no line draining
        ' into it, so it simply gets ground GE minus cover minus rise.
        For Y As Short = 1 To LOP
            If X = LOP Then INVU(X) = GE(X) - MCV - PRISE(X)
            If DNSLN(Y) = X And INVU(X) <> 0 Then
                If INVD(Y) + (PRISE(Y) - PRISE(X)) * ProHeight1 < INVU(X) Then INVU(X) = INVD(Y) + (PRISE(Y) - PRISE(X)) * ProHeight1
            End If


            If DNSLN(Y) = X And INVU(X) = 0 Then INVU(X) = INVD(Y) + (PRISE(Y) - PRISE(X)) * ProHeight1

            ' When an upstream pipe of the same rise would meet X at exactly the same invert, X is
            ' lowered by ELEVDROP so there is a drop between the two.
            If DNSLN(Y) = X And INVU(X) <> 0 And INVD(Y) = INVU(X) And PRISE(X) = PRISE(Y) Then INVU(X) = INVD(Y) - ELEVDROP

        Next

        ' With no upstream line the upper invert starts at ground minus cover minus rise. A
        ' negative value is raised to 0, and then INVU is lowered to the cover limit whenever it
        ' sits above it; that step runs last, so cover wins over alignment with upstream lines.
        If INVU(X) = 0 Then INVU(X) = GE(X) - MCV - PRISE(X)
        If INVU(X) < 0 Then INVU(X) = 0
        If GE(X) - MCV - PRISE(X) < INVU(X) Then INVU(X) = GE(X) - MCV - PRISE(X)
        ' Without FollowGrade the slope is the one Manning's equation needs for velocity VD in the
        ' full pipe: ManningNV becomes the full hydraulic radius (area times Nb over perimeter
        ' π·PRISE) raised to 0.667, SLINV = (VD·n/(ManEq·R^0.667))², floored at MinSlope percent.
        If Not FollowGrade Then
            ManningNV = CSng(0.25 * PI * PRISE(X) * PSPAN(X)) * Nb(X) / (PI * PRISE(X))
            ManningNV = CSng(Math.Pow(ManningNV, 0.667))
            SLINV(X) = CSng(VD * NVC(X) / (ManEq * ManningNV))
            SLINV(X) = CSng(SLINV(X) ^ 2)
            If SLINV(X) * 100 < MinSlope Then SLINV(X) = MinSlope / 100
            ' The lower invert drops RLC·SLINV below the upper one; if that leaves too little
            ' cover under the downstream ground GED, both ends move down by the shortfall u2,
            ' which keeps the slope.
            INVD(X) = CSng(INVU(X) - RLC(X) * SLINV(X))
            If GED(X) - DNNV - PRISE(X) < INVD(X) Then
                Dim u2 As Single
                u2 = INVD(X) - (GED(X) - DNNV - PRISE(X))
                INVU(X) = INVU(X) - u2
                INVD(X) = INVD(X) - u2
            End If
        Else
            ' With FollowGrade the line drops at MinSlope percent unless the downstream cover
            ' limit is lower, in which case it goes down to that limit; the slope is then capped
            ' at MaxSlope percent and cover checked again. INVU 100, RLC 200, MinSlope 0.5 and a
            ' cover limit of 97 give INVD 97 and slope 0.015; MaxSlope 1 cuts that to 0.01 and
            ' INVD 98, and the shortfall of 1 then moves both ends to 99 and 97.
            If GED(X) - DNNV - PRISE(X) < INVU(X) - RLC(X) * MinSlope * 0.01 Then
                INVD(X) = GED(X) - DNNV - PRISE(X)
            Else
                INVD(X) = CSng(INVU(X) - RLC(X) * MinSlope * 0.01)
            End If
            SLINV(X) = (INVU(X) - INVD(X)) / RLC(X)
            If MaxSlope * 0.01 < SLINV(X) Then
                SLINV(X) = MaxSlope * 0.01
                INVD(X) = INVU(X) - RLC(X) * SLINV(X)
            End If
            If GED(X) - DNNV - PRISE(X) < INVD(X) Then
                Dim u2 As Single
                u2 = INVD(X) - (GED(X) - DNNV - PRISE(X))
                INVU(X) = INVU(X) - u2
                INVD(X) = INVD(X) - u2
            End If
        End If


    End Sub

    ''' <summary>
    ''' Checks input before a run: a return period for rational-method lines, IDF values for that
    ''' period, and each line's length, n value, downstream number and inlet geometry, filling blank
    ''' inlet values from the design defaults as it goes. Any failure shows a message, sets CAP to
    ''' 10 and returns at once, so lower-numbered lines are neither checked nor defaulted.
    ''' </summary>
    Public Sub DataCheck()


        'Make sure Line Storm Peak Flow Times are specified
        Dim Msg As String = My.Resources.Module1_Data_Warning
        ' ProF holds the B value (B1, B2, ...) of the chosen return period, used only to see
        ' whether that period has IDF data.
        Dim ProF As Single
        ' If any line has area, runoff coefficient and inlet time all positive while the return
        ' period is below 1, the user is asked once: No sets CAP to 10 and quits, Yes ends the
        ' search and the run goes on, with FlowCalc then adding no rational flow.
        For J = 1 To LOP
            If A(J) > 0 And RC(J) > 0 And INTM(J) > 0 Then
                If HHVal(CStr(RTNP)) < 1 Then
                    If MsgBox(My.Resources.Module1_No_frequency_specified__All_Rational_method_flow_data_will_be_ignored__Okay_to_continue_,
                              MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, Msg) = MsgBoxResult.No Then
                        CAP = 10
                        Exit Sub
                    Else
                        Exit For
                    End If
                End If
            End If
        Next

        'Make sure IDF is specified for return periods that are specified
        ProF = 0
        ' h1 is the return period; only 1, 2, 3, 5, 10, 25, 50 and 100 have B values, so any other
        ' period leaves ProF at 0.
        If IsNumeric(RTNP) Then
            Dim h1 As Single = HHVal(CStr(RTNP))
            If h1 = 1 Then
                ProF = B1
            ElseIf h1 = 2 Then
                ProF = B2
            ElseIf h1 = 3 Then
                ProF = B3
            ElseIf h1 = 5 Then
                ProF = B5
            ElseIf h1 = 10 Then
                ProF = B10
            ElseIf h1 = 25 Then
                ProF = B25
            ElseIf h1 = 50 Then
                ProF = B50
            ElseIf h1 = 100 Then
                ProF = B100
            End If
        End If
        ' A positive return period without a positive B value, such as a period of 7, stops the
        ' run; a period of 0 or below passes, and FlowCalc then uses zero intensity.
        If ProF <= 0 And HHVal(CStr(RTNP)) > 0 Then
            MsgBox(My.Resources.Module1_Invalid_Return_Period__Check_IDF_Curves_, MsgBoxStyle.Critical, Msg)
            CAP = 10
            Exit Sub
        End If

        Msg = My.Resources.StormApp_Data_Error

        For X = LOP To 1 Step -1
            If RLC(X) <= 0 Then
                MsgBox(String.Format(My.Resources.Module1_Line__0____Line_length_must_be_greater_than_0_, Str(X)), MsgBoxStyle.Critical, Msg)
                CAP = 10 : Exit Sub
            End If
            ' n must lie in (0, 1]; CapacityCalc's capacity formulas divide by it.
            If NVC(X) <= 0 Or NVC(X) > 1 Then
                MsgBox(String.Format(My.Resources.Module1_Line__0____Invalid_n_Value_, Str(X)), MsgBoxStyle.Critical, Msg)
                CAP = 10 : Exit Sub
            End If
            If X = 1 Then
                DNSLN(X) = 0
            Else


                If DNSLN(X) >= X Then
                    MsgBox(String.Format(My.Resources.Module1_Line__0____Invalid_downstream_line_number_, Str(X)), MsgBoxStyle.Critical, Msg)
                    CAP = 10 : Exit Sub
                End If
            End If
            ' With CAP equal to 4 only line LOP's length, n value and downstream number are
            ' checked before the loop ends, and no inlet data is looked at.
            If CAP = 4 Then Exit For


            ' Drop curb (7) and open headwall (5) inlets are always treated as in sag, whatever
            ' INLSAG held.
            If INLTYPE(X) = 7 Or INLTYPE(X) = 5 Then INLSAG(X) = 1

            Select Case INLTYPE(X)
                Case 1, 2, 3, 4, 8 'Curb, Grate, Combination, Generic and Drop Grate inlets need some information
                    ' A blank or non-positive value takes its design default (DGutterWidth, DSx,
                    ' DSw, DGutterNv) and is only an error when that default is not positive
                    ' either.
                    If INGW(X) <= 0 Then INGW(X) = DGutterWidth
                    If INGW(X) <= 0 Then
                        MsgBox(String.Format(My.Resources.Module1_Line__0____Inlet__Gutter_width_must_be_greater_than_0_, Str(X)), MsgBoxStyle.Critical, Msg)
                        CAP = 10 : Exit Sub
                    Else


                        ' INLSAG 0 means on grade and needs gutter n, both cross slopes and a
                        ' positive longitudinal slope INGS; INLSAG 1 means in sag and needs only
                        ' the cross slopes; any other INLSAG skips these checks.
                        Select Case INLSAG(X)
                            Case 0 'ON GRADE
                                If INSX(X) <= 0 Then INSX(X) = DSx 'ROAD CROSS SLOPE DEFAULT
                                If INSW(X) <= 0 Then INSW(X) = DSw 'GUTTER CROSS SLOPE DEFAULT
                                If GUTTERNV(X) <= 0 Then GUTTERNV(X) = DGutterNv
                                If GUTTERNV(X) <= 0 Then
                                    MsgBox(String.Format(My.Resources.Module1_Line__0____Inlet_on_grade__Invalid_gutter_n_value_, Str(X)), MsgBoxStyle.Critical, Msg)
                                    CAP = 10 : Exit Sub
                                End If
                                If INSX(X) <= 0 Then
                                    MsgBox(String.Format(My.Resources.Module1_Line__0____Inlet_on_grade__Road_cross_slope_Sx_must_be___0_, Str(X)), MsgBoxStyle.Critical, Msg)
                                    CAP = 10 : Exit Sub
                                End If
                                If INSW(X) <= 0 Then
                                    MsgBox(String.Format(My.Resources.Module1_Line__0____Inlet_on_grade__Gutter_cross_slope_Sw_must_be___0_, Str(X)), MsgBoxStyle.Critical, Msg)
                                    CAP = 10 : Exit Sub
                                End If
                                If INGS(X) <= 0 Then
                                    MsgBox(String.Format(My.Resources.Module1_Line__0____Inlet_on_grade__Longitudinal_gutter_slope_must_be___0__See_Inlets_tab__Long__Slope_, Str(X)), MsgBoxStyle.Critical, Msg)
                                    CAP = 10 : Exit Sub
                                End If

                            Case 1 'IN SAG (Curb-opening and combination inlet only)
                                ' Inlets in sag have no longitudinal gutter slope, so any entered
                                ' value is cleared.
                                INGS(X) = 0
                                If INSX(X) <= 0 Then INSX(X) = DSx
                                If INSW(X) <= 0 Then INSW(X) = DSw
                                If INSX(X) <= 0 Then
                                    MsgBox(String.Format(My.Resources.Module1_Line__0____Inlet_in_sag__c_g___Road_cross_slope_Sx_must_be_greater_than_0_, Str(X)), MsgBoxStyle.Critical, Msg)
                                    CAP = 10
                                    Exit Sub
                                End If
                                If INSW(X) <= 0 Then
                                    MsgBox(String.Format(My.Resources.Module1_Line__0____Inlet_in_sag__c_g___Gutter_cross_slope_Sw_must_be_greater_than_0_, Str(X)), MsgBoxStyle.Critical, Msg)
                                    CAP = 10
                                    Exit Sub
                                End If
                        End Select
                    End If
            End Select

            'Check for inlet errors
            Select Case INLTYPE(X)
                ' Curb-type inlets (1 curb, 7 drop curb) need a throat height, grate-type ones (2
                ' grate, 8 drop grate) a grate width, and combination inlets (3) both; each takes
                ' its default when blank.
                Case 1, 7 'Curb
                    If INTH(X) <= 0 Then INTH(X) = DThroatHt
                    If INTH(X) <= 0 Then
                        MsgBox(String.Format(My.Resources.Module1_Line__0____Curb_inlet__Throat_height_must_be___0_, Str(X)), MsgBoxStyle.Critical, Msg)
                        CAP = 10 : Exit Sub
                    End If
                Case 2, 8 'Grate
                    If GTW(X) <= 0 Then GTW(X) = DGrateWidth
                    If GTW(X) <= 0 Then
                        MsgBox(String.Format(My.Resources.Module1_Line__0____Grate_inlet__Grate_width_must_be___0_, Str(X)), MsgBoxStyle.Critical, Msg)
                        CAP = 10 : Exit Sub
                    End If
                Case 3 'Combination
                    If GTW(X) <= 0 Then GTW(X) = DGrateWidth
                    If GTW(X) <= 0 Then
                        MsgBox(String.Format(My.Resources.Module1_Line__0____Combination_inlet__Grate_width_must_be___0_, Str(X)), MsgBoxStyle.Critical, Msg)
                        CAP = 10 : Exit Sub
                    End If
                    If INTH(X) <= 0 Then INTH(X) = DThroatHt
                    If INTH(X) <= 0 Then
                        MsgBox(String.Format(My.Resources.Module1_Line__0____Combination_inlet__Throat_height_must_be_greater_than_0_, Str(X)), MsgBoxStyle.Critical, Msg)
                        CAP = 10 : Exit Sub
                    End If
            End Select

        Next
    End Sub


    ''' <summary>
    ''' Computes each line's flow QCH from known flows plus the rational method: drainage areas and
    ''' C×A are summed down the tree, each line's time of concentration becomes an intensity from
    ''' the IDF equation, and the runoff is added. Arrays are cleared and INLETCALC runs once; when
    ''' CAP is 1 the flow pass from label 1010 runs a second time with pipe travel times from
    ''' full-flow velocity. A runtime error jumps to oops, which reports J and sets ErrorCalcStop.
    ''' </summary>
    Public Sub FlowCalc()
        Dim Tc1 As Single
        Dim ProF, ARF As Single
        Dim counter As Short
        Dim DoneAgain As Short
        ' ReDim without Preserve, so every summary array starts at zero on each call; PIPTM is
        ' reset only here, so the times set for the second pass survive the jump back to 1010.
        ReDim SUMA(Max)
        ReDim SUMCA(Max)
        ReDim SUMDA1(Max)
        ReDim SUMDA2(Max)
        ReDim SUMDA3(Max)
        ReDim PIPTM(Max)
        ReDim QCH(Max)
        ReDim TC(Max)
        ReDim QBY(Max)
        ReDim QIN(Max)

        On Error GoTo oops
        INLETCALC()
1010:
        If Not UseInletCaptured Then
            If AddKnownQs Then
                For J = LOP To 1 Step -1
                    QCH(J) = DQ(J)
                    For N As Short = 2 To LOP
                        If DNSLN(N) = J Then QCH(J) = QCH(J) + QCH(N)
                    Next N
                Next J
            Else
                For J = 1 To LOP
                    QCH(J) = DQ(J)
                Next J
            End If
        End If

        ' Each line starts its totals with its own area A, C×A and DA1 to DA3; upstream totals are
        ' added in the next loop.
        For J = 1 To LOP
            SUMA(J) = A(J)
            SUMCA(J) = RC(J) * A(J)
            SUMDA1(J) = DA1(J)
            SUMDA2(J) = DA2(J)
            SUMDA3(J) = DA3(J)

            ' Pipe travel time PIPTM is length over velocity in minutes, RLC/(60·V): for CAP 2
            ' with SYST above 1 the average of the two end velocities, otherwise VD, except that
            ' the second CAP 1 pass keeps the full-flow times set below. RLC 300 at VD 3 gives
            ' about 1.67. SupressTc zeroes every travel time.
            If CAP = 2 And SYST > 1 Then
                ProF = (VDN(J) + VUP(J)) / 2
                PIPTM(J) = RLC(J) / (60 * ProF)
            Else
                If Not ((DoneAgain = 1) And (CAP = 1)) Then PIPTM(J) = RLC(J) / (60 * VD)
            End If
            If SupressTc Then PIPTM(J) = 0
        Next J

        ' Working down from LOP, each line adds the already-final totals of the lines draining
        ' into it. Its time of concentration is the largest TC + PIPTM among those lines but never
        ' below its own inlet time INTM, and a line with none draining into it uses INTM. Upstream
        ' lines at 10 + 2 and 8 + 5 with INTM 5 give 13; with INTM 15 they give 15.
        For J = LOP To 1 Step -1
            counter = 0
            Dim SUMFLO As Single
            SUMFLO = 0
            For N As Short = 2 To LOP
                If DNSLN(N) = J Then
                    SUMA(J) = SUMA(J) + SUMA(N)
                    SUMCA(J) = SUMCA(J) + SUMCA(N)
                    SUMDA1(J) = SUMDA1(J) + SUMDA1(N)
                    SUMDA2(J) = SUMDA2(J) + SUMDA2(N)
                    SUMDA3(J) = SUMDA3(J) + SUMDA3(N)
                    If PIPTM(N) + TC(N) > SUMFLO Then
                        SUMFLO = TC(N) + PIPTM(N)
                        counter = 1
                    Else
                        counter = 1
                    End If
                End If
            Next N
            If counter = 0 Then TC(J) = INTM(J)
            If counter = 1 Then TC(J) = SUMFLO
            If counter = 1 And TC(J) < INTM(J) Then TC(J) = INTM(J)
        Next J

        ' Intensity for each line with a positive TC, using at least MinTc. The FHA form is i =
        ' B/(Tc + D)^E, so B 100, D 10, E 0.8 and Tc 15 give 100/25^0.8, about 7.6; the other form
        ' is a cubic in ARF, which is Math.Log(Tc1) over Math.Log(2.718282), very nearly ln Tc1.
        ' Each return period has its own B, D, E and F set, and any other period gives 0.
        For J = LOP To 1 Step -1
            If TC(J) > 0 Then
                If TC(J) < MinTc Then Tc1 = MinTc Else Tc1 = TC(J)

                ProF = HHVal(CStr(RTNP))
                If ProF = 1 Then
                    If IDFType = IntensityDurationFrequencyType.StormApp_FHA Then   'Use pure FHA equation
                        i(J) = B1 / (Tc1 + D1) ^ E1
                    Else 'NRCS - log-polynomial equation
                        ARF = Math.Log(Tc1) / Math.Log(2.718282)
                        i(J) = B1 + D1 * ARF + E1 * ARF ^ 2 + F1 * ARF ^ 3
                    End If
                ElseIf ProF = 2 Then
                    If IDFType = IntensityDurationFrequencyType.StormApp_FHA Then   'Use pure FHA equation
                        i(J) = B2 / (Tc1 + D2) ^ E2
                    Else 'NRCS - log-polynomial equation
                        ARF = Math.Log(Tc1) / Math.Log(2.718282)
                        i(J) = B2 + D2 * ARF + E2 * ARF ^ 2 + F2 * ARF ^ 3
                    End If
                ElseIf ProF = 3 Then
                    If IDFType = IntensityDurationFrequencyType.StormApp_FHA Then   'Use pure FHA equation
                        i(J) = B3 / (Tc1 + D3) ^ E3
                    Else 'NRCS - log-polynomial equation
                        ARF = Math.Log(Tc1) / Math.Log(2.718282)
                        i(J) = B3 + D3 * ARF + E3 * ARF ^ 2 + F3 * ARF ^ 3
                    End If
                ElseIf ProF = 5 Then
                    If IDFType = IntensityDurationFrequencyType.StormApp_FHA Then   'Use pure FHA equation
                        i(J) = B5 / (Tc1 + D5) ^ E5
                    Else 'NRCS - log-polynomial equation
                        ARF = Math.Log(Tc1) / Math.Log(2.718282)
                        i(J) = B5 + D5 * ARF + E5 * ARF ^ 2 + F5 * ARF ^ 3
                    End If
                ElseIf ProF = 10 Then
                    If IDFType = IntensityDurationFrequencyType.StormApp_FHA Then   'Use pure FHA equation
                        i(J) = B10 / (Tc1 + D10) ^ E10
                    Else 'NRCS - log-polynomial equation
                        ARF = Math.Log(Tc1) / Math.Log(2.718282)
                        i(J) = B10 + D10 * ARF + E10 * ARF ^ 2 + F10 * ARF ^ 3
                    End If
                ElseIf ProF = 25 Then
                    If IDFType = IntensityDurationFrequencyType.StormApp_FHA Then   'Use pure FHA equation
                        i(J) = B25 / (Tc1 + D25) ^ E25
                    Else 'NRCS - log-polynomial equation
                        ARF = Math.Log(Tc1) / Math.Log(2.718282)
                        i(J) = B25 + D25 * ARF + E25 * ARF ^ 2 + F25 * ARF ^ 3
                    End If
                ElseIf ProF = 50 Then
                    If IDFType = IntensityDurationFrequencyType.StormApp_FHA Then   'Use pure FHA equation
                        i(J) = B50 / (Tc1 + D50) ^ E50
                    Else 'NRCS - log-polynomial equation
                        ARF = Math.Log(Tc1) / Math.Log(2.718282)
                        i(J) = B50 + D50 * ARF + E50 * ARF ^ 2 + F50 * ARF ^ 3
                    End If
                ElseIf ProF = 100 Then
                    If IDFType = IntensityDurationFrequencyType.StormApp_FHA Then   'Use pure FHA equation
                        i(J) = B100 / (Tc1 + D100) ^ E100
                    Else 'NRCS - log-polynomial equation
                        ARF = Math.Log(Tc1) / Math.Log(2.718282)
                        i(J) = B100 + D100 * ARF + E100 * ARF ^ 2 + F100 * ARF ^ 3
                    End If
                Else
                    i(J) = 0
                End If
                ' Rational runoff, accumulated C×A times intensity times RatK, is added as an
                ' absolute value on top of any known flow; a line with no C×A has its intensity
                ' reported as 0.
                QCH(J) = QCH(J) + Math.Abs(SUMCA(J) * i(J) * RatK)
                If SUMCA(J) = 0 Then i(J) = 0
            End If
        Next J
        ' With UseInletCaptured the flows found above are discarded and QCH becomes QC, summed
        ' down the tree the same way as known flows.
        If UseInletCaptured Then
            ReDim QCH(Max)
            For J = LOP To 1 Step -1
                QCH(J) = QC(J)
                For N As Short = 2 To LOP
                    If DNSLN(N) = J Then QCH(J) = QCH(J) + QCH(N)
                Next N
            Next J
        End If


        ' First CAP 1 pass only: each sized line gets a travel time from its flow over its full
        ' area (box H·W, ellipse and round π/4·H·W, times Nb). A 2 × 2 round line carrying 12.57
        ' runs at 4, so RLC 240 takes 1 minute.
        If CAP = 1 And DoneAgain = 0 Then
            For J = 1 To LOP
                If PRISE(J) > 0 And PSPAN(J) > 0 Then
                    Select Case LTYPE(J)
                        Case LineType.StormApp_Box
                            AREAFULL = PRISE(J) * PSPAN(J)
                        Case LineType.StormApp_Ell
                            AREAFULL = CSng(0.25 * PI * PRISE(J) * PSPAN(J))
                        Case Else
                            AREAFULL = CSng(0.25 * PI * PRISE(J) * PSPAN(J)) 'full area for round pipe
                    End Select
                    AREAFULL = AREAFULL * Nb(J)
                    If AREAFULL > 0 Then
                        ProF = QCH(J) / AREAFULL
                        If Not SupressTc Then
                            PIPTM(J) = RLC(J) / (60 * ProF)
                        Else
                            PIPTM(J) = 0
                        End If
                    End If
                End If
            Next J

            'force a repeat of calculations for upstream branches with newly computed Tcp
            DoneAgain = 1
            ' QCH and TC are cleared so the second pass rebuilds them, PIPTM keeps the full-flow
            ' times, and INLETCALC is not run again; DoneAgain 1 keeps this block from running a
            ' third time.
            ReDim QCH(Max)
            ReDim TC(Max)
            GoTo 1010
        End If
        DoneAgain = 0
        On Error GoTo 0
        Exit Sub

' Reached from any runtime error after On Error GoTo oops; J is whatever the module-level counter
' held when the error was raised, and a tip about captured flows is appended when UseInletCaptured
' is on.
oops:
        Msg = String.Format(My.Resources.Module1_An_error_occurred_during_flow_calculations_on_Line__0___Please_check_line_Flow_Data_and_or_IDF_curves_for_integrity_, J)
        If UseInletCaptured Then
            Msg += My.Resources.StormApp__Tip___Use_inlet_captured_flows__has_been_set_to_On_in_the_Design_Codes__You_might_need_to_set_this_to_Off_as_only_inlets_will_be_able_to_capture_flow_
        End If
        MsgBox(Msg, MsgBoxStyle.Critical, My.Resources.Module1_Flow_Calculation_Error)
        ErrorCalcStop = True
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Checks and sizes lines START to ENDD (the designing range when Designing, else all lines):
    ''' it fills a default shape, size and inverts where missing, recomputes each slope from the
    ''' inverts and stores the full-flow capacity in QCAP and QCH. Lines run in increasing order, so
    ''' a downstream line, having a lower number, already has its upper invert when its upstream
    ''' lines need it.
    ''' </summary>
    Public Sub CapacityCalc()
        Dim DNINV, ManningNV As Single
        Dim WPFULL, RFULL As Single
        On Error GoTo oops
        If Designing Then
            START = DesigningLine
            ENDD = DesigningLine2
        Else
            START = 1
            ENDD = LOP
        End If

        For X = START To ENDD

            'Make sure depth and carrying capacity is based on defaults if user
            'does not assign values
            If LTYPE(X) = LineType.[NONE] Then LTYPE(X) = LineType.StormApp_Cir
            ' A blank size becomes the minimum pipe size MNPS divided by InchPerFt, as DESIGN3
            ' stores English sizes.
            If PRISE(X) <= 0 Then
                PRISE(X) = MNPS / InchPerFt
                PSPAN(X) = PRISE(X)
            End If
            If X = 1 And INVD(X) = 0 Then INVD(X) = HGDN(X) - PRISE(X)
            If INVD(1) <= 0 And HGDN(X) = 0 Then INVD(1) = 0.001
            ' A line with no upper invert gets the slope that gives velocity VD when full, as in
            ' DESIGN3, floored at MinSlope percent, and its inverts are built from the downstream
            ' line: crowns line up when ALIGN is 0, inverts when ALIGN is 1.
            If INVU(X) = 0 Then
                ManningNV = CSng(0.25 * PI * PRISE(X) * PSPAN(X)) * Nb(X) / (PI * PRISE(X))
                ManningNV = CSng(Math.Pow(ManningNV, 0.667))
                SLINV(X) = CSng(VD * NVC(X) / (ManEq * ManningNV))
                SLINV(X) = CSng(SLINV(X) ^ 2)
                If SLINV(X) * 100 < MinSlope Then SLINV(X) = MinSlope / 100
                If X = 1 Then
                    INVU(X) = INVD(X) + RLC(X) * SLINV(X)
                Else
                    ' DNINV is the downstream line's upper invert, already set by the increasing
                    ' order when that line is in range; in designing mode a downstream line
                    ' outside START..ENDD supplies whatever it holds. ELEVDROP is added when the
                    ' two rises match.
                    DNINV = INVU(DNSLN(X))
                    If PRISE(X) = PRISE(DNSLN(X)) Then DNINV = DNINV + ELEVDROP
                    If INVD(X) = 0 And ALIGN = 0 Then INVD(X) = DNINV + PRISE(DNSLN(X)) - PRISE(X)
                    If INVD(X) = 0 And ALIGN = 1 Then INVD(X) = DNINV
                    INVU(X) = INVD(X) + RLC(X) * SLINV(X)
                End If
            End If
            ' Slope always comes from the final inverts, replacing any entered slope; RLC must be
            ' non-zero, which DataCheck requires.
            SLINV(X) = (INVU(X) - INVD(X)) / RLC(X)


            ' Full-flow capacity by Manning's equation per barrel, times Nb, with a flat or
            ' adverse slope giving 0. Box lines use hydraulic radius H·W/(2H + 2W), so a 2 × 3 box
            ' has area 6 and radius 0.6; elliptical lines use area π/4·H·W and perimeter π(H +
            ' W)/2. Other line types leave QCAP as it was.
            Select Case LTYPE(X)
                Case LineType.StormApp_Cir 'Capacity if using Mannings equation
                    If SLINV(X) > 0 Then
                        QCAP(X) = CSng(PRISE(X) ^ 2.667 * SLINV(X) ^ 0.5 / (NVC(X) * ManDia))
                        QCAP(X) = QCAP(X) * Nb(X)
                    Else
                        QCAP(X) = 0
                    End If
                Case LineType.StormApp_Box 'Capacity if using Mannings equation
                    If SLINV(X) > 0 Then
                        QCAP(X) = ManEq * (PRISE(X) * PSPAN(X)) * (PRISE(X) * PSPAN(X) / (2 * PRISE(X) + 2 * PSPAN(X))) ^ 0.667 * SLINV(X) ^ 0.5 / NVC(X)
                        QCAP(X) = QCAP(X) * Nb(X)
                    Else
                        QCAP(X) = 0
                    End If
                Case LineType.StormApp_Ell 'Capacity if using Manning's equation
                    AREAFULL = CSng(0.25 * PI * PRISE(X) * PSPAN(X))
                    WPFULL = CSng(PI * (PRISE(X) + PSPAN(X)) / 2)
                    RFULL = AREAFULL / WPFULL
                    If SLINV(X) > 0 Then
                        QCAP(X) = ManEq * AREAFULL * Math.Pow(RFULL, 0.667) * Math.Pow(SLINV(X), 0.5) / NVC(X)
                    Else
                        QCAP(X) = 0
                    End If
                    QCAP(X) = QCAP(X) * Nb(X)
            End Select
            ' QCH is overwritten with capacity, so after this call the flow arrays hold full
            ' capacities rather than design flows.
            QCH(X) = QCAP(X)

        Next X
        On Error GoTo 0
        Exit Sub
oops:
        Msg = String.Format(My.Resources.Module1_An_error_occurred_during_capacity_calculations_on_Line__0___Please_check_line_data_for_integrity_, X)
        MsgBox(Msg, MsgBoxStyle.Critical, My.Resources.StormApp_Calculation_Error)
        ErrorCalcStop = True
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Fills entries 0 through 100 of the table GetCentroid reads by relative depth × 100: values
    ''' climb from 0 at index 0 to 0.491 at index 99, and index 100 jumps to 1. SuperCrit multiplies
    ''' the looked-up value by the rise.
    ''' </summary>
    Public Sub LoadCentroid()
        Centroid(0) = 0
        Centroid(1) = 0.004
        Centroid(2) = 0.008
        Centroid(3) = 0.012
        Centroid(4) = 0.016
        Centroid(5) = 0.02
        Centroid(6) = 0.024
        Centroid(7) = 0.028
        Centroid(8) = 0.032
        Centroid(9) = 0.036
        Centroid(10) = 0.04
        Centroid(11) = 0.044
        Centroid(12) = 0.049
        Centroid(13) = 0.053
        Centroid(14) = 0.057
        Centroid(15) = 0.061
        Centroid(16) = 0.065
        Centroid(17) = 0.069
        Centroid(18) = 0.073
        Centroid(19) = 0.077
        Centroid(20) = 0.082
        Centroid(21) = 0.086
        Centroid(22) = 0.09
        Centroid(23) = 0.094
        Centroid(24) = 0.098
        Centroid(25) = 0.103
        Centroid(26) = 0.107
        Centroid(27) = 0.111
        Centroid(28) = 0.115
        Centroid(29) = 0.119
        Centroid(30) = 0.124
        Centroid(31) = 0.128
        Centroid(32) = 0.132
        Centroid(33) = 0.137
        Centroid(34) = 0.141
        Centroid(35) = 0.145
        Centroid(36) = 0.15
        Centroid(37) = 0.154
        Centroid(38) = 0.158
        Centroid(39) = 0.163
        Centroid(40) = 0.167
        Centroid(41) = 0.172
        Centroid(42) = 0.176
        Centroid(43) = 0.181
        Centroid(44) = 0.185
        Centroid(45) = 0.189
        Centroid(46) = 0.194
        Centroid(47) = 0.199
        Centroid(48) = 0.203
        Centroid(49) = 0.208
        Centroid(50) = 0.212
        Centroid(51) = 0.217
        Centroid(52) = 0.221
        Centroid(53) = 0.226
        Centroid(54) = 0.231
        Centroid(55) = 0.235
        Centroid(56) = 0.24
        Centroid(57) = 0.245
        Centroid(58) = 0.25
        Centroid(59) = 0.254
        Centroid(60) = 0.259
        Centroid(61) = 0.264
        Centroid(62) = 0.269
        Centroid(63) = 0.274
        Centroid(64) = 0.279
        Centroid(65) = 0.284
        Centroid(66) = 0.289
        Centroid(67) = 0.294
        Centroid(68) = 0.299
        Centroid(69) = 0.304
        Centroid(70) = 0.309
        Centroid(71) = 0.314
        Centroid(72) = 0.32
        Centroid(73) = 0.325
        Centroid(74) = 0.33
        Centroid(75) = 0.336
        Centroid(76) = 0.341
        Centroid(77) = 0.347
        Centroid(78) = 0.352
        Centroid(79) = 0.358
        Centroid(80) = 0.363
        Centroid(81) = 0.369
        Centroid(82) = 0.375
        Centroid(83) = 0.381
        Centroid(84) = 0.387
        Centroid(85) = 0.393
        Centroid(86) = 0.399
        Centroid(87) = 0.405
        Centroid(88) = 0.411
        Centroid(89) = 0.418
        Centroid(90) = 0.424
        Centroid(91) = 0.431
        Centroid(92) = 0.438
        Centroid(93) = 0.445
        Centroid(94) = 0.452
        Centroid(95) = 0.459
        Centroid(96) = 0.466
        Centroid(97) = 0.474
        Centroid(98) = 0.482
        Centroid(99) = 0.491
        Centroid(100) = 1
    End Sub

    ''' <summary>
    ''' Moves line EL to number NL and renumbers other lines around it, by building a map L(old) =
    ''' new and then reloading each affected old line's record from TempStorm.tmp into its new slot.
    ''' UndoTemp runs first, and the file is read back in the field order fixed here, so that order
    ''' must match the file's layout.
    ''' </summary>
    Public Sub RenumberMe(ByRef EL As Short, ByRef NL As Short)
        Dim t4 As String = ""
        Dim dummy As Object = ""
        Dim t3 As Short
        Dim L() As Short
        Dim t5 As String = ""
        Dim t1, t2, t6, t7, TT As Short
        ' Nothing happens when the number does not change, and UndoTemp is not called.
        If EL = NL Then Exit Sub
        UndoTemp()
        Select Case NL
            ' Moving to a lower number: EL becomes NL, lines NL to EL - 1 shift up one, and every
            ' other line keeps its number. With EL 5 and NL 2, L maps 1→1, 2→3, 3→4, 4→5, 5→2 and
            ' 6→6.
            Case Is < EL
                'First renumber smaller lines up one (1 to 2, 2 to 3, etc)
                ReDim L(LOP)
                L(EL) = NL
                For t2 = NL To EL - 1
                    L(t2) = t2 + 1
                Next t2
                For X = 1 To LOP
                    If L(X) = 0 Then L(X) = X
                Next X
                ' Every old line from NL up is reloaded, unchanged ones too, because their
                ' downstream numbers are passed through L; the file is reopened and scanned from
                ' the top for each line.
                For t2 = NL To LOP
                    t3 = L(t2)
                    ' Errors while reading are ignored until On Error GoTo 0, so a short or
                    ' missing file leaves the remaining fields as they were.
                    On Error Resume Next

                    FileOpen(1, LocalRootFolderStormSewers & "\TempStorm.tmp", OpenMode.Input)
                    ' The file starts with one value read into t5 and the record count, followed
                    ' by one record per line in line order.
                    Input(1, t5)
                    Input(1, t1)
                    For X = 1 To t1

                        If X = t2 Then
                            ' Fields of the wanted record go straight into the new slot t3; line
                            ' type, structure type, Tc method and shallow velocity are read as
                            ' text into t4 and turned back into enum values.
                            Input(1, DQ(t3))

                            Input(1, DA1(t3))
                            Input(1, DA2(t3))
                            Input(1, DA3(t3))
                            Input(1, RC(t3))
                            Input(1, A(t3))
                            Input(1, INTM(t3))
                            Input(1, INL(t3))
                            Input(1, INTH(t3))
                            Input(1, DNINL(t3))
                            Input(1, INLTYPE(t3))
                            Input(1, INLSAG(t3))
                            Input(1, INLID(t3))
                            Input(1, DEPINL(t3))
                            Input(1, GUTTERNV(t3))
                            Input(1, GAREA(t3))
                            Input(1, GTL(t3))
                            Input(1, GTW(t3))
                            Input(1, INLCAP(t3))
                            Input(1, INGS(t3))
                            Input(1, INGW(t3))
                            Input(1, INSW(t3))
                            Input(1, INSX(t3))

                            Input(1, RLC(t3))
                            Input(1, INVD(t3))
                            Input(1, INVU(t3))
                            Input(1, SLINV(t3))
                            Input(1, NVC(t3))
                            Input(1, JL(t3))
                            Input(1, PRISE(t3))
                            Input(1, DNSLN(t3))

                            ' The stored downstream number is in old numbering, so it goes through
                            ' the map; an outfall's 0 stays 0 because L(0) is left at 0.
                            DNSLN(t3) = L(DNSLN(t3))

                            Input(1, ANG(t3))
                            Input(1, BEARING(t3))
                            Input(1, PSPAN(t3))
                            Input(1, GE(t3))
                            Input(1, GED(t3))
                            Input(1, LID(t3))
                            Input(1, t4)
                            LTYPE(t3) = EnumFuncs.StringToEnum(GetType(LineType), t4, False)
                            Input(1, XCRD(t3))
                            Input(1, XCRDD(t3))
                            Input(1, YCRD(t3))
                            Input(1, YCRDD(t3))
                            Input(1, USta(0, t3))
                            Input(1, USta(1, t3))
                            Input(1, t4)
                            StrType(t3) = EnumFuncs.StringToEnum(GetType(StructureType), t4, False)
                            Input(1, StrLen(t3))
                            Input(1, StrWid(t3))
                            Input(1, t4)
                            TcMethod(t3) = EnumFuncs.StringToEnum(GetType(TcMethodType), t4, False)

                            Input(1, Nb(t3))

                            For t7 = 1 To 3
                                Input(1, SHEETNV(t3, t7))
                                Input(1, SHEETFL(t3, t7))
                                Input(1, SHEETPRECIP(t3, t7))
                                Input(1, SHEETSLOPE(t3, t7))
                                Input(1, SHALLOWFL(t3, t7))
                                Input(1, SHALLOWSLOPE(t3, t7))
                                Input(1, t4)
                                SHALLOWVEL(t3, t7) = EnumFuncs.StringToEnum(GetType(ShallowVelType), t4, False)
                                Input(1, CHANNELAREA(t3, t7))
                                Input(1, CHANNELWP(t3, t7))
                                Input(1, CHANNELSLOPE(t3, t7))
                                Input(1, CHANNELNV(t3, t7))
                                Input(1, CHANNELFL(t3, t7))
                            Next t7
                        Else
                            ' Other records are read and discarded field by field to reach the
                            ' next one; the count here, 49 plus 12 for each of three sub-entries,
                            ' has to equal the number of fields read for the wanted record.
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, t5)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, t5)
                            Input(1, t5)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, t5)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, t5)
                            Input(1, dummy)

                            For t7 = 1 To 3
                                Input(1, dummy)
                                Input(1, dummy)
                                Input(1, dummy)
                                Input(1, dummy)
                                Input(1, dummy)
                                Input(1, dummy)
                                Input(1, dummy)
                                Input(1, dummy)
                                Input(1, dummy)
                                Input(1, dummy)
                                Input(1, dummy)
                                Input(1, dummy)
                            Next t7

                        End If
                    Next X

                    ' A second section follows, a count and that many groups of 11 values, all
                    ' skipped before the file is closed.
                    Input(1, t1)
                    For X = 1 To t1
                        Input(1, dummy)
                        Input(1, dummy)
                        Input(1, dummy)
                        Input(1, dummy)
                        Input(1, dummy)
                        Input(1, dummy)
                        Input(1, dummy)
                        Input(1, dummy)
                        Input(1, t5)
                        Input(1, dummy)
                        Input(1, dummy)
                    Next X
                    FileClose()
                    On Error GoTo 0
                Next t2
                ' Inlet links DNINL are remapped the same way, and one whose map entry is 0 is
                ' left alone.
                For X = 1 To LOP
                    If L(DNINL(X)) > 0 Then DNINL(X) = L(DNINL(X))
                Next X
            Case Else
                'First renumber smaller lines down one (2 to 1, 3 to 2, etc)
                ReDim L(LOP)
                ' Moving to a higher number. L(EL) = NL, and t1 tracks the last number handed out
                ' after NL.
                L(EL) = NL 'FIRST FLIP FAILED LINE TO LAUNCH BEHIND
                t1 = NL

                ' From EL upward, each line X draining into a line t2 that already has a new
                ' number gets the next number after t1, or keeps X when t2 maps to itself; X is
                ' above t2 because downstream lines have lower numbers.
                For t2 = EL To LOP 'NOW FOR EACH LINE BEFORE HIGH LINE
                    For X = t2 + 1 To LOP 'NOW RENUMBER LINES BEHIND IF THEY
                        If DNSLN(X) = t2 And L(t2) > 0 Then 'ENTER LAUNCH INTO L()
                            If L(t2) <> t2 Then
                                L(X) = t1 + 1
                            Else
                                L(X) = X
                            End If
                            t1 = t1 + 1 ' THEY ARE BRANCHES OF
                        End If 'NEXT HIGHER NUMBERED LINE BUT
                    Next X 'STILL LOWER THEN FAILED LINE
                Next t2
                ' The first line above EL still without a number takes EL, and TT records it as
                ' the start of the second numbering.
                For X = EL + 1 To LOP 'NOW SET FLUSH L() ENTRY TO FAILED LINE
                    If L(X) = 0 Then
                        L(X) = EL
                        TT = X
                        Exit For
                    End If
                Next X
                ' Lines from TT up that drain into a mapped line are numbered EL + 1, EL + 2 and
                ' so on, stopping once the next number would be NL.
                t1 = EL
                For t2 = TT To LOP
                    For X = EL + 1 To LOP
                        If DNSLN(X) = t2 And L(t2) > 0 And t1 + 1 <> NL Then
                            If L(t2) <> t2 Then
                                L(X) = t1 + 1
                            Else
                                L(X) = X
                            End If
                            t1 = t1 + 1
                        End If
                    Next X
                Next t2

                ' Lines below EL keep their numbers.
                For X = 1 To EL - 1
                    If L(X) = 0 Then L(X) = X
                Next X

                t6 = 0
                'Now immediate inferior lines
                For X = NL To LOP
                    If L(X) = 0 Then
                        For t3 = EL To LOP
                            t6 = 0
                            For t2 = 1 To LOP
                                If L(t2) = t3 Then t6 = 1
                            Next t2
                            If t6 = 0 Then L(X) = t3 : Exit For
                        Next t3
                    End If

                Next X

                ' Reloads every old line from EL up into its new slot with the same file scan,
                ' skipping and downstream remapping as the other branch.
                For t2 = EL To LOP
                    'Add old to new line numbers
                    t3 = L(t2)
                    On Error Resume Next 't3 HAS NEW LINE NO FOR OLD LINE NO t2
                    FileOpen(1, LocalRootFolderStormSewers & "\TempStorm.tmp", OpenMode.Input)
                    Input(1, t5)
                    Input(1, t1)
                    For X = 1 To t1
                        If X = t2 Then
                            Input(1, DQ(t3))
                            Input(1, DA1(t3))
                            Input(1, DA2(t3))
                            Input(1, DA3(t3))
                            Input(1, RC(t3))
                            Input(1, A(t3))
                            Input(1, INTM(t3))
                            Input(1, INL(t3))
                            Input(1, INTH(t3))
                            Input(1, DNINL(t3))
                            Input(1, INLTYPE(t3))
                            Input(1, INLSAG(t3))
                            Input(1, INLID(t3))
                            Input(1, DEPINL(t3))
                            Input(1, GUTTERNV(t3))
                            Input(1, GAREA(t3))
                            Input(1, GTL(t3))
                            Input(1, GTW(t3))
                            Input(1, INLCAP(t3))
                            Input(1, INGS(t3))
                            Input(1, INGW(t3))
                            Input(1, INSW(t3))
                            Input(1, INSX(t3))

                            Input(1, RLC(t3))
                            Input(1, INVD(t3))
                            Input(1, INVU(t3))
                            Input(1, SLINV(t3))
                            Input(1, NVC(t3))
                            Input(1, JL(t3))
                            Input(1, PRISE(t3))
                            Input(1, DNSLN(t3))
                            DNSLN(t3) = L(DNSLN(t3))
                            Input(1, ANG(t3))
                            Input(1, BEARING(t3))
                            Input(1, PSPAN(t3))
                            Input(1, GE(t3))
                            Input(1, GED(t3))
                            Input(1, LID(t3))
                            Input(1, t4)
                            LTYPE(t3) = EnumFuncs.StringToEnum(GetType(LineType), t4, False)
                            Input(1, XCRD(t3))
                            Input(1, XCRDD(t3))
                            Input(1, YCRD(t3))
                            Input(1, YCRDD(t3))
                            Input(1, USta(0, t3))
                            Input(1, USta(1, t3))
                            Input(1, t4)
                            StrType(t3) = EnumFuncs.StringToEnum(GetType(StructureType), t4, False)
                            Input(1, StrLen(t3))
                            Input(1, StrWid(t3))
                            Input(1, t4)
                            TcMethod(t3) = EnumFuncs.StringToEnum(GetType(TcMethodType), t4, False)
                            Input(1, Nb(t3))
                            For t7 = 1 To 3
                                Input(1, SHEETNV(t3, t7))
                                Input(1, SHEETFL(t3, t7))
                                Input(1, SHEETPRECIP(t3, t7))
                                Input(1, SHEETSLOPE(t3, t7))
                                Input(1, SHALLOWFL(t3, t7))
                                Input(1, SHALLOWSLOPE(t3, t7))
                                Input(1, t4)
                                SHALLOWVEL(t3, t7) = EnumFuncs.StringToEnum(GetType(ShallowVelType), t4, False)
                                Input(1, CHANNELAREA(t3, t7))
                                Input(1, CHANNELWP(t3, t7))
                                Input(1, CHANNELSLOPE(t3, t7))
                                Input(1, CHANNELNV(t3, t7))
                                Input(1, CHANNELFL(t3, t7))
                            Next t7
                        Else
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, t5)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, t5)
                            Input(1, t5)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, t5)
                            Input(1, dummy)
                            Input(1, dummy)
                            Input(1, t5)
                            Input(1, dummy)
                            For t7 = 1 To 3
                                Input(1, dummy)
                                Input(1, dummy)
                                Input(1, dummy)
                                Input(1, dummy)
                                Input(1, dummy)
                                Input(1, dummy)
                                Input(1, dummy)
                                Input(1, dummy)
                                Input(1, dummy)
                                Input(1, dummy)
                                Input(1, dummy)
                                Input(1, dummy)
                            Next t7
                        End If
                    Next X

                    ' Second section skipped as in the other branch.
                    Input(1, t1)
                    For X = 1 To t1
                        Input(1, dummy)
                        Input(1, dummy)
                        Input(1, dummy)
                        Input(1, dummy)
                        Input(1, dummy)
                        Input(1, dummy)
                        Input(1, dummy)
                        Input(1, dummy)
                        Input(1, t5)
                        Input(1, dummy)
                        Input(1, dummy)
                    Next X
                    FileClose()
                    On Error GoTo 0
                Next t2
                ' Inlet links are remapped as in the other branch.
                For X = 1 To LOP
                    If L(DNINL(X)) > 0 Then DNINL(X) = L(DNINL(X))
                Next X
        End Select
    End Sub


    ''' <summary>
    ''' Raises the hydraulic grade HGDN at the lower end of line X so that energy there, grade plus
    ''' velocity head, is not below the energy EGJ of the junction it drains into. HGDN is only ever
    ''' raised, circular and box lines are handled, and elliptical lines are left unchanged.
    ''' </summary>
    Public Sub StartingHG(ByRef X As Short)

        Select Case LTYPE(X)

            ' Circular line. Flowing full (depth at least the rise), velocity uses the full area
            ' and HGDN is raised to EGJ minus the velocity head when its energy falls short.
            ' Otherwise CRITICAL is called and the central angle X1 is stepped by 0.01 from TCR(X)
            ' + 0.01 toward 6.28, with depth D/2·(1 - cos(X1/2)) and area D²/8·(X1 - sin X1); X1 =
            ' π is half full and 2π full.
            Case LineType.StormApp_Cir
                Dim ds As Single
                Dim AREA As Single
                Dim VEL, EG1 As Single
                Dim X1, X2 As Single

                ' ds is the current depth of flow at the lower end, grade minus invert.
                ds = HGDN(X) - INVD(X)

                'If depth of flow DOWN is full diameter of pipe than EG = TEG at point X1
                If ds >= PRISE(X) Then
                    'determine flow area of pipe at full depth
                    AREA = PRISE(X) * PRISE(X) * 0.78525 * Nb(X)
                    'Determine velocity at point X1 which is down
                    VEL = QCH(X) / AREA
                    'determine EG at point X1
                    EG1 = HGDN(X)
                    'if computed EG1 is greater than or equal to TEG1 than ok
                    If EG1 + VEL ^ 2 / (2 * g) < EGJ(DNSLN(X)) Then
                        'otherwise the head at DN of line X will be the TE of DN line less velocity head
                        HGDN(X) = EGJ(DNSLN(X)) - VEL ^ 2 / (2 * g)
                    End If
                Else
                    'Determine initial thetai value that imparts 2% less area than a full circle
                    CRITICAL()
                    'Find head at point of maximum velocity ... can't just use brute force method in
                    ' finding depth resulting in max velocity. This ITERATION was the preferred method
                    'of doing this.
                    For X1 = TCR(X) + 0.01 To 6.28 Step 0.01
                        'Determine depth associated with X1
                        ds = PRISE(X) * 0.5 * (1 - Math.Cos(X1 * 0.5))
                        'Determine X2 which is elevation of hydraulic grade associated with max velocity
                        X2 = ds + INVD(X)
                        'determine area associated with this depth
                        AREA = PRISE(X) * PRISE(X) * 0.125 * (X1 - Math.Sin(X1))
                        ' Area is multiplied by Nb because QCH is the flow of all barrels
                        ' together.
                        AREA = AREA * Nb(X)
                        'Determine max velocity
                        VEL = QCH(X) / AREA
                        'compare the estimated TEG1 with TEG1 as given (EGJ)
                        If Math.Abs(X2 + VEL ^ 2 / (2 * g) - EGJ(DNSLN(X))) < (0.01 * SIFeet) Then
                            ' The first angle whose energy is within 0.01·SIFeet of EGJ settles
                            ' it: HGDN moves up to that level but never down, and the routine
                            ' ends. If no angle matches, X1 runs past 6.28 and the full-pipe check
                            ' below applies instead.
                            If X2 <= HGDN(X) Then Exit For
                            HGDN(X) = X2
                            Exit For
                        End If
                    Next X1
                    'If the energy never matched then assume we begin at normal depth and
                    'go upstream from there
                    If X1 <= 6.28 Then Exit Sub
                    'determine flow area of pipe at full depth
                    AREA = PRISE(X) * PRISE(X) * 0.78525 * Nb(X)
                    'Determine velocity at point X1 which is down
                    VEL = QCH(X) / AREA
                    'determine EG at point X1
                    EG1 = HGDN(X)
                    'if computed EG1 is greater than or equal to TEG1 than ok
                    If EG1 + VEL ^ 2 / (2 * g) < EGJ(DNSLN(X)) Then
                        'otherwise the head at DN of line X will be the TE of DN line less velocity head
                        HGDN(X) = EGJ(DNSLN(X)) - VEL ^ 2 / (2 * g)
                    End If
                End If
            ' Box line. Critical depth is (q²/g)^0.333 with q the flow per unit width of one
            ' barrel, QCH/Nb/PSPAN, capped at the rise; 30 through one 3-wide barrel gives q 10
            ' and q² 100.
            Case LineType.StormApp_Box
                Dim ds As Single
                Dim EGDN As Single
                Dim AREA As Single
                Dim VEL As Single
                ds = HGDN(X) - INVD(X)
                ' Full box: velocity over the full H·W·Nb area and the same energy check as a full
                ' circular line.
                If ds >= PRISE(X) Then
                    AREA = PRISE(X) * PSPAN(X) * Nb(X)
                    VEL = QCH(X) / AREA
                    EGDN = HGDN(X)
                    If EGDN + VEL ^ 2 / (2 * g) < EGJ(DNSLN(X)) Then
                        HGDN(X) = EGJ(DNSLN(X)) - VEL ^ 2 / (2 * g)
                    End If
                Else
                    ds = (QCH(X) / Nb(X) / PSPAN(X)) ^ 2
                    CD(X) = CSng((ds / g) ^ 0.333)
                    If CD(X) > PRISE(X) Then CD(X) = PRISE(X)
                    Dim d1 As Single
                    ' Depth d1 steps up by 0.01 from just above critical depth to the rise,
                    ' looking for a depth whose grade plus velocity head is within 0.01·SIFeet of
                    ' EGJ; a match only ever raises HGDN.
                    For d1 = CD(X) + 0.001 To PRISE(X) Step 0.01 'step the depth d1 up from critical depth
                        'determine EGDN which is elevation of hydraulic grade associated with depth d1
                        EGDN = d1 + INVD(X)
                        'determine area associated with depth d1
                        AREA = d1 * PSPAN(X) * Nb(X)
                        'Determine max velocity
                        VEL = QCH(X) / AREA
                        'compare the estimated TEG1 with TEG1 as given (EGJ)
                        If Math.Abs(EGDN + VEL ^ 2 / (2 * g) - EGJ(DNSLN(X))) < (0.01 * SIFeet) Then
                            If EGDN <= HGDN(X) Then Exit For
                            HGDN(X) = EGDN
                            Exit For
                        End If
                    Next d1
                    ' No match before the rise, or a critical depth already at the rise, falls
                    ' back to the full-box energy check.
                    If d1 >= PRISE(X) Or CD(X) = PRISE(X) Then
                        AREA = PRISE(X) * PSPAN(X) * Nb(X)
                        VEL = QCH(X) / AREA
                        EGDN = HGDN(X)
                        If EGDN + VEL ^ 2 / (2 * g) < EGJ(DNSLN(X)) Then
                            HGDN(X) = EGJ(DNSLN(X)) - VEL ^ 2 / (2 * g)
                        End If
                    End If
                End If

            ' Elliptical lines leave HGDN unchanged.
            Case LineType.StormApp_Ell

        End Select
    End Sub

    ''' <summary>
    ''' Looks for a hydraulic jump in line X by building two water-surface profiles over NSeg equal
    ''' segments: one marching up from the lower end's depth DEPD, one marching down from critical
    ''' depth CD at the upper end. Each step balances energy between segment ends with the average
    ''' Manning friction slope, trying depths in 0.01 steps. Where downstream-profile momentum first
    ''' reaches upstream-profile momentum at the same point, the jump is recorded; failing that, an
    ''' outfall line may take the shallow profile's end values, or a jump is placed where the lower
    ''' profile reaches critical depth.
    ''' </summary>
    Public Sub SuperCrit(ByRef X As Short, ByRef TCritical As Single)
        Dim Theta, HydRad1, HydRad2, HG1, ThetaMax As Single
        On Error GoTo 0
        Dim HalfDiff, Depth, HalfChord, Area1, Area2, Vel1, Vel2 As Single
        Dim SegDepUp(), SegDepDn(), SegMomUp(), SegMomDn(), SegHVUp(), SegHVDn() As Single
        Dim WetPer, HV2, HV1, Sf2, Sf1, SfAvg, HG2, InvertA, InvertB, MinDiff, BestTheta, HGCalc, Tol As Single
        ' Tolerance for matching trial and computed grades: 0.015 in metric units, 0.05 otherwise.
        If GoMetric Then
            Tol = 0.015
        Else
            Tol = 0.05
        End If
        Dim Diff As Single
        Dim FullFlag, PassFlag, Opp As Short
        Dim CentroidDepth As Single
        ' Each segment is RLC/NSeg long and jumps sit only on segment boundaries, so with RLC 100
        ' the candidate locations are 10, 20, ... 90 from the lower end.
        Dim NSeg As Short = 10
        Dim RelDepth, ThetaLimit As Single
        Dim UseProfile As Boolean
        ReDim SegDepUp(NSeg)
        ReDim SegDepDn(NSeg)
        ReDim SegMomUp(NSeg)
        ReDim SegMomDn(NSeg)
        ReDim SegHVUp(NSeg)
        ReDim SegHVDn(NSeg)

        'Profile from the downstream end
        SegDepDn(0) = DEPD(X)
        ' Lower-end area, velocity and grade seed the first segment.
        Area2 = ARDN(X)
        Vel2 = VDN(X)
        HG2 = HGDN(X)
        For J = 1 To NSeg
            ' InvertA and InvertB are the inverts at the lower and upper ends of segment J,
            ' measured up the slope from INVD; INVD 100, SLINV 0.01 and RLC 100 make segment 1 run
            ' from 100 to 100.1.
            InvertA = INVD(X) + SLINV(X) * (J - 1) / NSeg * RLC(X)
            InvertB = INVD(X) + SLINV(X) * J / NSeg * RLC(X)
            Depth = SegDepDn(J - 1)
            Select Case LTYPE(X)
                ' Circular: Theta is the central angle of the wetted sector, found from depth
                ' through the half chord, 2·atan(halfchord/halfdiff) below half full and π +
                ' 2·atan(halfdiff/halfchord) above; area and hydraulic radius D/4·(1 - sinθ/θ)
                ' follow, and full depth uses 2π.
                Case LineType.StormApp_Cir
                    ThetaMax = 6.28
                    If Depth >= PRISE(X) Then
                        Area2 = PRISE(X) * PRISE(X) * 0.78525 * Nb(X)
                        Theta = 2 * PI
                    Else
                        HalfDiff = PRISE(X) * 0.5 - Depth
                        HalfChord = ((PRISE(X) * 0.5) ^ 2 - HalfDiff * HalfDiff) ^ 0.5
                        Select Case HalfDiff
                            Case 0
                                Theta = PI
                            Case Is < 0
                                HalfDiff = HalfDiff * -1
                                Theta = PI + 2 * Math.Atan(HalfDiff / HalfChord)
                            Case Else
                                Theta = 2 * Math.Atan(HalfChord / HalfDiff)
                        End Select
                        Area2 = PRISE(X) * PRISE(X) * 0.125 * (Theta - Math.Sin(Theta)) * Nb(X)
                    End If
                    HydRad2 = PRISE(X) * 0.25 * (1 - Math.Sin(Theta) / Theta)
                ' Box: Theta stands for the depth itself up to the rise, the wetted perimeter is
                ' bottom plus two sides or all four sides when full, and TCritical is set to
                ' CD(X), which also changes the caller's variable.
                Case LineType.StormApp_Box
                    ThetaMax = PRISE(X)
                    If Depth >= PRISE(X) Then
                        Area2 = PRISE(X) * PSPAN(X) * Nb(X)
                        WetPer = (2 * PRISE(X) + 2 * PSPAN(X)) * Nb(X)
                    Else
                        Area2 = Depth * PSPAN(X) * Nb(X)
                        WetPer = (2 * Depth + PSPAN(X)) * Nb(X)
                    End If
                    HydRad2 = Area2 / WetPer
                    TCritical = CD(X)
            End Select
            ' Friction slope is Manning's equation solved for slope, (Q·n/(ManEq·A·R^0.667))², and
            ' HV2 is the velocity head at the segment's lower end.
            Vel2 = QCH(X) / Area2
            Sf2 = QCH(X) * NVC(X) / (ManEq * Area2 * HydRad2 ^ 0.667)
            Sf2 = Sf2 * Sf2
            HV2 = Vel2 * Vel2 / (2 * g)
            SegDepDn(J) = SegDepDn(J - 1)
            If SegDepDn(J) > PRISE(X) Then SegDepDn(J) = PRISE(X)
            If HG2 >= PRISE(X) + InvertB Then Theta = 2 * PI
            PassFlag = 0
            BestTheta = 0
            MinDiff = 10000000
            ' If the grade at the segment's lower end already reaches the crown at InvertB, the
            ' segment is taken as full and the trial search is skipped, label 365 keeping that
            ' grade.
            If HG2 >= PRISE(X) + InvertB Then
                FullFlag = 1
            Else
                FullFlag = 0
            End If
            If HG2 >= PRISE(X) + InvertB Then GoTo 365
            ' Otherwise trials run in 0.01 steps from just above TCritical to ThetaMax, through
            ' labels 350 to 370.
            Theta = TCritical + 0.01
350:
            If Not (Theta <= ThetaMax) Then GoTo 410
355:
            If LTYPE(X) = LineType.StormApp_Box Then
                Depth = Theta
                If Depth = 0 Then Depth = TCritical
            Else
                Depth = PRISE(X) * 0.5 * (1 - Math.Cos(Theta * 0.5))
            End If
            HG1 = Depth + InvertB
            GoTo 370
365:
            HG1 = HG2
370:
            If LTYPE(X) = LineType.StormApp_Box Then
                If Depth >= PRISE(X) Then
                    Area1 = PRISE(X) * PSPAN(X) * Nb(X)
                    WetPer = (2 * PRISE(X) + 2 * PSPAN(X)) * Nb(X)
                Else
                    Area1 = Depth * PSPAN(X) * Nb(X)
                    WetPer = (2 * Depth + PSPAN(X)) * Nb(X)
                End If
                HydRad1 = Area1 / WetPer
            Else
                Area1 = PRISE(X) * PRISE(X) * 0.125 * (Theta - Math.Sin(Theta))
                Area1 = Area1 * Nb(X)
                HydRad1 = PRISE(X) * 0.25 * (1 - Math.Sin(Theta) / Theta)
            End If
            Vel1 = QCH(X) / Area1
            Sf1 = QCH(X) * NVC(X) / (ManEq * Area1 * HydRad1 ^ 0.667)
            Sf1 = Sf1 * Sf1
            HV1 = Vel1 ^ 2 / (2 * g)
            SfAvg = (Sf1 + Sf2) * 0.5
            ' Standard step: the upper grade is the lower grade plus the lower velocity head minus
            ' the upper velocity head plus one segment's friction loss, RLC/NSeg·SfAvg.
            HGCalc = RLC(X) / NSeg * SfAvg + HG2 + HV2 - HV1
            ' A trial is accepted when it equals TCritical, or on the second pass (PassFlag 1)
            ' when within Tol. Otherwise BestTheta keeps the closest trial; after the last trial,
            ' label 410 retries it with PassFlag 1, and if that still misses Tol, label 421 treats
            ' the segment as full at the crown.
            If Theta = TCritical OrElse Math.Abs(HG1 - HGCalc) < Tol And PassFlag = 1 Then GoTo 424
            If PassFlag = 1 Then GoTo 421
            Diff = Math.Abs(HGCalc - HG1)
            If Diff < MinDiff Then MinDiff = Diff
            If MinDiff = Diff Then BestTheta = Theta
            ' On a full trial the computed grade is kept (label 420) unless it falls below the
            ' crown or below the segment's lower grade, in which case label 422 drops the segment
            ' to TCritical and accepts it.
            If FullFlag = 1 Then GoTo 420
            Theta = Theta + 0.01F
            GoTo 350
410:
            PassFlag = 1
            Theta = BestTheta
            GoTo 355
420:
            HG1 = HGCalc
            If HGCalc < InvertB + PRISE(X) Or HGCalc < HG2 Then GoTo 422
            GoTo 424
421:
            If LTYPE(X) = LineType.StormApp_Box Then
                Theta = PRISE(X)
            Else
                Theta = 2 * PI
            End If
            FullFlag = 1
            HG1 = InvertB + PRISE(X)
            PassFlag = 0
            GoTo 370
422:
            Theta = TCritical
            GoTo 355
424:
            ' Accepted state: depth at the segment's upper end, capped at the rise, and its
            ' momentum, which the jump search compares later.
            Diff = 0
            PassFlag = 0
            BestTheta = 0
            SegDepDn(J) = HG1 - InvertB
            If SegDepDn(J) > PRISE(X) Then SegDepDn(J) = PRISE(X)
            If LTYPE(X) = LineType.StormApp_Box Then
                ' A box's centroid sits at half the depth, or at the full pressure head when the
                ' grade stands above the capped depth.
                CentroidDepth = SegDepDn(J) * 0.5
                If HG1 - InvertB > SegDepDn(J) Then CentroidDepth = HG1 - InvertB
            Else
                ' A circular centroid depth is the GetCentroid entry for depth over rise, times
                ' the rise; a product of 1 or more is replaced by grade minus invert.
                RelDepth = SegDepDn(J) / PRISE(X)
                CentroidDepth = GetCentroid(RelDepth)
                CentroidDepth = CentroidDepth * PRISE(X)
                If CentroidDepth >= 1 Then CentroidDepth = HG1 - InvertB
            End If
            ' Momentum is Q²/(g·A) + centroid depth × A; QCH 20, Area1 4 and centroid depth 0.9
            ' give 400/(4·g) + 3.6.
            SegMomDn(J) = QCH(X) ^ 2 / (g * Area1)
            SegMomDn(J) = SegMomDn(J) + CentroidDepth * Area1
            SegHVDn(J) = Vel1 ^ 2 / (2 * g)
            HG2 = HG1
        Next J

        'Profile from the upstream end
        SegDepUp(0) = HGUP(X) - INVU(X)
        ' The upstream profile starts at critical depth on the upper invert and marches down the
        ' slope; here InvertB is the upper end of segment J and InvertA its lower end, with J
        ' counted from the upper end.
        Area1 = ARUP(X)
        Vel1 = VUP(X)
        HG1 = CD(X) + INVU(X)
        For J = 1 To NSeg
            InvertB = INVU(X) - SLINV(X) * (J - 1) / NSeg * RLC(X)
            InvertA = INVU(X) - SLINV(X) * J / NSeg * RLC(X)
            Depth = SegDepUp(J - 1)
            Select Case LTYPE(X)
                Case LineType.StormApp_Cir
                    ThetaMax = 6.28
                    If Depth >= PRISE(X) Then
                        Area1 = PRISE(X) * PRISE(X) * 0.78525 * Nb(X)
                        Theta = 2 * PI
                    Else
                        HalfDiff = PRISE(X) * 0.5 - Depth
                        HalfChord = ((PRISE(X) * 0.5) ^ 2 - HalfDiff * HalfDiff) ^ 0.5
                        Select Case HalfDiff
                            Case 0
                                Theta = PI
                            Case Is < 0
                                HalfDiff = HalfDiff * -1
                                Theta = PI + 2 * Math.Atan(HalfDiff / HalfChord)
                            Case Else
                                Theta = 2 * Math.Atan(HalfChord / HalfDiff)
                        End Select
                        Area1 = PRISE(X) * PRISE(X) * 0.125 * (Theta - Math.Sin(Theta))
                        Area1 = Area1 * Nb(X)
                    End If
                    HydRad1 = PRISE(X) * 0.25 * (1 - Math.Sin(Theta) / Theta)
                Case LineType.StormApp_Box
                    ThetaMax = PRISE(X)
                    If Depth >= PRISE(X) Then
                        Area1 = PRISE(X) * PSPAN(X) * Nb(X)
                        WetPer = (2 * PRISE(X) + 2 * PSPAN(X)) * Nb(X)
                    Else
                        Area1 = Depth * PSPAN(X) * Nb(X)
                        WetPer = (2 * Depth + PSPAN(X)) * Nb(X)
                    End If
                    HydRad1 = Area1 / WetPer
                    TCritical = CD(X)
            End Select
            Vel1 = QCH(X) / Area1
            Sf1 = QCH(X) * NVC(X) / (ManEq * Area1 * HydRad1 ^ 0.667)
            Sf1 = Sf1 * Sf1
            HV1 = Vel1 * Vel1 / (2 * g)
            SegDepUp(J) = SegDepUp(J - 1)
            If SegDepUp(J) > PRISE(X) Then SegDepUp(J) = PRISE(X)
            PassFlag = 0
            BestTheta = 0
            MinDiff = 10000000
            FullFlag = 0
            ' Trials run from 0.01 to just below TCritical, and since FullFlag stays 0 the scan
            ' always finishes and then accepts BestTheta through labels 610 and 624, the trial
            ' closest to the computed grade.
            ThetaLimit = TCritical - 0.01
            Theta = 0.01F
550:
            If Not (Theta <= ThetaLimit) Then GoTo 610
555:
            If LTYPE(X) = LineType.StormApp_Box Then
                Depth = Theta
            Else
                Depth = PRISE(X) * 0.5 * (1 - Math.Cos(Theta * 0.5))
            End If
            HG2 = Depth + InvertA
570:
            If LTYPE(X) = LineType.StormApp_Box Then
                If Depth >= PRISE(X) Then
                    Area2 = PRISE(X) * PSPAN(X) * Nb(X)
                    WetPer = (2 * PRISE(X) + 2 * PSPAN(X)) * Nb(X)
                Else
                    Area2 = Depth * PSPAN(X) * Nb(X)
                    WetPer = (2 * Depth + PSPAN(X)) * Nb(X)
                End If
                HydRad2 = Area2 / WetPer
            Else
                Area2 = PRISE(X) * PRISE(X) * 0.125 * (Theta - Math.Sin(Theta))
                Area2 = Area2 * Nb(X)
                HydRad2 = PRISE(X) * 0.25 * (1 - Math.Sin(Theta) / Theta)
            End If
            Vel2 = QCH(X) / Area2
            Sf2 = QCH(X) * NVC(X) / (ManEq * Area2 * HydRad2 ^ 0.667)
            Sf2 = Sf2 * Sf2
            HV2 = Vel2 ^ 2 / (2 * g)
            SfAvg = (Sf2 + Sf1) * 0.5
            ' Energy balance in the downstream direction: the lower grade is the upper grade plus
            ' the upper velocity head minus the lower velocity head minus one segment's friction
            ' loss.
            HGCalc = HG1 + HV1 - HV2 - RLC(X) / NSeg * SfAvg
            If Theta = TCritical OrElse PassFlag = 1 Then GoTo 624
            Diff = Math.Abs(HGCalc - HG2)
            If Diff < MinDiff Then
                MinDiff = Diff
                BestTheta = Theta
            End If
            If FullFlag = 1 Then GoTo 620
            Theta = Theta + 0.01F
            GoTo 550
610:
            PassFlag = 1
            Theta = BestTheta
            GoTo 555
620:
            HG2 = HGCalc
            If Not (HGCalc < InvertA + PRISE(X) Or HGCalc > HG1) Then GoTo 624
622:
            Theta = TCritical
            GoTo 555
624:
            Diff = 0
            PassFlag = 0
            BestTheta = 0
            SegDepUp(J) = HG2 - InvertA
            If SegDepUp(J) > PRISE(X) Then SegDepUp(J) = PRISE(X)
            If LTYPE(X) = LineType.StormApp_Box Then
                CentroidDepth = SegDepUp(J) * 0.5
            Else
                RelDepth = SegDepUp(J) / PRISE(X)
                CentroidDepth = GetCentroid(RelDepth)
                CentroidDepth = CentroidDepth * PRISE(X)
            End If
            ' Same momentum as the downstream profile, using the area at the segment's lower end.
            SegMomUp(J) = QCH(X) ^ 2 / (g * Area2)
            SegMomUp(J) = SegMomUp(J) + CentroidDepth * Area2
            SegHVUp(J) = Vel2 ^ 2 / (2 * g)
            HG1 = HG2
        Next J

        ' Jump results are cleared first, so a line with no jump reports zeros and Jump False.
        HGJ2(X) = 0
        HGJ1(X) = 0
        JmpLoc(X) = 0
        JmpLen(X) = 0
        Jump(X) = False
        HVJ2(X) = 0
        HVJ1(X) = 0
        'Look for the point where the momentum of the two profiles meets
        For J = NSeg - 1 To 1 Step -1
            ' Opp indexes the same point in the upstream profile: boundary J of the downstream
            ' profile, counted from the lower end, is boundary NSeg - J of the upstream one.
            ' Scanning from near the upper end downward, the first point where downstream momentum
            ' reaches upstream momentum is the jump.
            Opp = NSeg - J
            If SegMomDn(J) >= SegMomUp(Opp) Then
                ' The jump starts J/NSeg of the length up from the lower end and is five depths
                ' long; RLC 100, J 4 and depth 1.2 put it at 40, 6 long. A jump reaching past the
                ' last boundary, 90 here, is dropped and no jump is reported.
                JmpLoc(X) = J / NSeg * RLC(X)
                JmpLen(X) = SegDepDn(J) * 5
                If JmpLoc(X) + JmpLen(X) > RLC(X) - RLC(X) / NSeg Then
                    JmpLoc(X) = 0
                    JmpLen(X) = 0
                    Exit Sub
                End If
                If J = 0 Then
                    HGJ2(X) = HGDN(X)
                    HVJ2(X) = HVDN(X)
                Else
                    ' The lower side's grade comes from the downstream profile at the jump start,
                    ' the upper side's from the upstream profile at Opp lifted to the invert at
                    ' the jump's far end.
                    HGJ2(X) = INVD(X) + SLINV(X) * JmpLoc(X) + SegDepDn(J)
                    HVJ2(X) = SegHVDn(J)
                End If
                HGJ1(X) = INVD(X) + SLINV(X) * (JmpLoc(X) + JmpLen(X)) + SegDepUp(Opp)
                HVJ1(X) = SegHVUp(Opp)
                Jump(X) = True
                Exit Sub
            End If
        Next J

        ' No momentum crossing. For an outfall line whose start code is Normal or Critical, or
        ' whose set value is below invert plus NDepth, the lower end takes the upstream profile's
        ' last computed point; Crown and dc plus D/2 codes never do.
        UseProfile = False
        If DNSLN(X) = 0 Then
            Select Case StartHG(X).startHGCode
                Case StartHGType.StormApp_Crown, StartHGType.StormApp_dc_Plus_D_Div_2
                Case StartHGType.StormApp_Normal, StartHGType.StormApp_Critical
                    UseProfile = True
                Case Else
                    If StartHG(X).startHGValue < INVD(X) + NDepth(X) Then UseProfile = True
            End Select
        End If
        If UseProfile Then
            HGDN(X) = HG2
            VDN(X) = Vel2
            DEPD(X) = HG2 - INVD(X)
            ARDN(X) = Area2
            HVDN(X) = Vel2 * Vel2 / (2 * g)
        Else
            ' Otherwise the first boundary where the downstream profile is within 0.01·SIFeet of
            ' critical depth becomes the jump, five depths long but shortened to end 2·SIFeet
            ' before the upper end and never negative.
            For J = 1 To NSeg - 1
                If Math.Abs(SegDepDn(J) - CD(X)) <= 0.01 * SIFeet Then
                    JmpLoc(X) = J / NSeg * RLC(X)
                    JmpLen(X) = SegDepDn(J) * 5
                    If JmpLoc(X) + JmpLen(X) > RLC(X) - 2 * SIFeet Then
                        JmpLen(X) = RLC(X) - JmpLoc(X) - 2 * SIFeet
                    End If
                    If JmpLen(X) < 0 Then JmpLen(X) = 0
                    HGJ2(X) = INVD(X) + SLINV(X) * JmpLoc(X) + SegDepDn(J)
                    HVJ2(X) = SegHVDn(J)
                    HGJ1(X) = INVD(X) + SLINV(X) * (JmpLoc(X) + JmpLen(X)) + SegDepUp(NSeg - J)
                    HVJ1(X) = SegHVUp(NSeg - J)
                    Jump(X) = True
                    Exit For
                End If
            Next J
        End If
    End Sub
End Module
