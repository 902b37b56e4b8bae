''' <summary>
''' The VB6-style scale of a HydroPictureBox: a drawing area in pixels (the margin bounds) seen
''' through a scale mode (twips, pixels, inches ... or a user scale set by Scale or the Scale*
''' properties), with the current drawing position in scale units.
''' </summary>
Public Class CoordinateSpace
    Private m_bounds As Rectangle
    Private m_scaleMode As Short = 1
    Private m_scaleLeft, m_scaleTop As Single
    Private m_scaleWidth, m_scaleHeight As Single
    Public CurrentX As Single
    Public CurrentY As Single

    Public Sub New(ByVal bounds As Rectangle)
        m_bounds = bounds
        ResetToMode()
    End Sub

    ''' <summary>
    ''' Twips in one unit of each fixed scale mode (twips, points, pixels, characters, inches, mm,
    ''' cm, himetric), horizontally; characters are 240 twips high.
    ''' </summary>
    Private Shared Function TwipsPerUnit(ByVal mode As Short, ByVal vertical As Boolean) As Single
        Select Case mode
            Case 2 : Return 20
            Case 3 : Return 1440.0F / 96
            Case 4 : Return IIf(vertical, 240, 120)
            Case 5 : Return 1440
            Case 6 : Return 1440 / 25.4F
            Case 7 : Return 1440 / 2.54F
            Case 8 : Return 1440 / 2540.0F
            Case Else : Return 1
        End Select
    End Function

    Private Sub ResetToMode()
        If m_scaleMode = 0 Then Exit Sub
        m_scaleLeft = 0
        m_scaleTop = 0
        m_scaleWidth = m_bounds.Width * TwipsPerUnit(3, False) / TwipsPerUnit(m_scaleMode, False)
        m_scaleHeight = m_bounds.Height * TwipsPerUnit(3, True) / TwipsPerUnit(m_scaleMode, True)
    End Sub

    Public Sub SetMarginBounds(ByVal bounds As Rectangle)
        m_bounds = bounds
        ResetToMode()
    End Sub

    Public Property ScaleMode() As Short
        Get
            Return m_scaleMode
        End Get
        Set(ByVal value As Short)
            m_scaleMode = value
            ResetToMode()
        End Set
    End Property

    Public Property ScaleLeft() As Single
        Get
            Return m_scaleLeft
        End Get
        Set(ByVal value As Single)
            m_scaleLeft = value
            m_scaleMode = 0
        End Set
    End Property

    Public Property ScaleTop() As Single
        Get
            Return m_scaleTop
        End Get
        Set(ByVal value As Single)
            m_scaleTop = value
            m_scaleMode = 0
        End Set
    End Property

    Public Property ScaleWidth() As Single
        Get
            Return m_scaleWidth
        End Get
        Set(ByVal value As Single)
            m_scaleWidth = value
            m_scaleMode = 0
        End Set
    End Property

    Public Property ScaleHeight() As Single
        Get
            Return m_scaleHeight
        End Get
        Set(ByVal value As Single)
            m_scaleHeight = value
            m_scaleMode = 0
        End Set
    End Property

    ''' <summary>
    ''' Back to twips, with the origin at the top left.
    ''' </summary>
    Public Sub Scale()
        ScaleMode = 1
    End Sub

    ''' <summary>
    ''' A user scale whose top left corner is (x1, y1) and bottom right corner (x2, y2).
    ''' </summary>
    Public Sub Scale(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single)
        m_scaleMode = 0
        m_scaleLeft = x1
        m_scaleTop = y1
        m_scaleWidth = x2 - x1
        m_scaleHeight = y2 - y1
    End Sub

    ''' <summary>
    ''' A horizontal length in one scale mode converted to another; -1 is the current mode.
    ''' </summary>
    Public Function ScaleX(ByVal value As Single, ByVal fromScale As Short, ByVal toScale As Short) As Single
        Return FromPixels(ToPixels(value, fromScale, False), toScale, False)
    End Function

    Public Function ScaleY(ByVal value As Single, ByVal fromScale As Short, ByVal toScale As Short) As Single
        Return FromPixels(ToPixels(value, fromScale, True), toScale, True)
    End Function

    Private Function ToPixels(ByVal value As Single, ByVal mode As Short, ByVal vertical As Boolean) As Single
        If mode = -1 Then mode = m_scaleMode
        If mode = 0 Then
            If vertical Then Return value * m_bounds.Height / m_scaleHeight
            Return value * m_bounds.Width / m_scaleWidth
        End If
        Return value * TwipsPerUnit(mode, vertical) / TwipsPerUnit(3, vertical)
    End Function

    Private Function FromPixels(ByVal value As Single, ByVal mode As Short, ByVal vertical As Boolean) As Single
        If mode = -1 Then mode = m_scaleMode
        If mode = 0 Then
            If vertical Then Return value * m_scaleHeight / m_bounds.Height
            Return value * m_scaleWidth / m_bounds.Width
        End If
        Return value * TwipsPerUnit(3, vertical) / TwipsPerUnit(mode, vertical)
    End Function

    Public Function ToPixelsX(ByVal x As Single) As Single
        Return m_bounds.Left + (x - m_scaleLeft) * m_bounds.Width / m_scaleWidth
    End Function

    Public Function ToPixelsY(ByVal y As Single) As Single
        Return m_bounds.Top + (y - m_scaleTop) * m_bounds.Height / m_scaleHeight
    End Function

    Public Function ToPixelsWidth(ByVal width As Single) As Single
        Return Math.Abs(width * m_bounds.Width / m_scaleWidth)
    End Function

    ''' <summary>
    ''' A length in pixels in scale units, signed as the scale runs (negative on an upward axis).
    ''' </summary>
    Public Function FromPixelsWidth(ByVal width As Single) As Single
        Return width * m_scaleWidth / m_bounds.Width
    End Function

    Public Function FromPixelsHeight(ByVal height As Single) As Single
        Return height * m_scaleHeight / m_bounds.Height
    End Function
End Class
