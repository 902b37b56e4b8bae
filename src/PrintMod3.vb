Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module PrintMod3
	Private X As Short
	Private Y As Short
	Private LineCount As Short
	Private PageNo As Short
	Private Text As String
    Private Text3 As String
    Private LIDLen As Single
    Private CharC As Short
    Private CountMe As Short
    Private CurrentYBak As Single
    Private Sta As Single 'variable rarely used to store a temp location on a tape
    Private StaF As Single 'variable rarely used to store a temp location on a tape
    Private StaH As Short 'variable rarely used to store a temp location on a tape


	Public Sub HHPolygon(ByRef HHPrinter As Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer, ByRef points() As PointF, ByVal color As Integer)
		
		Dim intWidth As Single
		Dim intHeight As Single
		Dim left_Renamed As Single
		Dim top_Renamed As Single
		
		
		' Save the current scale before switching to pixels, so the page can be put back in its
		' caller's units after drawing.
		left_Renamed = HHPrinter.ScaleLeft
		top_Renamed = HHPrinter.ScaleTop
		intWidth = HHPrinter.ScaleWidth
		intHeight = HHPrinter.ScaleHeight
		
		
		'convert everythign to pixels first to make calcs easier and to avoid duplicate lines at the
		'seam of changing from twips to pixels
		'the external scalemode should not change once the picturebox starts taking up a specific physical
		'area on a form. If you change the scalemode, the physical size of the picturebox will change
		Dim pt As Integer
		' This overwrites the caller's points array in place with pixel values, and then with
		' offsets from the shape's bounding box.
		For pt = 0 To points.Length - 1
			' ScaleX converts a length, not a position, so subtract ScaleLeft first. For example,
			' with ScaleLeft 100 and x 250, the length 150 is converted.
			points(pt).x = HHPrinter.ScaleX(points(pt).x - HHPrinter.ScaleLeft, HHPrinter.ScaleMode, VB6Constants.vbPixels)
			points(pt).y = HHPrinter.ScaleY(points(pt).y - HHPrinter.ScaleTop, HHPrinter.ScaleMode, VB6Constants.vbPixels)
		Next 
		
		With HHPrinter
			.ScaleMode = VB6Constants.vbPixels
			
			Dim rec As RectangleF = CalcRoundBox(points)
			
			' A Bitmap cannot have zero width or height, so flat shapes get at least one pixel.
			If rec.Width < 1 Then
				rec.Width = 1
			End If
			If rec.Height < 1 Then
				rec.Height = 1
			End If
			
			
			Call NormalizeRectangle(rec)
			
			
			'move the shape all all the way to the upper left hand corner
			For pt = 0 To points.Length - 1
				points(pt).x = points(pt).x - rec.Left
				points(pt).y = points(pt).y - rec.Top
			Next 
			
			Using bm As New Bitmap(CInt(rec.Width), CInt(rec.Height))
				Using gr As Graphics = Graphics.FromImage(bm)
					Using br As New SolidBrush(ColorTranslator.FromOle(color))
						gr.FillPolygon(br, points)
					End Using
					
					
					.PaintPicture(bm, rec.Left, rec.Top, rec.Width, rec.Height)
				End Using 'gr disposing
			End Using 'bm disposing
			
		End With 'the printer
		
		'set the scalemode of the picturebox to the original dimensions
		'this allows for the code to call lines, polygon...etc after a polygon and
		'use the original coordinates
		HHPrinter.Scale(left_Renamed, top_Renamed, left_Renamed + intWidth, top_Renamed + intHeight)
	End Sub
	
	Public Sub HHPolygon(ByRef pictureBoxControl As HydroPictureBox, ByRef points() As PointF, ByVal color As Integer)
		pictureBoxControl.FillPolygon(points, color)
	End Sub
End Module
