Option Strict Off
Option Explicit On
Partial Module Module1

#Region "Sections"
    ' Part-full geometry of line L at flow depth Depth, for all Nb barrels together. Circular
    ' sections use the central angle theta = 2 acos(1 - 2y/D); a box is rise x span; an
    ' ellipse is the circle of its rise stretched across to its span, with the wetted perimeter
    ' scaled so that the full perimeter is pi (rise + span) / 2, as CapacityCalc takes it. At or
    ' above the rise the section is full (closed conduit).

    Private Function CircleTheta(ByVal Rise As Single, ByVal Depth As Single) As Double
        If Depth <= 0 Then Return 0
        If Depth >= Rise Then Return 2 * Math.PI
        Return 2 * Math.Acos(1 - 2 * Depth / Rise)
    End Function

    Private Function FlowArea(ByVal L As Short, ByVal Depth As Single) As Single
        Dim Theta As Double
        If Depth > PRISE(L) Then Depth = PRISE(L)
        If Depth <= 0 Then Return 0
        Select Case LTYPE(L)
            Case LineType.StormApp_Box
                FlowArea = Depth * PSPAN(L)
            Case LineType.StormApp_Ell
                Theta = CircleTheta(PRISE(L), Depth)
                FlowArea = CSng(PRISE(L) * PRISE(L) / 8 * (Theta - Math.Sin(Theta)) * PSPAN(L) / PRISE(L))
            Case Else
                Theta = CircleTheta(PRISE(L), Depth)
                FlowArea = CSng(PRISE(L) * PRISE(L) / 8 * (Theta - Math.Sin(Theta)))
        End Select
        FlowArea = FlowArea * Nb(L)
    End Function

    Private Function WettedPerimeter(ByVal L As Short, ByVal Depth As Single) As Single
        If Depth <= 0 Then Return 0
        Select Case LTYPE(L)
            Case LineType.StormApp_Box
                If Depth >= PRISE(L) Then
                    WettedPerimeter = 2 * PRISE(L) + 2 * PSPAN(L)
                Else
                    WettedPerimeter = 2 * Depth + PSPAN(L)
                End If
            Case LineType.StormApp_Ell
                WettedPerimeter = CSng(PRISE(L) * CircleTheta(PRISE(L), Depth) / 2 * (PRISE(L) + PSPAN(L)) / (2 * PRISE(L)))
            Case Else
                WettedPerimeter = CSng(PRISE(L) * CircleTheta(PRISE(L), Depth) / 2)
        End Select
        WettedPerimeter = WettedPerimeter * Nb(L)
    End Function

    Private Function TopWidth(ByVal L As Short, ByVal Depth As Single) As Single
        If Depth <= 0 Or Depth >= PRISE(L) Then Return 0
        Select Case LTYPE(L)
            Case LineType.StormApp_Box
                TopWidth = PSPAN(L)
            Case LineType.StormApp_Ell
                TopWidth = CSng(PRISE(L) * Math.Sin(CircleTheta(PRISE(L), Depth) / 2) * PSPAN(L) / PRISE(L))
            Case Else
                TopWidth = CSng(PRISE(L) * Math.Sin(CircleTheta(PRISE(L), Depth) / 2))
        End Select
        TopWidth = TopWidth * Nb(L)
    End Function

    ''' <summary>
    ''' Manning friction slope of line L at depth Depth: Sf = (Q n / (ManEq A R^0.667))^2, the form
    ''' SuperCrit uses.
    ''' </summary>
    Private Function FrictionSlope(ByVal L As Short, ByVal Depth As Single) As Single
        Dim Area, Perim As Single
        Area = FlowArea(L, Depth)
        Perim = WettedPerimeter(L, Depth)
        If Area <= 0 Or Perim <= 0 Then Return 0
        FrictionSlope = CSng((QCH(L) * NVC(L) / (ManEq * Area * (Area / Perim) ^ 0.667)) ^ 2)
    End Function

    Private Function VelocityHead(ByVal L As Short, ByVal Depth As Single) As Single
        Dim Area As Single = FlowArea(L, Depth)
        If Area <= 0 Then Return 0
        VelocityHead = (QCH(L) / Area) ^ 2 / (2 * g)
    End Function
#End Region

