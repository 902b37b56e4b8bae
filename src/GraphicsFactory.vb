''' <summary>
''' Keeps drawing settings as small integer codes and OLE colour values, and turns them on demand
''' into GDI+ pens, brushes and string formats. Callers set properties such as DrawStyle, DrawWidth,
''' FillStyle and FillColor, then call a Create method, which builds a new object from the current
''' values on each call and leaves its disposal to the caller. The font is held as one Font object.
''' Each style, size or name change replaces it and disposes the previous one, so a Font read
''' earlier from the Font property must not be used afterwards. Out-of-range codes and sizes are
''' rejected through Err.Raise before any field changes.
''' </summary>
Friend Class GraphicsFactory
    Private m_drawStyle As Short = 0
    Private m_drawWidth As Short = 1
    Private m_fillColor As Integer = 0
    ''' <summary>
    ''' Style 1 means a transparent fill, so CreateFillBrush returns an invisible brush until
    ''' FillStyle is set to 0 or 2–7.
    ''' </summary>
    Private m_fillStyle As Integer = 1
    ''' <summary>
    ''' Owned by this instance: the style, size and name setters dispose it when they build its
    ''' replacement.
    ''' </summary>
    Private m_font As Font = New Font("Arial", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
    Private m_fontTransparent As Boolean = True
    Private m_foreColor As Integer = 0
    Private m_rightToLeft As Boolean = False

    ''' <summary>
    ''' The colour is an OLE value with red in the low byte, so 255 gives pure red and &amp;HFF0000
    ''' gives pure blue; each call returns a new brush.
    ''' </summary>
    Public Function CreateDrawBrush(ByVal color As Integer) As Brush
        Dim drawBrush As SolidBrush = New SolidBrush(ColorTranslator.FromOle(color))

        Return drawBrush
    End Function

    ''' <summary>
    ''' Width comes from DrawWidth, and the DrawStyle dash pattern applies only at width 1, so
    ''' DrawStyle 2 with DrawWidth 3 still draws a solid line. Both ends get round caps.
    ''' </summary>
    Public Function CreateDrawPen(ByVal color As Integer) As Pen
        Dim drawPen As Pen = New Pen(ColorTranslator.FromOle(color), DrawWidth)

        If DrawWidth <> 1 Then
            drawPen.DashStyle = Drawing2D.DashStyle.Solid
        Else
            Select Case DrawStyle
                Case 0
                    drawPen.DashStyle = Drawing2D.DashStyle.Solid
                Case 1
                    drawPen.DashStyle = Drawing2D.DashStyle.Dash
                Case 2
                    drawPen.DashStyle = Drawing2D.DashStyle.Dot
                Case 3
                    drawPen.DashStyle = Drawing2D.DashStyle.DashDot
                Case 4
                    drawPen.DashStyle = Drawing2D.DashStyle.DashDotDot
            End Select
        End If

        drawPen.StartCap = Drawing2D.LineCap.Round
        drawPen.EndCap = Drawing2D.LineCap.Round

        Return drawPen
    End Function

    ''' <summary>
    ''' FillStyle 0 gives a solid FillColor brush, 1 a fully transparent solid brush, and 2–7 a
    ''' hatch in FillColor over a transparent background. For example, FillStyle 6 yields a cross
    ''' hatch through which the underlying pixels show.
    ''' </summary>
    Public Function CreateFillBrush() As Brush
        Dim brushColor As Color

        If FillStyle = 1 Then
            brushColor = Color.Transparent
        Else
            brushColor = ColorTranslator.FromOle(FillColor)
        End If

        If FillStyle = 0 OrElse FillStyle = 1 Then
            Dim fillBrush As SolidBrush = New SolidBrush(brushColor)

            Return fillBrush
        Else
            Dim hatch As Drawing2D.HatchStyle = CType(0, Drawing2D.HatchStyle)

            Select Case FillStyle
                Case 2
                    hatch = Drawing2D.HatchStyle.Horizontal
                    Exit Select
                Case 3
                    hatch = Drawing2D.HatchStyle.Vertical
                    Exit Select
                Case 4
                    hatch = Drawing2D.HatchStyle.ForwardDiagonal
                    Exit Select
                Case 5
                    hatch = Drawing2D.HatchStyle.BackwardDiagonal
                    Exit Select
                Case 6
                    hatch = Drawing2D.HatchStyle.Cross
                    Exit Select
                Case 7
                    hatch = Drawing2D.HatchStyle.DiagonalCross
                    Exit Select
            End Select

            Dim patternBrush As Drawing2D.HatchBrush = New Drawing2D.HatchBrush(hatch, brushColor, Color.Transparent)

            Return patternBrush
        End If
    End Function

    Public Function CreateStringFormat() As StringFormat
        ' Works on a clone so the shared GenericTypographic instance is not altered; only the
        ' right-to-left flag differs from it.
        Dim format As StringFormat = CType(StringFormat.GenericTypographic.Clone(), StringFormat)

        If m_rightToLeft Then
            format.FormatFlags = format.FormatFlags Or StringFormatFlags.DirectionRightToLeft

            Return format
        Else
            format.FormatFlags = format.FormatFlags And Not StringFormatFlags.DirectionRightToLeft

            Return format
        End If
    End Function

    ''' <summary>
    ''' Sets or clears one style bit and returns the result; clearing Bold from Bold Or Italic
    ''' returns Italic.
    ''' </summary>
    Private Function MakeFontStyle(ByVal style As FontStyle, ByVal fontStyleBit As FontStyle, ByVal value As Boolean) As FontStyle
        If value Then
            style = style Or fontStyleBit

            Return style
        Else
            style = CType(CInt(style) And (Not CInt(fontStyleBit)), FontStyle)

            Return style
        End If
    End Function

    Private Sub SetFontStyle(ByVal fontStyleBit As FontStyle, ByVal value As Boolean)
        Dim style As FontStyle = MakeFontStyle(m_font.Style, fontStyleBit, value)

        ' If the family cannot render the requested combination, the change is dropped and the
        ' current font stays, so the matching getter still reports the old value.
        If m_font.FontFamily.IsStyleAvailable(style) Then
            Dim newFont As Font = New Font(FontName, FontSize, style)
            m_font.Dispose()
            m_font = newFont
        End If
    End Sub

    Public Property DrawStyle() As Short
        Get
            Return m_drawStyle
        End Get
        Set(ByVal value As Short)
            ' Accepts 0–4, the codes that CreateDrawPen maps to dash styles.
            If value < 0 OrElse value > 4 Then
                Err.Raise(380)
            End If

            m_drawStyle = value
        End Set
    End Property

    Public Property DrawWidth() As Short
        Get
            Return m_drawWidth
        End Get
        Set(ByVal value As Short)
            If value <= 0 Then
                Err.Raise(380)
            End If

            m_drawWidth = value
        End Set
    End Property

    Public Property FillColor() As Integer
        Get
            Return m_fillColor
        End Get
        Set(ByVal value As Integer)
            m_fillColor = value
        End Set
    End Property

    Public Property FillStyle() As Integer
        Get
            Return m_fillStyle
        End Get
        Set(ByVal value As Integer)
            ' Accepts 0–7: the solid, transparent and six hatch cases handled in CreateFillBrush.
            If value < 0 OrElse value > 7 Then
                Err.Raise(380)
            End If

            m_fillStyle = value
        End Set
    End Property

    Public Property Font() As Font
        Get
            Return m_font
        End Get
        Set(ByVal value As Font)
            If value Is Nothing Then
                Err.Raise(380)
            End If

            ' The old font is disposed only when it differs in value from the new one. The
            ' caller's font is stored as is, and later style, size or name changes dispose it.
            If Not m_font.Equals(value) Then
                m_font.Dispose()
            End If

            m_font = value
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

    Public ReadOnly Property FontCount() As Short
        Get
            Return CShort(FontFamily.Families.Length)
        End Get
    End Property

    Public Property FontItalic() As Boolean
        Get
            Return m_font.Italic
        End Get
        Set(ByVal value As Boolean)
            SetFontStyle(FontStyle.Italic, value)
        End Set
    End Property

    Public Property FontName() As String
        Get
            Return m_font.Name
        End Get
        Set(ByVal value As String)
            ' Builds the nearest style the new family supports, starting from Regular and adding
            ' bold, italic, underline and strikeout as the current font has them. Where the family
            ' lacks that combination, the bit is flipped instead, so a bold font moved to a family
            ' with no bold face ends up regular. These settings are read from the old font, which
            ' is replaced only at the end.
            Try
                Dim family As FontFamily = New FontFamily(value)
                Dim style As FontStyle = FontStyle.Regular

                style = MakeFontStyle(style, FontStyle.Bold, FontBold)
                If Not family.IsStyleAvailable(style) Then
                    style = MakeFontStyle(style, FontStyle.Bold, Not FontBold)
                End If

                style = MakeFontStyle(style, FontStyle.Italic, FontItalic)
                If Not family.IsStyleAvailable(style) Then
                    style = MakeFontStyle(style, FontStyle.Italic, Not FontItalic)
                End If

                style = MakeFontStyle(style, FontStyle.Underline, FontUnderline)
                If Not family.IsStyleAvailable(style) Then
                    style = MakeFontStyle(style, FontStyle.Underline, Not FontUnderline)
                End If

                style = MakeFontStyle(style, FontStyle.Strikeout, FontStrikethru)
                If Not family.IsStyleAvailable(style) Then
                    style = MakeFontStyle(style, FontStyle.Strikeout, Not FontStrikethru)
                End If

                Dim newFont As Font = New Font(family, FontSize, style)
                m_font.Dispose()
                m_font = newFont
            Catch ex As System.ArgumentException
                m_font.Dispose()
                m_font = CType(SystemFonts.DefaultFont.Clone(), Font)
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Returns the name of the installed family at index; an index outside 0 to FontCount - 1
    ''' throws.
    ''' </summary>
    Default Public ReadOnly Property Fonts(ByVal index As Integer) As String
        Get
            Return FontFamily.Families(index).Name
        End Get
    End Property

    Public Property FontSize() As Single
        Get
            Return m_font.SizeInPoints
        End Get
        Set(ByVal value As Single)
            ' Zero, negative and tiny sizes up to 0.0001 are rejected; otherwise the font is
            ' rebuilt at the new point size with the same name and style.
            If value <= 0.0001 Then
                Err.Raise(380)
            End If

            Dim newFont As Font = New Font(m_font.Name, value, m_font.Style)
            m_font.Dispose()
            m_font = newFont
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

    Public Property FontTransparent() As Boolean
        Get
            Return m_fontTransparent
        End Get
        Set(ByVal value As Boolean)
            m_fontTransparent = value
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

    Public Property ForeColor() As Integer
        Get
            Return m_foreColor
        End Get
        Set(ByVal value As Integer)
            m_foreColor = value
        End Set
    End Property

    ''' <summary>
    ''' Read by CreateStringFormat to set or clear the right-to-left flag.
    ''' </summary>
    Public Property RightToLeft() As Boolean
        Get
            Return m_rightToLeft
        End Get
        Set(ByVal value As Boolean)
            m_rightToLeft = value
        End Set
    End Property
End Class
