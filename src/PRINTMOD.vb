' Holds module-level page, line and text state for printing, and imports the GDI call that
' switches a device context between transparent and opaque text backgrounds.
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid

Partial Module PRINTMOD

    Private LinesToPrint As Short
    Private Too As Short
    Private Z As Short
    Private X As Short
    Private From As Short
    Private StepVal As Short
    Private Scenario As Short
    Private LineCount As Short
    Private PageNo As Short
    Private CharC As Short
    Private LIDLen As Single
    Private Text2, Text, Text3 As String
    ''' <summary>
    ''' Sets the background mix mode of the given device context and returns the previous mode, or
    ''' zero on failure.
    ''' </summary>
    Private Declare Function SetBkMode Lib "gdi32" (ByVal hDC As IntPtr, ByVal nBkMode As Integer) As Integer
    Private iBKMode As Integer
    ''' <summary>
    ''' Values passed as nBkMode: transparent leaves the background untouched behind text, while
    ''' opaque fills it with the current background colour.
    ''' </summary>
    Const TRANSPARENT As Short = 1
    Const OPAQUE As Short = 2
    '===========================================================================================
End Module
