Module APIs

    '=========================================================================================================================
    'APIs dealing with GDI
    '=========================================================================================================================
    Public Declare Function SetDCBrushColor Lib "gdi32" (ByVal hdc As IntPtr, ByVal crColor As Integer) As Integer
    Public Declare Function SetROP2 Lib "gdi32" (ByVal hdc As IntPtr, ByVal fnDrawMode As Integer) As Integer
    Public Declare Function SelectObject Lib "gdi32" (ByVal hdc As IntPtr, ByVal hgdiobj As IntPtr) As IntPtr
    Public Declare Function GetStockObject Lib "gdi32" (ByVal fnObject As IntPtr) As IntPtr
    Public Declare Function GetROP2 Lib "gdi32" (ByVal hdc As Integer) As Integer
    Public Declare Function BitBlt Lib "gdi32" (ByVal hdcDest As IntPtr, ByVal nXDest As Integer, ByVal nYDest As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hdcSrc As IntPtr, ByVal nXSrc As Integer, ByVal nYSrc As Integer, ByVal dwRop As Integer) As Boolean
    ''' <summary>
    ''' The returned brush must be freed with DeleteObject. Restore the previous SelectObject result
    ''' first, because a brush still selected into a DC should not be deleted. clrref is 0x00BBGGRR,
    ''' so pure red is &amp;HFF.
    ''' </summary>
    Public Declare Function CreateHatchBrush Lib "gdi32" (ByVal fnStyle As Integer, ByVal clrref As Integer) As IntPtr
    Public Declare Function DeleteObject Lib "gdi32" (ByVal hObject As IntPtr) As Boolean

    ''' <summary>
    ''' Stock object index for GetStockObject. SetDCBrushColor only changes fills while this
    ''' DC_BRUSH object is selected into the device context.
    ''' </summary>
    Public Const DC_BRUSH As Integer = &H12
    ''' <summary>
    ''' BitBlt raster operation that copies source pixels unchanged.
    ''' </summary>
    Public Const SRCCOPY As Integer = &HCC0020
    ''' <summary>
    ''' Values for the fnStyle parameter of CreateHatchBrush.
    ''' </summary>
    Public Const HS_HORIZONTAL As Integer = 0
    Public Const HS_VERTICAL As Integer = 1
    Public Const HS_FDIAGONAL As Integer = 2
    Public Const HS_BDIAGONAL As Integer = 3
    Public Const HS_CROSS As Integer = 4
    Public Const HS_DIAGCROSS As Integer = 5

End Module
