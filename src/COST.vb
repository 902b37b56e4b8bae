' Edits a cost table for three pipe scenarios, each holding a cost for every pipe size and depth
' band. The data sits in shared arrays (CSize, CCost, CDescr, CIncr, CDepth). TABLEGRID copies the
' selected scenario into TableArray, which is bound to TDBGrid1, and UpdateValues copies the grid
' cells back into CCost. Load and each switch of the checked option run COST_Activated, which
' picks the scenario, fills the text boxes and rebuilds the grid. Edits reach the shared arrays
' only through Apply or Clear.
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid
Partial Friend Class COST
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Index (1 to 3) of the selected scenario, used as the first subscript of CSize, CCost,
    ''' CDescr, CIncr and CDepth.
    ''' </summary>
    Dim Scenario As Short
    ''' <summary>
    ''' Becomes True after the first activation so SETPIPES runs only once per open; Cancel resets
    ''' it to False.
    ''' </summary>
    Dim Activate_Renamed As Boolean
	Dim Initialized As Boolean = False
    ''' <summary>
    ''' Holds the displayed copy of one scenario. TABLEGRID clears and refills it, and UpdateValues
    ''' reads it back.
    ''' </summary>
    Dim TableArray As New DataTable
    ''' <summary>
    ''' COST_Activated writes to items 0 and 1, so the list must already hold at least two labels.
    ''' </summary>
    Public FeetLabel As New List(Of Label)
    ''' <summary>
    ''' Fills CSize for all three scenarios with the same 20 sizes; only the first subscript
    ''' differs.
    ''' </summary>
    Private Sub SETPIPES()
        Dim Shading As Boolean = True
        '------------CONCRETE CIRCULAR SEWERS(1)
        '------------CORRUGATED METAL PIPE(2)
        '------------POLYVINYLCHLORIDE SOLID WALL(3)
        '------------Sizes(1-9) Add 3 in   (2.0 Diameters)
        '------------Sizes(10-20) Add 6 in (1.5 Diameters)
        Dim I, J As Short
        Dim Temp, TempA As Single
        '***************************************************
        '           IF UNITS ARE ENGLISH DO THE FOLLOWING
        '***************************************************
        If GoMetric = False Then
            ' English sizes start from 9 and step by 3 for sizes 1 to 9, giving 12, 15 … 36. They
            ' then step by 6 for sizes 10 to 20, giving 42, 48 … 102.
            For J = 1 To 3
                Temp = 9
                For I = 1 To 9
                    Temp = Temp + 3
                    CSize(J, I) = Temp
                Next I
                For I = 10 To 20
                    Temp = Temp + 6
                    CSize(J, I) = Temp
                Next I
            Next J
            '***************************************************
            '           IF UNITS ARE METRIC DO THE FOLLOWING
            '***************************************************
        ElseIf GoMetric = Shading Then
            For J = 1 To 3
                Temp = 9
                For I = 1 To 9
                    Temp = Temp + 3
                    ' The metric value is scaled, and CShort rounds it at the tens digit, so a
                    ' product of 367 is stored as 370. Temp keeps the unrounded English step, so
                    ' rounding does not build up across sizes.
                    TempA = Temp * SIInch / 10
                    TempA = CShort(TempA) * 10
                    CSize(J, I) = CShort(TempA)

                Next I
                For I = 10 To 20
                    Temp = Temp + 6
                    TempA = Temp * SIInch / 10
                    TempA = CShort(TempA) * 10
                    CSize(J, I) = CShort(TempA)
                Next I
            Next J
        End If
    End Sub
    Private Sub EditLine()
        SetSelected()
    End Sub
    ''' <summary>
    ''' Rebuilds the grid from the stored arrays and discards any grid edits not yet applied. The
    ''' table has ten columns, and the row loop below fills them by position: the size column, one
    ''' column up to the initial depth, seven bands and one open-ended column.
    ''' </summary>
    Public Sub TABLEGRID()
        TableArray.Clear()
        TableArray.Columns.Clear()
        TableArray.Columns.Add(My.Resources.cost_Depth_Divide & vbCrLf & My.Resources.StormApp_Size & vbCrLf & EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitIn), GetType(String))
        TableArray.Columns.Add(My.Resources.StormApp_0_ & INITDEPTH.Text & vbCrLf & vbCrLf & EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet), GetType(String))
        Dim J As Short

        Dim temp As String
        Dim loopc As Object
        Dim I As Short
        loopc = -1
        ' With initial depth 6 and increment 2, loopc runs 0 to 6 and the bands read 6-8, 8-10 …
        ' 18-20.
        For J = 2 To 8
            loopc = loopc + 1
            temp = CDbl(HHVal(INITDEPTH.Text) + (loopc * HHVal(INCRDEPTH.Text))).ToString("0")
            temp = temp & My.Resources.StormApp_Subtraction_Sign & (HHVal(temp) + HHVal(INCRDEPTH.Text)).ToString("0")
            ' The band is named by its number and captioned with its depths: with no increment yet
            ' (a first start) every band reads the same, which a column name may not.
            TableArray.Columns.Add(New DataColumn("Band" & J, GetType(String)) With {.Caption = temp & vbCrLf & vbCrLf & EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet)})
        Next J
        TDBGrid1.AlternatingRows = True
        ' loopc reaches 7 here, so in the same example this column reads >20.
        loopc = loopc + 1
        temp = CDbl(HHVal(INITDEPTH.Text) + (loopc * HHVal(INCRDEPTH.Text))).ToString("0")
        temp = My.Resources.StormApp_GreaterThanMark & HHVal(temp).ToString("0")
        TableArray.Columns.Add(temp & vbCrLf & vbCrLf & EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet), GetType(String))
        ' Row 0 holds the junction costs (CSize is not used there). Rows 1 to 20 show the pipe
        ' sizes in column 0 and the CCost values for each depth column.
        For I = 0 To 20
            Dim row As DataRow = TableArray.NewRow()
            For J = 0 To 9
                If J = 0 Then
                    If I = 0 Then
                        row(J) = My.Resources.StormApp_Junction
                    Else
                        row(J) = CSize(Scenario, I).ToString("0")
                    End If
                Else
                    row(J) = CCost(Scenario, I, J)
                End If
            Next J
            TableArray.Rows.Add(row)
        Next I
        Me.Cursor = System.Windows.Forms.Cursors.Default
        ' Rebind(True) regenerates the grid columns from the new table, so the styling below must
        ' be reapplied after every rebuild.
        TDBGrid1.SetDataBinding(TableArray, "")
        TDBGrid1.Rebind(True)
        TDBGrid1.Splits(0).ColumnCaptionHeight = 50
        ' The size column is locked because UpdateValues never reads column 0 back.
        TDBGrid1.Splits(0).DisplayColumns(0).Locked = True
        For J = 0 To TDBGrid1.Columns.Count - 1
            TDBGrid1.Splits(0).DisplayColumns(J).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            TDBGrid1.Splits(0).DisplayColumns(J).HeadingStyle.VerticalAlignment = C1.Win.C1TrueDBGrid.AlignVertEnum.Center
            TDBGrid1.Splits(0).DisplayColumns(J).HeadingStyle.BackColor = Color.DodgerBlue
        Next J
        Dim G0 As New C1.Win.C1TrueDBGrid.Style()
        G0.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
        G0.VerticalAlignment = C1.Win.C1TrueDBGrid.AlignVertEnum.Center
        TDBGrid1.AddCellStyle(C1.Win.C1TrueDBGrid.CellStyleFlag.AllCells, G0)
        TDBGrid1.AlternatingRows = GridRowAlt
        TDBGrid1.MoveFirst()
    End Sub
    ''' <summary>
    ''' Copies the nine cost columns of all 21 rows into CCost for the current scenario; pipe sizes
    ''' are not written back.
    ''' </summary>
    Private Sub UpdateValues()
        Dim I, J As Short

        ' Commits the cell being edited into TableArray; otherwise the last typed value would be
        ' missed.
        TDBGrid1.Update()
        For J = 1 To 9
            For I = 0 To 20
                CCost(Scenario, I, J) = HHVal(CStr(TableArray.Rows(I)(J)))
            Next I
        Next J
    End Sub
    ''' <summary>
    ''' Saves the description and depth settings, then reads the grid. UpdateValues must run before
    ''' TABLEGRID, because TABLEGRID clears TableArray and would wipe the edits.
    ''' </summary>
    Private Sub APPLYBUT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles APPLYBUT.Click
        updateCDescrValue(Scenario, DESCR.Text)
        CIncr(Scenario) = HHVal(INCRDEPTH.Text)
        CDepth(Scenario) = HHVal(INITDEPTH.Text)
        UpdateValues()
        TABLEGRID()
        CostCodesChanged = True
        TDBGrid1.Focus()
        APPLYBUT.Enabled = False
    End Sub
    Private Sub CANCELBUT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CANCELBUT.Click
        Activate_Renamed = False
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        TDBGrid1.EditActive = False
        Me.Close()
    End Sub
    ''' <summary>
    ''' After a Yes answer, zeros every cost of the current scenario only. Sizes, description and
    ''' depths stay, and the change counts as applied without pressing Apply.
    ''' </summary>
    Private Sub CLEARBUT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CLEARBUT.Click
        Dim I, J As Short

        Application.DoEvents()
        Msg = My.Resources.cost_Are_you_sure_you_want_to_clear_the_cost_table_
        Beep()
        Dim Response As MsgBoxResult = MsgBox(Msg, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.StormApp_Clear_Table)
        If Response <> MsgBoxResult.Yes Then
            TDBGrid1.Focus()
            Exit Sub
        End If
        For J = 1 To 9
            For I = 0 To 20
                CCost(Scenario, I, J) = 0
            Next I
        Next J
        TABLEGRID()
        CostCodesChanged = True
        TDBGrid1.Focus()
        APPLYBUT.Enabled = False

    End Sub
    Private Sub DESCR_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles DESCR.TextChanged
        ' The option label changes here and Apply is enabled; CDescr is updated on Apply.
        If SSOption1.Checked = True Then
            SSOption1.Text = DESCR.Text
        ElseIf SSOption2.Checked = True Then
            SSOption2.Text = DESCR.Text
        ElseIf SSOption3.Checked = True Then
            SSOption3.Text = DESCR.Text
        End If
        APPLYBUT.Enabled = True
    End Sub
    Private Sub DESCR_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles DESCR.Click
        EditLine()
    End Sub
    ''' <summary>
    ''' Any option that is not checked leaves Scenario unchanged. An empty description is given the
    ''' default for its option before it is shown.
    ''' </summary>
    Private Sub COST_Activated()
        APPLYBUT.Enabled = False
        FeetLabel(0).Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet)
        FeetLabel(1).Text = EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet)
        If GoMetric = True Then
            Label4.Text = String.Format(My.Resources.cost_Storm_Sewer_Cost_Table__dollar_per_Lm_, GetCurrencySymbol())
        Else
            Label4.Text = String.Format(My.Resources.cost_Storm_Sewer_Cost_Table_Dollar_Per_Lft_, GetCurrencySymbol())
        End If
        If SSOption1.Checked = True Then
            Scenario = 1
            If CDescr(Scenario) = "" Then
                updateCDescrValue(Scenario, My.Resources.cost_RCP)
            End If
            SSOption1.Text = CDescr(Scenario)
        ElseIf SSOption2.Checked = True Then
            Scenario = 2
            If CDescr(Scenario) = "" Then
                updateCDescrValue(Scenario, My.Resources.cost_CMP)
            End If
            SSOption2.Text = CDescr(Scenario)
        ElseIf SSOption3.Checked = True Then
            Scenario = 3
            If CDescr(Scenario) = "" Then
                updateCDescrValue(Scenario, My.Resources.cost_PVC)
            End If
            SSOption3.Text = CDescr(Scenario)
        End If
        DESCR.Text = CDescr(Scenario)
        INCRDEPTH.Text = CStr(CIncr(Scenario))
        INITDEPTH.Text = CStr(CDepth(Scenario))
        ' Sizes are computed only on the first activation, so switching options does not recompute
        ' them.
        If (Activate_Renamed = False) Then
            SETPIPES()
        End If
        Activate_Renamed = True
        TABLEGRID()
        TDBGrid1.Focus()
        ' Filling DESCR, INCRDEPTH and INITDEPTH above raises their TextChanged handlers, which enable
        ' Apply, so it is disabled again here.
        APPLYBUT.Enabled = False
    End Sub
    Private Sub COST_Load(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' Centres the form on the primary screen. Width and height of 0 are ignored because only X
        ' and Y are specified.
        Me.SetBounds(CInt((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Width) / 2), CInt((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Height) / 2), 0, 0, System.Windows.Forms.BoundsSpecified.X Or System.Windows.Forms.BoundsSpecified.Y)
        COST_Activated()
    End Sub
    Private Sub COST_FormClosed(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Every close that does not return OK goes through the Cancel path, which clears the
        ' activation flag and ends grid editing.
        If DialogResult <> DialogResult.OK Then
            CANCELBUT_Click(CANCELBUT, New System.EventArgs())
        End If
    End Sub
    Private Sub HelpBut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles HELPBUT.Click

        ShowHelp(Me.Handle, 600)

    End Sub
    Private Sub INCRDEPTH_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles INCRDEPTH.TextChanged
        APPLYBUT.Enabled = True
    End Sub
    Private Sub INCRDEPTH_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles INCRDEPTH.Click
        EditLine()
    End Sub
    Private Sub INCRDEPTH_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles INCRDEPTH.Leave

        ' Rounds the increment to a whole number, then rebuilds the grid so the band headings
        ' match it.
        INCRDEPTH.Text = Format(HHVal(INCRDEPTH.Text), "0")
        TABLEGRID()
    End Sub
    Private Sub INITDEPTH_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles INITDEPTH.TextChanged
        APPLYBUT.Enabled = True
    End Sub
    Private Sub INITDEPTH_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles INITDEPTH.Click
        EditLine()
    End Sub
    Private Sub INITDEPTH_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles INITDEPTH.Leave

        ' Rounds the initial depth the same way and refreshes the headings.
        INITDEPTH.Text = Format(HHVal(INITDEPTH.Text), "0")
        TABLEGRID()
    End Sub
    ''' <summary>
    ''' CheckedChanged fires on the option being cleared as well as the one being set, so only the
    ''' newly checked option reloads the form.
    ''' </summary>
    Private Sub SSOption1_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SSOption1.CheckedChanged
        If Initialized AndAlso eventSender.Checked Then
            COST_Activated()
        End If
    End Sub
    Private Sub SSOption2_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SSOption2.CheckedChanged
        If eventSender.Checked Then
            COST_Activated()
        End If
    End Sub
    Private Sub SSOption3_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SSOption3.CheckedChanged
        If eventSender.Checked Then
            COST_Activated()
        End If
    End Sub
    ''' <summary>
    ''' Any cell edit enables Apply; the value reaches CCost only through UpdateValues.
    ''' </summary>
    Private Sub TDBGrid1_Change(sender As Object, e As EventArgs) Handles TDBGrid1.Change
        APPLYBUT.Enabled = True
    End Sub
End Class
