Imports C1.Win.C1TrueDBGrid

Partial Public Class mainmenu
    Inherits System.Windows.Forms.UserControl

    ' The rows that the Lines or Inlets grid shows and edits (TABLEGRID, InletGrid).
    Private TableArray As New DataTable
    Private m_DXFForm As DXF

    ''' <summary>
    ''' Rebuilds TableArray from the line arrays, one row per line from 1 to LOP, and binds it to
    ''' TDBGrid1. The 22 columns are those LineTableUpdate reads back, in the same order.
    ''' </summary>
    Public Sub TABLEGRID()
        ' Pending window messages are handled here, so the button states that ButtonSet has just
        ' set are painted before the grid is rebuilt.
        ButtonSet()
        System.Windows.Forms.Application.DoEvents()
        Dim C As Short
        ' The grid's current column is saved here and put back after the rebind, so the cursor
        ' stays in the same column across a refresh.
        Dim K As Integer = TDBGrid1.Col
        ' There are 22 headings, in the same order as row(0) to row(21). Each heading is also the
        ' DataTable column name, so no two may be equal. Unit headings put the unit on a second
        ' line through vbCrLf.
        Dim Captions() As String = {My.Resources.StormApp_Line & vbCrLf & My.Resources.StormApp_No_, My.Resources.StormApp_Line_ID,
            My.Resources.StormApp_Downstream_Line_No_, My.Resources.StormApp_Line_Length & vbCrLf & unitTypeMap.lookUpDisplayString(UnitFeet),
            My.Resources.StormApp_Deflection_Angle, My.Resources.StormApp_Junction_Type, My.Resources.StormApp_Known_Q & vbCrLf & unitTypeMap.lookUpDisplayString(UnitQ),
            My.Resources.StormApp_Drainage_Area & vbCrLf & unitTypeMap.lookUpDisplayString(UnitAcre), My.Resources.StormApp_Runoff_Coeff__C_,
            My.Resources.StormApp_Tc, My.Resources.StormApp_Inlet_Time, My.Resources.StormApp_Invert_Dn & vbCrLf & unitTypeMap.lookUpDisplayString(UnitFeet),
            My.Resources.StormApp_Line_Slope & vbCrLf & My.Resources.StormApp_PercentBracket, My.Resources.StormApp_Invert_Up & vbCrLf & unitTypeMap.lookUpDisplayString(UnitFeet),
            My.Resources.StormApp_Rise & vbCrLf & unitTypeMap.lookUpDisplayString(UnitIn), My.Resources.StormApp_Line_Type,
            My.Resources.StormApp_Span & vbCrLf & unitTypeMap.lookUpDisplayString(UnitIn), My.Resources.StormApp_Barrels, My.Resources.mainmenu_n_value,
            My.Resources.StormApp_J_Loss & vbCrLf & My.Resources.StormApp_Coeff, My.Resources.StormApp_Ground_Rim_Elev_Dn & vbCrLf & unitTypeMap.lookUpDisplayString(UnitFeet),
            My.Resources.StormApp_Ground_Rim_Elev_Up & vbCrLf & unitTypeMap.lookUpDisplayString(UnitFeet)}

        ' Both the rows and the column schema are dropped, so the headings are rebuilt with the
        ' units in force now.
        TableArray.Clear()
        TableArray.Columns.Clear()
        TDBGrid1.RowDivider.Color = System.Drawing.ColorTranslator.FromOle(RGB(192, 192, 255))
        TDBGrid1.RowDivider.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.Single
        ' GridRowAlt is the setting read from Storm.ini and shown on MNUGridRowAlt.
        TDBGrid1.AlternatingRows = GridRowAlt
        For C = 0 To 21
            TableArray.Columns.Add(Captions(C))
        Next C
        TDBGrid1.Visible = True

        Dim row As System.Data.DataRow
        ' Line numbers 1..LOP go to rows 0..LOP-1, which is why the bookmark of line EL is EL-1
        ' further down. With LOP 0 the table stays empty.
        For LIN As Short = 1 To LOP
            row = TableArray.NewRow
            ' Counts are written with "0", plan measures with UnitFormat, and pipe sizes with
            ' LineFormat, the decimals chosen on the Options menu.
            row(0) = LIN.ToString("0")
            row(1) = LID(LIN)
            row(2) = DNSLN(LIN).ToString("0")
            row(3) = RLC(LIN).ToString(UnitFormat)
            row(4) = ANG(LIN).ToString("0.000")
            row(5) = INLTYPE(LIN).ToString("0")
            row(6) = DQ(LIN).ToString(UnitFormat)
            row(7) = A(LIN).ToString(UnitFormat)
            row(8) = RC(LIN).ToString("0.00")
            ' The enum is written as its stored text (False), which is the same key the Tc
            ' drop-down uses as its value. That lets Translate show the display text in the cell.
            row(9) = EnumToString(GetType(TcMethodType), TcMethod(LIN), False)
            row(10) = INTM(LIN).ToString("0.0")
            row(11) = INVD(LIN).ToString(UnitFormat)
            ' Slope is kept as a fraction and shown as a percent. For example, 0.0125 becomes
            ' "1.25".
            row(12) = (SLINV(LIN) * 100).ToString("0.00")
            row(13) = INVU(LIN).ToString(UnitFormat)
            ' Rise and span are kept in the plan length unit and multiplied by InchPerFt into the
            ' unit of their heading (UnitIn).
            row(14) = (PRISE(LIN) * InchPerFt).ToString(LineFormat)
            row(15) = EnumToString(GetType(LineType), LTYPE(LIN), False)
            row(16) = (PSPAN(LIN) * InchPerFt).ToString(LineFormat)
            row(17) = Nb(LIN).ToString("0")
            row(18) = NVC(LIN).ToString("0.000")
            row(19) = JL(LIN).ToString("0.00")
            row(20) = GED(LIN).ToString(UnitFormat)
            row(21) = GE(LIN).ToString(UnitFormat)
            TableArray.Rows.Add(row)
        Next LIN

        TDBGrid1.SetDataBinding(TableArray, "")
        TDBGrid1.Rebind(TDBGrid1.Columns.Count > 0)
        ' This leaves room for the two-line headings.
        TDBGrid1.Splits(0).ColumnCaptionHeight = 50
        ' Puts back the column saved at the start.
        TDBGrid1.Col = K

        ' The drop-down lists of the junction type, Tc method, line type, barrels and n-value.
        With TDBGrid1.Columns(5).ValueItems
            .Presentation = PresentationEnum.ComboBox
            .Translate = True
            .Validate = True
            .Values.Add(New C1.Win.C1TrueDBGrid.ValueItem("0", My.Resources.StormApp_Manhole))
            .Values.Add(New C1.Win.C1TrueDBGrid.ValueItem("1", My.Resources.Curb_Inlet))
            .Values.Add(New C1.Win.C1TrueDBGrid.ValueItem("2", My.Resources.StormApp_Grate_Inlet))
            .Values.Add(New C1.Win.C1TrueDBGrid.ValueItem("3", My.Resources.Comb__Inlet))
            .Values.Add(New C1.Win.C1TrueDBGrid.ValueItem("4", My.Resources.StormApp_Generic_Inlet))
            .Values.Add(New C1.Win.C1TrueDBGrid.ValueItem("5", My.Resources.Headwall))
            .Values.Add(New C1.Win.C1TrueDBGrid.ValueItem("6", My.Resources.StormApp_None))
            .Values.Add(New C1.Win.C1TrueDBGrid.ValueItem("7", My.Resources.Drop_Curb))
            .Values.Add(New C1.Win.C1TrueDBGrid.ValueItem("8", My.Resources.Drop_Grate))
        End With
        ' The values are enum texts in stored form (False), and the display text is the translated
        ' form (True). This matches the text that row(9) writes.
        With TDBGrid1.Columns(9).ValueItems
            .Presentation = PresentationEnum.ComboBox
            .Translate = True
            .Validate = True
            For Each Method As TcMethodType In {TcMethodType.StormApp_User, TcMethodType.StormApp_FAA, TcMethodType.StormApp_TR55}
                .Values.Add(New C1.Win.C1TrueDBGrid.ValueItem(EnumToString(GetType(TcMethodType), Method, False), EnumToString(GetType(TcMethodType), Method, True)))
            Next
        End With
        With TDBGrid1.Columns(15).ValueItems
            .Presentation = PresentationEnum.ComboBox
            .Translate = True
            .Validate = True
            For Each Shape As LineType In {LineType.StormApp_Cir, LineType.StormApp_Box, LineType.StormApp_Ell}
                .Values.Add(New C1.Win.C1TrueDBGrid.ValueItem(EnumToString(GetType(LineType), Shape, False), EnumToString(GetType(LineType), Shape, True)))
            Next
        End With
        ' Barrels 1 to 4 have no display text, so the number itself is shown.
        With TDBGrid1.Columns(17).ValueItems
            .Presentation = PresentationEnum.ComboBox
            .Validate = True
            For C = 1 To 4
                .Values.Add(New C1.Win.C1TrueDBGrid.ValueItem(C.ToString("0"), ""))
            Next C
        End With
        With TDBGrid1.Columns(18).ValueItems
            .Presentation = PresentationEnum.ComboBox
            .Translate = False
            ' Each n-value is formatted with "0.000", as row(18) is, so a cell's text can match a
            ' list item.
            For N As Double = 0.009 To 0.035 Step 0.001
                .Values.Add(New C1.Win.C1TrueDBGrid.ValueItem(N.ToString("0.000"), ""))
            Next
        End With

        ' While a line is being added, the selection, locking and button states are left as the
        ' add code set them; otherwise the grid is read-only until Edit.
        If Not (currentMenuMode = MenuMode.ADD Or currentMenuMode = MenuMode.ADDFIRST) Then
            If EL < 1 Or EL > LOP Then EL = 1
            LineNo = EL
            If EL <= 1 Then
                TDBGrid1.MoveFirst()
            ElseIf EL > 7 Then
                TDBGrid1.FirstRow = EL - 5
            End If
            TDBGrid1.Bookmark = EL - 1
            EDITBUT.Enabled = LOP > 0
            GOKBUT.Enabled = False
            CANCELBUT.Enabled = False
            ' Every column is locked, so the grid cannot be typed into outside an edit.
            For C = 0 To 21
                TDBGrid1.Splits(0).DisplayColumns(C).Locked = True
                TDBGrid1.Splits(0).DisplayColumns(C).Button = False
                TDBGrid1.Splits(0).DisplayColumns(C).AllowFocus = True
                ' Widths are fitted to the newly bound content, and the user may still resize
                ' them.
                TDBGrid1.Splits(0).DisplayColumns(C).AutoSize()
                TDBGrid1.Splits(0).DisplayColumns(C).AllowSizing = True
                TDBGrid1.Splits(0).DisplayColumns(C).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Far
                TDBGrid1.Splits(0).DisplayColumns(C).HeadingStyle.VerticalAlignment = AlignVertEnum.Center
                TDBGrid1.Splits(0).DisplayColumns(C).Style.HorizontalAlignment = AlignHorzEnum.Far
                TDBGrid1.Splits(0).DisplayColumns(C).Style.VerticalAlignment = AlignVertEnum.Center
            Next C
            TDBGrid1.MarqueeStyle = MarqueeEnum.SolidCellBorder
            SAVEBUT.Enabled = LOP > 0
            PRINTBUT.Enabled = LOP > 0
            RUNBUT.Enabled = LOP > 0
            DELETEBUT.Enabled = LOP > 0
        End If
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Starts the main window: the captions, the settings of the last session (Storm.ini, when
    ''' it exists), the menu checks and units, the plan view, and the project named on the command
    ''' line.
    ''' </summary>
    Public Sub mainmenu_Load()
        ' Both unit captions are loaded before Storm.ini is read, since GoMetric is not known
        ' until then.
        HydCaptionM = My.Resources.mainmenu_Talvavan_Storm_Sewers_Extension_for_AutoCAD_Civil_3D__SI_
        HydCaptionE = My.Resources.mainmenu_Talvavan_Storm_Sewers_Extension_for_AutoCAD_Civil_3D__US_Customary_
        ' CreateDirectory does nothing when the folder exists, so the settings folder is always
        ' there for later writes.
        IO.Directory.CreateDirectory(LocalRootFolderStormSewers)
        ' With no settings file, the values in force before this call stay in place. INIT runs
        ' only after the settings are read.
        If IO.File.Exists(LocalRootFolderStormSewers & "\Storm.ini") Then ReadINIFile()
        INIT()
        PlaceToolBar()
        ' C10 converts radians to degrees, as the Atan result in PlanPic_MouseMove needs.
        C10 = 180 / PI
        C180 = 180
        C360 = 360
        m_DataMode = EnumDataMode.Plan
        currentMenuMode = MenuMode.NONE
        Timer1.Enabled = True
        ' A FILN already set at start-up is opened without the file dialog; otherwise the empty
        ' screen is set up.
        If FILN <> String.Empty Then
            OpenFile(False)
        Else
            mainmenu_Activated()
        End If
        ' This is cleared last, so tab changes raised during start-up are ignored by
        ' Tab1_SelectedIndexChanged.
        JustStarting = False
    End Sub

    ''' <summary>
    ''' Reads the settings file back in the order SaveINIFile writes it.
    ''' </summary>
    Private Sub ReadINIFile()
        Dim I, S, M As Short
        Dim sTemp As String = String.Empty
        Dim Colour As Integer
        Dim bFlag As Boolean
        ' This uses file number 1, the same number the project readers use, so it must not run
        ' while a project file is open.
        FileOpen(1, LocalRootFolderStormSewers & "\Storm.ini", OpenMode.Input)
        Input(1, GoMetric)
        Input(1, SoundEffects)
        Input(1, GutterLines)
        Input(1, PlanLineId)
        Input(1, PlanInletId)
        Input(1, PlanIcons)
        Input(1, ToolBarRight)
        Input(1, GridRowAlt)
        ' bFlag is reused: here it holds the label-display check, and later the junction-loss
        ' flag.
        Input(1, bFlag) : MNUShowUserLab.Checked = bFlag
        Input(1, LineFormat)
        ' GoMetric is read a second time, and this later value replaces the first. Both positions
        ' must still be read so that the values after them stay in line.
        Input(1, GoMetric)
        Input(1, sTemp) : IDFType = StringToEnum(GetType(IntensityDurationFrequencyType), sTemp, False)
        Input(1, B1) : Input(1, B2) : Input(1, B3) : Input(1, B5) : Input(1, B10) : Input(1, B25) : Input(1, B50) : Input(1, B100)
        Input(1, D1) : Input(1, D2) : Input(1, D3) : Input(1, D5) : Input(1, D10) : Input(1, D25) : Input(1, D50) : Input(1, D100)
        Input(1, E1) : Input(1, E2) : Input(1, E3) : Input(1, E5) : Input(1, E10) : Input(1, E25) : Input(1, E50) : Input(1, E100)
        Input(1, F1) : Input(1, F2) : Input(1, F3) : Input(1, F5) : Input(1, F10) : Input(1, F25) : Input(1, F50) : Input(1, F100)
        For M = 1 To 8
            Input(1, MIN5(M)) : Input(1, MIN15(M)) : Input(1, MIN30(M)) : Input(1, MIN60(M))
        Next M
        Input(1, IDFTITLE)
        Input(1, LineColor)
        ' The plan background is stored as an OLE colour integer.
        Input(1, Colour) : PlanPic.BackColor = ColorTranslator.FromOle(Colour)
        Input(1, InlColor)
        Input(1, XMLColor)
        ' ELEVDROP, CompC1..CompC3 and others sit in the settings in a different order from the
        ' project file, so the two readers cannot share code.
        Input(1, MNPS) : Input(1, MXPS) : Input(1, VD) : Input(1, MinSlope) : Input(1, MaxSlope) : Input(1, MCV) : Input(1, MCVZeroOut) : Input(1, NVI) : Input(1, ALIGN)
        Input(1, DesignD) : Input(1, ELEVDROP) : Input(1, OMIT21) : Input(1, OMIT27) : Input(1, OMIT33)
        Input(1, CompC1) : Input(1, CompC2) : Input(1, CompC3)
        Input(1, sTemp) : HGLOption = StringToEnum(GetType(HGLOptionType), sTemp, False)
        Input(1, AddKnownQs) : Input(1, UseInletCaptured)
        ' As the project readers do: the file keeps only whether the losses are automatic.
        Input(1, bFlag)
        ' The registry is read even when the flag already decides the method.
        Dim Registered As Object = GetRegistryEnumSetting(GetType(eJunctionLossCalculationMethod))
        If bFlag Then
            kJunctionLossMethod = eJunctionLossCalculationMethod.kAuto
        ElseIf Registered IsNot Nothing Then
            ' The Object from the registry is converted implicitly to the enum.
            kJunctionLossMethod = Registered
        Else
            kJunctionLossMethod = eJunctionLossCalculationMethod.kManual
        End If
        Input(1, SDCritical)
        Input(1, SupressTc)
        Input(1, InletCheck)
        Input(1, HDS5)
        Input(1, MinTc)
        Input(1, EGLDisc)
        Input(1, PipeDecrease)
        Input(1, DInletLength)
        Input(1, DThroatHt)
        Input(1, sTemp) : DCurbOpening = StringToEnum(GetType(DCurbOpeningType), sTemp, False)
        Input(1, DGrateArea)
        Input(1, DGrateWidth)
        Input(1, DGrateLength)
        Input(1, DSx)
        Input(1, DSw)
        Input(1, DGutterWidth)
        Input(1, DDepressed)
        Input(1, DGutterNv)
        Input(1, sTemp) : DStrType = StringToEnum(GetType(StructureType), sTemp, False)
        Input(1, DStrLen)
        Input(1, DStrWid)
        Input(1, DPipeNv)
        ' This value is read only to keep position and is not used.
        Input(1, sTemp)
        ' Three cost tables are read, each with a description, increment and depth, then 21 sizes
        ' (0..20) with nine costs each. That makes 3 × (3 + 21 × 10) = 639 values.
        For I = 1 To 3
            Input(1, CDescr(I)) : Input(1, CIncr(I)) : Input(1, CDepth(I))
            For S = 0 To 20
                Input(1, CSize(I, S))
                For M = 1 To 9
                    Input(1, CCost(I, S, M))
                Next M
            Next S
        Next I
        Input(1, CustomTitle)
        Input(1, CustomCols)
        ' ReDim gives upper bound CustomCols, one slot more than the loop fills (0..CustomCols-1).
        ' Of CustomColName, only column 3 is read here. With CustomCols 0 the loop is skipped.
        ReDim CustomColName(CustomCols, 3)
        ReDim CustomColType(CustomCols)
        ReDim CustomColUnit(CustomCols)
        For I = 0 To CustomCols - 1
            ' Column type and unit are stored as text and mapped back to IDs through their type
            ' maps.
            Input(1, sTemp) : CustomColType(I) = customColumnTypeMap.getTypeID(sTemp)
            Input(1, sTemp) : CustomColUnit(I) = unitTypeMap.getTypeID(sTemp)
            Input(1, CustomColName(I, 3))
        Next I
        ' Only file number 1 is closed.
        FileClose(1)
    End Sub

    ''' <summary>
    ''' Sets the toolbar and menus for the data mode and the menu mode, and in plan mode first
    ''' draws the plan: fitted to the network (with a tenth of its size around it) unless a view is
    ''' already set (AlreadySet), as after an edit or a zoom.
    ''' </summary>
    Private Sub SETSCREEN()
        ' The plan is drawn only in plan mode. The buttons and menus are set in every mode.
        If m_DataMode = EnumDataMode.Plan Then PlanView()
        ButtonSet()
        EditButtonSet()
    End Sub

    Private Sub PlanView()
        ' The view is computed only when not set, so edits and zooms keep the user's view until
        ' AlreadySet is cleared.
        If Not AlreadySet Then
            Dim MinX, MaxX, MinY, MaxY As Single
            If LOP = 0 Then
                ' An empty project gets a square view 20 default line lengths wide.
                MinX = 0 : MinY = 0 : MaxX = 20 * DefaultLength * SIFeet : MaxY = MaxX
            Else
                MinX = XCRDD(1) : MaxX = MinX : MinY = YCRDD(1) : MaxY = MinY
                For I As Short = 1 To LOP
                    MinX = Math.Min(MinX, Math.Min(XCRD(I), XCRDD(I))) : MaxX = Math.Max(MaxX, Math.Max(XCRD(I), XCRDD(I)))
                    MinY = Math.Min(MinY, Math.Min(YCRD(I), YCRDD(I))) : MaxY = Math.Max(MaxY, Math.Max(YCRD(I), YCRDD(I)))
                Next I
                ' The margin is a tenth of the larger extent, with one tenth of a default line
                ' length as a floor. For example, a 500 × 200 network gets 50 added on every side,
                ' provided DefaultLength × SIFeet is no more than 500.
                Dim Margin As Single = 0.1 * Math.Max(Math.Max(MaxX - MinX, MaxY - MinY), DefaultLength * SIFeet)
                MinX -= Margin : MaxX += Margin : MinY -= Margin : MaxY += Margin
            End If
            ' The view keeps the picture's proportions, centred on the network.
            Dim Ratio As Single = Math.Max(PlanPic.Height, 1) / Math.Max(PlanPic.Width, 1)
            ' The short side is grown equally both ways to match the picture. For example, with
            ' Ratio 0.5, a 1000 × 300 extent needs a height of 500, so 100 is added above and
            ' below.
            If (MaxY - MinY) < (MaxX - MinX) * Ratio Then
                Dim Grow As Single = (MaxX - MinX) * Ratio - (MaxY - MinY)
                MinY -= Grow * 0.5 : MaxY += Grow * 0.5
            Else
                Dim Grow As Single = (MaxY - MinY) / Ratio - (MaxX - MinX)
                MinX -= Grow * 0.5 : MaxX += Grow * 0.5
            End If
            ' Y1 is the top and Y2 the bottom, because plan Y grows upward.
            X1 = MinX : X2 = MaxX : Y1 = MaxY : Y2 = MinY
            ' While Change is 1, the scroll handlers exit, so centring the bars here does not move
            ' the view.
            Change = 1
            InitialScrollX2 = X2
            InitialScrollY1 = Y1
            SCROLLX.Minimum = -50
            ' A WinForms scroll bar can reach only Maximum - LargeChange + 1 by the user, so this
            ' makes +50 the farthest step, matching -50.
            SCROLLX.Maximum = 50 + SCROLLX.LargeChange - 1
            SCROLLX.Value = 0
            SCROLLY.Minimum = -50
            SCROLLY.Maximum = 50 + SCROLLY.LargeChange - 1
            SCROLLY.Value = 0
            Change = 0
            ImZoomed = False
            AlreadySet = True
        End If
        ' The plan is redrawn even when the view was already set.
        DrawPlan()
    End Sub

    ''' <summary>
    ''' Opens a project (.stm): the file named by FILN, or one the user picks when AskForFile is
    ''' set. The header line tells which layout the file has (the year of the version that wrote
    ''' it); a file without one is read in the version 8.0 or 7.0 layout if the user says so.
    ''' </summary>
    Private Sub OpenFile(ByVal AskForFile As Boolean)
        Dim A1 As String = String.Empty
        Dim Loaded As Boolean
        If AskForFile Then
            CMDialog1Open.FileName = String.Empty
            CMDialog1Open.Title = My.Resources.mainmenu_Open_Project
            CMDialog1Open.Filter = My.Resources.mainmenu__stm_Files____stm_Filter
            CMDialog1Open.FilterIndex = 1
            CMDialog1Open.DefaultExt = "stm"
            ' Cancelling the dialog leaves the current project and its file watch untouched.
            If CMDialog1Open.ShowDialog() <> DialogResult.OK OrElse CMDialog1Open.FileName = String.Empty Then Exit Sub
            FILN = CMDialog1Open.FileName
        End If
        ' The watch on the previous file is stopped and its handler removed, so the handler is not
        ' added twice when the watch is set up again for the new file.
        If FileSystemWatcher1.EnableRaisingEvents Then
            FileSystemWatcher1.EnableRaisingEvents = False
            RemoveHandler FileSystemWatcher1.Changed, AddressOf OnSTMFileChanged
        End If
        Me.Cursor = Cursors.WaitCursor
        ClearBackground()
        gNetworkNames.Clear()
        ' The coordinate arrays are emptied, so layouts without coordinates start from zeros
        ' before ComputeCoords fills them.
        ReDim XCRD(Max), YCRD(Max), XCRDD(Max), YCRDD(Max), LXC(Max), LYC(Max)
        Dim Version As Integer = 0
        Try
            FileOpen(1, FILN, OpenMode.Input)
            Input(1, A1)
            ' The match takes the last 19xx or 20xx group with no digit anywhere after it. For
            ' example, "... 2016" gives 2016 and is read by Load_2015, while a header with a digit
            ' after the year matches nothing and gives 0.
            Dim Year As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(A1, "(19|20)\d\d(?!.*\d)")
            If Year.Success Then Version = CInt(Year.Value)
            ' The first matching case wins, so the thresholds run from newest to oldest. For
            ' example, 2014 is read by Load_2012.
            Select Case Version
                ' A1 goes by reference and still holds the header. The 0 is only a starting value,
                ' because Load_2015 reads each run number into X.
                Case Is >= 2015 : Loaded = Load_2015(A1, 0)
                Case Is >= 2012 : Loaded = Load_2012(A1, 0)
                Case Is >= 2010 : Loaded = Load_2010(A1, 0)
                Case Is >= 2008 : Loaded = Load_2008(A1, 0)
                Case Is >= 2005 : Loaded = Load_2005(A1, 0)
                Case Is >= 2003 : Loaded = Load_2003(A1, 0)
                Case Is >= 2000 : Loaded = Load_2000(A1, 0)
                Case Else
                    ' No header: the file is read again from its first line.
                    FileClose(1)
                    FileOpen(1, FILN, OpenMode.Input)
                    If MsgBox(My.Resources.mainmenu_Open_version_8_0_, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Resources.mainmenu_Open_Project) = MsgBoxResult.Yes Then
                        Loaded = Load_R8(A1, 0)
                    ElseIf MsgBox(My.Resources.mainmenu_Open_version_7_0_, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Resources.mainmenu_Open_Project) = MsgBoxResult.Yes Then
                        Loaded = Load_R7(A1, 0)
                    Else
                        MsgBox(My.Resources.mainmenu_This_file_version_is_incompatible_, MsgBoxStyle.Critical, My.Resources.mainmenu_Open_Project)
                    End If
            End Select
        Catch ex As Exception
            ' Exceptions from Load_2015 arrive wrapped, with its name before the message.
            MsgBox(String.Format(My.Resources.mainmenu_Error_loading__0_, FILN) & vbCrLf & ex.Message, MsgBoxStyle.Critical, My.Resources.mainmenu_Open_File_Error)
            Loaded = False
        End Try
        ' With no arguments this closes every open file, including when the loader has already
        ' closed them.
        FileClose()
        Me.Cursor = Cursors.Default
        ProgressBar.Value = ProgressBar.Minimum
        ' A failed or refused load leaves a new, empty project, although the arrays may still hold
        ' partly read values beyond LOP 0.
        If Not Loaded Then
            FILN = String.Empty
            Title = My.Resources.StormApp_New_stm
            LOP = 0
            max_index = 0
            AlreadySet = False
            mainmenu_Activated()
            Exit Sub
        End If
        Title = IO.Path.GetFileName(FILN)
        ' The layouts before 2003 hold no coordinates.
        If Version < 2003 Then ComputeCoords(1)
        For I As Short = 1 To LOP
            ' LXC and LYC are the midpoint of each line. For example, ends at 10 and 30 give 20.
            LXC(I) = XCRD(I) - (XCRD(I) - XCRDD(I)) * 0.5
            LYC(I) = YCRD(I) - (YCRD(I) - YCRDD(I)) * 0.5
        Next
        CheckLayout()
        ' The background drawing is read again and placed where the project left it.
        If DXFBackOn And IO.File.Exists(DXFBACKFILN) Then
            PreDXFBack()
            ' The saved placement is used only when it has a positive width. Otherwise the extents
            ' set by PreDXFBack stay.
            If BackScaleXMax > BackScaleXMin Then
                DXFMinX = BackScaleXMin : DXFMaxX = BackScaleXMax : DXFMinY = BackScaleYMin : DXFMaxY = BackScaleYMax
            End If
        Else
            DXFBackOn = False
        End If
        CurrentCalc = False
        INeedSaved = False
        AlreadySet = False
        EL = IIf(LOP > 0, 1, 0)
        MNUUNDO.Text = My.Resources.mainmenu_Undo
        MNUUNDO.Enabled = False
        ' Only this file name in its folder is watched, so changes to other files do not raise
        ' OnSTMFileChanged.
        Dim fileInfo As New IO.FileInfo(FILN)
        FileSystemWatcher1.Path = fileInfo.DirectoryName
        FileSystemWatcher1.Filter = fileInfo.Name
        AddHandler FileSystemWatcher1.Changed, AddressOf OnSTMFileChanged
        FileSystemWatcher1.EnableRaisingEvents = True
        Timer1.Enabled = True
        mainmenu_Activated()
    End Sub

    Public Sub MNUOPEN_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUOPEN.Click, OPENBUT.Click
        ' Cancel at the save prompt stops the open before any state changes.
        If Not AskToSave() Then Exit Sub
        OpenFile(True)
    End Sub

    ''' <summary>
    ''' Saves the project under a name the user picks.
    ''' </summary>
    Public Sub MNUSAVAS_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUSAVAS.Click
        ' The current title is offered as the file name.
        CMDialog1Save.FileName = Title
        CMDialog1Save.Title = My.Resources.mainmenu_Save_Project_As_Ellipsis
        CMDialog1Save.Filter = My.Resources.mainmenu__stm_Files____stm_Filter
        CMDialog1Save.FilterIndex = 1
        CMDialog1Save.DefaultExt = "stm"
        If CMDialog1Save.ShowDialog() <> DialogResult.OK OrElse CMDialog1Save.FileName = String.Empty Then Exit Sub
        FILN = CMDialog1Save.FileName
        Title = IO.Path.GetFileName(FILN)
        SaveFile()
    End Sub

    ''' <summary>
    ''' The save prompt of a project with unsaved changes, as at closing: False when the user
    ''' cancels.
    ''' </summary>
    Private Function AskToSave() As Boolean
        ' The prompt appears only when there are unsaved changes and at least one line. Yes saves
        ' first; No and the no-prompt case both return True without saving.
        If INeedSaved And LOP > 0 Then
            Select Case MsgBox(String.Format(My.Resources.mainmenu_Save_changes_to__0___, Title), MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question, My.Resources.mainmenu_Save_changes)
                Case MsgBoxResult.Cancel
                    Return False
                Case MsgBoxResult.Yes
                    SAVEBUT_ClickEvent(SAVEBUT, New EventArgs)
            End Select
        End If
        Return True
    End Function

    ''' <summary>
    ''' A new, empty project: no lines, labels, title or background.
    ''' </summary>
    Public Sub MNUNEW_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUNEW.Click
        If Not AskToSave() Then Exit Sub
        ' This is the same watch teardown as in OpenFile, so the handler is never left attached to
        ' the previous file.
        If FileSystemWatcher1.EnableRaisingEvents Then
            FileSystemWatcher1.EnableRaisingEvents = False
            RemoveHandler FileSystemWatcher1.Changed, AddressOf OnSTMFileChanged
        End If
        ClearBackground()
        ClearNetwork()
        FILN = String.Empty
        Title = My.Resources.StormApp_New_stm
        ProjectName = String.Empty
        LOP = 0
        EL = 0
        max_index = 0
        CurrentCalc = False
        INeedSaved = False
        AlreadySet = False
        MNUUNDO.Text = My.Resources.mainmenu_Undo
        MNUUNDO.Enabled = False
        mainmenu_Activated()
    End Sub

    ''' <summary>
    ''' Puts back the network as it was before the last change (the snapshot UndoTemp took).
    ''' </summary>
    Public Sub MNUUNDO_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUUNDO.Click
        ' The restored network differs from the file on disk, so it is marked unsaved and its
        ' results stale.
        UndoFromTempFile()
        MNUUNDO.Text = My.Resources.mainmenu_Undo
        MNUUNDO.Enabled = False
        CurrentCalc = False
        INeedSaved = True
        mainmenu_Activated()
    End Sub

    Public Sub MNUProjTitle_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUProjTitle.Click
        Project.ShowDialog()
    End Sub

    ''' <summary>
    ''' The scroll bars move the view by a hundredth of its width (height) per step from where it
    ''' was when they were last centred (InitialScrollX2, InitialScrollY1).
    ''' </summary>
    Private Sub SCROLLX_Change(ByVal newScrollValue As Integer)
        ' Change = 1 is set while PlanView centres the bars. For example, with a view 200 wide,
        ' value 10 puts X2 at InitialScrollX2 + 20, and the width is kept.
        If Change = 1 Or m_DataMode <> EnumDataMode.Plan Then Exit Sub
        Dim DIFFX As Single = X2 - X1
        X2 = InitialScrollX2 + newScrollValue * 0.01 * DIFFX
        X1 = X2 - DIFFX
        DrawPlan()
    End Sub

    Private Sub SCROLLY_Change(ByVal newScrollValue As Integer)
        If Change = 1 Or m_DataMode <> EnumDataMode.Plan Then Exit Sub
        Dim DIFFY As Single = Y1 - Y2
        ' The value is subtracted because a higher bar value moves down, toward smaller plan Y.
        Y1 = InitialScrollY1 - newScrollValue * 0.01 * DIFFY
        Y2 = Y1 - DIFFY
        DrawPlan()
    End Sub

    ''' <summary>
    ''' A press on the plan sets the pick point (ZX1, ZY1) that the click uses, and starts a drag:
    ''' the middle button pans; while a line is drawn or edited (PlanAng) its upstream end follows
    ''' the mouse, and its downstream end moves the whole network (an outfall) or joins it to
    ''' another junction; a selected label moves; with zoom on, a box is drawn.
    ''' </summary>
    Private Sub PlanPic_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles PlanPic.MouseDown
        ' The pixel position is scaled to plan units and offset by the view's left or top edge.
        Dim X As Single = PlanPic.ScaleX(eventArgs.X, VB6Constants.vbPixels, PlanPic.ScaleMode) + PlanPic.ScaleLeft
        Dim Y As Single = PlanPic.ScaleY(eventArgs.Y, VB6Constants.vbPixels, PlanPic.ScaleMode) + PlanPic.ScaleTop
        ' The pick point is stored before the mode check, so the click handler also gets it
        ' outside plan mode.
        ZX1 = X : ZY1 = Y : ZX2 = X : ZY2 = Y
        If m_DataMode <> EnumDataMode.Plan Then Exit Sub
        If eventArgs.Button = MouseButtons.Middle Then
            ' The view at the press is kept in PX1..PY2, so the pan can be measured from it while
            ' ZX2 and ZY2 follow the mouse.
            Pan = True
            PX1 = X1 : PY1 = Y1 : PX2 = X2 : PY2 = Y2
            PlanPic.Cursor = Cursors.SizeAll
            Exit Sub
        End If
        If eventArgs.Button <> MouseButtons.Left Then Exit Sub
        If ZoomOn Then
            ' The zoom box is in pixels, not plan units.
            ABox.Left = eventArgs.X : ABox.Top = eventArgs.Y : ABox.Width = 1 : ABox.Height = 1
            Exit Sub
        End If
        ' The pick tolerance of the click: 1% of the plan width, at least 1 ft (m).
        Dim Near As Single = Math.Max(0.01 * Math.Abs(PlanPic.ScaleWidth), 1 * SIFeet)
        If PlanAng And LineNo > 0 Then
            ' A length of 0 in add mode marks a line that has not been drawn yet.
            If RLC(LineNo) = 0 And (currentMenuMode = MenuMode.ADD Or currentMenuMode = MenuMode.ADDFIRST) Then
                ' A new line starts where it is pressed, joined to the line whose upstream end is
                ' there, and its end is then drawn.
                XCRDD(LineNo) = X : YCRDD(LineNo) = Y
                For I As Short = 1 To LOP
                    ' The first line whose upstream end lies within Near is taken, and the new
                    ' line snaps to that point.
                    If I <> LineNo And Math.Abs(X - XCRD(I)) < Near And Math.Abs(Y - YCRD(I)) < Near Then
                        XCRDD(LineNo) = XCRD(I) : YCRDD(LineNo) = YCRD(I)
                        DNSLN(LineNo) = I
                        ' Codes 0, 5 and 6 (manhole, headwall, none in the junction list) are not
                        ' inlets, so they set no downstream inlet.
                        If INLTYPE(LineNo) <> 0 And INLTYPE(LineNo) <> 5 And INLTYPE(LineNo) <> 6 Then DNINL(LineNo) = I
                        DNLNTXT.Text = CStr(I)
                        Exit For
                    End If
                Next I
                ' The upstream end starts on the downstream end, giving a zero length until the
                ' mouse moves.
                XCRD(LineNo) = XCRDD(LineNo) : YCRD(LineNo) = YCRDD(LineNo)
                ImDrawing = True
            ElseIf Math.Abs(X - XCRD(LineNo)) < Near And Math.Abs(Y - YCRD(LineNo)) < Near Then
                ImDrawing = True
            ElseIf Math.Abs(X - XCRDD(LineNo)) < Near And Math.Abs(Y - YCRDD(LineNo)) < Near Then
                ' Everything after Else on this line belongs to the Else branch. An outfall's
                ' downstream end moves the whole network; any other line's downstream end can be
                ' re-joined.
                If DNSLN(LineNo) = 0 Then MoveZero = True Else BranchMove = True : ImDrawing = True : ConnectLine = 0
            End If
            ' BranchMove also sets ImDrawing, so the crosshair shows for every drag except a label
            ' move.
            CrossHair = ImDrawing Or MoveZero
            If CrossHair Then PlanPic.Cursor = Cursors.Cross
        ElseIf LabelIndex > 0 And Not TextEdit Then
            ' A label's Y is its top edge, and it extends Hgt downward, so the hit test is Y
            ' between label.Y - Hgt and label.Y.
            If X >= UserLab(LabelIndex).X And X <= UserLab(LabelIndex).X + UserLab(LabelIndex).Wid And Y <= UserLab(LabelIndex).Y And Y >= UserLab(LabelIndex).Y - UserLab(LabelIndex).Hgt Then
                ' The snapshot is taken before the move, so Undo puts the label back.
                UndoTemp()
                MNUUNDO.Enabled = True
                MNUUNDO.Text = My.Resources.mainmenu_Undo_Move_Label
                MoveLabel = True
                LabelCrossHair = True
                MoveLabelIndex = LabelIndex
                PlanPic.Cursor = Cursors.SizeAll
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the mouse position in the status bar and carries on the drag that the press
    ''' started.
    ''' </summary>
    Private Sub PlanPic_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles PlanPic.MouseMove
        If m_DataMode <> EnumDataMode.Plan Then Exit Sub
        Dim X As Single = PlanPic.ScaleX(eventArgs.X, VB6Constants.vbPixels, PlanPic.ScaleMode) + PlanPic.ScaleLeft
        Dim Y As Single = PlanPic.ScaleY(eventArgs.Y, VB6Constants.vbPixels, PlanPic.ScaleMode) + PlanPic.ScaleTop
        XCORD.Text = "X = " & X.ToString(UnitFormat)
        YCORD.Text = "Y = " & Y.ToString(UnitFormat)
        ' Panning goes on only while a button is held.
        If Pan And eventArgs.Button <> MouseButtons.None Then
            PanMove = True
            ZX2 = X : ZY2 = Y
            Exit Sub
        End If
        If eventArgs.Button <> MouseButtons.Left Then Exit Sub
        Dim I As Short
        If ZoomOn Then
            ' Dragging left or up gives a negative width or height.
            ABox.Width = eventArgs.X - ABox.Left
            ABox.Height = eventArgs.Y - ABox.Top
            ABox.Visible = True
        ElseIf MoveLabel Then
            ' The label moves by the offset since the last event. ZX2 starts at the press point
            ' and is advanced each time.
            UserLab(MoveLabelIndex).X = UserLab(MoveLabelIndex).X + X - ZX2
            UserLab(MoveLabelIndex).Y = UserLab(MoveLabelIndex).Y + Y - ZY2
            ZX2 = X : ZY2 = Y
            INeedSaved = True
            DrawPlan()
        ElseIf MoveZero Then
            ' The outfall's start carries the network with it.
            XCRDD(LineNo) = X
            YCRDD(LineNo) = Y
            ' ComputeCoords works from this line, and then midpoints are refreshed only for lines
            ' LineNo to LOP.
            ComputeCoords(LineNo)
            For I = LineNo To LOP
                LXC(I) = XCRD(I) - (XCRD(I) - XCRDD(I)) * 0.5
                LYC(I) = YCRD(I) - (YCRD(I) - YCRDD(I)) * 0.5
            Next
            INeedSaved = True
            DrawPlan()
        ElseIf BranchMove Then
            ' The downstream end snaps to the upstream end of a line it is dropped on.
            Dim Near As Single = Math.Max(0.01 * Math.Abs(PlanPic.ScaleWidth), 1 * SIFeet)
            ConnectLine = 0
            ' The first line within Near wins, and its upstream point replaces the mouse position.
            For I = 1 To LOP
                If I <> LineNo And Math.Abs(X - XCRD(I)) < Near And Math.Abs(Y - YCRD(I)) < Near Then
                    ConnectLine = I : X = XCRD(I) : Y = YCRD(I)
                    Exit For
                End If
            Next
            JctHit = ConnectLine > 0
            XCRDD(LineNo) = X
            YCRDD(LineNo) = Y
            ' The length becomes the straight distance between the new ends.
            RLC(LineNo) = CSng(Math.Sqrt((XCRD(LineNo) - X) ^ 2 + (YCRD(LineNo) - Y) ^ 2))
            DrawPlan()
        ElseIf ImDrawing Then
            ' A locked angle keeps the direction and a locked length the length.
            If AngleLock Then
                ' The length is the mouse offset projected onto the line's bearing, with Y negated
                ' to match the plan convention. The result is held to at least 1 ft (m).
                RLC(LineNo) = CSng((X - XCRDD(LineNo)) * Math.Cos(BEARING(LineNo) * PI / C180) - (Y - YCRDD(LineNo)) * Math.Sin(BEARING(LineNo) * PI / C180))
                If RLC(LineNo) < 1 * SIFeet Then RLC(LineNo) = 1 * SIFeet
                ANGL = ANG(LineNo)
            Else
                DEX = X - XCRDD(LineNo)
                ' This nudge keeps a vertical drag from dividing by zero in Atan.
                If DEX = 0 Then DEX = 0.0001
                DEY = YCRDD(LineNo) - Y
                ANGL = Math.Atan(DEY / DEX) * C10
                ' Atan gives only -90..90. A leftward drag is moved to the other half. For
                ' example, DEX -1 and DEY 1 give -45, and adding 180 makes 135.
                If DEX <= 0 Then
                    If DEY >= 0 Then ANGL = C180 + ANGL Else ANGL = -1 * C180 + ANGL
                End If
                ' The angle becomes a deflection from the downstream line's bearing, folded into
                ' -180..180. An outfall uses BEARING(0) as its base.
                ANGL = ANGL - BEARING(DNSLN(LineNo))
                If ANGL > C180 Then ANGL = ANGL - C360
                If ANGL < -C180 Then ANGL = ANGL + C360
                If Not LengthLock Then RLC(LineNo) = CSng(Math.Sqrt(DEX ^ 2 + DEY ^ 2))
            End If
            ' The bearing is the downstream bearing plus the deflection. For example, 90 + 30 =
            ' 120. The upstream end is then placed from it and the length.
            BEARING(LineNo) = BEARING(DNSLN(LineNo)) + ANGL
            XCRD(LineNo) = XCRDD(LineNo) + RLC(LineNo) * Math.Cos(BEARING(LineNo) * PI / C180)
            YCRD(LineNo) = YCRDD(LineNo) + RLC(LineNo) * Math.Sin(BEARING(LineNo) * PI / C180) * -1
            DeflAngle.Text = ANGL.ToString(LineFormat)
            Length.Text = RLC(LineNo).ToString(LineFormat)
            DrawPlan()
        End If
    End Sub

    ''' <summary>
    ''' The tabs switch the view: plan, lines, inlets, results. An edit under way is finished
    ''' first, as OK finishes it.
    ''' </summary>
    Private Sub Tab1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Tab1.SelectedIndexChanged
        ' Tab index 0 maps to mode value 1, so the tab order must follow the EnumDataMode values.
        Dim NewMode As EnumDataMode = CType(Tab1.SelectedIndex + 1, EnumDataMode)
        If NewMode = m_DataMode Or JustStarting Then Exit Sub
        ' An enabled OK button means an edit is under way. SwitchTabs tells the OK handler that it
        ' was called from a tab change.
        If GOKBUT.Enabled Then
            SwitchTabs = True
            GOKBUT_ClickEvent(GOKBUT, New EventArgs)
            SwitchTabs = False
        End If
        m_DataMode = NewMode
        mainmenu_Activated()
    End Sub

    Private Sub TDBGrid_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TDBGrid1.DoubleClick, TDBGrid2.DoubleClick
        EditLine()
    End Sub

    ''' <summary>
    ''' The current line follows the grid's current row, and the grid's column is kept (CIndex).
    ''' </summary>
    Private Sub TDBGrid_RowColChange(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TDBGrid1.RowColChange, TDBGrid2.RowColChange
        ' Both grids share this handler, so the sender decides which grid's bookmark is read.
        Dim Grid As C1.Win.C1TrueDBGrid.C1TrueDBGrid = eventSender
        If currentMenuMode = MenuMode.ADD Or currentMenuMode = MenuMode.ADDFIRST Then Exit Sub
        ' The bookmark is zero-based. Rows outside 0..LOP-1 leave the current line as it is.
        If Grid.Bookmark >= 0 And Grid.Bookmark < LOP Then
            EL = Grid.Bookmark + 1
            LineNo = EL
            NoLines.Text = String.Format(My.Resources.mainmenu_Line_0__of_1_, Str(EL), Str(LOP))
        End If
        CIndex = Grid.Col
    End Sub

    ' The plan's display settings: each item sets what DrawPlan (and Storm.ini) reads and redraws.
    Private Sub MNUPLANLINENUMBERS_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUPLANLINENUMBERS.Click
        ' Line numbers are kept only in the menu's check state.
        MNUPLANLINENUMBERS.Checked = Not MNUPLANLINENUMBERS.Checked
        RedrawPlanView()
    End Sub

    Private Sub MNUPLANLINEIDS_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUPLANLINEIDS.Click
        PlanLineId = Not PlanLineId
        MNUPLANLINEIDS.Checked = PlanLineId
        RedrawPlanView()
    End Sub

    Private Sub MNUPLANINLETIDS_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUPLANINLETIDS.Click
        PlanInletId = Not PlanInletId
        MNUPLANINLETIDS.Checked = PlanInletId
        RedrawPlanView()
    End Sub

    Private Sub MNUShowUserLab_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUShowUserLab.Click
        MNUShowUserLab.Checked = Not MNUShowUserLab.Checked
        RedrawPlanView()
    End Sub

    Private Sub MNUShowIcons_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUShowIcons.Click
        PlanIcons = Not PlanIcons
        MNUShowIcons.Checked = PlanIcons
        RedrawPlanView()
    End Sub

    ''' <summary>
    ''' Small, medium and large fix the plan's font size; automatic lets the plan's width choose.
    ''' </summary>
    Private Sub MNUTextScale_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUTextScaleS.Click, MNUTextScaleM.Click, MNUTextScaleL.Click, MNUTextScaleAuto.Click
        ' PlanFontSize 0 stands for automatic.
        If eventSender Is MNUTextScaleS Then
            PlanFontSize = 6
        ElseIf eventSender Is MNUTextScaleM Then
            PlanFontSize = 8
        ElseIf eventSender Is MNUTextScaleL Then
            PlanFontSize = 10
        Else
            PlanFontSize = 0
        End If
        MNUTextScaleS.Checked = eventSender Is MNUTextScaleS
        MNUTextScaleM.Checked = eventSender Is MNUTextScaleM
        MNUTextScaleL.Checked = eventSender Is MNUTextScaleL
        MNUTextScaleAuto.Checked = eventSender Is MNUTextScaleAuto
        RedrawPlanView()
    End Sub

    Private Sub MNUSOUND_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUSOUND.Click
        SoundEffects = Not SoundEffects
        MNUSOUND.Checked = SoundEffects
    End Sub

    ''' <summary>
    ''' The toolbar of junction types sits on the left or the right of the plan.
    ''' </summary>
    Private Sub MNUTOOL_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUTOOLL.Click, MNUTOOLR.Click
        ToolBarRight = eventSender Is MNUTOOLR
        PlaceToolBar()
    End Sub

    Private Sub PlaceToolBar()
        MNUTOOLL.Checked = Not ToolBarRight
        MNUTOOLR.Checked = ToolBarRight
        ' The toolbar's column of the main table (86 wide) and the plan's change places.
        Dim Tool As Integer = IIf(ToolBarRight, 1, 0)
        MainTableLayoutPanel.ColumnStyles(Tool) = New ColumnStyle(SizeType.Absolute, 86)
        MainTableLayoutPanel.ColumnStyles(1 - Tool) = New ColumnStyle(SizeType.Percent, 100)
        MainTableLayoutPanel.SetColumn(ToolContainerLayoutPanel2, Tool)
        MainTableLayoutPanel.SetColumn(Tab1, 1 - Tool)
    End Sub

    Private Sub RedrawPlanView()
        If m_DataMode = EnumDataMode.Plan Then DrawPlan()
    End Sub

    ''' <summary>
    ''' Before the Options menu opens, its items show the current settings; the plan's view
    ''' options and the units are offered only when they can be used.
    ''' </summary>
    Public Sub MNUOPTIONS_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUOPTIONS.Click
        MNUPLANVIEW.Enabled = m_DataMode = EnumDataMode.Plan
        ' Units can be changed only when no add or edit is under way.
        MNUUNITS.Enabled = currentMenuMode = MenuMode.NONE Or currentMenuMode = MenuMode.VIEWING
        MNUSOUND.Checked = SoundEffects
        MNUGridRowAlt.Checked = GridRowAlt
        MNUTOOLL.Checked = Not ToolBarRight
        MNUTOOLR.Checked = ToolBarRight
        ' These four strings are the only LineFormat values the menu marks.
        MNULine0Dec.Checked = LineFormat = "0"
        MNULine1Dec.Checked = LineFormat = "0.0"
        MNULine2Dec.Checked = LineFormat = "0.00"
        MNULine3Dec.Checked = LineFormat = "0.000"
    End Sub

    Public Sub MNUUNITS_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUUNITS.Click
        MNUENGLISH.Checked = Not GoMetric
        MNUMETRIC.Checked = GoMetric
    End Sub

    ''' <summary>
    ''' The web items open their page in the system's web browser; where none can be started the
    ''' program carries on.
    ''' </summary>
    Private Sub MNUWeb_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUwebsite.Click, MNUWebHomePage.Click, MNUWebTechSupport.Click, MNUWebUpdateCheck.Click
        ' The home-page address is the default, used by both the website and home page items.
        Dim Address As String = My.Resources.mainmenu_http___www_peldevo_com
        If eventSender Is MNUWebTechSupport Then Address = My.Resources.mainmenu_http___www_peldevo_com_technicalsupport_html
        If eventSender Is MNUWebUpdateCheck Then Address = My.Resources.StormApp_C3dStormURL
        Try
            ' Any failure to start a browser is swallowed, so the menu item simply does nothing.
            Process.Start(Address)
        Catch ex As Exception
        End Try
    End Sub
End Class
