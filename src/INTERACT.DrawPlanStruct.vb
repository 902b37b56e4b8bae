' Draws the plan-view symbol of structure SS on Pic, centred at X1L, Y1L. INLTYPE 0 gets a
' light-blue body, a circle or a rectangle, then a wide gray outline. INLTYPE 5 gets a gray
' bracket of three lines. Other types draw nothing.
Option Strict Off
Option Explicit On
Partial Friend Class INTERACT
	Inherits System.Windows.Forms.Form

    Sub DrawPlanStruct()

            Select Case INLTYPE(SS)
                Case 0
                    Pic.FillColor = RGB(146, 219, 255)
                    Pic.FillStyle = 0
                    Pic.DrawWidth = 1
                    If StrType(SS) = StructureType.StormApp_Cir Then
                        Pic.Circle(X1L, Y1L, 1.25, QBColor(7))
                    Else
                        ' Rectangle spans half of StrLen and StrWid each side of centre, e.g.
                        ' StrLen 4 at X1L 10 runs from 8 to 12.
                        Pic.Line((X1L - (StrLen(SS) * 0.5)), (Y1L - (StrWid(SS) * 0.5)), (X1L + (StrLen(SS) * 0.5)), (Y1L + (StrWid(SS) * 0.5)), Pic.FillColor, True, True)
                    End If
                    Pic.FillColor = RGB(0, 0, 0)

                    ' Second pass redraws the same shape wide and gray, outlining the fill.
                    Pic.FillStyle = 7
                    Pic.DrawWidth = 20
                    If StrType(SS) = StructureType.StormApp_Cir Then
                        Pic.Circle(X1L, Y1L, 1.25, QBColor(8))
                    Else
                        Pic.Line((X1L - (StrLen(SS) * 0.5)), (Y1L - (StrWid(SS) * 0.5)), (X1L + (StrLen(SS) * 0.5)), (Y1L + (StrWid(SS) * 0.5)), QBColor(8), True)
                    End If
                    Pic.FillStyle = 1
                    Pic.DrawWidth = 10
                    ' Circular structures also get a black inner ring, radius 1 inside the 1.25
                    ' body.
                    If StrType(SS) = StructureType.StormApp_Cir Then Pic.Circle(X1L, Y1L, 1, QBColor(0))

                    Pic.FillColor = RGB(0, 0, 0)

                Case 5
                    Pic.FillStyle = 0
                    ' Line thickness scales with PSPAN.
                    Pic.DrawWidth = PipeWidth * PSPAN(SS)
                    Pic.Line((X1L), (Y1L - 1.75), (X1L), (Y1L + 1.75), QBColor(8))
                    Pic.Line((X1L), (Y1L + 1.75), (X1L + 1), (Y1L + 3), QBColor(8))
                    Pic.Line((X1L), (Y1L - 1.75), (X1L + 1), (Y1L - 3), QBColor(8))
                    Pic.FillStyle = 1
            End Select

            ' FillStyle ends at 1 whichever branch ran.
            Pic.FillStyle = 1

    End Sub

End Class
