''' <summary>
''' Sends the base picture box's drawing into an in-memory metafile instead of the screen, then
''' paints that metafile stretched to the control's size. CreateHydroGraphics must run before
''' OnPaint: it builds the metafile against the device context from hdc and points G at it. OnPaint
''' disposes G, which ends the recording, so further drawing needs a new CreateHydroGraphics call.
''' </summary>
Public Class WMFHydroPictureBox
    Inherits HydroPictureBox


    Dim memBuffer As New System.IO.MemoryStream
    Dim metaFile As Imaging.Metafile

    Public Overrides Sub Cls()
        If Not (G Is Nothing) Then G.Clear(Me.BackColor)

    End Sub

    Protected Overrides Sub OnPaint(ByVal pe As PaintEventArgs)

        If Not (G Is Nothing) Then G.Dispose() : G = Nothing

        pe.Graphics.DrawImage(metaFile, 0, 0, Me.Width, Me.Height)

    End Sub

    Public Overrides Sub CreateHydroGraphics()
        If Not (G Is Nothing) Then G.Dispose()
        Dim tempBitmap As New Bitmap(Me.Width, Me.Height)
        G = Graphics.FromImage(tempBitmap)

        Dim destHDC As IntPtr = hdc


        Dim frameRect As New RectangleF(0.0F, 0.0F, CType(Me.Width, Single), CType(Me.Height, Single))

        If Not (metaFile Is Nothing) Then metaFile.Dispose()
        ' Emptying the shared stream makes each new metafile record from scratch rather than
        ' append to the previous one.
        memBuffer.SetLength(0)
        metaFile = New Imaging.Metafile(memBuffer, destHDC, frameRect, Imaging.MetafileFrameUnit.Pixel)

        ReleaseHDC()
        If Not (G Is Nothing) Then G.Dispose()
        tempBitmap.Dispose()

        G = Graphics.FromImage(metaFile)
        G.PageUnit = GraphicsUnit.Pixel

        m_hgdiBrush = IntPtr.Zero
        m_IsScreenMode = False
        m_isInitialized = True

        Dim bounds2 As New Rectangle(0, 0, Me.Width, Me.Height)
        ' The margin bounds use the same full-control pixel size as the metafile frame.
        MyBase.m_coordinateSpace.SetMarginBounds(bounds2)


    End Sub

    Public Overrides Sub CreateHydroScreenGraphics()

        Exit Sub

    End Sub

    Public Overrides Sub EndDraw()

    End Sub


End Class
