' Turns one cell of a custom print table into text. GetValue reads the column kind from
' CustomColType(Y) and formats the matching value for line X from the module's per-line arrays,
' using UnitFormat, LineFormat or a fixed pattern. Some columns combine several arrays.
' INLTYPE-dependent columns fall back to placeholder resource strings for codes that do not apply.
' Some columns add a marker suffix and set a module-level note flag (NoteForSuperCritical, Note2,
' Note3, NoteForZeroJL) that the function only ever sets to True. The cost columns briefly switch
' on design mode and run CostCalc for line X, so a call can change module state.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports VB = Microsoft.VisualBasic
Imports Storm.CustomColumnTypes

Partial Module PRINTMOD2

    ''' <summary>
    ''' Returns the display text for line X in custom column Y. X is only read, never changed,
    ''' despite ByRef. It indexes every per-line array, and the Line_No_ column prints it directly.
    ''' StoValue starts empty, so an unmatched column kind or an inner Select with no matching
    ''' branch returns String.Empty.
    ''' </summary>
    Public Function GetValue(ByRef X As Short, ByRef Y As Short) As String
        ' Serves as a Case label. When Select Case runs on a Boolean such as InlControl(X) or
        ' Jump(X), a True value takes the Satisfied branch and a False value takes Case Else.
        Dim Satisfied As Boolean = True
        Dim StoValue As String = String.Empty
        ' Each Case handles one eStormApp_ column kind. Most INLTYPE-dependent columns print the
        ' Ellipsis4 placeholder for codes 0, 5 and 6, but some columns exclude a different set of
        ' codes.
        Select Case (CustomColType(Y))
            Case eStormApp_Line_No_
                StoValue = X.ToString("0")
            Case eStormApp_Area_Dn
                StoValue = (ARDN(X)).ToString(UnitFormat)
            Case eStormApp_Area_Up
                StoValue = (ARUP(X)).ToString(UnitFormat)
            Case eStormApp_Bypass_Line_No_
                ' A zero DNINL prints text instead of a number. Codes 0, 5 and 6 give n/a, and any
                ' other code gives Sag when INLSAG is 1 and Offsite otherwise. A non-zero DNINL is
                ' printed as it is.
                If (DNINL(X) = 0) Then
                    Select Case (INLTYPE(X))
                        Case 0, 5, 6
                            StoValue = My.Resources.StormApp_n_a
                        Case Else
                            If (INLSAG(X) = 1) Then
                                StoValue = My.Resources.StormApp_Sag
                            Else
                                StoValue = My.Resources.StormApp_Offsite
                            End If
                    End Select
                Else
                    StoValue = CStr(DNINL(X))
                End If
            Case eStormApp_Bypass_Depth
                Select Case (INLTYPE(X))
                    Case 0, 5, 6
                        StoValue = My.Resources.StormApp_Ellipsis4
                    Case Else
                        If (INLSAG(X) = 1) Then
                            StoValue = My.Resources.StormApp_n_a
                        Else
                            ' Subtracts DEPINL scaled by InchPerFt from InletDepth. For example,
                            ' InletDepth 0.75 minus a scaled depression of 0.25 prints 0.50. When
                            ' INLSAG is 1 the column shows n/a instead.
                            StoValue = (InletDepth(X) - DEPINL(X) / InchPerFt).ToString(UnitFormat)
                        End If
                End Select
            Case eStormApp_Bypass_Spread
                Select Case (INLTYPE(X))
                    Case 0, 5, 6
                        StoValue = My.Resources.StormApp_Ellipsis4
                    Case Else
                        If (INLSAG(X) = 1) Then
                            StoValue = My.Resources.StormApp_n_a
                        Else
                            StoValue = (InletSpread(X)).ToString(UnitFormat)
                        End If
                End Select
            Case eStormApp_C1
                ' The three composite values are single module-wide numbers, not arrays, so X has
                ' no effect on these columns.
                StoValue = (CompC1).ToString("0.00")
            Case eStormApp_C2
                StoValue = (CompC2).ToString("0.00")
            Case eStormApp_C3
                StoValue = (CompC3).ToString("0.00")
            Case eStormApp_Capacity
                StoValue = (QCAP(X)).ToString(UnitFormat)
            Case eStormApp_Cover_Dn
                ' Computed only when GED(X) is positive; zero or a negative value prints n/a. The
                ' value is GED minus INVD minus PRISE, for example 100.00 - 94.00 - 1.50 = 4.50.
                If GED(X) > 0! Then
                    StoValue = (GED(X) - INVD(X) - PRISE(X)).ToString(UnitFormat)
                Else
                    StoValue = My.Resources.StormApp_n_a
                End If
            Case eStormApp_Cover_Up
                ' Follows the same rule as the downstream cover but uses GE and INVU. The same
                ' PRISE(X) is subtracted at both ends.
                If GE(X) > 0! Then
                    StoValue = (GE(X) - INVU(X) - PRISE(X)).ToString(UnitFormat)
                Else
                    StoValue = My.Resources.StormApp_n_a
                End If
            Case eStormApp_Critical_Depth
                StoValue = (CD(X)).ToString(UnitFormat)
            Case eStormApp_Cross_Slope__Sw
                Select Case (INLTYPE(X))
                    Case 0, 5, 6
                        StoValue = My.Resources.StormApp_Ellipsis4
                    Case Else
                        StoValue = (INSW(X)).ToString("0.000")
                End Select
            Case eStormApp_Cross_Slope__Sx
                Select Case (INLTYPE(X))
                    Case 0, 5, 6
                        StoValue = My.Resources.StormApp_Ellipsis4
                    Case Else
                        StoValue = (INSX(X)).ToString("0.000")
                End Select
            Case eStormApp_Curb_Length
                Select Case (INLTYPE(X))
                    ' Only codes 1, 3 and 7 show a length. A code outside 0 to 8 matches no branch
                    ' and leaves the empty string.
                    Case 0, 2, 4, 5, 6, 8
                        StoValue = My.Resources.StormApp_Ellipsis4
                    Case 1, 3, 7
                        StoValue = (INL(X)).ToString(UnitFormat)
                End Select
            Case eStormApp_Deflection_Angle
                ' Deflection angle and line length use LineFormat, while most other measured
                ' columns use UnitFormat.
                StoValue = (ANG(X)).ToString(LineFormat)
            Case eStormApp_Depth_Dn
                StoValue = (DEPD(X)).ToString(UnitFormat)
            Case eStormApp_Depth_Up
                StoValue = (DEPU(X)).ToString(UnitFormat)
                ' The tolerance is 0.01 * SIFeet. If DEPU is within it of CD, the DoubleStar
                ' marker is appended. If DEPU is below CD by more than the tolerance and
                ' SDCritical is False, the S marker is appended and NoteForSuperCritical is
                ' raised. With a tolerance of 0.01 and CD of 1.20, DEPU 1.195 gets the double
                ' star, 1.10 gets the S, and 1.30 gets nothing.
                If System.Math.Abs(DEPU(X) - CD(X)) < 0.01 * SIFeet Then
                    StoValue = StoValue & My.Resources.StormApp_DoubleStar
                ElseIf DEPU(X) < (CD(X) - 0.01 * SIFeet) And SDCritical.Equals(False) Then
                    StoValue = StoValue & My.Resources.StormApp_BlankS
                    NoteForSuperCritical = True
                End If
            Case eStormApp_Downstream_Line_No_
                ' A zero DNSLN prints the Outfall resource in place of a line number.
                If DNSLN(X) = 0 Then
                    StoValue = My.Resources.StormApp_Outfall
                Else
                    StoValue = DNSLN(X).ToString("0")
                End If
            Case eStormApp_Drainage_Area
                StoValue = (A(X)).ToString("0.00")
            Case eStormApp_Easting__X
                StoValue = XCRD(X).ToString(UnitFormat)
            Case eStormApp_EGL_Dn
                StoValue = EGD(X).ToString(UnitFormat)
            Case eStormApp_EGL_Up
                ' When InlControl(X) is True, the junction value HGJ is shown with the i marker.
                ' Otherwise the column shows HGUP plus HVUP, for example 101.20 + 0.35 = 101.55.
                Select Case (InlControl(X))
                    Case Satisfied
                        StoValue = (HGJ(X)).ToString(UnitFormat) & My.Resources.StormApp_Blanki
                    Case Else
                        StoValue = (HGUP(X) + HVUP(X)).ToString(UnitFormat)
                End Select
            Case eStormApp_EGL_Jnct
                StoValue = (EGJ(X)).ToString(UnitFormat)
            Case eStormApp_Energy_Loss
                ' Eloss is module-level, so the value stays set after the call. When InlControl is
                ' True it is EGJ minus EGD. Otherwise it is the mean of SEUP and SEDN times RLC,
                ' for example (0.004 + 0.006) * 0.5 * 100 = 0.500.
                Select Case (InlControl(X))
                    Case Satisfied
                        Eloss = EGJ(X) - EGD(X)
                    Case Else
                        Eloss = CSng((SEUP(X) + SEDN(X)) * 0.5 * RLC(X))
                End Select
                StoValue = (Eloss).ToString("0.000")
            Case eStormApp_Flow_Rate
                StoValue = (QCH(X)).ToString(UnitFormat)
            Case eStormApp_Friction_Slope_Ave
                ' The three friction-slope columns print n/a when InlControl(X) is True. Otherwise
                ' they scale by 100, so a slope of 0.005 prints as 0.500. This column averages the
                ' two ends before scaling.
                Select Case (InlControl(X))
                    Case Satisfied
                        StoValue = My.Resources.StormApp_n_a
                    Case Else
                        StoValue = ((SEUP(X) + SEDN(X)) * 0.5 * 100).ToString("0.000")
                End Select
            Case eStormApp_Friction_Slope__Sf_Dn
                Select Case (InlControl(X))
                    Case Satisfied
                        StoValue = My.Resources.StormApp_n_a
                    Case Else
                        StoValue = (SEDN(X) * 100).ToString("0.000")
                End Select
            Case eStormApp_Friction_Slope__Sf_Up
                Select Case (InlControl(X))
                    Case Satisfied
                        StoValue = My.Resources.StormApp_n_a
                    Case Else
                        StoValue = (SEUP(X) * 100).ToString("0.000")
                End Select
            Case eStormApp_Grate_Area
                ' Grate columns apply only to codes 2, 3 and 8. The area is further limited to
                ' lines whose INLSAG is not zero; other lines get the placeholder.
                Select Case (INLTYPE(X))
                    Case 0, 1, 4, 5, 6, 7
                        StoValue = My.Resources.StormApp_Ellipsis4
                    Case 2, 3, 8
                        If (INLSAG(X) = 0) Then
                            StoValue = My.Resources.StormApp_Ellipsis4
                        Else
                            StoValue = (GAREA(X)).ToString(UnitFormat)
                        End If
                End Select
            Case eStormApp_Grate_Length
                Select Case (INLTYPE(X))
                    Case 0, 1, 4, 5, 6, 7
                        StoValue = My.Resources.StormApp_Ellipsis4
                    Case 2, 3, 8
                        StoValue = (GTL(X)).ToString(UnitFormat)
                End Select
            Case eStormApp_Grate_Width
                Select Case (INLTYPE(X))
                    Case 0, 1, 4, 5, 6, 7
                        StoValue = My.Resources.StormApp_Ellipsis4
                    Case 2, 3, 8
                        StoValue = (GTW(X)).ToString(UnitFormat)
                End Select
            Case eStormApp_Ground_Rim_Elev_Dn
                StoValue = (GED(X)).ToString(UnitFormat)
            Case eStormApp_Ground_Rim_Elev_Up
                StoValue = (GE(X)).ToString(UnitFormat)
            Case eStormApp_Gutter_Depth
                Select Case (INLTYPE(X))
                    Case 0, 5, 6
                        StoValue = My.Resources.StormApp_Ellipsis4
                    Case Else
                        StoValue = GutterDepth(X).ToString(UnitFormat)
                End Select
            Case eStormApp_Gutter_Slope
                Select Case (INLTYPE(X))
                    Case 0, 5, 6
                        StoValue = My.Resources.StormApp_Ellipsis4
                    Case Else
                        ' When INLSAG is 1, the Sag resource replaces the INGS slope.
                        If (INLSAG(X) = 1) Then
                            StoValue = My.Resources.StormApp_Sag
                        Else
                            StoValue = (INGS(X)).ToString("0.000")
                        End If
                End Select
            Case eStormApp_Gutter_Spread
                Select Case (INLTYPE(X))
                    Case 0, 5, 6
                        StoValue = My.Resources.StormApp_Ellipsis4
                    Case Else
                        StoValue = (GutterSpread(X).ToString(UnitFormat))
                End Select
            Case eStormApp_Gutter_Width
                Select Case (INLTYPE(X))
                    ' Unlike the other gutter columns, this one also excludes code 7.
                    Case 0, 5, 6, 7
                        StoValue = My.Resources.StormApp_Ellipsis4
                    Case Else
                        StoValue = (INGW(X)).ToString(UnitFormat)
                End Select
            Case eStormApp_HGL_Dn
                StoValue = (HGDN(X)).ToString(UnitFormat)
            Case eStormApp_HGL_Up
                ' A True Jump(X) appends the j marker and raises Note3. This function never clears
                ' Note3.
                Select Case (Jump(X))
                    Case Satisfied
                        StoValue = (HGUP(X)).ToString(UnitFormat) & My.Resources.StormApp_Blankj
                        Note3 = True
                    Case Else
                        StoValue = (HGUP(X)).ToString(UnitFormat)
                End Select
            Case eStormApp_HGL_Jnct
                Select Case (InlControl(X))
                    Case Satisfied
                        ' A True InlControl(X) appends the i marker and raises Note2. The HGJ
                        ' value itself is printed in both branches.
                        StoValue = (HGJ(X)).ToString(UnitFormat) & My.Resources.StormApp_Blanki
                        Note2 = True
                    Case Else
                        StoValue = (HGJ(X)).ToString(UnitFormat)
                End Select
            Case eStormApp_HGL_Jump_Up
                ' The jump elevation, location and length columns show values only when Jump(X) is
                ' True. The jump velocity-head columns further down have no such check.
                If Jump(X) Then
                    StoValue = (HGJ1(X)).ToString(UnitFormat)
                Else
                    StoValue = My.Resources.StormApp_Ellipsis4
                End If
            Case eStormApp_HGL_Jump_Dn
                If Jump(X) Then
                    StoValue = (HGJ2(X)).ToString(UnitFormat)
                Else
                    StoValue = My.Resources.StormApp_Ellipsis4
                End If
            Case eStormApp_Hw
                ' Computed as HGJ minus INVU for every line, with no check on GE, unlike the rim
                ' column further down.
                StoValue = (HGJ(X) - INVU(X)).ToString(UnitFormat)
            Case eStormApp_Incr_CxA
                ' The product of A and RC for this line, for example 0.50 * 0.80 = 0.40.
                StoValue = (A(X) * RC(X)).ToString("0.00")
            Case eStormApp_Inlet_Depth
                Select Case (INLTYPE(X))
                    Case 0, 5, 6
                        StoValue = My.Resources.StormApp_Ellipsis4
                    Case Else
                        ' Mirrors the bypass depth column by adding DEPINL / InchPerFt to
                        ' GutterDepth, for example 0.50 + 0.25 = 0.75.
                        StoValue = (GutterDepth(X) + DEPINL(X) / InchPerFt).ToString(UnitFormat)
                End Select
            Case eStormApp_Incr_Q
                StoValue = (QIN(X)).ToString(UnitFormat)
            Case eStormApp_Inlet_Efficiency
                ' Only codes 0 and 6 are excluded here, so code 5 still gets a percentage. The
                ' value is QC over QIN plus QCO, rounded to a whole number; QC 3, QIN 4 and QCO 1
                ' give 60. A zero denominator prints "0" instead of dividing.
                If INLTYPE(X) = 0 Or INLTYPE(X) = 6 Then
                    StoValue = My.Resources.StormApp_Ellipsis4
                Else
                    If ((QIN(X) + QCO(X)) <> 0.0!) Then
                        StoValue = (QC(X) / (QIN(X) + QCO(X)) * 100). _
                            ToString("0")
                    Else
                        StoValue = "0"
                    End If
                End If
            Case eStormApp_Inlet_ID
                StoValue = INLID(X)
            Case eStormApp_Inlet_Location
                Select Case (INLSAG(X))
                    Case 1
                        StoValue = My.Resources.StormApp_Sag
                    Case Else
                        StoValue = My.Resources.printmod2_On_Grade
                End Select
            Case eStormApp_Inlet_Time
                StoValue = (INTM(X)).ToString("0.0")
            Case eStormApp_Intensity_System
                StoValue = (i(X)).ToString(UnitFormat)
            Case eStormApp_Intensity_Inlet
                StoValue = (INLETI(X)).ToString(UnitFormat)
            Case eStormApp_Invert_Dn
                StoValue = (INVD(X)).ToString(UnitFormat)
            Case eStormApp_Invert_Up
                StoValue = (INVU(X)).ToString(UnitFormat)
            Case eStormApp_Kin_C1, eStormApp_Kin_C2, eStormApp_Kin_C3, eStormApp_Kin_C4, eStormApp_Kin_CB
                ' The five Kin columns share this branch, and Y is passed on unchanged to
                ' GetInflowValue. Values appear only when kJunctionLossMethodBindingWithResult is
                ' kComposite; otherwise the column shows n/a.
                If kJunctionLossMethodBindingWithResult = eJunctionLossCalculationMethod.kComposite Then
                    StoValue = GetInflowValue(X, Y).ToString("0.00")
                Else
                    StoValue = My.Resources.StormApp_n_a
                End If
            Case eStormApp_Junction_Loss_Coeff_
                StoValue = (JL(X)).ToString("0.00")
                ' JL is always printed. When ZeroJL(X) is True, the Z marker is appended and
                ' NoteForZeroJL is raised.
                If ZeroJL(X) Then
                    StoValue = StoValue & My.Resources.StormApp_BlankZ
                    NoteForZeroJL = True
                End If
            Case eStormApp_Junction_Type
                ' Maps the nine codes 0 to 8 to their resource names through the shared Text
                ' variable, which is then copied into StoValue.
                Select Case (INLTYPE(X))
                    Case 0 : Text = My.Resources.StormApp_MH
                    Case 1 : Text = My.Resources.StormApp_Curb
                    Case 2 : Text = My.Resources.StormApp_Grate
                    Case 3 : Text = My.Resources.StormApp_Comb_
                    Case 4 : Text = My.Resources.StormApp_Generic
                    Case 5 : Text = My.Resources.StormApp_Hdwall
                    Case 6 : Text = My.Resources.StormApp_None
                    Case 7 : Text = My.Resources.StormApp_Dp_Curb
                    Case 8 : Text = My.Resources.StormApp_Dp_Grate
                End Select
                StoValue = Text
            Case eStormApp_Jump_Loc
                If Jump(X) Then
                    StoValue = JmpLoc(X).ToString(UnitFormat)
                Else
                    StoValue = My.Resources.StormApp_Ellipsis4
                End If
            Case eStormApp_Jump_Len
                If Jump(X) Then
                    StoValue = JmpLen(X).ToString(UnitFormat)
                Else
                    StoValue = My.Resources.StormApp_Ellipsis4
                End If
            Case eStormApp_Known_Q
                StoValue = (DQ(X)).ToString(UnitFormat)
            Case eStormApp_Line_Cost_RCP
                ' The cost columns put the module in design mode for line X alone, with
                ' DesigningLine and DesigningLine2 both set to X. They run CostCalc and clear
                ' Designing again before the result is read, so design mode is not left on after
                ' GetValue returns. The three columns read DesignLineCost(1), (2) and (3), and
                ' each one reruns CostCalc.
                Designing = True
                DesigningLine = X
                DesigningLine2 = X
                CostCalc()
                Designing = False
                StoValue = (DesignLineCost(1)).ToString(My.Resources.printmod2___0)
            Case eStormApp_Line_Cost_CMP
                Designing = True
                DesigningLine = X
                DesigningLine2 = X
                CostCalc()
                Designing = False
                StoValue = (DesignLineCost(2)).ToString(My.Resources.printmod2___0)
            Case eStormApp_Line_Cost_PVC
                Designing = True
                DesigningLine = X
                DesigningLine2 = X
                CostCalc()
                Designing = False
                StoValue = (DesignLineCost(3)).ToString(My.Resources.printmod2___0)
            Case eStormApp_Line_ID
                StoValue = LID(X)
            Case eStormApp_Line_Length
                StoValue = (RLC(X)).ToString(LineFormat)
            Case eStormApp_Line_Size
                ' Circular lines print only the rise scaled by InchPerFt as a whole number. Other
                ' shapes print rise and span joined by the X resource. When Nb exceeds 1 a count
                ' suffix is added, so Nb 2 gives "(2b)".
                If LTYPE(X) = LineType.StormApp_Cir Then
                    StoValue = (PRISE(X) * InchPerFt).ToString("0")
                Else
                    StoValue = (PRISE(X) * InchPerFt).ToString("0") & My.Resources.StormApp_BlankXBlank & (PSPAN(X) * InchPerFt).ToString("0")
                End If
                If Nb(X) > 1 Then StoValue = StoValue & "(" & Nb(X).ToString("0") & "b)"
            Case eStormApp_Line_Slope
                ' The slope is scaled by 100, so 0.0125 becomes 1.25 before formatting.
                StoValue = (SLINV(X) * 100).ToString(UnitFormat)
            Case eStormApp_Line_Type
                ' An LTYPE other than the three listed values leaves the empty string.
                Select Case (LTYPE(X))
                    Case LineType.StormApp_Cir
                        StoValue = My.Resources.StormApp_Cir
                    Case LineType.StormApp_Ell
                        StoValue = My.Resources.StormApp_Ell
                    Case LineType.StormApp_Box
                        StoValue = My.Resources.StormApp_Box
                End Select
            Case eStormApp_Local_Depression
                Select Case (INLTYPE(X))
                    ' Codes 0 and 5 to 8 are excluded. The "0.0#" pattern shows one or two
                    ' decimals, so 2 prints "2.0" and 2.25 prints "2.25".
                    Case 0, 5, 6, 7, 8
                        StoValue = My.Resources.StormApp_Ellipsis4
                    Case Else
                        StoValue = (DEPINL(X)).ToString("0.0#")
                End Select
            Case eStormApp_Mannings_n_Gutter
                Select Case (INLTYPE(X))
                    Case 0, 5, 6
                        StoValue = My.Resources.StormApp_Ellipsis4
                    Case Else
                        ' When INLSAG is 1, this column shows the placeholder rather than n/a.
                        If (INLSAG(X) = 1) Then
                            StoValue = My.Resources.StormApp_Ellipsis4
                        Else
                            StoValue = (GUTTERNV(X)).ToString("0.000")
                        End If
                End Select
            Case eStormApp_Mannings_n_Pipe
                StoValue = (NVC(X)).ToString("0.000")
            Case eStormApp_Minor_Loss
                ' A value appears only when InlControl is False, DEPU exceeds CD and Jump is
                ' False. It is JL times HVUP, for example 0.50 * 0.40 = 0.20. Every other case
                ' prints n/a.
                Select Case (InlControl(X))
                    Case Satisfied
                        StoValue = My.Resources.StormApp_n_a
                    Case Else
                        If (DEPU(X) > CD(X)) And (Jump(X) = False) Then
                            StoValue = (JL(X) * HVUP(X)).ToString(UnitFormat)
                        Else
                            StoValue = My.Resources.StormApp_n_a
                        End If
                End Select
            Case eStormApp_Northing__Y
                StoValue = YCRD(X).ToString(UnitFormat)
            Case eStormApp_Pipe_Travel_Time
                StoValue = PIPTM(X).ToString("0.00")
            Case eStormApp_Q_Bypass
                ' The three flow columns for bypass, captured and carryover exclude only codes 0
                ' and 6.
                If INLTYPE(X) = 0 Or INLTYPE(X) = 6 Then
                    StoValue = My.Resources.StormApp_Ellipsis4
                Else
                    StoValue = (QBY(X)).ToString(UnitFormat)
                End If
            Case eStormApp_Q_Captured
                If INLTYPE(X) = 0 Or INLTYPE(X) = 6 Then
                    StoValue = My.Resources.StormApp_Ellipsis4
                Else
                    StoValue = (QC(X)).ToString(UnitFormat)
                End If
            Case eStormApp_Q_Carryover
                If INLTYPE(X) = 0 Or INLTYPE(X) = 6 Then
                    StoValue = My.Resources.StormApp_Ellipsis4
                Else
                    StoValue = (QCO(X)).ToString(UnitFormat)
                End If
            Case eStormApp_Rim_Hw
                ' Requires a positive GE. The value is GE minus HGJ, for example 105.00 - 101.20 =
                ' 3.80; otherwise the placeholder is shown.
                If (GE(X) > 0!) Then
                    StoValue = (GE(X) - HGJ(X)).ToString(UnitFormat)
                Else
                    StoValue = My.Resources.StormApp_Ellipsis4
                End If
            Case eStormApp_Rise
                StoValue = (PRISE(X) * InchPerFt).ToString("0")
            Case eStormApp_Runoff_Coeff__C_
                StoValue = (RC(X)).ToString("0.00")
            Case eStormApp_Span
                StoValue = (PSPAN(X) * InchPerFt).ToString("0")
            Case eStormApp_Storage
                StoValue = (Stor(X)).ToString(UnitFormat)
            Case eStormApp_Struct_Shape
                ' The structure columns exclude only codes 5 and 6, so code 0 still gets structure
                ' values. The shape is converted from StrType(X) through the StructureType enum by
                ' EnumToString.
                Select Case (INLTYPE(X))
                    Case 5, 6
                        StoValue = My.Resources.StormApp_Ellipsis4
                    Case Else
                        StoValue = EnumFuncs.EnumToString(GetType(StructureType), StrType(X), True)
                End Select
            Case eStormApp_Struct_Length
                Select Case (INLTYPE(X))
                    Case 5, 6
                        StoValue = My.Resources.StormApp_Ellipsis4
                    Case Else
                        StoValue = (StrLen(X)).ToString(UnitFormat)
                End Select
            Case eStormApp_Struct_Width
                Select Case (INLTYPE(X))
                    Case 5, 6
                        StoValue = My.Resources.StormApp_Ellipsis4
                    Case Else
                        StoValue = (StrWid(X)).ToString(UnitFormat)
                End Select
            Case eStormApp_Subarea__A1
                StoValue = (DA1(X)).ToString("0.00")
            Case eStormApp_Subarea__A2
                StoValue = (DA2(X)).ToString("0.00")
            Case eStormApp_Subarea__A3
                StoValue = (DA3(X)).ToString("0.00")
            Case eStormApp_Tc
                StoValue = (TC(X)).ToString("0.0")
            Case eStormApp_Throat_Ht
                Select Case (INLTYPE(X))
                    ' Codes 1, 3 and 7 print INTH with one decimal. A code outside 0 to 8 reaches
                    ' Case Else and returns the empty string.
                    Case 0, 2, 4, 5, 6, 8
                        StoValue = My.Resources.StormApp_Ellipsis4
                    Case 1, 3, 7
                        StoValue = (INTH(X)).ToString("0.0")
                    Case Else
                        StoValue = String.Empty
                End Select
            Case eStormApp_Total_Area
                StoValue = (SUMA(X)).ToString("0.00")
            Case eStormApp_Total_CxA
                StoValue = (SUMCA(X)).ToString("0.00")
            Case eStormApp_Total_Runoff
                ' The product RatK * i(X) * SUMCA(X), for example 1.0 * 4.0 * 2.5 = 10.0.
                StoValue = (RatK * i(X) * SUMCA(X)).ToString(UnitFormat)
            Case eStormApp_User_Sta_Dn
                ' USta is two-dimensional. First index 0 feeds the downstream column and 1 feeds
                ' the upstream column.
                StoValue = (USta(0, X)).ToString(UnitFormat)
            Case eStormApp_User_Sta_Up
                StoValue = (USta(1, X)).ToString(UnitFormat)
            Case eStormApp_Velocity_Ave
                ' The mean of VUP and VDN, for example (6 + 4) * 0.5 = 5.
                StoValue = ((VUP(X) + VDN(X)) * 0.5).ToString(UnitFormat)
            Case eStormApp_Velocity_Dn
                StoValue = (VDN(X)).ToString(UnitFormat)
            Case eStormApp_Velocity_Head_Dn
                StoValue = (HVDN(X)).ToString(UnitFormat)
            Case eStormApp_Velocity_Head_Up
                StoValue = (HVUP(X)).ToString(UnitFormat)
            Case eStormApp_Vel_Head_Jump_Up
                ' Printed whether or not Jump(X) is True.
                StoValue = (HVJ1(X)).ToString(UnitFormat)
            Case eStormApp_Vel_Head_Jump_Dn
                StoValue = (HVJ2(X)).ToString(UnitFormat)
            Case eStormApp_Velocity_Up
                StoValue = (VUP(X)).ToString(UnitFormat)
            Case Else
                ' An unrecognised column kind yields an empty string, so that cell prints blank.
                StoValue = String.Empty
        End Select
        Return StoValue
    End Function
End Module
