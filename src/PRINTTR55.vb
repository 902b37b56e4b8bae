''' <summary>
''' Draws two time-of-concentration worksheets onto the shared OPr print surface for the line
''' indexed by the shared EL, using a page scale of 80 by 105 units. FAAPrint prints a heading, the
''' line label, the flow length, watercourse slope and runoff coefficient, and the time of
''' concentration read from INTM(EL); it computes nothing itself. TR55PRINT prints three segment
''' columns, indexes 1 to 3, for sheet flow, shallow concentrated flow and channel flow. It computes
''' each segment's travel time from the stored inputs and prints a sum for each section. Both
''' routines set their own font, scale and pen state first, and each Print moves OPr down a line, so
''' the order of statements decides the layout.
''' </summary>
Module PRINTTR55
    Sub FAAPrint()
        OPr.FontName = "Arial"
        ' Maps the page to 80 units wide by 105 tall, so every CurrentX and CurrentY below is in
        ' those units; labels sit at x = 5, values at x = 28, and the rule runs from 5 to 75.
        OPr.Scale(0, 0, 80, 105)
        OPr.DrawStyle = 0
        OPr.DrawWidth = PgBorderWidth
        OPr.FillStyle = 1
        OPr.FontSize = 18 * FontScale
        OPr.FontBold = True

        OPr.DrawStyle = 0
        OPr.DrawWidth = PgBorderWidth
        OPr.FillStyle = 1
        ' The rule sits at y = 7, with the large title above it at y = 3 and the small subtitle
        ' and version text just under it at y = 7.5.
        OPr.Line(5, 7, 75, 7)
        OPr.DrawWidth = PgBorderWidth
        OPr.CurrentX = 5
        OPr.CurrentY = 3
        OPr.Write(My.Resources.PRINTTR5Storm_FAA_Formula_Tc_Worksheet)
        OPr.FontSize = 8 * FontScale
        OPr.FontBold = False
        OPr.CurrentX = 5
        OPr.CurrentY = 7.5
        OPr.Write(My.Resources.PRINTTR5Storm_Tc___1_8_1_1___C__x_Flow_length_0_5___Watercourse_slope_0_333)

        Dim S = String.Format(My.Resources.PRINTTR5Storm_Talvavan_Storm_Sewers_Extension_for_AutoCAD__Civil_3D_by_Autodesk__Inc__v_0___1__2_, My.Application.Info.Version.Major, My.Application.Info.Version.Minor, My.Application.Info.Version.Revision)
        ' Right-aligns the version text to x = 75 by subtracting its measured width, so it has to
        ' be measured after the switch to the 8-point scaled font.
        OPr.CurrentX = 75 - OPr.TextWidth(S)
        OPr.CurrentY = 7.5
        OPr.Write(S)

        OPr.FontBold = True
        OPr.FontSize = 14 * FontScale
        OPr.CurrentY = 10
        OPr.CurrentX = 5
        OPr.Write(String.Format(My.Resources.PRINTTR5Storm_Line_No___0_, EL))
        OPr.FontSize = 12 * FontScale

        OPr.FontBold = False
        OPr.CurrentY = 13
        OPr.CurrentX = 5
        ' When the line has no stored label, the inlet type from Module1 is printed in its place.
        If LID(EL) = String.Empty Then
            OPr.Write(Module1.GetInletType(EL))
        Else
            OPr.Write(LID(EL))
        End If
        OPr.CurrentY = 15
        OPr.CurrentX = 5
        ' Print with no argument ends the current text line, so the Description heading starts one
        ' line below y = 15.
        OPr.Print()
        OPr.FontBold = True

        OPr.FontUnderline = True
        OPr.CurrentX = 5
        OPr.Write(My.Resources.PRINTTR5Storm_Description)
        OPr.FontUnderline = False
        OPr.FontBold = False
        OPr.Print()

        OPr.CurrentX = 5
        OPr.Write(String.Format(My.Resources.PRINTTR5Storm_Flow_length__0_, unitTypeMap.lookUpDisplayString(UnitFeet)))
        OPr.CurrentX = 28
        ' Write keeps the position on the same row, while Print ends the row, so each label and
        ' value pair needs exactly one Print.
        OPr.Print("=  " + SHALLOWFL(EL, 1).ToString(UnitFormat))
        OPr.CurrentX = 5
        OPr.Write(My.Resources.PRINTTR5Storm_Watercourse_slope____)
        OPr.CurrentX = 28
        OPr.Print("=  " + SHALLOWSLOPE(EL, 1).ToString("0.00"))

        OPr.CurrentX = 5
        OPr.Write(My.Resources.PRINTTR5Storm_Runoff_coefficient__C_)
        OPr.CurrentX = 28
        OPr.Write("=  " + RC(EL).ToString(UnitFormat))
        OPr.Print()

        OPr.FontBold = True
        OPr.CurrentX = 5
        OPr.Write(My.Resources.PRINTTR5Storm_Time_of_Conc___min_)
        OPr.CurrentX = 28
        ' The time shown is whatever INTM(EL) holds; the formula in the subtitle is not evaluated
        ' here.
        OPr.Write("=  " + INTM(EL).ToString("0.00"))

        OPr.FontBold = False


    End Sub

    Sub TR55PRINT()

        ' OSEG holds area divided by wetted perimeter; because it is an Object, the comparison and
        ' power that use it are resolved at run time.
        Dim OSEG As Object


        Dim SHEETVT As Single
        ' TT and CHTT are used at indexes 1 to 3, one per segment column; index 0 is left unused.
        Dim TT(3) As Single
        Dim CHTT(3) As Single
        Dim TOTSHEETVT As Single
        Dim TOTCHTT As Single
        Dim SHALLOWV As Single
        Dim CHANNELV As Single
        Dim A As Short

        ' Only the sheet-flow total accumulates inside its loop; the shallow and channel totals
        ' are summed from TT and CHTT after their loops.
        TOTSHEETVT = 0
        TOTCHTT = 0
        TOTSHEETVT = 0
        OSEG = 0
        OPr.FontName = "Arial"
        OPr.Scale(0, 0, 80, 105)
        OPr.DrawStyle = 0
        OPr.DrawWidth = PgBorderWidth
        OPr.FillStyle = 1
        OPr.FontSize = 18 * FontScale
        OPr.FontBold = True

        OPr.DrawStyle = 0
        OPr.DrawWidth = PgBorderWidth
        OPr.FillStyle = 1
        OPr.Line(5, 7, 75, 7)
        OPr.DrawWidth = PgBorderWidth
        OPr.CurrentX = 5
        OPr.CurrentY = 3
        OPr.Write(My.Resources.PRINTTR5Storm_TR55_Tc_Worksheet)
        OPr.FontSize = 8 * FontScale
        OPr.FontBold = False

        Dim S = String.Format(My.Resources.PRINTTR5Storm_Talvavan_Storm_Sewers_Extension_for_AutoCAD__Civil_3D_by_Autodesk__Inc__v_0___1__2_, My.Application.Info.Version.Major, My.Application.Info.Version.Minor, My.Application.Info.Version.Revision)
        OPr.CurrentX = 75 - OPr.TextWidth(S)
        OPr.CurrentY = 7.5
        OPr.Write(S)


        OPr.FontBold = True
        OPr.FontSize = 14 * FontScale
        OPr.CurrentY = 10
        OPr.CurrentX = 5
        OPr.Write(String.Format(My.Resources.PRINTTR5Storm_Line_No___0_, EL))
        OPr.FontSize = 12 * FontScale

        OPr.FontBold = False
        OPr.CurrentY = 13
        OPr.CurrentX = 5
        If LID(EL) = String.Empty Then
            OPr.Write(Module1.GetInletType(EL))
        Else
            OPr.Write(LID(EL))
        End If

        OPr.CurrentY = 15
        OPr.CurrentX = 5
        OPr.Print()

        OPr.FontBold = True
        OPr.FontUnderline = True
        OPr.CurrentX = 5
        OPr.Write(My.Resources.PRINTTR5Storm_Description)
        ' The column headings at x = 30, 40, 50 and 60 line up with the segment values and the
        ' totals written in the rows below.
        OPr.CurrentX = 30
        OPr.Write(My.Resources.StormApp_A)

        OPr.CurrentX = 40
        OPr.Write(My.Resources.StormApp_B)

        OPr.CurrentX = 50
        OPr.Write(My.Resources.StormApp_C)

        OPr.CurrentX = 60
        OPr.Write(My.Resources.PRINTTR5Storm_Totals)
        OPr.FontUnderline = False
        OPr.Print()

        OPr.FontBold = True
        OPr.CurrentX = 5
        OPr.Print(My.Resources.StormApp_Sheet_Flow)
        OPr.FontBold = False

        OPr.CurrentX = 6
        OPr.Write(My.Resources.PRINTTR5Storm_Manning_s_n_value)
        OPr.CurrentX = 28
        OPr.Write("=  ", SHEETNV(EL, 1).ToString("0.000"))
        OPr.CurrentX = 40
        OPr.Write(SHEETNV(EL, 2).ToString("0.000"))
        OPr.CurrentX = 50
        OPr.Print(SHEETNV(EL, 3).ToString("0.000"))

        OPr.CurrentX = 6
        OPr.Write(String.Format(My.Resources.PRINTTR5Storm_Flow_length__0_, unitTypeMap.lookUpDisplayString(UnitFeet)))
        OPr.CurrentX = 28
        OPr.Write("=  " + SHEETFL(EL, 1).ToString("0.0"))
        OPr.CurrentX = 40
        OPr.Write(SHEETFL(EL, 2).ToString("0.0"))
        OPr.CurrentX = 50
        OPr.Print(SHEETFL(EL, 3).ToString("0.0"))

        OPr.CurrentX = 6
        OPr.Write(String.Format(My.Resources.PRINTTR5Storm_Two_year_24_hr_precip___0_, unitTypeMap.lookUpDisplayString(UnitIn)))
        OPr.CurrentX = 28
        OPr.Write("=  " + SHEETPRECIP(EL, 1).ToString(UnitFormat))
        OPr.CurrentX = 40
        OPr.Write(SHEETPRECIP(EL, 2).ToString(UnitFormat))
        OPr.CurrentX = 50
        OPr.Print(SHEETPRECIP(EL, 3).ToString(UnitFormat))

        OPr.CurrentX = 6
        OPr.Write(My.Resources.PRINTTR5Storm_Land_slope + My.Resources.PRINTTR5Storm_Slope_Unit)
        OPr.CurrentX = 28
        OPr.Write("=  " + SHEETSLOPE(EL, 1).ToString("0.00"))
        OPr.CurrentX = 40
        OPr.Write(SHEETSLOPE(EL, 2).ToString("0.00"))
        OPr.CurrentX = 50
        OPr.Print(SHEETSLOPE(EL, 3).ToString("0.00"))

        OPr.Print()
        OPr.CurrentX = 5
        OPr.FontBold = True
        OPr.Write(My.Resources.PRINTTR5Storm_Travel_Time__min_)
        OPr.CurrentX = 28
        OPr.Write("=")
        ' Sheet-flow time for each segment is 0.007·(n·L)^0.8 / (P^0.5·s^0.4) in hours, times 60
        ' for minutes, with slope converted from percent. For example, n = 0.24, L = 100, P = 3.5
        ' and s = 2 give 0.0890 / 0.391 ≈ 0.228 h, or about 13.7 min.
        For A = 1 To 3
            ' A zero precipitation or slope would put a zero in the denominator, so such a segment
            ' contributes 0. Both sides of And are always evaluated.
            If SHEETPRECIP(EL, A) > 0 And SHEETSLOPE(EL, A) > 0 Then
                SHEETVT = 0.007 * (SHEETNV(EL, A) * SHEETFL(EL, A)) ^ 0.8
                SHEETVT = SHEETVT / (SHEETPRECIP(EL, A) ^ 0.5 * (SHEETSLOPE(EL, A) / 100) ^ 0.4)

                SHEETVT = SHEETVT * 60
            Else
                SHEETVT = 0
            End If
            TOTSHEETVT = TOTSHEETVT + SHEETVT
            ' Values go at x = 30, 40 and 50. The "+" or "=" after each value goes 5 units right
            ' plus half the value's printed width, so for A = 1 it lands at 35 plus that
            ' half-width.
            OPr.CurrentX = 20 + 10 * A
            OPr.Write(SHEETVT.ToString("0.00"))
            OPr.CurrentX = 20 + 10 * A + 5 + 0.5 * OPr.TextWidth(SHEETVT.ToString("0.00"))
            ' Only the third segment is followed by "=", so the row reads a + b + c = total, with
            ' the total printed at x = 60.
            If A = 3 Then
                OPr.Write("=")
            Else
                OPr.Write("+")
            End If
        Next A

        OPr.CurrentX = 60
        OPr.Print(TOTSHEETVT.ToString("0.00"))
        OPr.Print()

        OPr.FontBold = True
        OPr.CurrentX = 5
        OPr.Print(My.Resources.StormApp_Shallow_Concentrated_Flow)
        OPr.FontBold = False
        OPr.CurrentX = 6
        OPr.Write(String.Format(My.Resources.PRINTTR5Storm_Flow_length__0_, unitTypeMap.lookUpDisplayString(UnitFeet)))
        OPr.CurrentX = 28
        OPr.Write("=  " + SHALLOWFL(EL, 1).ToString(UnitFormat))
        OPr.CurrentX = 40
        OPr.Write(SHALLOWFL(EL, 2).ToString(UnitFormat))
        OPr.CurrentX = 50
        OPr.Print(SHALLOWFL(EL, 3).ToString(UnitFormat))

        OPr.CurrentX = 6
        OPr.Write(My.Resources.PRINTTR5Storm_Watercourse_slope____)
        OPr.CurrentX = 28
        OPr.Write("=  " + SHALLOWSLOPE(EL, 1).ToString("0.00"))
        OPr.CurrentX = 40
        OPr.Write(SHALLOWSLOPE(EL, 2).ToString("0.00"))
        OPr.CurrentX = 50
        OPr.Print(SHALLOWSLOPE(EL, 3).ToString("0.00"))

        OPr.CurrentX = 6
        OPr.Write(My.Resources.PRINTTR5Storm_Surface_description)
        OPr.CurrentX = 28
        OPr.Write("=  " + EnumToString(GetType(ShallowVelType), SHALLOWVEL(EL, 1), True))
        OPr.CurrentX = 40
        OPr.Write(EnumToString(GetType(ShallowVelType), SHALLOWVEL(EL, 2), True))
        OPr.CurrentX = 50
        OPr.Print(EnumToString(GetType(ShallowVelType), SHALLOWVEL(EL, 3), True))

        OPr.CurrentX = 6
        OPr.Write(String.Format(My.Resources.PRINTTR5Storm_Average_velocity__0_, unitTypeMap.lookUpDisplayString(UnitVel)))
        Dim adType As ShallowVelType
        For A = 1 To 3
            If A = 1 Then
                OPr.CurrentX = 28
                OPr.Write("=  ")
            Else
                OPr.CurrentX = 20 + 10 * A
            End If
            ' The stored surface code is cast to ShallowVelType. Only Paved uses the 20.3282
            ' coefficient; every other value uses 16.1345. Both are multiplied by the square root
            ' of the slope as a fraction, so an unpaved 1% slope gives 16.1345·0.1 ≈ 1.61.
            adType = CType(SHALLOWVEL(EL, A), ShallowVelType)
            If adType = ShallowVelType.Paved Then
                SHALLOWV = 20.3282 * (SHALLOWSLOPE(EL, A) / 100) ^ 0.5
            Else
                SHALLOWV = 16.1345 * (SHALLOWSLOPE(EL, A) / 100) ^ 0.5
            End If
            ' A zero slope gives zero velocity, and that segment's time is set to 0 instead of
            ' dividing by zero.
            If SHALLOWV > 0 Then
                ' Time is length over 60 times velocity; 500 at 1.61 gives 500 / 96.8 ≈ 5.17.
                TT(A) = SHALLOWFL(EL, A) / (60 * SHALLOWV)
            Else
                TT(A) = 0
            End If

            ' Only velocities are printed in this loop. TT is filled here and printed in the next
            ' row, so this loop must run before it.
            OPr.Write(SHALLOWV.ToString(UnitFormat))
        Next A
        OPr.Print()
        OPr.Print()
        OPr.CurrentX = 5
        OPr.FontBold = True
        OPr.Write(My.Resources.PRINTTR5Storm_Travel_Time__min_)
        OPr.CurrentX = 28
        OPr.Write("=")
        For A = 1 To 3
            OPr.CurrentX = 20 + 10 * A
            OPr.Write(TT(A).ToString("0.00"))
            OPr.CurrentX = 20 + 10 * A + 5 + 0.5 * OPr.TextWidth(TT(A).ToString("0.00"))
            If A = 3 Then
                OPr.Write("=")
            Else
                OPr.Write("+")
            End If
        Next A

        OPr.CurrentX = 60
        OPr.Print((TT(1) + TT(2) + TT(3)).ToString("0.00"))

        OPr.Print()

        OPr.FontBold = True
        OPr.CurrentX = 5
        OPr.Print(My.Resources.StormApp_Channel_Flow)
        OPr.FontBold = False
        OPr.CurrentX = 6
        OPr.Write(String.Format(My.Resources.PRINTTR5Storm_X_sectional_flow_area__0_, unitTypeMap.lookUpDisplayString(UnitArea)))
        OPr.CurrentX = 28
        OPr.Write("=  " + CHANNELAREA(EL, 1).ToString(UnitFormat))
        OPr.CurrentX = 40
        OPr.Write(CHANNELAREA(EL, 2).ToString(UnitFormat))
        OPr.CurrentX = 50
        OPr.Print(CHANNELAREA(EL, 3).ToString(UnitFormat))

        OPr.CurrentX = 6
        OPr.Write(String.Format(My.Resources.PRINTTR5Storm_Wetted_perimeter__0_, unitTypeMap.lookUpDisplayString(UnitFeet)))
        OPr.CurrentX = 28
        OPr.Write("=  " + CHANNELWP(EL, 1).ToString(UnitFormat))
        OPr.CurrentX = 40
        OPr.Write(CHANNELWP(EL, 2).ToString(UnitFormat))
        OPr.CurrentX = 50
        OPr.Print(CHANNELWP(EL, 3).ToString(UnitFormat))

        OPr.CurrentX = 6
        OPr.Write(My.Resources.PRINTTR5Storm_Channel_slope____)
        OPr.CurrentX = 28
        OPr.Write("=  " + CHANNELSLOPE(EL, 1).ToString("0.00"))
        OPr.CurrentX = 40
        OPr.Write(CHANNELSLOPE(EL, 2).ToString("0.00"))
        OPr.CurrentX = 50
        OPr.Print(CHANNELSLOPE(EL, 3).ToString("0.00"))

        OPr.CurrentX = 6
        OPr.Write(My.Resources.PRINTTR5Storm_Manning_s_n_value)
        OPr.CurrentX = 28
        OPr.Write("=  " + CHANNELNV(EL, 1).ToString("0.000"))
        OPr.CurrentX = 40
        OPr.Write(CHANNELNV(EL, 2).ToString("0.000"))
        OPr.CurrentX = 50
        OPr.Print(CHANNELNV(EL, 3).ToString("0.000"))
        OPr.CurrentX = 6
        OPr.Write(String.Format(My.Resources.StormApp_Velocity__0_, unitTypeMap.lookUpDisplayString(UnitVel)))

        ' Channel velocity follows Manning's equation, 1.49·R^0.67·s^0.5 / n, with R = area /
        ' wetted perimeter and slope from percent. For example, area 10, perimeter 10, slope 1%
        ' and n = 0.03 give R = 1 and about 4.97, and a length of 1000 then takes 1000 / (60·4.97)
        ' ≈ 3.35.
        For A = 1 To 3
            ' A zero wetted perimeter sets R to 0 rather than dividing by zero, which then sends
            ' the segment to the zero branch below.
            If CHANNELWP(EL, A) > 0 Then
                OSEG = CHANNELAREA(EL, A) / CHANNELWP(EL, A)

            Else
                OSEG = 0
            End If

            ' Any R, n or slope that is not positive gives that column a velocity and time of 0.
            If OSEG > 0 And CHANNELNV(EL, A) > 0 And CHANNELSLOPE(EL, A) > 0 Then
                CHANNELV = 1.49 * OSEG ^ 0.67 * (CHANNELSLOPE(EL, A) / 100) ^ 0.5
                CHANNELV = CHANNELV / CHANNELNV(EL, A)
                CHTT(A) = CHANNELFL(EL, A) / (60 * CHANNELV)
            Else
                CHANNELV = 0
                CHTT(A) = 0
            End If
            If A = 1 Then
                OPr.CurrentX = 28
                OPr.Write("=  ")
            Else
                OPr.CurrentX = 20 + 10 * A
            End If
            ' The velocity row is printed before the flow-length row, even though CHTT above
            ' already uses CHANNELFL.
            OPr.Write(CHANNELV.ToString(UnitFormat))
        Next A
        OPr.Print()
        OPr.CurrentX = 6
        OPr.Write(String.Format(My.Resources.PRINTTR5Storm_Flow_length__0_, unitTypeMap.lookUpDisplayString(UnitFeet)))
        OPr.CurrentX = 28
        OPr.Write("=  " + CHANNELFL(EL, 1).ToString("0.0"))
        OPr.CurrentX = 40
        OPr.Write(CHANNELFL(EL, 2).ToString("0.0"))
        OPr.CurrentX = 50
        OPr.Print(CHANNELFL(EL, 3).ToString("0.0"))

        OPr.Print()
        OPr.CurrentX = 5
        OPr.FontBold = True
        OPr.Write(My.Resources.PRINTTR5Storm_Travel_Time__min_)
        OPr.CurrentX = 28
        OPr.Write("=")
        For A = 1 To 3
            OPr.CurrentX = 20 + 10 * A
            OPr.Write(CHTT(A).ToString("0.00"))
            OPr.CurrentX = 20 + 10 * A + 5 + 0.5 * OPr.TextWidth(CHTT(A).ToString("0.00"))
            If A = 3 Then
                OPr.Write("=")
            Else
                OPr.Write("+")
            End If
        Next A

        OPr.CurrentX = 60
        ' The channel total is summed directly from CHTT, in the same way as the shallow-flow
        ' total.
        OPr.Print((CHTT(1) + CHTT(2) + CHTT(3)).ToString("0.00"))
        OPr.Print()

        OPr.CurrentX = 5
        ' The overall figure printed here comes from INTM(EL); the three section totals printed
        ' above are not added together in this routine.
        OPr.Write(My.Resources.PRINTTR5Storm_Total_Travel_Time__Tc_______________________________________________________________________________)
        OPr.CurrentX = 60
        OPr.Write(INTM(EL).ToString("0.00") + My.Resources.StormApp_Blankmin)
        OPr.FontBold = False
    End Sub
End Module
