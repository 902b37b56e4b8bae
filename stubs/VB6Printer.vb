' Stands in for the VB6 printer of the Visual Basic Power Packs
' (Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6: Printer, GlobalModule.Printers,
' ScaleModeConstants) and for the VBRUN constants that Storm uses, with the members it uses.
'
' The printer draws what it is sent onto page bitmaps with System.Drawing, at PageDpi dots per
' inch ("pixels" below are these dots). A finished page (NewPage, EndDoc) is saved as a PNG file in
' the temp folder, named StormPrint_<yyyyMMdd-HHmmss-fff of the job>_page<NNN>.png. EndDoc then
' sends the pages to the printer through System.Drawing.Printing and deletes the files; when the
' printer is not installed (a machine with no printer), the PNG files are what the job printed.
' Text, lines, boxes, fonts and colours behave as on Storm's preview HydroPictureBox, which the
' code drives with the same calls.

Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.IO

Namespace Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6

    Public Enum ScaleModeConstants
        vbPixels = 3
        vbInches = 5
    End Enum

    Public NotInheritable Class GlobalModule
        Private Shared s_printers As PrinterCollection

        Private Sub New()
        End Sub

        ''' <summary>One Printer per installed printer, in the order of PrinterSettings.InstalledPrinters.</summary>
        Public Shared ReadOnly Property Printers() As PrinterCollection
            Get
                If s_printers Is Nothing Then s_printers = New PrinterCollection()
                Return s_printers
            End Get
        End Property
    End Class

    Public Class PrinterCollection
        Private ReadOnly m_items As New List(Of Printer)

        Friend Sub New()
            For Each name As String In PrinterSettings.InstalledPrinters
                m_items.Add(New Printer(name))
            Next
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return m_items.Count
            End Get
        End Property

        Public ReadOnly Property Item(ByVal index As Integer) As Printer
            Get
                Return m_items(index)
            End Get
        End Property
    End Class

    Public Class Printer
        Private Const PageDpi As Integer = 200
        Private Const TwipsPerPixel As Single = 1440.0F / PageDpi

        Private ReadOnly m_deviceName As String
        Private m_orientation As Short = 1
        Private m_copies As Short = 1
        Private m_duplex As Short = 1
        Private m_paperSize As Short = 1
        Private m_paperBin As Short = 7
        Private m_printQuality As Short = -4
        Private m_colorMode As Short = 2
        Private m_printAction As Global.System.Drawing.Printing.PrintAction = Global.System.Drawing.Printing.PrintAction.PrintToPrinter

        ' Scale: the user scale values are kept for ScaleMode 0; other modes start at 0, 0.
        Private m_scaleMode As Short = 1
        Private m_scaleLeft, m_scaleTop, m_scaleWidth, m_scaleHeight As Single
        Private m_currentX, m_currentY As Single

        Private m_foreColor As Integer = 0
        Private m_drawWidth As Short = 1
        Private m_drawStyle As Short = 0
        Private m_fillStyle As Short = 1
        Private m_fillColor As Integer = 0
        Private m_font As Font = New Font("Arial", 10.0F)
        Private m_pixelFont As Font

        ' The page being drawn (Nothing until something is drawn on it) and the job's finished pages.
        Private m_page As Bitmap
        Private m_g As Graphics
        Private ReadOnly m_measure As Graphics = Graphics.FromImage(New Bitmap(1, 1))
        Private m_jobStamp As String
        Private ReadOnly m_pageFiles As New List(Of String)

        ''' <summary>The default printer.</summary>
        Public Sub New()
            Me.New(New PrinterSettings().PrinterName)
        End Sub

        Friend Sub New(ByVal deviceName As String)
            m_deviceName = If(deviceName, String.Empty)
            If IsInstalled() Then
                Dim ps As New PrinterSettings()
                ps.PrinterName = m_deviceName
                m_paperSize = CShort(ps.DefaultPageSettings.PaperSize.RawKind)
                m_duplex = CShort(ps.Duplex)
            End If
        End Sub

        Private Function IsInstalled() As Boolean
            For Each name As String In PrinterSettings.InstalledPrinters
                If String.Compare(name, m_deviceName, True) = 0 Then Return True
            Next
            Return False
        End Function

        ' ---- Device settings -------------------------------------------------------------------

        Public ReadOnly Property DeviceName() As String
            Get
                Return m_deviceName
            End Get
        End Property

        ''' <summary>1 is portrait; any other value (2, as Storm writes) is landscape.</summary>
        Public Property Orientation() As Short
            Get
                Return m_orientation
            End Get
            Set(ByVal value As Short)
                m_orientation = value
            End Set
        End Property

        Public Property PrintAction() As Global.System.Drawing.Printing.PrintAction
            Get
                Return m_printAction
            End Get
            Set(ByVal value As Global.System.Drawing.Printing.PrintAction)
                m_printAction = value
            End Set
        End Property

        Public Property Copies() As Short
            Get
                Return m_copies
            End Get
            Set(ByVal value As Short)
                m_copies = value
            End Set
        End Property

        Public Property Duplex() As Short
            Get
                Return m_duplex
            End Get
            Set(ByVal value As Short)
                m_duplex = value
            End Set
        End Property

        ''' <summary>The paper's PaperKind number (1 is Letter).</summary>
        Public Property PaperSize() As Short
            Get
                Return m_paperSize
            End Get
            Set(ByVal value As Short)
                m_paperSize = value
            End Set
        End Property

        Public Property PaperBin() As Short
            Get
                Return m_paperBin
            End Get
            Set(ByVal value As Short)
                m_paperBin = value
            End Set
        End Property

        ''' <summary>-1 draft, -2 low, -3 medium, -4 high.</summary>
        Public Property PrintQuality() As Short
            Get
                Return m_printQuality
            End Get
            Set(ByVal value As Short)
                m_printQuality = value
            End Set
        End Property

        ''' <summary>1 monochrome, 2 colour.</summary>
        Public Property ColorMode() As Short
            Get
                Return m_colorMode
            End Get
            Set(ByVal value As Short)
                m_colorMode = value
            End Set
        End Property

        Public ReadOnly Property RightToLeft() As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>Page width in twips.</summary>
        Public ReadOnly Property Width() As Integer
            Get
                Return CInt(PageInches().Width * 1440)
            End Get
        End Property

        Public ReadOnly Property TwipsPerPixelX() As Single
            Get
                Return TwipsPerPixel
            End Get
        End Property

        Public ReadOnly Property TwipsPerPixelY() As Single
            Get
                Return TwipsPerPixel
            End Get
        End Property

        ' ---- Page geometry and scale -----------------------------------------------------------

        ''' <summary>The sheet in inches, turned for landscape: the paper of PaperSize on an installed printer, Letter otherwise.</summary>
        Private Function PageInches() As SizeF
            Dim size As New SizeF(8.5F, 11.0F)
            If IsInstalled() Then
                Dim ps As New PrinterSettings()
                ps.PrinterName = m_deviceName
                For Each p As Global.System.Drawing.Printing.PaperSize In ps.PaperSizes
                    If p.RawKind = m_paperSize Then size = New SizeF(p.Width / 100.0F, p.Height / 100.0F) : Exit For
                Next
            End If
            If m_orientation <> 1 Then size = New SizeF(size.Height, size.Width)
            Return size
        End Function

        Private Function PagePixels() As Size
            Dim inches As SizeF = PageInches()
            Return New Size(CInt(inches.Width * PageDpi), CInt(inches.Height * PageDpi))
        End Function

        ''' <summary>Twips in one unit of a scale mode, across (horizontal True) or down.</summary>
        Private Function TwipsPerUnit(ByVal mode As Short, ByVal horizontal As Boolean) As Single
            Select Case mode
                Case 0
                    Dim page As Size = PagePixels()
                    If horizontal Then Return page.Width * TwipsPerPixel / m_scaleWidth
                    Return page.Height * TwipsPerPixel / m_scaleHeight
                Case 1 : Return 1
                Case 2 : Return 20
                Case 3 : Return TwipsPerPixel
                Case 4 : Return If(horizontal, 120, 240)
                Case 5 : Return 1440
                Case 6 : Return 1440 / 25.4F
                Case 7 : Return 1440 / 2.54F
                Case 8 : Return 1440 / 2540.0F
            End Select
            Err.Raise(380)
            Return 1
        End Function

        Public Property ScaleMode() As Short
            Get
                Return m_scaleMode
            End Get
            Set(ByVal value As Short)
                If value = 0 Then
                    ' The user scale starts as the scale in force.
                    m_scaleLeft = ScaleLeft
                    m_scaleTop = ScaleTop
                    m_scaleWidth = ScaleWidth
                    m_scaleHeight = ScaleHeight
                Else
                    TwipsPerUnit(value, True)
                End If
                m_scaleMode = value
            End Set
        End Property

        Public ReadOnly Property ScaleLeft() As Single
            Get
                Return If(m_scaleMode = 0, m_scaleLeft, 0)
            End Get
        End Property

        Public ReadOnly Property ScaleTop() As Single
            Get
                Return If(m_scaleMode = 0, m_scaleTop, 0)
            End Get
        End Property

        Public ReadOnly Property ScaleWidth() As Single
            Get
                If m_scaleMode = 0 Then Return m_scaleWidth
                Return PagePixels().Width * TwipsPerPixel / TwipsPerUnit(m_scaleMode, True)
            End Get
        End Property

        Public ReadOnly Property ScaleHeight() As Single
            Get
                If m_scaleMode = 0 Then Return m_scaleHeight
                Return PagePixels().Height * TwipsPerPixel / TwipsPerUnit(m_scaleMode, False)
            End Get
        End Property

        ''' <summary>A user scale: (x1, y1) is the page's top left corner and (x2, y2) its bottom right.</summary>
        Public Sub Scale(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single)
            m_scaleLeft = x1
            m_scaleTop = y1
            m_scaleWidth = x2 - x1
            m_scaleHeight = y2 - y1
            m_scaleMode = 0
        End Sub

        ''' <summary>Converts a width from one scale mode to another; -1 (the default) is the current ScaleMode.</summary>
        Public Function ScaleX(ByVal width As Single, Optional ByVal fromScale As Short = 8, Optional ByVal toScale As Short = -1) As Single
            If fromScale = -1 Then fromScale = m_scaleMode
            If toScale = -1 Then toScale = m_scaleMode
            Return width * TwipsPerUnit(fromScale, True) / TwipsPerUnit(toScale, True)
        End Function

        Public Function ScaleY(ByVal height As Single, Optional ByVal fromScale As Short = 8, Optional ByVal toScale As Short = -1) As Single
            If fromScale = -1 Then fromScale = m_scaleMode
            If toScale = -1 Then toScale = m_scaleMode
            Return height * TwipsPerUnit(fromScale, False) / TwipsPerUnit(toScale, False)
        End Function

        Private Function ToPixelsX(ByVal x As Single) As Single
            Return (x - ScaleLeft) * TwipsPerUnit(m_scaleMode, True) / TwipsPerPixel
        End Function

        Private Function ToPixelsY(ByVal y As Single) As Single
            Return (y - ScaleTop) * TwipsPerUnit(m_scaleMode, False) / TwipsPerPixel
        End Function

        Private Function FromPixelsWidth(ByVal pixels As Single) As Single
            Return pixels * TwipsPerPixel / TwipsPerUnit(m_scaleMode, True)
        End Function

        Private Function FromPixelsHeight(ByVal pixels As Single) As Single
            Return pixels * TwipsPerPixel / TwipsPerUnit(m_scaleMode, False)
        End Function

        Public Property CurrentX() As Single
            Get
                Return m_currentX
            End Get
            Set(ByVal value As Single)
                m_currentX = value
            End Set
        End Property

        Public Property CurrentY() As Single
            Get
                Return m_currentY
            End Get
            Set(ByVal value As Single)
                m_currentY = value
            End Set
        End Property

        ' ---- Drawing attributes ----------------------------------------------------------------

        ''' <summary>An OLE colour.</summary>
        Public Property ForeColor() As Integer
            Get
                Return m_foreColor
            End Get
            Set(ByVal value As Integer)
                m_foreColor = value
            End Set
        End Property

        ''' <summary>Pen width in page pixels.</summary>
        Public Property DrawWidth() As Short
            Get
                Return m_drawWidth
            End Get
            Set(ByVal value As Short)
                If value <= 0 Then Err.Raise(380)
                m_drawWidth = value
            End Set
        End Property

        ''' <summary>0 solid, 1 dash, 2 dot, 3 dash-dot, 4 dash-dot-dot (for 1-pixel pens only).</summary>
        Public Property DrawStyle() As Short
            Get
                Return m_drawStyle
            End Get
            Set(ByVal value As Short)
                If value < 0 OrElse value > 4 Then Err.Raise(380)
                m_drawStyle = value
            End Set
        End Property

        ''' <summary>How the inside of a box is filled: 0 solid, 1 transparent, 2 to 7 hatched.</summary>
        Public Property FillStyle() As Short
            Get
                Return m_fillStyle
            End Get
            Set(ByVal value As Short)
                If value < 0 OrElse value > 7 Then Err.Raise(380)
                m_fillStyle = value
            End Set
        End Property

        Public Property Font() As Font
            Get
                Return m_font
            End Get
            Set(ByVal value As Font)
                If value Is Nothing Then Err.Raise(380)
                SetFont(value)
            End Set
        End Property

        Public Property FontName() As String
            Get
                Return m_font.Name
            End Get
            Set(ByVal value As String)
                SetFont(New Font(value, m_font.SizeInPoints, m_font.Style))
            End Set
        End Property

        ''' <summary>In points.</summary>
        Public Property FontSize() As Single
            Get
                Return m_font.SizeInPoints
            End Get
            Set(ByVal value As Single)
                If value <= 0.0001 Then Err.Raise(380)
                SetFont(New Font(m_font.FontFamily, value, m_font.Style))
            End Set
        End Property

        Public Property FontBold() As Boolean
            Get
                Return m_font.Bold
            End Get
            Set(ByVal value As Boolean)
                SetFontStyle(FontStyle.Bold, value)
            End Set
        End Property

        Public Property FontItalic() As Boolean
            Get
                Return m_font.Italic
            End Get
            Set(ByVal value As Boolean)
                SetFontStyle(FontStyle.Italic, value)
            End Set
        End Property

        Public Property FontUnderline() As Boolean
            Get
                Return m_font.Underline
            End Get
            Set(ByVal value As Boolean)
                SetFontStyle(FontStyle.Underline, value)
            End Set
        End Property

        Public Property FontStrikethru() As Boolean
            Get
                Return m_font.Strikeout
            End Get
            Set(ByVal value As Boolean)
                SetFontStyle(FontStyle.Strikeout, value)
            End Set
        End Property

        Private Sub SetFontStyle(ByVal bit As FontStyle, ByVal value As Boolean)
            Dim style As FontStyle = If(value, m_font.Style Or bit, m_font.Style And Not bit)
            If m_font.FontFamily.IsStyleAvailable(style) Then SetFont(New Font(m_font.FontFamily, m_font.SizeInPoints, style))
        End Sub

        Private Sub SetFont(ByVal value As Font)
            m_font = value
            m_pixelFont = Nothing
        End Sub

        ''' <summary>The font sized in page pixels, for drawing and measuring.</summary>
        Private Function PixelFont() As Font
            If m_pixelFont Is Nothing Then
                m_pixelFont = New Font(m_font.FontFamily, m_font.SizeInPoints * PageDpi / 72.0F, m_font.Style, GraphicsUnit.Pixel)
            End If
            Return m_pixelFont
        End Function

        Private Function DrawPen(ByVal color As Integer) As Pen
            Dim p As New Pen(ColorTranslator.FromOle(color), m_drawWidth)
            If m_drawWidth = 1 Then
                Select Case m_drawStyle
                    Case 1 : p.DashStyle = DashStyle.Dash
                    Case 2 : p.DashStyle = DashStyle.Dot
                    Case 3 : p.DashStyle = DashStyle.DashDot
                    Case 4 : p.DashStyle = DashStyle.DashDotDot
                End Select
            End If
            p.StartCap = LineCap.Round
            p.EndCap = LineCap.Round
            Return p
        End Function

        Private Function FillBrush() As Brush
            Dim c As Color = If(m_fillStyle = 1, Color.Transparent, ColorTranslator.FromOle(m_fillColor))
            If m_fillStyle <= 1 Then Return New SolidBrush(c)
            Dim hatches() As HatchStyle = {HatchStyle.Horizontal, HatchStyle.Vertical, HatchStyle.ForwardDiagonal,
                HatchStyle.BackwardDiagonal, HatchStyle.Cross, HatchStyle.DiagonalCross}
            Return New HatchBrush(hatches(m_fillStyle - 2), c, Color.Transparent)
        End Function

        ' ---- Drawing ---------------------------------------------------------------------------

        ''' <summary>The Graphics of the page being drawn, starting a page when none is.</summary>
        Private Function Page() As Graphics
            If m_page Is Nothing Then
                Dim size As Size = PagePixels()
                m_page = New Bitmap(size.Width, size.Height)
                m_page.SetResolution(PageDpi, PageDpi)
                m_g = Graphics.FromImage(m_page)
                m_g.PageUnit = GraphicsUnit.Pixel
                m_g.Clear(Color.White)
            End If
            Return m_g
        End Function

        ''' <summary>Draws the text at CurrentX, CurrentY and moves CurrentX past it.</summary>
        Public Sub Write(ByVal ParamArray items() As Object)
            Dim text As String = String.Empty
            If items IsNot Nothing Then
                For Each item As Object In items
                    text &= CStr(item)
                Next
            End If
            DrawText(text)
            CurrentX += FromPixelsWidth(m_measure.MeasureString(text, PixelFont()).Width)
        End Sub

        ''' <summary>Draws the text at CurrentX, CurrentY and moves CurrentY down by its height; CurrentX stays.</summary>
        Public Sub Print(ByVal text As String)
            If text Is Nothing Then text = String.Empty
            DrawText(text)
            CurrentY += FromPixelsHeight(m_measure.MeasureString(text, PixelFont()).Height)
        End Sub

        ''' <summary>Starts a new line: CurrentX goes to 0 and CurrentY down one line (the height of "W").</summary>
        Public Sub Print()
            CurrentX = 0
            CurrentY += FromPixelsHeight(m_measure.MeasureString("W", PixelFont()).Height)
        End Sub

        Private Sub DrawText(ByVal text As String)
            Using b As New SolidBrush(ColorTranslator.FromOle(m_foreColor))
                Page().DrawString(text, PixelFont(), b, ToPixelsX(CurrentX), ToPixelsY(CurrentY))
            End Using
        End Sub

        ''' <summary>Width of the text in the current scale. Spaces count, and an empty string is about 0.</summary>
        Public Function TextWidth(ByVal text As String) As Single
            Return FromPixelsWidth(MeasureTypographic(text).Width)
        End Function

        ''' <summary>Height of the text in the current scale; an empty string still has one line's height.</summary>
        Public Function TextHeight(ByVal text As String) As Single
            Return FromPixelsHeight(MeasureTypographic(text).Height)
        End Function

        Private Function MeasureTypographic(ByVal text As String) As SizeF
            If text Is Nothing Then text = String.Empty
            Dim format As StringFormat = CType(StringFormat.GenericTypographic.Clone(), StringFormat)
            ' Measuring leaves out trailing spaces, so a blank line is measured with "W" after it
            ' and the width of "W" taken off again.
            If Trim(text).Length = 0 Then
                Dim anchor As SizeF = m_measure.MeasureString("W", PixelFont(), Integer.MaxValue, format)
                Dim r As SizeF = m_measure.MeasureString(text & "W", PixelFont(), Integer.MaxValue, format)
                r.Width -= anchor.Width
                Return r
            End If
            Return m_measure.MeasureString(text, PixelFont(), Integer.MaxValue, format)
        End Function

        ''' <summary>
        ''' A line from (x1, y1) to (x2, y2) in the current scale, or with box a rectangle with those
        ''' corners: filled in color with fill, else filled per FillStyle and outlined in color.
        ''' color -1 is ForeColor. CurrentX, CurrentY end at (x2, y2).
        ''' </summary>
        Public Sub Line(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, Optional ByVal color As Integer = -1, Optional ByVal box As Boolean = False, Optional ByVal fill As Boolean = False)
            If color = -1 Then color = m_foreColor
            CurrentX = x2
            CurrentY = y2
            Dim px1 As Single = ToPixelsX(x1), py1 As Single = ToPixelsY(y1)
            Dim px2 As Single = ToPixelsX(x2), py2 As Single = ToPixelsY(y2)
            Dim g As Graphics = Page()
            If box Then
                Dim r As New RectangleF(Math.Min(px1, px2), Math.Min(py1, py2), Math.Abs(px2 - px1), Math.Abs(py2 - py1))
                If fill Then
                    Using b As New SolidBrush(ColorTranslator.FromOle(color))
                        g.FillRectangle(b, r)
                    End Using
                Else
                    Using b As Brush = FillBrush()
                        g.FillRectangle(b, r)
                    End Using
                    Using p As Pen = DrawPen(color)
                        g.DrawRectangle(p, r.X, r.Y, r.Width, r.Height)
                    End Using
                End If
            Else
                ' A line shorter than a pixel still leaves a mark.
                If Math.Abs(px1 - px2) < 1 AndAlso Math.Abs(py1 - py2) < 1 Then px2 += 1
                Using p As Pen = DrawPen(color)
                    g.DrawLine(p, px1, py1, px2, py2)
                End Using
            End If
        End Sub

        ''' <summary>
        ''' Draws picture (or the part of it from x2, y2 of size width2, height2, in the current
        ''' scale) into the rectangle at x1, y1 of size width1, height1. An omitted size is the
        ''' picture's own size (from its resolution).
        ''' </summary>
        Public Sub PaintPicture(ByVal picture As Image, ByVal x1 As Single, ByVal y1 As Single, Optional ByVal width1 As Single = Single.NaN, Optional ByVal height1 As Single = Single.NaN, Optional ByVal x2 As Single = 0, Optional ByVal y2 As Single = 0, Optional ByVal width2 As Single = Single.NaN, Optional ByVal height2 As Single = Single.NaN)
            If picture Is Nothing Then Err.Raise(91)
            Dim src As New RectangleF(ScaleX(x2, m_scaleMode, 5) * picture.HorizontalResolution,
                                      ScaleY(y2, m_scaleMode, 5) * picture.VerticalResolution, 0, 0)
            src.Width = If(Single.IsNaN(width2), picture.Width - src.X, ScaleX(width2, m_scaleMode, 5) * picture.HorizontalResolution)
            src.Height = If(Single.IsNaN(height2), picture.Height - src.Y, ScaleY(height2, m_scaleMode, 5) * picture.VerticalResolution)
            Dim dest As New RectangleF(ToPixelsX(x1), ToPixelsY(y1), 0, 0)
            dest.Width = If(Single.IsNaN(width1), src.Width * PageDpi / picture.HorizontalResolution, width1 * TwipsPerUnit(m_scaleMode, True) / TwipsPerPixel)
            dest.Height = If(Single.IsNaN(height1), src.Height * PageDpi / picture.VerticalResolution, height1 * TwipsPerUnit(m_scaleMode, False) / TwipsPerPixel)
            Page().DrawImage(picture, dest, src, GraphicsUnit.Pixel)
        End Sub

        ' ---- Pages -----------------------------------------------------------------------------

        ''' <summary>Ends the page; what is drawn next goes on a new page, with CurrentX, CurrentY at its top left.</summary>
        Public Sub NewPage()
            Page()
            FinishPage()
            CurrentX = ScaleLeft
            CurrentY = ScaleTop
        End Sub

        ''' <summary>Ends the job: the last page is finished and the pages go to the printer.</summary>
        Public Sub EndDoc()
            If m_page IsNot Nothing Then FinishPage()
            If m_pageFiles.Count > 0 AndAlso IsInstalled() Then SendToPrinter()
            m_pageFiles.Clear()
            m_jobStamp = Nothing
            CurrentX = ScaleLeft
            CurrentY = ScaleTop
        End Sub

        Private Sub FinishPage()
            If m_jobStamp Is Nothing Then m_jobStamp = DateTime.Now.ToString("yyyyMMdd-HHmmss-fff")
            Dim file As String = Path.Combine(Path.GetTempPath(), String.Format("StormPrint_{0}_page{1:000}.png", m_jobStamp, m_pageFiles.Count + 1))
            m_g.Dispose()
            m_page.Save(file, Imaging.ImageFormat.Png)
            m_page.Dispose()
            m_page = Nothing
            m_pageFiles.Add(file)
        End Sub

        Private Sub SendToPrinter()
            Dim files As New List(Of String)(m_pageFiles)
            Dim index As Integer = 0
            Using doc As New PrintDocument()
                doc.PrinterSettings.PrinterName = m_deviceName
                doc.PrinterSettings.Copies = m_copies
                If [Enum].IsDefined(GetType(Global.System.Drawing.Printing.Duplex), CInt(m_duplex)) Then
                    doc.PrinterSettings.Duplex = CType(m_duplex, Global.System.Drawing.Printing.Duplex)
                End If
                doc.DefaultPageSettings.Color = (m_colorMode = 2)
                For Each p As Global.System.Drawing.Printing.PaperSize In doc.PrinterSettings.PaperSizes
                    If p.RawKind = m_paperSize Then doc.DefaultPageSettings.PaperSize = p : Exit For
                Next
                For Each s As PaperSource In doc.PrinterSettings.PaperSources
                    If s.RawKind = m_paperBin Then doc.DefaultPageSettings.PaperSource = s : Exit For
                Next
                For Each r As PrinterResolution In doc.PrinterSettings.PrinterResolutions
                    If CInt(r.Kind) = m_printQuality Then doc.DefaultPageSettings.PrinterResolution = r : Exit For
                Next
                AddHandler doc.QueryPageSettings,
                    Sub(sender As Object, e As QueryPageSettingsEventArgs)
                        Using img As Image = Image.FromFile(files(index))
                            e.PageSettings.Landscape = img.Width > img.Height
                        End Using
                    End Sub
                AddHandler doc.PrintPage,
                    Sub(sender As Object, e As PrintPageEventArgs)
                        ' The Graphics is in hundredths of an inch.
                        Using img As Image = Image.FromFile(files(index))
                            e.Graphics.DrawImage(img, 0, 0, img.Width * 100.0F / PageDpi, img.Height * 100.0F / PageDpi)
                        End Using
                        index += 1
                        e.HasMorePages = index < files.Count
                    End Sub
                doc.Print()
            End Using
            For Each f As String In files
                File.Delete(f)
            Next
        End Sub
    End Class

End Namespace

Namespace VBRUN

    Public Enum ScaleModeConstants
        vbUser = 0
    End Enum

    Public Enum PrinterObjectConstants
        vbPRORPortrait = 1
    End Enum

End Namespace
