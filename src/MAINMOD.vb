Option Strict Off
Option Explicit On
''' <summary>
''' The program's global data: the network's per-line arrays (sized by the ReDims in
''' InitializeAtStartUp), the design options, units and file names, and the helpers that the
''' whole program shares.
''' </summary>
Module MAINMOD

	' Per-line and table arrays
	Public DNSLN() As Short
	''' <summary>
	''' Rise of each line's section: FlowArea clips the depth to it, CRITICAL caps a box's critical
	''' depth at it, and CALC copies it into PSPAN when the span is zero or negative. In analysis
	''' runs (CAP 1 or 2) a zero rise makes CALC call DESIGN3 for the line.
	''' </summary>
	Public PRISE() As Single
	''' <summary>
	''' Holds one of the junction constants MANHOLE to DRPGR declared below. NOJUNCTION gives JL 0
	''' with ZeroJL set. InletCapture computes capture only for CURB, GRATE, COMB, NATINL, DRPWL and
	''' DRPGR; any other type keeps its whole flow.
	''' </summary>
	Public INLTYPE() As Short
	''' <summary>
	''' In analysis runs CALC keeps an outfall's downstream invert through DESIGN3 and shifts INVU
	''' by the same amount, so the slope DESIGN3 chose is preserved.
	''' </summary>
	Public INVD() As Single
	Public INVU() As Single
	''' <summary>
	''' Line length: when positive, CALC sets SLINV = (INVU - INVD) / RLC and uses it in the
	''' friction term of the energy balance and in Stor.
	''' </summary>
	Public RLC() As Single
	Public BEARING() As Single
	''' <summary>
	''' CALC turns NONE into a circular line. Box and elliptical lines get their own area, perimeter
	''' and top width, and every other type is treated as a circle.
	''' </summary>
	Public LTYPE() As LineType
	Public LID() As String
	Public Centroid() As Single
	Public XCRD() As Single
	Public GE() As Single
	Public GED() As Single
	''' <summary>
	''' Barrel count: area, perimeter and top width are multiplied by it, while critical depth and
	''' inlet-control headwater use the flow per barrel. CALC raises values below 1 to 1.
	''' </summary>
	Public Nb() As Short
	''' <summary>
	''' Line that receives this inlet's bypass, 0 for none. INLETCALC stops with a data error on a
	''' negative value, a value above LOP, the line itself, or bypasses that form a loop.
	''' </summary>
	Public DNINL() As Short
	''' <summary>
	''' A flat or adverse slope (zero or less) gives no full-flow capacity (QCAP 0) and a normal
	''' depth equal to the rise.
	''' </summary>
	Public SLINV() As Single
	Public YCRD() As Single
	''' <summary>
	''' MainInflow's line gives the turn angle: its absolute value, folded to 360 minus the angle
	''' above 180. The approximate method caps the angle at 90 degrees and the composite method at
	''' 180.
	''' </summary>
	Public ANG() As Single
	Public HGDN() As Single
	Public XCRDD() As Single
	Public YCRDD() As Single
	Public PSPAN() As Single
	Public XMLL(,) As Single
	Public HGUP() As Single
	Public INSW() As Single
	Public XMLC(,) As Single
	''' <summary>
	''' Flow in the line, used by every depth, velocity and friction calculation. A zero flow makes
	''' CRITICAL and NormalDepthOf return 0, and CALC then sets HGUP to the upstream invert.
	''' </summary>
	Public QCH() As Single
	Public INGW() As Single
	Public INLID() As String
	Public INTM() As Single
	Public INSX() As Single
	Public CDepth() As Single
	''' <summary>
	''' Manning's n of the line; zero or less makes NormalDepthOf return the rise.
	''' </summary>
	Public NVC() As Single
	Public CClass(,,) As Single
	Public CIncr() As Single
	Public INLSAG() As Short
	Public DEPINL() As Single
	Public StrType() As StructureType
	''' <summary>
	''' Known flow added to the computed runoff in QIN.
	''' </summary>
	Public DQ() As Single
	Public DXFL(,) As Single
	Public StrLen() As Single
	Public A() As Single
	Public GTW() As Single
	Public INGS() As Single
	Public USta(,) As Single
	Public SHALLOWFL(,) As Single
	''' <summary>
	''' INLETCALC multiplies this by A, the inlet intensity and RatK, takes the absolute value, and
	''' adds DQ to give QIN.
	''' </summary>
	Public RC() As Single
	Public INL() As Single
	Public INTH() As Single
	Public GUTTERNV() As Single
	Public TcMethod() As TcMethodType
	Public SHEETPRECIP(,) As Single
	Public CHANNELWP(,) As Single
	Public DA1() As Single
	Public DA2() As Single
	Public DA3() As Single
	Public GTL() As Single
	Public StrWid() As Single
	Public HGJ() As Single
	Public SHALLOWSLOPE(,) As Single
	Public CHANNELFL(,) As Single
	Public GAREA() As Single
	''' <summary>
	''' Junction-loss coefficient. CALC adds JL times the upstream velocity head to the junction HGL
	''' only when the upstream depth balanced above critical depth and there is no jump.
	''' </summary>
	Public JL() As Single
	Public SHEETFL(,) As Single
	Public CHANNELAREA(,) As Single
	Public INLCAP() As Single
	Public SHEETSLOPE(,) As Single
	Public JmpLoc() As Single
	Public CHANNELNV(,) As Single
	Public i() As Single
	Public CHANNELSLOPE(,) As Single
	Public SHEETNV(,) As Single
	Public CutLength(,,) As Single
	Public EGD() As Single
	Public SHALLOWVEL(,) As ShallowVelType
	Public JmpLen() As Single
	Public LXC() As Single
	Public EGU() As Single
	Public Jump() As Boolean
	''' <summary>
	''' Critical depth, written by CRITICAL for the line in the module-level X.
	''' </summary>
	Public CD() As Single
	Public LYC() As Single
	Public InlControl() As Boolean
	Public TC() As Single
	Public DXFA(,) As Single
	Public SUMCA() As Single
	Public InletSpread() As Single
	Public CDescr() As String
	Public VDN() As Single
	Public VUP() As Single
	Public CustomColType() As CustomColumnTypes
	Public EGJ() As Single
	Public HGJ1() As Single
	''' <summary>
	''' Full-flow Manning capacity, set by CALC; 0 on a flat or adverse slope.
	''' </summary>
	Public QCAP() As Single
	Public DEPU() As Single
	Public MIN5() As Single
	Public MIN15() As Single
	Public MIN30() As Single
	Public MIN60() As Single
	Public HGJ2() As Single
	Public PIPTM() As Single
	Public SUMA() As Single
	Public SUMDA1() As Single
	Public SUMDA2() As Single
	Public SUMDA3() As Single
	Public DEPD() As Single
	Public CCost(,,) As Single
	Public CSize(,) As Short
	Public HVDN() As Single
	Public QBY() As Single
	Public CAmount(,,) As Single
	Public HVUP() As Single
	Public StartHG() As StartHGSetting
	Public HVJ2() As Single
	Public DesignLineCost() As Single
	Public HVJ1() As Single
	''' <summary>
	''' Inlet runoff, set by INLETCALC before any capture; carryover arrives separately in QCO.
	''' </summary>
	Public QIN() As Single
	Public ARDN() As Single
	Public InlSplashOverVel() As Single
	Public GutterDepth() As Single
	Public DXFLayer() As String
	Public DXFColor() As Short
	Public JunctionPartIds() As String
	Public JunctionPartDescriptions() As String
	Public NDepth() As Single
	Public SEDN() As Single
	Public SEUP() As Single
	Public ARUP() As Single
	Public QC() As Single
	Public InletDepth() As Single
	Public GutterSpread() As Single
	Public LinePartIds() As String
	Public LinePartDescriptions() As String
	Public CustomColName(,) As String
	Public CustomColUnit() As UnitTypes
	''' <summary>
	''' Carryover received from upstream inlets. INLETCALC processes an inlet only after every inlet
	''' that bypasses to it has been done, so this total is complete before use.
	''' </summary>
	Public QCO() As Single
	Public GutterVel() As Single
	Public EachInletCheck() As Boolean
	Public INLETI() As Single
	Public InletWeirControl() As Boolean
	''' <summary>
	''' For circular and elliptical lines this holds the wetted central angle in radians; for boxes
	''' it holds the critical depth.
	''' </summary>
	Public TCR() As Single
	Public TNormal() As Single
	Public KinflowC1() As Single
	Public KinflowC2() As Single
	Public KinflowC3() As Single
	Public KinflowC4() As Single
	Public KinflowCB() As Single
	''' <summary>
	''' Set where the junction type is NOJUNCTION, which has no loss.
	''' </summary>
	Public ZeroJL() As Boolean
	''' <summary>
	''' Average of the end flow areas times the line length.
	''' </summary>
	Public Stor() As Single
	Public InletControl() As Boolean

	' Scalars
	Public OPr As Object
	Public EL As Short
	''' <summary>
	''' Number of lines. Every per-line loop runs from 1 to LOP, and CALC limits its last line to
	''' it.
	''' </summary>
	Public LOP As Short
	Public UnitFormat As String
	Public Max As Short
	Public Msg As String
	Public UnitFeet As UnitTypes
	Public SIFeet As Single
	Public PvIndex As Short
	Public InchPerFt As Single
	Public GoMetric As Boolean
	Public FontScale As Single
	Public SIIntensity As Single
	Public currentMenuMode As mainmenu.MenuMode
	Public PlotLineNo As Short
	Public Preview As Boolean
	Public MCV As Single
	''' <summary>
	''' CALC fills in missing sizes and inverts only when this is 1 or 2.
	''' </summary>
	Public CAP As Short
	Public UnitIn As UnitTypes
	Public IDFType As IntensityDurationFrequencyType
	Public CurrentCalc As Boolean
	Public ProjectName As String
	Public PI As Single
	''' <summary>
	''' Return period as text. IntensityAt reads it with HHVal, and only 1, 2, 3, 5, 10, 25, 50 and
	''' 100 select a coefficient set; any other value gives intensity 0.
	''' </summary>
	Public RTNP As String
	Public max_index As Short
	Public UnitQ As UnitTypes
	Public LineFormat As String
	''' <summary>
	''' kAuto makes CALC recompute JL by the approximate method, and kComposite recomputes each
	''' line's loss inside the CALC loop.
	''' </summary>
	Public kJunctionLossMethod As eJunctionLossCalculationMethod
	''' <summary>
	''' IntensityAt raises any shorter inlet time to this value.
	''' </summary>
	Public MinTc As Single
	Public LineColor As Integer
	Public Title As String
	Public FILN As String
	Public X2 As Single
	Public PPUP As Short
	Public Note1 As Boolean
	Public DXFBackOn As Boolean
	Public UseInletCaptured As Boolean
	''' <summary>
	''' Set to True by CALC and INLETCALC when they stop on an error.
	''' </summary>
	Public ErrorCalcStop As Boolean
	Public MNPS As Single
	Public INeedSaved As Boolean
	Public MXPS As Single
	Public MinSlope As Single
	Public VD As Single
	Public Y1 As Single
	Public DStrWid As Single
	Public PgBorderWidth As Short
	Public B2 As Single
	Public XMLFileName As String
	Public X1 As Single
	Public CompC1 As Single
	Public CompC2 As Single
	Public CompC3 As Single
	Public SIInch As Single
	Public D2 As Single
	Public E2 As Single
	Public PPDOWN As Short
	Public Note2 As Boolean
	Public Note3 As Boolean
	Public XMLMaxX As Single
	Public XMLMaxY As Single
	''' <summary>
	''' When True, CALC handles only lines DesigningLine to DesigningLine2, clamped to the range 1
	''' to LOP.
	''' </summary>
	Public Designing As Boolean
	Public DStrLen As Single
	Public XMLBackOn As Boolean
	Public ALIGN As Short
	Public UnitVel As UnitTypes
	Public B5 As Single
	Public B10 As Single
	Public B25 As Single
	Public B50 As Single
	Public B100 As Single
	Public XMLMinX As Single
	Public XMLMinY As Single
	Public DXFBACKFILN As String
	Public B1 As Single
	Public B3 As Single
	Public D5 As Single
	Public E5 As Single
	Public D10 As Single
	Public E10 As Single
	Public D25 As Single
	Public E25 As Single
	Public D50 As Single
	Public E50 As Single
	Public D100 As Single
	Public E100 As Single
	Public PlanAng As Boolean
	Public D1 As Single
	Public E1 As Single
	Public D3 As Single
	Public E3 As Single
	''' <summary>
	''' When True, CALC raises a junction's HGL and EGL to the inlet-control headwater wherever that
	''' is higher, and marks InlControl.
	''' </summary>
	Public InletCheck As Boolean
	Public XMLFileTitle As String
	''' <summary>
	''' Design depth at the lip for sizing sag inlets. With zero or less, blank curb lengths and
	''' grate areas are left unsized.
	''' </summary>
	Public DesignD As Single
	Public DStrType As StructureType
	Public DXFBACKTITLE As String
	Public UnitSlope As UnitTypes
	Public DCurbOpening As DCurbOpeningType
	Public SoundEffects As Boolean
	Public NVI As Single
	''' <summary>
	''' Depth assumed at a non-outfall line's downstream end when the receiving junction's HGL is
	''' lower: crown, (dc + D)/2, critical, or otherwise normal depth.
	''' </summary>
	Public HGLOption As HGLOptionType
	Public Y2 As Single
	Public DThroatHt As Single
	Public DGrateWidth As Single
	Public OMIT21 As Boolean
	Public OMIT27 As Boolean
	Public OMIT33 As Boolean
	Public F2 As Single
	Public DXFMaxX As Single
	Public DInletLength As Single
	Public DGrateArea As Single
	Public DGrateLength As Single
	Public DGutterWidth As Single
	Public UnitArea As UnitTypes
	Public AddKnownQs As Boolean
	Public F1 As Single
	Public F3 As Single
	Public F5 As Single
	Public F10 As Single
	Public F25 As Single
	Public F50 As Single
	Public F100 As Single
	Public Note4 As Boolean
	Public DPipeNv As Single
	Public DXFMaxY As Single
	Public DGutterNv As Single
	Public SupressTc As Boolean
	Public IDFTITLE As String
	Public UnitAcre As UnitTypes
	Public DXFMinX As Single
	Public DXFMinY As Single
	Public DDepressed As Single
	Public MCVZeroOut As Boolean
	''' <summary>
	''' Selects the HDS-5 inlet-control equations instead of the orifice form.
	''' </summary>
	Public HDS5 As Boolean
	Public GridRowAlt As Boolean
	Public DSx As Single
	''' <summary>
	''' Used as the gravitational acceleration in every velocity head and orifice equation.
	''' </summary>
	Public g As Single
	Public MaxSlope As Single
	Public DSw As Single
	''' <summary>
	''' Unit factor in Manning's equation, applied in both the capacity and the friction-slope
	''' forms.
	''' </summary>
	Public ManEq As Single
	Public PipeDecrease As Boolean
	Public ELEVDROP As Single
	Public IllBeBack As Boolean
	Public SIAcre As Single
	Public DesigningLine As Short
	Public CancelPrint As Boolean
	''' <summary>
	''' When False, CALC calls StartingHG for each non-outfall line.
	''' </summary>
	Public EGLDisc As Boolean
	Public GutterKc As Single
	Public ColBorder As Integer = 6
	''' <summary>
	''' When False and normal depth is below critical depth, a supercritical line starts at normal
	''' depth instead of critical depth.
	''' </summary>
	Public SDCritical As Boolean
	Public DesigningLine2 As Short
	Public CustomCols As Short
	Public DXFFILN As String
	Public ColBorder2 As Integer = 7
	Public UnitIntensity As UnitTypes
	Public InlColor As Integer
	Public GlobalControl As String
	Public IDF As Short
	Public SIQ As Single
	Public CostCodesChanged As Boolean
	Public CustomTitle As String
	Public DXFTITLE As String
	Public UseInteract As Boolean
	Public DefaultLength As Single
	Public GridLineWidth As Short
	Public IntGridLineWidth As Short
	Public LineWidth As Short
	Public HGLineWidth As Short
	Public RepOK As Boolean
	Public PlanLineId As Boolean
	Public GutterLines As Boolean
	Public JustStarting As Boolean
	''' <summary>
	''' Factor in the rational runoff product for QIN.
	''' </summary>
	Public RatK As Single
	Public ItsBeenSet As Boolean
	Public PrintOrigin As String
	Public PlanFontSize As Single
	Public PlanInletId As Boolean
	Public PlanIcons As Boolean
	Public PrintMono As Boolean
	Public PrintLandscape As Short
	Public FollowGrade As Boolean
	Public ManDia As Single
	Public PrintInMonoColor As Boolean
	Public XMLColor As Integer
	Public NoteForSuperCritical As Boolean
	Public NoteForZeroJL As Boolean
	Public SYST As Short
	Public IDFFILN As String
	Public UnitVol As UnitTypes
	''' <summary>
	''' Curb-opening weir coefficient, used only for depressed openings; undepressed ones use 1.6
	''' (metric) or 3.0.
	''' </summary>
	Public Cw As Single
	Public CurbK As Single
	Public CWw As Single
	Public PrintNumerical As Short
	Public PrintGraph As Short
	Public PrintToFile As Boolean
	Public PrtName As String
	Public SentToObj As Boolean
	Public GLOB As Short
	Public FindNormal As Boolean
	''' <summary>
	''' Records which method last filled JL; set by JLCalc_Approximate and
	''' JLCalc_CompositeEnergyLoss.
	''' </summary>
	Public kJunctionLossMethodBindingWithResult As eJunctionLossCalculationMethod
	Public H35 As Short
	Public NOAA As Short
	Public IDFTITLEBAK As String
	Public ToolBarRight As Boolean
	Public Saver As Boolean
	Public IWasCalculated As Short

	' Folders: the program's own, and the user's data (set from the host's profile at start-up)
	Public AppRootFolder As String = My.Application.Info.DirectoryPath
	''' <summary>
	''' Built when the module is initialised, so the subfolder paths below are fixed from the user's
	''' local application-data folder.
	''' </summary>
	Public LocalRootFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\CaltaLin"
	Public LocalRootFolderStormSewers As String = LocalRootFolder & "\StormSewers"
	Public LocalRootFolderIDF As String = LocalRootFolder & "\IDF"

	' Junction types, numbered as GetInletType numbers them, and the inlet positions
	Public Const MANHOLE As Short = 0
	Public Const CURB As Short = 1
	Public Const GRATE As Short = 2
	Public Const COMB As Short = 3
	Public Const NATINL As Short = 4
	Public Const addition As Short = 5
	Public Const NOJUNCTION As Short = 6
	''' <summary>
	''' The wall type of drop inlet is always analysed in sag and has no gutter width. Both drop
	''' types use the cross slope as the gutter slope and have no local depression.
	''' </summary>
	Public Const DRPWL As Short = 7
	Public Const DRPGR As Short = 8
	''' <summary>
	''' GRADE and SAG are the INLSAG values that InletCapture tests (1 means sag). They share
	''' numbers with MANHOLE and CURB but belong to a different field.
	''' </summary>
	Public Const GRADE As Short = 0
	Public Const SAG As Short = 1
	Public Const SND_ASYNC As Short = 1

	''' <summary>
	''' A text label that the user places on the plan (saved with the project, 11 values each).
	''' </summary>
	Public Structure MyLabel
		Dim FBold As Boolean
		Dim FItalic As Boolean
		Dim FUnder As Boolean
		Dim FColor As Integer
		Dim FName As String
		Dim FSize As Single
		Dim Hgt As Single
		Dim Wid As Single
		Dim X As Single
		Dim Y As Single
		Dim Text As String
	End Structure
	''' <summary>
	''' Indices run from 0 to 250, giving 251 labels.
	''' </summary>
	Public UserLab(250) As MyLabel

	''' <summary>
	''' Network names of the outfall lines, keyed by the outfall's line ID.
	''' </summary>
	Public gNetworkNames As New Microsoft.VisualBasic.Collection

	''' <summary>
	''' Standard metric pipe sizes in millimetres, the metric counterparts of the imperial series.
	''' </summary>
	Public ReadOnly MetricPipeSizes() As Single = {300, 375, 450, 525, 600, 675, 750, 825, 900, 1050, 1200, 1350, 1500, 1650, 1800, 1950, 2100, 2250, 2400, 2550}
	''' <summary>
	''' Standard imperial pipe sizes in inches: every 3 in up to 36 in, then every 6 in.
	''' </summary>
	Private ReadOnly ImperialPipeSizes() As Single = {12, 15, 18, 21, 24, 27, 30, 33, 36, 42, 48, 54, 60, 66, 72, 78, 84, 90, 96, 102}

	''' <summary>
	''' The number a text box or file field holds: blank is 0; a number in invariant form, else
	''' in the user's culture (thousands separators allowed); else the leading number, as Val
	''' reads it.
	''' </summary>
	Public Function HHVal(ByVal Text As String) As Double
		Dim Result As Double
		' Nothing, empty or all-blank text gives 0 rather than an error.
		If Text Is Nothing OrElse Text.Trim.Length = 0 Then Return 0
		' Invariant culture is tried first so that file values such as 1.5 read correctly even
		' where the comma is the decimal mark.
		If Double.TryParse(Text.Trim, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, Result) Then Return Result
		' In a culture using comma thousands separators, 1,234 fails the invariant parse and reads
		' here as 1234.
		If Double.TryParse(Text.Trim, Globalization.NumberStyles.Float Or Globalization.NumberStyles.AllowThousands, Globalization.CultureInfo.CurrentCulture, Result) Then Return Result
		' Last resort: Val takes the leading number, so 12abc gives 12 and text with no leading
		' number gives 0.
		Return Val(Text)
	End Function

	''' <summary>
	''' Writes one line of comma-separated values, as Write # does, so that Input reads them
	''' back: strings quoted, Booleans as #TRUE#/#FALSE#, numbers in invariant form.
	''' </summary>
	Public Sub HHWriteLine(ByVal Writer As IO.StreamWriter, ByVal ParamArray Values() As Object)
		' With no values the array is empty and an empty line is written.
		Dim Fields(Values.Length - 1) As String
		For n As Integer = 0 To Values.Length - 1
			Dim Value As Object = Values(n)
			If Value Is Nothing OrElse TypeOf Value Is String OrElse TypeOf Value Is Char Then
				Fields(n) = """" & CStr(Value) & """"
			ElseIf TypeOf Value Is Boolean Then
				Fields(n) = IIf(CBool(Value), "#TRUE#", "#FALSE#")
			ElseIf TypeOf Value Is Single Then
				' The round-trip format writes enough digits for a later read to give back the
				' same Single.
				Fields(n) = CSng(Value).ToString("R", Globalization.CultureInfo.InvariantCulture)
			ElseIf TypeOf Value Is Double Then
				Fields(n) = CDbl(Value).ToString("R", Globalization.CultureInfo.InvariantCulture)
			ElseIf TypeOf Value Is [Enum] Then
				' Enums are written as their numeric value, not their name.
				Fields(n) = Convert.ToInt64(Value).ToString(Globalization.CultureInfo.InvariantCulture)
			Else
				Fields(n) = Convert.ToString(Value, Globalization.CultureInfo.InvariantCulture)
			End If
		Next
		Writer.WriteLine(String.Join(",", Fields))
	End Sub

	''' <summary>
	''' The test is inclusive: 10 and 10.5 with tolerance 0.5 are equal.
	''' </summary>
	Public Function FuzzyEqual(ByVal A As Double, ByVal B As Double, ByVal Tolerance As Double) As Boolean
		Return Math.Abs(A - B) <= Tolerance
	End Function

	''' <summary>
	''' Returns the first entry on a tie because the test is strict, so 13.5 inches gives 12 rather
	''' than 15. Sizes must not be empty.
	''' </summary>
	Private Function ClosestSize(ByVal Sizes() As Single, ByVal Size As Single) As Single
		ClosestSize = Sizes(0)
		For Each S As Single In Sizes
			If Math.Abs(S - Size) < Math.Abs(ClosestSize - Size) Then ClosestSize = S
		Next
	End Function

	Public Function GetClosestImperialPipeSize(ByVal Inches As Single) As Single
		Return ClosestSize(ImperialPipeSizes, Inches)
	End Function

	Public Function GetClosestMetricPipeSize(ByVal Millimetres As Single) As Single
		Return ClosestSize(MetricPipeSizes, Millimetres)
	End Function

	''' <summary>
	''' The next standard size above the given one, or the largest.
	''' </summary>
	Public Function GetBiggerMetricPipeSize(ByVal Millimetres As Single) As Single
		For Each S As Single In MetricPipeSizes
			' The 0.5 mm margin treats a size within half a millimetre as already reached: 375
			' gives 450, and 2550 or more gives 2550.
			If S > Millimetres + 0.5 Then Return S
		Next
		Return MetricPipeSizes(MetricPipeSizes.Length - 1)
	End Function

	''' <summary>
	''' The next standard size below the given one, or the smallest.
	''' </summary>
	Public Function GetSmallerMetricPipeSize(ByVal Millimetres As Single) As Single
		For n As Integer = MetricPipeSizes.Length - 1 To 0 Step -1
			' Walks down the list: 375 gives 300, and 300 or less gives 300.
			If MetricPipeSizes(n) < Millimetres - 0.5 Then Return MetricPipeSizes(n)
		Next
		Return MetricPipeSizes(0)
	End Function

	''' <summary>
	''' The largest standard size not above the given one (the smallest if all are above), as
	''' the imperial design rounds down.
	''' </summary>
	Public Function GetProperMetricPipeSize(ByVal Millimetres As Single) As Single
		GetProperMetricPipeSize = MetricPipeSizes(0)
		For Each S As Single In MetricPipeSizes
			' Because the list is ascending, the last size that passes wins: 700 gives 675, 674.6
			' gives 675 within the margin, and 200 gives 300.
			If S <= Millimetres + 0.5 Then GetProperMetricPipeSize = S
		Next
	End Function

	''' <summary>
	''' The starting HGL of an outfall line: a code (critical, normal, crown, dc+D/2, or an
	''' entered elevation) or, with code NONE, the elevation itself.
	''' </summary>
	Public Structure StartHGSetting
		Dim startHGCode As StartHGType
		''' <summary>
		''' With code NONE, CALC uses this as the tailwater. Zero or less keeps the line's previous
		''' HGDN, and anything below invert plus critical depth is raised to it.
		''' </summary>
		Dim startHGValue As Single

		Public Function StartHGToString(ByVal IsSpecCult As Boolean) As String
			' Formatted with the shared UnitFormat, so the text follows the current display
			' format.
			If startHGCode = StartHGType.NONE Then Return startHGValue.ToString(UnitFormat)
			Return EnumFuncs.EnumToString(GetType(StartHGType), startHGCode, IsSpecCult)
		End Function
	End Structure

End Module
