' Writes the storm network shown on the plan to an ASCII DXF file as one ENTITIES section. The
' handler shows an options dialog and a save dialog, then recomputes each line's bearing and end
' point from arrays declared outside this handler, indexed 1 to LOP. It then writes entities in a
' fixed order: pipe lines, structures, structure IDs, line IDs, line numbers, user labels and the
' border, followed by ENDSEC and EOF. Text heights are measured on PlanPic, so the plan picture
' and its font must be set up first. Any error after a file name is chosen jumps to a handler that
' reports failure and closes the file.
Imports System.IO
Partial Public Class mainmenu
    Inherits System.Windows.Forms.UserControl

#Region "Export"
    ''' <summary>
    ''' Every entity goes on a named layer (STORM LINES, STORM STRUCTS, STORM STRUCTS IDS, STORM
    ''' LINE NUMBERS, STORM USER LABELS, STORMBORDER), so a CAD user can switch groups on and off.
    ''' Most entities also carry group 62 with colour 7. Text groups are written only when their
    ''' option is on: PlanInletId, PlanLineId, the line-number menu check, the user-label menu check
    ''' and the border check box.
    ''' </summary>
    Public Sub MNUEXPORT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUEXPORT.Click
        ' Xsx and Ysx hold the sideways offset for parallel pipe lines. Ysx comes from the sine
        ' and is subtracted from X, and Xsx comes from the cosine and is subtracted from Y, which
        ' places the offset at right angles to the bearing.
        Dim Xsx As Object
        Dim Ysx As Object
        Dim Xlip As Single
        Dim Ylip As Single
        Dim Xbx As Single
        Dim Ybx As Single
        Dim Xds As Single
        Dim Yds As Single
        Dim AL As Single
        Dim AAL As Single
        Dim AXLIPx As Single
        Dim AYLIPx As Single
        Dim AXDSx As Single
        Dim AYdsx As Single
        Dim AXDSx1 As Single
        Dim AYdsx1 As Single
        Dim AXJOTx As Single
        Dim AYJOTx As Single
        Dim BXDSx As Single
        Dim BYdsx As Single
        Dim ACORD As Single
        Dim InBearing As Object
        Dim MXC0 As Single
        Dim MYC0 As Single
        Dim OTW As Short
        Dim I As Short
        Dim K As Short
        ' IDA holds the text of each label as it is written; it is filled with structure IDs first
        ' and refilled with line numbers later.
        Dim IDA() As Object
        Dim Z As Single
        Dim buffer_size As Single
        Dim ac As Object
        Dim adx, oxd, oyd As Object

        ' IllBeBack is 1 only while the DXF options dialog is open. DoEvents then handles pending
        ' window messages so the form can repaint before the export starts.
        IllBeBack = 1
        DXFExport.ShowDialog()
        IllBeBack = 0
        Application.DoEvents()

        ' CancelPrint is read after the options dialog closes, so a cancel there ends the export
        ' before any file is chosen.
        If CancelPrint Then Exit Sub

        ' Clearing both file names stops the save box from offering whatever name was used last.
        CMDialog1Open.FileName = String.Empty
        CMDialog1Save.FileName = String.Empty

        ' Errors while the save dialog is being set up and shown are ignored here; the
        ' error-number check below catches a cancel raised as an error.
        On Error Resume Next
        CMDialog1Save.Title = My.Resources.StormApp_Export_to_DXF
        CMDialog1Save.Filter = My.Resources.StormApp__dxf_Files____dxf_Filter
        CMDialog1Save.FilterIndex = 1
        CMDialog1Save.DefaultExt = "dxf"

        If CMDialog1Save.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        ' Error 32755 skips straight to the shared exit at 105, which restores the screen without
        ' writing anything.
        If Err.Number = 32755 Then GoTo 105

        If CMDialog1Save.FileName = String.Empty Then
            Exit Sub
        Else
            ' DXFFILN is the full path used to open the file, and DXFTITLE is only the file-name
            ' part.
            DXFFILN = CMDialog1Save.FileName
            DXFTITLE = Path.GetFileName(CMDialog1Save.FileName)
        End If

        ' From here on, any runtime error jumps to L3, which reports failure and closes the file
        ' that may already be open.
        On Error GoTo L3

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        ' ReDim makes indices 0 to LOP, but only 1 to LOP are used.
        ReDim IDA(LOP)
        For K = 1 To LOP
            ' Each line's bearing is its DNSLN line's bearing plus its own ANG. When DNSLN(K) is a
            ' lower index, that bearing has already been recomputed in this loop; otherwise the
            ' value from before the loop is used.
            BEARING(K) = BEARING(DNSLN(K)) + ANG(K)
            ' The end point is RLC along the bearing from XCRDD/YCRDD, with the Y part negated.
            ' For a start of (10,10) and RLC 100, bearing 0 gives (110,10) and bearing 90 gives
            ' (10,-90).
            XCRD(K) = XCRDD(K) + RLC(K) * CDbl(Math.Cos(BEARING(K) * PI / 180))
            YCRD(K) = YCRDD(K) + RLC(K) * CDbl(Math.Sin(BEARING(K) * PI / 180)) * -1
        Next K


        ' Everything is written to file number 1 as pairs of lines: a DXF group code, then its
        ' value.
        FileOpen(1, DXFFILN, OpenMode.Output)
        PrintLine(1, "  0")
        PrintLine(1, "SECTION")
        PrintLine(1, "  2")
        PrintLine(1, "ENTITIES")

        For K = 1 To LOP
            ' Nb(K) sets how many parallel lines are drawn for the pipe, from 1 to 4; any other
            ' value draws nothing for that line.
            Select Case Nb(K)
                Case 1
                    PrintLine(1, "  0")
                    PrintLine(1, "LINE")
                    PrintLine(1, "  8")
                    PrintLine(1, "STORM LINES")
                    PrintLine(1, " 10")
                    ' Groups 10/20 are the start point and 11/21 the end point; group 6 sets the
                    ' CONTINUOUS linetype and group 62 sets colour 7.
                    PrintLine(1, XCRDD(K))
                    PrintLine(1, " 20")
                    PrintLine(1, YCRDD(K))
                    PrintLine(1, " 11")
                    PrintLine(1, XCRD(K))
                    PrintLine(1, " 21")
                    PrintLine(1, YCRD(K))
                    PrintLine(1, "  6")
                    PrintLine(1, "CONTINUOUS")
                    PrintLine(1, " 62")
                    PrintLine(1, "7")
                Case 2
                    ' The two lines sit 0.3 of StrWid either side of the centre line. For bearing
                    ' 0 and StrWid 10, Ysx is 0 and Xsx is 3, so the lines run at Y-3 and Y+3.
                    Ysx = StrWid(K) * 0.3 * Math.Sin(BEARING(K) * PI / 180)
                    Xsx = StrWid(K) * 0.3 * Math.Cos(BEARING(K) * PI / 180)
                    ' The first pass uses the offset as computed, and the second flips its sign to
                    ' draw the mirror line.
                    For I = 1 To Nb(K)
                        If I = 2 Then
                            Ysx = Ysx * -1
                            Xsx = Xsx * -1
                        End If
                        PrintLine(1, "  0")
                        PrintLine(1, "LINE")
                        PrintLine(1, "  8")
                        PrintLine(1, "STORM LINES")
                        PrintLine(1, " 10")
                        PrintLine(1, XCRDD(K) - Ysx)
                        PrintLine(1, " 20")
                        PrintLine(1, YCRDD(K) - Xsx)
                        PrintLine(1, " 11")
                        PrintLine(1, XCRD(K) - Ysx)
                        PrintLine(1, " 21")
                        PrintLine(1, YCRD(K) - Xsx)
                        PrintLine(1, "  6")
                        PrintLine(1, "CONTINUOUS")
                        PrintLine(1, " 62")
                        PrintLine(1, "7")
                    Next I

                Case 3
                    ' Three lines are drawn: two at half of StrWid either side, then the centre
                    ' line itself once the offset is set to zero on the third pass.
                    Ysx = StrWid(K) * 0.5 * Math.Sin(BEARING(K) * PI / 180)
                    Xsx = StrWid(K) * 0.5 * Math.Cos(BEARING(K) * PI / 180)
                    For I = 1 To Nb(K)

                        Select Case I
                            Case 2
                                Ysx = Ysx * -1
                                Xsx = Xsx * -1
                            Case 3
                                Ysx = 0
                                Xsx = 0
                        End Select
                        PrintLine(1, "  0")
                        PrintLine(1, "LINE")
                        PrintLine(1, "  8")
                        PrintLine(1, "STORM LINES")
                        PrintLine(1, " 10")
                        PrintLine(1, XCRDD(K) - Ysx)
                        PrintLine(1, " 20")
                        PrintLine(1, YCRDD(K) - Xsx)
                        PrintLine(1, " 11")
                        PrintLine(1, XCRD(K) - Ysx)
                        PrintLine(1, " 21")
                        PrintLine(1, YCRD(K) - Xsx)
                        PrintLine(1, "  6")
                        PrintLine(1, "CONTINUOUS")
                        PrintLine(1, " 62")
                        PrintLine(1, "7")
                    Next I

                Case 4
                    ' Four lines are drawn: two outer ones at 0.5 of StrWid and two inner ones at
                    ' 0.165 of StrWid, with each pair mirrored on its second member.
                    For I = 1 To Nb(K)
                        Select Case I
                            Case 1, 2
                                Ysx = StrWid(K) * 0.5 * Math.Sin(BEARING(K) * PI / 180)
                                Xsx = StrWid(K) * 0.5 * Math.Cos(BEARING(K) * PI / 180)
                                If I = 2 Then
                                    Ysx = Ysx * -1
                                    Xsx = Xsx * -1
                                End If
                                PrintLine(1, "  0")
                                PrintLine(1, "LINE")
                                PrintLine(1, "  8")
                                PrintLine(1, "STORM LINES")
                                PrintLine(1, " 10")
                                PrintLine(1, XCRDD(K) - Ysx)
                                PrintLine(1, " 20")
                                PrintLine(1, YCRDD(K) - Xsx)
                                PrintLine(1, " 11")
                                PrintLine(1, XCRD(K) - Ysx)
                                PrintLine(1, " 21")
                                PrintLine(1, YCRD(K) - Xsx)
                                PrintLine(1, "  6")
                                PrintLine(1, "CONTINUOUS")
                                PrintLine(1, " 62")
                                PrintLine(1, "7")
                            Case 3, 4
                                Ysx = StrWid(K) * 0.165 * Math.Sin(BEARING(K) * PI / 180)
                                Xsx = StrWid(K) * 0.165 * Math.Cos(BEARING(K) * PI / 180)
                                If I = 4 Then
                                    Ysx = Ysx * -1
                                    Xsx = Xsx * -1
                                End If
                                PrintLine(1, "  0")
                                PrintLine(1, "LINE")
                                PrintLine(1, "  8")
                                PrintLine(1, "STORM LINES")
                                PrintLine(1, " 10")
                                PrintLine(1, XCRDD(K) - Ysx)
                                PrintLine(1, " 20")
                                PrintLine(1, YCRDD(K) - Xsx)
                                PrintLine(1, " 11")
                                PrintLine(1, XCRD(K) - Ysx)
                                PrintLine(1, " 21")
                                PrintLine(1, YCRD(K) - Xsx)
                                PrintLine(1, "  6")
                                PrintLine(1, "CONTINUOUS")
                                PrintLine(1, " 62")
                                PrintLine(1, "7")

                        End Select
                    Next I
            End Select

        Next K

        For K = 1 To LOP
            ' INLTYPE 0 to 4, 7 and 8 draw a structure outline at the line's end point, and 5
            ' draws an open basin shape; any other value writes no structure.
            Select Case INLTYPE(K)
                Case 0, 1, 2, 3, 4, 7, 8
                    ' A circular structure gets a CIRCLE whose group 40 radius is half of StrLen,
                    ' centred on the end point. Every other structure type gets a filled
                    ' rectangle.
                    If StrType(K) = StructureType.StormApp_Cir Then
                        PrintLine(1, "  0")
                        PrintLine(1, "CIRCLE")
                        PrintLine(1, "  8")
                        PrintLine(1, "STORM STRUCTS")
                        PrintLine(1, " 10")
                        PrintLine(1, XCRD(K))
                        PrintLine(1, " 20")
                        PrintLine(1, YCRD(K))
                        PrintLine(1, " 40")
                        PrintLine(1, CDbl(StrLen(K) * 0.5))
                        PrintLine(1, " 62")
                        PrintLine(1, "7")


                        ' for scs type structures
                    Else

                        ' Determine starting point for rectangle by moving 1/2 inlet length back from end of road
                        ' from associated node
                        Xds = XCRD(K) - StrLen(K) * 0.5 * Math.Cos(BEARING(K) * PI / 180)
                        Yds = YCRD(K) + StrLen(K) * 0.5 * Math.Sin(BEARING(K) * PI / 180)

                        ' Determine a point on a line one road width from the start of the curb line perpendicular to the
                        ' curb line
                        ACORD = BEARING(K) - 90
                        AL = StrWid(K) * 0.5 * CDbl(Math.Cos(ACORD * PI / 180))
                        AAL = StrWid(K) * 0.5 * CDbl(Math.Sin(ACORD * PI / 180)) * -1
                        Xds = Xds + AL
                        Yds = Yds + AAL
                        'New coordinate is 1 road width from the start of the curb line now determine the coords of the
                        'rectangle
                        ACORD = BEARING(K)
                        ' Rectangle trace for an end point at (10,10), bearing 0, StrLen 4 and
                        ' StrWid 2. The first corner goes back 2 along the bearing to (8,10), then
                        ' sideways 1 to (8,11). Going StrLen along the bearing gives (12,11).
                        Xlip = StrLen(K) * Math.Cos(ACORD * PI / 180)
                        Ylip = StrLen(K) * Math.Sin(ACORD * PI / 180) * -1
                        Xbx = Xds + Xlip
                        Ybx = Yds + Ylip

                        ' Continuing the trace, StrWid at bearing+90 gives (12,9), and StrLen back
                        ' at bearing-180 gives (8,9). The rectangle therefore spans X 8 to 12 and
                        ' Y 9 to 11 around the end point.
                        ACORD = BEARING(K) + 90
                        Xlip = StrWid(K) * Math.Cos(ACORD * PI / 180)
                        Ylip = StrWid(K) * Math.Sin(ACORD * PI / 180) * -1
                        AXJOTx = Xbx + Xlip
                        AYJOTx = Ybx + Ylip

                        ACORD = BEARING(K) - 180
                        Xlip = StrLen(K) * Math.Cos(ACORD * PI / 180)
                        Ylip = StrLen(K) * Math.Sin(ACORD * PI / 180) * -1
                        BXDSx = AXJOTx + Xlip
                        BYdsx = AYJOTx + Ylip

                        ' DXF SOLID fills its corners in the order first, second, fourth, third.
                        ' The corner reached last in the walk (BXDSx) therefore goes in slot
                        ' 12/22, and the opposite corner (AXJOTx) goes in slot 13/23, giving a
                        ' plain rectangle rather than a crossed shape.
                        PrintLine(1, "  0")
                        PrintLine(1, "SOLID")
                        PrintLine(1, "  8")
                        PrintLine(1, "STORM STRUCTS")

                        PrintLine(1, " 10")
                        PrintLine(1, Xds)
                        PrintLine(1, " 20")
                        PrintLine(1, Yds)
                        PrintLine(1, " 11")
                        PrintLine(1, Xbx)
                        PrintLine(1, " 21")
                        PrintLine(1, Ybx)
                        PrintLine(1, " 12")
                        PrintLine(1, BXDSx)
                        PrintLine(1, " 22")
                        PrintLine(1, BYdsx)
                        PrintLine(1, " 13")
                        PrintLine(1, AXJOTx)
                        PrintLine(1, " 23")
                        PrintLine(1, AYJOTx)
                        PrintLine(1, " 62")
                        PrintLine(1, "7")
                        ' End of scs structure code
                    End If

                Case 5

                    ' here we were trying to create the basins.
                    ' wanted to make this a section of pipe so that
                    ' when the pipe is widened, the basins look more
                    ' appropriate.
                    ACORD = BEARING(K) - 90
                    ' Basins use the single sizes DStrWid and DStrLen for every structure, not the
                    ' per-structure StrWid and StrLen.
                    AL = DStrWid * 0.5 * Math.Cos(ACORD * PI / 180)
                    AAL = DStrWid * 0.5 * Math.Sin(ACORD * PI / 180) * -1
                    AXDSx = XCRD(K) + AL
                    AYdsx = YCRD(K) + AAL
                    ACORD = BEARING(K) - 45
                    AXLIPx = DStrLen * 0.5 * Math.Cos(ACORD * PI / 180)
                    AYLIPx = DStrLen * 0.5 * Math.Sin(ACORD * PI / 180) * -1

                    ' AXDSx/AYdsx is half of DStrWid to one side of the end point, and
                    ' AXJOTx/AYJOTx goes on from there by half of DStrLen at 45 degrees off the
                    ' bearing. The second side mirrors this with the +90 and +45 directions.
                    AXJOTx = AXDSx + AXLIPx
                    AYJOTx = AYdsx + AYLIPx

                    ACORD = BEARING(K) + 90
                    AL = DStrWid * 0.5 * Math.Cos(ACORD * PI / 180)
                    AAL = DStrWid * 0.5 * Math.Sin(ACORD * PI / 180) * -1
                    AXDSx1 = XCRD(K) + AL
                    AYdsx1 = YCRD(K) + AAL
                    ACORD = BEARING(K) + 45
                    AXLIPx = DStrLen * 0.5 * Math.Cos(ACORD * PI / 180)
                    AYLIPx = DStrLen * 0.5 * Math.Sin(ACORD * PI / 180) * -1
                    BXDSx = AXDSx1 + AXLIPx
                    BYdsx = AYdsx1 + AYLIPx


                    ' Three LINE entities join the two arm tips through the two side points, with
                    ' no closing segment. For bearing 0, DStrWid 2 and DStrLen 2, the cross
                    ' segment runs from Y+1 to Y-1 through the end point, and each arm reaches
                    ' about 0.71 forward and 0.71 outward.
                    PrintLine(1, "  0")
                    PrintLine(1, "LINE")
                    PrintLine(1, "  8")
                    PrintLine(1, "STORM STRUCTS")
                    PrintLine(1, " 10")
                    PrintLine(1, BXDSx)
                    PrintLine(1, " 20")
                    PrintLine(1, BYdsx)
                    PrintLine(1, " 11")
                    PrintLine(1, AXDSx1)
                    PrintLine(1, " 21")
                    PrintLine(1, AYdsx1)
                    PrintLine(1, "  6")
                    PrintLine(1, "CONTINUOUS")
                    PrintLine(1, " 62")
                    PrintLine(1, "7")

                    PrintLine(1, "  0")
                    PrintLine(1, "LINE")
                    PrintLine(1, "  8")
                    PrintLine(1, "STORM STRUCTS")
                    PrintLine(1, " 10")
                    PrintLine(1, AXDSx1)
                    PrintLine(1, " 20")
                    PrintLine(1, AYdsx1)
                    PrintLine(1, " 11")
                    PrintLine(1, AXDSx)
                    PrintLine(1, " 21")
                    PrintLine(1, AYdsx)
                    PrintLine(1, "  6")
                    PrintLine(1, "CONTINUOUS")
                    PrintLine(1, " 62")
                    PrintLine(1, "7")

                    PrintLine(1, "  0")
                    PrintLine(1, "LINE")
                    PrintLine(1, "  8")
                    PrintLine(1, "STORM STRUCTS")
                    PrintLine(1, " 10")
                    PrintLine(1, AXDSx)
                    PrintLine(1, " 20")
                    PrintLine(1, AYdsx)
                    PrintLine(1, " 11")
                    PrintLine(1, AXJOTx)
                    PrintLine(1, " 21")
                    PrintLine(1, AYJOTx)
                    PrintLine(1, "  6")
                    PrintLine(1, "CONTINUOUS")
                    PrintLine(1, " 62")
                    PrintLine(1, "7")
            End Select
        Next K

        ' now we need to get the max/min values to set the scale
        ' the basins need to scaled with text, not the dwg coordinate system

        Dim maxx, minx As Single
        Dim tscale, tscaleu As Single
        maxx = 0
        minx = 1000000
        For K = 1 To LOP
            If XCRD(K) > maxx Then maxx = XCRD(K)
            If XCRD(K) < minx Then minx = XCRD(K)
        Next K

        ' HHVal reads the scale text; a zero, negative or unreadable value falls back to 1, so
        ' text is never exported with a height of zero or less.
        tscale = HHVal(DXFExport.TextScale.Text)
        If tscale <= 0 Then tscale = 1
        tscaleu = HHVal(DXFExport.TextScaleU.Text)
        If tscaleu <= 0 Then tscaleu = 1


        ' When PlanFontSize is set, the font is changed only long enough to measure a capital T
        ' and is then restored, so the on-screen plan keeps its font. Abs keeps the height
        ' positive whatever sign TextHeight returns.
        If PlanFontSize > 0.0# Then
            buffer_size = PlanPic.Font.SizeInPoints
            PlanPic.FontSize = PlanFontSize
            THT = System.Math.Abs(PlanPic.TextHeight("T"))
            PlanPic.FontSize = buffer_size
        Else
            THT = System.Math.Abs(PlanPic.TextHeight("T"))
        End If
        ' THT is the height used by every structure ID, line ID and line number written below.
        THT = THT * tscale

        If PlanInletId = True Then
            For K = 1 To LOP
                ACORD = BEARING(K)
                ' Folds the bearing into -180 to 180. For 270, Fix(450/360) is 1, giving -90. For
                ' -270, Fix(-450/360) is -1, giving 90.
                If ACORD > 180 Then ACORD = ACORD - Fix((ACORD + 180) / 360) * 360
                If ACORD < -180 Then ACORD = ACORD - Fix((ACORD - 180) / 360) * 360
                IDA(K) = INLID(K)
                ' TW is half the structure length plus a rough text width (0.8 of THT per
                ' character), and TH is half the width plus one text height. For StrLen 4, ID
                ' "A1", THT 1 and StrWid 2: TW = 3.6 and TH = 2.
                TW = 1 * StrLen(K) * 0.5 + Len(IDA(K)) * THT * 0.8
                TH = (1 * StrWid(K) * 0.5 + THT)
                ' -90 to 0
                If (ACORD <= 0 And ACORD >= -90) Then
                    OTW = 1
                    ' -180 to -90
                ElseIf (ACORD <= -90 And ACORD >= -180) Then
                    OTW = 4
                    ' 0 to 90
                ElseIf (ACORD <= 90 And ACORD >= 0) Then
                    OTW = 2

                Else
                    OTW = 3
                End If

                ' Lines feeding into K (DNSLN = K) with a bearing within 30 degrees of a diagonal
                ' move the label to the neighbouring corner so it does not sit on that pipe. Only
                ' lines numbered K through LOP are checked.
                For I = K To LOP
                    If DNSLN(I) = K Then
                        InBearing = BEARING(I)
                        If InBearing > 180 Then InBearing = InBearing - Fix((InBearing + 180) / 360) * 360
                        If InBearing < -180 Then InBearing = InBearing - Fix((InBearing - 180) / 360) * 360
                        If InBearing >= -165 And InBearing <= -105 Then
                            If OTW = 4 Then OTW = 3
                        ElseIf InBearing >= 15 And InBearing <= 75 Then
                            If OTW = 2 Then OTW = 1
                        ElseIf InBearing >= -75 And InBearing <= -15 Then
                            If OTW = 1 Then OTW = 2
                        ElseIf InBearing >= 105 And InBearing <= 165 Then
                            If OTW = 3 Then OTW = 4
                        End If
                    End If
                Next I
                ' Offsets from the end point for each corner. With TW 3.6 and TH 2, corner 3 puts
                ' the text at X-3.96 and Y-0.5, and corner 1 puts it at X+1.5 and Y+1.5.
                Select Case OTW
                    Case 3
                        MXC0 = -1.1 * TW
                        MYC0 = -0.25 * TH
                    Case 1
                        MXC0 = 0.75 * TH
                        MYC0 = 0.75 * TH
                    Case 2
                        MXC0 = 0.5 * TH
                        MYC0 = -1.25 * TH
                    Case 4
                        MXC0 = -1 * TW
                        MYC0 = 0.75 * TH
                End Select
                LYC(K) = YCRD(K) + MYC0
                LXC(K) = XCRD(K) + MXC0
            Next K

            ' Structure IDs are written with rotation 0 (group 50), so they always read
            ' horizontally.
            Z = 0

            For K = 1 To LOP
                PrintLine(1, "  0")
                PrintLine(1, "TEXT")
                PrintLine(1, "  8")
                PrintLine(1, "STORM STRUCTS IDS")
                PrintLine(1, " 10")
                PrintLine(1, LXC(K))
                PrintLine(1, " 20")
                PrintLine(1, LYC(K))
                PrintLine(1, " 40")
                PrintLine(1, THT)
                PrintLine(1, "  1")
                PrintLine(1, IDA(K))
                PrintLine(1, " 50")
                PrintLine(1, Z)

            Next K

            For K = 1 To LOP
                ' LXC/LYC are reset to each line's midpoint for the line-ID step. When PlanInletId
                ' is off, they keep whatever values they held before this handler ran.
                LXC(K) = XCRD(K) - (XCRD(K) - XCRDD(K)) * 0.5
                LYC(K) = YCRD(K) - (YCRD(K) - YCRDD(K)) * 0.5
            Next K

        End If

        ' add line ID's
        ' ---------------------------------------------------------------------
        If PlanLineId = True Then
            For K = 1 To LOP
                ' The negated bearing is folded so the text reads left to right. Bearing 120 gives
                ' -120 then 60, bearing 90 gives -90 then 90, and bearing -30 gives 30.
                ac = BEARING(K) * -1

                If ac <= -90 Then
                    ac = ac + 180
                ElseIf ac > 90 Then
                    ac = ac - 180
                End If

                ' adx is half the estimated text width. Moving back by it along the text angle
                ' centres the ID on the midpoint; for "P12" with THT 1, adx is 1.2.
                adx = Len(LID(K)) * 0.5 * THT * 0.8
                oxd = LXC(K) - (adx * Math.Cos(ac * PI / 180))
                oyd = LYC(K) - (adx * Math.Sin(ac * PI / 180))

                ' A further 1.5 text heights at right angles to the text moves the ID off the
                ' pipe. At angle 0 with THT 1, the text starts at X-1.2, Y-1.5 from the midpoint.
                oyd = oyd - ((1.5 * THT) * Math.Cos(ac * PI / 180))
                oxd = oxd + ((1.5 * THT) * Math.Sin(ac * PI / 180))

                PrintLine(1, "  0")
                PrintLine(1, "TEXT")
                PrintLine(1, "  8")
                PrintLine(1, "STORM STRUCTS IDS")
                PrintLine(1, " 10")
                PrintLine(1, oxd)
                PrintLine(1, " 20")
                PrintLine(1, oyd)
                PrintLine(1, " 40")
                PrintLine(1, THT)
                PrintLine(1, "  1")
                PrintLine(1, LID(K))
                PrintLine(1, " 50")
                PrintLine(1, ac)

            Next K
        End If

        If MNUPLANLINENUMBERS.Checked = True Then
            ' One angle and one position per line, indexed 1 to LOP like the other arrays.
            Dim TextAngle(LOP), TextX(LOP), TextY(LOP) As Single
            For K = 1 To LOP
                DELTAY = YCRD(K) - YCRDD(K)
                DELTAX = XCRD(K) - XCRDD(K)
                ' A line with no change in X is vertical, so it is given 90 directly instead of
                ' dividing by zero.
                If DELTAX = 0 Then
                    Angle = 90
                Else
                    ' Atan keeps the angle within -90 to 90, so line numbers always read left to
                    ' right; 57.29578 is degrees per radian. These angles and the places below
                    ' are the export's own: the lines' bearings and number points stay as they were.
                    Angle = System.Math.Atan(DELTAY / DELTAX)
                    Angle = Angle * 57.29578
                End If
                TextAngle(K) = Angle
            Next K
            ' set location of ID (rotated)
            For K = 1 To LOP
                ' Numbers start at each line's midpoint and are moved one text height. For a line
                ' from (0,0) to (10,20), the angle is about 63.4, so X becomes 5-THT and Y stays
                ' 10. For (0,0) to (10,2), the angle is about 11.3, so Y becomes 1+THT.
                TextX(K) = XCRD(K) - (XCRD(K) - XCRDD(K)) * 0.5
                If TextAngle(K) > 45 Then
                    TextX(K) = TextX(K) - THT
                ElseIf TextAngle(K) < -45 Then
                    TextX(K) = TextX(K) + THT
                End If
                TextY(K) = YCRD(K) - (YCRD(K) - YCRDD(K)) * 0.5
                ' Every angle up to 45 moves the text in Y, including steep negative ones, which
                ' are also moved in X above.
                If TextAngle(K) <= 45 Then
                    TextY(K) = TextY(K) + THT
                End If
            Next K

            For K = 1 To LOP
                ' The number shown is the line's index in the arrays, as plain digits.
                IDA(K) = K.ToString("0")
            Next K

            For K = 1 To LOP
                PrintLine(1, "  0")
                PrintLine(1, "TEXT")
                PrintLine(1, "  8")
                PrintLine(1, "STORM LINE NUMBERS")
                PrintLine(1, " 10")
                PrintLine(1, TextX(K))
                PrintLine(1, " 20")
                PrintLine(1, TextY(K))
                PrintLine(1, " 40")
                PrintLine(1, THT)
                PrintLine(1, "  1")
                PrintLine(1, IDA(K))
                PrintLine(1, " 50")
                PrintLine(1, TextAngle(K))

            Next K

        End If

        If MNUShowUserLab.Checked = True Then
            ' Each user label is measured in its own font size (FSize) and scaled by the separate
            ' user-label text scale, tscaleu. The picture's font size is restored after each
            ' measurement.
            For K = 1 To MAX_INDEX
                buffer_size = PlanPic.Font.SizeInPoints
                PlanPic.FontSize = UserLab(K).FSize

                THT = System.Math.Abs(PlanPic.TextHeight(UserLab(K).Text))
                THT = THT * tscaleu
                PlanPic.FontSize = buffer_size


                PrintLine(1, "  0")
                PrintLine(1, "TEXT")
                PrintLine(1, "  8")
                PrintLine(1, "STORM USER LABELS")
                PrintLine(1, " 10")
                PrintLine(1, UserLab(K).X)
                PrintLine(1, " 20")
                ' The Y position is lowered by one text height, because a DXF TEXT insertion point
                ' is its lower-left corner.
                PrintLine(1, UserLab(K).Y - THT)
                PrintLine(1, " 40")
                PrintLine(1, THT)
                PrintLine(1, "  1")
                PrintLine(1, UserLab(K).Text)
                PrintLine(1, " 62")
                PrintLine(1, "7")

            Next K
        End If

        ' Four lines trace PlanPic's scale rectangle from top-left to top-right, bottom-right,
        ' bottom-left and back to the start.
        If DXFExport.BorderCheck.CheckState = CheckState.Checked Then
            ' draw the border
            PrintLine(1, "  0")
            PrintLine(1, "LINE")
            PrintLine(1, "  8")
            PrintLine(1, "STORMBORDER")
            PrintLine(1, " 10")
            PrintLine(1, PlanPic.ScaleLeft)
            PrintLine(1, " 20")
            PrintLine(1, PlanPic.ScaleTop)
            PrintLine(1, " 11")
            PrintLine(1, PlanPic.ScaleLeft + PlanPic.ScaleWidth)
            PrintLine(1, " 21")
            PrintLine(1, PlanPic.ScaleTop)
            PrintLine(1, "  6")
            PrintLine(1, "CONTINUOUS")
            PrintLine(1, " 62")
            PrintLine(1, "7")


            PrintLine(1, "  0")
            PrintLine(1, "LINE")
            PrintLine(1, "  8")
            PrintLine(1, "STORMBORDER")
            PrintLine(1, " 10")
            PrintLine(1, PlanPic.ScaleLeft + PlanPic.ScaleWidth)
            PrintLine(1, " 20")
            PrintLine(1, PlanPic.ScaleTop)
            PrintLine(1, " 11")
            PrintLine(1, PlanPic.ScaleLeft + PlanPic.ScaleWidth)
            PrintLine(1, " 21")
            PrintLine(1, PlanPic.ScaleTop + PlanPic.ScaleHeight)
            PrintLine(1, "  6")
            PrintLine(1, "CONTINUOUS")
            PrintLine(1, " 62")
            PrintLine(1, "7")


            PrintLine(1, "  0")
            PrintLine(1, "LINE")
            PrintLine(1, "  8")
            PrintLine(1, "STORMBORDER")
            PrintLine(1, " 10")
            PrintLine(1, PlanPic.ScaleLeft + PlanPic.ScaleWidth)
            PrintLine(1, " 20")
            PrintLine(1, PlanPic.ScaleTop + PlanPic.ScaleHeight)
            PrintLine(1, " 11")
            PrintLine(1, PlanPic.ScaleLeft)
            PrintLine(1, " 21")
            PrintLine(1, PlanPic.ScaleTop + PlanPic.ScaleHeight)
            PrintLine(1, "  6")
            PrintLine(1, "CONTINUOUS")
            PrintLine(1, " 62")
            PrintLine(1, "7")

            PrintLine(1, "  0")
            PrintLine(1, "LINE")
            PrintLine(1, "  8")
            PrintLine(1, "STORMBORDER")
            PrintLine(1, " 10")
            PrintLine(1, PlanPic.ScaleLeft)
            PrintLine(1, " 20")
            PrintLine(1, PlanPic.ScaleTop + PlanPic.ScaleHeight)
            PrintLine(1, " 11")
            PrintLine(1, PlanPic.ScaleLeft)
            PrintLine(1, " 21")
            PrintLine(1, PlanPic.ScaleTop)
            PrintLine(1, "  6")
            PrintLine(1, "CONTINUOUS")
            PrintLine(1, " 62")
            PrintLine(1, "7")

        End If

        ' ENDSEC closes the ENTITIES section opened at the start, and EOF ends the file.
        PrintLine(1, "  0")
        PrintLine(1, "ENDSEC")
        PrintLine(1, "  0")
        PrintLine(1, "EOF")

        ' FileClose with no argument closes every file opened with FileOpen, including number 1.
        FileClose()

        Msg = My.Resources.mainmenu_Export_to__DXF_completed_
        MsgBox(Msg, MsgBoxStyle.Information, My.Resources.mainmenu_Export)

105:
        ' Reached after a successful export or from the cancel error; error handling is turned off
        ' before SETSCREEN runs.
        On Error GoTo 0

        SETSCREEN()
        Exit Sub

L3:
        ' Failure path: reports the error, closes the output file and puts the wait cursor back to
        ' the arrow. It does not call SETSCREEN.
        Msg = My.Resources.mainmenu_Export_to__DXF_failed_
        MsgBox(Msg, MsgBoxStyle.Information, My.Resources.mainmenu_Export)
        FileClose()
        On Error GoTo 0
        Me.Cursor = System.Windows.Forms.Cursors.Arrow

    End Sub
#End Region
End Class
