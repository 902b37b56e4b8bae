' Fills two three-row grids with the results and geometry of the single inlet selected by X,
' reading every value from per-inlet arrays at that index. In each grid, rows 0 and 1 hold
' captions and row 2 holds the values. Free merging of row 0 joins neighbouring identical captions
' into one spanning header. The INLTYPE code, together with the INLSAG flag, picks both the
' captions and the values of several columns, so a header branch and its matching value branch
' must be changed together. Columns that do not apply to a type show an ellipsis or a
' not-applicable text, and the method ends by selecting one cell of Grid2 from ColIndex.
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class INTERACT
    Inherits System.Windows.Forms.Form

    'Sub DISPLAYINL(X) displays inlet data.
    Public Sub DISPLAYInl(ByRef X As Short)


        Dim I As Short
        ' TSTFORMAT holds a space plus the feet unit label, appended to the gutter and bypass
        ' captions of columns 8 to 11.
        Dim TSTFORMAT As String

        With Grid
            .Cols = 13
            .Rows = 3
            ' With free merging and MergeRow(0) set, adjacent row 0 cells holding the same text
            ' join into one header, so the four flow captions in columns 1 to 4 and the paired
            ' gutter and bypass captions appear as spanning headers.
            .MergeCells = MergeSettings.flexMergeFree
            .MergeRow(0) = True
            For I = 0 To .Cols - 1
                .FixedAlignment(I) = AlignmentSettings.flexAlignCenterCenter
                .ColAlignment(I) = AlignmentSettings.flexAlignCenterCenter
            Next

            .Row = 0
            .RowHeight(0) = 16
            .ColWidth(0) = 30
            ' Column 0 keeps a fixed width of 30 and the other twelve columns split the rest
            ' equally, minus one each; for a grid 630 wide each gets (630 - 30) / 12 - 1 = 49.
            For I = 1 To .Cols - 1
                .ColWidth(I) = ((Grid.Width - .ColWidth(0)) / (.Cols - 1)) - 1
            Next

            .Col = 0 : .Text = My.Resources.StormApp_Line
            .Col = 1 : .Text = My.Resources.interact_Q_ & EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitQ)
            .Col = 2 : .Text = My.Resources.interact_Q_ & EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitQ)
            .Col = 3 : .Text = My.Resources.interact_Q_ & EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitQ)
            .Col = 4 : .Text = My.Resources.interact_Q_ & EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitQ)

            .Col = 5

            ' Column 5 carries the feet label and column 6 the inch label, matching the length and
            ' depression values written into row 2 below.
            .Text = String.Format(My.Resources.interact_Inlet__0_, EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet))

            .Col = 6


            .Text = String.Format(My.Resources.interact_Inlet__0_, EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitIn))

            .Col = 7


            ' Types 1, 3 and 7 get an inch label, types 2 and 8 get feet or area depending on
            ' INLSAG, and every other type gets a percentage caption; this must stay aligned with
            ' the row 1 caption and the row 2 value chosen for column 7 further down.
            Select Case INLTYPE(X)

                Case 1, 3, 7

                    .Text = String.Format(My.Resources.interact_Inlet__0_, EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitIn))

                Case 2, 8

                    If INLSAG(X) = 0 Then
                        .Text = String.Format(My.Resources.interact_Inlet__0_, EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet))
                    Else
                        .Text = String.Format(My.Resources.interact_Inlet__0_, EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitArea))
                    End If

                Case Else

                    .Text = My.Resources.interact_Inlet_Percentage_

            End Select

            TSTFORMAT = String.Concat(" ", EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet))

            .Col = 8 : .Text = String.Concat(My.Resources.StormApp_Gutter, TSTFORMAT)
            .Col = 9 : .Text = String.Concat(My.Resources.StormApp_Gutter, TSTFORMAT)
            .Col = 10 : .Text = String.Concat(My.Resources.StormApp_Bypass, TSTFORMAT)
            .Col = 11 : .Text = String.Concat(My.Resources.StormApp_Bypass, TSTFORMAT)
            .Col = 12 : .Text = My.Resources.StormApp_Bypass

            .Row = 1
            .RowHeight(1) = 21
            ' Row 1 repeats the row 0 text in column 0, and MergeCol(0) lets the two header cells
            ' of that column merge vertically into one.
            .Col = 0 : .MergeCol(0) = True : .Text = My.Resources.StormApp_Line
            .Col = 1 : .Text = My.Resources.StormApp_Catch
            .Col = 2 : .Text = My.Resources.StormApp_Carry
            .Col = 3 : .Text = My.Resources.StormApp_Capt
            .Col = 4 : .Text = My.Resources.StormApp_Bypass
            .Col = 5 : .Text = My.Resources.StormApp_Length
            .Col = 6 : .Text = My.Resources.StormApp_Local_Depr
            .Col = 7

            Select Case INLTYPE(X)

                Case 1, 3, 7

                    .Text = My.Resources.StormApp_Throat

                Case 2, 8

                    If INLSAG(X) = 0 Then
                        .Text = My.Resources.StormApp_Width
                    Else
                        .Text = My.Resources.StormApp_Area
                    End If

                Case Else

                    .Text = My.Resources.StormApp_Effic

            End Select

            .Col = 8 : .Text = My.Resources.StormApp_Depth
            .Col = 9 : .Text = My.Resources.StormApp_Spread
            .Col = 10 : .Text = My.Resources.StormApp_Depth
            .Col = 11 : .Text = My.Resources.StormApp_Spread
            .Col = 12 : .Text = My.Resources.StormApp_Line

            ' Row 2 is the only data row; every value below is read at index X.
            .Row = 2
            For I = 0 To .Cols - 1
                .ColAlignment(I) = AlignmentSettings.flexAlignCenterCenter
            Next
            .Row = 2
            .RowHeight(2) = 32

            .Col = 0 : .Text = CStr(X)
            .Col = 1 : .Text = QIN(X).ToString(UnitFormat)

            .Col = 2
            ' Types 0 and 6 show an ellipsis in columns 2 to 4, while the column 1 flow is shown
            ' for every type.
            If INLTYPE(X) = 0 Or INLTYPE(X) = 6 Then
                .Text = My.Resources.StormApp_Ellipsis4
            Else
                .Text = QCO(X).ToString(UnitFormat)
            End If

            .Col = 3
            If INLTYPE(X) = 0 Or INLTYPE(X) = 6 Then
                .Text = My.Resources.StormApp_Ellipsis4
            Else
                .Text = QC(X).ToString(UnitFormat)
            End If

            .Col = 4
            If INLTYPE(X) = 0 Or INLTYPE(X) = 6 Then
                .Text = My.Resources.StormApp_Ellipsis4
            Else
                .Text = QBY(X).ToString(UnitFormat)
            End If

            .Col = 5
            ' There is no Case Else here, so a type code outside 0 to 8 leaves whatever text the
            ' cell already held. For type 3, INL is shown only when GTL is at least INL; otherwise
            ' the sweep label replaces the number.
            Select Case INLTYPE(X)

                Case 0, 4, 5, 6
                    .Text = My.Resources.StormApp_Ellipsis4

                Case 1, 7
                    .Text = INL(X).ToString(UnitFormat)

                Case 2, 8
                    .Text = GTL(X).ToString(UnitFormat)

                Case 3
                    If GTL(X) >= INL(X) Then
                        .Text = INL(X).ToString(UnitFormat)
                    Else
                        .Text = My.Resources.StormApp_Sweep
                    End If

            End Select


            .Col = 6
            ' Column 6 is blank for type 0 and for types 5 through 8 inclusive, and formats the
            ' depression with one or two decimals regardless of UnitFormat.
            If INLTYPE(X) = 0 Or (INLTYPE(X) >= 5 And INLTYPE(X) <= 8) Then
                .Text = My.Resources.StormApp_Ellipsis4
            Else
                .Text = DEPINL(X).ToString("0.0#")
            End If


            .Col = 7
            Select Case INLTYPE(X)
                Case 1, 3, 7
                    .Text = INTH(X).ToString("0.0")

                Case 2, 8
                    If INLSAG(X) = 0 Then
                        .Text = GTW(X).ToString(UnitFormat)
                    Else
                        .Text = GAREA(X).ToString(UnitFormat)
                    End If

                ' For all other types the column shows QC as a whole-number percentage of QIN plus
                ' QCO; for example QC 3, QIN 4 and QCO 2 give 3 / 6 * 100 = 50. The zero test
                ' avoids dividing by an empty sum and writes 0 instead.
                Case Else
                    If (QIN(X) + QCO(X)) <> 0 Then
                        .Text = ((QC(X) / (QIN(X) + QCO(X))) * 100.0!).ToString("0")
                    Else
                        .Text = "0"
                    End If

            End Select

            .Col = 8
            If INLTYPE(X) = 0 Or INLTYPE(X) = 5 Or INLTYPE(X) = 6 Then
                .Text = My.Resources.StormApp_Ellipsis4
            Else
                ' A negative GutterDepth or GutterSpread is displayed as not applicable rather
                ' than as a number.
                If GutterDepth(X) < 0 Then
                    .Text = My.Resources.StormApp_n_a
                Else
                    .Text = GutterDepth(X).ToString(UnitFormat)
                End If
            End If

            .Col = 9
            If INLTYPE(X) = 0 Or INLTYPE(X) = 5 Or INLTYPE(X) = 6 Then
                .Text = "...."
            Else
                If GutterSpread(X) < 0 Then
                    .Text = My.Resources.StormApp_n_a
                Else
                    .Text = GutterSpread(X).ToString(UnitFormat)
                End If
            End If

            .Col = 10
            If INLTYPE(X) = 0 Or INLTYPE(X) = 5 Or INLTYPE(X) = 6 Then
                .Text = My.Resources.StormApp_Ellipsis4
            Else
                If INLSAG(X) = 1 Then
                    .Text = My.Resources.StormApp_n_a
                Else
                    ' DEPINL is divided by InchPerFt to bring the inch-valued depression into the
                    ' feet units of this column before subtracting it from InletDepth; with
                    ' InletDepth 0.5, DEPINL 2 and InchPerFt 12 the cell shows about 0.33. When
                    ' INLSAG is 1, both bypass columns show not applicable instead.
                    .Text = (InletDepth(X) - (DEPINL(X) / InchPerFt)).ToString(UnitFormat)
                End If
            End If

            .Col = 11
            If INLTYPE(X) = 0 Or INLTYPE(X) = 5 Or INLTYPE(X) = 6 Then
                .Text = My.Resources.StormApp_Ellipsis4
            Else
                If INLSAG(X) = 1 Then
                    .Text = My.Resources.StormApp_n_a
                Else
                    .Text = InletSpread(X).ToString(UnitFormat)
                End If
            End If

            .Col = 12

            ' When DNINL is zero no number is shown: types 0, 5 and 6 get not applicable, INLSAG 1
            ' gets the sag label and the rest get the offsite label. A nonzero DNINL is written
            ' through implicit conversion to text, unless INLSAG is 1, which still shows the sag
            ' label.
            If DNINL(X) = 0 Then
                If INLTYPE(X) = 0 Or INLTYPE(X) = 5 Or INLTYPE(X) = 6 Then
                    .Text = My.Resources.StormApp_n_a
                ElseIf INLSAG(X) = 1 Then
                    .Text = My.Resources.StormApp_Sag
                Else
                    .Text = My.Resources.StormApp_Offsite
                End If
            Else
                If INLSAG(X) = 1 Then
                    .Text = My.Resources.StormApp_Sag
                Else
                    .Text = DNINL(X)
                End If
            End If

        End With

        With Grid2
            .Cols = 10
            .Rows = 3
            .MergeCells = MergeSettings.flexMergeFree
            .MergeRow(0) = True
            For I = 0 To .Cols - 1
                .FixedAlignment(I) = AlignmentSettings.flexAlignCenterCenter
                .ColAlignment(I) = AlignmentSettings.flexAlignCenterCenter
            Next


            ' Grid2 has no fixed-width column, so all ten columns share the width equally, each
            ' one less than a tenth of it.
            For I = 0 To .Cols - 1
                .ColWidth(I) = (Grid2.Width / .Cols) - 1
            Next

            .Row = 0
            .RowHeight(0) = 21
            ' Row 0 repeats the curb caption twice and the grate caption three times, so free
            ' merging joins them into group headers over the length and throat columns and over
            ' the grate length, width and area columns.
            .Col = 0 : .Text = My.Resources.StormApp_Curb
            .Col = 1 : .Text = My.Resources.StormApp_Curb
            .Col = 2 : .Text = My.Resources.StormApp_Grate
            .Col = 3 : .Text = My.Resources.StormApp_Grate
            .Col = 4 : .Text = My.Resources.StormApp_Grate

            .Col = 5
            ' Type 4 turns column 5 into a capacity column with a flow-unit caption in row 1 and
            ' INLCAP as its value; every other type shows gutter width there, except type 7, whose
            ' value is an ellipsis.
            If INLTYPE(X) = 4 Then
                .Text = My.Resources.StormApp_Capac_
            Else
                .Text = My.Resources.StormApp_Gutter
            End If

            .Col = 6
            .Text = My.Resources.StormApp_Local
            .Col = 7

            .Text = String.Format(My.Resources.interact_Gutter__0_, EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitSlope))


            .Col = 8

            .Text = String.Format(My.Resources.interact_Gutter__0_, EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitSlope))



            .Col = 9
            .Text = String.Format(My.Resources.interact_Gutter__0_, EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitSlope))


            .Row = 1
            .RowHeight(1) = 23
            .Col = 0 : .MergeCol(0) = True : .Text = My.Resources.StormApp_Length
            .Col = 1 : .Text = My.Resources.StormApp_Throat
            .Col = 2 : .Text = My.Resources.StormApp_Length
            .Col = 3 : .Text = My.Resources.StormApp_Width
            .Col = 4 : .Text = My.Resources.StormApp_Area
            .Col = 5

            If INLTYPE(X) = 4 Then
                .Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitQ)
            Else
                .Text = My.Resources.StormApp_Width
            End If

            .Col = 6 : .Text = My.Resources.StormApp_Depr
            .Col = 7 : .Text = My.Resources.StormApp_Slope
            .Col = 8 : .Text = My.Resources.StormApp_Sw
            .Col = 9 : .Text = My.Resources.StormApp_Sx

            .Row = 2
            For I = 0 To .Cols - 1
                .ColAlignment(I) = AlignmentSettings.flexAlignCenterCenter
            Next

            .Row = 2
            .RowHeight(2) = 31

            .Col = 0
            ' Columns 0 and 1 are filled only for types 1, 3 and 7, and columns 2 to 4 only for
            ' types 2, 3 and 8, so type 3 is the one code that fills both groups; codes outside 0
            ' to 8 match no case and leave the cell unchanged.
            Select Case INLTYPE(X)

                Case 0, 2, 4, 5, 6, 8
                    .Text = "...."

                Case 1, 3, 7
                    .Text = INL(X).ToString(UnitFormat)

            End Select

            .Col = 1
            Select Case INLTYPE(X)

                Case 0, 2, 4, 5, 6, 8
                    .Text = "...."

                Case 1, 3, 7
                    .Text = INTH(X).ToString("0.0#")

            End Select

            .Col = 2
            Select Case INLTYPE(X)

                Case 0, 1, 4, 5, 6, 7
                    .Text = "...."

                Case 2, 3, 8
                    .Text = GTL(X).ToString(UnitFormat)

            End Select

            .Col = 3
            Select Case INLTYPE(X)

                Case 0, 1, 4, 5, 6, 7
                    .Text = "...."

                Case 2, 3, 8
                    .Text = GTW(X).ToString(UnitFormat)

            End Select

            .Col = 4
            Select Case INLTYPE(X)

                Case 0, 1, 4, 5, 6, 7
                    .Text = "...."

                Case 2, 3, 8
                    ' The grate area appears only when INLSAG is nonzero; otherwise column 4 shows
                    ' an ellipsis even for types 2, 3 and 8.
                    If INLSAG(X) = 0 Then
                        .Text = "...."
                    Else
                        .Text = GAREA(X).ToString(UnitFormat)
                    End If

            End Select

            .Col = 5
            Select Case INLTYPE(X)

                Case 4
                    .Text = INLCAP(X).ToString(UnitFormat)
                Case 7
                    .Text = "...."
                Case Else
                    .Text = INGW(X).ToString(UnitFormat)
            End Select

            .Col = 6
            If INLTYPE(X) = 0 Or (INLTYPE(X) >= 5 And INLTYPE(X) <= 8) Then
                .Text = "...."
            Else
                .Text = DEPINL(X).ToString("0.0#")
            End If

            .Col = 7

            Select Case INLTYPE(X)

                Case 0, 5, 6
                    .Text = "...."

                Case Else
                    ' When INLSAG is 1 the slope column shows the sag label instead of INGS; types
                    ' 0, 5 and 6 blank all three slope columns.
                    If INLSAG(X) = 1 Then
                        .Text = My.Resources.StormApp_Sag
                    Else
                        .Text = INGS(X).ToString("0.000")
                    End If
            End Select

            .Col = 8
            Select Case INLTYPE(X)

                Case 0, 5, 6
                    .Text = "...."

                Case Else
                    .Text = INSW(X).ToString("0.000")

            End Select

            .Col = 9

            Select Case INLTYPE(X)

                Case 0, 5, 6
                    .Text = "...."

                Case Else
                    .Text = INSX(X).ToString("0.000")

            End Select


            ' ColIndex is treated as one-based: a value of 0 is raised to 1 and stored back, so
            ' the selection below lands on column 0 rather than column -1.
            If ColIndex = 0 Then
                ColIndex = 1
            End If
            ' Setting Row, Col, RowSel and ColSel to the same cell makes a single-cell selection
            ' in the data row of Grid2.
            .Row = 2 : .Col = ColIndex - 1 : .RowSel = 2 : .ColSel = ColIndex - 1

        End With

    End Sub


End Class
