' Writes the current project's in-memory data to the text file named by FILN, then watches that
' file for later changes through FileSystemWatcher1 and OnSTMFileChanged. SAVEBUT_ClickEvent,
' which handles both the save button and the Save menu item, passes control to MNUSAVAS_Click when
' no file name is set and to SaveFile otherwise. SaveFile turns the watcher and Timer1 off, writes
' the global settings, writes one block for each line from 1 to LOP, then writes the label, IDF,
' DXF and parcel sections and an end marker. On success it re-arms the watcher and clears
' INeedSaved. On any error the watcher stays off, INeedSaved is set and a failure message is
' shown.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Threading
Imports System.Math
Imports System
Imports System.Text
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Xml
Imports System.Data.OleDb
Imports Storm.StormCalcs


Partial Public Class mainmenu
    Inherits System.Windows.Forms.UserControl

#Region "Menu bar events.."


    ''' <summary>
    ''' Every value is written in a fixed order, and many lines have no label, so their meaning
    ''' comes only from their position in the file. Adding, removing or reordering a write changes
    ''' the layout that anything reading the file must follow.
    ''' </summary>
    Private Sub SaveFile()
        Dim g As Short
        Dim i As Integer
        Me.Cursor = Cursors.WaitCursor
        ProgressBar.Minimum = 0
        ' The bar is advanced once per line in the loop below, so its range matches the line
        ' count. With LOP = 0 the maximum is 0 and the loop never runs.
        ProgressBar.Maximum = LOP

        ' Turning off the watcher, its handler and Timer1 before writing keeps this save's own
        ' write from raising Changed. Resetting STMFileChanged discards any change that was
        ' flagged before the save.
        If FileSystemWatcher1.EnableRaisingEvents Then
            FileSystemWatcher1.EnableRaisingEvents = False
            RemoveHandler FileSystemWatcher1.Changed, AddressOf OnSTMFileChanged
            Timer1.Enabled = False
            STMFileChanged = False
        End If

        'It sometimes locks on us
        On Error GoTo L1

        ' On Error goes to L1, not L0, while opening, because hOut is still Nothing if the open
        ' fails and L0 would call Close on it. The False argument overwrites the file rather than
        ' appending. The file is written in the encoding that FileOpen reads it back in, so non-ASCII
        ' characters in names, IDs or label text are kept; UTF-8 is written without a byte order mark.
        Dim FileEncoding As System.Text.Encoding = System.Text.Encoding.Default
        If FileEncoding.CodePage = 65001 Then FileEncoding = New System.Text.UTF8Encoding(False)
        Dim hOut As IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(FILN, False, FileEncoding)
        On Error GoTo L0
        HHWriteLine(hOut, "Storm Sewers for AutoCAD Civil 3D 2015")
        HHWriteLine(hOut, "Project Name = ", ProjectName)
        HHWriteLine(hOut, "SI Units? ", GoMetric)
        HHWriteLine(hOut, "Total No. Lines = ", LOP)
        HHWriteLine(hOut, "Starting HGL = ", HGDN(1))
        HHWriteLine(hOut, "Return Period Index = ", RTNP)
        HHWriteLine(hOut, "Min Cover = ", MCV)
        HHWriteLine(hOut, "Zero Min Cover at outfalls = ", MCVZeroOut)
        HHWriteLine(hOut, "Design Vel = ", VD)
        HHWriteLine(hOut, "Min Slope = ", MinSlope)
        HHWriteLine(hOut, "Max Slope = ", MaxSlope)
        HHWriteLine(hOut, "Min Pipe Size = ", MNPS)
        HHWriteLine(hOut, "Max Pipe Size = ", MXPS)
        HHWriteLine(hOut, "Default Pipe n-value = ", DPipeNv)
        HHWriteLine(hOut, "Omit 21-inch pipes = ", OMIT21)
        HHWriteLine(hOut, "Omit 27-inch pipes = ", OMIT27)
        HHWriteLine(hOut, "Omit 33-inch pipes = ", OMIT33)
        HHWriteLine(hOut, "Design Alignment = ", ALIGN)
        HHWriteLine(hOut, "Allow smaller downstream pipe sizes = ", PipeDecrease)
        HHWriteLine(hOut, "N-Value of Inlets = ", NVI)
        HHWriteLine(hOut, "Grate Design Depth = ", DesignD)
        HHWriteLine(hOut, "Composite C1 = ", CompC1)
        HHWriteLine(hOut, "Composite C2 = ", CompC2)
        HHWriteLine(hOut, "Composite C3 = ", CompC3)
        HHWriteLine(hOut, "Min. Starting Depth = ", EnumToString(GetType(HGLOptionType), HGLOption, False))

        HHWriteLine(hOut, "Accumulate Known Qs = ", AddKnownQs)

        HHWriteLine(hOut, "Use Inlet Captured Flows in System = ", UseInletCaptured)

        ' Only a Boolean goes into the file: True when the method is kAuto. Any other method is
        ' not written here; it is stored through SetRegistryEnumSetting instead, and the file
        ' records just False.
        Dim autoCompute As Boolean = False
        If kJunctionLossMethod = eJunctionLossCalculationMethod.kAuto Then
            autoCompute = True
        Else
            SetRegistryEnumSetting(GetType(eJunctionLossCalculationMethod), kJunctionLossMethod)
        End If
        HHWriteLine(hOut, "Auto Compute Junct. Loss Coeff. = ", autoCompute)
        HHWriteLine(hOut, "Allow Supercritical Depth = ", SDCritical)
        HHWriteLine(hOut, "Supress Pipe Travel Time = ", SupressTc)
        ' Unlike the labels around it, this label has no " = " suffix. Label texts must stay
        ' exactly as written for the line layout to stay the same.
        HHWriteLine(hOut, "Minimum Tc used to calc Intensity", MinTc) '89C Option
        HHWriteLine(hOut, "Check for Inlet Control? = ", InletCheck)
        HHWriteLine(hOut, "Correct for EGL discrepancy = ", EGLDisc)
        HHWriteLine(hOut, "Using HDS-5 Method? = ", HDS5)     '45D Option
        HHWriteLine(hOut, "Curb Opening = ", EnumToString(GetType(DCurbOpeningType), DCurbOpening, False))

        HHWriteLine(hOut, "LINE DATA =============================")
        ' Arrays are read from index 1 up to LOP. Each line's block always ends with the dashed
        ' separator written at the bottom of the loop.
        For i = 1 To LOP
            ProgressBar.Value = i
            Dim nDnSln As Short = DNSLN(i)
            Dim sID As String = LID(i)
            If nDnSln = 0 And sID IsNot Nothing AndAlso sID.Length > 0 AndAlso gNetworkNames.Contains(sID) Then
                Dim sNetworkName As String = CStr(gNetworkNames(sID))
                If sNetworkName.Length > 0 Then
                    HHWriteLine(hOut, "Network Name = ", sNetworkName)
                End If
            End If
            HHWriteLine(hOut, "Line No. = ", i) 'bah save speeds by using short (not singles)
            HHWriteLine(hOut, "Line ID = ", sID)
            HHWriteLine(hOut, "Downstream Line No. = ", nDnSln)
            ' Downstream coordinates are written before upstream ones, and each X,Y pair shares
            ' one output line.
            HHWriteLine(hOut, "X,Y Coord Dn = ", XCRDD(i), YCRDD(i))
            HHWriteLine(hOut, "X,Y Coord Up = ", XCRD(i), YCRD(i))
            HHWriteLine(hOut, "Deflection Angle = ", ANG(i))
            HHWriteLine(hOut, "Bearing = ", BEARING(i))
            HHWriteLine(hOut, "Known Q = ", DQ(i))
            HHWriteLine(hOut, "Sub Drainage Area 1 = ", DA1(i))
            HHWriteLine(hOut, "Sub Drainage Area 2 = ", DA2(i))
            HHWriteLine(hOut, "Sub Drainage Area 3 = ", DA3(i))
            HHWriteLine(hOut, "Drainage Area = ", A(i))
            HHWriteLine(hOut, "Runoff Coeff. = ", RC(i))
            HHWriteLine(hOut, "Inlet Time = ", INTM(i))
            HHWriteLine(hOut, "Line Length = ", RLC(i))
            HHWriteLine(hOut, "Invert Elev Dn = ", INVD(i))
            HHWriteLine(hOut, "Line Slope = ", SLINV(i))
            HHWriteLine(hOut, "Invert Elev Up = ", INVU(i))
            HHWriteLine(hOut, "Rise = ", PRISE(i))
            HHWriteLine(hOut, "Span = ", PSPAN(i))
            HHWriteLine(hOut, "No. Barrels = ", Nb(i))
            HHWriteLine(hOut, "N-Value = ", NVC(i))
            HHWriteLine(hOut, "Line Type = ", EnumToString(GetType(LineType), LTYPE(i), False))
            HHWriteLine(hOut, "Line Part ID = ", LinePartIds(i))
            HHWriteLine(hOut, "Line Part Description = ", LinePartDescriptions(i))
            HHWriteLine(hOut, "Junction Loss Coeff = ", JL(i))
            HHWriteLine(hOut, "Ground / Rim Elev Dn = ", GED(i))
            HHWriteLine(hOut, "Ground / Rim Elev Up = ", GE(i))
            HHWriteLine(hOut, "Junction Type = ", INLTYPE(i))
            HHWriteLine(hOut, "Junction Part ID = ", JunctionPartIds(i))
            HHWriteLine(hOut, "Junction Part Description = ", JunctionPartDescriptions(i))
            ' USta holds two values per line, in row 0 and row 1, and both go on one output line.
            HHWriteLine(hOut, "User def. Sta = ", USta(0, i), USta(1, i))
            ' The Tc method line and the sheet, shallow and channel values after it have no
            ' labels. Each line therefore gets one method line followed by 3 × 12 = 36 value
            ' lines, in the exact order of the loop below.
            HHWriteLine(hOut, EnumToString(GetType(TcMethodType), TcMethod(i), False)) 'Tc method for each line
            ' All twelve values for segment g are written before moving on to g + 1.
            For g = 1 To 3
                HHWriteLine(hOut, SHEETNV(i, g))
                HHWriteLine(hOut, SHEETFL(i, g))
                HHWriteLine(hOut, SHEETPRECIP(i, g))
                HHWriteLine(hOut, SHEETSLOPE(i, g))
                HHWriteLine(hOut, SHALLOWFL(i, g))
                HHWriteLine(hOut, SHALLOWSLOPE(i, g))
                HHWriteLine(hOut, EnumToString(GetType(ShallowVelType), SHALLOWVEL(i, g), False))
                HHWriteLine(hOut, CHANNELAREA(i, g))
                HHWriteLine(hOut, CHANNELWP(i, g))
                HHWriteLine(hOut, CHANNELSLOPE(i, g))
                HHWriteLine(hOut, CHANNELNV(i, g))
                HHWriteLine(hOut, CHANNELFL(i, g))
            Next g
            ' The computed HGL, EGL and velocity results are saved with the inputs, so they are
            ' stored in the file along with the data they came from.
            HHWriteLine(hOut, "HGL Down = ", HGDN(i))
            HHWriteLine(hOut, "HGL Up = ", HGUP(i))
            HHWriteLine(hOut, "HGL Junct = ", HGJ(i))
            HHWriteLine(hOut, "EGL Down = ", EGD(i))
            HHWriteLine(hOut, "EGL Up = ", EGU(i))
            HHWriteLine(hOut, "EGL Junct = ", EGJ(i))
            HHWriteLine(hOut, "Velocity Down = ", VDN(i))
            HHWriteLine(hOut, "Velocity Up = ", VUP(i))
            HHWriteLine(hOut, "Downstream Inlet No. = ", DNINL(i))
            HHWriteLine(hOut, "Inlet Length = ", INL(i))
            HHWriteLine(hOut, "Inlet throat height = ", INTH(i))
            HHWriteLine(hOut, "Grate Opening Area = ", GAREA(i))
            HHWriteLine(hOut, "Grate Width = ", GTW(i))
            HHWriteLine(hOut, "Grate Length = ", GTL(i))
            HHWriteLine(hOut, "Known Capacity = ", INLCAP(i))
            HHWriteLine(hOut, "Gutter Width = ", INGW(i))
            HHWriteLine(hOut, "Gutter Slope = ", INGS(i))
            HHWriteLine(hOut, "Inlet Cross Slope Sw = ", INSW(i))
            HHWriteLine(hOut, "Inlet Cross Slope Sx = ", INSX(i))
            HHWriteLine(hOut, "Inlet Sag = ", INLSAG(i)) '89C Option (Inlet Sag)
            HHWriteLine(hOut, "Inlet ID = ", INLID(i))
            HHWriteLine(hOut, "Local Inlet Depression = ", DEPINL(i))
            HHWriteLine(hOut, "Gutter N-Value = ", GUTTERNV(i))
            HHWriteLine(hOut, "Structure Shape = ", EnumToString(GetType(StructureType), StrType(i), False))
            HHWriteLine(hOut, "Structure Length = ", StrLen(i))
            HHWriteLine(hOut, "Structure Width = ", StrWid(i))
            HHWriteLine(hOut, "---------------------------------------")
        Next i

        ' The label count is written on its own, without a label, ahead of the label records. Each
        ' record is 11 lines long, so with max_Index = 0 only the count line is written.
        HHWriteLine(hOut, max_Index)
        For i = 1 To max_Index 'ReadLPText
            HHWriteLine(hOut, UserLab(i).FBold)
            HHWriteLine(hOut, UserLab(i).FColor)
            HHWriteLine(hOut, UserLab(i).FItalic)
            HHWriteLine(hOut, UserLab(i).FUnder)
            HHWriteLine(hOut, UserLab(i).FName)
            HHWriteLine(hOut, UserLab(i).FSize)
            HHWriteLine(hOut, UserLab(i).Hgt)
            HHWriteLine(hOut, UserLab(i).Wid)
            HHWriteLine(hOut, UserLab(i).Text)
            HHWriteLine(hOut, UserLab(i).X)
            HHWriteLine(hOut, UserLab(i).Y)
        Next i
        HHWriteLine(hOut, "IDF Curves")
        HHWriteLine(hOut, EnumToString(GetType(IntensityDurationFrequencyType), IDFType, False))
        ' Each of the coefficient sets B, D, E and F is written as one line of eight values, in
        ' the suffix order shown.
        HHWriteLine(hOut, B1, B2, B3, B5, B10, B25, B50, B100)
        HHWriteLine(hOut, D1, D2, D3, D5, D10, D25, D50, D100)
        HHWriteLine(hOut, E1, E2, E3, E5, E10, E25, E50, E100)
        HHWriteLine(hOut, F1, F2, F3, F5, F10, F25, F50, F100)

        ' Eight rows follow, each with the MIN5, MIN15, MIN30 and MIN60 values for the same index
        ' i.
        For i = 1 To 8
            HHWriteLine(hOut, MIN5(i), MIN15(i), MIN30(i), MIN60(i))
        Next i
        HHWriteLine(hOut, IDFTITLE)

        'DXF Background info
        HHWriteLine(hOut, DXFBackOn, DXFBACKFILN, DXFBACKTITLE)
        ' Extents are written as max before min, for X and then for Y.
        HHWriteLine(hOut, DXFMaxX, DXFMinX, DXFMaxY, DXFMinY)
        'XML Background info '77E Option
        HHWriteLine(hOut, XMLBackOn, XMLFileName, XMLFileTitle)
        ' The counts are the upper bounds of the second dimension. Because the loops below start
        ' at index 1, column 0 is never written, and each count equals the number of rows that
        ' follow. For example, XMLL sized (4, 3) gives "Number of Parcel lines = 3" and three
        ' lines of four values each.
        HHWriteLine(hOut, "Number of Parcel lines = ", UBound(XMLL, 2))
        HHWriteLine(hOut, "Number of Parcel circles = ", UBound(XMLC, 2))
        HHWriteLine(hOut, XMLMaxX, XMLMinX, XMLMaxY, XMLMinY)
        For i = 1 To UBound(XMLL, 2)
            HHWriteLine(hOut, XMLL(1, i), XMLL(2, i), XMLL(3, i), XMLL(4, i))
        Next i
        For i = 1 To UBound(XMLC, 2)
            HHWriteLine(hOut, XMLC(1, i), XMLC(2, i), XMLC(3, i), XMLC(4, i), XMLC(5, i))
        Next i

        ' The end marker is the last line written. Closing the writer after it flushes the output
        ' before the watcher is pointed at the file.
        HHWriteLine(hOut, "End of file")
        hOut.Close()
        ProgressBar.Value = ProgressBar.Minimum
        Me.Cursor = Cursors.Default
        FILENAME.Text = Title
        ' INeedSaved is cleared only after every write and the close have completed without an
        ' error.
        INeedSaved = False
        ' The watcher is limited to FILN's directory and file name, so only changes to this file
        ' raise Changed. It is re-armed only after the writer is closed, so this save's own write
        ' is not reported.
        Dim fileInfo As New IO.FileInfo(FILN)
        FileSystemWatcher1.Path = fileInfo.DirectoryName
        FileSystemWatcher1.Filter = fileInfo.Name
        AddHandler FileSystemWatcher1.Changed, AddressOf OnSTMFileChanged
        FileSystemWatcher1.EnableRaisingEvents = True
        Timer1.Enabled = True
        Msg = String.Format(My.Resources.mainmenu__0__saved_, Title)
        MsgBox(Msg, MsgBoxStyle.Information, My.Resources.StormApp_Talvavan_Storm_Sewers_Extension)
        On Error GoTo 0
        Exit Sub
' Errors raised after the file is open land here. The writer is closed, and control then falls
' through into the shared L1 cleanup.
L0:
        hOut.Close()
' A failed open jumps straight here, where there is no writer to close. The watcher was turned off
' before writing, so it is on here only if the error came after it was re-armed; either way, a
' failed save leaves it off and the project marked as unsaved.
L1:
        ProgressBar.Value = ProgressBar.Minimum
        If FileSystemWatcher1.EnableRaisingEvents Then
            FileSystemWatcher1.EnableRaisingEvents = False
            RemoveHandler FileSystemWatcher1.Changed, AddressOf OnSTMFileChanged
            Timer1.Enabled = False
            STMFileChanged = False
        End If
        Me.Cursor = Cursors.Default
        FILENAME.Text = Title
        INeedSaved = True
        Msg = My.Resources.mainmenu_An_error_occurred_while_saving_this_file__Please_check_system_and_or_input_data_for_integrity_
        MsgBox(Msg, MsgBoxStyle.Exclamation, My.Resources.mainmenu_File_Not_Saved)
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' The Save button and the Save menu item share this handler. With no file name yet, the choice
    ''' of a file is left to the Save As handler, which receives a new EventArgs; otherwise the
    ''' project is written straight to FILN.
    ''' </summary>
    Private Sub SAVEBUT_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SAVEBUT.Click, MNUSAVE.Click
        If FILN = vbNullString Then
            MNUSAVAS_Click(MNUSAVAS, New EventArgs)
        Else
            SaveFile()
        End If
    End Sub

#End Region

End Class
