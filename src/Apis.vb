''' <summary>
''' Exposes GDI routines from NativeMethods.Gdi32 as read-only Func delegate fields that callers
''' invoke like plain functions, alongside a directly declared GetROP2 and constants for the stock
''' DC brush, the copy raster operation and hatch styles.
''' </summary>
Module APIs

    '=========================================================================================================================
    'APIs dealing with GDI
    '=========================================================================================================================
    Public ReadOnly SetDCBrushColor As Func(Of IntPtr, Integer, Integer) = AddressOf NativeMethods.Gdi32.SetDCBrushColor
    Public ReadOnly SetROP2 As Func(Of IntPtr, Integer, Integer) = AddressOf NativeMethods.Gdi32.SetROP2
    Public ReadOnly SelectObject As Func(Of IntPtr, IntPtr, IntPtr) = AddressOf NativeMethods.Gdi32.SelectObject
    Public ReadOnly GetStockObject As Func(Of IntPtr, IntPtr) = AddressOf NativeMethods.Gdi32.GetStockObject
    ''' <summary>
    ''' Bound with a Declare statement rather than a delegate field, so calls go straight to gdi32
    ''' without passing through NativeMethods.Gdi32.
    ''' </summary>
    Public Declare Function GetROP2 Lib "gdi32" (ByVal hdc As IntPtr) As Integer
    Public ReadOnly BitBlt As Func(Of IntPtr, Integer, Integer, Integer, Integer, IntPtr, Integer, Integer, Integer, Boolean) = AddressOf NativeMethods.Gdi32.BitBlt
    Public ReadOnly CreateHatchBrush As Func(Of Integer, Integer, IntPtr) = AddressOf NativeMethods.Gdi32.CreateHatchBrush
    Public ReadOnly DeleteObject As Func(Of IntPtr, Boolean) = AddressOf NativeMethods.Gdi32.DeleteObject

    ''' <summary>
    ''' Stock-object index to pass to GetStockObject; once selected, the DC brush's colour is set
    ''' with SetDCBrushColor.
    ''' </summary>
    Public Const DC_BRUSH As Integer = &H12
    Public Const SRCCOPY As Integer = &HCC0020
    ''' <summary>
    ''' Hatch-style values for the first argument of CreateHatchBrush; each brush it creates must be
    ''' freed with DeleteObject.
    ''' </summary>
    Public Const HS_HORIZONTAL As Integer = 0
    Public Const HS_VERTICAL As Integer = 1
    Public Const HS_FDIAGONAL As Integer = 2
    Public Const HS_BDIAGONAL As Integer = 3
    Public Const HS_CROSS As Integer = 4
    Public Const HS_DIAGCROSS As Integer = 5

End Module
