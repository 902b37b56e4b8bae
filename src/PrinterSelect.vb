Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6

Module PrinterSelect
    Public Const CF_BOTH As Boolean = True
    Public Const FW_NORMAL As Short = 400
    Public Const DEFAULT_CHARSET As Short = 1
    Public Const OUT_DEFAULT_PRECIS As Short = 0
    Public Const CLIP_DEFAULT_PRECIS As Short = 0
    Public Const DEFAULT_QUALITY As Short = 0
    Public Const DEFAULT_PITCH As Short = 0
    Public Const FF_ROMAN As Short = 16
    Public Const REGULAR_FONTTYPE As Short = 1024

    Public Const CF_PRINTERFONTS As Short = 2
    Public Const CF_SCREENFONTS As Short = 1

    Public Const LF_FACESIZE As Short = 32
    Public Const CCHDEVICENAME As Short = 32
    Public Const CCHFORMNAME As Short = 32
    ' Additional API constants
    Public Const GMEM_MOVEABLE As Short = 2
    Public Const GMEM_ZEROINIT As Short = 64
    Public Const DM_DUPLEX As Integer = 4096
    Public Const DM_ORIENTATION As Integer = 1

    Public Const PD_PRINTSETUP As Short = 64
    Public Const PD_DISABLEPRINTTOFILE As Integer = 524288

    Public Const CF_EFFECTS As Integer = 256
    Public Const CF_FORCEFONTEXIST As Integer = 65536
    Public Const CF_INITTOLOGFONTSTRUCT As Integer = 64
    Public Const CF_LIMITSIZE As Integer = 8192
    Private CustomColors As Byte()

    Public PrintCancel As Boolean
    ''' <summary>The name ShowPrinter gives when its dialog is confirmed with no printer installed.</summary>
    Private Const NoPrinterInstalled As String = "(NO PRINTER)"

    Public Structure POINTAPI
        Dim X As Integer
        Dim Y As Integer
    End Structure
    Public Structure RECT
        Dim Left_Renamed As Integer
        Dim Top As Integer
        Dim Right_Renamed As Integer
        Dim Bottom As Integer
    End Structure
    Public Structure CHOOSECOLOR
        Dim lStructSize As Integer
        Dim hwndOwner As Integer
        Dim hInstance As Integer
        Dim rgbResult As Integer
        Dim lpCustColors As String
        Dim flags As Integer
        Dim lCustData As Integer
        Dim lpfnHook As Integer
        Dim lpTemplateName As String
    End Structure
    Public Structure CHOOSEFONT
        Dim lStructSize As Integer
        Dim hwndOwner As Integer ' caller's window handle
        Dim hDC As Integer ' printer DC/IC or NULL
        Dim lpLogFont As Integer ' ptr. to a LOGFONT struct
        Dim iPointSize As Integer ' 10 * size in points of selected font
        Dim flags As Integer ' enum. type flags
        Dim rgbColors As Integer ' returned text color
        Dim lCustData As Integer ' data passed to hook fn.
        Dim lpfnHook As Integer ' ptr. to hook function
        Dim lpTemplateName As String ' custom template name
        Dim hInstance As Integer ' instance handle of.EXE that
        '  contains cust. dlg. template
        Dim lpszStyle As String ' return the style field here
        '  must be LF_FACESIZE or bigger
        Dim nFontType As Short ' same value reported to the EnumFonts
        '  call back with the extra FONTTYPE_
        '  bits added
        Dim MISSING_ALIGNMENT As Short
        Dim nSizeMin As Integer ' minimum pt size allowed &
        Dim nSizeMax As Integer ' max pt size allowed if
        '  CF_LIMITSIZE is used
    End Structure
    Public Structure PAGESETUPDLG
        Dim lStructSize As Integer
        Dim hwndOwner As Integer
        Dim hDevMode As Integer ' handle to DevMode
        Dim hDevNames As Integer ' handle to DevNames
        Dim flags As Integer ' flags to initalize control
        Dim ptPaperSize As POINTAPI ' Always in 1000 microns
        Dim rtMinMargin As RECT ' Always in 1000 microns
        Dim rtMargin As RECT ' Always in 1000 microns
        Dim hInstance As Integer ' instance handle
        Dim lCustData As Integer ' custom data
        Dim lpfnPageSetupHook As Integer ' custom hook procedure
        Dim lpfnPagePaintHook As Integer ' custom paint procedure
        Dim lpPageSetupTemplateName As String ' custom dialog template name
        Dim hPageSetupTemplate As Integer ' handle to custom dlg template
    End Structure
    Private OFName As OPENFILENAME
    Public Structure OPENFILENAME
        Dim lStructSize As Integer
        Dim hwndOwner As Integer
        Dim hInstance As Integer
        Dim lpstrFilter As String
        Dim lpstrCustomFilter As String
        Dim nMaxCustFilter As Integer
        Dim nFilterIndex As Integer
        Dim lpstrFile As String
        Dim nMaxFile As Integer
        Dim lpstrFileTitle As String
        Dim nMaxFileTitle As Integer
        Dim lpstrInitialDir As String
        Dim lpstrTitle As String
        Dim flags As Integer
        Dim nFileOffset As Short
        Dim nFileExtension As Short
        Dim lpstrDefExt As String
        Dim lCustData As Integer
        Dim lpfnHook As Integer
        Dim lpTemplateName As String
    End Structure

    Public Structure PRINTDLG_TYPE
        Dim lStructSize As Integer
        Dim hwndOwner As Integer
        Dim hDevMode As Integer
        Dim hDevNames As Integer
        Dim hDC As Integer
        Dim flags As Integer
        Dim nFromPage As Short
        Dim nToPage As Short
        Dim nMinPage As Short
        Dim nMaxPage As Short
        Dim nCopies As Short
        Dim hInstance As Integer
        Dim lCustData As Integer
        Dim lpfnPrintHook As Integer
        Dim lpfnSetupHook As Integer
        Dim lpPrintTemplateName As String
        Dim lpSetupTemplateName As String
        Dim hPrintTemplate As Integer
        Dim hSetupTemplate As Integer
    End Structure

    Private printerSettings As Drawing.Printing.PrinterSettings

    Public ReadOnly Property PrinterSettingsProperty() As Drawing.Printing.PrinterSettings
        Get
            Return printerSettings
        End Get
    End Property

    ''' <summary>
    ''' An empty DeviceName means the dialog was cancelled: PrintCancel is set and False is
    ''' returned. Returns True only when a different printer was made current. Choosing the current
    ''' printer returns False without cancelling.
    ''' </summary>
    Public Function SetDefaultPrinter(ByVal DeviceName As String) As Boolean
        Dim RtnVal As Boolean
        Dim i As Integer

        RtnVal = False

        PrintCancel = False
        If (DeviceName = String.Empty) Then
            PrintCancel = True
            Return False
        End If

        ' DeviceName arrives uppercased from ShowPrinter, so only the current name needs UCase.
        If (UCase(mainmenu.Printer.DeviceName) <> DeviceName) Then
            If (GlobalModule.Printers.Count > 0) Then
                For i = 0 To (Drawing.Printing.PrinterSettings.InstalledPrinters.Count - 1)
                    If (UCase(Drawing.Printing.PrinterSettings.InstalledPrinters(i)) = DeviceName) Then
                        ' Relies on GlobalModule.Printers listing printers in the same order as
                        ' InstalledPrinters, because the index is shared.
                        mainmenu.Printer = GlobalModule.Printers.Item(i)
                        RtnVal = True
                        Exit For
                    End If
                Next i
            End If
        End If

        Return RtnVal

    End Function

    ''' <summary>
    ''' Returns the chosen printer name in upper case, or an empty string if the dialog was
    ''' cancelled. Settings from the dialog are copied onto the printer object that matches the
    ''' chosen name.
    ''' </summary>
    Public Function ShowPrinter(ByVal FName As System.Windows.Forms.Form, Optional ByRef PrintFlags As Integer = 0) As Object

        Dim NewPrinter As String
        Dim PrinterIndex As Integer
        Dim DefaultPrinter As Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer

        DefaultPrinter = mainmenu.Printer
        NewPrinter = String.Empty

        Dim pd As New Windows.Forms.PrintDialog
        pd.UseEXDialog = True

        ' Set default values for printer
        On Error Resume Next

        ' The dialog is prefilled from the current printer. Resume Next lets the dialog open even
        ' if a setting is rejected.
        pd.PrinterSettings.PrinterName = DefaultPrinter.DeviceName
        pd.PrinterSettings.Duplex = CType(DefaultPrinter.Duplex, Drawing.Printing.Duplex)
        pd.PrinterSettings.DefaultPageSettings.PaperSize.Width = CInt(DefaultPrinter.Width * 100 / 1440)
        ' Orientation 2 is treated as landscape, and the same mapping is written back after the
        ' dialog.
        If DefaultPrinter.Orientation = 2 Then
            pd.PrinterSettings.DefaultPageSettings.Landscape = True
        Else
            pd.PrinterSettings.DefaultPageSettings.Landscape = False
        End If
        pd.PrinterSettings.DefaultPageSettings.PaperSize.RawKind = DefaultPrinter.PaperSize
        On Error GoTo 0

        If pd.ShowDialog = Windows.Forms.DialogResult.OK Then
            NewPrinter = UCase(pd.PrinterSettings.PrinterName)
            ' Mono's dialog can be confirmed with no printer installed and then names none, which
            ' the callers would take for a cancel: the pages then go to the printer object as it is.
            If NewPrinter = String.Empty Then NewPrinter = NoPrinterInstalled
            If (UCase(DefaultPrinter.DeviceName) = NewPrinter) Then
            Else
                ' Set Printer object
                For PrinterIndex = 0 To (Drawing.Printing.PrinterSettings.InstalledPrinters.Count - 1)
                    If (UCase(Drawing.Printing.PrinterSettings.InstalledPrinters(PrinterIndex)) = NewPrinter) Then
                        DefaultPrinter = GlobalModule.Printers.Item(PrinterIndex)
                        Exit For
                    End If
                Next PrinterIndex
            End If

            ' Any setting the driver refuses is skipped and the rest are still copied.
            On Error Resume Next

            DefaultPrinter.Copies = pd.PrinterSettings.Copies
            DefaultPrinter.Duplex = pd.PrinterSettings.Duplex
            If (pd.PrinterSettings.DefaultPageSettings.Landscape) Then
                DefaultPrinter.Orientation = 2
            Else
                DefaultPrinter.Orientation = 1
            End If
            DefaultPrinter.PaperSize = pd.PrinterSettings.DefaultPageSettings.PaperSize.RawKind
            ' Maps to the VB6 print quality constants: draft -1, low -2, medium -3, and -4 for
            ' high or custom.
            Select Case pd.PrinterSettings.DefaultPageSettings.PrinterResolution.Kind
                Case Drawing.Printing.PrinterResolutionKind.Draft
                    DefaultPrinter.PrintQuality = -1
                Case Drawing.Printing.PrinterResolutionKind.Low
                    DefaultPrinter.PrintQuality = -2
                Case Drawing.Printing.PrinterResolutionKind.Medium
                    DefaultPrinter.PrintQuality = -3
                Case Else
                    DefaultPrinter.PrintQuality = -4
            End Select

            ' ColorMode 2 is colour and 1 is monochrome. PrintInMonoColor is kept in step with it.
            If pd.PrinterSettings.DefaultPageSettings.Color Then
                DefaultPrinter.ColorMode = 2
                PrintInMonoColor = False
            Else
                DefaultPrinter.ColorMode = 1
                PrintInMonoColor = True
            End If
            DefaultPrinter.PaperBin = pd.PrinterSettings.DefaultPageSettings.PaperSource.RawKind
            ' Kept so that PrinterSettingsProperty returns the settings chosen most recently.
            printerSettings = pd.PrinterSettings
            PrintToFile = pd.PrintToFile
            On Error GoTo 0
        End If

        Return NewPrinter

    End Function
End Module
