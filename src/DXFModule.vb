''' <summary>
''' Reads a DXF drawing as a background in two stages. PreDXFBack first measures the drawing's
''' extents, using the HEADER's $EXTMIN/$EXTMAX values when they are present and otherwise scanning
''' the entity coordinates. It then calls DXFBACK, which fills the shared arrays: DXFL with line
''' segments, DXFA with arcs and circles, and DXFLayer/DXFColor with layer names and colour numbers.
''' Both readers walk the text as DXF group-code/value line pairs and share file number 1, the
''' current line A1 and the StopMe flag, which each inner loop sets to 1 to finish and resets to 0
''' afterwards. Colours go through ColorConvert, which builds an RGB triple from a palette number,
''' and then RGB2QBC, which reduces that triple to a 0 to 15 index.
''' </summary>
Module DXFModule
    ''' <summary>
    ''' The line most recently read. Every reader loop tests it against section names, entity names
    ''' or group codes, so it must hold the latest line.
    ''' </summary>
    Private A1 As Object
    ''' <summary>
    ''' Set to "HEADER" or "ENTITIES" by PreDXFBack once that section is met. It decides whether the
    ''' header extents are used and whether a no-entities error is shown.
    ''' </summary>
    Private E As Object
    Private DY20, DX10, DX11, DY21 As Single
    ''' <summary>
    ''' Centre and radius of the arc being measured in PreDXFBack, plus the arc end point computed
    ''' from them.
    ''' </summary>
    Private TempY, TempX, TempR, XCoord, YCoord As Double
    ''' <summary>
    ''' StopMe ends whichever inner loop is running once it becomes 1. LineX and ArcX are the last
    ''' used columns of DXFL and DXFA, LayerNo is the last used slot of DXFLayer/DXFColor, and X is
    ''' the layer search index.
    ''' </summary>
    Private ArcX, X, StopMe, LineX, LayerNo As Short

    ''' <summary>
    ''' Reduces an RGB triple to a 16-colour index. Near-greys map to one of four grey levels. Other
    ''' colours set bit 1 for blue, 2 for green and 4 for red when that channel exceeds 85, and add
    ''' 8 when the average of those channels exceeds 169.
    ''' </summary>
    Public Function RGB2QBC(ByRef R As Object, ByRef grn As Object, ByRef B As Object) As Short
        Dim RGB, K, H, G, BB, RR, maxValue As Short

        RGB = 0
        ' The channels are rounded to Short here, so a value such as 127.5 from ColorConvert
        ' becomes 128.
        K = CShort(R) : G = CShort(grn) : BB = CShort(B)
        ' Channels within 40 of each other count as grey. For example, 128,128,128 has an integer
        ' average of 128, which falls in the 64 to 159 band and gives 8.
        If Math.Abs(K - G) <= 40 AndAlso Math.Abs(K - BB) <= 40 AndAlso Math.Abs(BB - G) <= 40 Then   'SHADE OF GRAY
            Dim AVE As Object
            AVE = (R + grn + B) \ 3
            If AVE < 64 Then
                RGB = 0
            ElseIf AVE < 160 Then
                RGB = 8
            ElseIf AVE < 224 Then
                RGB = 7
            Else
                RGB = 15
            End If
            RGB2QBC = RGB
            Exit Function
        End If
        ' H counts the channels above 85 and maxValue sums them. Both start at zero from Dim, so a
        ' colour with no channel above 85 returns 0.
        If BB > 85 Then
            RGB = 1 : H = 1 : maxValue = BB
        End If
        If G > 85 Then
            RGB = RGB + 2 : H = H + 1 : maxValue = maxValue + G
        End If
        If K > 85 Then
            RGB = RGB + 4 : H = H + 1 : maxValue = maxValue + K
        End If
        ' Example 255,128,0: green and red pass, so RGB is 6, and the sum 383 divided over 2
        ' channels is 191, which is above 169, so the result is 14. By contrast, 165,0,0 gives 4
        ' because 165 is not above 169.
        If H > 0 AndAlso maxValue \ H > 169 Then
            RGB = RGB + 8
        End If
        RGB2QBC = RGB
    End Function
    ''' <summary>
    ''' Second pass over the file. It expects PreDXFBack to have sized the arrays to column 0 and
    ''' cleared StopMe. It then appends one DXFL column per line segment and one DXFA column per arc
    ''' or circle, leaving column 0 unused.
    ''' </summary>
    Public Sub DXFBACK()
        Dim Z As Short
        ' The counters restart at zero, so each load fills the arrays again from column 1 and
        ' grows them with ReDim Preserve.
        X = 0 : LineX = 0 : ArcX = 0 : LayerNo = 0
        mainmenu.GetCurrentInstance.Cursor = Cursors.WaitCursor
        ' Any read error, including reading past the end inside an inner loop, jumps to L1, which
        ' reports it and closes the file.
        On Error GoTo L1
        FileOpen(1, DXFBACKFILN, OpenMode.Input)
        Do Until EOF(1)
            A1 = LineInput(1)
            ' A LAYER table entry: code 2 gives its name and code 62 its colour. The inner loop
            ' ends only on code 62, so the name must come first to be stored in the new slot.
            If "LAYER".Equals(A1) Then
                LayerNo = LayerNo + 1
                ReDim Preserve DXFLayer(LayerNo), DXFColor(LayerNo)
                Do Until StopMe = 1
                    A1 = LineInput(1)
                    If HHVal(A1) = 2 Then
                        A1 = LineInput(1) : DXFLayer(LayerNo) = A1
                    ElseIf HHVal(A1) = 62 Then
                        A1 = LineInput(1) : DXFColor(LayerNo) = HHVal(A1) : StopMe = 1
                    Else
                        A1 = LineInput(1)
                    End If
                Loop
                StopMe = 0
            ElseIf "ENTITIES".Equals(A1) OrElse "AcDbEntity".Equals(A1) Then
                A1 = LineInput(1)
                Do Until "ENDSEC".Equals(A1)
                    A1 = LineInput(1)
                    ' A LINE fills rows 1 and 2 with the start point (codes 10, 20), rows 3 and 4
                    ' with the end point (codes 11, 21), and row 5 with its converted colour.
                    If "LINE".Equals(A1) Then
                        LineX = LineX + 1 : ReDim Preserve DXFL(5, LineX)
                        Do Until StopMe = 1
                            A1 = LineInput(1)
                            Select Case HHVal(A1)
                                ' Code 8 names the layer, and the entity takes that layer's colour
                                ' from the first matching name. A later code 62 in the same entity
                                ' overrides it.
                                Case 8
                                    A1 = LineInput(1)
                                    For X = 1 To UBound(DXFLayer)
                                        If DXFLayer(X).Equals(A1) Then
                                            DXFL(5, LineX) = ColorConvert(DXFColor(X)) : Exit For
                                        End If
                                    Next
                                Case 10
                                    A1 = LineInput(1) : DXFL(1, LineX) = HHVal(A1)
                                Case 20
                                    A1 = LineInput(1) : DXFL(2, LineX) = HHVal(A1)
                                Case 11
                                    A1 = LineInput(1) : DXFL(3, LineX) = HHVal(A1)
                                Case 21
                                    A1 = LineInput(1) : DXFL(4, LineX) = HHVal(A1)
                                Case 62
                                    A1 = LineInput(1) : DXFL(5, LineX) = ColorConvert(HHVal(A1))
                                Case 0
                                    StopMe = 1
                                Case Else
                                    A1 = LineInput(1)
                            End Select
                        Loop
                        StopMe = 0
                    ElseIf "POLYLINE".Equals(A1) Then
                        Dim C, D As Boolean
                        C = True : D = False
                        Do Until "SEQEND".Equals(A1)
                            A1 = LineInput(1)
                            ' A flag value of exactly 1 closes the polyline. Z remembers the
                            ' column the first vertex will take, so the closing segment can return
                            ' to it.
                            If HHVal(A1) = 70 Then
                                A1 = LineInput(1)
                                If HHVal(A1) = 1 Then
                                    D = True : Z = LineX + 1
                                End If
                            ElseIf "VERTEX".Equals(A1) Then
                                LineX = LineX + 1 : ReDim Preserve DXFL(5, LineX)
                                Do Until StopMe = 1
                                    A1 = LineInput(1)
                                    Select Case HHVal(A1)
                                        Case 8
                                            A1 = LineInput(1)
                                            For X = 1 To UBound(DXFLayer)
                                                If DXFLayer(X).Equals(A1) Then
                                                    DXFL(5, LineX) = ColorConvert(DXFColor(X)) : Exit For
                                                End If
                                            Next
                                        Case 10
                                            ' The vertex point goes into rows 3 and 4 as the
                                            ' segment end, and code 20 then fills the start from
                                            ' the previous column's end.
                                            A1 = LineInput(1) : DXFL(3, LineX) = HHVal(A1)
                                        Case 20
                                            A1 = LineInput(1) : DXFL(4, LineX) = HHVal(A1)
                                            If C Then
                                                DXFL(1, LineX) = DXFL(3, LineX)
                                                DXFL(2, LineX) = DXFL(4, LineX)
                                                C = False
                                            Else
                                                ' Example: vertices (0,0), (4,0), (4,3) give the
                                                ' columns (0,0)-(0,0), (0,0)-(4,0) and (4,0)-(4,3).
                                                DXFL(1, LineX) = DXFL(3, LineX - 1)
                                                DXFL(2, LineX) = DXFL(4, LineX - 1)
                                            End If
                                        Case 62
                                            A1 = LineInput(1) : DXFL(5, LineX) = ColorConvert(HHVal(A1))
                                        Case 0
                                            StopMe = 1
                                        Case Else
                                            A1 = LineInput(1)
                                    End Select
                                Loop
                                StopMe = 0
                            End If
                        Loop
                        ' Closing adds one more segment, from the last end point back to the start
                        ' of column Z and with column Z's colour. For the example above that
                        ' segment is (4,3)-(0,0).
                        If D Then
                            LineX = LineX + 1 : ReDim Preserve DXFL(5, LineX)
                            DXFL(1, LineX) = DXFL(3, LineX - 1)
                            DXFL(2, LineX) = DXFL(4, LineX - 1)
                            DXFL(3, LineX) = DXFL(1, Z)
                            DXFL(4, LineX) = DXFL(2, Z)
                            DXFL(5, LineX) = DXFL(5, Z)
                        End If
                    ElseIf "LWPOLYLINE".Equals(A1) Then
                        ' Here the vertices are a flat run of 10/20 pairs inside one entity rather
                        ' than separate VERTEX entries. The layer, colour and flags (codes 8, 62 and
                        ' 70) that come before the first vertex are read in the same loop.
                        Dim C, D As Boolean
                        Dim LwColor As Short
                        D = False
                        C = True
                        LwColor = 0
                        Do Until StopMe = 1
                            A1 = LineInput(1)
                            Select Case HHVal(A1)
                                Case 8
                                    A1 = LineInput(1)
                                    For X = 1 To UBound(DXFLayer)
                                        If DXFLayer(X).Equals(A1) Then
                                            LwColor = ColorConvert(DXFColor(X)) : Exit For
                                        End If
                                    Next
                                Case 10
                                    ' Every code 10 opens a new column and stamps it with LwColor,
                                    ' so the colour must be known by then. Codes 8 and 62 that
                                    ' come after a vertex affect only the later vertices.
                                    LineX = LineX + 1 : ReDim Preserve DXFL(5, LineX)
                                    DXFL(5, LineX) = LwColor
                                    A1 = LineInput(1) : DXFL(3, LineX) = HHVal(A1)
                                Case 20
                                    A1 = LineInput(1) : DXFL(4, LineX) = HHVal(A1)
                                    If C Then
                                        DXFL(1, LineX) = DXFL(3, LineX)
                                        DXFL(2, LineX) = DXFL(4, LineX)
                                        C = False
                                    Else
                                        DXFL(1, LineX) = DXFL(3, LineX - 1)
                                        DXFL(2, LineX) = DXFL(4, LineX - 1)
                                    End If
                                Case 62
                                    A1 = LineInput(1) : LwColor = ColorConvert(HHVal(A1))
                                Case 0
                                    StopMe = 1
                                Case 70
                                    A1 = LineInput(1)
                                    If HHVal(A1) = 1 Then
                                        ' Code 70 comes before any vertex, so LineX + 1 is the
                                        ' column the first vertex will take.
                                        D = True : Z = LineX + 1
                                    End If
                                Case Else
                                    A1 = LineInput(1)
                            End Select
                        Loop
                        StopMe = 0
                        ' The same closing step as for POLYLINE: a segment from the last end point
                        ' back to the first vertex's point.
                        If D Then
                            LineX = LineX + 1 : ReDim Preserve DXFL(5, LineX)
                            DXFL(1, LineX) = DXFL(3, LineX - 1)
                            DXFL(2, LineX) = DXFL(4, LineX - 1)
                            DXFL(3, LineX) = DXFL(1, Z)
                            DXFL(4, LineX) = DXFL(2, Z)
                            DXFL(5, LineX) = DXFL(5, Z)
                        End If
                    ElseIf "ARC".Equals(A1) OrElse "CIRCLE".Equals(A1) Then
                        ' Rows 1 to 3 hold centre x, centre y and radius. Rows 4 and 5 hold the
                        ' start and end angles, turned from degrees to radians (90 becomes about
                        ' 1.5708), and row 6 holds the colour. A CIRCLE has no angle codes, so
                        ' those rows keep whatever ReDim gave them.
                        ArcX = ArcX + 1 : ReDim Preserve DXFA(6, ArcX)
                        Do Until StopMe = 1
                            A1 = LineInput(1)
                            Select Case HHVal(A1)
                                Case 8
                                    A1 = LineInput(1)
                                    For X = 1 To UBound(DXFLayer)
                                        If DXFLayer(X).Equals(A1) Then
                                            DXFA(6, ArcX) = ColorConvert(DXFColor(X)) : Exit For
                                        End If
                                    Next
                                Case 10
                                    A1 = LineInput(1) : DXFA(1, ArcX) = HHVal(A1)
                                Case 20
                                    A1 = LineInput(1) : DXFA(2, ArcX) = HHVal(A1)
                                Case 40
                                    A1 = LineInput(1) : DXFA(3, ArcX) = HHVal(A1)
                                Case 50
                                    A1 = LineInput(1) : DXFA(4, ArcX) = HHVal(A1) * PI / 180
                                Case 51
                                    A1 = LineInput(1) : DXFA(5, ArcX) = HHVal(A1) * PI / 180
                                Case 62
                                    A1 = LineInput(1) : DXFA(6, ArcX) = ColorConvert(HHVal(A1))
                                Case 0
                                    StopMe = 1
                                Case Else
                                    A1 = LineInput(1)
                            End Select
                        Loop
                        StopMe = 0
                    End If
                Loop
            End If
        Loop
        ' On a normal end the file is closed and the wait cursor cleared; L1 does the same after
        ' showing the error.
        FileClose()
        mainmenu.GetCurrentInstance.Cursor = Cursors.Default
        On Error GoTo 0
        Exit Sub
L1:
        ' The message names the file and gives the runtime error text for the current error
        ' number.
        Msg = String.Format(My.Resources.DXFModule_Error_drawing__0____1_, DXFBACKFILN, ErrorToString(Err.Number))
        MsgBox(Msg, MsgBoxStyle.Critical, My.Resources.DXFModule_DXF_Background_Error)
        mainmenu.GetCurrentInstance.Cursor = Cursors.Default
        FileClose()
        On Error GoTo 0
    End Sub
    ''' <summary>
    ''' First pass. It clears the shared arrays and reads the drawing extents into DXFMinX, DXFMinY,
    ''' DXFMaxX and DXFMaxY. When a drawing is found, it switches the background from XML to DXF and
    ''' calls DXFBACK.
    ''' </summary>
    Public Sub PreDXFBack()
        ' Every array starts with a single unused column 0, so DXFBACK's counters begin at 1.
        ReDim DXFL(5, 0), DXFA(6, 0), DXFLayer(0), DXFColor(0)
        StopMe = 0 : E = String.Empty
        On Error GoTo L1
        FileOpen(1, DXFBACKFILN, OpenMode.Input)
        ' Reading stops at end of file, when the header extents are done, or on reaching the
        ' ENTITIES section, which comes after the header.
        Do Until EOF(1) = True Or StopMe = 1 Or "ENTITIES".Equals(A1)
            A1 = LineInput(1)
            If "HEADER".Equals(A1) Then
                E = "HEADER"
                ' Skips the line after HEADER, then scans the variable names for the extents.
                A1 = LineInput(1)
                Do Until StopMe = 1
                    A1 = LineInput(1)
                    Select Case A1
                        ' After a variable name come code 10, the x value, code 20 and the y
                        ' value. The code lines are skipped and only x and y are kept.
                        Case "$EXTMIN"
                            A1 = LineInput(1)
                            A1 = LineInput(1) : DXFMinX = HHVal(A1)
                            A1 = LineInput(1)
                            A1 = LineInput(1) : DXFMinY = HHVal(A1)
                        Case "$EXTMAX"
                            A1 = LineInput(1)
                            A1 = LineInput(1) : DXFMaxX = HHVal(A1)
                            A1 = LineInput(1)
                            A1 = LineInput(1) : DXFMaxY = HHVal(A1)
                            ' $EXTMAX ends the header scan, and the StopMe value of 1 also ends
                            ' the outer loop.
                            StopMe = 1
                        Case "ENDSEC"
                            ' A header that ends without $EXTMAX leaves DXFMaxX at 0, which sends
                            ' control on to the entity scan below.
                            DXFMaxX = 0 : StopMe = 1
                    End Select
                Loop
            End If
        Loop
        FileClose()
        mainmenu.GetCurrentInstance.Cursor = Cursors.Default
        ' StopMe is cleared here because DXFBACK's inner loops run only while it is 0.
        StopMe = 0
        If "HEADER".Equals(E) Then
            ' The header extents are used only when DXFMaxX is above 0. DXFBACK then reopens the
            ' file from its start on number 1, which was closed above.
            If DXFMaxX > 0 Then
                DXFBackOn = True : XMLBackOn = False
                ReDim XMLL(4, 0), XMLC(5, 0)
                DXFBACK()
                Exit Sub
            End If
        End If
        mainmenu.GetCurrentInstance.Cursor = Cursors.WaitCursor
        ' From here a failing statement is skipped rather than sent to L1. The EOF tests in each
        ' loop are what end the scan at the file's end.
        On Error Resume Next
        ' The maxima start at 0 and the minima at 100000000. So the first coordinate read replaces
        ' the minima, and any coordinate above 0 can replace the maxima.
        DXFMaxX = 0 : DXFMaxY = 0 : DXFMinX = 100000000 : DXFMinY = 100000000
        FileOpen(1, DXFBACKFILN, OpenMode.Input)
        Do Until EOF(1)
            A1 = LineInput(1)
            If "ENTITIES".Equals(A1) OrElse "AcDbEntity".Equals(A1) Then
                E = "ENTITIES"
                A1 = LineInput(1)
                ' Every x from codes 10 and 11 and every y from codes 20 and 21 widens the bounds;
                ' for other codes the value line is skipped.
                Do Until "ENDSEC".Equals(A1) OrElse EOF(1)
                    A1 = LineInput(1)
                    Select Case A1
                        Case "LINE"
                            Do Until StopMe = 1 OrElse EOF(1)
                                A1 = LineInput(1)
                                Select Case HHVal(A1)
                                    Case 8
                                        A1 = LineInput(1)
                                    Case 10
                                        A1 = LineInput(1)
                                        If HHVal(A1) > DXFMaxX Then DXFMaxX = HHVal(A1)
                                        If HHVal(A1) < DXFMinX Then DXFMinX = HHVal(A1)
                                    Case 20
                                        A1 = LineInput(1)
                                        If HHVal(A1) > DXFMaxY Then DXFMaxY = HHVal(A1)
                                        If HHVal(A1) < DXFMinY Then DXFMinY = HHVal(A1)
                                    Case 11
                                        A1 = LineInput(1)
                                        If HHVal(A1) > DXFMaxX Then DXFMaxX = HHVal(A1)
                                        If HHVal(A1) < DXFMinX Then DXFMinX = HHVal(A1)
                                    Case 21
                                        A1 = LineInput(1)
                                        If HHVal(A1) > DXFMaxY Then DXFMaxY = HHVal(A1)
                                        If HHVal(A1) < DXFMinY Then DXFMinY = HHVal(A1)
                                    Case 0
                                        StopMe = 1
                                    Case Else
                                        A1 = LineInput(1)
                                End Select
                            Loop
                            StopMe = 0
                        Case "POLYLINE"
                            ' Only the VERTEX points of a POLYLINE are measured, and the scan of
                            ' it stops at SEQEND.
                            Do Until "SEQEND".Equals(A1) OrElse EOF(1)
                                A1 = LineInput(1)
                                If "VERTEX".Equals(A1) Then
                                    Do Until StopMe = 1 OrElse EOF(1)
                                        A1 = LineInput(1)
                                        Select Case HHVal(A1)
                                            Case 8
                                                A1 = LineInput(1)
                                            Case 10
                                                A1 = LineInput(1)
                                                If HHVal(A1) > DXFMaxX Then DXFMaxX = HHVal(A1)
                                                If HHVal(A1) < DXFMinX Then DXFMinX = HHVal(A1)
                                            Case 20
                                                A1 = LineInput(1)
                                                If HHVal(A1) > DXFMaxY Then DXFMaxY = HHVal(A1)
                                                If HHVal(A1) < DXFMinY Then DXFMinY = HHVal(A1)
                                            Case 0
                                                StopMe = 1
                                            Case Else
                                                A1 = LineInput(1)
                                        End Select
                                    Loop
                                    StopMe = 0
                                End If
                            Loop
                        Case "LWPOLYLINE"
                            Do Until StopMe = 1 OrElse EOF(1)
                                A1 = LineInput(1)
                                Select Case HHVal(A1)
                                    Case 8
                                        A1 = LineInput(1)
                                    Case 10
                                        A1 = LineInput(1)
                                        If HHVal(A1) > DXFMaxX Then DXFMaxX = HHVal(A1)
                                        If HHVal(A1) < DXFMinX Then DXFMinX = HHVal(A1)
                                    Case 20
                                        A1 = LineInput(1)
                                        If HHVal(A1) > DXFMaxY Then DXFMaxY = HHVal(A1)
                                        If HHVal(A1) < DXFMinY Then DXFMinY = HHVal(A1)
                                    Case 0
                                        StopMe = 1
                                    Case Else
                                        A1 = LineInput(1)
                                End Select
                            Loop
                            StopMe = 0
                        Case "ARC"
                            ' Among curved shapes only ARC is measured here, because a CIRCLE name
                            ' matches no case. TempX, TempY and TempR are reset so that each arc
                            ' uses its own centre and radius.
                            TempX = 0 : TempY = 0 : TempR = 0
                            Do Until StopMe = 1 OrElse EOF(1)
                                A1 = LineInput(1)
                                Select Case HHVal(A1)
                                    Case 8
                                        A1 = LineInput(1)
                                    Case 10
                                        A1 = LineInput(1)
                                        If HHVal(A1) > DXFMaxX Then DXFMaxX = HHVal(A1)
                                        If HHVal(A1) < DXFMinX Then DXFMinX = HHVal(A1)
                                        TempX = HHVal(A1)
                                    Case 20
                                        A1 = LineInput(1)
                                        If HHVal(A1) > DXFMaxY Then DXFMaxY = HHVal(A1)
                                        If HHVal(A1) < DXFMinY Then DXFMinY = HHVal(A1)
                                        TempY = HHVal(A1)
                                    Case 40
                                        A1 = LineInput(1)
                                        TempR = HHVal(A1)
                                    Case 50
                                        A1 = LineInput(1)
                                        ' An end point is the centre plus the radius times the cos
                                        ' and sin of the angle. For example, centre (10,5), radius
                                        ' 2 and angle 90 give (10,7). Codes 10, 20 and 40 must
                                        ' come before 50 and 51 for the end point to use this
                                        ' arc's values.
                                        XCoord = TempX + TempR * Math.Cos(HHVal(A1) * PI / 180)
                                        If XCoord > DXFMaxX Then DXFMaxX = XCoord
                                        If XCoord < DXFMinX Then DXFMinX = XCoord
                                        YCoord = TempY + TempR * Math.Sin(HHVal(A1) * PI / 180)
                                        If YCoord > DXFMaxY Then DXFMaxY = YCoord
                                        If YCoord < DXFMinY Then DXFMinY = YCoord
                                    Case 51
                                        A1 = LineInput(1)
                                        XCoord = TempX + TempR * Math.Cos(HHVal(A1) * PI / 180)
                                        If XCoord > DXFMaxX Then DXFMaxX = XCoord
                                        If XCoord < DXFMinX Then DXFMinX = XCoord
                                        YCoord = TempY + TempR * Math.Sin(HHVal(A1) * PI / 180)
                                        If YCoord > DXFMaxY Then DXFMaxY = YCoord
                                        If YCoord < DXFMinY Then DXFMinY = YCoord
                                    Case 0
                                        StopMe = 1
                                    Case Else
                                        A1 = LineInput(1)
                                End Select
                            Loop
                            StopMe = 0
                    End Select
                Loop
            End If
        Loop
        FileClose()
        mainmenu.GetCurrentInstance.Cursor = Cursors.Default
        On Error GoTo 0
        ' Without an ENTITIES section, the extents go back to their starting values and the
        ' background stays off.
        If Not "ENTITIES".Equals(E) Then
            Msg = My.Resources.StormApp_No_drawing_entities_found_
            MsgBox(Msg, MsgBoxStyle.Critical, My.Resources.StormApp_DXF_In_Error)
            DXFMaxX = 0 : DXFMaxY = 0 : DXFMinX = 100000000 : DXFMinY = 100000000 : DXFBackOn = False
            Exit Sub
        End If
        ' The arrays were cleared at the top, so DXFBACK starts from empty columns.
        DXFBackOn = True : XMLBackOn = False
        ReDim XMLL(4, 0), XMLC(5, 0)  'Only one XML back ground at any one time
        DXFBACK()
        Exit Sub
