' Fills Grid with a results table of the profile calculation, one row per index from RepFirst to
' RepLast, read from arrays in shared state. The first pass writes two header rows: column titles
' from resources in row 0 and unit labels in row 1. The row loop formats each value and adds a
' marker to some cells, setting a matching Note flag each time. Once the rows are done, those
' flags decide which note texts are joined into the footer written to the last grid row. Redraw is
' off for the whole fill and is turned back on at the end, so the grid repaints once.
Option Strict Off
Option Explicit On
Partial Public Class mainmenu
    Inherits System.Windows.Forms.UserControl

#Region "MainDisplay "
    ''' <summary>
    ''' Reads every per-row array by the loop index i and leaves the Note flags set as a side
    ''' effect, so any later reader of those flags sees the state of the last display.
    ''' </summary>
    Public Sub CALCDISPLAY()
        '-------------------------------------------------------------------------------
        ' CALCDISPLAY - table containing the results of the profile calculations.
        '-------------------------------------------------------------------------------
        Dim i As Short
        Dim g As Short, Message As String
        Dim CommentNote As String

        '-------------------------------------------------------------------------------
        Grid.Redraw = C1.Win.C1FlexGrid.Classic.RedrawSettings.flexRDNone

        ' The flags must be cleared before the row loop because it only ever sets them to True;
        ' without this, notes from an earlier call would reappear in the footer.
        Note1 = False
        Note2 = False
        Note3 = False
        Note4 = False
        NoteForSuperCritical = False
        NoteForZeroJL = False

        ' Columns 0 to 24 match the header and data assignments below one for one.
        Grid.Cols = 25

        ' Rows 0 and 1 are headers and the last row holds the notes, so the count must leave room
        ' beyond the data rows; LOP = 30 gives 35 rows, while any LOP under 18 uses a fixed 22,
        ' and LOP = 18 gives 23.
        If LOP >= 18 Then
            Grid.Rows = LOP + 5
        Else
            Grid.Rows = 22
        End If

        ' Grid.Text writes to the cell at the current Row and Col, so each block below sets Col
        ' before assigning text.
        Grid.Row = 0
        For i = 0 To Grid.Cols - 1
            Grid.ColAlignment(i) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
            Grid.FixedAlignment(i) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
        Next i

        ' The taller header row fits titles that are split over two lines by vbCrLf.
        Grid.RowHeight(0) = 30

        Grid.Col = 0
        Grid.Text = My.Resources.StormApp_Line

        Grid.Col = 1
        Grid.Text = My.Resources.StormApp_Pipe & vbCrLf & My.Resources.StormApp_Size

        Grid.Col = 2
        Grid.Text = My.Resources.StormApp_Q

        Grid.Col = 3
        Grid.Text = My.Resources.mainmenu_Inv_Elev & vbCrLf & My.Resources.StormApp_Dn

        Grid.Col = 4
        Grid.Text = My.Resources.StormApp_HGL & vbCrLf & My.Resources.StormApp_Dn

        Grid.Col = 5
        Grid.Text = My.Resources.StormApp_Depth & vbCrLf & My.Resources.StormApp_Dn

        Grid.Col = 6
        Grid.Text = My.Resources.StormApp_Area & vbCrLf & My.Resources.StormApp_Dn

        Grid.Col = 7
        Grid.Text = My.Resources.mainmenu_Veloc & vbCrLf & My.Resources.StormApp_Dn

        Grid.Col = 8
        Grid.Text = My.Resources.StormApp_Vel_Hd & vbCrLf & My.Resources.StormApp_Dn

        Grid.Col = 9
        Grid.Text = My.Resources.StormApp_EGL & vbCrLf & My.Resources.StormApp_Dn

        Grid.Col = 10
        Grid.Text = My.Resources.StormApp_Line & vbCrLf & My.Resources.StormApp_Length

        Grid.Col = 11
        Grid.Text = My.Resources.mainmenu_Inv_Elev & vbCrLf & My.Resources.StormApp_Up

        Grid.Col = 12
        Grid.Text = My.Resources.StormApp_HGL & vbCrLf & My.Resources.StormApp_Up

        Grid.Col = 13
        Grid.Text = My.Resources.StormApp_Depth & vbCrLf & My.Resources.StormApp_Up

        Grid.Col = 14
        Grid.Text = My.Resources.StormApp_Area & vbCrLf & My.Resources.StormApp_Up

        Grid.Col = 15
        Grid.Text = My.Resources.mainmenu_Veloc & vbCrLf & My.Resources.StormApp_Up

        Grid.Col = 16
        Grid.Text = My.Resources.StormApp_Vel_Hd & vbCrLf & My.Resources.StormApp_Up

        Grid.Col = 17
        Grid.Text = My.Resources.StormApp_EGL & vbCrLf & My.Resources.StormApp_Up

        Grid.Col = 18
        Grid.Text = My.Resources.StormApp_Sf & vbCrLf & My.Resources.StormApp_Dn

        Grid.Col = 19
        Grid.Text = My.Resources.StormApp_Sf & vbCrLf & My.Resources.StormApp_Up

        Grid.Col = 20
        Grid.Text = My.Resources.StormApp_Sf & vbCrLf & My.Resources.StormApp_Ave

        Grid.Col = 21
        Grid.Text = My.Resources.StormApp_Energy & vbCrLf & My.Resources.StormApp_Loss

        Grid.Col = 22
        Grid.Text = My.Resources.mainmenu_JLC & vbCrLf & My.Resources.StormApp_Coeff

        Grid.Col = 23
        Grid.Text = My.Resources.StormApp_Minor & vbCrLf & My.Resources.StormApp_Loss

        Grid.Col = 24
        Grid.Text = My.Resources.StormApp_Line_ID

        '-------------------------------------------------------------------------------
        Grid.Row = 1
        ' Row 1 holds unit labels looked up by the current unit settings, so the same columns show
        ' whichever unit system is active.
        Grid.RowHeight(1) = 18

        Grid.Col = 1
        Grid.Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitIn)

        Grid.Col = 2
        Grid.Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitQ)

        Grid.Col = 3
        Grid.Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet)

        Grid.Col = 4
        Grid.Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet)

        Grid.Col = 5
        Grid.Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet)

        Grid.Col = 6
        Grid.Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitArea)

        Grid.Col = 7
        Grid.Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitVel)

        Grid.Col = 8
        Grid.Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet)

        Grid.Col = 9
        Grid.Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet)

        Grid.Col = 10
        Grid.Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet)

        Grid.Col = 11
        Grid.Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet)

        Grid.Col = 12
        Grid.Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet)

        Grid.Col = 13
        Grid.Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet)

        Grid.Col = 14
        Grid.Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitArea)

        Grid.Col = 15
        Grid.Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitVel)

        Grid.Col = 16
        Grid.Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet)

        Grid.Col = 17
        Grid.Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet)

        Grid.Col = 18
        ' Columns 18 to 20 take a percent label because their data values are multiplied by 100
        ' below.
        Grid.Text = My.Resources.StormApp_PercentBracket

        Grid.Col = 19
        Grid.Text = My.Resources.StormApp_PercentBracket

        Grid.Col = 20
        Grid.Text = My.Resources.StormApp_PercentBracket

        Grid.Col = 21
        Grid.Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet)

        Grid.Col = 22
        Grid.Text = My.Resources.StormApp_BracketK

        Grid.Col = 23
        Grid.Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet)

        Grid.Row = 2

        For i = 0 To Grid.Cols - 2
            Grid.ColAlignment(i) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
        Next i
        ' Only the last column, the line identifier, is left-bottom aligned; all the others stay
        ' centered.
        Grid.ColAlignment(Grid.Cols - 1) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftBottom
        '-------------------------------------------------------------------------------

        Grid.Row = 1
        ' With LOP = 0 no data rows are written, and the footer ends up empty because no flag is
        ' set.
        If LOP <> 0 Then

            ' The step follows the direction of the range: RepFirst = 5 and RepLast = 2 visits 5,
            ' 4, 3, 2, while equal bounds give one row with step 1.
            If RepFirst > RepLast Then
                g = -1
            Else
                g = 1
            End If

            For i = RepFirst To RepLast Step g
                ' Row starts at 1 and is incremented before writing, so the first data row is 2.
                Grid.Row = Grid.Row + 1
                Grid.RowHeight(Grid.Row) = 18

                Grid.Col = 0
                Grid.Text = CStr(i)

                Grid.Col = 1

                ' The size is scaled by InchPerFt and rounded to a whole number; circular lines
                ' show only PRISE, other types show PRISE and PSPAN joined by the resource
                ' separator.
                If LTYPE(i) = LineType.StormApp_Cir Then

                    Grid.Text = (PRISE(i) * InchPerFt).ToString("0")

                Else

                    Grid.Text = (PRISE(i) * InchPerFt).ToString("0") & My.Resources.mainmenu___X_ & (PSPAN(i) * InchPerFt).ToString("0")

                End If

                ' A count suffix is appended only when Nb(i) exceeds 1.
                If Nb(i) > 1 Then

                    Grid.Text = Grid.Text & My.Resources.StormApp_BlankLeftBracket & Nb(i).ToString("0") & My.Resources.StormApp_b_RightBracket

                End If

                Grid.Col = 2
                Grid.Text = CStr(QCH(i).ToString(UnitFormat))

                Grid.Col = 3
                Grid.Text = CStr(INVD(i).ToString(UnitFormat))

                Grid.Col = 4
                Grid.Text = CStr(HGDN(i).ToString(UnitFormat))

                Grid.Col = 5

                ' When DNSLN(i) is nonzero, the depth gets a star if HGDN equals INVD plus CD,
                ' NDepth, PRISE or the truncated mean of CD and PRISE, each within 0.0001.
                If DNSLN(i) = 0 Then

                    Grid.Text = CStr(DEPD(i).ToString(UnitFormat))

                Else

                    If FuzzyEqual(HGDN(i), INVD(i) + CD(i), 0.0001) Then

                        CommentNote = My.Resources.StormApp_StarMark
                        Note1 = True

                    Else

                        If FuzzyEqual(HGDN(i), INVD(i) + NDepth(i), 0.0001) Then

                            CommentNote = My.Resources.StormApp_StarMark
                            Note1 = True

                        Else

                            If FuzzyEqual(HGDN(i), INVD(i) + PRISE(i), 0.0001) Then

                                CommentNote = My.Resources.StormApp_StarMark
                                Note1 = True

                            Else

                                ' Fix truncates toward zero at three decimals: CD = 1.2345 and
                                ' PRISE = 2 give 1.61725, then 1617.25, then 1617, then 1.617.
                                If FuzzyEqual(HGDN(i), INVD(i) + Fix(0.5 * (CD(i) + PRISE(i)) * 1000) / 1000, 0.0001) Then

                                    CommentNote = My.Resources.StormApp_StarMark
                                    Note1 = True

                                Else


                                    ' Every branch assigns CommentNote, so a star from an earlier
                                    ' row never carries into this one.
                                    CommentNote = String.Empty


                                End If


                            End If


                        End If

                    End If

                    Grid.Text = CStr(DEPD(i).ToString(UnitFormat)) & CommentNote

                End If

                Grid.Col = 6
                Grid.Text = CStr(ARDN(i).ToString(UnitFormat))

                Grid.Col = 7
                Grid.Text = CStr(VDN(i).ToString(UnitFormat))

                Grid.Col = 8
                Grid.Text = CStr(HVDN(i).ToString(UnitFormat))

                Grid.Col = 9
                ' The downstream energy value is not stored anywhere; it is HGDN plus HVDN.
                Grid.Text = CStr((HGDN(i) + HVDN(i)).ToString(UnitFormat))

                Grid.Col = 10
                ' Length uses LineFormat, while the other measurements use UnitFormat.
                Grid.Text = CStr(RLC(i).ToString(LineFormat))

                Grid.Col = 11
                Grid.Text = CStr(INVU(i).ToString(UnitFormat))

                'code for when energy jumps uses j symbol
                Grid.Col = 12
                ' A jump appends the j marker to the upstream HGL and turns on its footer note.
                If Jump(i) = True Then
                    Grid.Text = CStr(HGUP(i).ToString(UnitFormat)) & My.Resources.StormApp_Blankj
                    Note3 = True

                Else
                    Grid.Text = CStr(HGUP(i).ToString(UnitFormat))

                End If

                Grid.Col = 13
                Grid.Text = CStr(DEPU(i).ToString(UnitFormat))
                ' The tolerance is 0.01 * SIFeet; taking it as 0.01 with CD = 1.00, DEPU = 0.995
                ' gets the double star and 0.98 gets S when SDCritical is False, while exactly
                ' 0.99 gets neither because both tests are strict.
                If (System.Math.Abs(DEPU(i) - CD(i))) < (0.01 * SIFeet) Then
                    Grid.Text = Grid.Text & My.Resources.StormApp_DoubleStar
                    Note2 = True

                ElseIf DEPU(i) < CD(i) - (0.01 * SIFeet) And SDCritical.Equals(False) Then
                    Grid.Text = Grid.Text & My.Resources.StormApp_BlankS
                    NoteForSuperCritical = True

                End If


                Grid.Col = 14
                Grid.Text = CStr(ARUP(i).ToString(UnitFormat))

                Grid.Col = 15
                Grid.Text = CStr(VUP(i).ToString(UnitFormat))

                Grid.Col = 16
                Grid.Text = CStr(HVUP(i).ToString(UnitFormat))

                Grid.Col = 17

                ' Under inlet control, column 17 shows HGJ with the i marker instead of HGUP +
                ' HVUP, and the three slope columns show n/a.
                If InlControl(i) = True Then
                    Grid.Text = HGJ(i).ToString(UnitFormat) & My.Resources.StormApp_Blanki
                    Note4 = True
                Else
                    Grid.Text = CStr((HGUP(i) + HVUP(i)).ToString(UnitFormat))
                End If

                Grid.Col = 18
                If InlControl(i) = True Then
                    Grid.Text = My.Resources.StormApp_n_a
                Else
                    ' Slopes are shown as percentages with three decimals.
                    Grid.Text = CStr((SEDN(i) * 100).ToString("0.000"))
                End If

                Grid.Col = 19
                If InlControl(i) = True Then
                    Grid.Text = My.Resources.StormApp_n_a
                Else
                    Grid.Text = CStr((SEUP(i) * 100).ToString("0.000"))
                End If

                Grid.Col = 20
                If InlControl(i) = True Then
                    Grid.Text = My.Resources.StormApp_n_a
                Else
                    Grid.Text = CStr(((SEUP(i) + SEDN(i)) * 0.5 * 100).ToString("0.000"))
                End If

                Grid.Col = 21
                ' Under inlet control the loss is HGJ minus the downstream energy of column 9;
                ' otherwise it is the mean slope times length, so SEUP 0.002, SEDN 0.004 and RLC
                ' 100 give 0.300.
                Dim tmpHGJ As Single
                If InlControl(i) = True Then
                    tmpHGJ = HGJ(i) - (HGDN(i) + HVDN(i))
                Else
                    tmpHGJ = ((SEUP(i) + SEDN(i)) * 0.5 * RLC(i))
                End If
                Grid.Text = CStr(tmpHGJ.ToString("0.000"))
                Grid.Col = 22
                Grid.Text = CStr(JL(i).ToString("0.00"))
                ' A ZeroJL row keeps its JL value but gets the z marker and turns on its footer
                ' note.
                If ZeroJL(i) = True Then
                    Grid.Text = Grid.Text & My.Resources.StormApp_BlankZ
                    NoteForZeroJL = True
                End If
                Grid.Col = 23

                ' The product of JL and HVUP is shown only when DEPU exceeds CD and there is no
                ' jump, so JL 0.5 and HVUP 0.4 give 0.2; all other cases show n/a.
                If InlControl(i) = True Then
                    Grid.Text = My.Resources.StormApp_n_a
                ElseIf ((DEPU(i) > CD(i)) And (Jump(i) = False)) Then
                    Grid.Text = CStr((JL(i) * HVUP(i)).ToString(UnitFormat))

                Else
                    Grid.Text = My.Resources.StormApp_n_a
                End If

                Grid.Col = 24
                Grid.Text = CStr(LID(i))

            Next i
        End If
        ' Widths are sized after all text is written, and spill merging lets the long footer text
        ' flow across the empty cells to its right.
        Grid.AutoSizeCols()
        'merge cells
        Grid.MergeCells = C1.Win.C1FlexGrid.Classic.MergeSettings.flexMergeSpill
        Grid.Col = 1
        ' The footer goes in the last grid row, which the row count set earlier keeps apart from
        ' the data rows.
        Grid.Row = Grid.Rows - 1
        'extra note
        Message = String.Empty
        If Note1 = True Then
            ' The Note1 text is formatted with the name of the current HGLOption, and each later
            ' note is appended in a fixed order regardless of which row set it.
            Message = String.Format(My.Resources.StormApp____0__depth_assumed_, EnumFuncs.EnumToString(GetType(HGLOptionType), HGLOption, False))

        End If
        If Note2 = True Then
            Message = Message & My.Resources.StormApp_Semicolon_StarStar_Critical_depth_
        End If

        If Note3 = True Then
            Message = Message & My.Resources.StormApp___j_Line_contains_hyd__jump_
        End If

        If Note4 = True Then
            Message = Message & My.Resources.StormApp___i_Inlet_control_
        End If
        If NoteForSuperCritical = True Then
            Message = Message & My.Resources.StormApp___s_Depth_Up_with_SuperCritical
        End If

        If NoteForZeroJL = True Then
            Message = Message & My.Resources.StormApp___z_0_junction_lose
        End If

        ' When no flag is set, Message stays empty and the write below clears the footer cell.
        If Message <> String.Empty Then
            Message = String.Format(My.Resources.StormApp_Notes___0_, Message)

            Dim i1 As Integer
            ' Only the first semicolon found in the formatted message is removed; any later ones
            ' stay.
            i1 = Message.IndexOf(";")
            If i1 <> -1 Then
                Message = Message.Remove(i1, 1)
            End If
        End If

        Grid.Text = Message
        ' Redraw is restored last so the grid paints once, after every cell is filled.
        Grid.Redraw = C1.Win.C1FlexGrid.Classic.RedrawSettings.flexRDDirect

    End Sub 'CALCDISPLAY
#End Region

End Class
