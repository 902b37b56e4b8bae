' Prints a tabular structure report, one row per structure junction number X from From to Too in
' steps of StepVal, either onto a series of preview picture boxes or onto printer pages. OPr is
' the shared drawing target and is switched to a new preview box or a new page each time one
' fills. When LineCount is 0, the page grid and column headings are drawn. After each row, a
' footer is written once CurrentY reaches 67 or X equals Too, and LineCount is then reset to 0 so
' the next row starts a fresh page.
Partial Module PrintMod3
    Public Sub StructureReport(ByRef [From] As Short, ByRef Too As Short, ByRef StepVal As Short) 'requires print modification to < ss10
        ' In preview mode each page gets its own HydroPictureBox; PvIndex is advanced first, and a
        ' box is added only when the list has no item at that index yet, so existing boxes are
        ' reused.
        If Preview Then
            PvIndex = PvIndex + 1
            If PrintPreview.PreviewPic.Count - 1 < PvIndex Then
                PrintPreview.PreviewPic.Add(New HydroPictureBox)
            End If
            ' The graphics surface is created before OPr is pointed at the box, so the page is
            ' drawn on that fresh surface.
            CType(PrintPreview.PreviewPic.Item(PvIndex), HydroPictureBox).CreateHydroGraphics()
            OPr = PrintPreview.PreviewPic.Item(PvIndex)

        End If

        ' A LineCount of 0 makes the first loop pass draw the page header; PageNo is reset so
        ' numbering starts at 1 here.
        LineCount = 0
        PageNo = 0 'start with page 1 in this print procedure - "From" is the starting struc jct
        'note: this does not apply to the addstr print procedure
        If Preview = False Then OPr.Orientation = 2
        OPr.ForeColor = QBColor(0)
        OPr.FontName = "Arial"
        OPr.FontSize = 8 * FontScale
        ' All positions below are in these user units, 107 across by 80 down.
        OPr.Scale(0, 0, 107, 80)
        OPr.DrawStyle = 0
        OPr.DrawWidth = 3
        OPr.FillStyle = 1
        For X = [From] To Too Step StepVal
            If LineCount = 0 Then
                ' The scale is reapplied at the top of every page, so each new page or preview box
                ' uses the same 107 by 80 grid.
                OPr.ScaleMode = 0
                OPr.Scale(0, 0, 107, 80)
                OPr.DrawWidth = 1
                OPr.Print(String.Empty)
                OPr.Font = New Drawing.Font("Arial", 8 * FontScale)
                OPr.FontName = "Arial"
                OPr.FontSize = 8 * FontScale
                OPr.DrawWidth = PgBorderWidth
                OPr.ForeColor = QBColor(0)
                ' Outer border with the box flag; the header band runs from 5 to 12 and the footer
                ' band from 73 to 76. Verticals starting at 8 split the Structure, Line Out and
                ' Line In groups under the group heading rule at 8.
                OPr.Line(5, 5, 106, 76, , True)
                OPr.Line(5, 12, 106, 12)
                OPr.Line(5, 73, 106, 73)
                OPr.Line(10, 5, 10, 73)
                OPr.Line(25, 5, 25, 73)
                OPr.Line(35, 5, 35, 73)
                OPr.Line(42, 5, 42, 73)
                OPr.Line(49, 8, 49, 73)
                OPr.Line(56, 8, 56, 73)
                OPr.Line(63, 5, 63, 73)
                OPr.Line(70, 8, 70, 73)
                OPr.Line(77, 8, 77, 73)
                OPr.Line(84, 5, 84, 73)
                OPr.Line(91, 8, 91, 73)
                OPr.Line(98, 8, 98, 73)
                OPr.Line(42, 8, 106, 8)
                ' Footer dividers separating the project name, the structure count and the run
                ' date.
                OPr.Line(67, 73, 67, 76)
                OPr.Line(87, 73, 87, 76)
                PageNo = PageNo + 1
                OPr.CurrentX = 5
                OPr.CurrentY = 2
                OPr.FontBold = True
                OPr.FontSize = 18 * FontScale
                OPr.Write(My.Resources.PrintMod3_Structure_Report)
                OPr.FontSize = 8 * FontScale
                OPr.CurrentX = 101
                OPr.CurrentY = 2
                OPr.Write(String.Format(My.Resources.StormApp_Page__0_, PageNo))
                OPr.CurrentY = 6
                OPr.CurrentX = 5.2
                OPr.Write(My.Resources.StormApp_Struct)
                OPr.CurrentX = 13
                OPr.Write(My.Resources.PrintMod3_Structure_ID)
                OPr.CurrentX = 26.5
                OPr.Write(My.Resources.StormApp_Junction)
                OPr.CurrentX = 36
                OPr.Write(My.Resources.PrintMod3_Rim)
                OPr.CurrentX = 72
                OPr.Write(My.Resources.PrintMod3_Line_Out)
                OPr.CurrentX = 93
                OPr.Write(My.Resources.PrintMod3_Line_In)
                OPr.CurrentX = 50
                OPr.Write(My.Resources.StormApp_Structure)
                OPr.CurrentX = 5.2
                OPr.CurrentY = 7.25
                OPr.Write(My.Resources.StormApp_No_)
                OPr.CurrentX = 26.5
                OPr.Write(My.Resources.StormApp_Type)
                OPr.CurrentX = 36
                OPr.Write(My.Resources.StormApp_Elev_)
                ' Third heading row, placed below the group rule at 8.
                OPr.CurrentY = 8.5
                OPr.CurrentX = 64
                OPr.Write(My.Resources.StormApp_Size)
                OPr.CurrentX = 70.5
                OPr.Write(My.Resources.StormApp_Shape)
                OPr.CurrentX = 78.25
                OPr.Write(My.Resources.StormApp_Invert)
                OPr.CurrentX = 85
                OPr.Write(My.Resources.StormApp_Size)
                OPr.CurrentX = 91.5
                OPr.Write(My.Resources.StormApp_Shape)
                OPr.CurrentX = 99.5
                OPr.Write(My.Resources.StormApp_Invert)
                OPr.CurrentX = 43
                OPr.Write(My.Resources.StormApp_Shape)
                OPr.CurrentX = 50
                OPr.Write(My.Resources.StormApp_Length)
                OPr.CurrentX = 56.75
                OPr.Write(My.Resources.StormApp_Width)
                ' Units row; values are written in feet except pipe sizes, which are in inches.
                OPr.CurrentY = 9.75
                OPr.CurrentX = 36
                OPr.Write(unitTypeMap.lookUpDisplayString(UnitFeet))
                OPr.CurrentX = 64
                OPr.Write(unitTypeMap.lookUpDisplayString(UnitIn))
                OPr.CurrentX = 78.25
                OPr.Write(unitTypeMap.lookUpDisplayString(UnitFeet))
                OPr.CurrentX = 85
                OPr.Write(unitTypeMap.lookUpDisplayString(UnitIn))
                OPr.CurrentX = 99.5
                OPr.Write(unitTypeMap.lookUpDisplayString(UnitFeet))
                OPr.CurrentX = 50
                OPr.Write(unitTypeMap.lookUpDisplayString(UnitFeet))
                OPr.CurrentX = 56.75
                OPr.Write(unitTypeMap.lookUpDisplayString(UnitFeet))
                ' Bold is cleared and the cursor left just under the header rule at 12, ready for
                ' the first data row.
                OPr.CurrentX = 6
                OPr.CurrentY = 13
                OPr.FontBold = False
            End If
            ' Ends the previous line, so each row starts on a new line.
            OPr.Print()
            OPr.CurrentX = 6.5
            OPr.Write(X.ToString("0"))
            OPr.CurrentX = 11
            ' The ID is shortened one trailing character at a time until its width fits 14 units,
            ' which keeps it inside the column from 10 to 25. If no prefix fits, or the ID is
            ' empty, nothing is written.
            LIDLen = 0
            CharC = Len(INLID(X))
            Do While CharC >= 1
                LIDLen = OPr.TextWidth(Microsoft.VisualBasic.Left(INLID(X), CharC))
                If LIDLen <= 14 Then
                    OPr.Write(Microsoft.VisualBasic.Left(INLID(X), CharC))
                    Exit Do
                End If
                CharC = CharC - 1
            Loop
            OPr.CurrentX = 25.2
            OPr.Write(GetInletType(X))
            OPr.CurrentX = 36
            OPr.Write(GE(X).ToString(UnitFormat))
            OPr.CurrentX = 43.5
            ' Inlet types 5 and 6 print n/a for structure shape, length and width.
            If Not INLTYPE(X) = 5 And Not INLTYPE(X) = 6 Then OPr.Write(EnumToString(GetType(StructureType), StrType(X), True)) Else OPr.Write(My.Resources.StormApp_n_a)
            OPr.CurrentX = 51
            If Not INLTYPE(X) = 5 And Not INLTYPE(X) = 6 Then OPr.Write(StrLen(X).ToString(UnitFormat)) Else OPr.Write(My.Resources.StormApp_n_a)
            OPr.CurrentX = 58.5
            If Not INLTYPE(X) = 5 And Not INLTYPE(X) = 6 Then OPr.Write(StrWid(X).ToString(UnitFormat)) Else OPr.Write(My.Resources.StormApp_n_a)
            'pipe line description
            Text = (PRISE(X) * InchPerFt).ToString("0")
            If Not LTYPE(X) = LineType.StormApp_Cir Then
                'get width of cir
                Text = Text & My.Resources.StormApp_xLCase & (PSPAN(X) * InchPerFt).ToString("0")
            End If
            ' Centres the text on 66.5 by starting it half its width to the left.
            OPr.CurrentX = 66.5 - OPr.TextWidth(Text) * 0.5
            OPr.Write(Text)
            Select Case LTYPE(X)
                Case LineType.StormApp_Cir
                    Text = My.Resources.StormApp_Cir
                Case LineType.StormApp_Ell
                    Text = My.Resources.PrintMod3_Ellip
                Case LineType.StormApp_Box
                    Text = My.Resources.StormApp_Box
            End Select
            ' Adds a barrel count when there is more than one, e.g. Nb of 3 gives "Box (3b)".
            If Nb(X) > 1 Then Text = Text & " (" & Nb(X).ToString("0") & "b)"
            OPr.CurrentX = 73.5 - OPr.TextWidth(Text) * 0.5
            OPr.Write(Text)
            OPr.CurrentX = 79
            OPr.Write(INVU(X).ToString(UnitFormat))
            ' Scans only lines numbered above X, up to LOP, for any whose DNSLN equals X; each
            ' match fills the Line In columns on its own row.
            CountMe = 0
            For Y = X + 1 To LOP
                If DNSLN(Y) = X Then
                    'structure # same as for us then get a downstream pipe
                    CountMe = CountMe + 1
                    OPr.CurrentX = 87
                    Text = (PRISE(Y) * InchPerFt).ToString("0")
                    If Not LTYPE(Y) = LineType.StormApp_Cir Then
                        Text = Text & My.Resources.StormApp_xLCase & (PSPAN(Y) * InchPerFt).ToString("0")
                    End If
                    OPr.CurrentX = 87.5 - OPr.TextWidth(Text) * 0.5
                    OPr.Write(Text)
                    Select Case LTYPE(Y)
                        Case LineType.StormApp_Cir
                            Text = My.Resources.StormApp_Cir
                        Case LineType.StormApp_Ell
                            Text = My.Resources.PrintMod3_Ellip
                        Case LineType.StormApp_Box
                            Text = My.Resources.StormApp_Box
                    End Select
                    If Nb(Y) > 1 Then Text = Text & " (" & Nb(Y).ToString("0") & "b)"
                    OPr.CurrentX = 94.5 - OPr.TextWidth(Text) * 0.5
                    OPr.Write(Text)
                    OPr.CurrentX = 100
                    ' Print ends the line, so several matching lines stack on successive rows.
                    OPr.Print(INVD(Y).ToString(UnitFormat))
                End If
            Next Y
            ' With no match the row has not been ended yet, so a bare Print finishes it.
            If CountMe = 0 Then OPr.Print()  'print no down line
            ' A page is closed once the rows reach 67, leaving room above the footer rule at 73,
            ' or after the last junction.
            If OPr.CurrentY >= 67 Or X = Too Then
                OPr.CurrentY = 74
                OPr.CurrentX = 6
                If ProjectName = Nothing Then
                    OPr.Write(String.Format(My.Resources.StormApp_Project_File____0_, Title))
                Else
                    OPr.FontBold = True
                    OPr.Write(ProjectName)
                    OPr.FontBold = False
                End If
                OPr.CurrentX = 68
                ' Count is Abs(Too - From) + 1; for example, From 3 and Too 10 gives 8.
                OPr.Write(String.Format(My.Resources.PrintMod3_Number_of_Structures___0_, (Math.Abs(Too - [From]) + 1).ToString("0")))
                OPr.CurrentX = 88
                OPr.Write(String.Format(My.Resources.StormApp_Run_Date____0_, Format(Now, "d")))
                OPr.FontSize = 6 * FontScale
                Text = GetTitleAndVersionStr()
                ' Version text is right-aligned to 106 at the smaller 6-point size.
                OPr.CurrentX = 106 - OPr.TextWidth(Text)
                OPr.CurrentY = 76.5
                OPr.Write(Text)
                ' Leaving here after the last footer stops an empty page or preview box from being
                ' started.
                If X = Too Then Exit For
                If Preview Then
                    PvIndex = PvIndex + 1
                    If PrintPreview.PreviewPic.Count - 1 < PvIndex Then
                        PrintPreview.PreviewPic.Add(New HydroPictureBox)
                    End If
                    CType(PrintPreview.PreviewPic.Item(PvIndex), HydroPictureBox).CreateHydroGraphics()
                    OPr = PrintPreview.PreviewPic.Item(PvIndex)
                Else
                    OPr.NewPage() 'end this page
                End If
                ' Resetting to 0 makes the next row draw the header on the new page; elsewhere
                ' LineCount is only tested against 0.
                LineCount = 0  'new page
            Else
                LineCount = LineCount + 1
            End If
        Next X

    End Sub


End Module
