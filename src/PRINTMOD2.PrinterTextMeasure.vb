Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility
Partial Module PRINTMOD2
	Public Function CreateStringFormatFromPrinter(ByRef printer As VB6.Printer) As StringFormat
		Dim sf As StringFormat
		sf = StringFormat.GenericTypographic.Clone()
		If printer.RightToLeft Then
			sf.FormatFlags = sf.FormatFlags Or StringFormatFlags.DirectionRightToLeft
		Else
			' The flag is cleared explicitly, so left-to-right printers never get right-to-left
			' text.
			sf.FormatFlags = sf.FormatFlags And (Not StringFormatFlags.DirectionRightToLeft)
		End If
		Return sf
	End Function

	' fix MeasureString returning an incorrect value when passed a string containing only spaces. For
	' details, see https://msdn.microsoft.com/en-us/library/system.drawing.graphics.measurestring.aspx.
	' to do this, we add a non-blank character to the end then subtract the width of the space character
	' from the result. If use a "w" as the additional character per MSDN. and add this to the end of the
	' string desired. Return the result which is guaranteed to be accurate for a string containing leading,
	' trailing, or only spaces.
	' Note: there are cases where returning the exact size is desirable but, because VB6's TextWidth returns
	' specific results that are used in CodeStream even for blank strings, are important to maintain
	' compatibility. (If in the future the compatibility is dropped or removed, this should be revisited. In
	' that case, we'd want to ensure e.g., StormApp_common's HydroPictureBox.TextWidth is updated.)
	Private Function MeasureStringInternal(ByRef g As Graphics, ByRef line As String, ByRef format As StringFormat, ByRef printer As VB6.Printer) As SizeF
		' VB Trim strips only spaces, so empty and all-space lines take this path; an empty line
		' returns about zero width.
		If (Trim(line).Length = 0) Then
			Dim additionalCharacter As String = My.Resources.StormApp_W
			Dim extendedLine As String = line + additionalCharacter
			' determine the width of the additional character
			Dim additionalWidth As SizeF = g.MeasureString(additionalCharacter, printer.Font, Int32.MaxValue, format)
			' calculate the width of the extended string
			Dim extendedWidth As SizeF = g.MeasureString(extendedLine, printer.Font, Int32.MaxValue, format)
			' subtract the additional characters width from the returned value and assign it to the output
			extendedWidth.Width = extendedWidth.Width - additionalWidth.Width
			' Only the width is adjusted. For example, if spaces plus the extra character measure
			' 30 and the character alone measures 12, the result is 18.
			Return extendedWidth
		Else
			' A layout width of Int32.MaxValue keeps the text from wrapping, so the result is one
			' line's width.
			Return g.MeasureString(line, printer.Font, Int32.MaxValue, format)
		End If
	End Function

	Public Function TextWidthInPrinter(ByRef g As Graphics, ByRef line As String, ByRef format As StringFormat, ByRef printer As VB6.Printer) As Single
		Dim size As Single
		size = MeasureStringInternal(g, line, format, printer).Width
		' The measured width is taken as pixels and converted to the printer's current ScaleMode.
		Return printer.ScaleX(size, VB6.ScaleModeConstants.vbPixels, printer.ScaleMode)
	End Function

	''' <summary>
	''' This overload ignores g and format and returns the picture box's own TextWidth units.
	''' </summary>
	Public Function TextWidthInPrinter(ByRef g As Graphics, ByRef line As String, ByRef format As StringFormat, ByRef pictureBoxControl As HydroPictureBox) As Single
		Dim size As Single
		size = pictureBoxControl.TextWidth(line)
		Return size
	End Function

End Module
