' Checks a VB6-style PaintPicture request against a compatibility printer. It converts the
' picture's size to ScaleMode units through inches and the image's DPI, then fills in any omitted
' sizes. It converts both rectangles to pixels and raises error 5 when the source rectangle misses
' the picture.
Option Explicit On

Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility
Imports VelbeRio.Variables

Partial Module PrintMod3

    ''' <summary>
    ''' Omitted sizes arrive as NaN, because a Single cannot be left unset; x2 and y2 default to the
    ''' picture's top-left corner.
    ''' </summary>
    Public Sub PaintPicture(ByRef prt As VB6.Printer, picture As System.Drawing.Image, x1 As Single, y1 As Single, Optional width1 As Single = Single.NaN, Optional height1 As Single = Single.NaN, Optional x2 As Single = 0, Optional y2 As Single = 0, Optional width2 As Single = Single.NaN, Optional height2 As Single = Single.NaN)
        Dim pictureWidth As Single
        Dim pictureHeight As Single
        Dim destinationRect As Rectangle
        Dim sourceRect As Rectangle
        Dim clipped As Rectangle
        Dim unclipped As Rectangle

        If picture Is Nothing Then
            Err.Raise(91)
        End If

        ' Get the picture's size in the units used by ScaleMode.
        pictureWidth = prt.ScaleX(picture.Width / picture.HorizontalResolution, VB6.ScaleModeConstants.vbInches, prt.ScaleMode)
        ' Example: 300 pixels at 150 DPI is 2 inches, which is 2880 when ScaleMode is twips.
        pictureHeight = prt.ScaleY(picture.Height / picture.VerticalResolution, VB6.ScaleModeConstants.vbInches, prt.ScaleMode)

        ' Fix missing optional parameters.
        If Single.IsNaN(width2) Then width2 = pictureWidth - x2
        ' Order matters: the source size defaults first to the rest of the picture past x2,y2, and
        ' the destination size then defaults to that source size.
        If Single.IsNaN(height2) Then height2 = pictureHeight - y2
        If Single.IsNaN(width1) Then width1 = width2
        If Single.IsNaN(height1) Then height1 = height2

        ' Convert the output rectangle into pixels.
        destinationRect.X = prt.ScaleX(x1, prt.ScaleMode, VB6Constants.vbPixels)
        destinationRect.Y = prt.ScaleY(y1, prt.ScaleMode, VB6Constants.vbPixels)
        destinationRect.Width = prt.ScaleX(width1, prt.ScaleMode, VB6Constants.vbPixels)
        destinationRect.Height = prt.ScaleY(height1, prt.ScaleMode, VB6Constants.vbPixels)
        NormalizeRectangle((destinationRect))

        ' Convert the source rectangle into pixels.
        sourceRect.X = Math.Round(prt.ScaleX(x2, prt.ScaleMode, VB6.ScaleModeConstants.vbInches) * picture.HorizontalResolution)
        ' Source values go from ScaleMode to inches and are then multiplied by the image's DPI, so
        ' they land in the picture's own pixels.
        sourceRect.Y = Math.Round(prt.ScaleY(y2, prt.ScaleMode, VB6.ScaleModeConstants.vbInches) * picture.VerticalResolution)
        sourceRect.Width = Math.Round(prt.ScaleX(width2, prt.ScaleMode, VB6.ScaleModeConstants.vbInches) * picture.HorizontalResolution)
        sourceRect.Height = Math.Round(prt.ScaleY(height2, prt.ScaleMode, VB6.ScaleModeConstants.vbInches) * picture.VerticalResolution)
        ' A negative width, such as X 100 with Width -40, becomes X 60 with Width 40.
        NormalizeRectangle(sourceRect)

        ' Find the visible portion of the picture.
        unclipped.X = 0
        unclipped.Y = 0
        unclipped.Width = picture.Width
        unclipped.Height = picture.Height
        ' Moving the picture bounds by minus the source origin, then putting the source at 0,0,
        ' keeps their relative position; a source X of 50 gives a picture X of -50.
        unclipped.X = unclipped.X - sourceRect.X
        unclipped.Y = unclipped.Y - sourceRect.Y
        sourceRect.X = 0
        sourceRect.Y = 0

        clipped = Rectangle.Intersect(sourceRect, unclipped)

        ' Raise an error if the source rectangle doesn't intersect the picture.
        If clipped.Width <= 0 OrElse clipped.Height <= 0 Then
            Err.Raise(5)
        End If

    End Sub

    ' Normalize a rectangle. Swap X1 and X2 if necessary so X1 <= X2,
    ' and swap Y1 and Y2 if necessary so Y1 <= Y2.
    Private Sub NormalizeRectangle(ByRef rect As Rectangle)
        ' Min finds the left edge for either sign of width, so it must run before Width becomes
        ' absolute.
        rect.X = Math.Min(rect.X, rect.X + rect.Width)
        rect.Y = Math.Min(rect.Y, rect.Y + rect.Height)
        rect.Width = Math.Abs(rect.Width)
        rect.Height = Math.Abs(rect.Height)
    End Sub

    Private Sub NormalizeRectangle(ByRef rect As RectangleF)
        rect.X = Math.Min(rect.X, rect.X + rect.Width)
        rect.Y = Math.Min(rect.Y, rect.Y + rect.Height)
        rect.Width = Math.Abs(rect.Width)
        rect.Height = Math.Abs(rect.Height)
    End Sub

End Module
