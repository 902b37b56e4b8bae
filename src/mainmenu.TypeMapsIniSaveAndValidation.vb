' Backs part of the mainmenu control: it forwards ShapeContainer1 mouse events to the PlanPic
' handlers, and it sends Enter and Escape keys from Text1 and the two grids to the OK and Cancel
' click handlers. InitializeTypeStringMap fills the shared customColumnTypeMap and unitTypeMap,
' which SaveINIFile later reads to turn custom report column types and units into text, so it must
' run first. SaveINIFile writes settings, rainfall coefficients, cost codes and the custom report
' layout to Storm.ini as a fixed sequence of lines. Two shared checks test an .stm path and a
' numeric code against the clock. OnSTMFileChanged sets a flag that Timer1_Tick polls before
' offering to reload the project.
Option Strict Off
Option Explicit On
Imports System.IO
Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid
Imports C1.C1Excel
Imports MDVBComRef
Imports System.Text

Partial Public Class mainmenu
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Each ShapeContainer1 mouse handler passes its event through TransMouseEventBetweenControls,
    ''' with ShapeContainer1 as source and PlanPic as target. The matching PlanPic handler then runs
    ''' with PlanPic as sender, so clicks landing on the shape layer reach the plan logic.
    ''' </summary>
    Private Sub ShapeContainer1_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles ShapeContainer1.MouseClick
        PlanPic_MouseClick(PlanPic, TransMouseEventBetweenControls(e, ShapeContainer1, PlanPic))
    End Sub

    Private Sub ShapeContainer1_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles ShapeContainer1.MouseDown
        PlanPic_MouseDown(PlanPic, TransMouseEventBetweenControls(e, ShapeContainer1, PlanPic))
    End Sub

    Private Sub ShapeContainer1_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles ShapeContainer1.MouseMove
        PlanPic_MouseMove(PlanPic, TransMouseEventBetweenControls(e, ShapeContainer1, PlanPic))
    End Sub

    Private Sub ShapeContainer1_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles ShapeContainer1.MouseUp
        PlanPic_MouseUp(PlanPic, TransMouseEventBetweenControls(e, ShapeContainer1, PlanPic))
    End Sub

    ''' <summary>
    ''' Pressing Return in Text1 takes the same path as clicking the OK button; other keys fall
    ''' through untouched.
    ''' </summary>
    Private Sub Text1_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Text1.KeyDown
        If e.KeyCode = Keys.Return Then
            GOKBUT_ClickEvent(GOKBUT, New System.EventArgs())
        End If
    End Sub

    ''' <summary>
    ''' Starts from Regular and ORs in Bold, Italic and Underline for each flag set on the label. A
    ''' label with all three flags yields one font carrying all three styles. Only the label's name,
    ''' size and flags are read; the label is not changed.
    ''' </summary>
    Private Function getFontFromLabel(ByRef label As MyLabel) As Font
        Dim style As FontStyle = FontStyle.Regular
        If (label.FBold) Then
            style = style Or FontStyle.Bold
        End If
        If (label.FItalic) Then
            style = style Or FontStyle.Italic
        End If
        If (label.FUnder) Then
            style = style Or FontStyle.Underline
        End If
        Return New Font(label.FName.ToString(), label.FSize, style)
    End Function

    ''' <summary>
    ''' Shared, so it fills maps shared by every mainmenu instance; calling it twice would add the
    ''' same enum values again.
    ''' </summary>
    Public Shared Sub InitializeTypeStringMap()

        ' The batch call takes its column types only as enum values; the three line-cost types are
        ' absent here because they need a formatted string added separately below.
        customColumnTypeMap.BatchAddEntryFromResources(New System.Enum() {CustomColumnTypes.eStormApp_Line_No_,
                                     CustomColumnTypes.eStormApp_Area_Dn,
                                     CustomColumnTypes.eStormApp_Area_Up,
                                     CustomColumnTypes.eStormApp_Bypass_Line_No_,
                                     CustomColumnTypes.eStormApp_Bypass_Depth,
                                     CustomColumnTypes.eStormApp_Bypass_Spread,
                                     CustomColumnTypes.eStormApp_C1,
                                     CustomColumnTypes.eStormApp_C2,
                                     CustomColumnTypes.eStormApp_C3,
                                     CustomColumnTypes.eStormApp_Capacity,
                                     CustomColumnTypes.eStormApp_Cover_Dn,
                                     CustomColumnTypes.eStormApp_Cover_Up,
                                     CustomColumnTypes.eStormApp_Critical_Depth,
                                     CustomColumnTypes.eStormApp_Cross_Slope__Sw,
                                     CustomColumnTypes.eStormApp_Cross_Slope__Sx,
                                     CustomColumnTypes.eStormApp_Curb_Length,
                                     CustomColumnTypes.eStormApp_Deflection_Angle,
                                     CustomColumnTypes.eStormApp_Depth_Dn,
                                     CustomColumnTypes.eStormApp_Depth_Up,
                                     CustomColumnTypes.eStormApp_Downstream_Line_No_,
                                     CustomColumnTypes.eStormApp_Drainage_Area,
                                     CustomColumnTypes.eStormApp_Easting__X,
                                     CustomColumnTypes.eStormApp_EGL_Dn,
                                     CustomColumnTypes.eStormApp_EGL_Up,
                                     CustomColumnTypes.eStormApp_EGL_Jnct,
                                     CustomColumnTypes.eStormApp_Energy_Loss,
                                     CustomColumnTypes.eStormApp_Flow_Rate,
                                     CustomColumnTypes.eStormApp_Friction_Slope_Ave,
                                     CustomColumnTypes.eStormApp_Friction_Slope__Sf_Dn,
                                     CustomColumnTypes.eStormApp_Friction_Slope__Sf_Up,
                                     CustomColumnTypes.eStormApp_Grate_Area,
                                     CustomColumnTypes.eStormApp_Grate_Length,
                                     CustomColumnTypes.eStormApp_Grate_Width,
                                     CustomColumnTypes.eStormApp_Ground_Rim_Elev_Dn,
                                     CustomColumnTypes.eStormApp_Ground_Rim_Elev_Up,
                                     CustomColumnTypes.eStormApp_Gutter_Depth,
                                     CustomColumnTypes.eStormApp_Gutter_Slope,
                                     CustomColumnTypes.eStormApp_Gutter_Spread,
                                     CustomColumnTypes.eStormApp_Gutter_Width,
                                     CustomColumnTypes.eStormApp_HGL_Dn,
                                     CustomColumnTypes.eStormApp_HGL_Up,
                                     CustomColumnTypes.eStormApp_HGL_Jnct,
                                     CustomColumnTypes.eStormApp_HGL_Jump_Up,
                                     CustomColumnTypes.eStormApp_HGL_Jump_Dn,
                                     CustomColumnTypes.eStormApp_Hw,
                                     CustomColumnTypes.eStormApp_Incr_CxA,
                                     CustomColumnTypes.eStormApp_Incr_Q,
                                     CustomColumnTypes.eStormApp_Inlet_Depth,
                                     CustomColumnTypes.eStormApp_Inlet_Efficiency,
                                     CustomColumnTypes.eStormApp_Inlet_ID,
                                     CustomColumnTypes.eStormApp_Inlet_Location,
                                     CustomColumnTypes.eStormApp_Inlet_Time,
                                     CustomColumnTypes.eStormApp_Intensity_System,
                                     CustomColumnTypes.eStormApp_Intensity_Inlet,
                                     CustomColumnTypes.eStormApp_Invert_Dn,
                                     CustomColumnTypes.eStormApp_Invert_Up,
                                     CustomColumnTypes.eStormApp_Jump_Len,
                                     CustomColumnTypes.eStormApp_Jump_Loc,
                                     CustomColumnTypes.eStormApp_Kin_C1,
                                     CustomColumnTypes.eStormApp_Kin_C2,
                                     CustomColumnTypes.eStormApp_Kin_C3,
                                     CustomColumnTypes.eStormApp_Kin_C4,
                                     CustomColumnTypes.eStormApp_Kin_CB,
                                     CustomColumnTypes.eStormApp_Junction_Loss_Coeff_,
                                     CustomColumnTypes.eStormApp_Junction_Type,
                                     CustomColumnTypes.eStormApp_Known_Q,
                                     CustomColumnTypes.eStormApp_Line_ID,
                                     CustomColumnTypes.eStormApp_Line_Length,
                                     CustomColumnTypes.eStormApp_Line_Size,
                                     CustomColumnTypes.eStormApp_Line_Slope,
                                     CustomColumnTypes.eStormApp_Line_Type,
                                     CustomColumnTypes.eStormApp_Local_Depression,
                                     CustomColumnTypes.eStormApp_Mannings_n_Gutter,
                                     CustomColumnTypes.eStormApp_Mannings_n_Pipe,
                                     CustomColumnTypes.eStormApp_Minor_Loss,
                                     CustomColumnTypes.eStormApp_Northing__Y,
                                     CustomColumnTypes.eStormApp_Pipe_Travel_Time,
                                     CustomColumnTypes.eStormApp_Q_Bypass,
                                     CustomColumnTypes.eStormApp_Q_Captured,
                                     CustomColumnTypes.eStormApp_Q_Carryover,
                                     CustomColumnTypes.eStormApp_Rim_Hw,
                                     CustomColumnTypes.eStormApp_Rise,
                                     CustomColumnTypes.eStormApp_Runoff_Coeff__C_,
                                     CustomColumnTypes.eStormApp_Span,
                                     CustomColumnTypes.eStormApp_Storage,
                                     CustomColumnTypes.eStormApp_Struct_Shape,
                                     CustomColumnTypes.eStormApp_Struct_Length,
                                     CustomColumnTypes.eStormApp_Struct_Width,
                                     CustomColumnTypes.eStormApp_Subarea__A1,
                                     CustomColumnTypes.eStormApp_Subarea__A2,
                                     CustomColumnTypes.eStormApp_Subarea__A3,
                                     CustomColumnTypes.eStormApp_Tc,
                                     CustomColumnTypes.eStormApp_Throat_Ht,
                                     CustomColumnTypes.eStormApp_Total_Area,
                                     CustomColumnTypes.eStormApp_Total_CxA,
                                     CustomColumnTypes.eStormApp_Total_Runoff,
                                     CustomColumnTypes.eStormApp_User_Sta_Dn,
                                     CustomColumnTypes.eStormApp_User_Sta_Up,
                                     CustomColumnTypes.eStormApp_Velocity_Ave,
                                     CustomColumnTypes.eStormApp_Velocity_Dn,
                                     CustomColumnTypes.eStormApp_Velocity_Head_Dn,
                                     CustomColumnTypes.eStormApp_Velocity_Head_Up,
                                     CustomColumnTypes.eStormApp_Vel_Head_Jump_Up,
                                     CustomColumnTypes.eStormApp_Vel_Head_Jump_Dn,
                                     CustomColumnTypes.eStormApp_Velocity_Up})
        ' Each cost entry formats the same resource template twice. The first string uses the
        ' invariant-culture resource and the second uses the current-culture one. Both wrap the
        ' same cost_RCP, cost_PVC or cost_CMP value, so the map gets a culture-neutral and a
        ' localized form.
        customColumnTypeMap.AddEntry(CustomColumnTypes.eStormApp_Line_Cost_RCP,
            String.Format(My.Resources.ResourceManager.GetString("StormApp_Line_Cost_Format_0", System.Globalization.CultureInfo.InvariantCulture), My.Resources.cost_RCP),
            String.Format(My.Resources.StormApp_Line_Cost_Format_0, My.Resources.cost_RCP))
        customColumnTypeMap.AddEntry(CustomColumnTypes.eStormApp_Line_Cost_PVC,
            String.Format(My.Resources.ResourceManager.GetString("StormApp_Line_Cost_Format_0", System.Globalization.CultureInfo.InvariantCulture), My.Resources.cost_PVC),
            String.Format(My.Resources.StormApp_Line_Cost_Format_0, My.Resources.cost_PVC))
        customColumnTypeMap.AddEntry(CustomColumnTypes.eStormApp_Line_Cost_CMP,
            String.Format(My.Resources.ResourceManager.GetString("StormApp_Line_Cost_Format_0", System.Globalization.CultureInfo.InvariantCulture), My.Resources.cost_CMP),
            String.Format(My.Resources.StormApp_Line_Cost_Format_0, My.Resources.cost_CMP))
        'add empty entry
        customColumnTypeMap.AddEntry(CustomColumnTypes.eNone, String.Empty, String.Empty)

        ' Unit types are registered the same way as column types, with eNone added afterwards with
        ' empty strings so an unset unit also has an entry.
        unitTypeMap.BatchAddEntryFromResources(New System.Enum() {
                                           UnitTypes.eCustomReport__Deg_,
                                           UnitTypes.eCustomReport_dollarBracket,
                                           UnitTypes.eStormApp__CBracket,
                                           UnitTypes.eStormApp__min_Brackets,
                                           UnitTypes.eStormApp_PercentBracket,
                                           UnitTypes.emainmenu__meterSlopeUnit,
                                           UnitTypes.emainmenu__acreUnitWithBracket_,
                                           UnitTypes.emainmenu__hektareUnit_,
                                           UnitTypes.emainmenu__ftSlopeUnit_,
                                           UnitTypes.emainmenu__squrefootUnitWithBracket_,
                                           UnitTypes.emainmenu__sqMeterUnit_,
                                           UnitTypes.emainmenu__ftPerSecVelocyUnit,
                                           UnitTypes.emainmenu__m_Per_s_velocity,
                                           UnitTypes.emainmenu__ftUnitWithBracket_,
                                           UnitTypes.emainmenu__meterUnit_,
                                           UnitTypes.emainmenu__inchUnitWithBracket_,
                                           UnitTypes.emainmenu__mmUnit_,
                                           UnitTypes.emainmenu__in_Per_hr_IntensityUnit,
                                           UnitTypes.emainmenu__cm_Per_h_IntensityUnit,
                                           UnitTypes.emainmenu__cfsUnitWithBracket_,
                                           UnitTypes.emainmenu__cmsUnit_,
                                           UnitTypes.emainmenu__cftVolumeUnit_,
                                           UnitTypes.emainmenu__cum_VoumeUnit
                                           })
        unitTypeMap.AddEntry(UnitTypes.eNone, String.Empty, String.Empty)
    End Sub

    ''' <summary>
    ''' Overwrites Storm.ini in LocalRootFolderStormSewers as ASCII, one HHWriteLine call per
    ''' record. Whatever reads the file depends on this exact order and count of lines. Adding,
    ''' removing or reordering a write shifts every later record for that reader.
    ''' </summary>
    Private Sub SaveINIFile()
        Dim I, S, M As Short
        Dim Filename As String
        Dim PFile As StreamWriter
        Filename = LocalRootFolderStormSewers & "\Storm.ini"
        PFile = My.Computer.FileSystem.OpenTextFileWriter(Filename, False, System.Text.Encoding.ASCII)
        ' GoMetric is written both here and again a few lines below, so both slots must stay for
        ' the layout to keep its position.
        HHWriteLine(PFile, GoMetric)
        HHWriteLine(PFile, SoundEffects)
        HHWriteLine(PFile, GutterLines)
        HHWriteLine(PFile, PlanLineId)
        HHWriteLine(PFile, PlanInletId)
        HHWriteLine(PFile, PlanIcons)
        HHWriteLine(PFile, ToolBarRight)
        HHWriteLine(PFile, GridRowAlt)
        HHWriteLine(PFile, MNUShowUserLab.Checked)
        HHWriteLine(PFile, LineFormat)
        HHWriteLine(PFile, GoMetric)    'Entire Program
        ' Enum settings such as IDFType, HGLOption, DCurbOpening and DStrType are written through
        ' EnumToString rather than as raw numbers.
        HHWriteLine(PFile, EnumToString(GetType(IntensityDurationFrequencyType), IDFType, False))
        ' The B, D, E and F series each hold eight return-period values (1, 2, 3, 5, 10, 25, 50,
        ' 100), one line per series.
        HHWriteLine(PFile, B1, B2, B3, B5, B10, B25, B50, B100)
        HHWriteLine(PFile, D1, D2, D3, D5, D10, D25, D50, D100)
        HHWriteLine(PFile, E1, E2, E3, E5, E10, E25, E50, E100)
        HHWriteLine(PFile, F1, F2, F3, F5, F10, F25, F50, F100)
        ' Eight lines follow, one per return-period index 1 to 8, each with the 5, 15, 30 and 60
        ' minute values for that index.
        For M = 1 To 8
            HHWriteLine(PFile, MIN5(M), MIN15(M), MIN30(M), MIN60(M))
        Next M
        HHWriteLine(PFile, IDFTITLE)
        ' PlanPic's background colour is turned into an OLE colour number, so it lands on the same
        ' line as the other colour values.
        HHWriteLine(PFile, LineColor, ColorTranslator.ToOle(PlanPic.BackColor), InlColor, XMLColor)
        HHWriteLine(PFile, MNPS, MXPS, VD, MinSlope, MaxSlope, MCV, MCVZeroOut, NVI, ALIGN)
        HHWriteLine(PFile, DesignD, ELEVDROP, OMIT21, OMIT27, OMIT33)
        ' Only kAuto sets the flag; kManual, kComposite and any other value leave it False, so the
        ' file records just whether the method is automatic.
        Dim bAutoJunctionLossCoeffCalc As Boolean = False
        Select Case kJunctionLossMethod
            Case eJunctionLossCalculationMethod.kAuto
                bAutoJunctionLossCoeffCalc = True
            Case eJunctionLossCalculationMethod.kManual
            Case eJunctionLossCalculationMethod.kComposite
            Case Else
        End Select
        HHWriteLine(PFile, CompC1, CompC2, CompC3, EnumToString(GetType(HGLOptionType), HGLOption, False), AddKnownQs, UseInletCaptured, bAutoJunctionLossCoeffCalc, SDCritical)
        HHWriteLine(PFile, SupressTc)
        HHWriteLine(PFile, InletCheck)
        HHWriteLine(PFile, HDS5)
        HHWriteLine(PFile, MinTc)
        HHWriteLine(PFile, EGLDisc)
        HHWriteLine(PFile, PipeDecrease)
        HHWriteLine(PFile, DInletLength)
        HHWriteLine(PFile, DThroatHt)
        HHWriteLine(PFile, EnumToString(GetType(DCurbOpeningType), DCurbOpening, False))
        HHWriteLine(PFile, DGrateArea)
        HHWriteLine(PFile, DGrateWidth)
        HHWriteLine(PFile, DGrateLength)
        HHWriteLine(PFile, DSx)
        HHWriteLine(PFile, DSw)
        HHWriteLine(PFile, DGutterWidth)
        HHWriteLine(PFile, DDepressed)
        HHWriteLine(PFile, DGutterNv)
        HHWriteLine(PFile, EnumToString(GetType(StructureType), DStrType, False))
        HHWriteLine(PFile, DStrLen)
        HHWriteLine(PFile, DStrWid)
        HHWriteLine(PFile, DPipeNv)
        ' This fixed text line precedes the cost-code block and is written on every save.
        HHWriteLine(PFile, "Talvavan Cost Codes")
        ' Writes three cost groups, each a description line, then 21 size entries (S = 0 to 20),
        ' each followed by nine cost lines. That is 1 + 21 × 10 = 211 lines per group, or 633 in
        ' all.
        For I = 1 To 3
            HHWriteLine(PFile, CDescr(I), CIncr(I), CDepth(I))
            For S = 0 To 20
                HHWriteLine(PFile, CSize(I, S))
                For M = 1 To 9
                    HHWriteLine(PFile, CCost(I, S, M))
                Next M
            Next S
        Next I
        HHWriteLine(PFile, CustomTitle)
        ' The column count is written before the columns so a reader knows how many three-line
        ' groups follow. With CustomCols = 0 the loop writes nothing.
        HHWriteLine(PFile, CustomCols)
        For I = 0 To CustomCols - 1
            ' Types and units are stored as their mapped strings, not as enum numbers. This relies
            ' on InitializeTypeStringMap having registered every value that CustomColType and
            ' CustomColUnit can hold.
            HHWriteLine(PFile, customColumnTypeMap.lookUpTypeString(CustomColType(I)))
            HHWriteLine(PFile, unitTypeMap.lookUpTypeString(CustomColUnit(I)))
            HHWriteLine(PFile, CustomColName(I, 3))
        Next I
        ' Closing flushes the writer; nothing is guaranteed on disk before this call.
        PFile.Close()
    End Sub

    ''' <summary>
    ''' Shows Grid.Visible in a message box (Option Strict Off turns the Boolean into text), then
    ''' shrinks Grid to 100 by 100 and raises it above its siblings.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs)

        MessageBox.Show(Grid.Visible)
        Grid.Size = New Size(100, 100)
        Grid.BringToFront()
    End Sub

    ''' <summary>
    ''' Returns True only when the name is non-empty, ends in ".stm" and the file exists. Nothing
    ''' compares equal to String.Empty in VB and also returns False. EndsWith here is
    ''' case-sensitive, so "PLAN.STM" is rejected even if the file exists.
    ''' </summary>
    Public Shared Function IsSTMFilenameValid(ByVal STMFullFilename As String) As Boolean
        Dim bFileNameIsValid As Boolean = False

        If STMFullFilename <> String.Empty Then
            If STMFullFilename.EndsWith(".stm") Then
                'check if file exists
                bFileNameIsValid = System.IO.File.Exists(STMFullFilename)
            End If
        End If

        Return bFileNameIsValid
    End Function

    ''' <summary>
    ''' Builds an eight-character string from the current UTC time and accepts nCode when three of
    ''' its last four hex digits match that string. The result can differ from one call to the next
    ''' as the clock advances.
    ''' </summary>
    Public Shared Function IsCodeValid(nCode As ULong) As Boolean
        Dim bCodeIsValid As Boolean = False

        Dim d As DateTime = DateTime.UtcNow
        Dim d0 As DateTime = DateTime.SpecifyKind(New DateTime(1970, 1, 1), DateTimeKind.Utc)

        ' Ticks are 100-nanosecond units, so multiplying the difference by 0.0000001 gives whole
        ' seconds since the Unix epoch despite the variable's name. The Double result rounds to
        ' the nearest Long on assignment.
        Dim xMinutes As Long = (d.Ticks - d0.Ticks) * 0.0000001
        ' Only the first eight hex characters are read below, so the seconds value must have at
        ' least eight hex digits or the indexing fails.
        Dim hex_time As Char() = String.Format("{0:X}", xMinutes).ToCharArray()

        Dim XorChain As Char() = {"9", "3", "8", "D", "2", "0", "F", "6", "A", "1", "C", "E", "4", "7", "B", "5"}
        Dim InputBytes As Integer() = {1, 5, 3, 7, 6, 4, 2, 0}
        Dim Bytes As Char() = {"0", "0", "0", "0", "0", "0", "0", "0"}
        ' Each hex digit of the time is turned into its value 0 to 15, and the XorChain character
        ' at that index is stored in Bytes. The slot is chosen by InputBytes, so Bytes holds the
        ' time's digits substituted and reordered. Any non-hex character counts as 0.
        For i As Integer = 0 To 7 Step 1
            Dim b As Integer = Asc(hex_time(i))
            Dim v As Integer = 0
            If b >= Asc("0") And b <= Asc("9") Then
                v = (b - Asc("0"))
            ElseIf b >= Asc("A") And b <= Asc("F") Then
                v = (b - Asc("A")) + 10
            ElseIf b >= Asc("a") And b <= Asc("f") Then
                v = (b - Asc("a")) + 10
            Else
                v = 0
            End If
            Bytes.SetValue(XorChain(v), InputBytes(i))
        Next i
        ' nCode's hex form is read from its end, so leading digits do not affect the match.
        Dim hex_nCode As Char() = String.Format("{0:X}", nCode).ToCharArray()

        ' Codes with six or fewer hex digits are rejected outright. Longer codes must match Bytes
        ' at the fourth-from-last, second-to-last and last positions. The third-from-last digit is
        ' not compared, and all three comparisons are evaluated because And does not
        ' short-circuit.
        If hex_nCode.Length > 6 Then
            If hex_nCode(hex_nCode.Length - 4) = Bytes(Bytes.Length - 4) And hex_nCode(hex_nCode.Length - 2) = Bytes(Bytes.Length - 2) And hex_nCode(hex_nCode.Length - 1) = Bytes(Bytes.Length - 1) Then
                bCodeIsValid = True
            End If
        End If

        Return bCodeIsValid
    End Function

    ''' <summary>
    ''' Shared by TDBGrid1 and TDBGrid2. Enter acts only while GOKBUT is enabled and Escape only
    ''' while CANCELBUT is enabled. In both cases focus moves to the button before its click handler
    ''' runs and goes back to the grid that raised the key afterwards. Only the Enter branch marks
    ''' the key as handled.
    ''' </summary>
    Private Sub TDBGrid_KeyUp(sender As Object, e As KeyEventArgs) Handles TDBGrid1.KeyUp, TDBGrid2.KeyUp
        Dim ae As KeyEventArgs = e
        If ae.KeyCode = Keys.Enter And GOKBUT.Enabled Then
            ae.Handled = True
            GOKBUT.Focus()
            GOKBUT_ClickEvent(GOKBUT, New System.EventArgs())
            sender.Focus()
        ElseIf ae.KeyCode = Keys.Escape And CANCELBUT.Enabled Then
            CANCELBUT.Focus()
            CANCELBUT_ClickEvent(CANCELBUT, New System.EventArgs())
            sender.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Only sets a flag; the reload prompt is deferred to Timer1_Tick.
    ''' </summary>
    Private Sub OnSTMFileChanged(ByVal source As Object, ByVal e As FileSystemEventArgs)
        STMFileChanged = True
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The prompt appears only when a change is pending and the application's main form is the
        ' active form, so a change made while another window has focus waits until the main form
        ' is active again.
        If STMFileChanged And My.Application.ApplicationContext.MainForm Is Form.ActiveForm Then
            ' Stopping the timer while the modal box is open keeps later ticks from stacking a
            ' second prompt.
            Timer1.Enabled = False
            If MsgBox(My.Resources.The_project_you_are_editing_has_been_changed_on_disk__Would_you_like_to_reload_this_project_, MsgBoxStyle.Question Or MsgBoxStyle.YesNo,
                      My.Resources.File_Changed) = MsgBoxResult.Yes Then
                ' Reloading clears the drawing, marks results as not calculated and reopens the
                ' file named by Saver. It then resets the undo menu and the PlanAng flag before
                ' ButtonSet and mainmenu_Activated refresh the controls for the reloaded project.
                ClearBackground()
                CurrentCalc = False
                OpenFile(Saver)
                On Error GoTo 0
                AlreadySet = False
                MNUUNDO.Text = My.Resources.mainmenu_Undo
                MNUUNDO.Enabled = False
                PlanAng = False
                Call ButtonSet()
                Call mainmenu_Activated()
            End If
            ' The flag is cleared whether or not the user reloads, so answering No drops this
            ' change; only a later file event raises the prompt again.
            STMFileChanged = False
            Timer1.Enabled = True
        End If
    End Sub
End Class
