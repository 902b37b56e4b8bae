' Builds a defaults dialog that shows an editable two-column grid of item labels and their current
' default values, then writes edited values back when OK is pressed. On load the form centers
' itself and calls DefaultGrid, which fills the private TableArray from the D-prefixed variables
' and binds it to TDBGrid2. DefaultUpdate reverses that mapping row by row, so both methods must
' keep the same row order. Cancel closes without copying anything back.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1TrueDBGrid
Imports System.Runtime.InteropServices
Friend Class Defaults
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Backs TDBGrid2; row 0 stays blank, and rows 1 to 10 each hold one default, label in column 0
	''' and text value in column 1.
	''' </summary>
	Dim TableArray As New DataTable
	
	
	Sub DefaultGrid()
		Dim i As Short
		
        TDBGrid2.AlternatingRows = GridRowAlt
		
		' Rows are cleared before columns, and the columns are cleared so a second call does not
		' add duplicate column names, which DataTable rejects.
		TableArray.Clear()
		
		' Define Columns
		TableArray.Columns.Clear()
		TableArray.Columns.Add(My.Resources.Item)
        TableArray.Columns.Add(My.Resources.Default_Value)
		
		' Build Rows
		
		For i = 0 To 10
			' Blank string on value so datatype is string
			TableArray.Rows.Add(New Object(){"", ""})
		Next i
		
		' Each label takes its unit name from the unit map, so the captions follow the current
		' unit system.
		TableArray.Rows(1).Item(0) = _
                        String.Format(My.Resources.Defaults_Curb_Inlet_Length__0___,
                        EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet))


        TableArray.Rows(2).Item(0) = _
                        String.Format(My.Resources.Defaults_Curb_Throat_Height__0___,
                        EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitIn))

        TableArray.Rows(3).Item(0) = _
                        String.Format(My.Resources.Defaults_Grate_Opening_Area__0___,
                        EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitArea))

        TableArray.Rows(4).Item(0) = _
                        String.Format(My.Resources.Defaults_Grate_Width__0___,
                        EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet))

        TableArray.Rows(5).Item(0) = _
                        String.Format(My.Resources.Defaults_Grate_Length__0___,
                        EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet))


        TableArray.Rows(6).Item(0) = _
                        String.Format(My.Resources.Defaults_Road_Cross_Slope__Sx__0___,
                        EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitSlope))

        TableArray.Rows(7).Item(0) = _
                        String.Format(My.Resources.Defaults_Gutter_Cross_Slope__Sw__0___,
                        EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitSlope))

        TableArray.Rows(8).Item(0) = _
                        String.Format(My.Resources.Defaults_Gutter_Width__0___,
                        EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitFeet))

        TableArray.Rows(9).Item(0) = _
                        String.Format(My.Resources.Defaults_Local_Depression__0___,
                        EnumTypeMapInstances.unitTypeMap.lookUpDisplayString(UnitIn))


        TableArray.Rows(10).Item(0) = My.Resources.Defaults_Gutter_n_value_


        ' Most values use UnitFormat, but throat height uses one decimal place and the gutter n
        ' value uses three.
        TableArray.Rows(1).Item(1) = DInletLength.ToString(UnitFormat)

        TableArray.Rows(2).Item(1) = DThroatHt.ToString("0.0")

        TableArray.Rows(3).Item(1) = DGrateArea.ToString(UnitFormat)

        TableArray.Rows(4).Item(1) = DGrateWidth.ToString(UnitFormat)

        TableArray.Rows(5).Item(1) = DGrateLength.ToString(UnitFormat)

        TableArray.Rows(6).Item(1) = DSx.ToString(UnitFormat)


        TableArray.Rows(7).Item(1) = DSw.ToString(UnitFormat)


        TableArray.Rows(8).Item(1) = DGutterWidth.ToString(UnitFormat)


        TableArray.Rows(9).Item(1) = DDepressed.ToString(UnitFormat)

        TableArray.Rows(10).Item(1) = DGutterNv.ToString("0.000")


        ' Rebinding after the table is rebuilt makes the grid show the new rows, not a cached
        ' view.
        TDBGrid2.SetDataBinding(TableArray, "")
		TDBGrid2.Rebind(True)
		' Starts the cursor on row 1, skipping the blank row 0.
		TDBGrid2.Bookmark = 1
		TDBGrid2.Splits(0).ColumnCaptionHeight = 30
		TDBGrid2.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.FloatingEditor
		TDBGrid2.Focus()
	End Sub
	
	Private Sub CANCELBUT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CANCELBUT.Click
		DialogResult = System.Windows.Forms.DialogResult.Cancel
		' Ends any cell edit in progress so that it is not committed as the form closes.
		TDBGrid2.EditActive = False
		Me.Close()
	End Sub
	
	Private Sub Defaults_Activated()
		DefaultGrid()
	End Sub
	
	Private Sub Defaults_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Centers the form on the primary screen. Only X and Y are applied, so the zero size is
        ' ignored; for example, a 1920-wide screen and an 800-wide form give X = 560.
        Call Me.SetBounds((((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2)), (((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2)), 0, 0, System.Windows.Forms.BoundsSpecified.X Or System.Windows.Forms.BoundsSpecified.Y)
        Call Defaults_Activated()
    End Sub
	
	Private Sub HelpBut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles HELPBUT.Click
	End Sub
	
	Sub DefaultUpdate()
        ' Pushes a cell edit still open in the grid into TableArray before the rows are read.
        TDBGrid2.Update()

        ' Each row index must match the one DefaultGrid used, or a value lands in the wrong
        ' default.
        DInletLength = HHVal(TableArray.Rows.Item(1).Item(1))


        DThroatHt = HHVal(TableArray.Rows.Item(2).Item(1))

        DGrateArea = HHVal(TableArray.Rows.Item(3).Item(1))

        DGrateWidth = HHVal(TableArray.Rows.Item(4).Item(1))


        DGrateLength = HHVal(TableArray.Rows.Item(5).Item(1))


        DSx = HHVal(TableArray.Rows.Item(6).Item(1))


        DSw = HHVal(TableArray.Rows.Item(7).Item(1))

        DGutterWidth = HHVal(TableArray.Rows.Item(8).Item(1))


        DDepressed = HHVal(TableArray.Rows.Item(9).Item(1))


        DGutterNv = HHVal(TableArray.Rows.Item(10).Item(1))
	End Sub
	
	Private Sub OKBUT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKBUT.Click
		' The values are saved before DialogResult is set, so the caller sees the new defaults
		' once the dialog returns OK.
		DefaultUpdate()
		DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Close()
	End Sub
End Class
