' Builds a four-row summary table for one line in a flex grid, and draws the plan-view symbol of
' structure SS on a picture box. DISPLAYLine fills two caption rows and a units row, then one data
' row with values read from shared arrays indexed by X. Computed flow values appear only when
' CurrentCalc is true; otherwise a placeholder is shown. DrawPlanStruct picks its drawing by
' INLTYPE(SS) and positions it at X1L, Y1L, so those shared values and SS must be set before it is
' called.
Imports C1.Win.C1FlexGrid.Classic
Partial Friend Class PLOTLINE
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Pic is the drawing surface for DrawPlanStruct; Grid below receives the table built by
    ''' DISPLAYLine.
    ''' </summary>
    Public WithEvents Pic As HydroPictureBox
    Public WithEvents Grid As C1FlexGridClassic

    '****************************************************************
    'INPUTS
    'X      - Structure Designator
    '****************************************************************

    Public Sub DISPLAYLine(ByRef X As Short)

        Dim K, MaxRows, MaxCols As Short
        Dim YesNo As Boolean

        ' YesNo stays True and serves only as the Case value further down, so that Select matches
        ' when InlControl(X) is True.
        YesNo = True

        ' Fourteen columns and four rows: two caption rows, one units row and one data row for the
        ' single line X.
        MaxCols = 14
        MaxRows = 4

        '*******************************************************************

        Grid.Cols = MaxCols
        Grid.Rows = MaxRows

        ' With free merging and MergeRow(0) on, adjacent equal captions in row 0 join into one
        ' spanning header, such as the two invert columns or the three depth columns.
        Grid.MergeCells = MergeSettings.flexMergeFree

        Grid.MergeRow(0) = True

        For K = 0 To Grid.Cols - 1
            Grid.ColAlignment(K) = AlignmentSettings.flexAlignCenterCenter
            Grid.FixedAlignment(K) = AlignmentSettings.flexAlignCenterCenter
        Next K

        Grid.ColWidth(0) = 30
        For K = 1 To Grid.Cols - 1
            ' Columns 1 to 13 share the width left after column 0. For example, a grid 680 wide
            ' gives (680 - 30) / 13 - 1 = 49 for each column.
            Grid.ColWidth(K) = CInt((Grid.Width - Grid.ColWidth(0)) / (Grid.Cols - 1) - 1)
        Next K

        Grid.Row = 0
        Grid.RowHeight(0) = 21
        Grid.Col = 0
        Grid.Text = My.Resources.StormApp_Line
        Grid.Col = 1
        Grid.Text = My.Resources.StormApp_Q
        Grid.Col = 2
        Grid.Text = My.Resources.StormApp_Invert_Elev
        Grid.Col = 3
        Grid.Text = My.Resources.StormApp_Invert_Elev
        Grid.Col = 4
        Grid.Text = My.Resources.plotline_Depth_of_Flow
        Grid.Col = 5
        Grid.Text = My.Resources.plotline_Depth_of_Flow
        Grid.Col = 6
        Grid.Text = My.Resources.plotline_Depth_of_Flow
        Grid.Col = 7
        Grid.Text = My.Resources.StormApp_HGL
        Grid.Col = 8
        Grid.Text = My.Resources.StormApp_HGL
        Grid.Col = 9
        Grid.Text = My.Resources.StormApp_HGL
        Grid.Col = 10
        Grid.Text = My.Resources.plotline_Velocity
        Grid.Col = 11
        Grid.Text = My.Resources.plotline_Velocity
        Grid.Col = 12
        Grid.Text = My.Resources.StormApp_Cover
        Grid.Col = 13
        Grid.Text = My.Resources.StormApp_Cover

        Grid.Row = 1
        Grid.RowHeight(1) = 21
        Grid.Col = 0
        ' Columns 0 and 1 carry the same caption in rows 0 and 1, so MergeCol lets those cells
        ' merge vertically into one.
        Grid.MergeCol(0) = True
        Grid.Text = My.Resources.StormApp_Line
        Grid.Col = 1
        Grid.MergeCol(1) = True
        Grid.Text = My.Resources.StormApp_Q
        Grid.Col = 2
        Grid.Text = My.Resources.StormApp_Dn
        Grid.Col = 3
        Grid.Text = My.Resources.StormApp_Up
        Grid.Col = 4
        Grid.Text = My.Resources.StormApp_Dn
        Grid.Col = 5
        Grid.Text = My.Resources.StormApp_Up
        Grid.Col = 6
        Grid.Text = My.Resources.StormApp_Hw
        Grid.Col = 7
        Grid.Text = My.Resources.StormApp_Dn
        Grid.Col = 8
        Grid.Text = My.Resources.StormApp_Up
        Grid.Col = 9
        Grid.Text = My.Resources.StormApp_Jnct
        Grid.Col = 10
        Grid.Text = My.Resources.StormApp_Dn
        Grid.Col = 11
        Grid.Text = My.Resources.StormApp_Up
        Grid.Col = 12
        Grid.Text = My.Resources.StormApp_Dn
        Grid.Col = 13
        Grid.Text = My.Resources.StormApp_Up

        Grid.Row = 2
        Grid.RowHeight(2) = 21
        Grid.Col = 1
        ' The units row uses display strings from the unit map: flow units for Q, velocity units
        ' for columns 10 and 11, and length units everywhere else.
        Grid.Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(MAINMOD.UnitQ)
        Grid.Col = 2
        Grid.Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(MAINMOD.UnitFeet)
        Grid.Col = 3
        Grid.Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(MAINMOD.UnitFeet)
        Grid.Col = 4
        Grid.Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(MAINMOD.UnitFeet)
        Grid.Col = 5
        Grid.Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(MAINMOD.UnitFeet)
        Grid.Col = 6
        Grid.Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(MAINMOD.UnitFeet)
        Grid.Col = 7
        Grid.Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(MAINMOD.UnitFeet)
        Grid.Col = 8
        Grid.Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(MAINMOD.UnitFeet)
        Grid.Col = 9
        Grid.Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(MAINMOD.UnitFeet)
        Grid.Col = 10
        Grid.Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(MAINMOD.UnitVel)
        Grid.Col = 11
        Grid.Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(MAINMOD.UnitVel)
        Grid.Col = 12
        Grid.Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(MAINMOD.UnitFeet)
        Grid.Col = 13
        Grid.Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(MAINMOD.UnitFeet)

        Grid.Row = 3
        For K = 0 To Grid.Cols - 1
            Grid.ColAlignment(K) = AlignmentSettings.flexAlignCenterCenter
            Grid.FixedAlignment(K) = AlignmentSettings.flexAlignCenterCenter
        Next K

        Grid.Row = 3
        ' The data row is taller (28) than the three header rows (21).
        Grid.RowHeight(3) = 28
        Grid.Col = 0
        Grid.Text = CStr(X)
        Grid.Col = 1
        Grid.Text = QCH(X).ToString(UnitFormat)
        Grid.Col = 2
        Grid.Text = INVD(X).ToString(UnitFormat)
        Grid.Col = 3
        Grid.Text = INVU(X).ToString(UnitFormat)
        Grid.Col = 4
        ' Columns 4 to 11 hold computed results and show the ellipsis placeholder until a current
        ' calculation exists. The invert and cover columns are always filled.
        If CurrentCalc Then
            Grid.Text = DEPD(X).ToString(UnitFormat)
        Else
            Grid.Text = My.Resources.StormApp_Ellipsis4
        End If
        Grid.Col = 5
        If CurrentCalc Then
            Grid.Text = DEPU(X).ToString(UnitFormat)
        Else
            Grid.Text = My.Resources.StormApp_Ellipsis4
        End If
        Grid.Col = 6
        If CurrentCalc Then
            ' Hw is the junction grade line above the upstream invert. For example, HGJ 105.2 and
            ' INVU 101.0 give 4.2.
            Grid.Text = (HGJ(X) - INVU(X)).ToString(UnitFormat)
        Else
            Grid.Text = My.Resources.StormApp_Ellipsis4
        End If
        Grid.Col = 7
        If CurrentCalc Then
            Grid.Text = HGDN(X).ToString(UnitFormat)
        Else
            Grid.Text = My.Resources.StormApp_Ellipsis4
        End If
        Grid.Col = 8
        If CurrentCalc Then
            ' When Jump(X) is set, a suffix resource is appended to the upstream grade value to
            ' flag it.
            If Jump(X) Then
                Grid.Text = HGUP(X).ToString(UnitFormat) & My.Resources.StormApp_Blankj
            Else
                Grid.Text = HGUP(X).ToString(UnitFormat)
            End If
        Else
            Grid.Text = My.Resources.StormApp_Ellipsis4
        End If
        Grid.Col = 9
        If CurrentCalc Then
            ' This compares InlControl(X) against YesNo (True). A match appends a suffix resource
            ' to the junction grade value.
            Select Case InlControl(X)
                Case YesNo
                    Grid.Text = HGJ(X).ToString(UnitFormat) & My.Resources.StormApp_Blanki
                Case Else
                    Grid.Text = HGJ(X).ToString(UnitFormat)
            End Select
        Else
            Grid.Text = My.Resources.StormApp_Ellipsis4
        End If
        Grid.Col = 10
        If CurrentCalc Then
            Grid.Text = VDN(X).ToString(UnitFormat)
        Else
            Grid.Text = My.Resources.StormApp_Ellipsis4
        End If
        Grid.Col = 11
        If CurrentCalc Then
            Grid.Text = VUP(X).ToString(UnitFormat)
        Else
            Grid.Text = My.Resources.StormApp_Ellipsis4
        End If
        Grid.Col = 12
        ' Cover is ground minus invert minus PRISE. For example, GED 110, INVD 102 and PRISE 3
        ' give 5. A ground value of zero or less falls back to MCV.
        If GED(X) > 0 Then
            Grid.Text = (GED(X) - INVD(X) - PRISE(X)).ToString(UnitFormat)
        Else
            Grid.Text = MCV.ToString(UnitFormat)
        End If
        Grid.Col = 13
        If GE(X) > 0 Then
            Grid.Text = (GE(X) - INVU(X) - PRISE(X)).ToString(UnitFormat)
        Else
            Grid.Text = MCV.ToString(UnitFormat)
        End If
        ' Sizing to content runs after every cell is filled, so it must stay last, or later text
        ' would not be measured.
        Grid.AutoSize(0, Grid.Cols - 1, False, 0)
        '*******************************************************************

    End Sub
    Public Sub DrawPlanStruct()
        ' Only inlet types 0 and 5 draw anything. Any other type only resets FillStyle at the end.
        Select Case INLTYPE(SS)
            Case 0

                'Fill Plane
                If CurrentCalc Then
                    ' The fill colour shows calculation state: light blue once CurrentCalc is
                    ' true, QBColor(15) before that.
                    Pic.FillColor = RGB(146, 219, 255)
                Else
                    Pic.FillColor = QBColor(15)
                End If
                Pic.FillStyle = 0
                Pic.DrawWidth = 1

                ' Circular structures are drawn as a circle of radius 1.25. All others are drawn
                ' as a StrLen by StrWid box centred on X1L, Y1L. For example, a length of 4 and a
                ' width of 3 span X1L-2..X1L+2 and Y1L-1.5..Y1L+1.5.
                If StrType(SS) = StructureType.StormApp_Cir Then
                    Pic.Circle(X1L, Y1L, 1.25F, QBColor(7), Single.NaN, Single.NaN, 1.0F)
                Else
                    Pic.Line(X1L - StrLen(SS) * 0.5, Y1L - StrWid(SS) * 0.5, X1L + StrLen(SS) * 0.5, Y1L + StrWid(SS) * 0.5, Pic.FillColor, True, True)
                End If

                'Structure Outline
                Pic.FillColor = RGB(0, 0, 0)
                Pic.FillStyle = 7
                ' A second pass redraws the same shape with width 20 and QBColor(8). For a box,
                ' the final argument False leaves the filled interior from the first pass in
                ' place.
                Pic.DrawWidth = 20

                If StrType(SS) = StructureType.StormApp_Cir Then
                    Pic.Circle(X1L, Y1L, 1.25F, QBColor(8), Single.NaN, Single.NaN, 1.0F) 'OUT DIA
                Else
                    Pic.Line(X1L - StrLen(SS) * 0.5, Y1L - StrWid(SS) * 0.5, X1L + StrLen(SS) * 0.5, Y1L + StrWid(SS) * 0.5, QBColor(8), True, False)
                End If

                'Inlet Symbol of structure
                Pic.FillStyle = 1
                ' The smaller circle of radius 1.0 is the inlet mark. It is drawn only for
                ' circular structures.
                Pic.DrawWidth = 10
                If StrType(SS) = StructureType.StormApp_Cir Then
                    Pic.Circle(X1L, Y1L, 1.0F, QBColor(0), Single.NaN, Single.NaN, 1.0F)
                End If
                'Fill In Structure Structure

                Pic.FillColor = RGB(0, 0, 0)
            Case 5
                'Pipe on Plan
                Pic.FillStyle = 0
                ' Line thickness scales with PSPAN(SS) times PipeWidth and is converted to Short
                ' for DrawWidth.
                Pic.DrawWidth = CShort(PipeWidth * PSPAN(SS))
                ' The pipe is a vertical stroke 3.5 long centred on the structure point.
                Pic.Line(X1L, Y1L - 1.75, X1L, Y1L + 1.75, QBColor(8), False, False)

                ' Two strokes angle outward from the ends, each 1 to the right and 1.25 further
                ' from the centre.
                Pic.Line(X1L, Y1L + 1.75, X1L + 1, Y1L + 3, QBColor(8), False, False)
                Pic.Line(X1L, Y1L - 1.75, X1L + 1, Y1L - 3, QBColor(8), False, False)
                Pic.FillStyle = 1
        End Select
        ' FillStyle is reset after every branch, so later drawing on Pic starts from the same fill
        ' style.
        Pic.FillStyle = 1

    End Sub
End Class
