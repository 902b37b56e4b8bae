' Bins pipe length and structure counts into nine depth classes for each of three cost schedules,
' then prices them. For each line whose size appears in a schedule's size table, the line is
' sampled in fixed steps. Each step's depth (interpolated ground minus invert) adds that step's
' length to CClass for the size and to CutLength for the line. Row 0 of CClass counts one
' structure per line by the depth at its upstream end. In design mode only the chosen line range
' is processed and priced into DesignLineCost; otherwise all lines are processed and CAmount gets
' the cost per size and class.
Option Strict Off
Option Explicit On
Module COSTMOD
	''' <summary>
	''' Reads module-level line data, size tables, depth settings and unit costs, so these must be
	''' filled before it is called.
	''' </summary>
	Public Sub CostCalc()
		Dim CGRADE As Single
		Dim IncludeItem As Short
		Dim I6 As Short
		Dim I4 As Short
		Dim I3 As Short
		Dim J As Short
		Dim StartLine As Short
		Dim EndLine As Short
		Dim CSTA As Single
		Dim DESGE As Single
		Dim INVE As Single
		Dim D As Single

        ' ReDim without Preserve zeroes the accumulators, so each call starts from nothing. Index
        ' 0 of the size dimension holds structure counts, and class index 0 is never used.
        ReDim CClass(3, 20, 9)
        ReDim CutLength(3, LOP, 9)

        ReDim DesignLineCost(3)
        For I6 = 1 To 3
            ' Design mode limits the work to lines DesigningLine through DesigningLine2; normal
            ' mode covers all LOP lines.
            If Designing Then
                StartLine = DesigningLine
                EndLine = DesigningLine2
            Else
                StartLine = 1
                EndLine = LOP
            End If
            For I4 = StartLine To EndLine
                ' Under Option Strict Off the product is implicitly converted to Short, so the
                ' size is rounded to a whole number before it is matched against CSize.
                IncludeItem = PRISE(I4) * InchPerFt

                ' If no entry matches, the loop ends with I3 = 21, and the line adds no pipe
                ' length.
                For I3 = 1 To 20
                    If IncludeItem = CSize(I6, I3) Then Exit For
                Next I3
                'Determine if there is a cut and the amount for that piece of line.
                If I3 < 21 Then


                    ' This is the sampling step along the line. With 0.5 and RLC = 10 the stations
                    ' are 0.5, 1.0, ..., 10.0, which is twenty samples totalling 10. A line
                    ' shorter than one step is never sampled, so a zero RLC is never divided by.
                    If GoMetric Then
                        CGRADE = 0.2!
                    Else
                        CGRADE = 0.5!
                    End If


                    '================================================================

                    For CSTA = CGRADE To RLC(I4) Step CGRADE
                        ' Ground runs linearly from GED at station 0 to GE at station RLC. With
                        ' GED = 100, GE = 104, RLC = 10 and CSTA = 5, DESGE = 100 + 0.4 * 5 = 102.
                        DESGE = (GE(I4) - GED(I4)) / RLC(I4)
                        DESGE = GED(I4) + DESGE * CSTA
                        ' The invert rises from INVD by SLINV per unit. With INVD = 92, SLINV =
                        ' 0.01 and CSTA = 5, INVE = 92.05, so D = 9.95.
                        INVE = INVD(I4) + SLINV(I4) * CSTA
                        D = DESGE - INVE

                        ' The first matching case wins and To ranges are inclusive, so a depth on
                        ' a boundary goes to the lower class. With CDepth = 6 and CIncr = 2, D = 8
                        ' is class 2, D = 8.1 is class 3, and any D above 20 is class 9.
                        Select Case D
                            Case Is <= CDepth(I6)
                                ' Each sample adds one step of length both to the size total in
                                ' CClass and to this line's own total in CutLength.
                                CClass(I6, I3, 1) = CClass(I6, I3, 1) + CGRADE
                                CutLength(I6, I4, 1) = CutLength(I6, I4, 1) + CGRADE

                            Case CDepth(I6) To CDepth(I6) + CIncr(I6)
                                CClass(I6, I3, 2) = CClass(I6, I3, 2) + CGRADE
                                CutLength(I6, I4, 2) = CutLength(I6, I4, 2) + CGRADE

                            Case CDepth(I6) + CIncr(I6) To CDepth(I6) + 2 * CIncr(I6)
                                CClass(I6, I3, 3) = CClass(I6, I3, 3) + CGRADE
                                CutLength(I6, I4, 3) = CutLength(I6, I4, 3) + CGRADE

                            Case CDepth(I6) + 2 * CIncr(I6) To CDepth(I6) + 3 * CIncr(I6)
                                CClass(I6, I3, 4) = CClass(I6, I3, 4) + CGRADE
                                CutLength(I6, I4, 4) = CutLength(I6, I4, 4) + CGRADE

                            Case CDepth(I6) + 3 * CIncr(I6) To CDepth(I6) + 4 * CIncr(I6)
                                CClass(I6, I3, 5) = CClass(I6, I3, 5) + CGRADE
                                CutLength(I6, I4, 5) = CutLength(I6, I4, 5) + CGRADE

                            Case CDepth(I6) + 4 * CIncr(I6) To CDepth(I6) + 5 * CIncr(I6)
                                CClass(I6, I3, 6) = CClass(I6, I3, 6) + CGRADE
                                CutLength(I6, I4, 6) = CutLength(I6, I4, 6) + CGRADE

                            Case CDepth(I6) + 5 * CIncr(I6) To CDepth(I6) + 6 * CIncr(I6)
                                CClass(I6, I3, 7) = CClass(I6, I3, 7) + CGRADE
                                CutLength(I6, I4, 7) = CutLength(I6, I4, 7) + CGRADE

                            Case CDepth(I6) + 6 * CIncr(I6) To CDepth(I6) + 7 * CIncr(I6)
                                CClass(I6, I3, 8) = CClass(I6, I3, 8) + CGRADE
                                CutLength(I6, I4, 8) = CutLength(I6, I4, 8) + CGRADE

                            Case Is > CDepth(I6) + 7 * CIncr(I6)
                                CClass(I6, I3, 9) = CClass(I6, I3, 9) + CGRADE
                                CutLength(I6, I4, 9) = CutLength(I6, I4, 9) + CGRADE

                        End Select

                    Next CSTA

                    ' Prices only this line's length, using the matched size's unit cost for each
                    ' class.
                    If Designing Then
                        For J = 1 To 9
                            DesignLineCost(I6) = DesignLineCost(I6) + CutLength(I6, I4, J) * CCost(I6, I3, J)
                        Next J
                    End If
                Else
                    ' A size missing from this schedule's table adds no pipe cost.


                End If

					' Reuses row 0 of CClass for structure counts. This part runs for every line
					' in range whether or not its size matched, and lines with InlType 5 add no
					' structure.
					I3 = 0
					If InlType(I4) <> 5 Then
						D = GE(I4) - INVU(I4) 'Error occurring below vertical curve with cut around lines with different grades.

						' Uses the same boundaries as the Select Case above, with the lower bound
						' excluded and the upper bound included, so each structure adds 1 to one
						' class.
						If D <= CDepth(I6) Then
							CClass(I6, I3, 1) = CClass(I6, I3, 1) + 1.0!
                        End If

                        If D > CDepth(I6) And D <= CDepth(I6) + CIncr(I6) Then
                            CClass(I6, I3, 2) = CClass(I6, I3, 2) + 1.0!
                        End If

                        If D > CDepth(I6) + CIncr(I6) And D <= CDepth(I6) + 2 * CIncr(I6) Then
                            CClass(I6, I3, 3) = CClass(I6, I3, 3) + 1.0!
                        End If

                        If D > CDepth(I6) + 2 * CIncr(I6) And D <= CDepth(I6) + 3 * CIncr(I6) Then
                            CClass(I6, I3, 4) = CClass(I6, I3, 4) + 1.0!
                        End If

                        If D > CDepth(I6) + 3 * CIncr(I6) And D <= CDepth(I6) + 4 * CIncr(I6) Then
                            CClass(I6, I3, 5) = CClass(I6, I3, 5) + 1.0!
                        End If

                        If D > CDepth(I6) + 4 * CIncr(I6) And D <= CDepth(I6) + 5 * CIncr(I6) Then
                            CClass(I6, I3, 6) = CClass(I6, I3, 6) + 1.0!
                        End If

                        If D > CDepth(I6) + 5 * CIncr(I6) And D <= CDepth(I6) + 6 * CIncr(I6) Then
                            CClass(I6, I3, 7) = CClass(I6, I3, 7) + 1.0!
                        End If

                        If D > CDepth(I6) + 6 * CIncr(I6) And D <= CDepth(I6) + 7 * CIncr(I6) Then
                            CClass(I6, I3, 8) = CClass(I6, I3, 8) + 1.0!
                        End If

                        If D > CDepth(I6) + 7 * CIncr(I6) Then
                            CClass(I6, I3, 9) = CClass(I6, I3, 9) + 1.0!
                        End If

                    End If
                Next I4
                ' Adds the structure cost for the design range once all its lines have been
                ' counted.
                If Designing Then
                    For J = 1 To 9
                        DesignLineCost(I6) = DesignLineCost(I6) + CCost(I6, 0, J) * CClass(I6, 0, J)
                    Next J
                End If
            Next I6
        ' Outside design mode, the amounts per size and class, including structure row 0, are
        ' filled for all three schedules; in design mode CAmount is not written.
        If Not Designing Then
            For I6 = 1 To 3
                For I3 = 0 To 20
                    For J = 1 To 9
                        CAmount(I6, I3, J) = CCost(I6, I3, J) * CClass(I6, I3, J)
                    Next J
                Next I3
            Next I6
        End If
    End Sub


End Module
