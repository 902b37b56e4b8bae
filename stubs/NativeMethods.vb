' Stands in for the Windows DLL functions that Storm declares and reaches (gdi32, user32, winmm,
' hhctrl.ocx), which Mono cannot call, doing their work with System.Drawing and WinForms. Storm's
' Declare lines are replaced by one-line functions that call these.
'
' Device contexts: Storm takes an hdc from a Graphics (HydroPictureBox.hdc, EndDraw). It does so
' through Gdi32.GetHdc(graphics, image), which registers the hdc with the image that the Graphics
' draws on. The state that GDI keeps in a device context (the selected brush, the DC brush colour,
' the raster operation) is kept per Graphics, so it lasts from one GetHdc to the next as it does on
' a window's device context. FloodFill and BitBlt work on the registered images' pixels.

Imports System.Drawing.Imaging
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices

Namespace NativeMethods

    Public NotInheritable Class Gdi32
        Private Const DC_BRUSH As Integer = 18
        Private Const WHITE_BRUSH As Integer = 0
        Private Const R2_COPYPEN As Integer = 13
        ' Stock objects get handles StockBase + index; brushes made by CreateHatchBrush count up from BrushBase.
        Private Const StockBase As Integer = &H100
        Private Const BrushBase As Integer = &H1000

        ''' <summary>What GDI keeps in one device context.</summary>
        Private Class DeviceContext
            Public Image As Image
            Public Brush As IntPtr = New IntPtr(StockBase + WHITE_BRUSH)
            Public DCBrushColor As Integer = &HFFFFFF
            Public Rop2 As Integer = R2_COPYPEN
        End Class

        ''' <summary>A hatch brush: a GDI hatch style (0 to 5) and an RGB colour.</summary>
        Private Class HatchBrush
            Public Style As Integer
            Public Color As Integer
        End Class

        Private Shared ReadOnly s_byGraphics As New ConditionalWeakTable(Of Graphics, DeviceContext)
        Private Shared ReadOnly s_byHdc As New Dictionary(Of IntPtr, DeviceContext)
        Private Shared ReadOnly s_brushes As New Dictionary(Of IntPtr, HatchBrush)
        Private Shared s_nextBrush As Integer = BrushBase

        Private Sub New()
        End Sub

        ''' <summary>Graphics.GetHdc, registering the hdc with the image the Graphics draws on.</summary>
        Public Shared Function GetHdc(ByVal g As Graphics, ByVal image As Image) As IntPtr
            Dim hdc As IntPtr = g.GetHdc()
            Dim dc As DeviceContext = s_byGraphics.GetValue(g, Function(key) New DeviceContext())
            dc.Image = image
            s_byHdc(hdc) = dc
            Return hdc
        End Function

        Private Shared Function Find(ByVal hdc As IntPtr) As DeviceContext
            Dim dc As DeviceContext = Nothing
            s_byHdc.TryGetValue(hdc, dc)
            Return dc
        End Function

        Public Shared Function GetStockObject(ByVal fnObject As IntPtr) As IntPtr
            Return New IntPtr(StockBase + fnObject.ToInt32())
        End Function

        Public Shared Function CreateHatchBrush(ByVal fnStyle As Integer, ByVal clrref As Integer) As IntPtr
            s_nextBrush += 1
            Dim h As New IntPtr(s_nextBrush)
            s_brushes(h) = New HatchBrush With {.Style = fnStyle, .Color = clrref}
            Return h
        End Function

        ''' <summary>Selects a brush into the device context and returns the one it replaces.</summary>
        Public Shared Function SelectObject(ByVal hdc As IntPtr, ByVal hgdiobj As IntPtr) As IntPtr
            Dim dc As DeviceContext = Find(hdc)
            If dc Is Nothing Then Return IntPtr.Zero
            Dim previous As IntPtr = dc.Brush
            dc.Brush = hgdiobj
            Return previous
        End Function

        ''' <summary>Frees a brush made by CreateHatchBrush; stock objects are left alone, as GDI does.</summary>
        Public Shared Function DeleteObject(ByVal hObject As IntPtr) As Boolean
            s_brushes.Remove(hObject)
            Return True
        End Function

        ''' <summary>Sets the colour of the DC brush (the stock object DC_BRUSH) and returns the previous one.</summary>
        Public Shared Function SetDCBrushColor(ByVal hdc As IntPtr, ByVal crColor As Integer) As Integer
            Dim dc As DeviceContext = Find(hdc)
            If dc Is Nothing Then Return -1
            Dim previous As Integer = dc.DCBrushColor
            dc.DCBrushColor = crColor
            Return previous
        End Function

        ''' <summary>Sets how FloodFill combines its brush with the pixels (R2_ codes 1 to 16) and returns the previous mode.</summary>
        Public Shared Function SetROP2(ByVal hdc As IntPtr, ByVal fnDrawMode As Integer) As Integer
            Dim dc As DeviceContext = Find(hdc)
            If dc Is Nothing Then Return 0
            Dim previous As Integer = dc.Rop2
            If fnDrawMode >= 1 AndAlso fnDrawMode <= 16 Then dc.Rop2 = fnDrawMode
            Return previous
        End Function

        ''' <summary>Copies a block of pixels from one device context's image to another's (the copy operation, SRCCOPY).</summary>
        Public Shared Function BitBlt(ByVal hdcDest As IntPtr, ByVal nXDest As Integer, ByVal nYDest As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hdcSrc As IntPtr, ByVal nXSrc As Integer, ByVal nYSrc As Integer, ByVal dwRop As Integer) As Boolean
            Dim dest As DeviceContext = Find(hdcDest)
            Dim src As DeviceContext = Find(hdcSrc)
            If dest Is Nothing OrElse src Is Nothing OrElse dest.Image Is Nothing OrElse src.Image Is Nothing Then Return False
            Using g As Graphics = Graphics.FromImage(dest.Image)
                g.CompositingMode = Drawing2D.CompositingMode.SourceCopy
                g.DrawImage(src.Image, New Rectangle(nXDest, nYDest, nWidth, nHeight), New Rectangle(nXSrc, nYSrc, nWidth, nHeight), GraphicsUnit.Pixel)
            End Using
            Return True
        End Function

        ''' <summary>
        ''' Fills, with the selected brush, the area around (x, y) (pixels) that is bounded by the
        ''' colour crColor: every pixel reached from (x, y) through pixels of another colour. The
        ''' brush is combined with each pixel by the device context's raster operation. Returns 0
        ''' when (x, y) is outside the image or already of colour crColor.
        ''' </summary>
        Public Shared Function FloodFill(ByVal hdc As IntPtr, ByVal x As Integer, ByVal y As Integer, ByVal crColor As Integer) As Integer
            Dim dc As DeviceContext = Find(hdc)
            If dc Is Nothing Then Return 0
            Dim bmp As Bitmap = TryCast(dc.Image, Bitmap)
            If bmp Is Nothing OrElse x < 0 OrElse y < 0 OrElse x >= bmp.Width OrElse y >= bmp.Height Then Return 0

            Dim w As Integer = bmp.Width
            Dim h As Integer = bmp.Height
            Dim data As BitmapData = bmp.LockBits(New Rectangle(0, 0, w, h), ImageLockMode.ReadWrite, PixelFormat.Format32bppArgb)
            Dim pixels(w * h - 1) As Integer
            For row As Integer = 0 To h - 1
                Marshal.Copy(data.Scan0 + row * data.Stride, pixels, row * w, w)
            Next

            Dim border As Integer = ColorTranslator.FromOle(crColor).ToArgb() And &HFFFFFF
            Dim result As Integer = 0
            If (pixels(y * w + x) And &HFFFFFF) <> border Then
                ' Scan-line fill: each span of the area is found once, then the rows above and below it.
                Dim inside(w * h - 1) As Boolean
                Dim seeds As New Stack(Of Point)
                seeds.Push(New Point(x, y))
                While seeds.Count > 0
                    Dim p As Point = seeds.Pop()
                    Dim i As Integer = p.Y * w
                    If inside(i + p.X) OrElse (pixels(i + p.X) And &HFFFFFF) = border Then Continue While
                    Dim x1 As Integer = p.X
                    While x1 > 0 AndAlso Not inside(i + x1 - 1) AndAlso (pixels(i + x1 - 1) And &HFFFFFF) <> border
                        x1 -= 1
                    End While
                    Dim x2 As Integer = p.X
                    While x2 < w - 1 AndAlso Not inside(i + x2 + 1) AndAlso (pixels(i + x2 + 1) And &HFFFFFF) <> border
                        x2 += 1
                    End While
                    For xx As Integer = x1 To x2
                        inside(i + xx) = True
                        If p.Y > 0 Then seeds.Push(New Point(xx, p.Y - 1))
                        If p.Y < h - 1 Then seeds.Push(New Point(xx, p.Y + 1))
                    Next
                End While
                For yy As Integer = 0 To h - 1
                    For xx As Integer = 0 To w - 1
                        Dim k As Integer = yy * w + xx
                        If inside(k) Then
                            Dim rgb As Integer = Combine(dc.Rop2, BrushPixel(dc, xx, yy), pixels(k) And &HFFFFFF)
                            pixels(k) = rgb Or &HFF000000
                        End If
                    Next
                Next
                result = 1
            End If

            For row As Integer = 0 To h - 1
                Marshal.Copy(pixels, row * w, data.Scan0 + row * data.Stride, w)
            Next
            bmp.UnlockBits(data)
            Return result
        End Function

        ''' <summary>The brush's colour at a pixel, as 0xRRGGBB (the Color.ToArgb order).</summary>
        Private Shared Function BrushPixel(ByVal dc As DeviceContext, ByVal x As Integer, ByVal y As Integer) As Integer
            Dim hatch As HatchBrush = Nothing
            If s_brushes.TryGetValue(dc.Brush, hatch) Then
                ' Hatch lines every 8 pixels, in the brush colour; between them the background (white).
                Dim onLine As Boolean
                Select Case hatch.Style
                    Case 0 : onLine = y Mod 8 = 0
                    Case 1 : onLine = x Mod 8 = 0
                    Case 2 : onLine = (x - y + 8 * 4096) Mod 8 = 0
                    Case 3 : onLine = (x + y) Mod 8 = 0
                    Case 4 : onLine = x Mod 8 = 0 OrElse y Mod 8 = 0
                    Case Else : onLine = (x - y + 8 * 4096) Mod 8 = 0 OrElse (x + y) Mod 8 = 0
                End Select
                Return If(onLine, ColorTranslator.FromOle(hatch.Color).ToArgb() And &HFFFFFF, &HFFFFFF)
            End If
            If dc.Brush = New IntPtr(StockBase + DC_BRUSH) Then Return ColorTranslator.FromOle(dc.DCBrushColor).ToArgb() And &HFFFFFF
            ' The stock brushes 0 to 4 run from white to black.
            Select Case dc.Brush.ToInt32() - StockBase
                Case 1 : Return &HC0C0C0
                Case 2 : Return &H808080
                Case 3 : Return &H404040
                Case 4 : Return 0
            End Select
            Return &HFFFFFF
        End Function

        ''' <summary>
        ''' The binary raster operation: code - 1 is a truth table over (pen bit, destination bit),
        ''' bit 3 for (1, 1), bit 2 for (1, 0), bit 1 for (0, 1), bit 0 for (0, 0). 13 copies the pen;
        ''' 10 (not xor) gives the pen on white.
        ''' </summary>
        Private Shared Function Combine(ByVal rop2 As Integer, ByVal pen As Integer, ByVal dest As Integer) As Integer
            Dim t As Integer = rop2 - 1
            Dim r As Integer = 0
            If (t And 8) <> 0 Then r = r Or (pen And dest)
            If (t And 4) <> 0 Then r = r Or (pen And Not dest)
            If (t And 2) <> 0 Then r = r Or (Not pen And dest)
            If (t And 1) <> 0 Then r = r Or (Not pen And Not dest)
            Return r And &HFFFFFF
        End Function
    End Class

    Public NotInheritable Class User32
        Private Const IDC_HAND As Integer = 32649

        Private Sub New()
        End Sub

        ''' <summary>Brings the window's form to the front and activates it. Returns 1, or 0 for a handle that is no form.</summary>
        Public Shared Function SetForegroundWindow(ByVal hwnd As IntPtr) As IntPtr
            Dim f As Form = TryCast(Control.FromHandle(hwnd), Form)
            If f Is Nothing Then Return IntPtr.Zero
            If Form.ActiveForm IsNot f Then f.Activate()
            Return New IntPtr(1)
        End Function

        ''' <summary>With hInstance 0, a system cursor: the handle returned is the cursor's number (IDC_HAND, IDC_ARROW, ...).</summary>
        Public Shared Function LoadCursor(ByVal hInstance As Integer, ByVal lpCursorName As Integer) As Integer
            Return lpCursorName
        End Function

        ''' <summary>
        ''' Shows the cursor over the control under the mouse pointer (the hand for IDC_HAND, the
        ''' arrow otherwise), until another cursor is set. Returns the previous cursor's handle.
        ''' </summary>
        Public Shared Function SetCursor(ByVal hCursor As Integer) As Integer
            Dim target As Control = Nothing
            For Each f As Form In Application.OpenForms
                If f.Visible AndAlso f.Bounds.Contains(Control.MousePosition) AndAlso (target Is Nothing OrElse f Is Form.ActiveForm) Then target = f
            Next
            If target Is Nothing Then Return 0
            Dim child As Control = target.GetChildAtPoint(target.PointToClient(Control.MousePosition))
            While child IsNot Nothing
                target = child
                child = target.GetChildAtPoint(target.PointToClient(Control.MousePosition))
            End While
            Dim previous As Integer = If(target.Cursor Is Cursors.Hand, IDC_HAND, 32512)
            target.Cursor = If(hCursor = IDC_HAND, Cursors.Hand, Cursors.Default)
            Return previous
        End Function
    End Class

    Public NotInheritable Class Winmm
        Private Sub New()
        End Sub

        ''' <summary>There is no sound device: nothing is played, and 0 (not played) is returned.</summary>
        Public Shared Function sndPlaySound(ByVal lpszSoundName As String, ByVal uFlags As Integer) As Integer
            Return 0
        End Function
    End Class

    Public NotInheritable Class HHCtrl
        Private Sub New()
        End Sub

        ''' <summary>There is no help viewer: nothing is shown, and 0 (no help window) is returned.</summary>
        Public Shared Function HtmlHelp(ByVal hwndCaller As Integer, ByVal pszFile As String, ByVal uCommand As Integer, ByVal dwData As Integer) As Integer
            Return 0
        End Function
    End Class

End Namespace
