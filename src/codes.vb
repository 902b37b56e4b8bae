' Presents and edits the project's design-code settings: pipe size, slope, velocity, cover and
' n-value limits, runoff coefficients, HGL and junction-loss options, and a grid of default inlet
' and structure dimensions. codes_Load fills the fixed drop-down lists, adds the Composite radio
' button, and then calls codes_Activated. codes_Activated copies the shared globals into the
' controls and builds the grid through DefaultGrid. OK_Click checks the text fields in order,
' writes the controls back to the globals, calls DefaultUpdate to read the grid, sets INeedSaved
' and closes with an OK result. RESET_Renamed_Click loads default values without closing, and any
' close other than OK is turned into a Cancel result.
Imports C1.Win.C1FlexGrid

Class codes
    ''' <summary>
    ''' Caption for the error boxes shown by OK_Click.
    ''' </summary>
    Private Title2 As String
    ''' <summary>
    ''' Form-level loop counter used by DefaultGrid and codes_Activated.
    ''' </summary>
    Private X As Short
    ''' <summary>
    ''' Built in code rather than by the designer, and placed into FlowLayoutPanel2 by codes_Load.
    ''' WithEvents lets RadioButtonComposite_Click handle it. Along with AUTOON and AUTOOFF, it
    ''' selects the junction loss method.
    ''' </summary>
    Public WithEvents RadioButtonComposite As New System.Windows.Forms.RadioButton
    ''' <summary>
    ''' These lists let the numbered designer labels be indexed like arrays. codes_Activated writes
    ''' unit names into FeetLabel(0..2) and InchLabel(0..1).
    ''' </summary>
    Public FeetLabel As New List(Of Label)
    Public InchLabel As New List(Of Label)
    Public Label10 As New List(Of Label)
    Public Label13 As New List(Of Label)
    Public Label6 As New List(Of Label)

    ''' <summary>
    ''' Replaces the field-initialized lists after InitializeComponent has created the labels, so
    ''' each list holds the live designer controls in index order. FeetLabel gets three entries and
    ''' the others two, matching the indexes used elsewhere.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.FeetLabel = New List(Of Label)
        Me.InchLabel = New List(Of Label)
        Me.Label10 = New List(Of Label)
        Me.Label6 = New List(Of Label)
        Me.Label13 = New List(Of Label)

        Me.FeetLabel.Add(Me._FeetLabel_0)
        Me.FeetLabel.Add(Me._FeetLabel_1)
        Me.FeetLabel.Add(Me._FeetLabel_2)

        Me.InchLabel.Add(Me._InchLabel_0)
        Me.InchLabel.Add(Me._InchLabel_1)

        Me.Label10.Add(Me._Label10_0)
        Me.Label10.Add(Me._Label10_1)

        Me.Label6.Add(Me._Label6_0)
        Me.Label6.Add(Me._Label6_1)

        Me.Label13.Add(Me._Label13_0)
        Me.Label13.Add(Me._Label13_1)

    End Sub

    ''' <summary>
    ''' Rebuilds the default-dimensions grid from the D* globals. Column 0 holds the group name,
    ''' column 1 the item label with its current unit, and column 2 the value. Each write sets Row
    ''' and Col and then Text, so the order of those lines matters. The row layout (1-3 curb, 4-6
    ''' grate, 7-11 gutter, 12-14 structure) is shared with DefaultUpdate, Grid_BeforeEdit and
    ''' Grid_AfterEdit, so moving a row means changing all four.
    ''' </summary>
    Public Sub DefaultGrid()

        Grid.Cols = 3
        ' Columns 0 and 1 are fixed, which leaves column 2 as the only editable column. Column 0
        ' and row 0 are marked mergeable so that repeated group names, such as Curb on rows 1 to
        ' 3, can share one cell.
        Grid.FixedCols = 2
        Grid.MergeCol(0) = True
        Grid.MergeRow(0) = True
        Grid.Rows = 15

        Grid.Row = 0
        Grid.RowHeight(0) = 24
        Grid.FixedAlignment(0) = Classic.AlignmentSettings.flexAlignCenterCenter
        Grid.FixedAlignment(1) = Classic.AlignmentSettings.flexAlignCenterCenter
        Grid.FixedAlignment(2) = Classic.AlignmentSettings.flexAlignCenterCenter
        Grid.ColAlignment(0) = Classic.AlignmentSettings.flexAlignCenterCenter
        Grid.ColAlignment(1) = Classic.AlignmentSettings.flexAlignLeftCenter

        ' Row 0 keeps its 24-pixel header height, and rows 1 to 14 get 16.
        For X = 1 To Grid.Rows - 1
            Grid.RowHeight(X) = 16
        Next X

        Grid.ColAlignment(2) = Classic.AlignmentSettings.flexAlignCenterCenter

        Grid.ColWidth(0) = 54
        Grid.ColWidth(1) = 115

        Grid.Col = 0

        Grid.Row = 0
        Grid.Text = My.Resources.codes_Item
        Grid.Row = 1
        Grid.Text = My.Resources.StormApp_Curb
        Grid.Row = 2
        Grid.Text = My.Resources.StormApp_Curb
        Grid.Row = 3
        Grid.Text = My.Resources.StormApp_Curb
        Grid.Row = 4
        Grid.Text = My.Resources.StormApp_Grate
        Grid.Row = 5
        Grid.Text = My.Resources.StormApp_Grate
        Grid.Row = 6
        Grid.Text = My.Resources.StormApp_Grate
        Grid.Row = 7
        Grid.Text = My.Resources.StormApp_Gutter
        Grid.Row = 8
        Grid.Text = My.Resources.StormApp_Gutter
        Grid.Row = 9
        Grid.Text = My.Resources.StormApp_Gutter
        Grid.Row = 10
        Grid.Text = My.Resources.StormApp_Gutter
        Grid.Row = 11
        Grid.Text = My.Resources.StormApp_Gutter
        Grid.Row = 12
        Grid.Text = My.Resources.StormApp_Structure
        Grid.Row = 13
        Grid.Text = My.Resources.StormApp_Structure
        Grid.Row = 14
        Grid.Text = My.Resources.StormApp_Structure

        Grid.Col = 1

        Grid.Row = 0
        Grid.Text = My.Resources.codes_Item
        Grid.Row = 1
        ' Each label embeds the display name of the current unit; widths and lengths use the feet
        ' unit, and the clear area uses UnitArea.
        Grid.Text = String.Format(My.Resources.codes_Inlet_Length__0___, EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet))
        Grid.Row = 2

        Grid.Text = String.Format(My.Resources.codes_Throat_Height__0___, EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitIn))
        Grid.Row = 3
        Grid.Text = My.Resources.codes_Opening__Global___
        Grid.Row = 4
        Grid.Text = String.Format(My.Resources.codes_Clear_Area__0___, EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitArea))
        Grid.Row = 5

        Grid.Text = String.Format(My.Resources.codes_Width__0___, EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet))
        Grid.Row = 6
        Grid.Text = String.Format(My.Resources.codes_Length__0___, EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet))
        Grid.Row = 7
        Grid.Text = String.Format(My.Resources.codes_Rd__Cross_Sl__Sx__0___, EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitSlope))
        Grid.Row = 8
        Grid.Text = String.Format(My.Resources.codes_Cross_Sl__Sw__0___, EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitSlope))
        Grid.Row = 9
        Grid.Text = String.Format(My.Resources.codes_Width__0___, EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet))
        Grid.Row = 10
        Grid.Text = String.Format(My.Resources.codes_Local_Depr___0___, EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitIn))
        Grid.Row = 11
        Grid.Text = My.Resources.codes_n_value__
        Grid.Row = 12
        Grid.Text = My.Resources.codes_Shape__

        ' Rows 13 and 14 depend on the structure shape. A rectangular shape shows Length and
        ' Width, while any other type shows Diameter on row 13 and leaves row 14's label blank;
        ' row 14 still shows DStrWid in column 2. Grid_AfterEdit repeats this switch when the
        ' shape is edited.
        If DStrType = StructureType.StormApp_Rect Then
            Grid.Row = 13
            Grid.Text = String.Format(My.Resources.codes_Length__0___, EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet))
            Grid.Row = 14
            Grid.Text = String.Format(My.Resources.codes_Width__0___, EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet))
        Else
            Grid.Row = 13
            Grid.Text = String.Format(My.Resources.codes_Diameter__0___, EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet))
            Grid.Row = 14
            Grid.Text = String.Empty
        End If

        Grid.Col = 2

        Grid.Row = 0
        Grid.Text = My.Resources.StormApp_Value
        Grid.Row = 1
        ' Values use UnitFormat except throat height (one decimal) and gutter n-value (three
        ' decimals). Enum rows show the text from EnumFuncs.EnumToString, which DefaultUpdate
        ' turns back into the enum.
        Grid.Text = CStr(DInletLength.ToString(UnitFormat))

        Grid.Row = 2

        Grid.Text = CStr(DThroatHt.ToString("0.0"))
        Grid.Row = 3
        Grid.Text = EnumFuncs.EnumToString(GetType(DCurbOpeningType), DCurbOpening, True)
        Grid.Row = 4
        Grid.Text = CStr(DGrateArea.ToString(UnitFormat))

        Grid.Row = 5
        Grid.Text = CStr(DGrateWidth.ToString(UnitFormat))
        Grid.Row = 6
        Grid.Text = CStr(DGrateLength.ToString(UnitFormat))
        Grid.Row = 7
        Grid.Text = CStr(DSx.ToString(UnitFormat))
        Grid.Row = 8
        Grid.Text = CStr(DSw.ToString(UnitFormat))
        Grid.Row = 9
        Grid.Text = CStr(DGutterWidth.ToString(UnitFormat))
        Grid.Row = 10
        Grid.Text = CStr(DDepressed.ToString(UnitFormat))
        Grid.Row = 11
        Grid.Text = CStr(DGutterNv.ToString("0.000"))
        Grid.Row = 12
        Grid.Text = EnumFuncs.EnumToString(GetType(StructureType), DStrType, True)
        Grid.Row = 13
        Grid.Text = CStr(DStrLen.ToString(UnitFormat))
        Grid.Row = 14
        Grid.Text = CStr(DStrWid.ToString(UnitFormat))

        ' Column 0 keeps its 54-pixel width, while columns 1 and 2 are resized to their contents,
        ' replacing the 115 set above.
        Grid.AutoSize(1, Grid.Cols - 1, False, 0)

    End Sub
    ''' <summary>
    ''' Reads column 2 back into the D* globals using the same row layout as DefaultGrid, then
    ''' replaces each non-positive number with a default. For example, an inlet length of 0 or -1
    ''' becomes 4 * SIFeet. DDepressed is the only numeric row without a fallback, so zero or
    ''' negative values pass through.
    ''' </summary>
    Public Sub DefaultUpdate()

        Grid.Col = 2

        Grid.Row = 1
        DInletLength = HHVal(Grid.Text)
        Grid.Row = 2
        DThroatHt = HHVal(Grid.Text)
        Grid.Row = 3
        ' Rows 3 and 12 hold display text, which StringToEnum turns back into the enum.
        DCurbOpening = CType(EnumFuncs.StringToEnum(GetType(DCurbOpeningType), Grid.Text, True), DCurbOpeningType)
        Grid.Row = 4
        DGrateArea = HHVal(Grid.Text)
        Grid.Row = 5
        DGrateWidth = HHVal(Grid.Text)
        Grid.Row = 6
        DGrateLength = HHVal(Grid.Text)
        Grid.Row = 7
        DSx = HHVal(Grid.Text)
        Grid.Row = 8
        DSw = HHVal(Grid.Text)
        Grid.Row = 9
        DGutterWidth = HHVal(Grid.Text)
        Grid.Row = 10
        DDepressed = HHVal(Grid.Text)
        Grid.Row = 11
        DGutterNv = HHVal(Grid.Text)
        Grid.Row = 12
        DStrType = CType(EnumFuncs.StringToEnum(GetType(StructureType), Grid.Text, True), StructureType)
        Grid.Row = 13
        DStrLen = HHVal(Grid.Text)
        Grid.Row = 14
        DStrWid = HHVal(Grid.Text)

        ' Length defaults are multiplied by SIFeet or SIInch, while the slope and n-value defaults
        ' below are taken as plain numbers.
        If DInletLength <= 0 Then DInletLength = 4 * SIFeet
        If DThroatHt <= 0 Then DThroatHt = 6 * SIInch
        ' Each enum row accepts only its two listed values; anything else falls back to Horiz for
        ' the curb opening or Cir for the structure.
        If DCurbOpening <> DCurbOpeningType.StormApp_Horiz And DCurbOpening <> DCurbOpeningType.StormApp_Inclined Then DCurbOpening = DCurbOpeningType.StormApp_Horiz
        If DGrateArea <= 0 Then DGrateArea = 2 * SIFeet
        If DGrateWidth <= 0 Then DGrateWidth = 2 * SIFeet
        If DGrateLength <= 0 Then DGrateLength = 2 * SIFeet
        If DSx <= 0 Then DSx = 0.02
        If DSw <= 0 Then DSw = 0.05
        If DGutterWidth <= 0 Then DGutterWidth = 2 * SIFeet
        If DGutterNv <= 0 Then DGutterNv = 0.013
        If DStrType <> StructureType.StormApp_Cir And DStrType <> StructureType.StormApp_Rect Then DStrType = StructureType.StormApp_Cir
        If DStrLen <= 0 Then DStrLen = 4 * SIFeet
        If DStrWid <= 0 Then DStrWid = 4 * SIFeet

    End Sub
    ''' <summary>
    ''' Turns a flag into 1 or 0 for assignment to CheckState, where 0 is Unchecked and 1 is
    ''' Checked. Anything not equal to True gives 0.
    ''' </summary>
    Private Function OneOrZero(ByRef ControlName As Object) As Short
        If ControlName = True Then
            OneOrZero = 1
        Else
            OneOrZero = 0
        End If
    End Function

    Private Sub C1Text_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles C1Text.Click
        'Highlight Text
        Module2.SetSelected()
    End Sub

    ''' <summary>
    ''' Keeps runoff coefficient C1 within 0 to 1 inclusive when focus leaves the box. On a value
    ''' such as 1.2, it shows an error and puts back CompC1, the value stored by the last OK.
    ''' Accepted text is not saved here; only OK_Click stores it.
    ''' </summary>
    Private Sub C1Text_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles C1Text.Leave
        Dim C1 As Single


        C1 = HHVal(C1Text.Text)
        If Not (C1 >= 0 And C1 <= 1) Then
            Msg = My.Resources.Dialog_Runoff_coefficient_must_be____0__and____1_
            MsgBox(Msg, 16, My.Resources.StormApp_Data_Error)
            C1Text.Text = CompC1
            Exit Sub
        End If


    End Sub

    Private Sub C2Text_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles C2Text.Click
        'Highlight Text
        Module2.SetSelected()
    End Sub

    ''' <summary>
    ''' Same 0-to-1 check as C1Text_Leave; an out-of-range value is replaced by CompC2.
    ''' </summary>
    Private Sub C2Text_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles C2Text.Leave
        Dim C2 As Single

        C2 = HHVal(C2Text.Text)
        If Not (C2 >= 0 And C2 <= 1) Then
            Msg = My.Resources.Dialog_Runoff_coefficient_must_be____0__and____1_
            MsgBox(Msg, 16, My.Resources.StormApp_Data_Error)
            C2Text.Text = CompC2
            Exit Sub
        End If


    End Sub

    Private Sub C3Text_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles C3Text.Click
        'Highlight Text
        Module2.SetSelected()
    End Sub

    ''' <summary>
    ''' Same 0-to-1 check as C1Text_Leave; an out-of-range value is replaced by CompC3.
    ''' </summary>
    Private Sub C3Text_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles C3Text.Leave
        Dim C3 As Single

        C3 = HHVal(C3Text.Text)
        If Not (C3 >= 0 And C3 <= 1) Then
            Msg = My.Resources.Dialog_Runoff_coefficient_must_be____0__and____1_
            MsgBox(Msg, 16, My.Resources.StormApp_Data_Error)
            C3Text.Text = CompC3
            Exit Sub
        End If


    End Sub

    ''' <summary>
    ''' Also reached from codes_FormClosed, so every close that is not an OK ends with a Cancel
    ''' result.
    ''' </summary>
    Private Sub CANCELBUT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelBut.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub DVEL_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles DVEL.Click
        'Highlight Text
        Module2.SetSelected()
    End Sub

    Private Sub ELDROP_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ELDROP.Click
        'Highlight Text
        Module2.SetSelected()
    End Sub

    ''' <summary>
    ''' Copies the shared settings into the controls and is called at the end of codes_Load, after
    ''' the fixed lists exist. GoMetric decides which pipe-size lists are offered and whether the
    ''' 21/27/33 options apply. It ends by rebuilding the grid and setting the caption.
    ''' </summary>
    Private Sub codes_Activated()

        Dim SlopeS As Single
        Dim MetricTag As Boolean

        ' MetricTag is always True here, so Case MetricTag below acts as Case True.
        MetricTag = True

        InchLabel(0).Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(MAINMOD.UnitIn)
        InchLabel(1).Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(MAINMOD.UnitIn)
        VelLabel.Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(MAINMOD.UnitVel)
        FeetLabel(0).Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(MAINMOD.UnitFeet)
        FeetLabel(1).Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(MAINMOD.UnitFeet)
        FeetLabel(2).Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(MAINMOD.UnitFeet)

        Select Case GoMetric
            Case False
                Application.DoEvents()
                MINPS.Items.Clear()
                Application.DoEvents()
                ' For US sizes, the minimum list starts from 9: nine steps of 3 give 12 to 36,
                ' then ten steps of 6 give 42 to 96. The maximum list takes eleven steps of 6 and
                ' so ends at 102.
                SlopeS = 9
                For X = 1 To 9
                    SlopeS = SlopeS + 3
                    MINPS.Items.Add(CStr(SlopeS))
                Next X
                For X = 1 To 10
                    SlopeS = SlopeS + 6
                    MINPS.Items.Add(CStr(SlopeS))
                Next X
                Application.DoEvents()
                MAXPS.Items.Clear()
                Application.DoEvents()
                SlopeS = 9
                For X = 1 To 9
                    SlopeS = SlopeS + 3
                    MAXPS.Items.Add(CStr(SlopeS))
                Next X
                For X = 1 To 11
                    SlopeS = SlopeS + 6
                    MAXPS.Items.Add(CStr(SlopeS))
                Next X

                Application.DoEvents()
                CHECK21.Enabled = True
                CHECK27.Enabled = True
                CHECK33.Enabled = True
                CHECK21.CheckState = OneOrZero(OMIT21)
                CHECK27.CheckState = OneOrZero(OMIT27)
                CHECK33.CheckState = OneOrZero(OMIT33)

            Case MetricTag
                Application.DoEvents()
                MINPS.Items.Clear()
                MAXPS.Items.Clear()
                Application.DoEvents()
                ' Both lists take the same entries from MetricPipeSizes. HDS5 is cleared, and the
                ' 21/27/33 options are unchecked and disabled.
                For Each SlopeS In MetricPipeSizes
                    MINPS.Items.Add(CStr(SlopeS))
                    MAXPS.Items.Add(CStr(SlopeS))
                Next SlopeS
                HDS5 = False
                Application.DoEvents()
                CHECK21.Enabled = False
                CHECK27.Enabled = False
                CHECK33.Enabled = False
                CHECK21.CheckState = System.Windows.Forms.CheckState.Unchecked
                CHECK27.CheckState = System.Windows.Forms.CheckState.Unchecked
                CHECK33.CheckState = System.Windows.Forms.CheckState.Unchecked
        End Select

        MINPS.Text = CStr(MNPS)
        MAXPS.Text = CStr(MXPS)
        DVEL.Text = CStr(VD)
        MINSL.Text = MinSlope.ToString("0.00")
        MAXSL.Text = MaxSlope.ToString("0.00")
        PipeN.Text = DPipeNv.ToString("0.000")
        MINCOVER.Text = CStr(MCV)
        ' These check states come from OneOrZero, and OK_Click stores them back from CheckState.
        CheckMCVOut.CheckState = OneOrZero(MCVZeroOut)
        CheckEGLDisc.CheckState = OneOrZero(EGLDisc)
        CheckPipeDecrease.CheckState = OneOrZero(PipeDecrease)
        INLNV.Text = CStr(NVI)
        GRTD.Text = DesignD.ToString("0.000")
        ELDROP.Text = ELEVDROP.ToString("0.00")

        ' An ALIGN of 0 selects Option3D5, and any other value selects Option3D6.
        If ALIGN = 0 Then
            Option3D5.Checked = True
            Option3D6.Checked = False
        Else
            Option3D5.Checked = False
            Option3D6.Checked = True
        End If

        C1Text.Text = CompC1
        C2Text.Text = CompC2
        C3Text.Text = CompC3

        ' List positions follow the order codes_Load adds them: Crown 0, Normal 1, dc plus D/2 2,
        ' Critical 3. An unknown option shows Normal, and OK_Click maps back using index + 1.
        Select Case HGLOption
            Case HGLOptionType.StormApp_Crown
                HGLOPT.SelectedIndex = 0
            Case HGLOptionType.StormApp_Normal
                HGLOPT.SelectedIndex = 1
            Case HGLOptionType.StormApp_dc_Plus_D_Div_2
                HGLOPT.SelectedIndex = 2
            Case HGLOptionType.StormApp_Critical
                HGLOPT.SelectedIndex = 3
            Case Else
                HGLOPT.SelectedIndex = 1
        End Select

        FLOWCHECK.CheckState = OneOrZero(AddKnownQs)
        INLETCAP.CheckState = OneOrZero(UseInletCaptured)
        TcCheck.CheckState = OneOrZero(SupressTc)
        InletCheckBox.CheckState = OneOrZero(InletCheck)

        ' Standard is checked first, and then HDS5Opt takes HDS5. Both options are enabled only
        ' while inlet checking is on.
        StndOpt.Checked = True

        HDS5Opt.Checked = HDS5
        HDS5Opt.Enabled = InletCheck
        StndOpt.Enabled = InletCheck

        MinTcBox.Text = MinTc.ToString("0")
        ' Composite also locks the inlet check box and the Supercritical option and sets
        ' SDCritical to True. This must happen before the SDCritical selection below so that
        ' Critical ends up checked. An unknown method shows Auto.
        Select Case kJunctionLossMethod
            Case eJunctionLossCalculationMethod.kAuto
                AUTOON.Checked = True : AUTOOFF.Checked = False : RadioButtonComposite.Checked = False
            Case eJunctionLossCalculationMethod.kManual
                AUTOON.Checked = False : AUTOOFF.Checked = True : RadioButtonComposite.Checked = False
            Case eJunctionLossCalculationMethod.kComposite
                AUTOON.Checked = False : AUTOOFF.Checked = False : RadioButtonComposite.Checked = True : InletCheckBox.Enabled = False : Supercritical.Enabled = False : SDCritical = True
            Case Else
                AUTOON.Checked = True : AUTOOFF.Checked = False : RadioButtonComposite.Checked = False
        End Select


        ' Case MetricTag means True: Critical is checked when SDCritical is set, otherwise
        ' Supercritical.
        Select Case SDCritical
            Case MetricTag
                Critical.Checked = True
            Case Else
                Supercritical.Checked = True
        End Select

        ' The grid reads the D* globals directly, so those globals must already hold current
        ' values.
        DefaultGrid()

        ' The caption includes the project name only when one is set.
        If ProjectName <> String.Empty Then
            Text = String.Format(My.Resources.codes_Design_Codes____0_, ProjectName)
        Else
            Text = My.Resources.codes_Design_Codes
        End If


        OK.Focus()

    End Sub

    ''' <summary>
    ''' Centres the form, fills the fixed drop-down lists, and builds the Composite radio button
    ''' before calling codes_Activated. codes_Activated selects HGLOPT by index, so it needs those
    ''' items to be present.
    ''' </summary>
    Private Sub codes_Load(
                              ByVal eventSender As System.Object,
                              ByVal eventArgs As System.EventArgs
                              ) Handles MyBase.Load


        ' Only X and Y are applied, so the zero width and height are ignored. On a 1920-wide
        ' screen, a 600-wide form gets X = (1920 - 600) / 2 = 660.
        Me.SetBounds(
                        CType((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2, Integer),
                        CType((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2, Integer),
                        0,
                        0,
                        System.Windows.Forms.BoundsSpecified.X Or System.Windows.Forms.BoundsSpecified.Y
                    )

        ' Entries are formatted with the current culture, so the decimal separator follows the
        ' user's settings. 1.0 needs the 0.0 format because plain ToString would give 1.
        MINSL.Items.Clear()
        MINSL.Items.Add("0")
        MINSL.Items.Add((0.1).ToString())
        MINSL.Items.Add((0.2).ToString())
        MINSL.Items.Add((0.3).ToString())
        MINSL.Items.Add((0.4).ToString())
        MINSL.Items.Add((0.5).ToString())
        MINSL.Items.Add((0.6).ToString())
        MINSL.Items.Add((0.7).ToString())
        MINSL.Items.Add((0.8).ToString())
        MINSL.Items.Add((0.9).ToString())
        MINSL.Items.Add((1.0).ToString("0.0"))

        MAXSL.Items.Clear()
        MAXSL.Items.Add((1.0).ToString("0.0"))
        MAXSL.Items.Add((2.0).ToString("0.0"))
        MAXSL.Items.Add((3.0).ToString("0.0"))
        MAXSL.Items.Add((4.0).ToString("0.0"))
        MAXSL.Items.Add((5.0).ToString("0.0"))
        MAXSL.Items.Add((6.0).ToString("0.0"))
        MAXSL.Items.Add((7.0).ToString("0.0"))
        MAXSL.Items.Add((8.0).ToString("0.0"))
        MAXSL.Items.Add((9.0).ToString("0.0"))
        MAXSL.Items.Add((10.0).ToString("0.0"))
        MAXSL.Items.Add((11.0).ToString("0.0"))
        MAXSL.Items.Add((12.0).ToString("0.0"))
        MAXSL.Items.Add((13.0).ToString("0.0"))
        MAXSL.Items.Add((14.0).ToString("0.0"))
        MAXSL.Items.Add((15.0).ToString("0.0"))

        INLNV.Items.Clear()
        INLNV.Items.Add((0.006).ToString())
        INLNV.Items.Add((0.007).ToString())
        INLNV.Items.Add((0.008).ToString())
        INLNV.Items.Add((0.009).ToString())
        INLNV.Items.Add((0.01).ToString())
        INLNV.Items.Add((0.011).ToString())
        INLNV.Items.Add((0.012).ToString())
        INLNV.Items.Add((0.013).ToString())
        INLNV.Items.Add((0.014).ToString())
        INLNV.Items.Add((0.015).ToString())
        INLNV.Items.Add((0.016).ToString())
        INLNV.Items.Add((0.017).ToString())
        INLNV.Items.Add((0.018).ToString())
        INLNV.Items.Add((0.019).ToString())
        INLNV.Items.Add((0.02).ToString())
        INLNV.Items.Add((0.022).ToString())
        INLNV.Items.Add((0.024).ToString())
        INLNV.Items.Add((0.026).ToString())

        ' Order matters, because codes_Activated and OK_Click treat positions 0 to 3 as Crown,
        ' Normal, dc+D/2 and Critical.
        HGLOPT.Items.Clear()
        HGLOPT.Items.Add(My.Resources.StormApp_Crown)
        HGLOPT.Items.Add(My.Resources.StormApp_Normal)
        HGLOPT.Items.Add(My.Resources.StormApp_dc_Plus_D_Div_2)
        HGLOPT.Items.Add(My.Resources.StormApp_Critical)

        ' To create radio button for Composite Option
        FlowLayoutPanel2.SuspendLayout()
        ' The button copies AUTOON's font, and the panel is widened to 180 + 100 = 280 pixels to
        ' make room for it. Layout is suspended so that the panel lays out once.
        RadioButtonComposite.BackColor = System.Drawing.SystemColors.Control
        RadioButtonComposite.Cursor = System.Windows.Forms.Cursors.Default
        RadioButtonComposite.ForeColor = System.Drawing.SystemColors.ControlText
        RadioButtonComposite.Name = "RadioButtonComposite"
        RadioButtonComposite.Text = "Composite"
        RadioButtonComposite.TabStop = True
        RadioButtonComposite.AutoSize = True
        RadioButtonComposite.Font = AUTOON.Font
        RadioButtonComposite.Width = 100
        FlowLayoutPanel2.Width = 180 + RadioButtonComposite.Width
        FlowLayoutPanel2.Controls.Add(RadioButtonComposite)
        FlowLayoutPanel2.ResumeLayout()
        ' End of Creation radio button for Composite Option
        codes_Activated()

    End Sub

    ''' <summary>
    ''' Any close without an OK result, such as the window's close box, is routed through the Cancel
    ''' handler.
    ''' </summary>
    Private Sub codes_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        If Me.DialogResult <> Windows.Forms.DialogResult.OK Then
            Call CANCELBUT_Click(Me.CancelBut, New System.EventArgs())
        End If

    End Sub

    ''' <summary>
    ''' Only an edit of the structure shape cell (column 2, row 12) matters here. The handler reads
    ''' the chosen text back and compares it with the rectangular display string. It then relabels
    ''' rows 13 and 14 in column 1 the same way DefaultGrid does, leaving the column 2 values
    ''' unchanged. The cursor ends back on the shape cell.
    ''' </summary>
    Private Sub Grid_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid.AfterEdit

        If (e.Col = 2) And (e.Row = 12) Then
            Grid.Col = 2
            Grid.Row = 12
            If Grid.Text = My.Resources.StormApp_Rect Then
                Grid.Col = 1
                Grid.Row = 13
                Grid.Text = String.Format(My.Resources.codes_Length__0___, EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet))
                Grid.Row = 14
                Grid.Text = String.Format(My.Resources.codes_Width__0___, EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet))
            Else
                Grid.Col = 1
                Grid.Row = 13
                Grid.Text = String.Format(My.Resources.codes_Diameter__0___, EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet))
                Grid.Row = 14
                Grid.Text = String.Empty
            End If
            Grid.Col = 2
            Grid.Col = 2
            Grid.Row = 12
        End If


    End Sub
    ''' <summary>
    ''' Rows 3 and 12 get a drop-down built from their enum's display strings. Every other row
    ''' clears ComboList, so a list set for one of those rows is not reused when a numeric cell is
    ''' edited.
    ''' </summary>
    Private Sub Grid_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid.BeforeEdit
        Select Case e.Row
            Case 3
                ' Curb opening type
                Grid.ComboList = TypeEnumStringMap.GenerateComboListForFlexGrid(GetType(DCurbOpeningType))
            Case 12
                Grid.ComboList = TypeEnumStringMap.GenerateComboListForFlexGrid(GetType(StructureType))
            Case Else
                Grid.ComboList = String.Empty
        End Select
    End Sub

    Private Sub GRTD_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GRTD.Click
        'Highlight Text
        Module2.SetSelected()
    End Sub

    Private Sub HelpBut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles HELPBUT.Click
        Module2.ShowHelp(Me.Handle, 200)
    End Sub

    Private Sub MAXSL_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MAXSL.Click
        'Highlight Text
        Module2.SetSelected()
    End Sub

    Private Sub MINCOVER_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MINCOVER.Click
        'Highlight Text
        Module2.SetSelected()
    End Sub

    Private Sub MINSL_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MINSL.Click
        'Highlight Text
        Module2.SetSelected()
    End Sub

    Private Sub MinTcBox_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MinTcBox.Click
        'Highlight Text
        Module2.SetSelected()
    End Sub


    ''' <summary>
    ''' Checks the fields one at a time. The first failure shows an error, focuses the control, and
    ''' leaves without saving anything. Only when every check passes are the controls copied into
    ''' the shared globals, the grid read by DefaultUpdate, INeedSaved set and the form closed with
    ''' OK.
    ''' </summary>
    Private Sub OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OK.Click

        Title2 = My.Resources.StormApp_Data_Error

        ' The maximum pipe size must be strictly larger, so a minimum and maximum of 24 and 24 are
        ' rejected.
        If HHVal(MAXPS.Text) <= HHVal(MINPS.Text) Then
            MsgBox(My.Resources.codes_Invalid_Min_Max_Pipe_sizes, MsgBoxStyle.Critical, Title2)
            MINPS.Focus()
            Exit Sub
        End If

        ' Velocity must be above 0 and at most 20. Further down, MinTc must be from 0 up to but
        ' not including 60, and pipe n strictly between 0 and 1.
        If HHVal(DVEL.Text) <= 0 Or HHVal(DVEL.Text) > 20 Then
            MsgBox(My.Resources.codes_Invalid_Design_Velocity, MsgBoxStyle.Critical, Title2)
            DVEL.Focus()
            Exit Sub
        End If

        If HHVal(MAXSL.Text) <= HHVal(MINSL.Text) Then
            MsgBox(My.Resources.codes_Invalid_Min_Max_Slopes, MsgBoxStyle.Critical, Title2)
            MAXSL.Focus()
            Exit Sub
        End If

        If HHVal(MINCOVER.Text) < 0 Then
            MsgBox(My.Resources.codes_Minimum_Cover_must_be_GreaterOrEqualTo_0, MsgBoxStyle.Critical, Title2)
            MINCOVER.Focus()
            Exit Sub
        End If


        If HHVal(INLNV.Text) <= 0 Then
            MsgBox(My.Resources.codes_Inlet_N_Value_must_be_GreaterThan_0, MsgBoxStyle.Critical, Title2)
            INLNV.Focus()
            Exit Sub
        End If

        If HHVal(GRTD.Text) <= 0 Then
            MsgBox(My.Resources.codes_Grate_Design_Depth_must_be_GreaterThan_0, MsgBoxStyle.Critical, Title2)
            GRTD.Focus()
            Exit Sub
        End If

        If HHVal(ELDROP.Text) < 0 Then
            MsgBox(My.Resources.codes_Elevation_Drop_must_be_GreaterOrEqualTo_0, MsgBoxStyle.Critical, Title2)
            ELDROP.Focus()
            Exit Sub
        End If

        ' HDS5 is refused in metric units; codes_Activated also clears it there.
        If HDS5Opt.Checked And GoMetric Then
            MsgBox(My.Resources.codes_HDS_5_Method_is_not_available_in_metric_units__Please_choose_Std__Orifice_Eq_, MsgBoxStyle.Critical, Title2)
            HDS5Opt.Focus()
            Exit Sub
        End If

        If HHVal(MinTcBox.Text) < 0 Or HHVal(MinTcBox.Text) >= 60 Then
            MsgBox(My.Resources.codes_Minimum_Tc_out_of_range, MsgBoxStyle.Critical, Title2)
            MinTcBox.Focus()
            Exit Sub
        End If

        If HHVal(PipeN.Text) <= 0 Or HHVal(PipeN.Text) >= 1 Then
            MsgBox(My.Resources.codes_Default_Pipe_n_value_out_of_range, MsgBoxStyle.Critical, Title2)
            PipeN.Focus()
            Exit Sub
        End If


        MNPS = HHVal(MINPS.Text)
        MXPS = HHVal(MAXPS.Text)
        DPipeNv = HHVal(PipeN.Text)
        VD = HHVal(DVEL.Text)
        MinSlope = HHVal(MINSL.Text)
        MaxSlope = HHVal(MAXSL.Text)
        MCV = HHVal(MINCOVER.Text)
        ' These flags take the CheckState values, the reverse of the OneOrZero mapping used on
        ' load.
        MCVZeroOut = CheckMCVOut.CheckState
        EGLDisc = CheckEGLDisc.CheckState
        PipeDecrease = CheckPipeDecrease.CheckState
        NVI = HHVal(INLNV.Text)
        DesignD = HHVal(GRTD.Text)
        ELEVDROP = HHVal(ELDROP.Text)
        OMIT21 = CHECK21.Checked
        OMIT27 = CHECK27.Checked
        OMIT33 = CHECK33.Checked

        CompC1 = HHVal(C1Text.Text)
        CompC2 = HHVal(C2Text.Text)
        CompC3 = HHVal(C3Text.Text)

        If Option3D5.Checked Then ALIGN = 0 Else ALIGN = 1


        ' The list index plus one is cast to HGLOptionType, so Crown at position 0 becomes 1.
        HGLOption = CType(HGLOPT.SelectedIndex + 1, HGLOptionType)
        AddKnownQs = FLOWCHECK.Checked
        UseInletCaptured = INLETCAP.Checked
        SupressTc = TcCheck.Checked

        InletCheck = InletCheckBox.Checked

        ' In metric units HDS5 is always cleared. For the junction method below, AUTOON takes
        ' priority, then Composite, and anything else is Manual.
        If GoMetric = True Then
            HDS5 = False
        Else
            HDS5 = HDS5Opt.Checked
        End If

        ' Variables related to Form result

        If AUTOON.Checked = True Then
            kJunctionLossMethod = eJunctionLossCalculationMethod.kAuto
        ElseIf RadioButtonComposite.Checked = True Then
            kJunctionLossMethod = eJunctionLossCalculationMethod.kComposite
        Else : kJunctionLossMethod = eJunctionLossCalculationMethod.kManual
        End If

        SDCritical = Critical.Checked
        MinTc = HHVal(MinTcBox.Text)

        'END OF VARIABLES RELATED FORM RESULT
        DefaultUpdate()

        ' DefaultUpdate has just read the grid. INeedSaved marks the project as changed, and the
        ' tab is reset so the dialog reopens on the first page.
        INeedSaved = True
        'Put into default state before exiting
        SSTab1.SelectedIndex = 0

        'Reel In The Response
        DialogResult = Windows.Forms.DialogResult.OK

        Me.Close()

    End Sub
    ''' <summary>
    ''' Restores the dialog to default settings without closing it. Most values go only into the
    ''' controls and are stored only by OK_Click. However, CurrentCalc is cleared and the D* grid
    ''' globals are overwritten immediately, then shown through DefaultGrid. Maximum slope, pipe n,
    ''' runoff coefficients and MinTc are the same for both unit systems.
    ''' </summary>
    Private Sub RESET_Renamed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RESET_Renamed.Click
        ' MetricTag is True, so Case MetricTag below acts as Case True.
        Dim MetricTag As Boolean = True

        CurrentCalc = False

        Option3D5.Checked = True
        Option3D6.Checked = False
        FLOWCHECK.CheckState = System.Windows.Forms.CheckState.Checked
        INLETCAP.CheckState = System.Windows.Forms.CheckState.Unchecked

        'Default Metric Value
        Select Case GoMetric
            Case False
                ' The US pipe limits of 12 and 96 are the first and last entries of the US minimum
                ' list built in codes_Activated.
                MINPS.Text = CStr(12)
                MAXPS.Text = CStr(96)
                DVEL.Text = CStr(3)
                MINSL.Text = CStr(0.2)
                MINCOVER.Text = CStr(4)
                INLNV.Text = CStr(0.016)
                GRTD.Text = (0.3).ToString("0.00")
                ELDROP.Text = CStr(0)
                CHECK21.CheckState = System.Windows.Forms.CheckState.Checked
                CHECK27.CheckState = System.Windows.Forms.CheckState.Checked
                CHECK33.CheckState = System.Windows.Forms.CheckState.Unchecked
            Case MetricTag
                MINPS.Text = CStr(300)
                MAXPS.Text = CStr(2440)
                DVEL.Text = CStr(0.91)
                MINSL.Text = CStr(0.2)
                MINCOVER.Text = CStr(1.25)
                INLNV.Text = CStr(0.016)
                ' The metric grate depth is 0.3 multiplied by SIFeet and shown to three decimals.
                GRTD.Text = (0.3 * SIFeet).ToString("0.000")
                ELDROP.Text = CStr(0)
                CHECK21.CheckState = System.Windows.Forms.CheckState.Unchecked
                CHECK27.CheckState = System.Windows.Forms.CheckState.Unchecked
                CHECK33.CheckState = System.Windows.Forms.CheckState.Unchecked
        End Select
        'End of Default Metric Value

        MAXSL.Text = CStr(10)
        PipeN.Text = CStr(0.012)
        CheckMCVOut.CheckState = System.Windows.Forms.CheckState.Unchecked
        CheckEGLDisc.CheckState = System.Windows.Forms.CheckState.Checked
        CheckPipeDecrease.CheckState = System.Windows.Forms.CheckState.Unchecked

        C1Text.Text = CStr(0.2)
        C2Text.Text = CStr(0.5)
        C3Text.Text = CStr(0.9)
        ' Index 1 is Normal in the order codes_Load adds the HGL options.
        HGLOPT.SelectedIndex = 1

        AUTOON.Checked = True
        TcCheck.CheckState = System.Windows.Forms.CheckState.Unchecked

        InletCheckBox.CheckState = System.Windows.Forms.CheckState.Unchecked

        StndOpt.Checked = True

        HDS5Opt.Enabled = InletCheck
        StndOpt.Enabled = InletCheck

        MinTcBox.Text = CStr(5)


        CurrentCalc = False

        ' Grate Defaults

        DInletLength = 4 * SIFeet
        ' These values are written straight to the globals so that DefaultGrid below displays
        ' them. DDepressed starts at 0 and the structure starts as circular.
        DThroatHt = 4 * SIInch
        DCurbOpening = DCurbOpeningType.StormApp_Horiz
        DGrateArea = 2 * SIFeet
        DGrateWidth = 2 * SIFeet
        DGrateLength = 2 * SIFeet
        DSx = 0.02
        DSw = 0.05
        DGutterWidth = 2 * SIFeet
        DDepressed = 0
        DGutterNv = 0.013
        DStrType = StructureType.StormApp_Cir
        DStrLen = 4 * SIFeet
        DStrWid = 4 * SIFeet

        DefaultGrid()


    End Sub
    ''' <summary>
    ''' Composite requires inlet checking and critical flow, so the inlet box is forced on and
    ''' locked, and Supercritical is cleared and disabled.
    ''' </summary>
    Private Sub RadioButtonComposite_Click(sender As Object, e As EventArgs) Handles RadioButtonComposite.Click
        InletCheckBox.Enabled = False
        InletCheckBox.Checked = True
        Supercritical.Checked = False
        Supercritical.Enabled = False
        Critical.Checked = True
    End Sub
    ''' <summary>
    ''' Restores the inlet-check choice remembered for Manual (slot 1 of EachInletCheck) and unlocks
    ''' the controls that Composite disabled.
    ''' </summary>
    Private Sub AUTOOFF_Click(sender As Object, e As EventArgs) Handles AUTOOFF.Click
        InletCheckBox.Checked = EachInletCheck(1)
        InletCheckBox.Enabled = True
        Supercritical.Enabled = True
    End Sub
    ''' <summary>
    ''' Restores the inlet-check choice remembered for Auto (slot 0) and unlocks the controls that
    ''' Composite disabled.
    ''' </summary>
    Private Sub AUTOON_Click(sender As Object, e As EventArgs) Handles AUTOON.Click
        InletCheckBox.Checked = EachInletCheck(0)
        InletCheckBox.Enabled = True
        Supercritical.Enabled = True
    End Sub

    ''' <summary>
    ''' Keeps the HDS5/Standard choice usable only while inlet checking is on. It also remembers the
    ''' box state for each junction method, so switching methods restores that method's own setting.
    ''' If no method button is checked yet, nothing is stored.
    ''' </summary>
    Private Sub InletCheckBox_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles InletCheckBox.CheckStateChanged
        HDS5Opt.Enabled = InletCheckBox.Checked
        StndOpt.Enabled = InletCheckBox.Checked

        ' Store the value of InletCheckBox.Checked in EachInletCheck(idx)
        Dim idx As Integer = 0
        If AUTOON.Checked = True Then
            idx = 0 'AUTOON means kJunctionLossMethod = kAuto
        ElseIf AUTOOFF.Checked = True Then
            idx = 1 'AutoOFF means kJunctionLossMethod = kManual
        ElseIf RadioButtonComposite.Checked = True Then
            idx = 2 'Composite means kJunctionLossMethod = kComposite
        Else
            Exit Sub
        End If

        EachInletCheck(idx) = InletCheckBox.Checked

    End Sub

    ''' <summary>
    ''' Supercritical and Composite exclude each other. While Supercritical is checked, the
    ''' Composite button is disabled, and RadioButtonComposite_Click disables Supercritical in turn.
    ''' </summary>
    Private Sub Supercritical_CheckedChanged(sender As Object, e As EventArgs) Handles Supercritical.CheckedChanged
        If Supercritical.Checked Then
            RadioButtonComposite.Enabled = False
        Else
            RadioButtonComposite.Enabled = True
        End If
    End Sub
End Class
