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
        ButtonSet()
        System.Windows.Forms.Application.DoEvents()
        Dim C As Short
        Dim K As Integer = TDBGrid1.Col
        Dim Captions() As String = {My.Resources.StormApp_Line & vbCrLf & My.Resources.StormApp_No_, My.Resources.StormApp_Line_ID,
            My.Resources.StormApp_Downstream_Line_No_, My.Resources.StormApp_Line_Length & vbCrLf & unitTypeMap.lookUpDisplayString(UnitFeet),
            My.Resources.StormApp_Deflection_Angle, My.Resources.StormApp_Junction_Type, My.Resources.StormApp_Known_Q & vbCrLf & unitTypeMap.lookUpDisplayString(UnitQ),
            My.Resources.StormApp_Drainage_Area & vbCrLf & unitTypeMap.lookUpDisplayString(UnitAcre), My.Resources.StormApp_Runoff_Coeff__C_,
            My.Resources.StormApp_Tc, My.Resources.StormApp_Inlet_Time, My.Resources.StormApp_Invert_Dn & vbCrLf & unitTypeMap.lookUpDisplayString(UnitFeet),
            My.Resources.StormApp_Line_Slope & vbCrLf & unitTypeMap.lookUpDisplayString(UnitSlope), My.Resources.StormApp_Invert_Up & vbCrLf & unitTypeMap.lookUpDisplayString(UnitFeet),
            My.Resources.StormApp_Rise & vbCrLf & unitTypeMap.lookUpDisplayString(UnitIn), My.Resources.StormApp_Line_Type,
            My.Resources.StormApp_Span & vbCrLf & unitTypeMap.lookUpDisplayString(UnitIn), My.Resources.StormApp_Barrels, My.Resources.mainmenu_n_value,
            My.Resources.StormApp_J_Loss & vbCrLf & My.Resources.StormApp_Coeff, My.Resources.StormApp_Ground_Rim_Elev_Dn & vbCrLf & unitTypeMap.lookUpDisplayString(UnitFeet),
            My.Resources.StormApp_Ground_Rim_Elev_Up & vbCrLf & unitTypeMap.lookUpDisplayString(UnitFeet)}

        TableArray.Clear()
        TableArray.Columns.Clear()
        TDBGrid1.RowDivider.Color = System.Drawing.ColorTranslator.FromOle(RGB(192, 192, 255))
        TDBGrid1.RowDivider.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.Single
        TDBGrid1.AlternatingRows = GridRowAlt
        For C = 0 To 21
            TableArray.Columns.Add(Captions(C))
        Next C
        TDBGrid1.Visible = True

        Dim row As System.Data.DataRow
        For LIN As Short = 1 To LOP
            row = TableArray.NewRow
            row(0) = LIN.ToString("0")
            row(1) = LID(LIN)
            row(2) = DNSLN(LIN).ToString("0")
            row(3) = RLC(LIN).ToString(UnitFormat)
            row(4) = ANG(LIN).ToString("0.000")
            row(5) = INLTYPE(LIN).ToString("0")
            row(6) = DQ(LIN).ToString(UnitFormat)
            row(7) = A(LIN).ToString(UnitFormat)
            row(8) = RC(LIN).ToString("0.00")
            row(9) = EnumToString(GetType(TcMethodType), TcMethod(LIN), False)
            row(10) = INTM(LIN).ToString("0.0")
            row(11) = INVD(LIN).ToString(UnitFormat)
            row(12) = (SLINV(LIN) * 100).ToString("0.00")
            row(13) = INVU(LIN).ToString(UnitFormat)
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
        TDBGrid1.Splits(0).ColumnCaptionHeight = 50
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
            For C = 0 To 21
                TDBGrid1.Splits(0).DisplayColumns(C).Locked = True
                TDBGrid1.Splits(0).DisplayColumns(C).Button = False
                TDBGrid1.Splits(0).DisplayColumns(C).AllowFocus = True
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

    Public Sub mainmenu_Load()
        Throw New NotImplementedException("Start: the main window opens behind the licence check, with its texts and layout")
    End Sub

    Private Sub SETSCREEN()
        Throw New NotImplementedException("Start: the main window opens behind the licence check, with its texts and layout")
    End Sub

    Private Sub OpenFile(ByVal AskForFile As Boolean)
        Throw New NotImplementedException("Project files: New, Open, Save, Save As, reload on change, Undo, Exit and the project title")
    End Sub

    Public Sub MNUSAVAS_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Throw New NotImplementedException("Project files: New, Open, Save, Save As, reload on change, Undo, Exit and the project title")
    End Sub

    Private Sub SCROLLX_Change(ByVal newScrollValue As Integer)
        Throw New NotImplementedException("The plan: draw, select, edit, insert and delete lines; labels; zoom, scroll and display options")
    End Sub

    Private Sub SCROLLY_Change(ByVal newScrollValue As Integer)
        Throw New NotImplementedException("The plan: draw, select, edit, insert and delete lines; labels; zoom, scroll and display options")
    End Sub

    Private Sub PlanPic_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs)
        Throw New NotImplementedException("The plan: draw, select, edit, insert and delete lines; labels; zoom, scroll and display options")
    End Sub

    Private Sub PlanPic_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs)
        Throw New NotImplementedException("The plan: draw, select, edit, insert and delete lines; labels; zoom, scroll and display options")
    End Sub

    Private Sub INLETDISPLAY()
        Throw New NotImplementedException("Hydraulics: CALC, INLETCALC, CRITICAL, IsSuperCritical and the junction-loss methods; the compute runs and the results tables")
    End Sub

    Private Sub CustomDisplay()
        Throw New NotImplementedException("Hydraulics: CALC, INLETCALC, CRITICAL, IsSuperCritical and the junction-loss methods; the compute runs and the results tables")
    End Sub

    Public Sub MNUXML_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Throw New NotImplementedException("DXF and XML: import a network, background drawings, export the plan, LandXML import and export")
    End Sub
End Class
