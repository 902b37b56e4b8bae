' Sets up the main menu control's shared state at program start and when the network is emptied,
' and provides helpers for starting a plan label, compacting line numbering and dropping the
' background drawing. InitializeAtStartUp sets every default, including Max, LOP and IDF, before
' the ReDim statements that use them as bounds. It then calls ClearNetwork, which sizes all
' per-line arrays by Max, and finally allocates Centroid before LoadCentroid runs. CheckLayout and
' ClearBackground work on those same shared arrays and the plan picture.
Imports C1.Win.C1TrueDBGrid
Imports System.IO
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6

Partial Public Class mainmenu
    Inherits System.Windows.Forms.UserControl

    Public WithEvents TDBGrid1 As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Public WithEvents TDBGrid2 As C1.Win.C1TrueDBGrid.C1TrueDBGrid

#Region " Module level vars "

#End Region

#Region " Properties "

    ''' <summary>
    ''' Returns the shared _currentInstance field as stored; no instance is created by this getter.
    ''' </summary>
    Public Shared ReadOnly Property GetCurrentInstance() As mainmenu
        Get
            Return _currentInstance
        End Get
    End Property

    Public ReadOnly Property DataMode() As EnumDataMode
        Get
            Return m_DataMode
        End Get
    End Property

    ''' <summary>
    ''' Creates the VB6-compatible Printer lazily on the first Get and keeps it in StormPrinter, so
    ''' later Gets return the same object. After a Set to Nothing, the next Get builds a new one.
    ''' </summary>
    Public Shared Property Printer() As Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer
        Get
            If StormPrinter Is Nothing Then
                StormPrinter = New Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer()
            End If
            Return StormPrinter
        End Get
        Set(ByVal value As Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer)
            StormPrinter = value
        End Set
    End Property

#End Region

#Region " Create new label "

    ''' <summary>
    ''' Places Text1 at the point ZX1, ZY1, converting from PlanPic's user scale to pixels. ScaleTop
    ''' and ScaleLeft are subtracted first, so with ScaleTop 100 and ZY1 150 only 50 user units are
    ''' converted. While the text is edited, only OK, Cancel and Font stay enabled.
    ''' </summary>
    Private Sub CreateLabel()
        Text1.Top = PlanPic.ScaleY(ZY1 - PlanPic.ScaleTop, PlanPic.ScaleMode, VB6Constants.vbPixels)
        Text1.Left = PlanPic.ScaleX(ZX1 - PlanPic.ScaleLeft, PlanPic.ScaleMode, VB6Constants.vbPixels)
        Text1.Text = My.Resources.mainmenu_Label
        Text1.Visible = True
        EDITBUT.Enabled = False
        DELETEBUT.Enabled = False
        GOKBUT.Enabled = True
        CANCELBUT.Enabled = True
        Text1.Focus()
        FontBut.Enabled = True
        Annotate.Enabled = False
        ' The new label takes the next index, so when max_index is 7 the label becomes 8. TextEdit
        ' marks that a label edit is in progress.
        max_index = max_index + 1
        LabelIndex = max_index
        TextEdit = True
    End Sub

#End Region