#Region "Critical and normal depth"
    ''' <summary>
    ''' Critical depth CD(X) of line X (the module-level X) for its flow per barrel, where Q^2/g
    ''' = A^3/T. TCR(X) holds the same in SuperCrit's terms: the wetted central angle for circular
    ''' (and elliptical) lines, the depth itself for boxes, whose critical depth is (q^2/g)^(1/3)
    ''' with q the flow per unit span; it is capped at the rise.
    ''' </summary>
    Public Sub CRITICAL()
        Dim Qb, Lo, Hi, Mid, Area, Top, Stretch As Double
        Dim n As Short
        CD(X) = 0
        TCR(X) = 0
        If QCH(X) <= 0 Or PRISE(X) <= 0 Or Nb(X) <= 0 Then Exit Sub
        Qb = QCH(X) / Nb(X)
        Select Case LTYPE(X)
            Case LineType.StormApp_Box
                If PSPAN(X) <= 0 Then Exit Sub
                CD(X) = CSng(((Qb / PSPAN(X)) ^ 2 / g) ^ (1 / 3))
                If CD(X) > PRISE(X) Then CD(X) = PRISE(X)
                TCR(X) = CD(X)
            Case Else
                If LTYPE(X) = LineType.StormApp_Ell And PSPAN(X) > 0 Then Stretch = PSPAN(X) / PRISE(X) Else Stretch = 1
                ' A^3/T rises with theta from 0 to infinity at the crown, so there is one root.
                Lo = 0.0001
                Hi = 2 * Math.PI - 0.0001
                For n = 1 To 100
                    Mid = (Lo + Hi) / 2
                    Area = PRISE(X) * PRISE(X) / 8 * (Mid - Math.Sin(Mid)) * Stretch
                    Top = PRISE(X) * Math.Sin(Mid / 2) * Stretch
                    If Area ^ 3 / Top < Qb * Qb / g Then Lo = Mid Else Hi = Mid
                Next n
                TCR(X) = CSng((Lo + Hi) / 2)
                CD(X) = CSng(PRISE(X) / 2 * (1 - Math.Cos(TCR(X) / 2)))
        End Select
    End Sub

    ''' <summary>
    ''' Normal depth of line L by Manning's equation, Q = (ManEq/n) A R^0.667 S^0.5. A flat or
    ''' adverse line, or a flow at or above the full-flow capacity, has no part-full normal depth
    ''' and is given the rise.
    ''' </summary>
    Private Function NormalDepthOf(ByVal L As Short) As Single
        Dim Lo, Hi, Mid, Area, Perim As Single
        Dim n As Short
        If QCH(L) <= 0 Then Return 0
        If SLINV(L) <= 0 Or NVC(L) <= 0 Then Return PRISE(L)
        Area = FlowArea(L, PRISE(L))
        Perim = WettedPerimeter(L, PRISE(L))
        If ManEq / NVC(L) * Area * (Area / Perim) ^ 0.667 * SLINV(L) ^ 0.5 <= QCH(L) Then Return PRISE(L)
        Lo = 0
        Hi = PRISE(L)
        For n = 1 To 60
            Mid = (Lo + Hi) / 2
            Area = FlowArea(L, Mid)
            Perim = WettedPerimeter(L, Mid)
            If ManEq / NVC(L) * Area * (Area / Perim) ^ 0.667 * SLINV(L) ^ 0.5 < QCH(L) Then Lo = Mid Else Hi = Mid
        Next n
        Return (Lo + Hi) / 2
    End Function
#End Region

#Region "HGL"
    ''' <summary>
    ''' Hydraulic and energy grade lines, line by line from the outfall up (every line drains into
    ''' a lower-numbered one); only lines DesigningLine to DesigningLine2 when Designing. The
    ''' downstream HGL of a line is its starting HGL (StartHG) at an outfall, otherwise the
    ''' junction HGL (HGJ) of the line it drains into, raised to the HGLOption depth when the
    ''' junction is lower, and raised by StartingHG to the junction's energy when the EGL may not
    ''' break (EGLDisc off). The upstream HGL balances the energy equation over the line with the
    ''' average of the friction slopes at its two ends (EGL up = EGL down + L (Sf dn + Sf up)/2).
    ''' When no subcritical depth balances, a mild line (normal depth above critical) has reached
    ''' normal depth at its upstream end; a steep one runs supercritical: critical depth is taken
    ''' at the upstream end and SuperCrit looks for a jump. The junction at the upstream end then
    ''' adds the minor loss JL * HVUP (none at or below critical depth or with a jump), or takes the
    ''' inlet control headwater when that is higher (InletCheck).
    ''' </summary>
    Public Sub CALC()
        Dim First, Last As Short
        Dim Elev, Assumed, Target, Lo, Hi, Mid, Depth, HVFull, SfFull As Single
        Dim n As Short
        Dim HeldInvert As Single
        Dim Balanced As Boolean

        If Designing Then
            First = DesigningLine
            Last = DesigningLine2
        Else
            First = 1
            Last = LOP
        End If
        If First < 1 Then First = 1
        If Last > LOP Then Last = LOP
        ' The approximate method's K values follow the main inflows of this run's flows.
        If kJunctionLossMethod = eJunctionLossCalculationMethod.kAuto Then JLCalc_Approximate()

        Try
            For X = Last To First Step -1
                ' Analysis runs design what the line lacks: a zero size or invert is filled by
                ' DESIGN3, keeping an outfall's given downstream invert. As in a Complete Redesign
                ' the last line goes first, so the lines draining into a line have their inverts.
                If (CAP = 1 Or CAP = 2) And (PRISE(X) <= 0 Or INVU(X) = 0 Or INVD(X) = 0) Then
                    HeldInvert = 0
                    If DNSLN(X) = 0 Then HeldInvert = INVD(X)
                    DESIGN3(X)
                    If HeldInvert <> 0 Then
                        INVU(X) = INVU(X) + HeldInvert - INVD(X)
                        INVD(X) = HeldInvert
                    End If
                End If
            Next X
            For X = First To Last
                If LTYPE(X) = LineType.NONE Then LTYPE(X) = LineType.StormApp_Cir
                If PSPAN(X) <= 0 Then PSPAN(X) = PRISE(X)
                If Nb(X) < 1 Then Nb(X) = 1
                If RLC(X) > 0 Then SLINV(X) = (INVU(X) - INVD(X)) / RLC(X)
                ' The full-flow capacity by Manning's equation, none on a flat or adverse slope.
                Dim FullArea As Single = FlowArea(X, PRISE(X))
                QCAP(X) = IIf(SLINV(X) > 0, CSng(ManEq * FullArea * (FullArea / WettedPerimeter(X, PRISE(X))) ^ 0.667 * SLINV(X) ^ 0.5 / NVC(X)), 0)

                CRITICAL()
                NDepth(X) = NormalDepthOf(X)
                If LTYPE(X) = LineType.StormApp_Cir Then
                    TNormal(X) = CSng(CircleTheta(PRISE(X), NDepth(X)))
                Else
                    TNormal(X) = NDepth(X)
                End If

                Jump(X) = False
                JmpLoc(X) = 0
                JmpLen(X) = 0
                HGJ1(X) = 0
                HGJ2(X) = 0
                HVJ1(X) = 0
                HVJ2(X) = 0
                InlControl(X) = False

                ' Downstream HGL
                If DNSLN(X) = 0 Then
                    Select Case StartHG(X).startHGCode
                        Case StartHGType.StormApp_Critical
                            HGDN(X) = INVD(X) + CD(X)
                        Case StartHGType.StormApp_Crown
                            HGDN(X) = INVD(X) + PRISE(X)
                        Case StartHGType.StormApp_Normal
                            HGDN(X) = INVD(X) + NDepth(X)
                        Case StartHGType.StormApp_dc_Plus_D_Div_2
                            HGDN(X) = INVD(X) + (CD(X) + PRISE(X)) / 2
                        Case Else
                            ' An entered tailwater; below critical depth the outlet runs free
                            ' and the flow leaves at critical depth.
                            Elev = StartHG(X).startHGValue
                            If Elev <= 0 Then Elev = HGDN(X)
                            If Elev < INVD(X) + CD(X) Then Elev = INVD(X) + CD(X)
                            HGDN(X) = Elev
                    End Select
                Else
                    HGDN(X) = HGJ(DNSLN(X))
                    Select Case HGLOption
                        Case HGLOptionType.StormApp_Crown
                            Assumed = PRISE(X)
                        Case HGLOptionType.StormApp_dc_Plus_D_Div_2
                            Assumed = (CD(X) + PRISE(X)) / 2
                        Case HGLOptionType.StormApp_Critical
                            Assumed = CD(X)
                        Case Else
                            Assumed = NDepth(X)
                    End Select
                    If HGDN(X) < INVD(X) + Assumed Then HGDN(X) = INVD(X) + Assumed
                    If Not EGLDisc Then StartingHG(X)
                End If
                SetDownstreamEnd(X)

                ' Upstream HGL by the energy balance
                Balanced = True
                If QCH(X) <= 0 Then
                    HGUP(X) = INVU(X)
                Else
                    HVFull = VelocityHead(X, PRISE(X))
                    SfFull = FrictionSlope(X, PRISE(X))
                    Elev = EGD(X) + RLC(X) * (SEDN(X) + SfFull) / 2 - HVFull
                    If Elev >= INVU(X) + PRISE(X) Then
                        HGUP(X) = Elev
                    ElseIf CD(X) >= PRISE(X) Then
                        HGUP(X) = INVU(X) + PRISE(X)
                    Else
                        ' f(y) = invert + y + HV(y) - (EGL down + L (Sf dn + Sf(y))/2) rises
                        ' with y above critical depth.
                        Depth = CD(X)
                        Target = EGD(X) + RLC(X) * (SEDN(X) + FrictionSlope(X, Depth)) / 2
                        If INVU(X) + Depth + VelocityHead(X, Depth) >= Target Then
                            ' On a mild slope the profile has reached normal depth within the
                            ' line; on a steep one the flow is supercritical.
                            If NDepth(X) > CD(X) Then HGUP(X) = INVU(X) + NDepth(X) Else Balanced = False
                        Else
                            Lo = CD(X)
                            Hi = PRISE(X)
                            For n = 1 To 60
                                Mid = (Lo + Hi) / 2
                                Target = EGD(X) + RLC(X) * (SEDN(X) + FrictionSlope(X, Mid)) / 2
                                If INVU(X) + Mid + VelocityHead(X, Mid) < Target Then Lo = Mid Else Hi = Mid
                            Next n
                            HGUP(X) = INVU(X) + (Lo + Hi) / 2
                        End If
                    End If
                End If

                If Not Balanced Then
                    ' Supercritical: critical depth at the upstream end (or, when SDCritical is
                    ' off, the supercritical normal depth), and a search for a jump.
                    Depth = CD(X)
                    If Not SDCritical And NDepth(X) < CD(X) Then Depth = NDepth(X)
                    HGUP(X) = INVU(X) + Depth
                    SetUpstreamEnd(X)
                    If LTYPE(X) = LineType.StormApp_Cir Or LTYPE(X) = LineType.StormApp_Box Then
                        Try
                            SuperCrit(X, TCR(X))
                        Catch ex As Exception
                            MsgBox(String.Format(My.Resources.Module1_An_error_occurred_during_supercritical_flow_calculations_on_Line__0___Please_check_line_data_for_integrity_and_or_zero_Q_, X), MsgBoxStyle.Critical, My.Resources.StormApp_Calculation_Error)
                            ErrorCalcStop = True
                            Exit Sub
                        End Try
                        ' An outfall line may have taken the supercritical profile's end values.
                        SEDN(X) = FrictionSlope(X, DEPD(X))
                        EGD(X) = HGDN(X) + HVDN(X)
                    End If
                End If
                SetUpstreamEnd(X)
                ' The upstream depth is the assumed one itself, not the HGL less the invert.
                If Not Balanced Then DEPU(X) = Depth
                Stor(X) = (ARDN(X) + ARUP(X)) / 2 * RLC(X)

                ' Junction at the upstream end
                If kJunctionLossMethod = eJunctionLossCalculationMethod.kComposite Then CompositeLoss(X)
                HGJ(X) = HGUP(X)
                If Balanced And DEPU(X) > CD(X) And Not Jump(X) Then HGJ(X) = HGUP(X) + JL(X) * HVUP(X)
                EGJ(X) = HGJ(X) + HVUP(X)
                If InletCheck And QCH(X) > 0 Then
                    Elev = INVU(X) + InletControlHeadwater(X)
                    If Elev > HGJ(X) Then
                        InlControl(X) = True
                        HGJ(X) = Elev
                        EGJ(X) = Elev
                    End If
                End If
            Next X
        Catch ex As Exception
            MsgBox(String.Format(My.Resources.mainmod_An_error_occurred_during_calculations_on_Line__0___Please_check_line_data_for_integrity_and_or_zero_Q_, X), MsgBoxStyle.Critical, My.Resources.StormApp_Calculation_Error)
            ErrorCalcStop = True
        End Try
    End Sub

    ''' <summary>
    ''' Depth, area, velocity, velocity head, friction slope and EGL at the downstream end of line
    ''' L, from HGDN; the depth is not greater than the rise.
    ''' </summary>
    Private Sub SetDownstreamEnd(ByVal L As Short)
        DEPD(L) = HGDN(L) - INVD(L)
        If DEPD(L) > PRISE(L) Then DEPD(L) = PRISE(L)
        If DEPD(L) < 0 Then DEPD(L) = 0
        ARDN(L) = FlowArea(L, DEPD(L))
        If ARDN(L) > 0 Then VDN(L) = QCH(L) / ARDN(L) Else VDN(L) = 0
        HVDN(L) = VDN(L) ^ 2 / (2 * g)
        SEDN(L) = FrictionSlope(L, DEPD(L))
        EGD(L) = HGDN(L) + HVDN(L)
    End Sub

    Private Sub SetUpstreamEnd(ByVal L As Short)
        DEPU(L) = HGUP(L) - INVU(L)
        If DEPU(L) > PRISE(L) Then DEPU(L) = PRISE(L)
        If DEPU(L) < 0 Then DEPU(L) = 0
        ARUP(L) = FlowArea(L, DEPU(L))
        If ARUP(L) > 0 Then VUP(L) = QCH(L) / ARUP(L) Else VUP(L) = 0
        HVUP(L) = VUP(L) ^ 2 / (2 * g)
        SEUP(L) = FrictionSlope(L, DEPU(L))
        EGU(L) = HGUP(L) + HVUP(L)
    End Sub

    ''' <summary>
    ''' Headwater depth above the upstream invert of line L under inlet control. With HDS5, the
    ''' FHWA HDS-5 inlet-control equations for a square-edged entrance in a headwall (unsubmerged
    ''' form 1 up to Q/AD^0.5 = 3.5, submerged from 4.0, straight-line between); otherwise the
    ''' orifice equation Q = 0.67 A (2 g h)^0.5 with h to the centre of the opening, and the
    ''' specific head at critical depth while the entrance is not submerged.
    ''' </summary>
    Private Function InletControlHeadwater(ByVal L As Short) As Single
        Dim Qb, AFull, D, Hc, K, M, C, Y, Ratio, Unsub, Subm As Double
        Qb = QCH(L) / Nb(L)
        D = PRISE(L)
        AFull = FlowArea(L, PRISE(L)) / Nb(L)
        If AFull <= 0 Or D <= 0 Then Return 0
        If CD(L) > 0 Then Hc = CD(L) + (Qb / (FlowArea(L, CD(L)) / Nb(L))) ^ 2 / (2 * g)
        If HDS5 Then
            Select Case LTYPE(L)
                Case LineType.StormApp_Box
                    K = 0.061 : M = 0.75 : C = 0.0423 : Y = 0.82
                Case Else
                    K = 0.0098 : M = 2.0 : C = 0.0398 : Y = 0.67
            End Select
            Ratio = Qb / (AFull * D ^ 0.5)
            Unsub = D * (Hc / D + K * Ratio ^ M - 0.5 * SLINV(L))
            Subm = D * (C * Ratio ^ 2 + Y - 0.5 * SLINV(L))
            If Ratio <= 3.5 Then Return CSng(Unsub)
            If Ratio >= 4.0 Then Return CSng(Subm)
            Return CSng(Unsub + (Ratio - 3.5) / 0.5 * (Subm - Unsub))
        Else
            Subm = D / 2 + (Qb / (0.67 * AFull)) ^ 2 / (2 * g)
            If Subm >= D Then Return CSng(Subm)
            Return CSng(Hc)
        End If
    End Function
#End Region

#Region "Junction losses"
    ' Head-loss coefficients of the approximate method (FHWA HEC-22), by the angle the flow turns
    ' through the structure: straight run, 22.5, 45, 60 and 90 degrees.
    Private ReadOnly TurnAngles() As Single = {0, 22.5, 45, 60, 90}
    Private ReadOnly InletLossK() As Single = {0.5, 0.7, 1.1, 1.25, 1.5}
    Private ReadOnly ManholeLossK() As Single = {0.15, 0.45, 0.75, 0.85, 1.0}

    ''' <summary>
    ''' The inflow line that carries the most flow into the junction at the upstream end of line L
    ''' (the lowest-numbered one when flows are equal or not yet computed), or 0 for none.
    ''' </summary>
    Private Function MainInflow(ByVal L As Short) As Short
        Dim N As Short
        MainInflow = 0
        For N = L + 1 To LOP
            If DNSLN(N) = L Then
                If MainInflow = 0 Then
                    MainInflow = N
                ElseIf QCH(N) > QCH(MainInflow) Then
                    MainInflow = N
                End If
            End If
        Next N
    End Function

    ''' <summary>
    ''' Junction-loss coefficient JL of every line by the approximate method: K for an inlet or an
    ''' access hole (manhole) by the angle between the main inflow line and the line, straight-line
    ''' between the tabled angles and the 90-degree value beyond. A line with no junction (type
    ''' None) has no loss and is marked in ZeroJL.
    ''' </summary>
    Public Sub JLCalc_Approximate()
        Dim L, N, k As Short
        Dim Turn As Single
        Dim Table() As Single
        kJunctionLossMethodBindingWithResult = eJunctionLossCalculationMethod.kAuto
        For L = 1 To LOP
            ZeroJL(L) = False
            If INLTYPE(L) = NOJUNCTION Then
                JL(L) = 0
                ZeroJL(L) = True
                Continue For
            End If
            If INLTYPE(L) = MANHOLE Then Table = ManholeLossK Else Table = InletLossK
            N = MainInflow(L)
            If N > 0 Then Turn = Math.Abs(ANG(N)) Else Turn = 0
            If Turn > 180 Then Turn = 360 - Turn
            If Turn >= 90 Then
                JL(L) = Table(4)
            Else
                For k = 1 To 4
                    If Turn <= TurnAngles(k) Then
                        JL(L) = Table(k - 1) + (Turn - TurnAngles(k - 1)) / (TurnAngles(k) - TurnAngles(k - 1)) * (Table(k) - Table(k - 1))
                        Exit For
                    End If
                Next k
            End If
        Next L
    End Sub

    ''' <summary>
    ''' Junction-loss coefficient JL of every line by the composite energy-loss method.
    ''' </summary>
    Public Sub JLCalc_CompositeEnergyLoss()
        Dim L As Short
        kJunctionLossMethodBindingWithResult = eJunctionLossCalculationMethod.kComposite
        For L = 1 To LOP
            CompositeLoss(L)
        Next L
    End Sub

    ''' <summary>
    ''' Composite energy-loss method (FHWA HEC-22) for the junction at the upstream end of line L,
    ''' whose outlet pipe is L: K = Ko CD Cd CQ Cp CB, with
    ''' Ko = 0.1 (b/Do)(1 - sin t) + 1.4 (b/Do)^0.15 sin t (b the structure diameter, t the angle
    ''' between the main inflow and the outlet pipe, 180 degrees for a straight run),
    ''' CD = (Do/Di)^3 for the main inflow pipe, Cd = 0.5 (dho/Do)^0.6 while dho/Do is below 3.2
    ''' (dho the depth in the structure above the outlet invert, taken as the outlet pipe's energy
    ''' head at the structure), CQ = (1 - 2 sin t)(1 - Qi/Qo)^0.75 + 1 with three or more pipes,
    ''' Cp = 1 + 0.2 (h/Do)((h - dho)/Do) for a plunging inflow whose invert is h above the outlet
    ''' pipe's centre, h above dho, and CB = 1 for a flat floor (no benching is recorded). The four
    ''' corrections are kept in KinflowC1..C4 and CB in KinflowCB.
    ''' </summary>
    Private Sub CompositeLoss(ByVal L As Short)
        Dim N, Main, Inflows As Short
        Dim B, Do_, Di, Dho, Theta, Ko, CDia, CDep, CQ, CP, CB, H, HMax As Double
        ZeroJL(L) = False
        KinflowC1(L) = 1 : KinflowC2(L) = 1 : KinflowC3(L) = 1 : KinflowC4(L) = 1 : KinflowCB(L) = 1
        If INLTYPE(L) = NOJUNCTION Or PRISE(L) <= 0 Then
            JL(L) = 0
            ZeroJL(L) = INLTYPE(L) = NOJUNCTION
            Exit Sub
        End If
        Do_ = PRISE(L)
        If StrType(L) = StructureType.StormApp_Rect And StrWid(L) > 0 Then
            B = Math.Min(StrLen(L), StrWid(L))
        Else
            B = StrLen(L)
        End If
        If B <= 0 Then B = DStrLen
        Main = MainInflow(L)
        If Main > 0 Then Theta = (180 - Math.Min(Math.Abs(ANG(Main)), 180)) * Math.PI / 180 Else Theta = Math.PI
        Ko = 0.1 * (B / Do_) * (1 - Math.Sin(Theta)) + 1.4 * (B / Do_) ^ 0.15 * Math.Sin(Theta)

        CDia = 1
        If Main > 0 Then
            Di = PRISE(Main)
            If Di > 0 Then CDia = (Do_ / Di) ^ 3
        End If

        Dho = HGUP(L) + HVUP(L) - INVU(L)
        If Dho <= 0 Then Dho = Do_
        If Dho / Do_ < 3.2 Then CDep = 0.5 * (Dho / Do_) ^ 0.6 Else CDep = 1

        Inflows = 0
        HMax = -1
        For N = L + 1 To LOP
            If DNSLN(N) = L Then
                Inflows += 1
                H = INVD(N) - (INVU(L) + Do_ / 2)
                If H > HMax Then HMax = H
            End If
        Next N
        CQ = 1
        If Inflows >= 2 And QCH(L) > 0 Then
            CQ = (1 - 2 * Math.Sin(Theta)) * (1 - Math.Min(QCH(Main) / QCH(L), 1)) ^ 0.75 + 1
        End If
        CP = 1
        If HMax > Dho Then CP = 1 + 0.2 * (HMax / Do_) * ((HMax - Dho) / Do_)
        CB = 1

        JL(L) = CSng(Ko * CDia * CDep * CQ * CP * CB)
        KinflowC1(L) = CSng(CDia)
        KinflowC2(L) = CSng(CDep)
        KinflowC3(L) = CSng(CQ)
        KinflowC4(L) = CSng(CP)
        KinflowCB(L) = CSng(CB)
    End Sub
#End Region

#Region "Inlets"
    ''' <summary>
    ''' Splash-over velocity of a grate of the given length. The grate type is not among the inlet
    ''' data: grates are taken as HEC-22's P-1-7/8 parallel-bar grate, V0 = 2.22 + 4.03 L - 0.65 L^2
    ''' + 0.06 L^3 (ft/s, L in ft; converted for SI).
    ''' </summary>
    Private Function SplashOverVelocity(ByVal GrateLength As Single) As Single
        Dim Lft As Double = GrateLength / SIFeet
        SplashOverVelocity = CSng((2.22 + 4.03 * Lft - 0.65 * Lft ^ 2 + 0.06 * Lft ^ 3) * SIFeet)
    End Function

    ''' <summary>
    ''' Gutter flow for a depth Depth at the curb (HEC-22, Izzard): a gutter of width W and cross
    ''' slope Sw, then the road at Sx. Each strip whose depth runs straight from y1 to y2 across a
    ''' width w carries (Ku/n) SL^0.5 w (y2^2.67 - y1^2.67)/(y2 - y1), which for the whole section
    ''' gives Q = (Ku/n) Sx^1.67 SL^0.5 T^2.67 and the composite-gutter Eo. Within gives the part of
    ''' the flow within that distance from the curb; Spread and Area are set.
    ''' </summary>
    Private Function GutterFlow(ByVal Depth As Double, ByVal W As Double, ByVal Sw As Double, ByVal Sx As Double, ByVal n As Double, ByVal SL As Double, ByVal WithinWidth As Double, ByRef Within As Double, ByRef Spread As Double, ByRef Area As Double) As Double
        Dim Edges(2), Depths(2) As Double
        Dim k As Short
        Dim Piece, Total, x1, x2, y1, y2, Cut As Double
        Within = 0 : Spread = 0 : Area = 0
        If Depth <= 0 Then Return 0
        ' Break points from the curb: 0, the gutter's edge (or the spread, if nearer), the spread.
        Edges(0) = 0 : Depths(0) = Depth
        If W > 0 And Depth > W * Sw Then
            Edges(1) = W : Depths(1) = Depth - W * Sw
            Edges(2) = W + Depths(1) / Sx : Depths(2) = 0
        Else
            If W > 0 Then Edges(1) = Depth / Sw Else Edges(1) = Depth / Sx
            Depths(1) = 0
            Edges(2) = Edges(1) : Depths(2) = 0
        End If
        Spread = Edges(2)
        For k = 0 To 1
            x1 = Edges(k) : x2 = Edges(k + 1) : y1 = Depths(k) : y2 = Depths(k + 1)
            If x2 <= x1 Then Continue For
            Piece = StripFlow(x2 - x1, y1, y2)
            Total += Piece
            Area += (x2 - x1) * (y1 + y2) / 2
            If WithinWidth >= x2 Then
                Within += Piece
            ElseIf WithinWidth > x1 Then
                Cut = y1 + (y2 - y1) * (WithinWidth - x1) / (x2 - x1)
                Within += StripFlow(WithinWidth - x1, y1, Cut)
            End If
        Next k
        Dim Factor As Double = GutterKc / n * SL ^ 0.5
        Within *= Factor
        Return Total * Factor
    End Function

    Private Function StripFlow(ByVal Width As Double, ByVal y1 As Double, ByVal y2 As Double) As Double
        If Math.Abs(y1 - y2) < 0.0000001 Then Return Width * 2.67 * y1 ^ 1.67
        Return Width * (y1 ^ 2.67 - y2 ^ 2.67) / (y1 - y2)
    End Function

    ''' <summary>
    ''' Depth at the curb that carries Q in the gutter of inlet L.
    ''' </summary>
    Private Function GutterDepthFor(ByVal L As Short, ByVal Q As Double) As Double
        Dim Lo, Hi, Mid, Within, Spread, Area As Double
        Dim k As Short
        If Q <= 0 Then Return 0
        Lo = 0 : Hi = 0.1 * SIFeet
        Do While GutterFlow(Hi, GutterWidthOf(L), GutterSlopeOf(L), INSX(L), GutterNOf(L), INGS(L), 0, Within, Spread, Area) < Q And Hi < 1000
            Hi *= 2
        Loop
        For k = 1 To 60
            Mid = (Lo + Hi) / 2
            If GutterFlow(Mid, GutterWidthOf(L), GutterSlopeOf(L), INSX(L), GutterNOf(L), INGS(L), 0, Within, Spread, Area) < Q Then Lo = Mid Else Hi = Mid
        Next k
        Return (Lo + Hi) / 2
    End Function

    Private Function GutterWidthOf(ByVal L As Short) As Double
        If INLTYPE(L) = DRPWL Then Return 0
        Return INGW(L)
    End Function

    ' Drop inlets have no gutter: the ground slopes at Sx up to the inlet.
    Private Function GutterSlopeOf(ByVal L As Short) As Double
        If INLTYPE(L) = DRPWL Or INLTYPE(L) = DRPGR Or INSW(L) <= 0 Then Return INSX(L)
        Return INSW(L)
    End Function

    Private Function GutterNOf(ByVal L As Short) As Double
        If GUTTERNV(L) > 0 Then Return GUTTERNV(L)
        Return NVI
    End Function

    Private Function LocalDepression(ByVal L As Short) As Double
        If INLTYPE(L) = DRPWL Or INLTYPE(L) = DRPGR Then Return 0
        Return DEPINL(L) / InchPerFt
    End Function

    Private Function SpreadAt(ByVal L As Short, ByVal Depth As Double) As Double
        Dim Within, Spread, Area As Double
        GutterFlow(Depth, GutterWidthOf(L), GutterSlopeOf(L), INSX(L), 1, 1, 0, Within, Spread, Area)
        Return Spread
    End Function

    ''' <summary>
    ''' Rational intensity at time Tc (minutes) for the return period RTNP, from the IDF
    ''' coefficients as FlowCalc takes them; zero when no curve applies.
    ''' </summary>
    Private Function IntensityAt(ByVal Tc As Single) As Single
        Dim B, D, E, F, LnT As Double
        If Tc < MinTc Then Tc = MinTc
        Select Case HHVal(CStr(RTNP))
            Case 1 : B = B1 : D = D1 : E = E1 : F = F1
            Case 2 : B = B2 : D = D2 : E = E2 : F = F2
            Case 3 : B = B3 : D = D3 : E = E3 : F = F3
            Case 5 : B = B5 : D = D5 : E = E5 : F = F5
            Case 10 : B = B10 : D = D10 : E = E10 : F = F10
            Case 25 : B = B25 : D = D25 : E = E25 : F = F25
            Case 50 : B = B50 : D = D50 : E = E50 : F = F50
            Case 100 : B = B100 : D = D100 : E = E100 : F = F100
            Case Else : Return 0
        End Select
        If IDFType = IntensityDurationFrequencyType.StormApp_FHA Then
            Return CSng(B / (Tc + D) ^ E)
        End If
        LnT = Math.Log(Tc) / Math.Log(2.718282)
        Return CSng(B + D * LnT + E * LnT ^ 2 + F * LnT ^ 3)
    End Function

    ''' <summary>
    ''' Inlet capture by the FHWA HEC-22 procedures. Each inlet takes its own runoff QIN (C A i at
    ''' the inlet time, plus any known flow DQ) and the carryover QCO bypassed to it by other
    ''' inlets; what it does not capture (QC) is bypassed (QBY) to the inlet DNINL (none when 0).
    ''' Inlets are taken in an order that has every carryover in place before it is used. On grade:
    ''' curb openings by the length for total interception, grates by frontal and side flow with
    ''' splash-over, combinations as the grate (plus the curb opening upstream of it when longer),
    ''' generic inlets up to INLCAP. In sag: weir and orifice flow, all captured. A zero curb length,
    ''' grate length or sag grate area is designed: for total interception, for no splash-over, or
    ''' for the design depth DesignD.
    ''' </summary>
    Public Sub INLETCALC()
        Dim L, k, Target, Count As Short
        Dim Pending() As Short
        Dim Done() As Boolean
        ReDim Pending(LOP)
        ReDim Done(LOP)
        L = 0
        Try
            For L = 1 To LOP
                QCO(L) = 0
                QC(L) = 0
                QBY(L) = 0
            Next L
            For L = 1 To LOP
                If DNINL(L) < 0 Or DNINL(L) > LOP Or DNINL(L) = L Then
                    MsgBox(String.Format(My.Resources.mainmod_Invalid_Bypass_Line_No__in_line__0_, L), MsgBoxStyle.Critical, My.Resources.StormApp_Data_Error)
                    ErrorCalcStop = True
                    Exit Sub
                End If
                If DNINL(L) > 0 Then Pending(DNINL(L)) += 1
                INLETI(L) = 0
                If INTM(L) > 0 Then INLETI(L) = IntensityAt(INTM(L))
                QIN(L) = Math.Abs(RC(L) * A(L) * INLETI(L) * RatK) + DQ(L)
            Next L
            For Count = 1 To LOP
                ' The highest-numbered inlet whose carryover is complete goes next.
                Target = 0
                For k = LOP To 1 Step -1
                    If Not Done(k) And Pending(k) = 0 Then Target = k : Exit For
                Next k
                If Target = 0 Then
                    ' Bypasses that run in a circle.
                    For k = 1 To LOP
                        If Not Done(k) Then Exit For
                    Next k
                    MsgBox(String.Format(My.Resources.mainmod_Invalid_Bypass_Line_No__in_line__0_, k), MsgBoxStyle.Critical, My.Resources.StormApp_Data_Error)
                    ErrorCalcStop = True
                    Exit Sub
                End If
                L = Target
                InletCapture(L)
                Done(L) = True
                If DNINL(L) > 0 Then
                    QCO(DNINL(L)) += QBY(L)
                    Pending(DNINL(L)) -= 1
                End If
            Next Count
        Catch ex As Exception
            MsgBox(String.Format(My.Resources.mainmod_An_error_occurred_during_inlet_calculations_on_Line__0___Please_check_inlet_data_for_integrity_, L), MsgBoxStyle.Critical, My.Resources.mainmod_Inlet_Calculation_Error)
            ErrorCalcStop = True
        End Try
    End Sub

    Private Sub InletCapture(ByVal L As Short)
        Dim Qa, Depth, Within, Spread, Area, W, Sw, Sx, n, SL As Double
        Qa = QIN(L) + QCO(L)
        GutterDepth(L) = 0 : GutterSpread(L) = 0 : GutterVel(L) = 0
        InletDepth(L) = 0 : InletSpread(L) = 0 : InlSplashOverVel(L) = 0
        InletWeirControl(L) = False
        QC(L) = Qa
        QBY(L) = 0
        Select Case INLTYPE(L)
            Case CURB, GRATE, COMB, NATINL, DRPWL, DRPGR
            Case Else
                ' Manholes, headwalls and lines without a junction take their flow whole.
                Exit Sub
        End Select
        W = GutterWidthOf(L) : Sw = GutterSlopeOf(L) : Sx = INSX(L) : n = GutterNOf(L) : SL = INGS(L)

        If INLTYPE(L) = NATINL Then
            If INLCAP(L) > 0 And Qa > INLCAP(L) Then QC(L) = INLCAP(L)
            QBY(L) = Qa - QC(L)
            If INLSAG(L) = 0 And Sx > 0 And SL > 0 And n > 0 Then
                Depth = GutterDepthFor(L, Qa)
                GutterFlow(Depth, W, Sw, Sx, n, SL, 0, Within, Spread, Area)
                GutterDepth(L) = CSng(Depth) : GutterSpread(L) = CSng(Spread)
                If Area > 0 Then GutterVel(L) = CSng(Qa / Area)
                SetBypassSpread(L)
            End If
            Exit Sub
        End If

        If INLSAG(L) = 1 Or INLTYPE(L) = DRPWL Then
            SagInlet(L, Qa)
        Else
            GradeInlet(L, Qa)
        End If
    End Sub

    Private Sub SetBypassSpread(ByVal L As Short)
        Dim Depth As Double
        If QBY(L) > 0 Then
            Depth = GutterDepthFor(L, QBY(L))
            InletSpread(L) = CSng(SpreadAt(L, Depth))
            InletDepth(L) = CSng(Depth + LocalDepression(L))
        Else
            InletSpread(L) = 0
            InletDepth(L) = CSng(LocalDepression(L))
        End If
    End Sub

    ''' <summary>
    ''' Interception on grade (HEC-22): curb opening E = 1 - (1 - L/LT)^1.8 with
    ''' LT = K Q^0.42 SL^0.3 (1/(n Se))^0.6, Se = Sx + S'w Eo; grate E = Rf Eo + Rs (1 - Eo) with
    ''' Rf = 1 - Ku (V - V0) and Rs = 1/(1 + Ku V^1.8/(Sx L^2.3)).
    ''' </summary>
    Private Sub GradeInlet(ByVal L As Short, ByVal Qa As Double)
        Dim Depth, Within, Spread, Area, W, Sw, Sx, n, SL, LT, Qr, CurbLen As Double
        W = GutterWidthOf(L) : Sw = GutterSlopeOf(L) : Sx = INSX(L) : n = GutterNOf(L) : SL = INGS(L)
        If Sx <= 0 Or SL <= 0 Or n <= 0 Then Exit Sub
        Depth = GutterDepthFor(L, Qa)
        GutterFlow(Depth, W, Sw, Sx, n, SL, W, Within, Spread, Area)
        GutterDepth(L) = CSng(Depth)
        GutterSpread(L) = CSng(Spread)
        If Area > 0 Then GutterVel(L) = CSng(Qa / Area)
        If Qa <= 0 Then SetBypassSpread(L) : Exit Sub

        Select Case INLTYPE(L)
            Case CURB
                LT = CurbLengthForTotal(L, Qa)
                If INL(L) <= 0 Then INL(L) = CSng(LT)
                QC(L) = CSng(Qa * CurbEfficiency(INL(L), LT))
            Case GRATE, DRPGR
                QC(L) = CSng(Qa * GrateEfficiency(L, Qa))
            Case COMB
                If GTL(L) <= 0 Then GrateEfficiency(L, Qa)
                If INL(L) <= 0 Then INL(L) = GTL(L)
                CurbLen = INL(L) - GTL(L)
                Qr = Qa
                If CurbLen > 0 Then
                    ' Sweeper: the curb opening upstream of the grate takes its share first.
                    LT = CurbLengthForTotal(L, Qa)
                    Qr = Qa - Qa * CurbEfficiency(CurbLen, LT)
                End If
                QC(L) = CSng(Qa - Qr + Qr * GrateEfficiency(L, Qr))
        End Select
        If QC(L) > Qa Then QC(L) = CSng(Qa)
        QBY(L) = CSng(Qa - QC(L))
        SetBypassSpread(L)
    End Sub

    Private Function CurbLengthForTotal(ByVal L As Short, ByVal Q As Double) As Double
        Dim Depth, Within, Spread, Area, W, Sw, Sx, Eo, Swp, Se As Double
        W = GutterWidthOf(L) : Sw = GutterSlopeOf(L) : Sx = INSX(L)
        Depth = GutterDepthFor(L, Q)
        Dim Total As Double = GutterFlow(Depth, W, Sw, Sx, GutterNOf(L), INGS(L), W, Within, Spread, Area)
        If Total > 0 And W > 0 Then
            Eo = Within / Total
            Swp = (Sw - Sx) + LocalDepression(L) / W
        End If
        Se = Sx + Swp * Eo
        Return CurbK * Q ^ 0.42 * INGS(L) ^ 0.3 * (1 / (GutterNOf(L) * Se)) ^ 0.6
    End Function

    Private Function CurbEfficiency(ByVal Length As Double, ByVal LT As Double) As Double
        If LT <= 0 Or Length >= LT Then Return 1
        Return 1 - (1 - Length / LT) ^ 1.8
    End Function

    Private Function GrateEfficiency(ByVal L As Short, ByVal Q As Double) As Double
        Dim Depth, Within, Spread, Area, Total, Eo, V, V0, Rf, Rs, KuF, KuS, Lo, Hi, Mid As Double
        Dim k As Short
        If Q <= 0 Then Return 1
        Depth = GutterDepthFor(L, Q)
        Total = GutterFlow(Depth, GutterWidthOf(L), GutterSlopeOf(L), INSX(L), GutterNOf(L), INGS(L), GTW(L), Within, Spread, Area)
        If Total <= 0 Or Area <= 0 Then Return 1
        Eo = Within / Total
        V = Q / Area
        If GTL(L) <= 0 Then
            ' Designed to the length whose splash-over velocity is the gutter velocity.
            Lo = 0.1 * SIFeet : Hi = 20 * SIFeet
            For k = 1 To 60
                Mid = (Lo + Hi) / 2
                If SplashOverVelocity(Mid) < V Then Lo = Mid Else Hi = Mid
            Next k
            GTL(L) = CSng(Hi)
        End If
        V0 = SplashOverVelocity(GTL(L))
        InlSplashOverVel(L) = CSng(V0)
        If GoMetric Then KuF = 0.295 : KuS = 0.0828 Else KuF = 0.09 : KuS = 0.15
        Rf = 1
        If V > V0 Then Rf = 1 - KuF * (V - V0)
        If Rf < 0 Then Rf = 0
        Rs = 1 / (1 + KuS * V ^ 1.8 / (INSX(L) * GTL(L) ^ 2.3))
        Return Rf * Eo + Rs * (1 - Eo)
    End Function

    ''' <summary>
    ''' Inlets in sag (HEC-22) capture all their flow; the depth at the curb is where the capacity
    ''' equals it. Curb openings: weir Q = Cw (L + 1.8 W) d^1.5 when depressed (Cw 2.3, 1.25 SI),
    ''' Q = Cw L d^1.5 when not (Cw 3.0, 1.60 SI), d the depth over the normal cross slope, while the
    ''' depth at the lip is at most the opening height h; orifice Q = 0.67 h L (2 g do)^0.5 from
    ''' 1.4 h, with do the head on the centre of the throat; straight-line between. Grates: the
    ''' lesser of the weir Q = Cw P d^1.5 (Cw 3.0, 1.66 SI; P without the side against the curb)
    ''' and the orifice Q = 0.67 A (2 g d)^0.5, d the average depth over the grate. Combinations:
    ''' the grate's weir flow, or the grate and curb orifices together.
    ''' </summary>
    Private Sub SagInlet(ByVal L As Short, ByVal Qa As Double)
        Dim Lo, Hi, Mid, Depth As Double
        Dim Weir As Boolean
        Dim k As Short
        If Qa > 0 And DesignD > 0 Then
            ' Designed opening: the capacity at the design depth equals the flow.
            Select Case INLTYPE(L)
                Case CURB, DRPWL
                    If INL(L) <= 0 Then INL(L) = CSng(DesignSize(L, Qa, 1))
                Case GRATE, DRPGR
                    If GAREA(L) <= 0 Then GAREA(L) = CSng(DesignSize(L, Qa, 2))
                Case COMB
                    If INL(L) <= 0 Then INL(L) = GTL(L)
                    If GAREA(L) <= 0 Then GAREA(L) = CSng(DesignSize(L, Qa, 2))
            End Select
        End If
        Lo = 0 : Hi = 0.1 * SIFeet
        Do While SagCapacity(L, Hi, Weir) < Qa And Hi < 1000
            Hi *= 2
        Loop
        For k = 1 To 60
            Mid = (Lo + Hi) / 2
            If SagCapacity(L, Mid, Weir) < Qa Then Lo = Mid Else Hi = Mid
        Next k
        Depth = (Lo + Hi) / 2
        SagCapacity(L, Depth, Weir)
        InletWeirControl(L) = Weir
        GutterDepth(L) = CSng(Depth)
        GutterSpread(L) = CSng(SpreadAt(L, Depth))
        InletDepth(L) = CSng(Depth + LocalDepression(L))
        InletSpread(L) = GutterSpread(L)
        QC(L) = CSng(Qa)
        QBY(L) = 0
    End Sub

    ''' <summary>
    ''' Curb length (Which 1) or grate open area (Which 2) whose capacity at the design depth
    ''' DesignD (at the lip) equals Q.
    ''' </summary>
    Private Function DesignSize(ByVal L As Short, ByVal Q As Double, ByVal Which As Short) As Double
        Dim Lo, Hi, Mid, Depth As Double
        Dim Weir As Boolean
        Dim k As Short
        Depth = DesignD - LocalDepression(L)
        If Depth <= 0 Then Depth = DesignD
        Lo = 0 : Hi = 1000 * SIFeet
        For k = 1 To 60
            Mid = (Lo + Hi) / 2
            If Which = 1 Then INL(L) = CSng(Mid) Else GAREA(L) = CSng(Mid)
            If SagCapacity(L, Depth, Weir) < Q Then Lo = Mid Else Hi = Mid
        Next k
        Return Hi
    End Function

    ''' <summary>
    ''' Capacity in sag of inlet L with depth Depth at the curb (not counting the local
    ''' depression); Weir tells whether weir flow governs.
    ''' </summary>
    Private Function SagCapacity(ByVal L As Short, ByVal Depth As Double, ByRef Weir As Boolean) As Double
        Dim W, Sw, Sx, ALocal, ACont, Lip, Spread, GrateWeir, GrateOrifice, D As Double
        W = GutterWidthOf(L) : Sw = GutterSlopeOf(L) : Sx = INSX(L)
        ALocal = LocalDepression(L)
        If W > 0 Then ACont = W * (Sw - Sx)
        If ACont < 0 Then ACont = 0
        Lip = Depth + ALocal
        Spread = SpreadAt(L, Depth)
        Weir = False
        Select Case INLTYPE(L)
            Case CURB, DRPWL
                Return CurbSag(L, Depth, Lip, Spread * Sx, ALocal + ACont > 0, W, Weir)
            Case GRATE, DRPGR, COMB
                If INLTYPE(L) = DRPGR Then
                    D = Lip
                    GrateWeir = CWw * 2 * (GTL(L) + GTW(L)) * D ^ 1.5
                Else
                    D = Lip - GTW(L) / 2 * Sw
                    If D < 0 Then D = 0
                    GrateWeir = CWw * (GTL(L) + 2 * GTW(L)) * D ^ 1.5
                End If
                GrateOrifice = 0.67 * GAREA(L) * (2 * g * D) ^ 0.5
                If INLTYPE(L) = COMB Then GrateOrifice += CurbOrifice(L, Lip)
                Weir = GrateWeir <= GrateOrifice
                Return Math.Min(GrateWeir, GrateOrifice)
        End Select
        Return 0
    End Function

    Private Function CurbSag(ByVal L As Short, ByVal Depth As Double, ByVal Lip As Double, ByVal Head As Double, ByVal Depressed As Boolean, ByVal W As Double, ByRef Weir As Boolean) As Double
        Dim h, QW, QO, HeadAtH As Double
        h = INTH(L) / InchPerFt
        If Lip <= h Or h <= 0 Then
            Weir = True
            Return CurbWeir(L, Head, Depressed, W)
        End If
        If Lip >= 1.4 * h Then Return CurbOrifice(L, Lip)
        ' Transition: straight line between the weir at a lip depth of h and the orifice at 1.4 h.
        HeadAtH = SpreadAt(L, h - (Lip - Depth)) * INSX(L)
        QW = CurbWeir(L, HeadAtH, Depressed, W)
        QO = CurbOrifice(L, 1.4 * h)
        Weir = False
        Return QW + (Lip - h) / (0.4 * h) * (QO - QW)
    End Function

    Private Function CurbWeir(ByVal L As Short, ByVal Head As Double, ByVal Depressed As Boolean, ByVal W As Double) As Double
        If Head <= 0 Then Return 0
        If Depressed Then Return Cw * (INL(L) + 1.8 * W) * Head ^ 1.5
        If GoMetric Then Return 1.6 * INL(L) * Head ^ 1.5
        Return 3.0 * INL(L) * Head ^ 1.5
    End Function

    Private Function CurbOrifice(ByVal L As Short, ByVal Lip As Double) As Double
        Dim h, HeadOnThroat As Double
        h = INTH(L) / InchPerFt
        If h <= 0 Then Return 0
        If DCurbOpening = DCurbOpeningType.StormApp_Inclined Then
            HeadOnThroat = Lip - h / 2 * Math.Sin(Math.PI / 4)
        Else
            HeadOnThroat = Lip - h / 2
        End If
        If HeadOnThroat <= 0 Then Return 0
        Return 0.67 * h * INL(L) * (2 * g * HeadOnThroat) ^ 0.5
    End Function
#End Region
End Module
