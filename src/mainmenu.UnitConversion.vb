' Switches the loaded storm-sewer model between imperial and metric units in place, with GoMetric
' naming the target system. Each stored length, elevation, flow, area, intensity and coordinate is
' rescaled by the shared SI factor fields (SIFeet, SIInch, SIQ, SIAcre, SIIntensity). Pipe sizes
' are snapped to the nearest standard size of the new system, and the unit-system constants and
' display unit labels are swapped. The SI factors hold metric multipliers while the model is
' metric and 1 while it is imperial, so the imperial branch divides before resetting them and the
' metric branch sets them before multiplying. Custom report columns then take the new units, the
' user is told, and the form is refreshed.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.PowerPacks
Imports C1.Win.C1FlexGrid
Imports System

Partial Public Class mainmenu
    Inherits System.Windows.Forms.UserControl

#Region "  System Unit Conversion   "

    ''' <summary>
    ''' Converts toward the system GoMetric now names. It should run once per change of GoMetric,
    ''' because each field is rescaled from its current value. Running the metric branch twice in a
    ''' row multiplies again: 100 ft becomes 30.48 m, then 9.29.
    ''' </summary>
    Private Sub CONVERT()
        Dim i As Integer
        Dim j As Short
        Dim Ubnd As Short
        ' Imperial branch. The SI factors still hold their metric values here, so dividing by them
        ' turns metric data back into ft, in, cfs, acres and in/hr. The factors are reset to 1
        ' only after every division is done.
        If Not GoMetric Then
            Text = HydCaptionE
            ' Unit-system constants for the hydraulics: gravity in ft/s² and the Manning constant
            ' 1.486 for US customary units. The metric branch sets the matching values.
            g = 32.16
            ' InchPerFt is the ratio of the small unit to the large unit: 12 here and 1000 (mm per
            ' metre) in the metric branch. The PRISE/PSPAN snapping below needs it to be 12
            ' already.
            InchPerFt = 12
            ManEq = 1.486
            RatK = 1
            Cw = 2.3
            CurbK = 0.6
            CWw = 3
            ManDia = 2.16
            GutterKc = 0.56
            ' Minimum and maximum pipe sizes are kept in the small unit. Dividing by SIInch gives
            ' inches, e.g. 450 mm / 25.4 = 17.72 in, which is then snapped to the closest imperial
            ' pipe size.
            MNPS = GetClosestImperialPipeSize(MNPS / SIInch)
            MXPS = GetClosestImperialPipeSize(MXPS / SIInch)
            ' Velocities use only the length factor, since time is the same in both systems: 1 m/s
            ' / 0.3048 = 3.28 ft/s.
            VD = VD / SIFeet 'Min Velocity for Design
            MCV = MCV / SIFeet 'Maintenance Crossing Velocity
            DesignD = DesignD / SIFeet
            ELEVDROP = ELEVDROP / SIFeet
            DInletLength = DInletLength / SIFeet
            ' Throat height and depression are small dimensions kept in mm or in, so they use
            ' SIInch, while the neighbouring lengths use SIFeet.
            DThroatHt = DThroatHt / SIInch
            ' Areas scale by the square of the length factor: 1 m² / 0.3048² ≈ 10.76 ft².
            DGrateArea = DGrateArea / (SIFeet ^ 2)
            DGrateWidth = DGrateWidth / SIFeet
            DGrateLength = DGrateLength / SIFeet
            DGutterWidth = DGutterWidth / SIFeet
            DDepressed = DDepressed / SIInch
            DStrLen = DStrLen / SIFeet
            DStrWid = DStrWid / SIFeet
            ' Per-line data from index 0 through LOP.
            For i = 0 To LOP
                ' The downstream HGL is rescaled only for lines whose DNSLN entry is 0. For other
                ' lines HGDN is not touched here.
                If DNSLN(i) = 0 Then
                    HGDN(i) = HGDN(i) / SIFeet 'Hgl Downstream
                End If
                XCRDD(i) = XCRDD(i) / SIFeet
                XCRD(i) = XCRD(i) / SIFeet
                YCRDD(i) = YCRDD(i) / SIFeet
                YCRD(i) = YCRD(i) / SIFeet
                LXC(i) = LXC(i) / SIFeet
                LYC(i) = LYC(i) / SIFeet
                RLC(i) = RLC(i) / SIFeet 'ground elev-left
                ' Flows use SIQ, the cubic metres per cubic foot: 0.0283 m³/s / 0.0283 = 1 cfs.
                DQ(i) = DQ(i) / SIQ
                ' Drainage areas use SIAcre, hectares per acre: 4.047 ha / 0.4047 = 10 acres.
                A(i) = A(i) / SIAcre
                DA1(i) = DA1(i) / SIAcre
                DA2(i) = DA2(i) / SIAcre
                DA3(i) = DA3(i) / SIAcre
                INVD(i) = INVD(i) / SIFeet 'Invert Downstream
                INVU(i) = INVU(i) / SIFeet 'Invert Upstream
                ' Rise and span are stored in the large unit, but pipe sizes are snapped in the
                ' small unit. The value goes m → ft → in, is snapped, then goes back to ft. For
                ' example, 0.45 m / 0.3048 = 1.476 ft × 12 = 17.72 in, which is snapped and then
                ' divided by 12.
                PRISE(i) = GetClosestImperialPipeSize(PRISE(i) / SIFeet * InchPerFt) / InchPerFt
                PSPAN(i) = GetClosestImperialPipeSize(PSPAN(i) / SIFeet * InchPerFt) / InchPerFt
                GE(i) = GE(i) / SIFeet
                GED(i) = GED(i) / SIFeet
                ' The SHEET*, SHALLOW* and CHANNEL* arrays have columns 1 to 3 for each line, and
                ' all three are converted. Column 0 is not.
                For j = 1 To 3
                    SHEETFL(i, j) = SHEETFL(i, j) / SIFeet
                    ' The precipitation depth goes by SIInch, while lengths use SIFeet and channel
                    ' area uses SIFeet squared.
                    SHEETPRECIP(i, j) = SHEETPRECIP(i, j) / SIInch
                    SHALLOWFL(i, j) = SHALLOWFL(i, j) / SIFeet
                    CHANNELAREA(i, j) = CHANNELAREA(i, j) / (SIFeet ^ 2)
                    CHANNELWP(i, j) = CHANNELWP(i, j) / SIFeet
                    CHANNELFL(i, j) = CHANNELFL(i, j) / SIFeet
                Next j
                INL(i) = INL(i) / SIFeet
                INTH(i) = INTH(i) / SIInch
                INGW(i) = INGW(i) / SIFeet
                ' ^ binds tighter than /, so this is the same as dividing by (SIFeet ^ 2), as with
                ' DGrateArea.
                GAREA(i) = GAREA(i) / SIFeet ^ 2
                GTL(i) = GTL(i) / SIFeet
                GTW(i) = GTW(i) / SIFeet
                ' Inlet capacity is a flow, so it uses SIQ. The inlet depression on the next line
                ' is a small dimension and uses SIInch.
                INLCAP(i) = INLCAP(i) / SIQ
                DEPINL(i) = DEPINL(i) / SIInch
                StrLen(i) = StrLen(i) / SIFeet
                StrWid(i) = StrWid(i) / SIFeet

            Next i
            ' User labels sit in model coordinates, so their X and Y scale like the node
            ' coordinates. Indices start at 1 and run to max_index.
            For i = 1 To max_index
                UserLab(i).X = UserLab(i).X / SIFeet
                UserLab(i).Y = UserLab(i).Y / SIFeet
            Next i
            ' Background geometry is converted only while that background is on. Its extents and
            ' every stored coordinate are rescaled, so the drawing stays aligned with the
            ' converted network.
            If DXFBackOn Then
                DXFMaxX = DXFMaxX / SIFeet
                DXFMinX = DXFMinX / SIFeet
                DXFMaxY = DXFMaxY / SIFeet
                DXFMinY = DXFMinY / SIFeet
                ' The second dimension indexes the entries from 1 to its upper bound. Rows 1 to 4
                ' of DXFL and rows 1 to 3 of DXFA are each scaled as lengths. Entry 0 and row 0
                ' are skipped.
                Ubnd = UBound(DXFL, 2)
                For i = 1 To Ubnd
                    For j = 1 To 4
                        DXFL(j, i) = DXFL(j, i) / SIFeet
                    Next j
                Next i
                Ubnd = UBound(DXFA, 2)
                For i = 1 To Ubnd
                    For j = 1 To 3
                        DXFA(j, i) = DXFA(j, i) / SIFeet
                    Next j
                Next i
            End If
            ' The XML background gets the same treatment: its extents first, then four values per
            ' XMLL entry and three per XMLC entry.
            If XMLBackOn Then
                XMLMaxX = XMLMaxX / SIFeet
                XMLMinX = XMLMinX / SIFeet
                XMLMaxY = XMLMaxY / SIFeet
                XMLMinY = XMLMinY / SIFeet
                Ubnd = UBound(XMLL, 2)
                For i = 1 To Ubnd
                    For j = 1 To 4
                        XMLL(j, i) = XMLL(j, i) / SIFeet
                    Next j
                Next i
                Ubnd = UBound(XMLC, 2)
                For i = 1 To Ubnd
                    For j = 1 To 3
                        XMLC(j, i) = XMLC(j, i) / SIFeet
                    Next j
                Next i
            End If
            ' IDF intensities in rows 1 to IDF are divided by SIIntensity, the cm/h per in/hr:
            ' 10.16 cm/h / 2.54 = 4 in/hr.
            Ubnd = IDF
            For i = 1 To Ubnd
                MIN5(i) = MIN5(i) / SIIntensity
                MIN15(i) = MIN15(i) / SIIntensity
                MIN30(i) = MIN30(i) / SIIntensity
                MIN60(i) = MIN60(i) / SIIntensity
            Next i
            ' The B coefficients are always converted.
            B1 = B1 / SIIntensity
            B2 = B2 / SIIntensity
            B3 = B3 / SIIntensity
            B5 = B5 / SIIntensity
            B10 = B10 / SIIntensity
            B25 = B25 / SIIntensity
            B50 = B50 / SIIntensity
            B100 = B100 / SIIntensity
            ' D, E and F are rescaled only when IDFType is StormApp_Poly. Under any other type
            ' they keep their values.
            If IDFType = IntensityDurationFrequencyType.StormApp_Poly Then
                D1 = D1 / SIIntensity
                D2 = D2 / SIIntensity
                D3 = D3 / SIIntensity
                D5 = D5 / SIIntensity
                D10 = D10 / SIIntensity
                D25 = D25 / SIIntensity
                D50 = D50 / SIIntensity
                D100 = D100 / SIIntensity
                E1 = E1 / SIIntensity
                E2 = E2 / SIIntensity
                E3 = E3 / SIIntensity
                E5 = E5 / SIIntensity
                E10 = E10 / SIIntensity
                E25 = E25 / SIIntensity
                E50 = E50 / SIIntensity
                E100 = E100 / SIIntensity
                F1 = F1 / SIIntensity
                F2 = F2 / SIIntensity
                F3 = F3 / SIIntensity
                F5 = F5 / SIIntensity
                F10 = F10 / SIIntensity
                F25 = F25 / SIIntensity
                F50 = F50 / SIIntensity
                F100 = F100 / SIIntensity
            End If

            ' Entries 1 to 3 of CIncr and CDepth are converted as lengths.
            For i = 1 To 3
                CIncr(i) = CIncr(i) / SIFeet
                CDepth(i) = CDepth(i) / SIFeet
            Next i
            ' Flags the cost codes as changed, since their increments and depths were just
            ' rescaled.
            CostCodesChanged = True
            ' The factors are set to 1 only here, after every division. Resetting them earlier
            ' would turn the divisions above into no-ops and leave metric numbers under imperial
            ' labels.
            SIAcre = 1.0#
            SIQ = 1.0#
            SIFeet = 1.0#
            SIIntensity = 1.0#
            SIInch = 1
            ' Imperial values are displayed with two decimals and metric values with three.
            UnitFormat = "0.00"
            ' These unit labels are read by the custom-column loop below, so they must be set
            ' before it runs.
            UnitIn = UnitTypes.emainmenu__inchUnitWithBracket_
            UnitFeet = UnitTypes.emainmenu__ftUnitWithBracket_
            UnitAcre = UnitTypes.emainmenu__acreUnitWithBracket_
            UnitArea = UnitTypes.emainmenu__squrefootUnitWithBracket_
            UnitQ = UnitTypes.emainmenu__cfsUnitWithBracket_
            UnitSlope = UnitTypes.emainmenu__ftSlopeUnit_
            UnitVel = UnitTypes.emainmenu__ftPerSecVelocyUnit
            UnitIntensity = UnitTypes.emainmenu__in_Per_hr_IntensityUnit
            UnitVol = UnitTypes.emainmenu__cftVolumeUnit_
        Else
            Text = HydCaptionM
            ' mm per metre. The PRISE/PSPAN conversion below uses a literal 1000 instead.
            InchPerFt = 1000.0#
            g = 9.8
            ManEq = 1.0#
            RatK = 0.0277
            Cw = 1.25
            CurbK = 0.817
            CWw = 1.66
            ManDia = 3.2
            GutterKc = 0.376
            ' Imperial-to-metric factors: 0.0283 m³ per ft³, 0.3048 m per ft, 2.54 cm/h per in/hr,
            ' 0.4047 ha per acre and 25.4 mm per in. They stay at these values after this branch,
            ' and the next imperial conversion divides by them.
            SIQ = 0.0283
            SIFeet = 0.3048
            SIIntensity = 2.54
            SIAcre = 0.4047
            SIInch = 25.4
            UnitFormat = "0.000"
            UnitFeet = UnitTypes.emainmenu__meterUnit_
            UnitIn = UnitTypes.emainmenu__mmUnit_
            UnitArea = UnitTypes.emainmenu__sqMeterUnit_
            UnitAcre = UnitTypes.emainmenu__hektareUnit_
            UnitQ = UnitTypes.emainmenu__cmsUnit_
            UnitSlope = UnitTypes.emainmenu__meterSlopeUnit
            UnitVel = UnitTypes.emainmenu__m_Per_s_velocity
            UnitIntensity = UnitTypes.emainmenu__cm_Per_h_IntensityUnit
            UnitVol = UnitTypes.emainmenu__cum_VoumeUnit
            ' Inches × 25.4 give mm, which are snapped to the closest metric size: 18 in becomes
            ' 457.2 mm before snapping.
            MNPS = GetClosestMetricPipeSize(MNPS * SIInch)
            MXPS = GetClosestMetricPipeSize(MXPS * SIInch)
            VD = VD * SIFeet 'Min Velocity for Design
            MCV = MCV * SIFeet 'Maintenance Crossing Velocity
            DesignD = DesignD * SIFeet
            ELEVDROP = ELEVDROP * SIFeet
            DInletLength = DInletLength * SIFeet
            DThroatHt = DThroatHt * SIInch
            DGrateArea = DGrateArea * (SIFeet ^ 2)
            DGrateWidth = DGrateWidth * SIFeet
            DGrateLength = DGrateLength * SIFeet
            DGutterWidth = DGutterWidth * SIFeet
            DDepressed = DDepressed * SIInch
            DStrLen = DStrLen * SIFeet
            DStrWid = DStrWid * SIFeet
            ' Mirrors the imperial per-line loop, multiplying where that loop divides. Both loops
            ' must convert the same fields with the same factors, or a round trip would leave
            ' values changed.
            For i = 0 To LOP
                If DNSLN(i) = 0 Then
                    HGDN(i) = HGDN(i) * SIFeet 'Hgl Downstream
                End If
                XCRDD(i) = XCRDD(i) * SIFeet
                XCRD(i) = XCRD(i) * SIFeet
                YCRDD(i) = YCRDD(i) * SIFeet
                YCRD(i) = YCRD(i) * SIFeet
                LXC(i) = LXC(i) * SIFeet
                LYC(i) = LYC(i) * SIFeet
                RLC(i) = RLC(i) * SIFeet 'ground elev-left
                DQ(i) = DQ(i) * SIQ
                A(i) = A(i) * SIAcre
                DA1(i) = DA1(i) * SIAcre
                DA2(i) = DA2(i) * SIAcre
                DA3(i) = DA3(i) * SIAcre
                INVD(i) = INVD(i) * SIFeet 'Invert Downstream
                INVU(i) = INVU(i) * SIFeet 'Invert Upstream
                ' Converts ft → m → mm: 1.5 ft × 0.3048 × 1000 = 457.2 mm, which is snapped to a
                ' metric size and then divided by 1000 to give metres.
                PRISE(i) = GetClosestMetricPipeSize(PRISE(i) * SIFeet * 1000) / 1000.0#
                PSPAN(i) = GetClosestMetricPipeSize(PSPAN(i) * SIFeet * 1000) / 1000.0#
                GE(i) = GE(i) * SIFeet
                GED(i) = GED(i) * SIFeet
                For j = 1 To 3
                    SHEETFL(i, j) = SHEETFL(i, j) * SIFeet
                    SHEETPRECIP(i, j) = SHEETPRECIP(i, j) * SIInch
                    SHALLOWFL(i, j) = SHALLOWFL(i, j) * SIFeet
                    CHANNELAREA(i, j) = CHANNELAREA(i, j) * (SIFeet ^ 2)
                    CHANNELWP(i, j) = CHANNELWP(i, j) * SIFeet
                    CHANNELFL(i, j) = CHANNELFL(i, j) * SIFeet
                Next j
                INL(i) = INL(i) * SIFeet
                INTH(i) = INTH(i) * SIInch
                INGW(i) = INGW(i) * SIFeet
                GAREA(i) = GAREA(i) * SIFeet ^ 2
                GTL(i) = GTL(i) * SIFeet
                GTW(i) = GTW(i) * SIFeet
                INLCAP(i) = INLCAP(i) * SIQ
                DEPINL(i) = DEPINL(i) * SIInch
                StrLen(i) = StrLen(i) * SIFeet
                StrWid(i) = StrWid(i) * SIFeet
            Next i
            ' User label coordinates scale like the node coordinates, e.g. X = 1000 ft becomes
            ' 304.8 m.
            For i = 1 To max_index
                UserLab(i).X = UserLab(i).X * SIFeet
                UserLab(i).Y = UserLab(i).Y * SIFeet
            Next i
            ' Converts the background extents and stored coordinates, but only while the
            ' background is on, as in the imperial branch.
            If DXFBackOn Then
                DXFMaxX = DXFMaxX * SIFeet
                DXFMinX = DXFMinX * SIFeet
                DXFMaxY = DXFMaxY * SIFeet
                DXFMinY = DXFMinY * SIFeet
                Ubnd = UBound(DXFL, 2)
                For i = 1 To Ubnd
                    For j = 1 To 4
                        DXFL(j, i) = DXFL(j, i) * SIFeet
                    Next j
                Next i
                Ubnd = UBound(DXFA, 2)
                For i = 1 To Ubnd
                    For j = 1 To 3
                        DXFA(j, i) = DXFA(j, i) * SIFeet
                    Next j
                Next i
            End If
            If XMLBackOn Then
                XMLMaxX = XMLMaxX * SIFeet
                XMLMinX = XMLMinX * SIFeet
                XMLMaxY = XMLMaxY * SIFeet
                XMLMinY = XMLMinY * SIFeet
                Ubnd = UBound(XMLL, 2)
                For i = 1 To Ubnd
                    For j = 1 To 4
                        XMLL(j, i) = XMLL(j, i) * SIFeet
                    Next j
                Next i
                Ubnd = UBound(XMLC, 2)
                For i = 1 To Ubnd
                    For j = 1 To 3
                        XMLC(j, i) = XMLC(j, i) * SIFeet
                    Next j
                Next i
            End If

            ' IDF rows 1 to 8 are scaled by 2.54, so 4 in/hr becomes 10.16 cm/h.
            For i = 1 To 8
                MIN5(i) = MIN5(i) * SIIntensity
                MIN15(i) = MIN15(i) * SIIntensity
                MIN30(i) = MIN30(i) * SIIntensity
                MIN60(i) = MIN60(i) * SIIntensity
            Next i
            B1 = B1 * SIIntensity
            B2 = B2 * SIIntensity
            B3 = B3 * SIIntensity
            B5 = B5 * SIIntensity
            B10 = B10 * SIIntensity
            B25 = B25 * SIIntensity
            B50 = B50 * SIIntensity
            B100 = B100 * SIIntensity
            ' As in the imperial branch, D, E and F change only under the StormApp_Poly IDF type.
            If IDFType = IntensityDurationFrequencyType.StormApp_Poly Then
                D1 = D1 * SIIntensity
                D2 = D2 * SIIntensity
                D3 = D3 * SIIntensity
                D5 = D5 * SIIntensity
                D10 = D10 * SIIntensity
                D25 = D25 * SIIntensity
                D50 = D50 * SIIntensity
                D100 = D100 * SIIntensity
                E1 = E1 * SIIntensity
                E2 = E2 * SIIntensity
                E3 = E3 * SIIntensity
                E5 = E5 * SIIntensity
                E10 = E10 * SIIntensity
                E25 = E25 * SIIntensity
                E50 = E50 * SIIntensity
                E100 = E100 * SIIntensity
                F1 = F1 * SIIntensity
                F2 = F2 * SIIntensity
                F3 = F3 * SIIntensity
                F5 = F5 * SIIntensity
                F10 = F10 * SIIntensity
                F25 = F25 * SIIntensity
                F50 = F50 * SIIntensity
                F100 = F100 * SIIntensity
            End If

            ' Converts CIncr and CDepth entries 1 to 3 into metres, and then flags the cost codes
            ' as changed.
            For i = 1 To 3
                CIncr(i) = CIncr(i) * SIFeet
                CDepth(i) = CDepth(i) * SIFeet
            Next i
            CostCodesChanged = True
        End If
        ' Runs after both branches, once the Unit* fields hold the new labels. Each custom column
        ' from 1 to CustomCols gets the unit label for its quantity. A column type that no Case
        ' lists keeps the unit it already had, since there is no Case Else.
        For i = 1 To CustomCols
            Select Case CustomColType(i)
                ' Identifiers, line numbers, types and coefficients get no unit label.
                Case CustomColumnTypes.eStormApp_Line_No_
                    CustomColUnit(i) = UnitTypes.eNone
                Case CustomColumnTypes.eStormApp_Area_Dn
                    CustomColUnit(i) = UnitArea
                Case CustomColumnTypes.eStormApp_Area_Up
                    CustomColUnit(i) = UnitArea
                Case CustomColumnTypes.eStormApp_Bypass_Line_No_
                    CustomColUnit(i) = UnitTypes.eNone
                Case CustomColumnTypes.eStormApp_Bypass_Depth
                    CustomColUnit(i) = UnitFeet
                Case CustomColumnTypes.eStormApp_Bypass_Spread
                    CustomColUnit(i) = UnitFeet
                ' The three subarea runoff-coefficient columns share the C label, as does the
                ' runoff-coefficient column further down.
                Case CustomColumnTypes.eStormApp_C1, CustomColumnTypes.eStormApp_C2, CustomColumnTypes.eStormApp_C3
                    CustomColUnit(i) = UnitTypes.eStormApp__CBracket
                Case CustomColumnTypes.eStormApp_Capacity
                    CustomColUnit(i) = UnitQ
                Case CustomColumnTypes.eStormApp_Cover_Dn
                    CustomColUnit(i) = UnitFeet
                Case CustomColumnTypes.eStormApp_Cover_Up
                    CustomColUnit(i) = UnitFeet
                Case CustomColumnTypes.eStormApp_Critical_Depth
                    CustomColUnit(i) = UnitFeet
                Case CustomColumnTypes.eStormApp_Cross_Slope__Sw
                    CustomColUnit(i) = UnitSlope
                Case CustomColumnTypes.eStormApp_Cross_Slope__Sx
                    CustomColUnit(i) = UnitSlope
                Case CustomColumnTypes.eStormApp_Curb_Length
                    CustomColUnit(i) = UnitFeet
                Case CustomColumnTypes.eStormApp_Deflection_Angle
                    CustomColUnit(i) = UnitTypes.eCustomReport__Deg_
                Case CustomColumnTypes.eStormApp_Depth_Dn
                    CustomColUnit(i) = UnitFeet
                Case CustomColumnTypes.eStormApp_Depth_Up
                    CustomColUnit(i) = UnitFeet
                Case CustomColumnTypes.eStormApp_Downstream_Line_No_
                    CustomColUnit(i) = UnitTypes.eNone
                Case CustomColumnTypes.eStormApp_Drainage_Area
                    CustomColUnit(i) = UnitAcre
                Case CustomColumnTypes.eStormApp_Easting__X
                    CustomColUnit(i) = UnitFeet
                Case CustomColumnTypes.eStormApp_EGL_Dn
                    CustomColUnit(i) = UnitFeet
                Case CustomColumnTypes.eStormApp_EGL_Up
                    CustomColUnit(i) = UnitFeet
                Case CustomColumnTypes.eStormApp_EGL_Jnct
                    CustomColUnit(i) = UnitFeet
                Case CustomColumnTypes.eStormApp_Energy_Loss
                    CustomColUnit(i) = UnitFeet
                Case CustomColumnTypes.eStormApp_Flow_Rate
                    CustomColUnit(i) = UnitQ
                Case CustomColumnTypes.eStormApp_Friction_Slope_Ave
                    ' Friction slopes, line slope and inlet efficiency are shown as percent in
                    ' both systems. Cross slopes and gutter slope follow UnitSlope and change with
                    ' the system.
                    CustomColUnit(i) = UnitTypes.eStormApp_PercentBracket
                Case CustomColumnTypes.eStormApp_Friction_Slope__Sf_Dn
                    CustomColUnit(i) = UnitTypes.eStormApp_PercentBracket
                Case CustomColumnTypes.eStormApp_Friction_Slope__Sf_Up
                    CustomColUnit(i) = UnitTypes.eStormApp_PercentBracket
                Case CustomColumnTypes.eStormApp_Grate_Area
                    CustomColUnit(i) = UnitArea
                Case CustomColumnTypes.eStormApp_Grate_Length
                    CustomColUnit(i) = UnitFeet
                Case CustomColumnTypes.eStormApp_Grate_Width
                    CustomColUnit(i) = UnitFeet
                Case CustomColumnTypes.eStormApp_Ground_Rim_Elev_Dn
                    CustomColUnit(i) = UnitFeet
                Case CustomColumnTypes.eStormApp_Ground_Rim_Elev_Up
                    CustomColUnit(i) = UnitFeet
                Case CustomColumnTypes.eStormApp_Gutter_Depth
                    CustomColUnit(i) = UnitFeet
                Case CustomColumnTypes.eStormApp_Gutter_Slope
                    CustomColUnit(i) = UnitSlope
                Case CustomColumnTypes.eStormApp_Gutter_Spread
                    CustomColUnit(i) = UnitFeet
                Case CustomColumnTypes.eStormApp_Gutter_Width
                    CustomColUnit(i) = UnitFeet
                Case CustomColumnTypes.eStormApp_HGL_Dn
                    CustomColUnit(i) = UnitFeet
                Case CustomColumnTypes.eStormApp_HGL_Up
                    CustomColUnit(i) = UnitFeet
                Case CustomColumnTypes.eStormApp_HGL_Jnct
                    CustomColUnit(i) = UnitFeet
                Case CustomColumnTypes.eStormApp_HGL_Jump_Up
                    CustomColUnit(i) = UnitFeet
                Case CustomColumnTypes.eStormApp_HGL_Jump_Dn
                    CustomColUnit(i) = UnitFeet
                Case CustomColumnTypes.eStormApp_Hw
                    CustomColUnit(i) = UnitFeet
                Case CustomColumnTypes.eStormApp_Incr_CxA
                    CustomColUnit(i) = UnitTypes.eNone
                Case CustomColumnTypes.eStormApp_Incr_Q
                    CustomColUnit(i) = UnitQ
                Case CustomColumnTypes.eStormApp_Inlet_Depth
                    CustomColUnit(i) = UnitFeet
                Case CustomColumnTypes.eStormApp_Inlet_Efficiency
                    CustomColUnit(i) = UnitTypes.eStormApp_PercentBracket
                Case CustomColumnTypes.eStormApp_Inlet_ID
                    CustomColUnit(i) = UnitTypes.eNone
                Case CustomColumnTypes.eStormApp_Inlet_Location
                    CustomColUnit(i) = UnitTypes.eNone
                Case CustomColumnTypes.eStormApp_Inlet_Time
                    ' Times are in minutes, which is the same in both systems.
                    CustomColUnit(i) = UnitTypes.eStormApp__min_Brackets
                Case CustomColumnTypes.eStormApp_Intensity_System
                    CustomColUnit(i) = UnitIntensity
                Case CustomColumnTypes.eStormApp_Intensity_Inlet
                    CustomColUnit(i) = UnitIntensity
                Case CustomColumnTypes.eStormApp_Invert_Dn
                    CustomColUnit(i) = UnitFeet
                Case CustomColumnTypes.eStormApp_Invert_Up
                    CustomColUnit(i) = UnitFeet
                Case CustomColumnTypes.eStormApp_Jump_Len
                    CustomColUnit(i) = UnitFeet
                Case CustomColumnTypes.eStormApp_Jump_Loc
                    CustomColUnit(i) = UnitFeet
                Case CustomColumnTypes.eStormApp_Junction_Loss_Coeff_
                    CustomColUnit(i) = UnitTypes.eNone
                Case CustomColumnTypes.eStormApp_Junction_Type
                    CustomColUnit(i) = UnitTypes.eNone
                Case CustomColumnTypes.eStormApp_Known_Q
                    CustomColUnit(i) = UnitQ
                Case CustomColumnTypes.eStormApp_Line_Cost_RCP
                    CustomColUnit(i) = String.Format(CStr(2), GetCurrencySymbol())
                Case CustomColumnTypes.eStormApp_Line_Cost_CMP
                    CustomColUnit(i) = String.Format(CStr(2), GetCurrencySymbol())
                Case CustomColumnTypes.eStormApp_Line_Cost_PVC
                    CustomColUnit(i) = String.Format(CStr(2), GetCurrencySymbol())
                Case CustomColumnTypes.eStormApp_Line_ID
                    CustomColUnit(i) = UnitTypes.eNone
                Case CustomColumnTypes.eStormApp_Line_Length
                    CustomColUnit(i) = UnitFeet
                ' Size, rise, span, throat height and local depression take the small unit (in or
                ' mm). Lengths, elevations, depths and coordinates take the large unit (ft or m).
                Case CustomColumnTypes.eStormApp_Line_Size
                    CustomColUnit(i) = UnitIn
                Case CustomColumnTypes.eStormApp_Line_Slope
                    CustomColUnit(i) = UnitTypes.eStormApp_PercentBracket
                Case CustomColumnTypes.eStormApp_Line_Type
                    CustomColUnit(i) = UnitTypes.eNone
                Case CustomColumnTypes.eStormApp_Local_Depression
                    CustomColUnit(i) = UnitIn
                Case CustomColumnTypes.eStormApp_Mannings_n_Gutter
                    CustomColUnit(i) = UnitTypes.eNone
                Case CustomColumnTypes.eStormApp_Mannings_n_Pipe
                    CustomColUnit(i) = UnitTypes.eNone
                Case CustomColumnTypes.eStormApp_Minor_Loss
                    CustomColUnit(i) = UnitFeet
                Case CustomColumnTypes.eStormApp_Northing__Y
                    CustomColUnit(i) = UnitFeet
                Case CustomColumnTypes.eStormApp_Pipe_Travel_Time
                    CustomColUnit(i) = UnitTypes.eStormApp__min_Brackets
                Case CustomColumnTypes.eStormApp_Q_Bypass
                    CustomColUnit(i) = UnitQ
                Case CustomColumnTypes.eStormApp_Q_Captured
                    CustomColUnit(i) = UnitQ
                Case CustomColumnTypes.eStormApp_Q_Carryover
                    CustomColUnit(i) = UnitQ
                Case CustomColumnTypes.eStormApp_Rim_Hw
                    CustomColUnit(i) = UnitFeet
                Case CustomColumnTypes.eStormApp_Rise
                    CustomColUnit(i) = UnitIn
                Case CustomColumnTypes.eStormApp_Runoff_Coeff__C_
                    CustomColUnit(i) = UnitTypes.eStormApp__CBracket
                Case CustomColumnTypes.eStormApp_Span
                    CustomColUnit(i) = UnitIn
                Case CustomColumnTypes.eStormApp_Storage
                    ' Storage takes the volume label, which is cubic feet or cubic metres.
                    CustomColUnit(i) = UnitVol
                Case CustomColumnTypes.eStormApp_Struct_Shape
                    CustomColUnit(i) = UnitTypes.eNone
                Case CustomColumnTypes.eStormApp_Struct_Length
                    CustomColUnit(i) = UnitFeet
                Case CustomColumnTypes.eStormApp_Struct_Width
                    CustomColUnit(i) = UnitFeet
                Case CustomColumnTypes.eStormApp_Subarea__A1
                    CustomColUnit(i) = UnitAcre
                Case CustomColumnTypes.eStormApp_Subarea__A2
                    CustomColUnit(i) = UnitAcre
                Case CustomColumnTypes.eStormApp_Subarea__A3
                    CustomColUnit(i) = UnitAcre
                Case CustomColumnTypes.eStormApp_Tc
                    CustomColUnit(i) = UnitTypes.eStormApp__min_Brackets
                Case CustomColumnTypes.eStormApp_Throat_Ht
                    CustomColUnit(i) = UnitIn
                Case CustomColumnTypes.eStormApp_Total_Area
                    CustomColUnit(i) = UnitAcre
                Case CustomColumnTypes.eStormApp_Total_CxA
                    CustomColUnit(i) = UnitTypes.eNone
                Case CustomColumnTypes.eStormApp_Total_Runoff
                    CustomColUnit(i) = UnitQ
                Case CustomColumnTypes.eStormApp_User_Sta_Dn
                    CustomColUnit(i) = UnitFeet
                Case CustomColumnTypes.eStormApp_User_Sta_Up
                    CustomColUnit(i) = UnitFeet
                Case CustomColumnTypes.eStormApp_Velocity_Ave
                    CustomColUnit(i) = UnitVel
                Case CustomColumnTypes.eStormApp_Velocity_Dn
                    CustomColUnit(i) = UnitVel
                Case CustomColumnTypes.eStormApp_Velocity_Head_Dn
                    CustomColUnit(i) = UnitFeet
                Case CustomColumnTypes.eStormApp_Velocity_Head_Up
                    CustomColUnit(i) = UnitFeet
                Case CustomColumnTypes.eStormApp_Vel_Head_Jump_Up
                    CustomColUnit(i) = UnitFeet
                Case CustomColumnTypes.eStormApp_Vel_Head_Jump_Dn
                    CustomColUnit(i) = UnitFeet
                Case CustomColumnTypes.eStormApp_Velocity_Up
                    CustomColUnit(i) = UnitVel
                Case CustomColumnTypes.eNone
                    CustomColUnit(i) = UnitTypes.eNone
            End Select
        Next i
        ' Shows the completion message only after both the data and the custom-column units have
        ' been converted.
        Msg = My.Resources.mainmenu_System_units_conversion_successful__Please_verify_Design_Codes__Update_Cost_Codes__You_may_need_to_update_edit_your_Custom_report_
        MsgBox(Msg, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Resources.mainmenu_Conversion_Complete)
        ' Clears AlreadySet and CurrentCalc before calling mainmenu_Activated, so that routine
        ' runs with both flags false against the converted data.
        AlreadySet = False
        EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitArea)
        CurrentCalc = False
        mainmenu_Activated()
    End Sub

#End Region

End Class
