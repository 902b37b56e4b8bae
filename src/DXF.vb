' Imports line segments from a DXF drawing into the program's line network, either replacing the
' current network or extending it from an existing line. DXF_Load centres the form and calls
' DXF_Activated. DXF_Activated scans the file's ENTITIES section to list the layers holding LINE,
' POLYLINE or LWPOLYLINE entities and, when merging, lists the existing lines as start points.
' OK_Click reads every segment on the chosen layer into the raw coordinate fields, placed after
' the existing LOP lines, then calls CONVERT. CONVERT orders the segments from the outfall
' upstream, links each one to its downstream line through DNSLN, and fills lengths, inverts,
' bearings, angles and defaults in the shared network arrays.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Friend Class DXF
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Holds the most recent value read from the DXF file; both DXF_Activated and OK_Click use it
    ''' as the cursor that their section and entity loops test.
    ''' </summary>
    Private A1 As Object
    ''' <summary>
    ''' Set to "ENTITIES" once an ENTITIES section is found; checked after a scan to report a
    ''' drawing without entities.
    ''' </summary>
    Private E As Object
    ''' <summary>
    ''' Records the kind of entity last matched, "LINE" or "POLYLINE"; any other value after a scan
    ''' means no usable entity was found.
    ''' </summary>
    Private L As String
    ''' <summary>
    ''' Last layer name added to LAYERNAME; a new name is added only when it differs from this one.
    ''' </summary>
    Private LAYER As Object
    ''' <summary>
    ''' Number of lines that existed before the import; imported segments occupy indices BEGINLINE +
    ''' 1 through LOP.
    ''' </summary>
    Private BEGINLINE As Short
    ''' <summary>
    ''' Raw segments in file order, named after the DXF group codes they are read from: 10, 20 and
    ''' 30 give the start point, and 11, 21 and 31 give the end point. The start is treated as the
    ''' downstream end.
    ''' </summary>
    Dim X10() As Double
    Dim X11() As Double
    Dim Y20() As Double
    Dim Y21() As Double
    Dim Z30() As Single
    Dim Z31() As Single
    ''' <summary>
    ''' Copies reordered by CONVERT from downstream to upstream, later copied back over X10 through
    ''' Z31 at the same indices.
    ''' </summary>
    Dim TX10() As Double
    Dim TX11() As Double
    Dim TY20() As Double
    Dim TY21() As Double
    Dim TZ30() As Single
    Dim TZ31() As Single

    Private Sub Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CANCEL.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Runs after OK_Click has filled the raw arrays and set BEGINLINE and LOP. It rebuilds indices
    ''' BEGINLINE + 1 to LOP in connection order, writes the network arrays and closes the form with
    ''' OK.
    ''' </summary>
    Private Sub CONVERT()
        Dim cf As Boolean = True

        Dim i, J, k, m, q As Short
        Dim lrx, lry As Single
        Dim c, ll As Boolean

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        ' Grows the per-line coordinate arrays to the new line count; Preserve keeps the existing
        ' lines' values when merging.
        ReDim Preserve BEARING(LOP)
        ReDim Preserve XCRD(LOP)
        ReDim Preserve YCRD(LOP)
        ReDim Preserve XCRDD(LOP)
        ReDim Preserve YCRDD(LOP)
        ReDim Preserve LXC(LOP)
        ReDim Preserve LYC(LOP)

        ' Marks which raw segments have already been placed in the ordered list, indexed by raw
        ' position.
        Dim Linked(Max) As Boolean

        ' A new network discards every per-line array by reallocating it at Max without Preserve,
        ' so all old values return to zero or empty.
        If NEWF.Checked = True Then
            gNetworkNames.Clear()
            ReDim DNSLN(Max)
            ReDim ANG(Max)
            ReDim RLC(Max)
            ReDim DQ(Max)
            ReDim A(Max)
            ReDim RC(Max)
            ReDim MAINMOD.i(Max)
            ReDim DA1(Max)
            ReDim DA2(Max)
            ReDim DA3(Max)
            ReDim INLETI(Max)
            ReDim INVD(Max)
            ReDim SLINV(Max)
            ReDim INVU(Max)
            ReDim PRISE(Max)
            ReDim LTYPE(Max)
            ReDim LinePartIds(Max)
            ReDim LinePartDescriptions(Max)
            ReDim PSPAN(Max)
            ReDim NVC(Max)
            ReDim JL(Max)
            ReDim GE(Max)
            ReDim GED(Max)
            ReDim LID(Max)
            ReDim USta(1, Max)
            ' Each line's Nb starts at 1 rather than at the zero the other arrays get.
            For J = 1 To Max
                Nb(J) = 1
            Next J
            ReDim TcMethod(Max)

            ReDim SHEETNV(Max, 3)
            ReDim SHEETFL(Max, 3)
            ReDim SHEETPRECIP(Max, 3)
            ReDim SHEETSLOPE(Max, 3)
            ReDim SHALLOWFL(Max, 3)
            ReDim SHALLOWSLOPE(Max, 3)
            ReDim SHALLOWVEL(Max, 3)
            ReDim CHANNELAREA(Max, 3)
            ReDim CHANNELWP(Max, 3)
            ReDim CHANNELSLOPE(Max, 3)
            ReDim CHANNELNV(Max, 3)
            ReDim CHANNELFL(Max, 3)

            ReDim INLTYPE(Max)
            ReDim JunctionPartIds(Max)
            ReDim JunctionPartDescriptions(Max)
            ReDim DNINL(Max)
            ReDim INTM(Max)
            ReDim INL(Max)
            ReDim INGS(Max)                   '*** Inlet Gutter Slope
            ReDim INSW(Max)                   '*** Inlet Sidewall Angle
            ReDim INSX(Max)                   '*** Inlet Sidewall X
            ReDim INTH(Max)                   '*** Inlet Throat Distance
            ReDim INGW(Max)                   '*** Inlet Gutter Width
            ReDim GAREA(Max)                  '*** Gutter Area
            ReDim GTL(Max)
            ReDim GTW(Max)                    '*** Gutter Width
            ReDim INLCAP(Max)
            ReDim INLSAG(Max)
            ReDim INLID(Max)
            ReDim DEPINL(Max)
            ReDim GUTTERNV(Max)
            ReDim StrType(Max)
            ReDim StrLen(Max)
            ReDim StrWid(Max)
            ReDim HGDN(Max)
            ReDim HGUP(Max)
            ReDim HGJ(Max)
            ReDim EGD(Max)
            ReDim EGU(Max)
            ReDim EGJ(Max)
            ReDim HVDN(Max)
            ReDim HVUP(Max)
            ReDim NDepth(Max)
            ReDim SEDN(Max)
            ReDim SEUP(Max)
            ReDim QCH(Max)
            ReDim QIN(Max)
            ReDim QCAP(Max)
            ReDim ARDN(Max)
            ReDim ARUP(Max)
            ReDim VDN(Max)
            ReDim VUP(Max)
            ReDim SUMA(Max)
            ReDim SUMCA(Max)
            ReDim TC(Max)
            ReDim SUMDA1(Max)
            ReDim SUMDA2(Max)
            ReDim SUMDA3(Max)
            ReDim PIPTM(Max)
            ReDim QCO(Max)
            ReDim QC(Max)

            '*** Variables used for Inline Inlets and On-grade Inlets ***
            ReDim InletSpread(Max)   '*** Spread along curb (ft) from inlet to u/s or d/s inlet
            ReDim InletDepth(Max)
            ReDim InletWeirControl(Max)
            ReDim GutterVel(Max)
            ReDim InlSplashOverVel(Max)
            ReDim DEPD(Max)
            ReDim DEPU(Max)
            ReDim CD(Max)
            ReDim TCR(Max)
            ReDim TNormal(Max)
            ReDim QBY(Max)
            ReDim GutterSpread(Max)
            ReDim GutterDepth(Max)
        End If

        '*** Make sure X10(), Y20(), Z30() are at the end of the last line ***
        For J = BEGINLINE + 1 To LOP
            ' Searches for the outfall segment: one whose start point lies, in both X and Y,
            ' within twice SIFeet of no other segment's end point. When it is found, Exit For
            ' leaves J on it.
            c = False
            For i = BEGINLINE + 1 To LOP
                If (Math.Abs(X10(J) - X11(i)) < 2 * SIFeet) And (Math.Abs(Y20(J) - Y21(i)) < 2 * SIFeet) Then
                    If J <> i Then
                        c = True        '*** J is not at the end of a line
                        Exit For
                    End If
                End If
            Next i
            If c = False Then Exit For  '*** we found the (end) most Downstream X(J) to start from
        Next J

        '*** Start copying lines from (end) most downstream line and work upstream ***
        TX10(BEGINLINE + 1) = X10(J)
        ' The outfall segment becomes the first ordered slot, BEGINLINE + 1.
        TX11(BEGINLINE + 1) = X11(J)
        TY20(BEGINLINE + 1) = Y20(J)
        TY21(BEGINLINE + 1) = Y21(J)
        TZ30(BEGINLINE + 1) = Z30(J)
        TZ31(BEGINLINE + 1) = Z31(J)

        ' The outfall's downstream line is the number taken from STARTLINE, so a merged import
        ' hangs below that existing line.
        DNSLN(BEGINLINE + 1) = CShort(HHVal(STARTLINE.Text))

        ' m is the last filled ordered slot and q counts passes of the linking loop.
        m = BEGINLINE + 1
        Linked(J) = True
        k = 0
        q = 0
        ' In each pass, every placed segment attaches at most one unlinked raw segment whose start
        ' meets its end, so branch points need extra passes. Example with A (10,0)-(20,0), B
        ' (0,0)-(10,0) and C (20,0)-(20,10): B is the outfall in slot 1. Slot 1's end (10,0) pulls
        ' in A as slot 2 with DNSLN 1. Slot 2's end (20,0) pulls in C as slot 3 with DNSLN 2.
        Do While k <> 1

            '*** Look for lines that connect from here going up (begin to end)  ***
            For J = BEGINLINE + 1 To LOP - 1
                ' DNSLN(m) = J stores the ordered slot of the downstream segment, which stays
                ' valid because the ordered arrays are copied back at the same indices.
                For i = BEGINLINE + 1 To LOP
                    If (Math.Abs(TX11(J) - X10(i)) < 2 * SIFeet) And (Math.Abs(TY21(J) - Y20(i)) < 2 * SIFeet) Then
                        If (Linked(i) = False) Then
                            m = m + 1
                            DNSLN(m) = J
                            TX10(m) = X10(i)
                            TX11(m) = X11(i)
                            TY20(m) = Y20(i)
                            TY21(m) = Y21(i)
                            TZ30(m) = Z30(i)
                            TZ31(m) = Z31(i)
                            Linked(i) = True
                            Exit For
                        End If
                    End If
                Next i
            Next J

            ' The loop stops once every raw segment is linked, every slot is filled, or more than
            ' LOP passes have run; the pass limit ends the search when some segments never touch
            ' the network.
            ll = False
            For J = BEGINLINE + 1 To LOP
                If Linked(J) = False Then ll = True
            Next J

            If ll = False Or m >= LOP Or q > LOP Then k = 1
            q = q + 1

        Loop

        ' Fewer placed segments than lines means some could not be connected. LOP is cut back to m
        ' so that only the connected ones are kept, and the user is told how many there are.
        If m < LOP Then
            ' A single placed segment whose slot 1 ends lie within 0.001 of each other has no
            ' length, so none is kept.
            If m = 1 Then       '*** only one line connected ***
                If Math.Abs(TX11(1) - TX10(1)) < 0.001 And Math.Abs(TY21(1) - TY20(1)) < 0.001 Then
                    m = 0
                End If
            End If

            LOP = m
            Msg = String.Format(My.Resources.dxf_Talvavan_could_only_properly_connect_0__lines__Please_check_cad_drawing__Lines_must_be_drawn_in_their_upstream_direction__Line_must_connect_at_their_end_points__Only_one_outfall_can_be_imported_at_once_, Str(m))
            MsgBox(Msg, MsgBoxStyle.Critical, My.Resources.StormApp_DXF_In_Error)
        End If

        ' Copies the ordered segments back and sets the network coordinates: XCRDD/YCRDD take the
        ' downstream (start) point and XCRD/YCRD take the upstream (end) point.
        For J = BEGINLINE + 1 To LOP
            X10(J) = TX10(J)
            X11(J) = TX11(J)
            Y20(J) = TY20(J)
            Y21(J) = TY21(J)
            Z30(J) = TZ30(J)
            Z31(J) = TZ31(J)

            '*** Swap XCRDD = X10(J) ***
            XCRDD(J) = X10(J)

            '*** Swap YCRDD = Y20(J) ***
            YCRDD(J) = Y20(J)

            '*** Swap XCRD = X11(J) ***
            XCRD(J) = X11(J)

            '*** Swap YCRD = Y21(J) ***
            YCRD(J) = Y21(J)
        Next J

        '*** Merge? ***
        If (MERGE.Checked = True) And (MERGE.Checked = cf) Then
            ' Merging onto an existing line shifts every imported segment by one offset, so that
            ' the outfall's downstream point lands on that line's upstream point. For example, an
            ' upstream end at (100, 50) and an outfall start at (0, 0) give a shift of (100, 50).
            ' A start line of 0 leaves the drawing coordinates unchanged.
            If (HHVal(STARTLINE.Text) <> 0.0#) Then
                lrx = CSng(XCRD(HHVal(STARTLINE.Text)) - XCRDD(BEGINLINE + 1))
                lry = CSng(YCRD(HHVal(STARTLINE.Text)) - YCRDD(BEGINLINE + 1))

                For J = BEGINLINE + 1 To LOP
                    XCRDD(J) = XCRDD(J) + lrx
                    YCRDD(J) = YCRDD(J) + lry
                    XCRD(J) = XCRD(J) + lrx
                    YCRD(J) = YCRD(J) + lry
                Next J
            End If
        End If
        For J = BEGINLINE + 1 To LOP
            ' RLC is the straight-line length between the two ends; for example, ends (0,0) and
            ' (3,4) give 5.
            RLC(J) = CSng((XCRD(J) - XCRDD(J)) ^ 2 + (YCRD(J) - YCRDD(J)) ^ 2)
            RLC(J) = CSng(RLC(J) ^ 0.5)
            ' LXC/LYC are the segment midpoint, since XCRD - (XCRD - XCRDD) * 0.5 equals the
            ' average of both ends.
            LXC(J) = XCRD(J) - (XCRD(J) - XCRDD(J)) * 0.5
            LYC(J) = YCRD(J) - (YCRD(J) - YCRDD(J)) * 0.5
            ' With ELEVATION checked, the start Z becomes the downstream invert, the end Z becomes
            ' the upstream invert, and the slope is their rise over the length. Otherwise the
            ' inverts and slope are zero.
            If (ELEVATION.Checked = True) Then
                INVD(J) = Z30(J)
                INVU(J) = Z31(J)
                SLINV(J) = (INVU(J) - INVD(J)) / RLC(J)
            Else
                INVD(J) = 0
                INVU(J) = 0
                SLINV(J) = 0
            End If
        Next J

        '*** CALCULATE THE BEARINGS ***
        BEARING(BEGINLINE + 1) = 0.0#
        For J = BEGINLINE + 1 To LOP
            ' lrx runs from downstream to upstream in X, while lry is downstream minus upstream in
            ' Y. So a segment whose upstream end has the smaller Y gets a positive lry and, when
            ' vertical, a bearing of 90.
            lrx = XCRD(J) - XCRDD(J)
            lry = YCRDD(J) - YCRD(J)
            ' Axis-aligned segments are set directly so that the division below is never by zero.
            ' lrx = 0 gives 90, -90 or 0 by the sign of lry, and lry = 0 gives 0 or 180 by the
            ' sign of lrx.
            If lrx = 0.0# Or lry = 0.0# Then
                If lrx = 0 Then
                    Select Case lry
                        Case Is > 0.0
                            '**** NORTH ****
                            BEARING(J) = 90
                        Case Is < 0.0
                            '**** SOUTH ****
                            BEARING(J) = -90
                        Case Else
                            BEARING(J) = 0
                    End Select
                End If
                If lry = 0 Then
                    If lrx >= 0 Then
                        '**** EAST ****
                        BEARING(J) = 0
                    Else
                        '**** WEST ****
                        BEARING(J) = 180
                    End If
                End If
            Else
                ' 4 * Atan(1) is pi, so this converts the arctangent from radians to degrees,
                ' giving a value between -90 and 90.
                BEARING(J) = CSng(Math.Atan(lry / lrx) * 180 / (4 * Math.Atan(1)))
            End If
            ' Atan loses the quadrant, so a negative lrx is moved into the left half. For example,
            ' lrx = -1 and lry = -1 give 45 - 180 = -135, while lrx = -1 and lry = 1 give -45 +
            ' 180 = 135.
            If (lrx < 0.0# And lry < 0.0#) Then
                BEARING(J) = BEARING(J) - 180
            End If
            If (lrx < 0.0# And lry > 0.0#) Then
                BEARING(J) = 180 + BEARING(J)
            End If
        Next J

        '*** Calculate angles between inletlines ***
        For J = BEGINLINE + 1 To LOP
            ' ANG is the turn from the downstream line's bearing to this line's bearing, wrapped
            ' into -180 to 180. For example, 170 against -170 gives 340, which wraps to -20.
            ANG(J) = CSng(BEARING(J) - BEARING(DNSLN(J)))
            If (ANG(J) > 180) Then
                ANG(J) = ANG(J) - 360
            ElseIf (ANG(J) < -180) Then
                ANG(J) = ANG(J) + 360
            End If
        Next J

        ' Sets defaults for every imported line; ids, flows, areas and runoff values start empty
        ' or zero.
        For J = BEGINLINE + 1 To LOP
            LID(J) = String.Empty
            DQ(J) = 0.0#
            A(J) = 0.0#
            RC(J) = 0.0#
            INTM(J) = 0.0#

            ' The downstream inlet index starts equal to the downstream line.
            DNINL(J) = DNSLN(J)
            PRISE(J) = 0.0#
            PSPAN(J) = 0.0#
            ' NVC, JL, GE and GED are copied from the previous index, so the first imported line
            ' takes them from line BEGINLINE and each later line passes them on. A zero NVC falls
            ' back to DPipeNv.
            NVC(J) = NVC(J - 1)
            If NVC(J) = 0 Then
                NVC(J) = DPipeNv
            End If
            JL(J) = JL(J - 1)
            GE(J) = GE(J - 1)
            GED(J) = GED(J - 1)
            ' Every imported line starts with LineType.StormApp_Cir, TcMethodType.StormApp_User
            ' and the DStrType, DStrLen and DStrWid structure values.
            LTYPE(J) = LineType.StormApp_Cir

            TcMethod(J) = TcMethodType.StormApp_User

            StrType(J) = DStrType
            StrLen(J) = DStrLen
            StrWid(J) = DStrWid

        Next J

        ' Shrinks the working arrays once the import is done; OK_Click reallocates them at Max
        ' before the next read.
        ReDim X10(1), X11(1), Y20(1), Y21(1), Z30(1), Z31(1), TX10(1), TX11(1), TY20(1), TY21(1), TZ30(1), TZ31(1)
        ReDim Linked(1)

        Me.Cursor = System.Windows.Forms.Cursors.Default
        ' Flags the project as changed so it needs saving.
        INeedSaved = True
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub


    ''' <summary>
    ''' Prepares the dialog: it fills STARTLINE when merging, then scans the DXF file to list the
    ''' layers that hold line entities, and reports a file with no entities or no lines.
    ''' </summary>
    Private Sub DXF_Activated()
        Dim i As Short
        STARTLINE.Items.Clear()
        STARTLINE.Enabled = False
        ' The first entry is New Outfall. Each later entry's text starts with an existing line
        ' number followed by its LID, and that number is what CONVERT and OK_Click later take from
        ' STARTLINE.Text through HHVal.
        If MERGE.Checked Then
            STARTLINE.Enabled = True
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            STARTLINE.Items.Add(My.Resources.dxf_New_Outfall)
            For i = 1 To LOP
                STARTLINE.Items.Add((Str(i) & My.Resources.StormApp_BlankLinkBlank) + LID(i))
            Next i
        End If
        FILENAME.Text = String.Format(My.Resources.StormApp_Proj___0_, Title)
        DXFNAME.Text = DXFTITLE

        LAYERNAME.Items.Clear()
        LAYER = String.Empty
        ' DoEvents lets the form redraw before the file scan blocks the thread.
        System.Windows.Forms.Application.DoEvents()

        ' Read errors, such as a missing file or reading past the end, are skipped so that the
        ' scan carries on to FileClose and the checks after it.
        On Error Resume Next
        ' File number 1 is also used by OK_Click, which reopens it after this scan has closed it.
        FileOpen(1, DXFFILN, OpenMode.Input)
        Do Until EOF(1)
            ' Input reads one delimited field at a time, whereas OK_Click reads whole lines with
            ' LineInput.
            Input(1, A1)
            If "ENTITIES".Equals(A1) Then
                E = "ENTITIES"
                Input(1, A1)
                ' Inside ENTITIES, each field is tested as an entity name until ENDSEC closes the
                ' section.
                Do Until "ENDSEC".Equals(A1)
                    Dim B1 As String = String.Empty

                    Input(1, B1)
                    Select Case B1
                        ' All three entity kinds record L as LINE here; the layer name is the
                        ' value that follows group code 8.
                        Case "LINE", "POLYLINE", "LWPOLYLINE"
                            L = "LINE"

                            '*** DXF file has more than one layer ***
                            Do Until HHVal(B1) = 8
                                ' Skips fields until reaching one whose value is 8, the DXF layer
                                ' group code.
                                Input(1, B1)
                            Loop

                            Input(1, B1)
                            ' The name is compared only with the last one added, so a layer can
                            ' appear again in the list when entities from different layers
                            ' alternate.
                            If LAYER.Equals(B1) = False Then
                                LAYER = B1
                                LAYERNAME.Items.Add(B1)
                            End If
                        Case Else
                    End Select
                    ' Carries the last field read into A1 so that the ENDSEC test sees it.
                    A1 = B1
                Loop
            End If
        Loop
        FileClose()
        On Error GoTo 0

        ' Reports the first missing piece, checking for an ENTITIES section first and line
        ' entities second. When both are present, the two combo boxes show the prompt text and the
        ' cursor returns to the default.
        If ("ENTITIES".Equals(E) = False) Then
            Msg = My.Resources.StormApp_No_drawing_entities_found_
            MsgBox(Msg, MsgBoxStyle.Critical, My.Resources.StormApp_DXF_In_Error)

        ElseIf (L <> "LINE") Then
            Msg = My.Resources.dxf_No_Lines_found_
            MsgBox(Msg, MsgBoxStyle.Critical, My.Resources.StormApp_DXF_In_Error)

        Else
            LAYERNAME.Text = My.Resources.dxf_Please_ChooseEllipsis
            STARTLINE.Text = My.Resources.dxf_Please_ChooseEllipsis
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End If
    End Sub
    Private Sub DXF_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        '*** Set the Form's Location ***
        Me.SetBounds(CInt((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2), CInt((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2), 0, 0, Windows.Forms.BoundsSpecified.X Or Windows.Forms.BoundsSpecified.Y)

        ' Fills both lists when the form loads, after the form has been centred on the primary
        ' screen.
        DXF_Activated()
    End Sub

    Private Sub HelpBut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles HELPBUT.Click
        Module2.ShowHelp(Me.Handle, 800)
    End Sub
    Private Sub MERGE_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MERGE.CheckedChanged
        ' eventSender.Checked is resolved late under Option Strict Off. The list is rebuilt when
        ' MERGE becomes checked, with the same entries that DXF_Activated builds.
        If eventSender.Checked Then
            STARTLINE.Items.Clear()
            If MERGE.Checked Then
                STARTLINE.Enabled = True
                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                STARTLINE.Items.Add(My.Resources.dxf_New_Outfall)
                Dim i As Short
                For i = 1 To LOP
                    STARTLINE.Items.Add(Str(i) & My.Resources.StormApp_BlankLinkBlank & LID(i))
                Next i
            End If
            STARTLINE.Text = My.Resources.dxf_Please_ChooseEllipsis
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End If
    End Sub
    Private Sub NEWF_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles NEWF.CheckedChanged
        ' A new network has no existing line to start from, so STARTLINE is emptied and disabled.
        If eventSender.Checked Then
            STARTLINE.Items.Clear()
            STARTLINE.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Validates the choices, reads every LINE, POLYLINE and LWPOLYLINE segment on the chosen layer
    ''' into X10 through Z31, then hands the new index range to CONVERT.
    ''' </summary>
    Private Sub OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OK.Click

        ' A merge needs a start line number of 0 or more, and a layer must be chosen rather than
        ' left at the prompt text.
        If MERGE.Checked And HHVal(STARTLINE.Text) < 0.0# Then
            Msg = My.Resources.dxf_Starting_line_number_must_be_GreaterOrEqualTo_0_
            MsgBox(Msg, MsgBoxStyle.Critical, My.Resources.StormApp_Data_Error)
            STARTLINE.Focus()

        ElseIf LAYERNAME.Text = String.Empty Or LAYERNAME.Text = My.Resources.dxf_Please_ChooseEllipsis Then
            Msg = My.Resources.dxf_No_layer_name_specified_
            MsgBox(Msg, MsgBoxStyle.Critical, My.Resources.StormApp_Data_Error)
            LAYERNAME.Focus()

        Else
            Dim i As Short
            Dim J As Short
            Dim k As Boolean
            Dim FirstSeg As Boolean
            Dim Xopp, Yopp, Zopp As Single

            ' The raw and ordered arrays are sized to Max, the most lines the network may hold.
            ReDim X10(Max)
            ReDim X11(Max)
            ReDim Y20(Max)
            ReDim Y21(Max)
            ReDim Z30(Max)
            ReDim Z31(Max)
            ReDim TX10(Max)
            ReDim TX11(Max)
            ReDim TY20(Max)
            ReDim TY21(Max)
            ReDim TZ30(Max)
            ReDim TZ31(Max)

            ' For a new network, imported segments start at index 1; otherwise they follow the
            ' existing LOP lines. J holds the last index filled.
            If (NEWF.Checked) Then LOP = 0
            L = String.Empty
            E = String.Empty
            J = LOP

            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            ' Read errors are skipped so that the file is still closed and the checks below still
            ' run.
            On Error Resume Next
            FileOpen(1, DXFFILN, OpenMode.Input)
            Do Until EOF(1)
                ' A DXF file alternates group-code lines and value lines, so each value is read as
                ' the line after its code.
                A1 = LineInput(1)
                If "ENTITIES".Equals(A1) Then
                    E = "ENTITIES"
                    A1 = LineInput(1)
                    Do Until "ENDSEC".Equals(A1)
                        A1 = LineInput(1)

                        Select Case A1
                            Case "LINE"
                                L = "LINE"

                                ' Skips to group code 8 so that the next line read is the entity's
                                ' layer name.
                                Do Until HHVal(CStr(A1)) = 8
                                    A1 = LineInput(1)
                                Loop
                                A1 = LineInput(1)

                                ' Only entities on the chosen layer are taken, and only while
                                ' fewer than Max lines are held; each LINE fills one new index.
                                If LAYERNAME.Text.Equals(A1) And (J < Max) Then
                                    J = J + 1
                                    ' i is a loop flag: group code 0 starts the next entity and
                                    ' sets i to 1, ending this one, and i is reset to 0 afterwards
                                    ' for the next entity.
                                    Do Until i = 1
                                        A1 = LineInput(1)
                                        ' Codes 10, 20 and 30 give the start point, and 11, 21 and
                                        ' 31 give the end point. Any other code has its value line
                                        ' read and dropped, which keeps the code/value pairing in
                                        ' step.
                                        Select Case HHVal(CStr(A1))
                                            Case 10
                                                A1 = LineInput(1)
                                                X10(J) = HHVal(CStr(A1))
                                            Case 20
                                                A1 = LineInput(1)
                                                Y20(J) = HHVal(CStr(A1))
                                            Case 30
                                                A1 = LineInput(1)
                                                Z30(J) = HHVal(CStr(A1))
                                            Case 11
                                                A1 = LineInput(1)
                                                X11(J) = HHVal(CStr(A1))
                                            Case 21
                                                A1 = LineInput(1)
                                                Y21(J) = HHVal(CStr(A1))
                                            Case 31
                                                A1 = LineInput(1)
                                                Z31(J) = HHVal(CStr(A1))
                                            Case 0
                                                i = 1
                                            Case Else
                                                A1 = LineInput(1)
                                        End Select
                                    Loop
                                    i = 0
                                End If
                            ' A POLYLINE is followed by VERTEX entities up to SEQEND, and n
                            ' vertices become n - 1 segments, each starting where the previous one
                            ' ended. For example, vertices (0,0,5), (10,0,4) and (10,10,3) give
                            ' the segments (0,0,5)-(10,0,4) and (10,0,4)-(10,10,3).
                            Case "POLYLINE"
                                L = "POLYLINE"

                                Do Until HHVal(CStr(A1)) = 8     'Group code 8 = Layername
                                    A1 = LineInput(1)
                                Loop

                                A1 = LineInput(1)     'layername
                                If LAYERNAME.Text.Equals(A1) And (J < Max) Then

                                    ' k marks that the first vertex is still being read, with its
                                    ' point held in Xopp, Yopp and Zopp; FirstSeg marks that the
                                    ' next segment starts at that held point.
                                    k = True
                                    FirstSeg = True

                                    Do Until "SEQEND".Equals(A1)
                                        A1 = LineInput(1)
                                        If "VERTEX".Equals(A1) Then
                                            Do Until i = 1
                                                A1 = LineInput(1)
                                                Select Case HHVal(CStr(A1))
                                                    Case 8
                                                        A1 = LineInput(1)     'layername
                                                    Case 10
                                                        A1 = LineInput(1)
                                                        If (k = True) Then
                                                            Xopp = HHVal(CStr(A1))
                                                        Else
                                                            ' Once Max indices are filled, the vertex loop ends
                                                            ' without adding a segment.
                                                            If (J = Max) Then
                                                                i = 1
                                                                Exit Select
                                                            End If
                                                            J = J + 1

                                                            If (FirstSeg = True) Then
                                                                X10(J) = Xopp
                                                                X11(J) = HHVal(CStr(A1))
                                                            Else
                                                                ' Later segments start at the end point of the
                                                                ' previous segment.
                                                                X10(J) = X11(J - 1)
                                                                X11(J) = HHVal(CStr(A1))
                                                            End If
                                                        End If
                                                    Case 20
                                                        A1 = LineInput(1)
                                                        If (k = True) Then
                                                            Yopp = HHVal(CStr(A1))
                                                        Else
                                                            If (FirstSeg = True) Then
                                                                Y20(J) = Yopp
                                                                Y21(J) = HHVal(CStr(A1))
                                                            Else
                                                                Y20(J) = Y21(J - 1)
                                                                Y21(J) = HHVal(CStr(A1))
                                                            End If

                                                        End If
                                                    Case 30
                                                        A1 = LineInput(1)
                                                        If (k = True) Then
                                                            Zopp = HHVal(CStr(A1))
                                                        Else

                                                            If (FirstSeg = True) Then
                                                                Z30(J) = Zopp
                                                                Z31(J) = HHVal(CStr(A1))
                                                            Else
                                                                Z30(J) = Z31(J - 1)
                                                                Z31(J) = HHVal(CStr(A1))
                                                            End If
                                                            FirstSeg = False

                                                        End If
                                                        ' The first vertex counts as read only after its
                                                        ' group 30, and FirstSeg also clears only at a group
                                                        ' 30, so vertices are expected to carry a Z value.
                                                        k = False
                                                    Case 0
                                                        i = 1
                                                    Case Else
                                                        A1 = LineInput(1)
                                                End Select
                                            Loop
                                            i = 0
                                        End If
                                    Loop
                                End If

                            ' An LWPOLYLINE lists all its vertices within the one entity as 10/20
                            ' pairs with no Z, so Z30 and Z31 keep the zeros left by the ReDim. L
                            ' is recorded as POLYLINE.
                            Case "LWPOLYLINE"
                                L = "POLYLINE"

                                Do Until HHVal(CStr(A1)) = 8     'Group code 8 = Layername
                                    A1 = LineInput(1)
                                Loop

                                A1 = LineInput(1)     'layername
                                If LAYERNAME.Text.Equals(A1) And (J < Max) Then

                                    k = True
                                    FirstSeg = True

                                    Do Until i = 1
                                        A1 = LineInput(1)
                                        Select Case HHVal(CStr(A1))
                                            Case 8
                                                A1 = LineInput(1)     'layername
                                            Case 10
                                                A1 = LineInput(1)
                                                If (k = True) Then
                                                    Xopp = HHVal(CStr(A1))
                                                Else
                                                    If (J = Max) Then
                                                        i = 1
                                                        Exit Select
                                                    End If
                                                    J = J + 1

                                                    If (FirstSeg = True) Then
                                                        X10(J) = Xopp
                                                        X11(J) = HHVal(CStr(A1))
                                                    Else
                                                        X10(J) = X11(J - 1)
                                                        X11(J) = HHVal(CStr(A1))
                                                    End If
                                                End If
                                            Case 20
                                                A1 = LineInput(1)
                                                If (k = True) Then
                                                    Yopp = HHVal(CStr(A1))
                                                Else
                                                    If (FirstSeg = True) Then
                                                        Y20(J) = Yopp
                                                        Y21(J) = HHVal(CStr(A1))
                                                    Else
                                                        Y20(J) = Y21(J - 1)
                                                        Y21(J) = HHVal(CStr(A1))
                                                    End If
                                                    ' Here the first vertex and the first segment end at
                                                    ' group 20, since there is no group 30.
                                                    FirstSeg = False
                                                End If
                                                k = False
                                            Case 0
                                                i = 1
                                            Case Else
                                                A1 = LineInput(1)
                                        End Select
                                    Loop
                                    i = 0
                                End If
                        End Select
                    Loop
                End If
            Loop
            FileClose()
            Me.Cursor = System.Windows.Forms.Cursors.Default
            On Error GoTo 0

            ' Each of three cases stops with a message before CONVERT runs: no ENTITIES section,
            ' no matching entity kind, or J still equal to LOP because nothing was read on the
            ' layer.
            If ("ENTITIES".Equals(E) = False) Then
                Msg = My.Resources.StormApp_No_drawing_entities_found_
                MsgBox(Msg, MsgBoxStyle.Critical, My.Resources.StormApp_DXF_In_Error)

            ElseIf (L <> "LINE") And (L <> "POLYLINE") Then
                Msg = String.Format(My.Resources.dxf_No_Lines_found_in__0__, LAYERNAME.Text)
                MsgBox(Msg, MsgBoxStyle.Critical, My.Resources.StormApp_DXF_In_Error)
            ElseIf (J = LOP) Then
                Msg = String.Format(My.Resources.dxf_No_Lines_found_in__0__, LAYERNAME.Text)
                MsgBox(Msg, MsgBoxStyle.Critical, My.Resources.StormApp_DXF_In_Error)
            Else
                ' BEGINLINE keeps the old count, so CONVERT works only on the new indices
                ' BEGINLINE + 1 to J.
                BEGINLINE = LOP
                LOP = J
                CONVERT()
            End If
        End If
    End Sub
End Class
