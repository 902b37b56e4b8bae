' A PictureBox that offers VB6-style drawing (Line, Circle, PSet, Print, text measuring and the
' Scale properties) onto a Bitmap that the control shows as its Image. User coordinates pass
' through m_coordinateSpace, which converts them to pixels and holds CurrentX and CurrentY. Pens,
' brushes, fonts and colors come from m_graphicsFactory. CreateHydroGraphics or
' CreateHydroScreenGraphics must run before any drawing or measuring, because both create G. Each
' call that uses G first gives back any device context that the hdc property took out. Screen mode
' also pushes FillStyle, FillColor and DrawMode into that device context, and EndDraw copies the
' drawing into a new bitmap.
Option Strict Off
Option Explicit On

Public Class HydroPictureBox
    Inherits PictureBox
    ''' <summary>
    ''' Graphics over m_bmp. It stays Nothing until one of the Create methods runs, so every method
    ''' here that draws or measures needs one of them to have been called first.
    ''' </summary>
    Protected G As Graphics = Nothing
    ''' <summary>
    ''' Converts between user scale units and pixels and stores the current drawing position; its
    ''' margin bounds are set to the drawing surface size by the Create methods.
    ''' </summary>
    Protected m_coordinateSpace As CoordinateSpace

    Private m_graphicsFactory As GraphicsFactory
    Private m_bmp As Bitmap = Nothing
    Protected m_isInitialized As Boolean = False
    ''' <summary>
    ''' Last nonzero control size, used to size the bitmap when the control currently has zero width
    ''' or height.
    ''' </summary>
    Private m_preWidth, m_preHeight As Integer
    Private m_DrawMode As Integer = 0


    ''' <summary>
    ''' Returns the size in pixels, unlike TextWidth and TextHeight, which return scale units.
    ''' </summary>
    Public Sub MeasureString(ByVal text As String, ByVal font As Font, ByRef textSize As System.Drawing.SizeF)
        ' A GDI+ Graphics cannot be used while a device context taken from it is still out, so it
        ' is given back first; ReleaseHDC also clears m_hdc, so the next read of hdc takes a new
        ' one.
        If m_hdc <> IntPtr.Zero Then ReleaseHDC()
        textSize = G.MeasureString(text, font)
    End Sub

    ''' <summary>
    ''' Clears both the displayed Image and the surface G draws on to BackColor, and leaves CurrentX
    ''' and CurrentY as they are.
    ''' </summary>
    Public Overridable Sub Cls()
        If Me.Image IsNot Nothing Then
            ' An image whose PixelFormat is zero, which the enum names Undefined, is left
            ' untouched.
            If CInt(Me.Image.PixelFormat) <> 0 Then
                Dim currentImage As Image = Me.Image
                Dim imageGraphics As Graphics = Graphics.FromImage(currentImage)
                imageGraphics.Clear(MyBase.BackColor)
                imageGraphics.Dispose()
                Me.Image = currentImage
            End If
        End If
        ' In both modes Image starts out as m_bmp, which G also draws on. After EndDraw in screen
        ' mode they are separate bitmaps, so both must be cleared.
        If G IsNot Nothing Then
            If m_hdc <> IntPtr.Zero Then ReleaseHDC()
            G.Clear(MyBase.BackColor)
        End If
    End Sub


    ''' <summary>
    ''' GDI+ MeasureString drops trailing spaces by default, so a blank line is measured with an
    ''' anchor appended and the anchor's own width taken off. For example, if three spaces plus W
    ''' measure 30 px and W alone measures 12 px, the result is 18 px wide. An empty line gives 0
    ''' width but a full line height, since the height comes from the combined string.
    ''' </summary>
    Private Function MeasureStringInternal(ByVal gr As Graphics, ByVal line As String, ByVal format As StringFormat) As SizeF
        Dim r As SizeF
        If Trim(line).Length = 0 Then
            Dim anchor As String = "W"
            Dim sb As String = line + anchor
            ' Integer.MaxValue as the layout width keeps the text from wrapping, so the height is
            ' that of a single line.
            Dim bounds As SizeF = gr.MeasureString(anchor, Font, Integer.MaxValue, format)
            r = gr.MeasureString(sb, Font, Integer.MaxValue, format)
            r.Width = r.Width - bounds.Width
        Else
            r = gr.MeasureString(line, Font, Integer.MaxValue, format)
        End If
        Return r
    End Function

    ''' <summary>
    ''' Nothing and empty text both end up as an empty string, which MeasureStringInternal measures
    ''' as one line's height; the pixel height is converted to scale units.
    ''' </summary>
    Public Function TextHeight(ByVal text As String) As Single
        If text Is Nothing Then text = String.Empty
        If text.Length = 0 Then text = String.Empty

        Dim sf As StringFormat = m_graphicsFactory.CreateStringFormat()
        If m_hdc <> IntPtr.Zero Then ReleaseHDC()
        Dim pixelHeight As Single = MeasureStringInternal(G, text, sf).Height
        Return m_coordinateSpace.FromPixelsHeight(pixelHeight)
    End Function

    ''' <summary>
    ''' Whitespace-only text still gets a width here, through the anchor handling in
    ''' MeasureStringInternal; the result is in scale units.
    ''' </summary>
    Public Function TextWidth(ByVal text As String) As Single
        If text Is Nothing Then text = String.Empty
        Dim sf As StringFormat = m_graphicsFactory.CreateStringFormat()
        If m_hdc <> IntPtr.Zero Then ReleaseHDC()
        Dim pixelWidth As Single = MeasureStringInternal(G, text, sf).Width
        Return m_coordinateSpace.FromPixelsWidth(pixelWidth)
    End Function


    ''' <summary>
    ''' The Scale properties pass straight to m_coordinateSpace, which decides how setting one
    ''' affects the mapping.
    ''' </summary>
    Public Property ScaleHeight() As Single
        Get
            Return m_coordinateSpace.ScaleHeight
        End Get
        Set(ByVal Value As Single)
            m_coordinateSpace.ScaleHeight = Value
        End Set
    End Property

    Public Property ScaleLeft() As Single
        Get
            Return m_coordinateSpace.ScaleLeft
        End Get
        Set(ByVal Value As Single)
            m_coordinateSpace.ScaleLeft = Value
        End Set
    End Property

    Public Property ScaleMode() As Short
        Get
            Return m_coordinateSpace.ScaleMode
        End Get
        Set(ByVal Value As Short)
            m_coordinateSpace.ScaleMode = Value
        End Set
    End Property

    Public Property ScaleTop() As Single
        Get
            Return m_coordinateSpace.ScaleTop
        End Get
        Set(ByVal Value As Single)
            m_coordinateSpace.ScaleTop = Value
        End Set
    End Property


    ''' <summary>
    ''' Width and Height are still the PictureBox defaults at this point; the real bounds are set
    ''' later by the Create methods through SetMarginBounds.
    ''' </summary>
    Public Sub New()
        m_graphicsFactory = New GraphicsFactory
        Dim r As New Rectangle(0, 0, Width, Height)
        m_coordinateSpace = New CoordinateSpace(r)
    End Sub

    Public Overridable Sub CreateHydroGraphics()
        ' When called again, the earlier bitmap and Graphics are disposed before new ones are
        ' made.
        If m_isInitialized = True Then
            m_bmp.Dispose()
            G.Dispose()
        End If

        ' A zero size falls back to the last remembered size, so the earlier drawing surface's
        ' dimensions are reused.
        If Me.Width <> 0 And Me.Height <> 0 Then
            m_preWidth = Me.Width
            m_preHeight = Me.Height
            m_bmp = New Bitmap(Me.Width, Me.Height)
        Else
            m_bmp = New Bitmap(m_preWidth, m_preHeight)
        End If

        G = Graphics.FromImage(m_bmp)
        ' Handles taken from the disposed Graphics are dropped rather than released, because that
        ' Graphics no longer exists.
        m_hdc = IntPtr.Zero
        m_hgdiBrush = IntPtr.Zero
        ' Bitmap mode: SelectBrush, DrawMode and EndDraw all skip their device-context work while
        ' this is False.
        m_IsScreenMode = False
        m_isInitialized = True
        Me.Image = m_bmp

        Dim r As New Rectangle(0, 0, m_bmp.Width, m_bmp.Height)
        ' The margin bounds match the bitmap's pixel size, so the scale maps onto the whole
        ' drawing surface.
        m_coordinateSpace.SetMarginBounds(r)
    End Sub

    ''' <summary>
    ''' Drawing goes to a new bitmap shown as Image (FloodFill reads its pixels, which a window's
    ''' are not under Mono), and EndDraw shows a copy of it. FillStyle and DrawMode reach the
    ''' device context only in this mode.
    ''' </summary>
    Public Overridable Sub CreateHydroScreenGraphics()
        ' Only G is disposed here; the previous m_bmp reference is simply replaced on the next
        ' line.
        If m_isInitialized = True Then
            G.Dispose()
            m_isInitialized = False
        End If

        ' Math.Max keeps the bitmap at least 1×1, so a control with zero size still gets a
        ' surface.
        m_bmp = New Bitmap(Math.Max(Width, 1), Math.Max(Height, 1)) : G = Graphics.FromImage(m_bmp) : Me.Image = m_bmp
        G.Clear(Color.White)
        m_hdc = IntPtr.Zero
        m_hgdiBrush = IntPtr.Zero
        m_IsScreenMode = True

        ' The margin bounds use the control size, which can be 0 even though the bitmap is at
        ' least 1×1.
        Dim r As New Rectangle(0, 0, Width, Height)
        m_coordinateSpace.SetMarginBounds(r)
        m_isInitialized = True
    End Sub

    ''' <summary>
    ''' Draws at the current position and then moves CurrentX right by the text's width in scale
    ''' units, leaving CurrentY as it is, so successive Writes continue on the same line.
    ''' </summary>
    Public Sub Write(ByRef text As String)
        Dim b As Brush = m_graphicsFactory.CreateDrawBrush(Me.ForeColor)
        Dim pixelsX As Single = m_coordinateSpace.ToPixelsX(CurrentX)
        Dim pixeksY As Single = m_coordinateSpace.ToPixelsY(CurrentY)
        If m_hdc <> IntPtr.Zero Then ReleaseHDC()
        G.DrawString(text, Font, b, pixelsX, pixeksY)
        CurrentX += m_coordinateSpace.FromPixelsWidth(G.MeasureString(text, Font).Width)
    End Sub

    ''' <summary>
    ''' Write with no item or several, as the printer takes it: the items are written as one text.
    ''' </summary>
    Public Sub Write(ByVal ParamArray items() As Object)
        ' String.Concat turns Nothing items into empty text and an empty item list into an empty
        ' string; its String result binds to the overload above.
        Write(String.Concat(items))
    End Sub

    ''' <summary>
    ''' Draws at the current position and then moves CurrentY down by the text's height, leaving
    ''' CurrentX as it is, so the next Print starts below at the same X.
    ''' </summary>
    Public Sub Print(ByRef text As String)
        Dim b As Brush = m_graphicsFactory.CreateDrawBrush(Me.ForeColor)
        Dim pixelsX As Single = m_coordinateSpace.ToPixelsX(CurrentX)
        Dim pixeksY As Single = m_coordinateSpace.ToPixelsY(CurrentY)
        If m_hdc <> IntPtr.Zero Then ReleaseHDC()
        G.DrawString(text, Font, b, pixelsX, pixeksY)
        CurrentY += m_coordinateSpace.FromPixelsHeight(G.MeasureString(text, Font).Height)
    End Sub

    ''' <summary>
    ''' Starts a new line: CurrentX goes back to 0, and CurrentY drops by the height of one line,
    ''' measured with the text "W".
    ''' </summary>
    Public Sub Print()
        CurrentX = 0
        If m_hdc <> IntPtr.Zero Then ReleaseHDC()
        CurrentY += m_coordinateSpace.FromPixelsHeight(G.MeasureString("W", Font).Height)
    End Sub


    ''' <summary>
    ''' xPos and yPos are pixels and Angle is in degrees. The angle is negated because
    ''' RotateTransform turns clockwise on a surface where y points down, so a positive Angle gives
    ''' text rising counter-clockwise. Print then draws at the moved origin, and the two undo steps
    ''' run in reverse order, so G's transform ends as it began.
    ''' </summary>
    Public Sub PrintTextAtAnAngle(ByVal Angle As Integer, ByVal xPos As Integer, ByVal yPos As Integer, ByVal Text As String)
        If m_hdc <> IntPtr.Zero Then ReleaseHDC()
        G.TranslateTransform(xPos, yPos)             ' Sets the new center and axes of the drawing to xPos and yPos
        G.RotateTransform(-Angle)              ' Sets the angle the text will print at.
        Print(Text, 0, 0)           ' Prints the text
        G.RotateTransform(Angle)               ' Puts the orientation back
        G.TranslateTransform(-xPos, -yPos)       ' Puts the center and axes back
    End Sub

    ''' <summary>
    ''' x and y are used as pixels without scale conversion, and the current position does not move.
    ''' </summary>
    Public Sub Print(ByRef text As String, ByVal x As Single, ByVal y As Single)
        Dim b As Brush = m_graphicsFactory.CreateDrawBrush(Me.ForeColor)
        If m_hdc <> IntPtr.Zero Then ReleaseHDC()
        G.DrawString(text, Font, b, x, y)
    End Sub

    Public Sub Scale()
        m_coordinateSpace.Scale()
    End Sub
    Public Sub Scale(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single)
        m_coordinateSpace.Scale(x1, y1, x2, y2)
    End Sub

    ''' <summary>
    ''' The default scale codes are passed on unchanged; m_coordinateSpace decides what they mean.
    ''' </summary>
    Public Overloads Function ScaleX(ByVal value As Single, Optional ByVal fromScale As Short = 8, Optional ByVal toScale As Short = -1) As Single
        Return m_coordinateSpace.ScaleX(value, fromScale, toScale)
    End Function

    Public Overloads Function ScaleY(ByVal value As Single, Optional ByVal fromScale As Short = 8, Optional ByVal toScale As Short = -1) As Single
        Return m_coordinateSpace.ScaleY(value, fromScale, toScale)
    End Function

    ''' <summary>
    ''' Draws from the current position: a relative start with offset (0, 0) means CurrentX and
    ''' CurrentY.
    ''' </summary>
    Public Sub Line(ByVal x2 As Single, ByVal y2 As Single, Optional ByVal color As Integer = -1)
        If color = -1 Then
            Line(True, 0, 0, False, x2, y2, ForeColor, False, False)
        Else
            Line(True, 0, 0, False, x2, y2, color, False, False)
        End If
    End Sub

    Public Sub Line(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, Optional ByVal color As Integer = -1, Optional ByVal box As Boolean = False, Optional ByVal fill As Boolean = False)
        Line(False, x1, y1, False, x2, y2, color, box, fill)
    End Sub

    ''' <summary>
    ''' Box and fill are taken as VB6 passes them, so a 0 or 1 in their place binds here.
    ''' </summary>
    Public Sub Line(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double, Optional ByVal color As Integer = -1, Optional ByVal box As Object = False, Optional ByVal fill As Object = False)
        ' With Option Strict Off, box and fill convert to Boolean when passed on, so 0 becomes
        ' False and any other number becomes True.
        Line(False, CType(x1, Single), CType(y1, Single), False, CType(x2, Single), CType(y2, Single), color, box, fill)
    End Sub

    ''' <summary>
    ''' Each vertex is converted from scale units to pixels. color is an OLE color, translated by
    ''' ColorTranslator.FromOle. The caller's array is only read.
    ''' </summary>
    Public Sub FillPolygon(ByRef points() As PointF, ByVal color As Integer)
        Dim pixelPoints(points.Length - 1) As PointF
        For i As Integer = 0 To points.Length - 1
            pixelPoints(i).X = m_coordinateSpace.ToPixelsX(points(i).X)
            pixelPoints(i).Y = m_coordinateSpace.ToPixelsY(points(i).Y)
        Next
        If m_hdc <> IntPtr.Zero Then ReleaseHDC()
        Using polygonBrush As New SolidBrush(ColorTranslator.FromOle(color))
            G.FillPolygon(polygonBrush, pixelPoints)
        End Using
    End Sub

    ''' <summary>
    ''' x1 and y1 go to DrawImage as pixels, without scale conversion.
    ''' </summary>
    Public Sub PaintPicture(ByVal picture As Image, ByVal x1 As Single, ByVal y1 As Single)
        If m_hdc <> IntPtr.Zero Then ReleaseHDC()
        G.DrawImage(picture, x1, y1)
    End Sub

    ''' <summary>
    ''' ForeColor is kept as an OLE color integer in the factory, and NetForeColor converts it to
    ''' and from a Color; both properties read and write the same value.
    ''' </summary>
    Public Property ForeColor() As Integer
        Get
            Return m_graphicsFactory.ForeColor
        End Get
        Set(ByVal value As Integer)
            m_graphicsFactory.ForeColor = value
        End Set
    End Property

    Public Property NetForeColor() As Color
        Get
            Return ColorTranslator.FromOle(m_graphicsFactory.ForeColor)
        End Get
        Set(ByVal value As Color)
            m_graphicsFactory.ForeColor = ColorTranslator.ToOle(value)
        End Set
    End Property

    Public Sub PSet(ByVal x As Single, ByVal y As Single)
        PSet(False, x, y, -1)
    End Sub

    Public Sub PSet(ByVal x As Single, ByVal y As Single, ByVal color As Integer)
        PSet(False, x, y, color)
    End Sub

    ''' <summary>
    ''' A color of -1 means ForeColor. With relativeStart, the point is an offset from the current
    ''' position, and the position then moves to the plotted point.
    ''' </summary>
    Public Sub PSet(ByVal relativeStart As Boolean, ByVal x As Single, ByVal y As Single, ByVal color As Integer)
        If color = -1 Then
            color = ForeColor
        End If

        If relativeStart Then
            x += CurrentX
            y += CurrentY
        End If

        CurrentX = x
        CurrentY = y

        ' CInt rounds to the nearest whole pixel, with halves going to the even neighbor.
        Dim pixelsX As Integer = CInt(m_coordinateSpace.ToPixelsX(x))
        Dim pixelsY As Integer = CInt(m_coordinateSpace.ToPixelsY(y))
        If m_hdc <> IntPtr.Zero Then ReleaseHDC()

        ' With width 1, a 1×1 bitmap is drawn to set exactly one pixel. Otherwise a one-pixel-long
        ' line is drawn with the factory pen for this color.
        If DrawWidth = 1 Then
            Dim bmp As New Bitmap(1, 1)
            bmp.SetPixel(0, 0, ColorTranslator.FromOle(color))
            G.DrawImage(bmp, pixelsX, pixelsY)
            bmp.Dispose()
        Else
            Dim p As Pen = m_graphicsFactory.CreateDrawPen(color)
            G.DrawLine(p, pixelsX, pixelsY, pixelsX + 1, pixelsY)
        End If
    End Sub

    Public Sub Line(ByVal relativeStart As Boolean, ByVal x1 As Single, ByVal y1 As Single, ByVal relativeEnd As Boolean, ByVal x2 As Single, ByVal y2 As Single, Optional ByVal color As Integer = -1, Optional ByVal box As Boolean = False, Optional ByVal fill As Boolean = False)
        If color = -1 Then
            color = ForeColor
        End If

        ' The start is shifted first, so a relative end is measured from the actual start. For
        ' example, with CurrentX 10, x1 5 and x2 3, both relative, the start is 15, the end is 18,
        ' and CurrentX becomes 18.
        If relativeStart Then
            x1 += CurrentX
            y1 += CurrentY
        End If

        If relativeEnd Then
            x2 += x1
            y2 += y1
        End If

        CurrentX = x2
        CurrentY = y2
        If m_hdc <> IntPtr.Zero Then ReleaseHDC()

        ' A filled box uses the line color for its interior. An unfilled box is first painted with
        ' the factory's fill brush, which follows FillStyle and FillColor, and then outlined.
        If box Then
            Dim rect As RectangleF = CalculateBoxBounds(x1, y1, x2, y2)
            If fill Then
                Dim fillBrush As Brush = m_graphicsFactory.CreateDrawBrush(color)
                G.FillRectangle(fillBrush, rect)
            Else
                Dim fillBrush As Brush = m_graphicsFactory.CreateFillBrush()
                G.FillRectangle(fillBrush, rect)

                Dim outlinePen As Pen = m_graphicsFactory.CreateDrawPen(color)
                G.DrawRectangle(outlinePen, rect.X, rect.Y, rect.Width, rect.Height)
            End If
        Else
            Dim p1, p2 As PointF
            p1.X = m_coordinateSpace.ToPixelsX(x1)
            p1.Y = m_coordinateSpace.ToPixelsY(y1)
            p2.X = m_coordinateSpace.ToPixelsX(x2)
            p2.Y = m_coordinateSpace.ToPixelsY(y2)
            ' A line shorter than one pixel in both directions is stretched one pixel to the right
            ' so that it still marks a dot.
            If Math.Abs(p1.X - p2.X) < 1 AndAlso Math.Abs(p1.Y - p2.Y) < 1 Then p2.X += 1
            Dim p As Pen = m_graphicsFactory.CreateDrawPen(color)
            G.DrawLine(p, p1, p2)
        End If
    End Sub

    Public Property DrawStyle() As Short
        Get
            Return m_graphicsFactory.DrawStyle
        End Get
        Set(ByVal value As Short)
            m_graphicsFactory.DrawStyle = value
        End Set
    End Property

    Public Property DrawWidth() As Short
        Get
            Return m_graphicsFactory.DrawWidth
        End Get
        Set(ByVal value As Short)
            m_graphicsFactory.DrawWidth = value
        End Set
    End Property

    ''' <summary>
    ''' Converts both corners to pixels and normalizes them, so corners given in any order produce a
    ''' positive width and height. For example, pixel corners (50, 40) and (10, 20) give X 10, Y 20,
    ''' width 40 and height 20.
    ''' </summary>
    Private Function CalculateBoxBounds(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single,
            ByVal y2 As Single) As RectangleF
        x1 = m_coordinateSpace.ToPixelsX(x1)
        y1 = m_coordinateSpace.ToPixelsY(y1)
        x2 = m_coordinateSpace.ToPixelsX(x2)
        y2 = m_coordinateSpace.ToPixelsY(y2)
        Dim result As RectangleF
        result.X = Math.Min(x1, x2)
        result.Y = Math.Min(y1, y2)
        result.Width = Math.Abs(x2 - x1)
        result.Height = Math.Abs(y2 - y1)
        Return result
    End Function

    Public Property CurrentX() As Single
        Get
            Return m_coordinateSpace.CurrentX
        End Get
        Set(ByVal Value As Single)
            m_coordinateSpace.CurrentX = Value
        End Set
    End Property

    Public Property CurrentY() As Single
        Get
            Return m_coordinateSpace.CurrentY
        End Get
        Set(ByVal Value As Single)
            m_coordinateSpace.CurrentY = Value
        End Set
    End Property

    Private Function CalculateCircleBounds(
            ByVal x As Single, ByVal y As Single,
            ByVal radius As Single, ByVal aspect As Single) As RectangleF
        ' A negative radius raises an error before anything is drawn.
        If radius < 0 Then Err.Raise(380)
        ' The radius is converted as a horizontal distance. An aspect of 1 or more keeps the
        ' vertical radius at px and narrows the horizontal radius: with px 100 and aspect 2, rx is
        ' 50 and ry is 100. An aspect between 0 and 1 flattens the shape: aspect 0.5 gives rx 100
        ' and ry 50.
        Dim px As Single = m_coordinateSpace.ToPixelsWidth(radius)
        Dim rx, ry As Single
        If aspect > 0 Then
            If aspect >= 1 Then
                rx = px / aspect
                ry = px
            Else
                rx = px
                ry = px * aspect
            End If
        Else
            ' A negative aspect always takes the flattening formula by its magnitude, so aspect -2
            ' gives rx px and ry 2×px. A zero aspect also lands here and gives ry 0.
            aspect = -aspect
            rx = px
            ry = px * aspect
        End If
        rx = Math.Abs(rx)
        ry = Math.Abs(ry)

        Dim result As RectangleF

        Dim centerX, centerY As Single
        centerX = m_coordinateSpace.ToPixelsX(x)
        centerY = m_coordinateSpace.ToPixelsY(y)
        result.X = centerX - rx
        result.Y = centerY - ry
        result.Width = rx * 2
        result.Height = ry * 2

        Return result
    End Function

    ''' <summary>
    ''' NaN as the default angle means the angle was not given.
    ''' </summary>
    Public Sub Circle(ByVal x As Single, ByVal y As Single, ByVal radius As Single, Optional ByVal color As Integer = -1, Optional ByVal startAngle As Single = Single.NaN, Optional ByVal endAngle As Single = Single.NaN, Optional ByVal aspect As Single = 1)
        Circle(False, x, y, radius, color, startAngle, endAngle, aspect)
    End Sub

    ''' <summary>
    ''' The Double arguments are narrowed to Single; NaN stays NaN, so an omitted angle still counts
    ''' as omitted.
    ''' </summary>
    Public Sub Circle(ByVal x As Double, ByVal y As Double, ByVal radius As Double, Optional ByVal color As Integer = -1, Optional ByVal startAngle As Double = Double.NaN, Optional ByVal endAngle As Double = Double.NaN, Optional ByVal aspect As Double = 1)
        Circle(False, CSng(x), CSng(y), CSng(radius), color, CSng(startAngle), CSng(endAngle), CSng(aspect))
    End Sub

    Public Sub Circle(ByVal relativeStart As Boolean, ByVal x As Single, ByVal y As Single, ByVal radius As Single, Optional ByVal color As Integer = -1, Optional ByVal startAngle As Single = Single.NaN, Optional ByVal endAngle As Single = Single.NaN, Optional ByVal aspect As Single = 1)
        ' Angles are in radians and must be below 2π in magnitude, or an error is raised.
        ' Comparisons with NaN are False, so omitted angles pass this check.
        If Math.Abs(startAngle) >= 2 * Math.PI Or Math.Abs(endAngle) >= 2 * Math.PI Then
            Err.Raise(380)
        End If

        ' A zero radius returns before the current position moves.
        If radius = 0 Then Exit Sub
        If relativeStart Then
            x += CurrentX
            y += CurrentY
        End If
        CurrentX = x
        CurrentY = y
        If color = -1 Then
            color = ForeColor
        End If
        Dim boundRect As RectangleF = CalculateCircleBounds(x, y, radius, aspect)

        If m_hdc <> IntPtr.Zero Then ReleaseHDC()
        ' With no angles given, the whole ellipse is painted with the fill brush and then
        ' outlined.
        If Single.IsNaN(startAngle) And Single.IsNaN(endAngle) Then
            Dim fillBrush As Brush = m_graphicsFactory.CreateFillBrush()
            G.FillEllipse(fillBrush, boundRect)
            Dim p As Pen = m_graphicsFactory.CreateDrawPen(color)
            G.DrawEllipse(p, boundRect)
            Return
        End If

        ' When only one angle is given, the other one is taken as 0.
        If Single.IsNaN(startAngle) Then startAngle = 0
        If Single.IsNaN(endAngle) Then endAngle = 0
        Dim s As Single = ToDegree(startAngle)
        Dim e As Single = CalculateSweep(startAngle, endAngle)

        ' The sign of an angle only marks a radius line to that end; a pie is filled only when
        ' both ends carry one.
        If startAngle < 0 AndAlso endAngle < 0 Then
            Dim fillBrush As Brush = m_graphicsFactory.CreateFillBrush()
            G.FillPie(fillBrush, _
                boundRect.X, boundRect.Y, boundRect.Width, boundRect.Height,
                s, e)
        End If
        Dim arcPen As Pen = m_graphicsFactory.CreateDrawPen(color)
        G.DrawArc(arcPen, boundRect, s, e)

        ' Center of the ellipse in pixels, where the radius lines start.
        Dim cx As Single = boundRect.X + boundRect.Width / 2
        Dim cy As Single = boundRect.Y + boundRect.Height / 2
        If startAngle < 0 Then
            Dim p As PointF = PointOnCircle(boundRect, startAngle)
            G.DrawLine(arcPen, cx, cy, p.X, p.Y)
        End If

        If endAngle < 0 Then
            Dim p As PointF = PointOnCircle(boundRect, endAngle)
            G.DrawLine(arcPen, cx, cy, p.X, p.Y)
        End If

    End Sub




    ''' <summary>
    ''' Finds where the ray at the given angle meets the ellipse. The angle is mirrored as in
    ''' ToDegree, so the point agrees with DrawArc's ends. Using slope m = tan(angle), x = rx·ry /
    ''' √(rx²m² + ry²), and the sign of x flips in the left half-turn. For example, radius 10 and
    ''' angle -π/4 mirror to 7π/4, so m is -1, x is about 7.07 and y about -7.07: up and to the
    ''' right on screen.
    ''' </summary>
    Private Function PointOnCircle(ByVal rect As RectangleF, ByVal angle As Single) As PointF
        Dim result As PointF
        Dim rx, ry, cx, cy As Single
        rx = rect.Width / 2
        ry = rect.Height / 2
        cx = rect.X + rx
        cy = rect.Y + ry

        angle = CSng(2 * Math.PI) - Math.Abs(angle)
        Dim m As Single = CType(Math.Tan(angle), Single)
        Dim x As Single = CType(Math.Sqrt(rx * rx * ry * ry / (rx * rx * m * m + ry * ry)), Single)
        If Math.PI / 2 < angle AndAlso angle < 3 * Math.PI / 2 Then
            x = -x
        End If
        result.X = cx + x
        result.Y = cy + x * m
        Return result
    End Function

    ''' <summary>
    ''' GDI+ measures arc angles clockwise in degrees on a y-down surface, so the radian magnitude
    ''' is mirrored as 2π - |angle| before conversion. For example, π/2 becomes 270°, the top of the
    ''' ellipse, and 0 becomes 360°.
    ''' </summary>
    Private Function ToDegree(ByVal angle As Single) As Single
        angle = CSng(2 * Math.PI) - Math.Abs(angle)
        Return CType(angle * 180 / Math.PI, Single)
    End Function

    ''' <summary>
    ''' The sweep is always negative, so GDI+ traces counter-clockwise on screen from start to end.
    ''' For example, 0 to π/2 maps to 360° and 270°, giving a sweep of -90. The reverse, π/2 to 0,
    ''' gives 360 - 270 - 360 = -270. Equal angles give -360, a full ellipse.
    ''' </summary>
    Private Function CalculateSweep(ByVal startAngle As Single, ByVal endAngle As Single) As Single
        Dim result As Single
        Dim start As Single = ToDegree(startAngle)
        Dim [end] As Single = ToDegree(endAngle)
        If start > [end] Then
            result = [end] - start
        Else
            result = [end] - start - 360
        End If
        Return result
    End Function

    Public Property ScaleWidth() As Single
        Get
            Return m_coordinateSpace.ScaleWidth
        End Get
        Set(ByVal Value As Single)
            m_coordinateSpace.ScaleWidth = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting FillColor also reapplies the brush to the device context in screen mode.
    ''' </summary>
    Public Property FillColor() As Integer
        Get
            Return m_graphicsFactory.FillColor
        End Get
        Set(ByVal value As Integer)
            m_graphicsFactory.FillColor = value
            SelectBrush()
        End Set
    End Property

    ''' <summary>
    ''' Does nothing unless G exists and screen mode is on. Reading hdc here takes G's device
    ''' context, which the next drawing call gives back. Each branch selects the new brush and
    ''' deletes the object that was selected before.
    ''' </summary>
    Private Sub SelectBrush()
        Const DC_BRUSH As Integer = 18
        'ms-help://MS.VSCC.v90/MS.MSDNQTR.v90.en/gdi/brushes_13dk.htm()
        If G Is Nothing OrElse Not m_IsScreenMode Then Exit Sub
        Select Case m_graphicsFactory.FillStyle
            Case VB6Constants.VbFSSolid, VB6Constants.VbFSTransparent
                m_hgdiBrush = APIs.GetStockObject(DC_BRUSH)
                APIs.DeleteObject(APIs.SelectObject(hdc, m_hgdiBrush))
                APIs.SetDCBrushColor(hdc, m_graphicsFactory.FillColor)
            ' Hatched fill styles pass FillStyle minus 2 as the hatch index. Styles outside both
            ' cases leave the device context unchanged.
            Case VB6Constants.VbHorizontalLine To VB6Constants.VbDiagonalCross
                m_hgdiBrush = APIs.CreateHatchBrush(m_graphicsFactory.FillStyle - 2, m_graphicsFactory.FillColor)
                APIs.DeleteObject(APIs.SelectObject(hdc, m_hgdiBrush))
        End Select
    End Sub

    Public Property FillStyle() As Integer
        Get
            Return m_graphicsFactory.FillStyle
        End Get
        Set(ByVal value As Integer)
            m_graphicsFactory.FillStyle = value
            SelectBrush()
        End Set
    End Property

    ''' <summary>
    ''' The font properties below all keep their state in m_graphicsFactory.
    ''' </summary>
    Public Property Font() As Font
        Get
            Return m_graphicsFactory.Font
        End Get
        Set(ByVal value As Font)
            m_graphicsFactory.Font = value
        End Set
    End Property

    Public Property FontBold() As Boolean
        Get
            Return m_graphicsFactory.FontBold
        End Get
        Set(ByVal value As Boolean)
            m_graphicsFactory.FontBold = value
        End Set
    End Property

    Public ReadOnly Property FontCount() As Short
        Get
            Return m_graphicsFactory.FontCount
        End Get
    End Property

    Public Property FontItalic() As Boolean
        Get
            Return m_graphicsFactory.FontItalic
        End Get
        Set(ByVal value As Boolean)
            m_graphicsFactory.FontItalic = value
        End Set
    End Property

    Public Property FontName() As String
        Get
            Return m_graphicsFactory.FontName
        End Get
        Set(ByVal value As String)
            m_graphicsFactory.FontName = value
        End Set
    End Property

    ''' <summary>
    ''' As the Default property, it lets code index the control directly to get a font name.
    ''' </summary>
    Public ReadOnly Default Property Fonts(ByVal index As Integer) As String
        Get
            Return m_graphicsFactory.Fonts(index)
        End Get
    End Property

    Public Property FontSize() As Single
        Get
            Return m_graphicsFactory.FontSize
        End Get
        Set(ByVal value As Single)
            m_graphicsFactory.FontSize = value
        End Set
    End Property

    Public Property FontStrikethru() As Boolean
        Get
            Return m_graphicsFactory.FontStrikethru
        End Get
        Set(ByVal value As Boolean)
            m_graphicsFactory.FontStrikethru = value
        End Set
    End Property

    Public Property FontTransparent() As Boolean
        Get
            Return m_graphicsFactory.FontTransparent
        End Get
        Set(ByVal value As Boolean)
            m_graphicsFactory.FontTransparent = value
        End Set
    End Property

    Public Property FontUnderline() As Boolean
        Get
            Return m_graphicsFactory.FontUnderline
        End Get
        Set(ByVal value As Boolean)
            m_graphicsFactory.FontUnderline = value
        End Set
    End Property

    Public Property DrawMode() As Integer
        Get
            Return m_DrawMode
        End Get
        Set(ByVal Value As Integer)
            ' The value goes to the device context through SetROP2 only in screen mode; it is
            ' stored in every case, so the getter returns it.
            If Not G Is Nothing And m_IsScreenMode Then APIs.SetROP2(hdc, Value)
            m_DrawMode = Value
        End Set
    End Property

    ''' <summary>
    ''' Device context taken from G, cached here until ReleaseHDC; IntPtr.Zero means none is held.
    ''' </summary>
    Private m_hdc As IntPtr = IntPtr.Zero
    Public ReadOnly Property hdc() As IntPtr
        Get
            ' The first read takes and caches a handle, and later reads return the same one until
            ' ReleaseHDC runs.
            If m_hdc = IntPtr.Zero Then
                m_hdc = NativeMethods.Gdi32.GetHdc(G, Me.Image)
            End If
            Return m_hdc
        End Get
    End Property


    ''' <summary>
    ''' Clearing m_hdc after giving the handle back is what lets the next read of hdc take a new
    ''' one.
    ''' </summary>
    Protected Sub ReleaseHDC()
        If m_hdc <> IntPtr.Zero Then
            G.ReleaseHdc()
            m_hdc = IntPtr.Zero
        End If
    End Sub

    ''' <summary>
    ''' Set True only by CreateHydroScreenGraphics; it gates SelectBrush, DrawMode and EndDraw.
    ''' </summary>
    Protected m_IsScreenMode As Boolean = False
    ''' <summary>
    ''' GDI brush chosen by SelectBrush; EndDraw deletes it.
    ''' </summary>
    Protected m_hgdiBrush As IntPtr = IntPtr.Zero

    ''' <summary>
    ''' Copies the screen-mode drawing into a fresh bitmap and shows it as Image. In bitmap mode, Image
    ''' already holds the drawing, so there is nothing to do.
    ''' </summary>
    Public Overridable Sub EndDraw()
        If (m_IsScreenMode = False) Then
            Exit Sub
        End If

        ' The copy is sized like the control, or like the last remembered size when the control is
        ' zero-sized.
        If Me.Width <> 0 And Me.Height <> 0 Then
            m_preWidth = Me.Width
            m_preHeight = Me.Height
            m_bmp = New Bitmap(Me.Width, Me.Height)
        Else
            m_bmp = New Bitmap(m_preWidth, m_preHeight)
        End If

        Dim bmpGraphics As Graphics = Graphics.FromImage(m_bmp)
        ' The Me.hdc argument below then takes a new device context from G to copy from.
        If m_hdc <> IntPtr.Zero Then ReleaseHDC()
        ' Copies m_preWidth by m_preHeight pixels from G's device context, starting at the origin,
        ' into the new bitmap's device context.
        APIs.BitBlt(NativeMethods.Gdi32.GetHdc(bmpGraphics, m_bmp), 0, 0, m_preWidth, m_preHeight, Me.hdc, 0, 0, 13369376)
        ' The destination device context must be given back before its Graphics is disposed.
        bmpGraphics.ReleaseHdc()
        bmpGraphics.Dispose()
        ' Gives back G's device context, which Me.hdc took for the copy.
        If m_hdc <> IntPtr.Zero Then ReleaseHDC()
        If m_hgdiBrush <> IntPtr.Zero Then
            APIs.DeleteObject(m_hgdiBrush)
            m_hgdiBrush = IntPtr.Zero
        End If
        ' G still draws on the earlier bitmap, so Image shows a snapshot until the next EndDraw.
        Me.Image = m_bmp
    End Sub
End Class