#Region " Initialize at Start "

    ''' <summary>
    ''' Order matters here. Max, LOP and IDF must be set before the ReDim statements and
    ''' ClearNetwork that use them as upper bounds.
    ''' </summary>
    Public Shared Sub InitializeAtStartUp()
        FILN = String.Empty
        IDFFILN = String.Empty
        IDFTITLE = String.Empty
        DXFTITLE = String.Empty
        DXFFILN = String.Empty
        DXFBACKTITLE = String.Empty
        DXFBACKFILN = String.Empty
        IDFTITLEBAK = String.Empty
        XMLFileName = String.Empty
        XMLFileTitle = String.Empty
        JustStarting = True
        IllBeBack = True
        SoundEffects = True
        Title = My.Resources.StormApp_New_stm
        IDFTITLE = My.Resources.StormApp_New_idf_FileName
        DXFTITLE = String.Empty
        DXFFILN = String.Empty
        ' LOP 0 means no lines exist yet, so CutLength further down gets only index 0 in its
        ' middle dimension.
        LOP = 0
        Max = 250
        currentMenuMode = MenuMode.NONE
        IDF = 8
        PlotLineNo = 0
        GLOB = 0
        FindNormal = False
        PlanAng = False
        PI = 3.1415925F
        DefaultLength = 50
        DInletLength = 4
        DThroatHt = 4
        DCurbOpening = DCurbOpeningType.StormApp_Horiz
        DGrateArea = 2
        DGrateWidth = 2
        DGrateLength = 2
        DSx = 0.02F
        DSw = 0.05F
        DGutterWidth = 2
        DDepressed = 0
        DGutterNv = 0.013F
        DStrType = StructureType.StormApp_Cir
        DStrLen = 4
        DStrWid = 4
        DPipeNv = 0.012F
        RepOK = True
        INeedSaved = False
        PrintMono = False
        PrintLandscape = 1
        CancelPrint = False
        ' VB ReDim bounds are inclusive. CDescr gets indices 0 to 3, CSize 4 by 21 slots, and
        ' CCost, CClass and CAmount 4 by 21 by 10 slots.
        ReDim CDescr(3)
        ReDim CIncr(3)
        ReDim CDepth(3)
        ReDim CSize(3, 20)
        ReDim CCost(3, 20, 9)
        ReDim CClass(3, 20, 9)
        ReDim CAmount(3, 20, 9)
        ReDim CutLength(3, LOP, 9)
        ReDim DesignLineCost(3)
        Designing = False
        ELEVDROP = 0
        RTNP = 2
        MNPS = 12
        MXPS = 96
        VD = 3
        MinSlope = 0.2F
        MaxSlope = 10
        MCV = 4
        MCVZeroOut = False
        OMIT21 = True
        OMIT27 = True
        OMIT33 = False
        ALIGN = 0
        NVI = 0.016F
        DesignD = 1
        CompC1 = 0.2F
        CompC2 = 0.5F
        CompC3 = 0.9F
        HGLOption = HGLOptionType.StormApp_Normal
        AddKnownQs = True
        EGLDisc = True
        PipeDecrease = False
        UseInletCaptured = False
        kJunctionLossMethod = eJunctionLossCalculationMethod.kAuto
        kJunctionLossMethodBindingWithResult = eJunctionLossCalculationMethod.kAuto
        SDCritical = True
        UseInteract = True
        MinTc = 5
        ' With IDF set to 8 above, each of these duration arrays has indices 0 to 8.
        ReDim MIN5(IDF)
        ReDim MIN15(IDF)
        ReDim MIN30(IDF)
        ReDim MIN60(IDF)
        H35 = 0
        NOAA = 0
        IDFType = IntensityDurationFrequencyType.StormApp_FHA
        ' Runs after Max has been set to 250, so every per-line array gets indices 0 to 250.
        ' Centroid is then allocated with indices 0 to 100 before LoadCentroid fills it.
        ClearNetwork()
        ReDim Centroid(100)
        ReDim EachInletCheck(3)
        LoadCentroid()
        LineColor = 0
        InitializeTypeStringMap()
    End Sub

    ''' <summary>
    ''' Empties the network as a new project has it: every per-line array, the starting HGLs and
    ''' the background drawing.
    ''' </summary>
    Public Shared Sub ClearNetwork()
        gNetworkNames.Clear()
        ReDim DNSLN(Max)
        ReDim ANG(Max)
        ReDim RLC(Max)
        ReDim DQ(Max)
        ReDim Nb(Max)
        Dim n As Integer
        For n = 1 To Max
            Nb(n) = 1
        Next n
        ReDim A(Max)
        ReDim RC(Max)
        ReDim i(Max)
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
        ReDim KinflowC1(Max)
        ReDim KinflowC2(Max)
        ReDim KinflowC3(Max)
        ReDim KinflowC4(Max)
        ReDim KinflowCB(Max)
        ReDim JL(Max)
        ReDim GE(Max)
        ReDim GED(Max)
        ReDim LID(Max)
        ReDim Stor(Max)
        ReDim BEARING(Max)
        ReDim LXC(Max)
        ReDim LYC(Max)
        ReDim TcMethod(Max)
        ' These arrays have Max + 1 rows, and each row has four columns, 0 to 3.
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
        ' The DXF and XML arrays shrink to a single slot in their last dimension, matching the
        ' reset ClearBackground performs.
        ReDim DXFL(5, 0)
        ReDim DXFA(6, 0)
        ReDim DXFLayer(0)
        ReDim DXFColor(0)
        ReDim XMLL(4, 0)
        ReDim XMLC(5, 0)
        ReDim INLTYPE(Max)
        ReDim JunctionPartIds(Max)
        ReDim JunctionPartDescriptions(Max)
        ReDim DNINL(Max)
        ReDim INTM(Max)
        ReDim INL(Max)
        ReDim INGS(Max)
        ReDim INSW(Max)
        ReDim INSX(Max)
        ReDim INTH(Max)
        ReDim INGW(Max)
        ReDim GAREA(Max)
        ReDim GTL(Max)
        ReDim GTW(Max)
        ReDim INLCAP(Max)
        ReDim INLSAG(Max)
        ReDim INLID(Max)
        ReDim DEPINL(Max)
        ReDim GUTTERNV(Max)
        ' USta holds two rows, 0 and 1, for each line.
        ReDim USta(1, Max)
        ReDim StrType(Max)
        ReDim StrLen(Max)
        ReDim StrWid(Max)
        ReDim HGDN(Max)
        ReDim HGUP(Max)
        ReDim StartHG(Max)
        ReDim HVDN(Max)
        ReDim HVUP(Max)
        ReDim ZeroJL(Max)
        ReDim HGJ(Max)
        ReDim EGD(Max)
        ReDim EGU(Max)
        ReDim EGJ(Max)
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
        ReDim InletSpread(Max)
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
        ReDim InletControl(Max)
        ReDim InlControl(Max)
        ReDim HGJ2(Max)
        ReDim HGJ1(Max)
        ReDim HVJ2(Max)
        ReDim HVJ1(Max)
        ReDim JmpLoc(Max)
        ReDim JmpLen(Max)
        ReDim Jump(Max)
    End Sub

