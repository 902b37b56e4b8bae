Imports System.Reflection
Imports System.Windows.Forms
Imports Storm

''' <summary>
''' The hydraulics (CALC, CRITICAL, IsSuperCritical, INLETCALC, the junction-loss methods), the
''' compute runs from the main window and the results tables. Every expected value is worked out
''' here from the published equations (Manning, critical depth, the averaged-friction-slope
''' energy balance, FHWA HEC-22 inlets and junction losses), not by calling the routine under test.
''' </summary>
Public Class HydraulicsTests
    Private Const Grav As Double = 32.16

#Region "Hand calculation"
    ' Circular section of diameter D at depth y (US customary).
    Private Shared Function Theta(ByVal D As Double, ByVal y As Double) As Double
        If y >= D Then Return 2 * Math.PI
        Return 2 * Math.Acos(1 - 2 * y / D)
    End Function

    Friend Shared Function CircArea(ByVal D As Double, ByVal y As Double) As Double
        Dim t As Double = Theta(D, y)
        Return D * D / 8 * (t - Math.Sin(t))
    End Function

    Friend Shared Function CircRadius(ByVal D As Double, ByVal y As Double) As Double
        Return CircArea(D, y) / (D * Theta(D, y) / 2)
    End Function

    ''' <summary>Manning's friction slope, Sf = (Q n / (1.486 A R^(2/3)))^2.</summary>
    Private Shared Function Sf(ByVal Q As Double, ByVal n As Double, ByVal Area As Double, ByVal R As Double) As Double
        Return (Q * n / (1.486 * Area * R ^ (2 / 3))) ^ 2
    End Function

    Private Shared Function CircSf(ByVal Q As Double, ByVal n As Double, ByVal D As Double, ByVal y As Double) As Double
        Return Sf(Q, n, CircArea(D, y), CircRadius(D, y))
    End Function

    Friend Shared Function HV(ByVal Q As Double, ByVal Area As Double) As Double
        Return (Q / Area) ^ 2 / (2 * Grav)
    End Function

    ''' <summary>Critical depth of a circular pipe: Q^2/g = A^3/T.</summary>
    Private Shared Function CircCritical(ByVal Q As Double, ByVal D As Double) As Double
        Dim Lo As Double = 0.000001, Hi As Double = D * 0.999999
        For k = 1 To 200
            Dim y As Double = (Lo + Hi) / 2
            Dim T As Double = D * Math.Sin(Theta(D, y) / 2)
            If CircArea(D, y) ^ 3 / T < Q * Q / Grav Then Lo = y Else Hi = y
        Next
        Return (Lo + Hi) / 2
    End Function

    ''' <summary>Root of an increasing function by bisection.</summary>
    Friend Shared Function Solve(ByVal F As Func(Of Double, Double), ByVal Lo As Double, ByVal Hi As Double) As Double
        For k = 1 To 200
            Dim m As Double = (Lo + Hi) / 2
            If F(m) < 0 Then Lo = m Else Hi = m
        Next
        Return (Lo + Hi) / 2
    End Function

    ''' <summary>Normal depth of a circular line by Manning: Q = 1.486/n A R^(2/3) S^(1/2), n 0.013.</summary>
    Friend Shared Function NormalDepth(ByVal Q As Double, ByVal D As Double, ByVal S As Double) As Double
        Return Solve(Function(y) 1.486 / 0.013 * CircArea(D, y) * CircRadius(D, y) ^ (2 / 3) * S ^ 0.5 - Q, 0.000001, D)
    End Function

    ''' <summary>HEC-22 composite gutter: flow for spread T (Ku 0.56), eq. 4-2 and 4-4.</summary>
    Friend Shared Function GutterEo(ByVal T As Double, ByVal W As Double, ByVal Sw As Double, ByVal Sx As Double) As Double
        If T <= W Then Return 1
        Return 1 / (1 + (Sw / Sx) / ((1 + (Sw / Sx) / (T / W - 1)) ^ 2.67 - 1))
    End Function

    Friend Shared Function GutterQ(ByVal T As Double, ByVal W As Double, ByVal Sw As Double, ByVal Sx As Double, ByVal n As Double, ByVal SL As Double) As Double
        Dim Qs As Double = 0.56 / n * Sx ^ 1.67 * SL ^ 0.5 * (T - W) ^ 2.67
        Return Qs / (1 - GutterEo(T, W, Sw, Sx))
    End Function

    ''' <summary>
    ''' HEC-22 curb opening on grade taking Q in a composite gutter of W 2 ft, Sw 0.1033, Sx 0.02,
    ''' n 0.016 at SL 0.01: captured Q (1 - (1 - L/LT)^1.8), LT = 0.6 Q^0.42 SL^0.3 (1/(n Se))^0.6,
    ''' Se = Sx + (Sw - Sx) Eo at the spread T that carries Q.
    ''' </summary>
    Friend Shared Function CurbCaptured(ByVal Q As Double, ByVal Length As Double) As Double
        Dim T As Double = Solve(Function(s) GutterQ(s, 2, 0.1033, 0.02, 0.016, 0.01) - Q, 2.001, 50)
        Dim LT As Double = 0.6 * Q ^ 0.42 * 0.01 ^ 0.3 * (1 / (0.016 * (0.02 + (0.1033 - 0.02) * GutterEo(T, 2, 0.1033, 0.02)))) ^ 0.6
        Return Q * (1 - (1 - Length / LT) ^ 1.8)
    End Function
#End Region

#Region "Set-up"
    ''' <summary>US customary constants as the main window's INIT sets them.</summary>
    Friend Shared Sub UsUnits()
        GoMetric = False : InchPerFt = 12 : g = 32.16 : ManEq = 1.486 : RatK = 1 : Cw = 2.3 : CurbK = 0.6
        CWw = 3.0 : ManDia = 2.16 : GutterKc = 0.56 : SIFeet = 1 : SIQ = 1 : SIInch = 1 : UnitFormat = "0.00"
    End Sub

    Private Shared Sub SetLine(ByVal L As Short, ByVal Dn As Short, ByVal Rise As Single, ByVal Length As Single, ByVal InvDn As Single, ByVal InvUp As Single, ByVal Junction As Short, Optional ByVal Angle As Single = 0)
        DNSLN(L) = Dn : LTYPE(L) = LineType.StormApp_Cir : PRISE(L) = Rise : PSPAN(L) = Rise : Nb(L) = 1
        RLC(L) = Length : INVD(L) = InvDn : INVU(L) = InvUp : NVC(L) = 0.013F : INLTYPE(L) = Junction : ANG(L) = Angle
        StrType(L) = StructureType.StormApp_Cir : StrLen(L) = 4 : StrWid(L) = 4
    End Sub

    ''' <summary>One 24-in line, 200 ft long from invert 100, carrying Q into an outfall with tailwater Tw.</summary>
    Private Shared Sub OneLine(ByVal Q As Single, ByVal Tw As Single, Optional ByVal InvUp As Single = 101)
        BeginBehindLicenceCheck()
        UsUnits()
        LOP = 1
        SetLine(1, 0, 2, 200, 100, InvUp, MANHOLE)
        QCH(1) = Q
        StartHG(1).startHGCode = StartHGType.NONE : StartHG(1).startHGValue = Tw
        CAP = 4 : Designing = False : InletCheck = False
        kJunctionLossMethod = eJunctionLossCalculationMethod.kAuto
        JLCalc_Approximate()
    End Sub

    ''' <summary>A gutter of HEC-22's kind on an inlet: W 2 ft, Sw 0.1033, Sx 0.02, n 0.016.</summary>
    Private Shared Sub Gutter(ByVal L As Short, ByVal Type As Short, ByVal Sag As Short, ByVal Slope As Single)
        INLTYPE(L) = Type : INLSAG(L) = Sag : INGW(L) = 2 : INSW(L) = 0.1033F : INSX(L) = 0.02F
        GUTTERNV(L) = 0.016F : INGS(L) = Slope : DEPINL(L) = 0 : INTH(L) = 6
    End Sub
#End Region

    <Fact>
    Public Sub FullAndPartFullLinesBalanceTheEnergyEquation()
        ' Surcharged: the friction slope is the full-flow one, and the HGL rises by Sf L.
        OneLine(10, 104)
        CALC()
        Dim A As Double = Math.PI, Sfull As Double = Sf(10, 0.013, A, 0.5)
        Assert.Equal(104 + Sfull * 200, HGUP(1), 3)
        Assert.Equal(2.0, DEPU(1), 3)
        Assert.Equal(10 / A, VDN(1), 3)
        Assert.Equal(104 + HV(10, A), EGD(1), 3)
        Assert.Equal(Sfull, SEUP(1), 5)
        ' The junction adds K V^2/2g (an access hole on a straight run: K 0.15).
        Assert.Equal(0.15, JL(1), 3)
        Assert.Equal(HGUP(1) + 0.15 * HV(10, A), HGJ(1), 3)
        Assert.Equal(HGJ(1) + HV(10, A), EGJ(1), 3)
        Assert.False(ErrorCalcStop)

        ' Part full (0.2 %): the upstream depth y balances EGL up = EGL down + L (Sf dn + Sf up)/2.
        OneLine(10, 101.4F, 100.4F)
        CALC()
        Dim Ad As Double = CircArea(2, 1.4), EDn As Double = 101.4 + HV(10, Ad), SfDn As Double = CircSf(10, 0.013, 2, 1.4)
        Dim y As Double = Solve(Function(d) 100.4 + d + HV(10, CircArea(2, d)) - (EDn + 200 * (SfDn + CircSf(10, 0.013, 2, d)) / 2), CircCritical(10, 2), 2)
        Assert.InRange(y, 1.4, 1.9)
        Assert.Equal(1.4, DEPD(1), 3)
        Assert.Equal(Ad, ARDN(1), 3)
        Assert.Equal(100.4 + y, HGUP(1), 3)
        Assert.Equal(y, DEPU(1), 3)
        Assert.Equal(10 / CircArea(2, y), VUP(1), 3)
        Assert.Equal(EDn + 200 * (SfDn + CircSf(10, 0.013, 2, y)) / 2, EGU(1), 3)
        Assert.Equal(HGUP(1) + 0.15 * HV(10, CircArea(2, y)), HGJ(1), 3)
        ' Its full-flow capacity: Q = 1.486 / n A R^(2/3) S^(1/2).
        Assert.Equal(1.486 / 0.013 * Math.PI * 0.5 ^ (2 / 3) * 0.002 ^ 0.5, QCAP(1), 1)

        ' SI: Sf = (Q n / (A R^(2/3)))^2, g 9.8 m/s2; a 600 mm line, 60 m, under 1 m of tailwater.
        OneLine(0.5, 31, 30.3F)
        GoMetric = True : InchPerFt = 1000 : g = 9.8F : ManEq = 1 : SIFeet = 0.3048F
        SetLine(1, 0, 0.6F, 60, 30, 30.3F, MANHOLE)
        CALC()
        Dim Asi As Double = Math.PI * 0.09
        Assert.Equal(31 + (0.5 * 0.013 / (Asi * 0.15 ^ (2 / 3))) ^ 2 * 60, HGUP(1), 3)
        Assert.Equal((0.5 / Asi) ^ 2 / (2 * 9.8), HVUP(1), 4)
        UsUnits()

        ' A tailwater below critical depth leaves the outlet at critical depth.
        OneLine(10, 100.5F)
        CALC()
        Assert.Equal(100 + CircCritical(10, 2), HGDN(1), 3)
    End Sub

    <Fact>
    Public Sub CriticalDepthOfCircularAndBoxLines()
        OneLine(10, 104)
        CALC()
        Assert.Equal(CircCritical(10, 2), CD(1), 3)
        Assert.Equal(Theta(2, CircCritical(10, 2)), TCR(1), 3)

        ' Box: yc = (q^2/g)^(1/3), q the flow per foot of span of each barrel.
        LTYPE(1) = LineType.StormApp_Box : PRISE(1) = 3 : PSPAN(1) = 4 : QCH(1) = 40
        CALC()
        Assert.Equal((10.0 ^ 2 / Grav) ^ (1 / 3), CD(1), 3)
        Nb(1) = 2
        CALC()
        Assert.Equal((5.0 ^ 2 / Grav) ^ (1 / 3), CD(1), 3)
        Assert.Equal(CD(1), TCR(1), 5)
    End Sub

    <Fact>
    Public Sub ASteepLineRunsSupercriticalAndJumpsUnderHighTailwater()
        ' 5 % slope: normal depth below critical, no subcritical depth balances at the upstream end.
        OneLine(10, 0)
        INVU(1) = 110
        StartHG(1).startHGCode = StartHGType.StormApp_Critical
        CALC()
        Dim yc As Double = CircCritical(10, 2)
        Dim yn As Double = NormalDepth(10, 2, 0.05)
        Assert.Equal(yn, NDepth(1), 2)
        Assert.True(yn < yc)
        Assert.Equal(110 + yc, HGUP(1), 3)
        ' No minor loss at critical depth.
        Assert.Equal(HGUP(1), HGJ(1), 4)
        Assert.False(Jump(1))
        Assert.True(IsSuperCritical(1))

        ' A tailwater well above normal depth forces a jump inside the line.
        StartHG(1).startHGCode = StartHGType.NONE : StartHG(1).startHGValue = 101.8F
        CALC()
        Assert.True(Jump(1))
        Assert.InRange(JmpLoc(1), 0.01F, 200.0F)
        Assert.Equal(101.8, HGDN(1), 3)
        Assert.Equal(110 + yc, HGUP(1), 3)
        Assert.False(IsSuperCritical(1))

        ' Checked against inlet control (HDS-5, concrete pipe, square edge in a headwall, form 1
        ' unsubmerged below Q/AD^0.5 = 3.5): HW/D = Hc/D + 0.0098 (Q/AD^0.5)^2 - 0.5 S, which here is
        ' above critical depth, so the junction takes the headwater.
        StartHG(1).startHGCode = StartHGType.StormApp_Critical
        InletCheck = True : HDS5 = True
        CALC()
        Dim Hc As Double = yc + HV(10, CircArea(2, yc))
        Dim Ratio As Double = 10 / (Math.PI * 2 ^ 0.5)
        Dim Hw As Double = 2 * (Hc / 2 + 0.0098 * Ratio ^ 2 - 0.5 * 0.05)
        Assert.True(InlControl(1))
        Assert.Equal(110 + Hw, HGJ(1), 3)
        Assert.Equal(HGJ(1), EGJ(1), 4)
        InletCheck = False : HDS5 = False

        ' With SDCritical off the upstream depth is the supercritical (normal) depth.
        SDCritical = False
        StartHG(1).startHGCode = StartHGType.StormApp_Critical
        CALC()
        Assert.Equal(110 + yn, HGUP(1), 2)
        Assert.True(IsSuperCritical(1))
        SDCritical = True
    End Sub

    <Fact>
    Public Sub AMildLineThatNoOneStepBalanceFitsReachesNormalDepthWithoutAJump()
        ' 12 in at 0.5 %, 0.3 cfs (normal depth above critical), under a tailwater 0.3957 ft deep:
        ' even critical depth upstream holds more energy than the one-step balance allows, so the
        ' backwater has died out within the line and its upper end is at normal depth.
        OneLine(0.3F, 103.8957F)
        SetLine(1, 0, 1, 100, 103.5F, 104, MANHOLE)
        CALC()
        Dim yc As Double = CircCritical(0.3, 1)
        Dim yn As Double = NormalDepth(0.3, 1, 0.005)
        Dim Edn As Double = 103.8957 + HV(0.3, CircArea(1, 0.3957))
        Assert.True(yn > yc)
        Assert.True(104 + yc + HV(0.3, CircArea(1, yc)) > Edn + 100 * (CircSf(0.3, 0.013, 1, 0.3957) + CircSf(0.3, 0.013, 1, yc)) / 2)
        Assert.False(Jump(1))
        Assert.Equal(104 + yn, HGUP(1), 3)
        ' The junction takes its loss (an access hole on a straight run, K 0.15).
        Assert.Equal(104 + yn + 0.15 * HV(0.3, CircArea(1, yn)), HGJ(1), 3)
    End Sub

    <Fact>
    Public Sub JunctionLossCoefficientsByTheApproximateAndCompositeMethods()
        BeginBehindLicenceCheck()
        UsUnits()
        LOP = 5
        SetLine(1, 0, 2, 200, 100, 101, MANHOLE)
        SetLine(2, 1, 1.5F, 150, 101.5F, 102.25F, CURB, 45)
        SetLine(3, 1, 1.25F, 120, 101.75F, 102.35F, GRATE, -60)
        SetLine(4, 2, 1.25F, 100, 102.5F, 103, NOJUNCTION, 30)
        SetLine(5, 4, 1.25F, 100, 103.1F, 103.6F, CURB, 0)
        QCH(1) = 8.5F : QCH(2) = 5.5F : QCH(3) = 2.5F : QCH(4) = 4 : QCH(5) = 4
        ' Approximate method (HEC-22): access hole angled through 45 deg 0.75, inlet angled
        ' through 30 deg between 22.5 (0.70) and 45 (1.10), no junction 0, inlet straight 0.50.
        JLCalc_Approximate()
        Assert.Equal(0.75, JL(1), 4)
        Assert.Equal(0.7 + 7.5 / 22.5 * 0.4, JL(2), 4)
        Assert.Equal(0.0, JL(4), 4)
        Assert.True(ZeroJL(4))
        Assert.Equal(0.5, JL(5), 4)
        Assert.Equal(eJunctionLossCalculationMethod.kAuto, kJunctionLossMethodBindingWithResult)

        ' Composite energy-loss method at the junction of line 1 (outlet D 2 ft, access hole
        ' b 4 ft, main inflow line 2 of 1.5 ft at 45 deg, line 3 dropping in above the water).
        StartHG(1).startHGCode = StartHGType.NONE : StartHG(1).startHGValue = 101.8F
        CAP = 4 : InletCheck = False
        kJunctionLossMethod = eJunctionLossCalculationMethod.kComposite
        INVD(3) = 103.5F
        CALC()
        Dim Dho As Double = HGUP(1) + HVUP(1) - 101
        Dim t As Double = 135 * Math.PI / 180
        Dim Ko As Double = 0.1 * (4 / 2) * (1 - Math.Sin(t)) + 1.4 * (4 / 2) ^ 0.15 * Math.Sin(t)
        Dim CDia As Double = (2 / 1.5) ^ 3
        Dim CDep As Double = 0.5 * (Dho / 2) ^ 0.6
        Dim CQ As Double = (1 - 2 * Math.Sin(t)) * (1 - 5.5 / 8.5) ^ 0.75 + 1
        Dim h As Double = 103.5 - (101 + 1)
        Dim CP As Double = 1 + 0.2 * (h / 2) * ((h - Dho) / 2)
        Assert.Equal(Ko * CDia * CDep * CQ * CP, JL(1), 3)
        Assert.Equal(CDia, KinflowC1(1), 3)
        Assert.Equal(CDep, KinflowC2(1), 3)
        Assert.Equal(CQ, KinflowC3(1), 3)
        Assert.Equal(CP, KinflowC4(1), 3)
        Assert.Equal(1.0, KinflowCB(1), 3)
        Assert.Equal(HGUP(1) + JL(1) * HVUP(1), HGJ(1), 3)
        JLCalc_CompositeEnergyLoss()
        Assert.Equal(eJunctionLossCalculationMethod.kComposite, kJunctionLossMethodBindingWithResult)
        Assert.Equal(Ko * CDia * CDep * CQ * CP, JL(1), 3)
    End Sub

    <Fact>
    Public Sub InletsOnGradeBypassIntoAnInletInSag()
        BeginBehindLicenceCheck()
        UsUnits()
        LOP = 3
        RTNP = "Known Qs only"
        SetLine(1, 0, 2, 200, 100, 101, CURB)
        SetLine(2, 1, 1.5F, 150, 101.5F, 102.25F, CURB)
        SetLine(3, 1, 1.25F, 120, 101.75F, 102.35F, GRATE)
        Gutter(1, CURB, 1, 0) : INL(1) = 5
        Gutter(2, CURB, 0, 0.01F) : INL(2) = 5 : DNINL(2) = 1
        Gutter(3, GRATE, 0, 0.01F) : GTL(3) = 2 : GTW(3) = 2 : DNINL(3) = 1
        DQ(1) = 0.5F : DQ(2) = 4 : DQ(3) = 2.5F
        ReDim QIN(Max) : ReDim QBY(Max)
        INLETCALC()
        Assert.False(ErrorCalcStop)

        ' Curb opening on grade: the spread T carries 4 cfs in the composite gutter; then
        ' LT = 0.6 Q^0.42 SL^0.3 (1/(n Se))^0.6 with Se = Sx + (Sw - Sx) Eo, E = 1 - (1 - L/LT)^1.8.
        Dim T As Double = Solve(Function(s) GutterQ(s, 2, 0.1033, 0.02, 0.016, 0.01) - 4, 2.001, 50)
        Dim Eo As Double = GutterEo(T, 2, 0.1033, 0.02)
        Dim LT As Double = 0.6 * 4 ^ 0.42 * 0.01 ^ 0.3 * (1 / (0.016 * (0.02 + (0.1033 - 0.02) * Eo))) ^ 0.6
        Dim E As Double = 1 - (1 - 5 / LT) ^ 1.8
        Assert.Equal(T, GutterSpread(2), 2)
        Assert.Equal(T * 0.02 + 2 * (0.1033 - 0.02), GutterDepth(2), 3)
        Assert.Equal(4 * E, QC(2), 3)
        Assert.Equal(4 * (1 - E), QBY(2), 3)
        ' The bypass spread is the spread that carries the bypass.
        Dim Tb As Double = Solve(Function(s) GutterQ(s, 2, 0.1033, 0.02, 0.016, 0.01) - 4 * (1 - E), 2.001, 50)
        Assert.Equal(Tb, InletSpread(2), 2)

        ' Grate on grade (P-1-7/8 grate, 2 ft x 2 ft): E = Rf Eo + Rs (1 - Eo),
        ' Rf = 1 - 0.09 (V - V0), Rs = 1 / (1 + 0.15 V^1.8 / (Sx L^2.3)).
        Dim T3 As Double = Solve(Function(s) GutterQ(s, 2, 0.1033, 0.02, 0.016, 0.01) - 2.5, 2.001, 50)
        Dim Eo3 As Double = GutterEo(T3, 2, 0.1033, 0.02)
        Dim a As Double = 2 * (0.1033 - 0.02)
        Dim Area As Double = 0.5 * T3 * T3 * 0.02 + 0.5 * a * 2
        Dim V As Double = 2.5 / Area
        Dim V0 As Double = 2.22 + 4.03 * 2 - 0.65 * 4 + 0.06 * 8
        Dim Rf As Double = If(V > V0, 1 - 0.09 * (V - V0), 1)
        Dim Rs As Double = 1 / (1 + 0.15 * V ^ 1.8 / (0.02 * 2 ^ 2.3))
        Dim E3 As Double = Rf * Eo3 + Rs * (1 - Eo3)
        Assert.Equal(V, GutterVel(3), 3)
        Assert.Equal(V0, InlSplashOverVel(3), 3)
        Assert.Equal(2.5 * E3, QC(3), 3)
        Assert.Equal(2.5 * (1 - E3), QBY(3), 3)

        ' In sag the curb opening takes its own flow and both bypasses; weir flow over the
        ' depressed opening: Q = 2.3 (L + 1.8 W) d^1.5, d over the normal cross slope.
        Dim Qa As Double = 0.5 + 4 * (1 - E) + 2.5 * (1 - E3)
        Assert.Equal(Qa - 0.5, QCO(1), 3)
        Assert.Equal(Qa, QC(1), 3)
        Assert.Equal(0.0, QBY(1), 4)
        Dim d As Double = (Qa / (2.3 * (5 + 1.8 * 2))) ^ (2 / 3)
        Assert.True(InletWeirControl(1))
        Assert.Equal(d / 0.02, InletSpread(1), 2)
        Assert.Equal(d + a, InletDepth(1), 3)
    End Sub

    <Fact>
    Public Sub AGrateInSagTakesTheLesserOfWeirAndOrificeFlow()
        BeginBehindLicenceCheck()
        UsUnits()
        LOP = 1
        RTNP = "Known Qs only"
        SetLine(1, 0, 2, 200, 100, 101, GRATE)
        Gutter(1, GRATE, 1, 0) : GTL(1) = 3 : GTW(1) = 2 : GAREA(1) = 1.5F
        ' Deep enough for orifice flow: Q = 0.67 A (2 g d)^0.5 at the grate's average depth.
        DQ(1) = 12
        ReDim QIN(Max) : ReDim QBY(Max)
        INLETCALC()
        Dim dOrifice As Double = (12 / (0.67 * 1.5)) ^ 2 / (2 * Grav)
        Dim dWeir As Double = (12 / (3.0 * (3 + 2 * 2))) ^ (2 / 3)
        Assert.True(dOrifice > dWeir)
        Assert.False(InletWeirControl(1))
        Assert.Equal(dOrifice + 2 / 2 * 0.1033, InletDepth(1), 3)
        ' Shallow: weir flow on the perimeter without the side against the curb.
        DQ(1) = 1
        INLETCALC()
        Assert.True(InletWeirControl(1))
        Assert.Equal((1 / (3.0 * 7)) ^ (2 / 3) + 0.1033, InletDepth(1), 3)
        Assert.Equal(1.0, QC(1), 4)
    End Sub
    <Fact>
    Public Sub WithoutAnEnergyBreakTheNextLineStartsAtTheJunctionsEnergy()
        ' EGLDisc off: the downstream end of line 2 is raised until its energy, HGL + V^2/2g at
        ' the depth that HGL gives, meets the energy in the junction it drains into.
        OneLine(15, 102.5F)
        LOP = 2
        SetLine(2, 1, 1.5F, 100, 102.44F, 103.44F, MANHOLE)
        QCH(2) = 5
        JLCalc_Approximate()
        EGLDisc = False
        CALC()
        EGLDisc = True
        Assert.True(DEPD(2) < 1.5)
        Assert.True(HGDN(2) > HGJ(1))
        Dim y As Double = HGDN(2) - 102.44
        Assert.InRange(HGDN(2) + HV(5, CircArea(1.5, y)), EGJ(1) - 0.011, EGJ(1) + 0.011)
    End Sub

#Region "Runs from the main window"
    ''' <summary>
    ''' Answers the dialogs of a run as a user would: the INITIAL dialog with OK (interactive
    ''' design unchecked) the first time and Cancel if it stays open, message boxes with OK. The
    ''' topmost modal form is answered, so a message box raised while INITIAL's OK runs is answered
    ''' in its turn; its text is kept in Messages.
    ''' </summary>
    Private Class RunAnswerer
        Implements IDisposable
        Private WithEvents Ticker As New Timer With {.Interval = 50}
        Private ReadOnly Busy As New HashSet(Of Form)
        Public ReadOnly Messages As New List(Of String)
        Public ReadOnly Errors As New List(Of Exception)
        Public InitialSeen As Integer
        ' What the user sets in INITIAL before OK.
        Public OnInitial As Action(Of INITIAL)

        Public Sub New()
            Ticker.Start()
        End Sub

        Private Sub Ticker_Tick(sender As Object, e As EventArgs) Handles Ticker.Tick
            Dim Open = Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal AndAlso f.Visible AndAlso Not f.IsDisposed).ToList()
            If Open.Count = 0 Then Return
            Dim Top As Form = Open.Last()
            If Busy.Contains(Top) Then Return
            Dim Click As Button
            Dim TextField = Top.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            If TextField IsNot Nothing Then
                Messages.Add(CStr(TextField.GetValue(Top)))
                Click = Top.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.DialogResult = DialogResult.OK)
                If Click Is Nothing Then Click = Top.Controls.OfType(Of Button)().First()
            ElseIf TypeOf Top Is INITIAL Then
                InitialSeen += 1
                Dim Dialog As INITIAL = DirectCast(Top, INITIAL)
                Dialog.InteractCheck.CheckState = CheckState.Unchecked
                If OnInitial IsNot Nothing Then OnInitial(Dialog)
                Click = If(InitialSeen = 1, Dialog.OK, Dialog.CANCEL)
            Else
                Click = Top.Controls.OfType(Of Button)().First()
            End If
            Busy.Add(Top)
            Top.BeginInvoke(New Action(Sub()
                                           Try
                                               Click.PerformClick()
                                           Catch ex As Exception
                                               Errors.Add(ex)
                                           Finally
                                               Busy.Remove(Top)
                                           End Try
                                       End Sub))
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Ticker.Stop()
            Ticker.Dispose()
        End Sub
    End Class

    ''' <summary>
    ''' An outfall line and four lines in two branches (1-2-4 and 1-3), known flows only. Line 2
    ''' joins line 1 with a 30-degree bend. Line 4 has a curb opening on grade and line 3 a grate
    ''' on grade, both bypassing to the curb opening in sag at line 2; line 1 starts at an access
    ''' hole. The tailwater at the outfall is Tw.
    ''' </summary>
    Friend Shared Sub TwoBranches(ByVal Tw As Single)
        LOP = 4
        RTNP = Global.Storm.My.Resources.ResourceManager.GetString("StormApp_Known_Qs_only", Globalization.CultureInfo.InvariantCulture)
        SetLine(1, 0, 2, 200, 100, 101, MANHOLE)
        SetLine(2, 1, 1.5F, 150, 101.5F, 102.25F, CURB, 30)
        SetLine(3, 1, 1.25F, 120, 101.75F, 102.35F, GRATE, -60)
        SetLine(4, 2, 1.25F, 100, 102.5F, 103, CURB, 0)
        GED(1) = 105 : GE(1) = 106 : GED(2) = 106 : GE(2) = 107 : GED(3) = 106 : GE(3) = 107 : GED(4) = 107 : GE(4) = 108
        For L As Short = 1 To 4
            LID(L) = "L" & L : INLID(L) = "I" & L : A(L) = 0.1F : RC(L) = 0.5F
        Next
        ' The plan coordinates, sized as adding lines sizes them.
        ReDim XCRD(LOP) : ReDim YCRD(LOP) : ReDim XCRDD(LOP) : ReDim YCRDD(LOP) : ReDim LXC(LOP) : ReDim LYC(LOP)
        ComputeCoords(1)
        DQ(1) = 0.5F : DQ(2) = 1.5F : DQ(3) = 2.5F : DQ(4) = 4
        Gutter(2, CURB, 1, 0) : INL(2) = 5
        Gutter(3, GRATE, 0, 0.01F) : GTL(3) = 2 : GTW(3) = 2 : DNINL(3) = 2
        Gutter(4, CURB, 0, 0.01F) : INL(4) = 5 : DNINL(4) = 2
        HGDN(1) = Tw
        UseInteract = False
        InletCheck = False
        kJunctionLossMethod = eJunctionLossCalculationMethod.kAuto
    End Sub

    Private Shared Function Cell(ByVal Panel As mainmenu, ByVal Line As Integer, ByVal Col As Integer) As String
        Panel.Grid.Row = Line + 1
        Panel.Grid.Col = Col
        Return Panel.Grid.Text
    End Function

    Private Shared Function Number(ByVal Text As String) As Double
        Return Double.Parse(Text.TrimEnd(" "c, "*"c, "i"c, "j"c, "s"c), Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' A table cell shows Expected to its two decimals (the program works in Single, the hand
    ''' calculation in Double, so the last digit may round either way).
    ''' </summary>
    Friend Shared Sub Near(ByVal Expected As Double, ByVal Text As String, Optional ByVal Tolerance As Double = 0.0051)
        Assert.InRange(Number(Text), Expected - Tolerance, Expected + Tolerance)
    End Sub

    ''' <summary>Full flow along a line: the HGL rises Sf L.</summary>
    Private Shared Function FullRise(ByVal Q As Double, ByVal D As Double, ByVal Length As Double) As Double
        Return Sf(Q, 0.013, CircArea(D, D), D / 4) * Length
    End Function

    <Fact>
    Public Sub AnalysisRunShowsTheGradesJunctionLossesAndInletCapture()
        Using Window As MainWindow = OpenMainWindow()
            Dim Panel As mainmenu = Window.Panel1
            TwoBranches(104)
            Panel.Tab1.SelectedIndex = 3
            Using Answerer As New RunAnswerer()
                Panel.MNUANAL_Click(Panel.MNUANAL, EventArgs.Empty)
                Assert.Empty(Answerer.Messages)
                Assert.True(Answerer.Errors.Count = 0, String.Join(vbLf, Answerer.Errors.Select(Function(x) x.ToString())))
            End Using
            Assert.True(CurrentCalc)
            Assert.Equal({8.5F, 5.5F, 2.5F, 4.0F}, {QCH(1), QCH(2), QCH(3), QCH(4)})

            ' Everything runs full under the tailwater. Junction 1 is an access hole whose main
            ' inflow (line 2) turns through 30 deg: K = 0.45 + 7.5/22.5 (0.75 - 0.45) = 0.55.
            Dim A1 As Double = CircArea(2, 2), A2 As Double = CircArea(1.5, 1.5)
            Dim Up1 As Double = 104 + FullRise(8.5, 2, 200)
            Dim J1 As Double = Up1 + 0.55 * HV(8.5, A1)
            Dim Up2 As Double = J1 + FullRise(5.5, 1.5, 150)
            Dim J2 As Double = Up2 + 0.5 * HV(5.5, A2)
            Dim Up4 As Double = J2 + FullRise(4, 1.25, 100)

            Panel._REPBUT_0.PerformClick()
            Near(104, Cell(Panel, 1, 9))
            Near(Up1, Cell(Panel, 1, 10))
            Near(0.55 * HV(8.5, A1), Cell(Panel, 1, 11))
            Near(J1, Cell(Panel, 1, 12))
            Near(J1, Cell(Panel, 2, 9))
            Near(Up2, Cell(Panel, 2, 10))
            Near(J2, Cell(Panel, 2, 12))
            Near(J1, Cell(Panel, 3, 9))
            Near(Up4, Cell(Panel, 4, 10))

            Panel._REPBUT_4.PerformClick()
            Near(2.0, Cell(Panel, 1, 5))
            Near(8.5 / A1, Cell(Panel, 1, 7))
            Near(104 + HV(8.5, A1), Cell(Panel, 1, 9))
            Near(Up1 + HV(8.5, A1), Cell(Panel, 1, 17))
            Near(Up1 - 104, Cell(Panel, 1, 21))
            Assert.Equal("0.55", Cell(Panel, 1, 22))
            Near(5.5 / A2, Cell(Panel, 2, 15))
            Assert.Equal("0.50", Cell(Panel, 2, 22))

            ' Inlets: the curb opening on grade (line 4) and the grate on grade (line 3) bypass
            ' to the curb opening in sag (line 2), which takes its own flow and both bypasses.
            Dim T As Double = Solve(Function(s) GutterQ(s, 2, 0.1033, 0.02, 0.016, 0.01) - 4, 2.001, 50)
            Dim Captured4 As Double = CurbCaptured(4, 5)
            Panel._REPBUT_2.PerformClick()
            Near(4, Cell(Panel, 4, 2))
            Near(Captured4, Cell(Panel, 4, 4))
            Near(4 - Captured4, Cell(Panel, 4, 5))
            Near(T, Cell(Panel, 4, 18), 0.05)
            Dim Carry As Double = 4 - Captured4 + QBY(3)
            Near(Carry, Cell(Panel, 2, 3))
            Near(1.5 + Carry, Cell(Panel, 2, 4))
            Near(0, Cell(Panel, 2, 5))

            ' The custom report shows the fields chosen for it as the printed one gives them.
            CustomCols = 3
            ReDim CustomColType(3) : ReDim CustomColUnit(3) : ReDim CustomColName(3, 3)
            CustomColType(0) = CustomColumnTypes.eStormApp_Line_No_
            CustomColType(1) = CustomColumnTypes.eStormApp_HGL_Jnct : CustomColUnit(1) = UnitFeet
            CustomColType(2) = CustomColumnTypes.eStormApp_Q_Captured : CustomColUnit(2) = UnitQ
            Panel._REPBUT_6.PerformClick()
            Near(J1, Cell(Panel, 1, 1))
            Near(Captured4, Cell(Panel, 4, 2))
            Panel.Grid.Row = 0 : Panel.Grid.Col = 1
            Assert.Equal(EnumTypeMapInstances.customColumnTypeMap.lookUpDisplayString(CustomColumnTypes.eStormApp_HGL_Jnct), Panel.Grid.Text)

            ' Order turns the table over: the last line comes first.
            Panel.OrderBut.PerformClick()
            Assert.Equal("4", Cell(Panel, 1, 0))
            Near(Up4 + 0.5 * HV(4, CircArea(1.25, 1.25)), Cell(Panel, 1, 1))
            Window.Close()
        End Using
    End Sub

    <Fact>
    Public Sub DesignRunSizesTheLinesAndComputesTheirGrades()
        Using Window As MainWindow = OpenMainWindow()
            Dim Panel As mainmenu = Window.Panel1
            TwoBranches(104)
            Panel.Tab1.SelectedIndex = 3
            Using Answerer As New RunAnswerer()
                Panel.MNUDESIGN_Click(Panel.MNUDESIGN, EventArgs.Empty)
                Assert.Empty(Answerer.Messages)
                Assert.True(Answerer.Errors.Count = 0, String.Join(vbLf, Answerer.Errors.Select(Function(x) x.ToString())))
            End Using
            ' Sizes for the design velocity (3 ft/s): D = (4 Q / (pi V))^0.5 rounded down to 3 in,
            ' 21 in omitted, never smaller than a line draining in: 18, 18, 12 and 15 in.
            Assert.Equal({1.5F, 1.5F, 1.0F, 1.25F}, {PRISE(1), PRISE(2), PRISE(3), PRISE(4)})
            Dim A1 As Double = CircArea(1.5, 1.5)
            Dim Up1 As Double = 104 + FullRise(8.5, 1.5, 200)
            Dim J1 As Double = Up1 + 0.55 * HV(8.5, A1)
            Panel._REPBUT_0.PerformClick()
            Near(Up1, Cell(Panel, 1, 10))
            Near(J1, Cell(Panel, 1, 12))
            Near(J1, Cell(Panel, 2, 9))
            Near(J1 + FullRise(5.5, 1.5, 150), Cell(Panel, 2, 10))
            Window.Close()
        End Using
    End Sub

    <Fact>
    Public Sub CapacityRunCarriesFullFlowCapacityAtTheCrown()
        Using Window As MainWindow = OpenMainWindow()
            Dim Panel As mainmenu = Window.Panel1
            TwoBranches(102)
            Panel.Tab1.SelectedIndex = 3
            Using Answerer As New RunAnswerer()
                Panel.MNUCAP_Click(Panel.MNUCAP, EventArgs.Empty)
                Assert.Empty(Answerer.Messages)
                Assert.True(Answerer.Errors.Count = 0, String.Join(vbLf, Answerer.Errors.Select(Function(x) x.ToString())))
            End Using
            ' Manning's full-flow capacity at the 0.5 % slope; at that flow the friction slope is
            ' the line's slope, so the HGL runs from crown to crown.
            Dim A1 As Double = CircArea(2, 2)
            Dim Qfull As Double = 1.486 / 0.013 * A1 * 0.5 ^ (2 / 3) * 0.005 ^ 0.5
            Panel._REPBUT_4.PerformClick()
            Near(Qfull, Cell(Panel, 1, 2), 0.05)
            Near(102, Cell(Panel, 1, 4))
            Near(103, Cell(Panel, 1, 12))
            Near(Qfull / A1, Cell(Panel, 1, 15))
            Panel._REPBUT_0.PerformClick()
            Near(103 + 0.55 * HV(Qfull, A1), Cell(Panel, 1, 12))
            Window.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ALineTheDataCheckRejectsStopsTheRunWithItsMessage()
        Using Window As MainWindow = OpenMainWindow()
            Dim Panel As mainmenu = Window.Panel1
            TwoBranches(104)
            NVC(3) = 0
            Using Answerer As New RunAnswerer()
                Panel.MNUANAL_Click(Panel.MNUANAL, EventArgs.Empty)
                Assert.Equal({String.Format(Global.Storm.My.Resources.Module1_Line__0____Invalid_n_Value_, Str(3))}, Answerer.Messages.ToArray())
                Assert.Equal(2, Answerer.InitialSeen)
            End Using
            Assert.False(CurrentCalc)
            Assert.Equal(1S, CAP)
            Assert.Equal(0.0F, HGUP(1))
            Window.Close()
        End Using
    End Sub

    ''' <summary>Runs a compute command of the panel with its dialogs answered as a user would.</summary>
    Friend Shared Function RunFrom(ByVal Panel As mainmenu, ByVal Command As EventHandler, Optional ByVal OnInitial As Action(Of INITIAL) = Nothing) As List(Of String)
        Using Answerer As New RunAnswerer With {.OnInitial = OnInitial}
            Command(Panel, EventArgs.Empty)
            Assert.True(Answerer.Errors.Count = 0, String.Join(vbLf, Answerer.Errors.Select(Function(x) x.ToString())))
            Return Answerer.Messages
        End Using
    End Function

    <Fact>
    Public Sub EachRunTakesTheJunctionLossesOfItsOwnFlowsAndAStoppedRunLeavesNoCurrentResults()
        Using Window As MainWindow = OpenMainWindow()
            Dim Panel As mainmenu = Window.Panel1
            TwoBranches(104)
            Panel.Tab1.SelectedIndex = 3
            ' At 8 cfs line 3 is junction 1's main inflow, turning through 60 deg: K = 0.85 (access
            ' hole); back at 2.5 cfs it is line 2 again, through 30 deg: K = 0.55. All runs full.
            For Each Run In {New With {.Q3 = 8.0F, .K = 0.85}, New With {.Q3 = 2.5F, .K = 0.55}}
                DQ(3) = Run.Q3
                Assert.Empty(RunFrom(Panel, AddressOf Panel.MNUANAL_Click))
                Dim Q1 As Double = 0.5 + 5.5 + Run.Q3, A1 As Double = CircArea(2, 2)
                Panel._REPBUT_4.PerformClick()
                Assert.Equal(Run.K.ToString("0.00"), Cell(Panel, 1, 22))
                Panel._REPBUT_0.PerformClick()
                Near(104 + FullRise(Q1, 2, 200) + Run.K * HV(Q1, A1), Cell(Panel, 1, 12))
            Next
            Assert.True(CurrentCalc)
            Assert.False(Panel.CalcBox.Visible)

            ' Line 4 without flow: the run stops at its check and the results are out of date.
            DQ(4) = 0
            Assert.Equal({String.Format(Global.Storm.My.Resources.mainmenu_Line_0__has_no_flow__Cannot_continue_, Str(4))}, RunFrom(Panel, AddressOf Panel.MNUANAL_Click))
            Assert.False(CurrentCalc)
            Assert.True(Panel.CalcBox.Visible)
            Window.Close()
        End Using
    End Sub

    <Fact>
    Public Sub TcHglBalanceTakesTheTravelTimesOfTheComputedVelocities()
        Using Window As MainWindow = OpenMainWindow()
            Dim Panel As mainmenu = Window.Panel1
            ' Lines 3, 2 and 1 in a row, 18 in and 300 ft each, each draining 0.5 ac at C 0.5 with
            ' a 10 min inlet time, all full under a 108 ft tailwater; i = 100 / (Tc + 10)^0.8.
            LOP = 3
            RTNP = 10 : B10 = 100 : D10 = 10 : E10 = 0.8F
            For L As Short = 1 To 3
                SetLine(L, L - 1S, 1.5F, 300, 99.4F + 0.6F * L, 100 + 0.6F * L, MANHOLE)
                LID(L) = "L" & L : INLID(L) = "I" & L : A(L) = 0.5F : RC(L) = 0.5F : INTM(L) = 10
                GED(L) = 106 : GE(L) = 107
            Next
            ReDim XCRD(LOP) : ReDim YCRD(LOP) : ReDim XCRDD(LOP) : ReDim YCRDD(LOP) : ReDim LXC(LOP) : ReDim LYC(LOP)
            ComputeCoords(1)
            HGDN(1) = 108
            UseInteract = False
            Panel.Tab1.SelectedIndex = 3
            Assert.Empty(RunFrom(Panel, AddressOf Panel.MNUEMS_Click))

            ' Balanced, each line's travel time is its length over the full-flow velocity of its
            ' own flow, L A / (60 Q), and that flow follows from the Tc the times upstream give.
            Dim Area As Double = CircArea(1.5, 1.5)
            Dim I10 As Func(Of Double, Double) = Function(T) 100 / (T + 10) ^ 0.8
            Dim Tc3 As Double = 10, Q3 As Double = 0.25 * I10(Tc3)
            Dim Tc2 As Double = Tc3 + 300 * Area / (60 * Q3), Q2 As Double = 0.5 * I10(Tc2)
            Dim Tc1 As Double = Tc2 + 300 * Area / (60 * Q2), Q1 As Double = 0.75 * I10(Tc1)
            Panel._REPBUT_1.PerformClick()
            For Each Line In {New With {.L = 1, .Tc = Tc1, .Q = Q1}, New With {.L = 2, .Tc = Tc2, .Q = Q2}, New With {.L = 3, .Tc = Tc3, .Q = Q3}}
                Near(Line.Tc, Cell(Panel, Line.L, 9), 0.051)
                Near(Line.Q, Cell(Panel, Line.L, 13))
            Next
            ' The status bar names the return period of the run.
            Assert.Equal(String.Format(Global.Storm.My.Resources.mainmenu_Freq_____0__yrs, 10), Panel.NoLines.Text)
            Window.Close()
        End Using
    End Sub

    <Fact>
    Public Sub AnAnalysisWithResetInvertsDesignsThemAsACompleteRedesignDoes()
        Using Window As MainWindow = OpenMainWindow()
            Dim Panel As mainmenu = Window.Panel1
            TwoBranches(104)
            Panel.Tab1.SelectedIndex = 3
            Assert.Empty(RunFrom(Panel, AddressOf Panel.MNUANAL_Click, Sub(D) D.CheckResetInv.CheckState = CheckState.Checked))
            ' The sizes of the design run (18, 18, 12, 15 in). From the last line down: the upper
            ' end 4 ft under the rim or, below a line draining in, crown to crown with it; the
            ' slope for full flow at 3 ft/s, S = (3 n / (1.486 (D/4)^(2/3)))^2 (all above 0.2 %);
            ' the whole line lowered where its lower end lacks 4 ft of cover. The outfall line is
            ' then moved to keep its given invert, 100. (The design takes R^0.667 for R^(2/3),
            ' which moves the shown hundredths by up to one.)
            Dim Slope As Func(Of Double, Double) = Function(D) (3 * 0.013 / (1.486 * (D / 4) ^ (2 / 3))) ^ 2
            Dim Dn4 As Double = Math.Min(108 - 4 - 1.25 - 100 * Slope(1.25), 107 - 4 - 1.25), Up4 As Double = Dn4 + 100 * Slope(1.25)
            Dim Dn3 As Double = Math.Min(107 - 4 - 1 - 120 * Slope(1), 106 - 4 - 1), Up3 As Double = Dn3 + 120 * Slope(1)
            Dim Top2 As Double = Math.Min(Dn4 + 1.25 - 1.5, 107 - 4 - 1.5)
            Dim Dn2 As Double = Math.Min(Top2 - 150 * Slope(1.5), 106 - 4 - 1.5), Up2 As Double = Dn2 + 150 * Slope(1.5)
            Dim Up1 As Double = 100 + 200 * Slope(1.5)
            Panel._REPBUT_1.PerformClick()
            For Each Line In {New With {.L = 1, .Dn = 100.0, .Up = Up1}, New With {.L = 2, .Dn = Dn2, .Up = Up2}, New With {.L = 3, .Dn = Dn3, .Up = Up3}, New With {.L = 4, .Dn = Dn4, .Up = Up4}}
                Near(Line.Dn, Cell(Panel, Line.L, 18), 0.011)
                Near(Line.Up, Cell(Panel, Line.L, 19), 0.011)
            Next
            Window.Close()
        End Using
    End Sub

    <Fact>
    Public Sub UndoAfterAnAnalysisWithResetInvertsBringsBackTheInverts()
        Using Window As MainWindow = OpenMainWindow()
            Dim Panel As mainmenu = Window.Panel1
            TwoBranches(104)
            Panel.Tab1.SelectedIndex = 3
            ' The user runs an analysis with the inverts reset, then undoes it: the inverts are
            ' those given before the run.
            Assert.Empty(RunFrom(Panel, AddressOf Panel.MNUANAL_Click, Sub(D) D.CheckResetInv.CheckState = CheckState.Checked))
            Assert.NotEqual(101.0F, INVU(1))
            Assert.Equal(Global.Storm.My.Resources.initial_Undo_Compute, Panel.MNUUNDO.Text)
            Panel.MNUUNDO.PerformClick()
            Assert.Equal({101.0F, 102.25F, 102.35F, 103.0F}, {INVU(1), INVU(2), INVU(3), INVU(4)})
            Assert.Equal({100.0F, 101.5F, 101.75F, 102.5F}, {INVD(1), INVD(2), INVD(3), INVD(4)})
            ReportNetwork.CloseWindow(Window)
        End Using
    End Sub
#End Region
End Class
