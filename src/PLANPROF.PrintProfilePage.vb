Partial Friend Class PLANPROF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prints the profile that DrawProfile has drawn on PlanPic as one landscape page of OPr: the
    ''' printer, or in preview the next page box of PrintPreview after PvIndex (as the reports take
    ''' them). The page has the border, title, project file and program title that
    ''' PrintPictureToFitPage gives a zoomed view, with the picture fitted inside the border.
    ''' </summary>
    Public Sub PrintPP()
        Dim PicAspect, BoxW, BoxH, W, H, X0, Y0 As Single
        Dim Page As Bitmap

        GetLineWidths()
        If Preview Then
            PvIndex += 1
            If PrintPreview.PreviewPic.Count - 1 < PvIndex Then
                PrintPreview.PreviewPic.Add(New HydroPictureBox)
            End If
            CType(PrintPreview.PreviewPic.Item(PvIndex), HydroPictureBox).CreateHydroGraphics()
            OPr = PrintPreview.PreviewPic.Item(PvIndex)
        Else
            OPr.Orientation = 2
        End If
        ' Positions are percentages of the page across and down.
        OPr.ScaleMode = 0
        OPr.Scale(0.0!, 0.0!, 100.0!, 100.0!)
        OPr.FontName = "Arial"
        OPr.ForeColor = QBColor(0)

        ' The picture keeps its shape inside the border (6 to 97 across, 6 to 95 down), measured in
        ' pixels so that both sides are in the same unit, and is centred there.
        PicAspect = PlanPic.Image.Width / PlanPic.Image.Height
        BoxW = OPr.ScaleX(91.0!, 0, 3)
        BoxH = OPr.ScaleY(89.0!, 0, 3)
        If PicAspect >= BoxW / BoxH Then
            W = BoxW
            H = BoxW / PicAspect
        Else
            H = BoxH
            W = BoxH * PicAspect
        End If
        X0 = 6 + 0.5 * (91 - OPr.ScaleX(W, 3, 0))
        Y0 = 6 + 0.5 * (89 - OPr.ScaleY(H, 3, 0))
        Page = New Bitmap(PlanPic.Image, CInt(W), CInt(H))
        ' The preview box places a picture at a pixel position at its own size; the printer takes
        ' the place and size in the page scale.
        If Preview Then
            OPr.PaintPicture(Page, OPr.ScaleX(X0, 0, 3), OPr.ScaleY(Y0, 0, 3))
        Else
            OPr.PaintPicture(Page, X0, Y0, OPr.ScaleX(W, 3, 0), OPr.ScaleY(H, 3, 0))
        End If

        'Border
        OPr.DrawWidth = PgBorderWidth
        OPr.DrawStyle = 0
        OPr.FillStyle = 1
        OPr.Line(5.0!, 5.0!, 98.0!, 96.0!, QBColor(0), True, False)

        'Project file, top right
        LabelText = String.Format(My.Resources.StormApp_Proj__file___0_, Title)
        OPr.FontBold = False
        OPr.FontSize = 10 * FontScale
        OPr.CurrentX = 98 - OPr.TextWidth(LabelText)
        OPr.CurrentY = 2
        OPr.Print(LabelText)

        'Program title, bottom right
        OPr.FontSize = 8 * FontScale
        OPr.CurrentX = 98 - OPr.TextWidth(My.Application.Info.Title)
        OPr.CurrentY = 97
        OPr.Print(My.Application.Info.Title)

        'Title
        OPr.CurrentX = 5
        OPr.CurrentY = 1
        OPr.FontBold = True
        OPr.FontSize = 18 * FontScale
        OPr.Print(My.Resources.planprof_Storm_Sewer_Profile)
        OPr.FontBold = False
        OPr.FontSize = 10 * FontScale

        If Not Preview Then
            ' An EndDoc that fails leaves nothing to undo here.
            On Error Resume Next
            OPr.EndDoc()
            On Error GoTo 0
        End If
    End Sub
End Class