#End Region

#Region " Miscellaneous methods "

    Private Sub CheckLayout()
        Dim i, j, K As Short
        K = 0
        For i = 2 To LOP
            If DNSLN(i) = 0 Then
                K = i
                FILENAME.Text = My.Resources.mainmenu_Rebuilding_layout_Ellipsis

                For j = i + 1 To LOP
                    If DNSLN(j) < K And DNSLN(j) > 0 Then
                        PlanPic.Cursor = Cursors.WaitCursor
                        RenumberMe(j, K)
                        If m_DataMode = EnumDataMode.Plan Then
                            DrawPlan()
                        End If
                        ' After a renumbering, undo is disabled and its menu text is changed.
                        MNUUNDO.Enabled = False
                        MNUUNDO.Text = My.Resources.mainmenu_Can_t_undo
                        Exit For
                    End If
                Next j
                ' These run for every gap found, even when no line was renumbered, so the status
                ' text always returns to Title.
                PlanPic.Cursor = Cursors.Arrow
                FILENAME.Text = Title
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Drops both the DXF and the XML background: file names, on flags, point arrays and extents.
    ''' It also hides the DXF panel and disables both redraw items.
    ''' </summary>
    Private Sub ClearBackground()
        DXFBACKFILN = String.Empty
        DXFBACKTITLE = String.Empty
        DXFBackOn = False
        DXFPanel.Visible = False
        _REDRAWDXF_0.Enabled = False
        _REDRAWDXF_1.Enabled = False

        ReDim DXFL(5, 0)
        ReDim DXFA(6, 0)
        ReDim DXFLayer(0)
        ReDim DXFColor(0)
        ' Extents are reset to the range 0 to 1 rather than to zero width; the XML and background
        ' scale extents below follow the same pattern.
        DXFMaxX = 1
        DXFMaxY = 1
        DXFMinX = 0
        DXFMinY = 0

        XMLFileTitle = String.Empty
        XMLFileName = String.Empty
        XMLBackOn = False

        ReDim XMLL(4, 0)
        ReDim XMLC(5, 0)
        XMLMaxX = 1
        XMLMaxY = 1
        XMLMinX = 0
        XMLMinY = 0

        BackScaleXMin = 0
        BackScaleXMax = 1
        BackScaleYMin = 0
        BackScaleYMax = 1

    End Sub

#End Region

End Class
