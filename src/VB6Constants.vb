''' <summary>
''' These are Public fields, not Const, so they can be reassigned at run time. They hold the classic
''' VB6 numeric values. The fill style values run from 0 to 7, while their numbered headings count
''' from 1.
''' </summary>
Module VB6Constants

    ' Scale Modes     Wide    Integers    Twips
    Public vbUser As Integer = 0               ' 0             0.004 in       15 twips
    ''' <summary>
    ''' ScaleMode codes. A twip is 1/1440 inch, so 1 cm is 1440/2.54, about 567 twips, and 1 point
    ''' (1/72 inch) is 20 twips.
    ''' </summary>
    Public vbTwips As Integer = 1        ' 1                   1 twip         1 twip
    Public vbPoints As Integer = 2       ' 2                   1 point)       20 twips
    Public vbPixels As Integer = 3       ' 3                   1 pixel        (depends on screen)
    Public vbCharacters As Integer = 4   ' 4                   1 char         960 x 240 twips
    Public vbInches As Integer = 5       ' 5                   1 inch         1440 twips
    Public vbMillimeters As Integer = 6  ' 6                   1 mm           56.7 twips
    Public vbCentimeters As Integer = 7  ' 7                   1 cm           567 twips
    Public vbHimetric As Integer = 8     ' 8                   .01 mm         .567 twips
    Public vbContainerPosition As Integer = 9    ' 9      Provides the same measurements, but based 
    Public vbContainerSize As Integer = 10       ' 10     on the size and position of the control 
    '                        container rather than the screen.

    ' colors
    Public vbBlack As Integer = &H0&
    ''' <summary>
    ''' These colors use COLORREF byte order 0x00BBGGRR, with red in the low byte, so vbRed is
    ''' &amp;HFF and vbBlue is &amp;HFF0000. Color.FromArgb expects a different order, so convert
    ''' them with ColorTranslator.FromOle or FromWin32 instead.
    ''' </summary>
    Public vbRed As Integer = &HFF&
    Public vbGreen As Integer = &HFF00&
    Public vbYellow As Integer = &HFFFF&
    Public vbBlue As Integer = &HFF0000
    Public vbMagenta As Integer = &HFF00FF
    Public vbCyan As Integer = &HFFFF00
    Public vbWhite As Integer = &HFFFFFF

    ' system colors
    Public vbScrollBars As Integer = &H80000000             ' Color of scroll bar area.
    ''' <summary>
    ''' With the high bit set, these are system color indexes rather than RGB values. As Integer
    ''' they are negative; for example, &amp;H80000005 is -2147483643. ColorTranslator.FromOle
    ''' resolves them to the current system colors.
    ''' </summary>
    Public vbDesktop As Integer = &H80000001                ' Color of the screen background.
    Public vbActiveTitleBar As Integer = &H80000002         ' Color of the title bar for the active window.
    Public vbInactiveTitleBar As Integer = &H80000003       ' Color of the title bar for the inactive window.
    Public vbMenuBar As Integer = &H80000004                ' Color of the menu bar.
    Public vbWindowBackground As Integer = &H80000005       ' Color of the window background.
    Public vbWindowFrame As Integer = &H80000006            ' Color of the window frame.
    Public vbMenuText As Integer = &H80000007               ' Color of the menu text.
    Public vbWindowText As Integer = &H80000008             ' Color of the text in windows.
    Public vbTitleBarText As Integer = &H80000009           ' Color of text in the title bar.
    Public vbActiveBorder As Integer = &H8000000A           ' Color of the active window border.
    Public vbInactiveBorder As Integer = &H8000000B         ' Color of the inactive window border.
    Public vbApplicationWorkspace As Integer = &H8000000C   ' Color of the background in a multiple document interface (MDI) application.
    Public vbHighlight As Integer = &H8000000D              ' Background color of items selected in a control.
    Public vbHighlightText As Integer = &H8000000E          ' Text color of items selected in a control.
    Public vbButtonFace As Integer = &H8000000F             ' Color of shading on the face of command buttons.
    Public vbButtonShadow As Integer = &H80000010           ' Color of shading on the edge of command buttons.
    Public vbGrayText As Integer = &H80000011               ' Grayed (disabled) text. This value is set to 0 if the display driver doesn't support a solid gray color.
    Public vbButtonText As Integer = &H80000012             ' Text color on push buttons.
    Public vbInactiveCaptionText As Integer = &H80000013    ' Color of text on an inactive caption.
    Public vb3DHighlight As Integer = &H80000014            ' Highlight color for 3D display elements.
    Public vb3DDKShadow As Integer = &H80000015             ' Darkest shadow color for 3D display elements.
    Public vb3DLight As Integer = &H80000016                ' Second lightest of the 3D colors after vb3DHighlight.
    ''' <summary>
    ''' vb3DFace and vb3Dshadow reuse the values of vbButtonFace and vbButtonShadow, so they resolve
    ''' to the same colors.
    ''' </summary>
    Public vb3DFace As Integer = &H8000000F                 ' Color of text face.
    Public vb3Dshadow As Integer = &H80000010               ' Color of text shadow.
    Public vbInfoText As Integer = &H80000017               ' Color of text in ToolTips.
    Public vbInfoBackground As Integer = &H80000018         ' Background color of ToolTips.

    ' Fill Style
    '1. Solid
    Public VbFSSolid As Integer = 0   'Default. Specifies a solid fill.

    '2. Transparent
    Public VbFSTransparent As Integer = 1   'Specifies a transparent (invisible) fill.

    '3. Horizontal Line
    Public VbHorizontalLine As Integer = 2   'Specifies a horizontal line pattern.

    '4. Vertical Line
    Public VbVerticalLine As Integer = 3  'Specifies a vertical line pattern.

    '5. Upward Diagonal
    Public VbUpwardDiagonal As Integer = 4   'Specifies a line pattern that slopes up from left to right.

    '6. Downward Diagonal
    Public VbDownwardDiagonal As Integer = 5   'Specifies a line pattern that slopes down from left to right.

    '7. Cross
    Public VbCross As Integer = 6   'Specifies a crosshatch pattern.

    '8. Diagonal Cross
    Public VbDiagonalCross As Integer = 7   'Specifies a diagonal crosshatch pattern


End Module

' The same VB6 values as enumerations, for the properties that take them.
Public Enum DrawModeConstants
    vbBlackness = 1
End Enum

Public Enum DrawStyleConstants
    vbSolid = 0
End Enum

Public Enum FillStyleConstants
    vbFSSolid = 0
    vbFSTransparent = 1
End Enum

Public Enum ScaleModeConstants
    vbUser = 0
    vbTwips = 1
    vbPixels = 3
    vbInches = 5
End Enum
