' Prints a storm sewer inventory report for a range of line indices, either to the printer or to a
' series of preview picture boxes. All output goes through the shared OPr surface, which INVENTORY
' redirects to a new HydroPictureBox for each preview page. Each page gets a ruled grid, a title,
' a page number and a three-row column header, and then one row per line index taken from parallel
' arrays indexed by X. A footer is written when the page fills or the last index is reached. The
' module-level Preview, PvIndex, LineCount and PageNo values carry paging state between steps.
Option Strict Off
Option Explicit On
Imports vb = Microsoft.VisualBasic

Partial Module PRINTMOD2
	
	''' <summary>
	''' From, Too and StepVal are only read here; the loop walks X from From to Too by StepVal, and
	''' the footer's line count is computed from From and Too.
	''' </summary>
	Public Sub INVENTORY(ByRef From As Short, ByRef Too As Short, ByRef StepVal As Short)

        ' In preview mode every page is its own HydroPictureBox in PrintPreview.PreviewPic, so
        ' PvIndex moves to the next slot and OPr is pointed there before any drawing.
        If Preview Then
            PvIndex += 1
            ' A slot is missing when the highest index is below PvIndex: with Count 2 (indices 0
            ' and 1) and PvIndex 2, a new box is added; existing boxes are reused and get fresh
            ' graphics.
            If PrintPreview.PreviewPic.Count - 1 < PvIndex Then
                PrintPreview.PreviewPic.Add(New HydroPictureBox)
            End If
            CType(PrintPreview.PreviewPic.Item(PvIndex), HydroPictureBox).CreateHydroGraphics()
            OPr = PrintPreview.PreviewPic.Item(PvIndex)
        End If
        ' A LineCount of 0 is the signal that the header must be drawn, so the first pass of the
        ' loop always starts a page; PageNo is raised inside that header block.
        LineCount = 0
        PageNo = 0

        If Preview = False Then OPr.Orientation = 2
        OPr.FontName = "Arial"
        OPr.ForeColor = QBColor(0)
        OPr.FontSize = 8 * FontScale
        OPr.ForeColor = QBColor(0)

        ' The page is 107 by 80 user units, and every CurrentX, CurrentY and Line coordinate below
        ' is in these units.
        OPr.Scale(0, 0, 107, 80)
        OPr.DrawStyle = 0
        OPr.DrawWidth = 3
        OPr.FillStyle = 1
        For X = From To Too Step StepVal
            ' Scale, font and pen are set again for each page so that a new preview box or new
            ' printer page starts in the same state.
            If LineCount = 0 Then
                OPr.ScaleMode = 0
                OPr.Scale(0, 0, 107, 80)
                OPr.DrawWidth = 1
                OPr.Write(String.Empty)
                OPr.Font = New System.Drawing.Font("Arial", 8 * FontScale)
                OPr.FontName = "Arial"
                OPr.FontSize = 8 * FontScale
                OPr.DrawWidth = PgBorderWidth
                OPr.ForeColor = QBColor(0)

                ' Outer box from (5,5) to (106,76), with horizontal rules at 13 under the header
                ' and at 73 above the footer.
                OPr.Line(5, 5, 106, 76, , True)
                OPr.Line(5, 13, 106, 13)
                OPr.Line(5, 73, 106, 73)
                ' Verticals at 10, 30, 50 and 90 start at 5 and bound the group captions written
                ' on row 6. The other verticals start at 8, below the rule drawn between 10 and
                ' 90. Each vertical's x value matches a column start used by the caption and value
                ' writes.
                OPr.Line(10, 5, 10, 73)
                OPr.Line(15, 8, 15, 73)
                OPr.Line(20, 8, 20, 73)
                OPr.Line(25, 8, 25, 73)
                OPr.Line(30, 5, 30, 73)
                OPr.Line(35, 8, 35, 73)
                OPr.Line(40, 8, 40, 73)
                OPr.Line(45, 8, 45, 73)
                OPr.Line(50, 5, 50, 73)
                OPr.Line(55, 8, 55, 73)
                OPr.Line(60, 8, 60, 73)
                OPr.Line(65, 8, 65, 73)
                OPr.Line(71, 8, 71, 73)
                OPr.Line(76, 8, 76, 73)
                OPr.Line(80, 8, 80, 73)
                OPr.Line(85, 8, 85, 73)
                OPr.Line(90, 5, 90, 73)
                OPr.Line(10, 8, 90, 8)
                ' These two short rules split the footer band at 65 and 85, where the line count
                ' and date are written.
                OPr.Line(65, 73, 65, 76)
                OPr.Line(85, 73, 85, 76)
                PageNo = PageNo + 1

                OPr.CurrentX = 5
                OPr.CurrentY = 2
                OPr.FontBold = True
                OPr.FontSize = 18 * FontScale
                OPr.Write(My.Resources.printmod2_Storm_Sewer_Inventory_Report)
                OPr.FontSize = 8 * FontScale
                OPr.CurrentX = 102
                OPr.CurrentY = 2
                OPr.Write(My.Resources.StormApp_Page_ & PageNo)

                ' Captions are stacked on rows 6, 7.25, 8.5, 9.75 and 11, each offset 0.2 right of
                ' its column rule.
                OPr.CurrentY = 6
                OPr.CurrentX = 5.2
                OPr.Write(My.Resources.StormApp_Line)
                OPr.CurrentX = 17
                OPr.Write(My.Resources.printmod2_Alignment)
                OPr.CurrentX = 37
                OPr.Write(My.Resources.printmod2_Flow_Data)
                OPr.CurrentX = 66
                OPr.Write(My.Resources.printmod2_Physical_Data)
                OPr.CurrentX = 95
                OPr.Write(My.Resources.StormApp_Line_ID)
                OPr.CurrentX = 5.2
                OPr.CurrentY = 7.25
                OPr.Write(My.Resources.StormApp_No_)
                OPr.CurrentX = 10.2
                OPr.CurrentY = 8.5
                OPr.Write(My.Resources.StormApp_Dnstr)
                OPr.CurrentX = 15.2
                OPr.Write(My.Resources.StormApp_Line)
                OPr.CurrentX = 20.2
                OPr.Write(My.Resources.StormApp_Defl)
                OPr.CurrentX = 25.2
                OPr.Write(My.Resources.StormApp_Junc)
                OPr.CurrentX = 30.2
                OPr.Write(My.Resources.StormApp_Known)
                OPr.CurrentX = 35.2
                OPr.Write(My.Resources.printmod2_Drng)
                OPr.CurrentX = 40.2
                OPr.Write(My.Resources.StormApp_Runoff)
                OPr.CurrentX = 45.2
                OPr.Write(My.Resources.StormApp_Inlet)
                OPr.CurrentX = 50.2
                OPr.Write(My.Resources.StormApp_Invert)
                OPr.CurrentX = 55.2
                OPr.Write(My.Resources.StormApp_Line)
                OPr.CurrentX = 60.2
                OPr.Write(My.Resources.StormApp_Invert)
                OPr.CurrentX = 65.2
                OPr.Write(My.Resources.StormApp_Line)
                OPr.CurrentX = 71.2
                OPr.Write(My.Resources.StormApp_Line)
                OPr.CurrentX = 76.2
                OPr.Write(My.Resources.StormApp_N)
                OPr.CurrentX = 80.2
                OPr.Write(My.Resources.StormApp_J_Loss)
                OPr.CurrentX = 85.2
                OPr.Write(My.Resources.printmod2_Inlet_)

                OPr.CurrentX = 10.2
                OPr.CurrentY = 9.75
                OPr.Write(My.Resources.StormApp_Line)
                OPr.CurrentX = 15.2
                OPr.Write(My.Resources.StormApp_Length)
                OPr.CurrentX = 20.2
                OPr.Write(My.Resources.printmod2_angle)
                OPr.CurrentX = 25.2
                OPr.Write(My.Resources.StormApp_Type)
                OPr.CurrentX = 31.2
                OPr.Write(My.Resources.StormApp_Q)
                OPr.CurrentX = 35.2
                OPr.Write(My.Resources.StormApp_Area)
                OPr.CurrentX = 40.2
                OPr.Write(My.Resources.StormApp_Coeff)
                OPr.CurrentX = 45.2
                OPr.Write(My.Resources.StormApp_Time)
                OPr.CurrentX = 50.2
                OPr.Write(My.Resources.printmod2_El_Dn)
                OPr.CurrentX = 55.2
                OPr.Write(My.Resources.StormApp_Slope)
                OPr.CurrentX = 60.2
                OPr.Write(My.Resources.printmod2_El_Up)
                OPr.CurrentX = 65.2
                OPr.Write(My.Resources.StormApp_Size)
                OPr.CurrentX = 71.2
                OPr.Write(My.Resources.StormApp_Shape)
                OPr.CurrentX = 76.2
                OPr.Write(My.Resources.StormApp_Value)
                OPr.CurrentX = 80.2
                OPr.Write(My.Resources.StormApp_Coeff)
                OPr.CurrentX = 85.2
                OPr.Write(My.Resources.printmod2_Rim_El)

                OPr.CurrentX = 10.2
                OPr.CurrentY = 11
                OPr.Write(My.Resources.StormApp_No_)
                OPr.CurrentX = 15.2
                ' Unit captions come from unitTypeMap, so the header follows the unit selected by
                ' UnitFeet, UnitQ, UnitAcre and UnitIn, while fixed units such as degrees and
                ' minutes come from resources.
                OPr.Write(EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet))
                OPr.CurrentX = 20.2
                OPr.Write(My.Resources.StormApp__degBracket)
                OPr.CurrentX = 30.2
                OPr.Write(EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitQ))
                OPr.CurrentX = 35.2
                OPr.Write(EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitAcre))
                OPr.CurrentX = 40.2
                OPr.Write(My.Resources.StormApp__CBracket)
                OPr.CurrentX = 45.2
                OPr.Write(My.Resources.StormApp__min_Brackets)
                OPr.CurrentX = 50.2
                OPr.Write(EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet))
                OPr.CurrentX = 55.2
                OPr.Write(My.Resources.StormApp_PercentBracket)
                OPr.CurrentX = 60.2
                OPr.Write(EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet))
                OPr.CurrentX = 65.2
                OPr.Write(EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitIn))
                OPr.CurrentX = 76.2
                OPr.Write(My.Resources.StormApp__nBracket)
                OPr.CurrentX = 80.2
                OPr.Write(My.Resources.StormApp_BracketK)
                OPr.CurrentX = 85.2
                OPr.Write(EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet))

                ' Data rows begin at 14, just below the header rule at 13.
                OPr.CurrentY = 14
                OPr.FontBold = False
            End If

            ' Print ends the current line before the row is written, so each row starts one line
            ' lower.
            OPr.Print()
            OPr.CurrentX = 6.5
            OPr.Write(X.ToString("0"))
            OPr.CurrentX = 10.5
            ' A downstream line number of 0 is written as the End text instead of a number.
            If DNSLN(X) = 0 Then
                OPr.Write(My.Resources.StormApp_End)
            Else
                OPr.Write(DNSLN(X).ToString("0"))
            End If
            OPr.CurrentX = 16
            OPr.Write(RLC(X).ToString(LineFormat))
            OPr.CurrentX = 21
            OPr.Write(ANG(X).ToString(LineFormat))
            ' Inlet type codes 0 through 8 are turned into short captions that are held in Text
            ' and written at 25.5.
            Select Case INLTYPE(X)
                Case 0 : Text = My.Resources.StormApp_MH
                Case 1 : Text = My.Resources.StormApp_Curb
                Case 2 : Text = My.Resources.StormApp_Grate
                Case 3 : Text = My.Resources.StormApp_Comb
                Case 4 : Text = My.Resources.StormApp_Genr
                Case 5 : Text = My.Resources.StormApp_Hdwl
                Case 6 : Text = My.Resources.StormApp_None
                Case 7 : Text = My.Resources.StormApp_DrCrb
                Case 8 : Text = My.Resources.StormApp_DrGrt
            End Select
            OPr.CurrentX = 25.5
            OPr.Write(Text)
            OPr.CurrentX = 31
            OPr.Write(DQ(X).ToString(UnitFormat))
            OPr.CurrentX = 36
            OPr.Write(A(X).ToString("0.00"))
            OPr.CurrentX = 41
            OPr.Write(RC(X).ToString("0.00"))
            OPr.CurrentX = 46
            OPr.Write(INTM(X).ToString("0.0"))
            OPr.CurrentX = 50.5
            OPr.Write(INVD(X).ToString(UnitFormat))
            OPr.CurrentX = 56
            ' SLINV is multiplied by 100 to fill the percent column; for example, 0.005 prints as
            ' 0.5 given a suitable UnitFormat.
            OPr.Write((SLINV(X) * 100).ToString(UnitFormat))
            OPr.CurrentX = 60.5
            OPr.Write(INVU(X).ToString(UnitFormat))

            ' The size column is in inches. For example, PRISE 2 with InchPerFt 12 gives "24", and
            ' a non-circular line with PSPAN 3 gets the StormApp_X text and "36" added after it.
            Text = (PRISE(X) * InchPerFt).ToString("0")
            If LTYPE(X) <> LineType.StormApp_Cir Then
                Text = Text & My.Resources.StormApp_X & (PSPAN(X) * InchPerFt).ToString("0")
            End If
            ' Subtracting half the text width centres the size on x 68; the shape column below is
            ' centred on 73.5 in the same way.
            OPr.CurrentX = 68 - 0.5 * OPr.TextWidth(Text)
            OPr.Write(Text)

            Text = EnumFuncs.EnumToString(GetType(LineType), LTYPE(X), True)
            ' When there is more than one barrel, the count is added to the shape; Nb 3 gives
            ' "(3b)".
            If Nb(X) > 1 Then
                Text = Text & "(" & Nb(X).ToString("0") & "b)"
            End If
            OPr.CurrentX = 73.5 - 0.5 * OPr.TextWidth(Text)
            OPr.Write(Text)


            OPr.CurrentX = 76.5
            OPr.Write(NVC(X).ToString("0.000"))
            OPr.CurrentX = 81.25
            OPr.Write(JL(X).ToString("0.00"))
            OPr.CurrentX = 85.5
            OPr.Write(GE(X).ToString(UnitFormat))
            OPr.CurrentX = 91
            ' The line ID is cut to at most 18 characters so it fits before the border at 106, and
            ' Print ends the row.
            OPr.Print(VB.Left(LID(X), 18))
            ' The page is closed when the next row would pass 67, leaving room above the footer
            ' rule at 73, or when the last index has been written.
            If OPr.CurrentY >= 67 Or X = Too Then
                OPr.CurrentY = 74
                OPr.CurrentX = 6
                ' With no project name, the footer shows Title in the Project File format;
                ' otherwise it shows the name in bold.
                If ProjectName = "" Then
                    OPr.Write(String.Format(My.Resources.StormApp_Project_File____0_, Title))
                Else
                    OPr.FontBold = True
                    OPr.Write(ProjectName)
                    OPr.FontBold = False
                End If

                OPr.CurrentX = 66
                ' The count covers the index range, so From 1 and Too 10 gives 10, and the
                ' absolute value gives the same count when the range runs downward.
                OPr.Write(String.Format(My.Resources.StormApp_Number_of_lines___0_, (System.Math.Abs(Too - From) + 1).ToString("0")))
                OPr.CurrentX = 86
                OPr.Write(String.Format(My.Resources.StormApp_Date____0_, VB.Format(Now, "d")))

                OPr.FontSize = 6 * FontScale
                Text1 = GetTitleAndVersionStr()
                ' The title and version string is set in 6 point type and right-aligned so that it
                ' ends at x 106.
                OPr.CurrentX = 106 - OPr.TextWidth(Text1)
                OPr.CurrentY = 76.5
                OPr.Write(Text1)
                ' Leaving the loop at the last index means no blank page is started after the
                ' final footer.
                If X = Too Then Exit For
                ' The next page is a new preview box or a printer page, and resetting LineCount
                ' makes the following pass redraw the header, which also restores the 8 point
                ' font.
                If Preview Then
                    PvIndex += 1
                    If PrintPreview.PreviewPic.Count - 1 < PvIndex Then
                        PrintPreview.PreviewPic.Add(New HydroPictureBox)
                    End If
                    CType(PrintPreview.PreviewPic.Item(PvIndex), HydroPictureBox).CreateHydroGraphics()
                    OPr = PrintPreview.PreviewPic.Item(PvIndex)
                Else
                    OPr.NewPage()
                End If
                LineCount = 0
            Else
                ' Only whether LineCount is zero matters in this routine, so any positive step
                ' keeps the header from being drawn again.
                LineCount = LineCount + 2
            End If
        Next X
    End Sub

End Module
