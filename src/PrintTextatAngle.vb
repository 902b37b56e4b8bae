' Sets printer line widths for the current output device and prints text at an angle on
' mainmenu.Printer. RotatedText draws the string with GDI+ onto a square bitmap, rotated about its
' centre. It then paints that bitmap so its centre sits at the printer's current position. The
' printer's scale is switched to pixels for measuring and restored afterwards, so the caller's
' coordinate system is unchanged.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility

Module PrintTextatAngle

    Public Sub GetLineWidths()

        ' In preview every width is a single pixel, except the heavy grid line at 2, whatever the
        ' printer's resolution.
        If Preview = True Then
            GridLineWidth = 1
            IntGridLineWidth = 1
            LineWidth = 1
            PgBorderWidth = 1
            HGLineWidth = 2
        Else
            Dim HRPP As Single
            HRPP = mainmenu.Printer.TwipsPerPixelX
            ' Lower twips per pixel means a higher-resolution device, so lines get more pixels.
            ' For example, 1.0 gives a GridLineWidth of 8, and 2.0 gives 4. Values in the gaps,
            ' such as 1.22 or 3.0, fall to the Else branch.
            If HRPP <= 1.2 Then
                GridLineWidth = 8
                IntGridLineWidth = 16
                LineWidth = 18
                PgBorderWidth = 6
                HGLineWidth = 18
            ElseIf HRPP >= 1.25 And HRPP <= 2.5 Then
                GridLineWidth = 4
                IntGridLineWidth = 8
                LineWidth = 9
                PgBorderWidth = 4
                HGLineWidth = 9
            ElseIf HRPP >= 4.5 Then
                GridLineWidth = 2
                IntGridLineWidth = 1
                LineWidth = 4
                PgBorderWidth = 2
                HGLineWidth = 4
            Else
                GridLineWidth = 2
                IntGridLineWidth = 1
                LineWidth = 4
                PgBorderWidth = 2
                HGLineWidth = 4
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sequential layout with a 32-character inline face name matches the Win32 LOGFONT layout read
    ''' by Font.FromLogFont.
    ''' </summary>
    <Runtime.InteropServices.StructLayout(Runtime.InteropServices.LayoutKind.Sequential, CharSet:=Runtime.InteropServices.CharSet.Auto)>
    Public Structure LOGFONT1
        Public lfHeight As Integer
        Public lfWidth As Integer
        Public lfEscapement As Integer
        Public lfOrientation As Integer
        Public lfWeight As Integer
        Public lfItalic As Byte
        Public lfUnderline As Byte
        Public lfStrikeOut As Byte
        Public lfCharSet As Byte
        Public lfOutPrecision As Byte
        Public lfClipPrecision As Byte
        Public lfQuality As Byte
        Public lfPitchAndFamily As Byte
        <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=32)>
        Public lfFaceName As String
    End Structure


    Public Sub RotatedText(ByRef textstring As String, ByRef Angle As Integer)
        'Converts the Printer Context to Pixels (Current Printer)
        'Obtains the Current X, Y Position
        Dim NewX As Single = mainmenu.Printer.ScaleX(mainmenu.Printer.CurrentX - mainmenu.Printer.ScaleLeft, mainmenu.Printer.ScaleMode, vbPixels)
        ' The position is taken relative to ScaleLeft and ScaleTop and converted to pixels before
        ' ScaleMode is switched, while the current units still apply.
        Dim NewY As Single = mainmenu.Printer.ScaleY(mainmenu.Printer.CurrentY - mainmenu.Printer.ScaleTop, mainmenu.Printer.ScaleMode, vbPixels)

        Dim MyFont As LOGFONT1

        With MyFont
            ' Points times 20 gives twips, and dividing by twips per pixel gives pixels. For
            ' example, 12 pt at 15 twips per pixel gives -16. The negative value requests
            ' character height rather than cell height.
            .lfHeight = CInt(-mainmenu.Printer.FontSize * 20 / mainmenu.Printer.TwipsPerPixelY)
            .lfFaceName = mainmenu.Printer.FontName & vbNullChar

            ' 700 is the bold weight and 400 the normal weight.
            If mainmenu.Printer.FontBold = True Then .lfWeight = 700 Else .lfWeight = 400
            .lfItalic = mainmenu.Printer.FontItalic
            .lfStrikeOut = mainmenu.Printer.FontStrikethru
            .lfUnderline = mainmenu.Printer.FontUnderline
        End With

        ' Create the font object
        Dim ft As Font = Font.FromLogFont(MyFont)

        'Backup Printer Context
        Dim ScaleSX As Single = mainmenu.Printer.ScaleLeft
        ' Saved so that the call at the end can restore the caller's scale.
        Dim ScaleSY As Single = mainmenu.Printer.ScaleTop
        Dim ScaleWidth As Single = mainmenu.Printer.ScaleWidth
        Dim ScaleHeight As Single = mainmenu.Printer.ScaleHeight

        'Change Printer Scale To Pixel, for calculating Width & Height
        mainmenu.Printer.ScaleMode = vbPixels
        Dim TextWidth As Single = mainmenu.Printer.TextWidth(textstring)
        Dim TextHeight As Single = mainmenu.Printer.TextHeight(textstring)
        ' The 10% margin and the 2z-square bitmap let text drawn outward from the centre fit at
        ' any angle. For example, 100 by 20 pixels gives z = 110 and a 220-pixel bitmap.
        Dim z As Single = Math.Max(TextWidth, TextHeight) * 1.1

        'Obtain the Fore Color for Pixel Mode Color
        Dim CurColor As Color = ColorTranslator.FromOle(mainmenu.Printer.ForeColor)

        'Create Bitmap for painting
        Using bitmap As New Bitmap(CInt(z * 2), CInt(z * 2))
            'Specify Graphics Format
            Using g As Graphics = Graphics.FromImage(bitmap)
                'Use Anti-Aliasing
                g.TextRenderingHint = TextRenderingHint.AntiAlias
                g.SmoothingMode = SmoothingMode.AntiAlias

                'Offset the Rotation Center from TopLeft to Center
                g.TranslateTransform(z, z)
                'Apply rotation
                g.RotateTransform(-Angle / 10)
                'Draw Text
                g.DrawString(
        textstring, ft, New SolidBrush(CurColor), 0, 0)
            End Using

            'Paint the Image, to (NewX - z, NewY - z) With dimension 2*z
            mainmenu.Printer.PaintPicture(bitmap, NewX - z, NewY - z, z * 2, z * 2)
        End Using



        ' Scale restores the saved origin and extent, undoing the pixel ScaleMode set for
        ' measuring.
        mainmenu.Printer.Scale(ScaleSX,
          ScaleSY, ScaleSX + ScaleWidth,
          ScaleSY + ScaleHeight)
    End Sub
End Module
