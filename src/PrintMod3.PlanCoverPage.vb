Option Strict Off
Option Explicit On
Partial Module PrintMod3

    ''' <summary>
    ''' Prints the cover page: the plan of lines From to Too, drawn as DrawPlan draws it on the
    ''' screen (each line from its downstream to its upstream end, its number beside its middle, a
    ''' structure at its upstream end, the outfall marked), fitted with a tenth of its size around it
    ''' into the page's frame with its proportions kept, and the page's title and footer as the
    ''' other reports have them.
    ''' </summary>
    Public Sub PrintPlan(ByRef From As Short, ByRef Too As Short, ByRef StepVal As Short)
        Dim First, Last As Short
        Dim XMin, XMax, YMin, YMax, Pad, Fit, UnitX, UnitY, Mark, TW, TH, Leng As Single

        If Preview Then
            PvIndex += 1
            If PvIndex > PrintPreview.PreviewPic.Count - 1 Then
                PrintPreview.PreviewPic.Add(New HydroPictureBox)
            End If
            CType(PrintPreview.PreviewPic.Item(PvIndex), HydroPictureBox).CreateHydroGraphics()
            OPr = PrintPreview.PreviewPic.Item(PvIndex)
        End If
        PageNo = 1
        If Not Preview Then OPr.Orientation = 2
        OPr.ScaleMode = 0
        OPr.Scale(0, 0, 108, 80)
        OPr.DrawWidth = 1
        OPr.Print("")
        OPr.Font = New Drawing.Font("Arial", 8 * FontScale)
        OPr.FontName = "Arial"
        OPr.FontSize = 8 * FontScale
        OPr.ForeColor = QBColor(0)
        OPr.DrawStyle = 0
        OPr.FillStyle = 1
        OPr.DrawWidth = PgBorderWidth
        ' The frame of the other reports: the plan fills it down to the footer at 70.
        OPr.Line(4, 5, 107, 76, , True)
        OPr.Line(4, 70, 107, 70)
        OPr.Line(4, 73, 107, 73)
        OPr.Line(67, 70, 67, 73)
        OPr.Line(87, 70, 87, 73)

        OPr.CurrentX = 4
        OPr.CurrentY = 2
        OPr.FontBold = True
        OPr.FontSize = 18 * FontScale
        OPr.Write(My.Resources.StormApp_Plan)
        OPr.FontSize = 8 * FontScale
        OPr.CurrentX = 103
        OPr.CurrentY = 2
        OPr.Write(String.Format(My.Resources.StormApp_Page__0_, PageNo))
        OPr.FontBold = False
        OPr.CurrentY = 71
        OPr.CurrentX = 5
        If ProjectName = vbNullString Then
            OPr.Write(String.Format(My.Resources.StormApp_Project_File____0_, Title))
        Else
            OPr.FontBold = True
            OPr.Write(ProjectName)
            OPr.FontBold = False
        End If
        OPr.CurrentX = 68
        OPr.Write(String.Format(My.Resources.StormApp_Number_of_lines___0_, (Math.Abs(Too - From) + 1).ToString("0")))
        OPr.CurrentX = 88
        OPr.Write(String.Format(My.Resources.StormApp_Run_Date____0_, Format(Now, "d")))
        OPr.FontSize = 6 * FontScale
        Text = GetTitleAndVersionStr()
        OPr.CurrentX = 106 - OPr.TextWidth(Text)
        OPr.CurrentY = 76.5
        OPr.Write(Text)
        OPr.FontSize = 8 * FontScale

        ' The extent of the lines to print, with a tenth of its size around it.
        First = Math.Min(From, Too)
        Last = Math.Max(From, Too)
        XMin = XCRD(First) : XMax = XCRD(First) : YMin = YCRD(First) : YMax = YCRD(First)
        For X = First To Last
            XMin = Math.Min(XMin, Math.Min(XCRD(X), XCRDD(X)))
            XMax = Math.Max(XMax, Math.Max(XCRD(X), XCRDD(X)))
            YMin = Math.Min(YMin, Math.Min(YCRD(X), YCRDD(X)))
            YMax = Math.Max(YMax, Math.Max(YCRD(X), YCRDD(X)))
        Next X
        Pad = 0.1 * Math.Max(XMax - XMin, YMax - YMin)
        If Pad <= 0 Then Pad = 10 * SIFeet
        ' The plan goes in the window from 6 to 105 across and 7 to 68 down. One plan unit takes the
        ' same length both ways, so the plan units per pixel (Fit) come from the window's size in
        ' pixels, and the page scale is set to plan coordinates, north up, centred on the window.
        Fit = Math.Max((XMax - XMin + 2 * Pad) / OPr.ScaleX(99, 0, 3), (YMax - YMin + 2 * Pad) / OPr.ScaleY(61, 0, 3))
        UnitX = Fit * OPr.ScaleX(1, 0, 3)
        UnitY = Fit * OPr.ScaleY(1, 0, 3)
        OPr.Scale(0.5 * (XMin + XMax) - 55.5 * UnitX, 0.5 * (YMin + YMax) + 37.5 * UnitY, 0.5 * (XMin + XMax) + 52.5 * UnitX, 0.5 * (YMin + YMax) - 42.5 * UnitY)

        ' Structures are drawn as boxes of about one page unit.
        Mark = 0.5 * UnitX
        OPr.DrawWidth = LineWidth
        For X = First To Last
            OPr.Line(XCRDD(X), YCRDD(X), XCRD(X), YCRD(X))
        Next X
        OPr.DrawWidth = 1
        For X = First To Last
            If INLTYPE(X) <> 6 Then OPr.Line(XCRD(X) - Mark, YCRD(X) - Mark, XCRD(X) + Mark, YCRD(X) + Mark, , True)
            ' The line number sits beside the middle of the line, its centre a text height off
            ' the line on its left side (looking upstream).
            Text = LTrim(Str(X))
            TW = Math.Abs(OPr.TextWidth(Text))
            TH = Math.Abs(OPr.TextHeight(Text))
            Leng = Math.Sqrt((XCRD(X) - XCRDD(X)) ^ 2 + (YCRD(X) - YCRDD(X)) ^ 2)
            If Leng > 0 Then
                OPr.CurrentX = 0.5 * (XCRD(X) + XCRDD(X)) - TH * (YCRD(X) - YCRDD(X)) / Leng - 0.5 * TW
                OPr.CurrentY = 0.5 * (YCRD(X) + YCRDD(X)) + TH * (XCRD(X) - XCRDD(X)) / Leng + 0.5 * TH
                OPr.Write(Text)
            End If
            ' The outfall end is marked with a filled box and labelled, as on the plan.
            If DNSLN(X) = 0 Then
                OPr.Line(XCRDD(X) - Mark, YCRDD(X) - Mark, XCRDD(X) + Mark, YCRDD(X) + Mark, QBColor(0), True, True)
                OPr.CurrentX = XCRDD(X) + 2 * Mark
                OPr.CurrentY = YCRDD(X) - 2 * Mark
                OPr.Write(My.Resources.StormApp_Outfall)
            End If
        Next X
    End Sub
End Module
