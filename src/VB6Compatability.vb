''' <summary>
''' Conversions between pixels, twips (1/1440 inch, 15 per pixel at 96 dpi) and a VB6 user scale
''' given by its origin, its extent in user units and its extent in pixels.
''' </summary>
Module VB6Compatability
    ''' <summary>
    ''' Fixed at 15, the ratio at 96 dpi. The twip conversions below use it whatever the display's
    ''' real resolution, so 10 pixels always give 150 twips.
    ''' </summary>
    Private Const TwipsPerPixel As Single = 15

    Public Function PixelsToTwipsX(ByVal x As Double) As Double
        Return x * TwipsPerPixel
    End Function

    Public Function PixelsToTwipsY(ByVal y As Double) As Double
        Return y * TwipsPerPixel
    End Function

    Public Function TwipsToPixelsX(ByVal x As Double) As Double
        Return x / TwipsPerPixel
    End Function

    Public Function TwipsToPixelsY(ByVal y As Double) As Double
        Return y / TwipsPerPixel
    End Function

    ''' <summary>
    ''' Takes the offset from the scale's left edge and multiplies it by pixels per user unit. With
    ''' scaleLeft 0, scaleWidth 108 and pixelWidth 1080, x 54 lands at pixel 540. A negative
    ''' scaleWidth flips the direction, and a zero one gives an infinite or NaN result rather than
    ''' an error.
    ''' </summary>
    Public Function ToPixelsUserX(ByVal x As Double, ByVal scaleLeft As Double, ByVal scaleWidth As Double, ByVal pixelWidth As Double) As Double
        Return (x - scaleLeft) * pixelWidth / scaleWidth
    End Function

    Public Function ToPixelsUserY(ByVal y As Double, ByVal scaleTop As Double, ByVal scaleHeight As Double, ByVal pixelHeight As Double) As Double
        Return (y - scaleTop) * pixelHeight / scaleHeight
    End Function

    Public Function ToPixelsUserHeight(ByVal height As Double, ByVal scaleHeight As Double, ByVal pixelHeight As Double) As Double
        Return height * pixelHeight / scaleHeight
    End Function

    ''' <summary>
    ''' Inverse of ToPixelsUserX: on that same scale, pixel 540 gives back 54.
    ''' </summary>
    Public Function FromPixelsUserX(ByVal x As Double, ByVal scaleLeft As Double, ByVal scaleWidth As Double, ByVal pixelWidth As Double) As Double
        Return scaleLeft + x * scaleWidth / pixelWidth
    End Function

    Public Function FromPixelsUserY(ByVal y As Double, ByVal scaleTop As Double, ByVal scaleHeight As Double, ByVal pixelHeight As Double) As Double
        Return scaleTop + y * scaleHeight / pixelHeight
    End Function

    Public Function FromPixelsUserWidth(ByVal width As Double, ByVal scaleWidth As Double, ByVal pixelWidth As Double) As Double
        Return width * scaleWidth / pixelWidth
    End Function

    Public Function FromPixelsUserHeight(ByVal height As Double, ByVal scaleHeight As Double, ByVal pixelHeight As Double) As Double
        Return height * scaleHeight / pixelHeight
    End Function

    ' Positions and lengths on a picture between its scale and pixels.
    <System.Runtime.CompilerServices.Extension()>
    Public Function XFromUserModeToPixels(ByVal Pic As HydroPictureBox, ByVal width As Single) As Single
        ' ScaleLeft is taken off first, so the result is a pixel offset from the picture's left
        ' edge and not just a converted length.
        Return Pic.ScaleX(width - Pic.ScaleLeft, Pic.ScaleMode, VB6Constants.vbPixels)
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function YFromUserModeToPixels(ByVal Pic As HydroPictureBox, ByVal height As Single) As Single
        Return Pic.ScaleY(height - Pic.ScaleTop, Pic.ScaleMode, VB6Constants.vbPixels)
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function HeightFromPixelsToUserMode(ByVal Pic As HydroPictureBox, ByVal height As Single) As Single
        ' Math.Abs keeps the height non-negative whatever sign the conversion gives, as on a scale
        ' whose top value is greater than its bottom.
        Return Math.Abs(Pic.ScaleY(height, VB6Constants.vbPixels, Pic.ScaleMode))
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function WidthFromPixelsToUserMode(ByVal Pic As HydroPictureBox, ByVal width As Single) As Single
        ' There is no Math.Abs here, so the width keeps whatever sign the conversion returns.
        Return Pic.ScaleX(width, VB6Constants.vbPixels, Pic.ScaleMode)
    End Function
End Module