L1:
        ' On a load error the extents are zeroed and the file name and title are cleared, so no
        ' background stays selected.
        Msg = String.Format(My.Resources.DXFModule_Error_loading__0____1_, DXFBACKFILN, ErrorToString(Err.Number))
        MsgBox(Msg, MsgBoxStyle.Critical, My.Resources.DXFModule_DXF_Background_Error)
        DXFMaxX = 0 : DXFMaxY = 0 : DXFMinX = 0 : DXFMinY = 0 : DXFBackOn = False
        DXFBACKFILN = String.Empty : DXFBACKTITLE = String.Empty
        FileClose()
        On Error GoTo 0
    End Sub
    ''' <summary>
    ''' Builds an RGB triple from a palette number, with each channel a fraction of 255, and hands
    ''' it to RGB2QBC.
    ''' </summary>
    Public Function ColorConvert(ByRef ColorNo As Object) As Short
        'convert from AUTOCAD palette color number to VB 0-15 value
        Dim A As Short = 255, R, G, B As Object

        ' Cases that set B first also pass B first, so the value named B reaches RGB2QBC's red
        ' parameter. For example, case 1 passes 255,0,0 and gets 12, case 5 passes 0,0,255 and
        ' gets 9, and case 30 passes 255,127.5,0 and gets 14.
        Select Case ColorNo
            Case 0 : R = 0 * A : G = 0 * A : B = 0 * A : ColorConvert = RGB2QBC(R, G, B)
                'BLACK
            Case 1 : B = 1 * A : G = 0 * A : R = 0 * A : ColorConvert = RGB2QBC(B, G, R)
                'RED 1 to 16 match
            Case 2 : R = 1 * A : G = 1 * A : B = 0 * A : ColorConvert = RGB2QBC(R, G, B)
                'YELLOW
            Case 3 : B = 0 * A : G = 1 * A : R = 0 * A : ColorConvert = RGB2QBC(B, G, R)
                'GREEN
            Case 4 : R = 0 * A : G = 1 * A : B = 1 * A : ColorConvert = RGB2QBC(R, G, B)
                'CYAN
            Case 5 : B = 0 * A : G = 0 * A : R = 1 * A : ColorConvert = RGB2QBC(B, G, R)
                'BLUE
            Case 6 : R = 1 * A : G = 0 * A : B = 1 * A : ColorConvert = RGB2QBC(R, G, B)
                'MAGENTA
            Case 7 : B = 0 * A : G = 0 * A : R = 0 * A : ColorConvert = RGB2QBC(B, G, R)
                'WHITE
            Case 8 : R = 0.502 * A : G = 0.502 * A : B = 0.502 * A : ColorConvert = RGB2QBC(R, G, B)
                '128 GRAY
            Case 9 : B = 0.753 * A : G = 0.753 * A : R = 0.753 * A : ColorConvert = RGB2QBC(B, G, R)
                '192 GRAY

            Case 10 : R = 1 * A : G = 0 * A : B = 0 * A : ColorConvert = RGB2QBC(R, G, B)
                'RED  250,10,10
            Case 11 : B = 1 * A : G = 0.5 * A : R = 0.5 * A : ColorConvert = RGB2QBC(B, G, R)
                '255,127,127 PINK
            Case 12 : R = 0.65 * A : G = 0 * A : B = 0 * A : ColorConvert = RGB2QBC(R, G, B)
                'DARK RED
            Case 13 : B = 0.65 * A : G = 0.325 * A : R = 0.325 * A : ColorConvert = RGB2QBC(B, G, R)
                'BROWN  165 127 127
            Case 14 : R = 0.5 * A : G = 0 * A : B = 0 * A : ColorConvert = RGB2QBC(R, G, B)
                'DARK RRED
            Case 15 : B = 0.5 * A : G = 0.25 * A : R = 0.25 * A : ColorConvert = RGB2QBC(B, G, R)
                'BROWN  128,64,64
            Case 16 : R = 0.3 * A : G = 0 * A : B = 0 * A : ColorConvert = RGB2QBC(R, G, B)
                'DARK RRED
            Case 17 : B = 0.3 * A : G = 0.15 * A : R = 0.15 * A : ColorConvert = RGB2QBC(B, G, R)
                'BROWN  76,38,38
            Case 18 : R = 0.15 * A : G = 0 * A : B = 0 * A : ColorConvert = RGB2QBC(R, G, B)
                'DARK RRED
            Case 19 : B = 0.15 * A : G = 0.075 * A : R = 0.075 * A : ColorConvert = RGB2QBC(B, G, R)
                'BROWN  38,19,19
            Case 20 : R = 1 * A : G = 0.25 * A : B = 0 * A : ColorConvert = RGB2QBC(R, G, B)
                'RED ORANGE
            Case 21 : B = 1 * A : G = 0.625 * A : R = 0.5 * A : ColorConvert = RGB2QBC(B, G, R)
                'LIGHT ORANGEBROWN 255 159 127
            Case 22 : R = 0.65 * A : G = 0.1625 * A : B = 0 * A : ColorConvert = RGB2QBC(R, G, B)
                'DARK RORANGE
            Case 23 : B = 0.65 * A : G = 0.4 * A : R = 0.325 * A : ColorConvert = RGB2QBC(B, G, R)
                'LIGHT BROWN   DARK ORANGr
            Case 24 : R = 0.5 * A : G = 0.125 * A : B = 0 * A : ColorConvert = RGB2QBC(R, G, B)
                'DARK RORANGE
            Case 25 : B = 0.5 * A : G = 0.3125 * A : R = 0.25 * A : ColorConvert = RGB2QBC(B, G, R)
                'LIGHT BROWN  DARK ORANGE 128 80 64
            Case 30 To 33 : R = 1 * A : G = 0.5 * A : B = 0 * A : ColorConvert = RGB2QBC(R, G, B)
                'ORANGE
            Case 34 To 49 : B = 0.5 * A : G = 0.25 * A : R = 0 * A : ColorConvert = RGB2QBC(B, G, R)
                'BROWN
            Case 50 : R = 1 * A : G = 1 * A : B = 0 * A : ColorConvert = RGB2QBC(R, G, B)
                'ORANGE YELLOW
            Case 51 To 53 : B = 1 * A : G = 1 * A : R = 0.5 * A : ColorConvert = RGB2QBC(B, G, R)
                'LT  YELLOW ORANGE 255,255,127
            Case 54 To 69 : R = 0.5 * A : G = 0.5 * A : B = 0 * A : ColorConvert = RGB2QBC(R, G, B)
                'L BROWN ORANGE YELLOW
            Case 70 To 73 : B = 0.5 * A : G = 1 * A : R = 0 * A : ColorConvert = RGB2QBC(B, G, R)
                'GREEN YELLOW
            Case 74 To 79 : R = 0.25 * A : G = 0.5 * A : B = 0 * A : ColorConvert = RGB2QBC(R, G, B)
                'DARK GREEN YELLOW
            Case 80 To 89 : B = 0.25 * A : G = 1 * A : R = 0 * A : ColorConvert = RGB2QBC(B, G, R)
                ' MEDIUM GREEN YELLOW
            Case 90 : R = 0 * A : G = 1 * A : B = 0 * A : ColorConvert = RGB2QBC(R, G, B)
                ' MEDIUM GREEN
            Case 91 To 93 : B = 0.5 * A : G = 1 * A : R = 0.5 * A : ColorConvert = RGB2QBC(B, G, R)
                ' LT GREEN YELLOW 127,255,127
            Case 94 To 99 : R = 0 * A : G = 0.5 * A : B = 0 * A : ColorConvert = RGB2QBC(R, G, B)
                ' DARK GREEN
            Case 100 : B = 0 * A : G = 1 * A : R = 0.25 * A : ColorConvert = RGB2QBC(B, G, R)
                ' MEDNIUM GREEN
            Case 110 To 113 : R = 0 * A : G = 1 * A : B = 0.5 * A : ColorConvert = RGB2QBC(R, G, B)
                ' MEDIUM AQUAMARINE-Green
            Case 114 To 129 : B = 0 * A : G = 0.5 * A : R = 0.25 * A : ColorConvert = RGB2QBC(B, G, R)
                'SEA GREEN
            Case 130 : R = 0 * A : G = 1 * A : B = 1 * A : ColorConvert = RGB2QBC(R, G, B)
                'AQUAMARINE   0,255,255
            Case 131 To 133 : B = 0.5 * A : G = 1 * A : R = 1 * A : ColorConvert = RGB2QBC(B, G, R)
                'LT AQUAMARINE CYAN
            Case 134 : R = 0 * A : G = 0.5 * A : B = 0.5 * A : ColorConvert = RGB2QBC(R, G, B)
                'DARK AQUA MARINE CYAN
            Case 135 To 149 : B = 0.25 * A : G = 0.5 * A : R = 0.5 * A : ColorConvert = RGB2QBC(B, G, R)
                ' PALE AQUAMARNE
            Case 150 To 153 : R = 0 * A : G = 0.5 * A : B = 1 * A : ColorConvert = RGB2QBC(R, G, B)
                ' MEDIUM SEA BLUE
            Case 154 To 159 : B = 0 * A : G = 0.25 * A : R = 0.5 * A : ColorConvert = RGB2QBC(B, G, R)
                ' DARK BLUE
            Case 160 To 169 : R = 0 * A : G = 0.25 * A : B = 1 * A : ColorConvert = RGB2QBC(R, G, B)
                ' LT SEA BLUE
            Case 170 : B = 0 * A : G = 0 * A : R = 1 * A : ColorConvert = RGB2QBC(B, G, R)
                ' BLUE  0,0,255
            Case 171 To 173 : R = 0.5 * A : G = 0.5 * A : B = 1 * A : ColorConvert = RGB2QBC(R, G, B)
                ' LT SLATE BLUE
            Case 174 : B = 0 * A : G = 0 * A : R = 0.5 * A : ColorConvert = RGB2QBC(B, G, R)
                ' DARK BLUE
            Case 175 To 179 : R = 0.25 * A : G = 0.25 * A : B = 0.5 * A : ColorConvert = RGB2QBC(R, G, B)
                ' GRAY BLUE
            Case 180 To 189 : B = 0.25 * A : G = 0 * A : R = 1 * A : ColorConvert = RGB2QBC(B, G, R)
                ' BLUE (VIOLET)
            Case 190 To 193 : R = 0.5 * A : G = 0 * A : B = 1 * A : ColorConvert = RGB2QBC(R, G, B)
                '*GRAY BLUE
            Case 194 To 209 : B = 0.25 * A : G = 0 * A : R = 0.5 * A : ColorConvert = RGB2QBC(B, G, R)
                '*BLUE ( VIOLET) purple
            Case 210 : R = 1 * A : G = 0.25 * A : B = 1 * A : ColorConvert = RGB2QBC(R, G, B)
                'MAGENTA
            Case 211 To 213 : B = 1 * A : G = 0.5 * A : R = 1 * A : ColorConvert = RGB2QBC(B, G, R)
                '* LT MAGENTA 255 127 255
            Case 214 : R = 0.5 * A : G = 0 * A : B = 0.5 * A : ColorConvert = RGB2QBC(R, G, B)
                'MAGENTA
            Case 215 To 229 : B = 0.5 * A : G = 0.25 * A : R = 0.5 * A : ColorConvert = RGB2QBC(B, G, R)
                '*MAGENTA
            Case 230 To 233 : R = 1 * A : G = 0 * A : B = 0.5 * A : ColorConvert = RGB2QBC(R, G, B)
                'MEDIUM
            Case 234 To 239 : B = 0.5 * A : G = 0 * A : R = 0.25 * A : ColorConvert = RGB2QBC(B, G, R)
                'DARK magenta
            Case 240 To 254 : R = 1 * A : G = 0 * A : B = 0.25 * A : ColorConvert = RGB2QBC(R, G, B)
                'DARK magenta
            Case 255 : B = 1 * A : G = 1 * A : R = 1 * A : ColorConvert = RGB2QBC(B, G, R)
                'WHITE 255 255 255
            Case Is > 255, Is < 0 : ColorConvert = -1
            ' Reached by numbers in the gaps between cases, such as 26 to 29 or 101 to 109.
            ' Numbers above 255 or below 0 have already taken the -1 case.
            Case Else : ColorConvert = 8 'GRAY
        End Select
    End Function

End Module
