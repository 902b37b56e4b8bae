Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Module Module2
	''' <summary>
	''' Four elements, 0 to 3, the same count CalcRoundBox reads. That function's parameter has the
	''' same name and hides this field inside it.
	''' </summary>
	Public points(3) As PointF
	
	''' <summary>
	''' Each 32-bit version field is declared as two Shorts, so the layout stays 2 × 4 + 8 × 2 + 7 ×
	''' 4 = 52 bytes, field for field in sequence.
	''' </summary>
	Private Structure VS_FIXEDFILEINFO
		Dim dwSignature As Integer
		Dim dwStrucVersion As Integer
		Dim dwFileVersionMSl As Short
		Dim dwFileVersionMSh As Short
		Dim dwFileVersionLSl As Short
		Dim dwFileVersionLSh As Short
		Dim dwProductVersionMSl As Short
		Dim dwProductVersionMSh As Short
		Dim dwProductVersionLSl As Short
		Dim dwProductVersionLSh As Short
		Dim dwFileFlagsMask As Integer
		Dim dwFileFlags As Integer
		Dim dwFileOS As Integer
		Dim dwFileType As Integer
		Dim dwFileSubtype As Integer
		Dim dwFileDateMS As Integer
		Dim dwFileDateLS As Integer
	End Structure
	
	Private Declare Function GetFileVersionInfo Lib "Version.dll" Alias "GetFileVersionInfoA" (ByVal lptstrFilename As String, ByVal dwHandle As Integer, ByVal dwLen As Integer, ByRef lpData As Integer) As Integer
	Private Declare Function GetFileVersionInfoSize Lib "Version.dll" Alias "GetFileVersionInfoSizeA" (ByVal lptstrFilename As String, ByRef lpdwHandle As Integer) As Integer
	Private Declare Sub CopyMemory Lib "kernel32" Alias "RtlMoveMemory" (ByRef Dest As Object, ByRef src As Integer, ByVal Length As Integer)
	Private Declare Function VerQueryValue Lib "Version.dll" Alias "VerQueryValueA" (ByRef pBlock As Integer, ByVal lpSubBlock As String, ByRef lplpBuffer As Integer, ByRef puLen As Integer) As Integer
	Private Declare Function URLDownloadToFile Lib "urlmon" Alias "URLDownloadToFileA" (ByVal pCaller As Integer, ByVal szURL As String, ByVal szFileName As String, ByVal dwReserved As Integer, ByVal lpfnCB As Integer) As Integer
	
	Public ReadOnly sndPlaySound As Func(Of String, Integer, Integer) = AddressOf NativeMethods.Winmm.sndPlaySound
	
	'Added on 11/14/2024 Version 14.00.06
	Public ReadOnly HtmlHelp As Func(Of Integer, String, Integer, Integer, Integer) = AddressOf NativeMethods.HHCtrl.HtmlHelp
 
	' HtmlHelp Command Values
	Private Const HH_DISPLAY_TOPIC As Short = &H0s
	Private Const HH_SET_WIN_TYPE As Short = &H4s
	Private Const HH_GET_WIN_TYPE As Short = &H5s
	Private Const HH_GET_WIN_HANDLE As Short = &H6s
	Private Const HH_DISPLAY_TEXT_POPUP As Short = &HEs
	Private Const HH_HELP_CONTEXT As Short = &HFs
	Private Const HH_TP_HELP_CONTEXTMENU As Short = &H10s
	Private Const HH_TP_HELP_WM_HELP As Short = &H11s
 
	'cross-hatching APIs
	Public ReadOnly FloodFill As Func(Of IntPtr, Integer, Integer, Integer, Integer) = AddressOf NativeMethods.Gdi32.FloodFill
	''' <summary>
	''' Called with hInstance 0 and a value such as IDC_HAND or IDC_ARROW, this returns a shared
	''' system cursor for SetCursor.
	''' </summary>
	Public ReadOnly LoadCursor As Func(Of Integer, Integer, Integer) = AddressOf NativeMethods.User32.LoadCursor
	Public ReadOnly SetCursor As Func(Of Integer, Integer) = AddressOf NativeMethods.User32.SetCursor
	
	' Cursors
	Public Const IDC_HAND As Short = 32649
	Public Const IDC_ARROW As Short = 32512
	''' <summary>
	''' Saves the current network and user labels as the undo snapshot. UndoFromTempFile reads the
	''' values back strictly in this order, so any field added, removed or moved here needs the same
	''' change at the same position there, or every later value lands in the wrong variable.
	''' </summary>
	Public Sub UndoTemp()
		Dim LINC As Short
		Dim NC As Short
		Dim sName As String
		Dim fp As IO.StreamWriter
		' UndoFromTempFile opens this same path, so the two must stay identical.
		sName = LocalRootFolderStormSewers & "\TempStorm.tmp"
		
		' Append is False, so each call replaces the earlier snapshot and only the latest state
		' can be restored. The default encoding is the one FileOpen uses in UndoFromTempFile.
		fp = My.Computer.FileSystem.OpenTextFileWriter(sName, False, System.Text.Encoding.Default)
		
		'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
		HHWriteLine(fp, Global.Storm.My.Resources.Resources.Module2_Talvavan_Storm_Sewers_Temp_file)
		'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
		HHWriteLine(fp, LOP)
		' Records start at index 1, so element 0 is never saved. With LOP = 0 only the header and
		' the count are written. Each record holds 49 values plus 3 × 12 = 36 from the inner loop,
		' so 85 values per line.
		For NC = 1 To LOP
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, DQ (NC))
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, DA1 (NC))
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, DA2 (NC))
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, DA3 (NC))
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, RC (NC))
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, A (NC))
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, INTM (NC))
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, INL (NC))
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, INTH (NC))
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, DNINL (NC))
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, INLTYPE (NC))
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, INLSAG (NC))
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, INLID (NC))
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, DEPINL (NC))
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, GUTTERNV (NC))
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, GAREA (NC))
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, GTL (NC))
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, GTW (NC))
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, INLCAP (NC))
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, INGS (NC))
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, INGW (NC))
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, INSW (NC))
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, INSX (NC))
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, RLC (NC))
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, INVD (NC))
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, INVU (NC))
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, SLINV (NC))
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, NVC (NC))
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, JL (NC))
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, PRISE (NC))
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, DNSLN (NC))
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, ANG (NC))
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, BEARING (NC))
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, PSPAN (NC))
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, GE (NC), GED (NC))
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, LID (NC))
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, EnumToString(GetType(LineType), LTYPE (NC), False))
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, XCRD (NC), XCRDD (NC))
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, YCRD (NC), YCRDD (NC))
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, USta (0, NC), USta (1, NC))
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, EnumToString(GetType(StructureType), StrType (NC), False))
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, StrLen (NC))
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, StrWid (NC))
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, EnumToString(GetType(Storm.TcMethodType), TcMethod (NC), False))
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, Nb (NC))
			' Three sub-reaches per line, each with 12 values: four sheet, three shallow and five
			' channel values. UndoFromTempFile reads the same 12 in the same order.
			For LINC = 1 To 3
				'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
				HHWriteLine(fp, SHEETNV (NC, LINC))
				'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
				HHWriteLine(fp, SHEETFL (NC, LINC))
				'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
				HHWriteLine(fp, SHEETPRECIP (NC, LINC))
				'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
				HHWriteLine(fp, SHEETSLOPE (NC, LINC))
				
				'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
				HHWriteLine(fp, SHALLOWFL (NC, LINC))
				'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
				HHWriteLine(fp, SHALLOWSLOPE (NC, LINC))
				'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
				HHWriteLine(fp, EnumToString(GetType(Storm.ShallowVelType), SHALLOWVEL(NC, LINC), False))

				'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
				HHWriteLine(fp, CHANNELAREA (NC, LINC))
				'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
				HHWriteLine(fp, CHANNELWP (NC, LINC))
				'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
				HHWriteLine(fp, CHANNELSLOPE (NC, LINC))
				'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
				HHWriteLine(fp, CHANNELNV (NC, LINC))
				'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
				HHWriteLine(fp, CHANNELFL (NC, LINC))
				
			Next LINC
		Next NC
		'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
		HHWriteLine(fp, max_index)
		' Each label writes 11 values, starting at index 1. UndoFromTempFile reads them back in
		' the same order after reading max_index.
		For NC = 1 To max_index
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, UserLab (NC).FBold)
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, UserLab (NC).FColor)
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, UserLab (NC).FItalic)
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, UserLab (NC).FUnder)
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, UserLab (NC).FName)
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, UserLab (NC).FSize)
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, UserLab (NC).Hgt)
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, UserLab (NC).Wid)
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, UserLab (NC).Text)
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, UserLab (NC).X)
			'UPGRADE_WARNING: Write has been changed to WriteLine which has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			HHWriteLine(fp, UserLab (NC).Y)
		Next NC
		
		' Close flushes the buffered text. UndoFromTempFile opens the same file afterwards and
		' needs the complete content.
		fp.Close()
		
	End Sub
	
	
	
	''' <summary>
	''' Restores the snapshot written by UndoTemp by reading values in exactly the order they were
	''' written. Any Input out of step with UndoTemp shifts every value after it.
	''' </summary>
	Public Sub UndoFromTempFile()
		Dim NC As Short
		Dim LINC As Short
		Dim X As String
		Dim passEnum As String
		
		X = String.Empty
		passEnum = String.Empty
		
		' From here on a failed statement does not stop the routine. A missing file or a short
		' file leaves each failed target as it was, and the next statement still runs.
		On Error Resume Next
		' File number 1 is fixed. It must not already be open elsewhere when this runs, or the
		' open fails and the Input calls below read nothing.
		FileOpen(1, LocalRootFolderStormSewers & "\TempStorm.tmp", OpenMode.Input)
		
		' The first value is the header text that UndoTemp writes. It is read into X only to move
		' past it.
		Input(1, X)
		' LOP is read before the loop because it sets how many records follow.
		Input(1, LOP)
		
		' Only BEARING, the coordinate arrays, LXC and LYC are resized below. DQ, RC, the
		' SHEET/SHALLOW/CHANNEL arrays and the rest must already hold index LOP, and the
		' two-dimensional ones must also hold index 3 in their second dimension.
		For NC = 1 To LOP
			Input(1, DQ (NC))
			Input(1, DA1 (NC))
			Input(1, DA2 (NC))
			Input(1, DA3 (NC))
			Input(1, RC (NC))
			Input(1, A (NC))
			Input(1, INTM (NC))
			Input(1, INL (NC))
			Input(1, INTH (NC))
			Input(1, DNINL (NC))
			Input(1, INLTYPE (NC))
			Input(1, INLSAG (NC))
			Input(1, INLID (NC))
			Input(1, DEPINL (NC))
			Input(1, GUTTERNV (NC))
			Input(1, GAREA (NC))
			Input(1, GTL (NC))
			Input(1, GTW (NC))
			Input(1, INLCAP (NC))
			Input(1, INGS (NC))
			Input(1, INGW (NC))
			Input(1, INSW (NC))
			Input(1, INSX (NC))
			Input(1, RLC (NC))
			Input(1, INVD (NC))
			Input(1, INVU (NC))
			Input(1, SLINV (NC))
			Input(1, NVC (NC))
			Input(1, JL (NC))
			Input(1, PRISE (NC))
			Input(1, DNSLN (NC))
			Input(1, ANG (NC))
			Input(1, BEARING (NC))
			Input(1, PSPAN (NC))
			Input(1, GE (NC))
			Input(1, GED (NC))
			Input(1, LID (NC))
			Input(1, passEnum)
			' Enums are stored by name through EnumToString. Each must be read back with
			' StringToEnum of the same enum type used when it was written.
			LTYPE(NC) = EnumFuncs.StringToEnum(GetType(LineType), passEnum, False)
			' These ReDims run on every pass but only change size on the first one. Preserve keeps
			' values already read, including BEARING(NC) from a few lines above. LXC and LYC are
			' only sized to match LOP and are not read from the file.
			ReDim Preserve BEARING(LOP)
			ReDim Preserve XCRD(LOP)
			ReDim Preserve YCRD(LOP)
			ReDim Preserve XCRDD(LOP)
			ReDim Preserve YCRDD(LOP)
			ReDim Preserve LXC(LOP)
			ReDim Preserve LYC(LOP)
			Input(1, XCRD (NC))
			Input(1, XCRDD (NC))
			Input(1, YCRD (NC))
			Input(1, YCRDD (NC))
			Input(1, USta (0, NC))
			Input(1, USta (1, NC))
			Input(1, passEnum)
			StrType(NC) = EnumFuncs.StringToEnum(GetType(StructureType), passEnum, False)
			Input(1, StrLen (NC))
			Input(1, StrWid (NC))
			Input(1, passEnum)
			TcMethod(NC) = EnumFuncs.StringToEnum(GetType(TcMethodType), passEnum, False)
			Input(1, Nb (NC))
			For LINC = 1 To 3
				Input(1, SHEETNV (NC, LINC))
				Input(1, SHEETFL (NC, LINC))
				Input(1, SHEETPRECIP (NC, LINC))
				Input(1, SHEETSLOPE (NC, LINC))
				
				Input(1, SHALLOWFL (NC, LINC))
				Input(1, SHALLOWSLOPE (NC, LINC))
				Input(1, passEnum)
				SHALLOWVEL(NC, LINC) = EnumFuncs.StringToEnum(GetType(ShallowVelType), passEnum, False)
				Input(1, CHANNELAREA (NC, LINC))
				Input(1, CHANNELWP (NC, LINC))
				Input(1, CHANNELSLOPE (NC, LINC))
				Input(1, CHANNELNV (NC, LINC))
				Input(1, CHANNELFL (NC, LINC))
				
			Next LINC
		Next NC
		' UserLab is not resized here, so it must already hold index max_index.
		Input(1, max_index)
		For NC = 1 To max_index
			Input(1, UserLab (NC).FBold)
			Input(1, UserLab (NC).FColor)
			Input(1, UserLab (NC).FItalic)
			Input(1, UserLab (NC).FUnder)
			Input(1, UserLab (NC).FName)
			Input(1, UserLab (NC).FSize)
			Input(1, UserLab (NC).Hgt)
			Input(1, UserLab (NC).Wid)
			Input(1, UserLab (NC).Text)
			Input(1, UserLab (NC).X)
			Input(1, UserLab (NC).Y)
		Next NC
		
		' FileClose with no argument closes every file opened with FileOpen, not only file number
		' 1.
		FileClose()
	End Sub
	
	''' <summary>
	''' No return type is declared, so the HtmlHelp result is returned as Object. ProgWindow is
	''' passed ByRef but only read.
	''' </summary>
	Public Function HH_DISPLAY_Click(ByRef ProgWindow As Integer, ByRef HelpFile As String)
		Dim ReturnVal As Integer
		ReturnVal = HtmlHelp(ProgWindow, HelpFile, HH_DISPLAY_TOPIC, 0)
		
		HH_DISPLAY_Click = ReturnVal
		
	End Function
	
	Public Function HH_HELP_Click(ByVal ProgWindow As Integer, ByRef HelpFile As String, ByVal ContextID As Short)
		
		Dim ReturnVal As Integer
		ReturnVal = HtmlHelp(ProgWindow, HelpFile, HH_HELP_CONTEXT, ContextID)
		
		HH_HELP_Click = ReturnVal
		
	End Function
	
	
	
	Public Sub ShowHelp(ByVal Handle As System.IntPtr, ByVal HelpId As Integer)
		Dim HelpFileName As String = My.Application.Info.DirectoryPath & "\Storm_Sewers.chm"
		' The help file is looked for only beside the executable. When it is missing, the user
		' gets a message and HtmlHelp is not called.
		If IO.File.Exists(HelpFileName) = False Then
			MsgBox(My.Resources.Module2_HelpFile_Not_Exist, MsgBoxStyle.Information, My.Resources.StormApp_Warning)
			Exit Sub
		End If
		
		' Zero opens the help file at its default topic. Any other value is treated as a context
		' ID.
		If HelpId = 0 Then
			Call HH_DISPLAY_Click(Handle.ToInt32, HelpFileName)
		Else
			' HelpId is an Integer but ContextID is a Short. Under Option Strict Off a value above
			' 32767 or below -32768 raises an overflow on this conversion.
			Call HH_HELP_Click(Handle.ToInt32, HelpFileName, HelpId)
		End If
		
	End Sub
	
	Public Function DownloadFile(ByRef URL As String, ByRef LocalFilename As String) As Boolean
		Dim lngRetVal As Integer
		DownloadFile = False
		
		lngRetVal = URLDownloadToFile(0, URL, LocalFilename, 0, 0)
		
		' URLDownloadToFile returns 0 on success, and any other result counts as failure. The file
		' is written to LocalFilename as given.
		If lngRetVal = 0 Then
			DownloadFile = True
		End If
	End Function
	
	Public Sub SetSelected()
		'UPGRADE_WARNING: Couldn't resolve default property of object frm.ActiveControl. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		On Error Resume Next
		Dim thisForm As System.Windows.Forms.Form
        ' ActiveForm is Nothing when no form of this application has focus. The resulting error is
        ' passed over, mCtl stays Nothing, and nothing is selected.
        thisForm = System.Windows.Forms.Form.ActiveForm
        Dim mCtl As Object
        mCtl = thisForm.ActiveControl
        ' Only a TextBox is selected. Any other kind of active control is left as it is.
        If TypeOf mCtl Is System.Windows.Forms.TextBox Then
            CType(mCtl, System.Windows.Forms.TextBox).SelectAll()
        End If
        On Error GoTo 0
	End Sub

    Public Function GetVersionInfo(ByVal sFile As String) As String
        Dim fvi As System.Diagnostics.FileVersionInfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(sFile)
        ' A missing or empty version string is shown as the N/A resource text rather than as a blank.
        If String.IsNullOrEmpty(fvi.FileVersion) Then
            GetVersionInfo = My.Resources.Module2_N_A
        Else
            GetVersionInfo = fvi.FileVersion
        End If
    End Function
	
	''' <summary>
	''' Returns the axis-aligned box around points 0 to 3 by joining zero-size rectangles at each
	''' point. Example: (1,5), (4,2), (3,7) and (0,3) give X = 0, Y = 2, Width = 4, Height = 5. The
	''' array needs at least four elements, and any beyond index 3 are ignored.
	''' </summary>
	Public Function CalcRoundBox(ByRef points() As PointF) As RectangleF
        Dim ra, rb, toR As RectangleF
        'UPGRADE_WARNING: Couldn't resolve default property of object points(0). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        'UPGRADE_WARNING: Couldn't resolve default property of object points(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        ra = RectangleF.Union(New RectangleF(points(0).X, points(0).Y, 0, 0), New RectangleF(points(1).X, points(1).Y, 0, 0))
        rb = RectangleF.Union(New RectangleF(points(2).X, points(2).Y, 0, 0), New RectangleF(points(3).X, points(3).Y, 0, 0))
        toR = RectangleF.Union(ra, rb)
        CalcRoundBox = toR
    End Function
	
End Module
