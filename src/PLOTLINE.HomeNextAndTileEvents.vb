' Moves the PLOTLINE form's selection among plotted lines and pans its horizontal window.
' LineIndex is a 1-based position in LINUM, valid from 1 to LOP, and PlotLineNo always holds
' LINUM(LineIndex). Each handler that changes either value calls Plot afterwards to redraw. The
' Image1 tiles work as shortcuts that pick a line by its LINUM value. While ZoomOn is set, their
' mouse moves and releases are passed on to the Pic handlers as if made over Pic.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class PLOTLINE
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Returns the selection to the first LINUM entry. If it is already there, the handler beeps
	''' and skips the redraw, so Plot does not run again for nothing.
	''' </summary>
	Private Sub HOMEBUT_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles HOMEBUT.Click
		If LineIndex = 1 Then
			Beep()
			Exit Sub
		Else
			LineIndex = 1
			PlotLineNo = LINUM(LineIndex)
		End If
		Plot()
	End Sub
	''' <summary>
	''' Pans the plot window without changing its width. The scroll value places SX2 relative to
	''' InitialScrollSX2, so the position is absolute and does not build up across calls.
	''' </summary>
	Private Sub HScroll1_Change(ByVal newScrollValue As Integer)
		Dim temp As Single
		
		' While Change is 1, a scroll change is ignored: SX1 and SX2 stay as they are and no
		' redraw happens.
		If Change = 1 Then
			Exit Sub
		End If
		
		' The width is read from the current window, and SX1 is set again from it below, so the
		' span stays the same from call to call.
		temp = SX2 - SX1
		
		' Each scroll unit moves the window by 1% of its width. Example: SX1=0, SX2=50,
		' InitialScrollSX2=50 and newScrollValue=20 give temp=50, SX2=50+20*0.01*50=60 and SX1=10.
		' A value of 0 puts SX2 back at InitialScrollSX2, and negative values pan left of it.
		SX2 = InitialScrollSX2 + newScrollValue * 0.01 * temp
		SX1 = SX2 - temp
		
		Plot()
		
	End Sub
	''' <summary>
	''' One handler serves all 101 tiles, _Image1_0 to _Image1_100. The sender is turned back into
	''' its control-array index.
	''' </summary>
	Private Sub Image1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _Image1_0.Click, _Image1_1.Click, _Image1_2.Click, _Image1_3.Click, _Image1_4.Click, _Image1_5.Click, _Image1_6.Click, _Image1_7.Click, _Image1_8.Click, _Image1_9.Click, _Image1_10.Click, _Image1_11.Click, _Image1_12.Click, _Image1_13.Click, _Image1_14.Click, _Image1_15.Click, _Image1_16.Click, _Image1_17.Click, _Image1_18.Click, _Image1_19.Click, _Image1_20.Click, _Image1_21.Click, _Image1_22.Click, _Image1_23.Click, _Image1_24.Click, _Image1_25.Click, _Image1_26.Click, _Image1_27.Click, _Image1_28.Click, _Image1_29.Click, _Image1_30.Click, _Image1_31.Click, _Image1_32.Click, _Image1_33.Click, _Image1_34.Click, _Image1_35.Click, _Image1_36.Click, _Image1_37.Click, _Image1_38.Click, _Image1_39.Click, _Image1_40.Click, _Image1_41.Click, _Image1_42.Click, _Image1_43.Click, _Image1_44.Click, _Image1_45.Click, _Image1_46.Click, _Image1_47.Click, _Image1_48.Click, _Image1_49.Click, _Image1_50.Click, _Image1_51.Click, _Image1_52.Click, _Image1_53.Click, _Image1_54.Click, _Image1_55.Click, _Image1_56.Click, _Image1_57.Click, _Image1_58.Click, _Image1_59.Click, _Image1_60.Click, _Image1_61.Click, _Image1_62.Click, _Image1_63.Click, _Image1_64.Click, _Image1_65.Click, _Image1_66.Click, _Image1_67.Click, _Image1_68.Click, _Image1_69.Click, _Image1_70.Click, _Image1_71.Click, _Image1_72.Click, _Image1_73.Click, _Image1_74.Click, _Image1_75.Click, _Image1_76.Click, _Image1_77.Click, _Image1_78.Click, _Image1_79.Click, _Image1_80.Click, _Image1_81.Click, _Image1_82.Click, _Image1_83.Click, _Image1_84.Click, _Image1_85.Click, _Image1_86.Click, _Image1_87.Click, _Image1_88.Click, _Image1_89.Click, _Image1_90.Click, _Image1_91.Click, _Image1_92.Click, _Image1_93.Click, _Image1_94.Click, _Image1_95.Click, _Image1_96.Click, _Image1_97.Click, _Image1_98.Click, _Image1_99.Click, _Image1_100.Click
		
		Dim InletData As Short
		Dim ii As Short
		Dim index As Short = Image1.IndexOf(eventSender)
		
		' A click in zoom mode only ends zoom mode and restores the default cursor; no line is
		' selected.
		If ZoomOn Then
			ZoomOn = False
			Me.Cursor = System.Windows.Forms.Cursors.Default
		Else
			' The tile index is matched against the values in LINUM, not used as a position.
			' Example: tile 7 selects whichever position holds 7.
			InletData = index
			
			' Linear search over positions 1 to LOP, where the first match wins. If no entry
			' matches, LineIndex and PlotLineNo stay unchanged and nothing is redrawn.
			For ii = 1 To LOP
				If LINUM(ii) = InletData Then
					LineIndex = ii
					PlotLineNo = LINUM(LineIndex)
					Plot()
					Exit Sub
				End If
			Next ii
		End If
	End Sub
	
	Private Sub Image1_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles _Image1_0.MouseDown, _Image1_1.MouseDown, _Image1_2.MouseDown, _Image1_3.MouseDown, _Image1_4.MouseDown, _Image1_5.MouseDown, _Image1_6.MouseDown, _Image1_7.MouseDown, _Image1_8.MouseDown, _Image1_9.MouseDown, _Image1_10.MouseDown, _Image1_11.MouseDown, _Image1_12.MouseDown, _Image1_13.MouseDown, _Image1_14.MouseDown, _Image1_15.MouseDown, _Image1_16.MouseDown, _Image1_17.MouseDown, _Image1_18.MouseDown, _Image1_19.MouseDown, _Image1_20.MouseDown, _Image1_21.MouseDown, _Image1_22.MouseDown, _Image1_23.MouseDown, _Image1_24.MouseDown, _Image1_25.MouseDown, _Image1_26.MouseDown, _Image1_27.MouseDown, _Image1_28.MouseDown, _Image1_29.MouseDown, _Image1_30.MouseDown, _Image1_31.MouseDown, _Image1_32.MouseDown, _Image1_33.MouseDown, _Image1_34.MouseDown, _Image1_35.MouseDown, _Image1_36.MouseDown, _Image1_37.MouseDown, _Image1_38.MouseDown, _Image1_39.MouseDown, _Image1_40.MouseDown, _Image1_41.MouseDown, _Image1_42.MouseDown, _Image1_43.MouseDown, _Image1_44.MouseDown, _Image1_45.MouseDown, _Image1_46.MouseDown, _Image1_47.MouseDown, _Image1_48.MouseDown, _Image1_49.MouseDown, _Image1_50.MouseDown, _Image1_51.MouseDown, _Image1_52.MouseDown, _Image1_53.MouseDown, _Image1_54.MouseDown, _Image1_55.MouseDown, _Image1_56.MouseDown, _Image1_57.MouseDown, _Image1_58.MouseDown, _Image1_59.MouseDown, _Image1_60.MouseDown, _Image1_61.MouseDown, _Image1_62.MouseDown, _Image1_63.MouseDown, _Image1_64.MouseDown, _Image1_65.MouseDown, _Image1_66.MouseDown, _Image1_67.MouseDown, _Image1_68.MouseDown, _Image1_69.MouseDown, _Image1_70.MouseDown, _Image1_71.MouseDown, _Image1_72.MouseDown, _Image1_73.MouseDown, _Image1_74.MouseDown, _Image1_75.MouseDown, _Image1_76.MouseDown, _Image1_77.MouseDown, _Image1_78.MouseDown, _Image1_79.MouseDown, _Image1_80.MouseDown, _Image1_81.MouseDown, _Image1_82.MouseDown, _Image1_83.MouseDown, _Image1_84.MouseDown, _Image1_85.MouseDown, _Image1_86.MouseDown, _Image1_87.MouseDown, _Image1_88.MouseDown, _Image1_89.MouseDown, _Image1_90.MouseDown, _Image1_91.MouseDown, _Image1_92.MouseDown, _Image1_93.MouseDown, _Image1_94.MouseDown, _Image1_95.MouseDown, _Image1_96.MouseDown, _Image1_97.MouseDown, _Image1_98.MouseDown, _Image1_99.MouseDown, _Image1_100.MouseDown
		
		' LoadCursor with a null instance handle loads a system cursor by its numeric ID.
		' SetCursor then shows it while the pointer is over a tile.
		SetCursor(LoadCursor(0, &H7F89))
		
	End Sub
	
	Private Sub Image1_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles _Image1_0.MouseMove, _Image1_1.MouseMove, _Image1_2.MouseMove, _Image1_3.MouseMove, _Image1_4.MouseMove, _Image1_5.MouseMove, _Image1_6.MouseMove, _Image1_7.MouseMove, _Image1_8.MouseMove, _Image1_9.MouseMove, _Image1_10.MouseMove, _Image1_11.MouseMove, _Image1_12.MouseMove, _Image1_13.MouseMove, _Image1_14.MouseMove, _Image1_15.MouseMove, _Image1_16.MouseMove, _Image1_17.MouseMove, _Image1_18.MouseMove, _Image1_19.MouseMove, _Image1_20.MouseMove, _Image1_21.MouseMove, _Image1_22.MouseMove, _Image1_23.MouseMove, _Image1_24.MouseMove, _Image1_25.MouseMove, _Image1_26.MouseMove, _Image1_27.MouseMove, _Image1_28.MouseMove, _Image1_29.MouseMove, _Image1_30.MouseMove, _Image1_31.MouseMove, _Image1_32.MouseMove, _Image1_33.MouseMove, _Image1_34.MouseMove, _Image1_35.MouseMove, _Image1_36.MouseMove, _Image1_37.MouseMove, _Image1_38.MouseMove, _Image1_39.MouseMove, _Image1_40.MouseMove, _Image1_41.MouseMove, _Image1_42.MouseMove, _Image1_43.MouseMove, _Image1_44.MouseMove, _Image1_45.MouseMove, _Image1_46.MouseMove, _Image1_47.MouseMove, _Image1_48.MouseMove, _Image1_49.MouseMove, _Image1_50.MouseMove, _Image1_51.MouseMove, _Image1_52.MouseMove, _Image1_53.MouseMove, _Image1_54.MouseMove, _Image1_55.MouseMove, _Image1_56.MouseMove, _Image1_57.MouseMove, _Image1_58.MouseMove, _Image1_59.MouseMove, _Image1_60.MouseMove, _Image1_61.MouseMove, _Image1_62.MouseMove, _Image1_63.MouseMove, _Image1_64.MouseMove, _Image1_65.MouseMove, _Image1_66.MouseMove, _Image1_67.MouseMove, _Image1_68.MouseMove, _Image1_69.MouseMove, _Image1_70.MouseMove, _Image1_71.MouseMove, _Image1_72.MouseMove, _Image1_73.MouseMove, _Image1_74.MouseMove, _Image1_75.MouseMove, _Image1_76.MouseMove, _Image1_77.MouseMove, _Image1_78.MouseMove, _Image1_79.MouseMove, _Image1_80.MouseMove, _Image1_81.MouseMove, _Image1_82.MouseMove, _Image1_83.MouseMove, _Image1_84.MouseMove, _Image1_85.MouseMove, _Image1_86.MouseMove, _Image1_87.MouseMove, _Image1_88.MouseMove, _Image1_89.MouseMove, _Image1_90.MouseMove, _Image1_91.MouseMove, _Image1_92.MouseMove, _Image1_93.MouseMove, _Image1_94.MouseMove, _Image1_95.MouseMove, _Image1_96.MouseMove, _Image1_97.MouseMove, _Image1_98.MouseMove, _Image1_99.MouseMove, _Image1_100.MouseMove
		
		
		Dim Btn As Short
		Dim TmppMsg As String
		
		' MouseButtons uses Left=&H100000, Right=&H200000 and Middle=&H400000, so integer division
		' gives 1, 2 or 4, and 3 for left plus right together. Multiplying by &H100000 when
		' relaying restores the original flags.
		Btn = eventArgs.Button \ &H100000
		
		' The index picks both the tile's geometry for relaying and its tooltip text.
		Dim index As Short = Image1.IndexOf(eventSender)
		
		If ZoomOn Then
			' The event is relayed with coordinates built from the tile, and the pointer's real
			' position inside the tile is dropped. X is the tile's left edge, converted to a scale
			' of 10035 units per 673 pixels, plus half its width, then converted back to pixels at
			' 10500 units per 700. Y is the tile's top at 4425 units per 299, minus half its
			' height, converted as a height at 7680 units per 512. Clicks and wheel delta are sent
			' as zero.
			Pic_MouseMove(Pic, New System.Windows.Forms.MouseEventArgs(Btn * &H100000, 0, CInt(VB6Compatability.ToPixelsUserX(VB6Compatability.FromPixelsUserX(Image1(index).Left, 0, 10035, 673) + VB6Compatability.FromPixelsUserWidth(Image1(index).Width, 10035, 673) * 0.5, 0, 10500, 700)), CInt(VB6Compatability.ToPixelsUserHeight(VB6Compatability.FromPixelsUserY(Image1(index).Top, 0, 4425, 299) - VB6Compatability.FromPixelsUserHeight(Image1(index).Height, 4425, 299) * 0.5, 7680, 512)), 0))
            ' Leaving here means that in zoom mode the tooltip and cursor are not changed.
            Return
        End If
        ' The tooltip text is worked out again from GetInletType on every move over the tile.
        TmppMsg = GetInletType(index)
		ToolTip1.SetToolTip(Image1(index), TmppMsg)
		SetCursor(LoadCursor(0, &H7F89))
	End Sub
	
	Private Sub Image1_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles _Image1_0.MouseUp, _Image1_1.MouseUp, _Image1_2.MouseUp, _Image1_3.MouseUp, _Image1_4.MouseUp, _Image1_5.MouseUp, _Image1_6.MouseUp, _Image1_7.MouseUp, _Image1_8.MouseUp, _Image1_9.MouseUp, _Image1_10.MouseUp, _Image1_11.MouseUp, _Image1_12.MouseUp, _Image1_13.MouseUp, _Image1_14.MouseUp, _Image1_15.MouseUp, _Image1_16.MouseUp, _Image1_17.MouseUp, _Image1_18.MouseUp, _Image1_19.MouseUp, _Image1_20.MouseUp, _Image1_21.MouseUp, _Image1_22.MouseUp, _Image1_23.MouseUp, _Image1_24.MouseUp, _Image1_25.MouseUp, _Image1_26.MouseUp, _Image1_27.MouseUp, _Image1_28.MouseUp, _Image1_29.MouseUp, _Image1_30.MouseUp, _Image1_31.MouseUp, _Image1_32.MouseUp, _Image1_33.MouseUp, _Image1_34.MouseUp, _Image1_35.MouseUp, _Image1_36.MouseUp, _Image1_37.MouseUp, _Image1_38.MouseUp, _Image1_39.MouseUp, _Image1_40.MouseUp, _Image1_41.MouseUp, _Image1_42.MouseUp, _Image1_43.MouseUp, _Image1_44.MouseUp, _Image1_45.MouseUp, _Image1_46.MouseUp, _Image1_47.MouseUp, _Image1_48.MouseUp, _Image1_49.MouseUp, _Image1_50.MouseUp, _Image1_51.MouseUp, _Image1_52.MouseUp, _Image1_53.MouseUp, _Image1_54.MouseUp, _Image1_55.MouseUp, _Image1_56.MouseUp, _Image1_57.MouseUp, _Image1_58.MouseUp, _Image1_59.MouseUp, _Image1_60.MouseUp, _Image1_61.MouseUp, _Image1_62.MouseUp, _Image1_63.MouseUp, _Image1_64.MouseUp, _Image1_65.MouseUp, _Image1_66.MouseUp, _Image1_67.MouseUp, _Image1_68.MouseUp, _Image1_69.MouseUp, _Image1_70.MouseUp, _Image1_71.MouseUp, _Image1_72.MouseUp, _Image1_73.MouseUp, _Image1_74.MouseUp, _Image1_75.MouseUp, _Image1_76.MouseUp, _Image1_77.MouseUp, _Image1_78.MouseUp, _Image1_79.MouseUp, _Image1_80.MouseUp, _Image1_81.MouseUp, _Image1_82.MouseUp, _Image1_83.MouseUp, _Image1_84.MouseUp, _Image1_85.MouseUp, _Image1_86.MouseUp, _Image1_87.MouseUp, _Image1_88.MouseUp, _Image1_89.MouseUp, _Image1_90.MouseUp, _Image1_91.MouseUp, _Image1_92.MouseUp, _Image1_93.MouseUp, _Image1_94.MouseUp, _Image1_95.MouseUp, _Image1_96.MouseUp, _Image1_97.MouseUp, _Image1_98.MouseUp, _Image1_99.MouseUp, _Image1_100.MouseUp
		Dim Btn As Short
		
		' Same button-flag reduction as in the move handler, so Pic_MouseUp gets the original
		' MouseButtons value back.
		Btn = eventArgs.Button \ &H100000
		
		Dim index As Short = Image1.IndexOf(eventSender)
		
		' A release is only relayed in zoom mode; otherwise releasing over a tile does nothing
		' here, and selection happens in the click handler.
		If ZoomOn Then
			' Uses the same coordinate conversion as the move handler, so Pic gets identical
			' positions for the move and the release over one tile.
			Pic_MouseUp(Pic, New System.Windows.Forms.MouseEventArgs(Btn * &H100000, 0, CInt(VB6Compatability.ToPixelsUserX(VB6Compatability.FromPixelsUserX(Image1(index).Left, 0, 10035, 673) + VB6Compatability.FromPixelsUserWidth(Image1(index).Width, 10035, 673) * 0.5, 0, 10500, 700)), CInt(VB6Compatability.ToPixelsUserHeight(VB6Compatability.FromPixelsUserY(Image1(index).Top, 0, 4425, 299) - VB6Compatability.FromPixelsUserHeight(Image1(index).Height, 4425, 299) * 0.5, 7680, 512)), 0))
		End If
	End Sub
	''' <summary>
	''' Moves to the next position in LINUM and wraps around after the last one.
	''' </summary>
	Private Sub NEXT_Renamed_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles NEXTBUT.Click
		
		LineIndex = LineIndex + 1
		' Wrap example: with LOP=4 and LineIndex=4, the increment gives 5, which is greater than
		' 4, so LineIndex becomes 1.
		If LineIndex > LOP Then
			LineIndex = 1
		End If
		
		' PlotLineNo is set again from LINUM so it matches the new position before Plot reads it.
		PlotLineNo = LINUM(LineIndex)
		Plot()
		
	End Sub
End Class
