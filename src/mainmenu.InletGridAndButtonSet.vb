' Rebuilds the inlet table grid and sets the enabled state of the form's buttons and menus for the
' current data mode. InletGrid first calls ButtonSet, then refills the shared DataTable TableArray
' from the 1-based per-inlet arrays, binds it to TDBGrid2, attaches the combo-box value lists and,
' outside the add modes, locks the grid for browsing. Each cell's text depends on INLTYPE: a field
' that does not apply to that type gets the dotted placeholder string. EditLine switches the form
' into edit mode and takes an undo snapshot before the first edit.
Imports System
Imports System.Data
Imports C1.Win.C1TrueDBGrid
Imports System.Drawing.Printing
Imports C1.Win.C1FlexGrid
Imports VB = Microsoft.VisualBasic
Imports System.Drawing
Imports C1.C1Excel
Imports System.Management
Imports C1.Win.C1FlexGrid.Util
Imports MSXML2
Imports System.Xml
Imports Storm.LoadingStatic

Partial Public Class mainmenu
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Always rebuilds every row and all 20 columns from the arrays, so edits made only in the grid
    ''' are lost unless they were first copied back into the arrays elsewhere.
    ''' </summary>
    Public Sub InletGrid()
        ButtonSet()
        ' Lets pending paint and input messages run so the control changes made by ButtonSet show
        ' before the table is rebuilt.
        System.Windows.Forms.Application.DoEvents()
        Dim K As Integer
        Dim C As Short
        Dim OL As Short
        ' Remembers the current grid column so it can be restored after rebinding, which resets
        ' the column position.
        K = TDBGrid2.Col

        ' Both rows and columns are cleared, so the table is rebuilt from scratch on each call and
        ' column captions follow the current unit strings.
        TableArray.Clear()
        TableArray.Columns.Clear()
        TDBGrid2.RowDivider.Color = System.Drawing.ColorTranslator.FromOle(RGB(192, 192, 255))
        TDBGrid2.RowDivider.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.Single
        TDBGrid2.AlternatingRows = GridRowAlt
        ' Columns.Add() with no arguments creates string columns, so every cell below holds text,
        ' including the numeric codes used by the combo-box lists.
        For C = 0 To 19
            TableArray.Columns.Add()
        Next C

        TableArray.Columns(0).ColumnName = My.Resources.StormApp_Line & vbCrLf & My.Resources.StormApp_No_
        TableArray.Columns(1).ColumnName = My.Resources.StormApp_Inlet_ID
        TableArray.Columns(2).ColumnName = My.Resources.StormApp_Inlet & vbCrLf & My.Resources.StormApp_Type
        TableArray.Columns(3).ColumnName = My.Resources.mainmenu_Location
        TableArray.Columns(4).ColumnName = My.Resources.StormApp_Bypass & vbCrLf & My.Resources.StormApp_Line & vbCrLf & My.Resources.mainmenu__No_
        TableArray.Columns(5).ColumnName = My.Resources.StormApp_Curb & vbCrLf & My.Resources.StormApp_Length & vbCrLf & unitTypeMap.lookUpDisplayString(UnitFeet)
        TableArray.Columns(6).ColumnName = My.Resources.StormApp_Curb & vbCrLf & My.Resources.mainmenu_Tht__Ht_ & vbCrLf & unitTypeMap.lookUpDisplayString(UnitIn)
        TableArray.Columns(7).ColumnName = My.Resources.StormApp_Grate & vbCrLf & My.Resources.StormApp_Area & vbCrLf & unitTypeMap.lookUpDisplayString(UnitArea)
        TableArray.Columns(8).ColumnName = My.Resources.StormApp_Grate & vbCrLf & My.Resources.StormApp_Width & vbCrLf & unitTypeMap.lookUpDisplayString(UnitFeet)
        TableArray.Columns(9).ColumnName = My.Resources.StormApp_Grate & vbCrLf & My.Resources.StormApp_Length & vbCrLf & unitTypeMap.lookUpDisplayString(UnitFeet)
        TableArray.Columns(10).ColumnName = My.Resources.StormApp_Generic & vbCrLf & My.Resources.StormApp_Capac_ & vbCrLf & unitTypeMap.lookUpDisplayString(UnitQ)
        TableArray.Columns(11).ColumnName = My.Resources.mainmenu_Rd__Cross & vbCrLf & My.Resources.mainmenu_Slope__Sx & vbCrLf & unitTypeMap.lookUpDisplayString(UnitSlope)
        TableArray.Columns(12).ColumnName = My.Resources.mainmenu_Gtr__Cross & vbCrLf & My.Resources.mainmenu_Slope__Sw & vbCrLf & unitTypeMap.lookUpDisplayString(UnitSlope)
        TableArray.Columns(13).ColumnName = My.Resources.StormApp_Local & vbCrLf & My.Resources.mainmenu_Depression & vbCrLf & unitTypeMap.lookUpDisplayString(UnitIn)
        TableArray.Columns(14).ColumnName = My.Resources.StormApp_Gutter & vbCrLf & My.Resources.StormApp_Width & vbCrLf & unitTypeMap.lookUpDisplayString(UnitFeet)
        TableArray.Columns(15).ColumnName = My.Resources.mainmenu_Long_ & vbCrLf & My.Resources.StormApp_Slope & vbCrLf & unitTypeMap.lookUpDisplayString(UnitSlope)
        TableArray.Columns(16).ColumnName = My.Resources.StormApp_Gutter & vbCrLf & My.Resources.mainmenu_n_value
        TableArray.Columns(17).ColumnName = My.Resources.StormApp_Struct & vbCrLf & My.Resources.StormApp_Shape
        TableArray.Columns(18).ColumnName = My.Resources.StormApp_Struct & vbCrLf & My.Resources.StormApp_Length
        TableArray.Columns(19).ColumnName = My.Resources.StormApp_Struct & vbCrLf & My.Resources.StormApp_Width

        TDBGrid2.Visible = True

        OL = LOP
        Dim row As System.Data.DataRow
        ' Arrays are indexed from 1, so inlet LIN ends up in grid row LIN - 1; this offset is why
        ' the bookmark is set to EL - 1 below.
        For LIN As Short = 1 To OL

            row = TableArray.NewRow
            For C = 0 To 19
                Select Case C
                    ' Each of the 20 columns is filled by its own Select branch, so a column's
                    ' meaning is set both by its caption index above and by its case number here.
                    Case 0 : row(C) = System.Convert.ToString(LIN.ToString("0"))
                    Case 1 : row(C) = INLID(LIN)
                    ' The type code is stored as text such as "3", which must match a key in the
                    ' column 2 value list for the grid to show its translated name.
                    Case 2 : row(C) = INLTYPE(LIN)
                    Case 3 :
                        ' Types 0 and 6 (Manhole and None in the value list) have no on-grade or
                        ' sag location; all other types show the INLSAG code, translated by the
                        ' column 3 list.
                        If INLTYPE(LIN) = 0 Or INLTYPE(LIN) = 6 Then
                            row(C) = My.Resources.mainmenu_DottedLine4
                        Else
                            row(C) = INLSAG(LIN)
                        End If
                    Case 4 :
                        ' For an on-grade inlet with DNINL 4, the cell shows "4"; with DNINL 0 or
                        ' less it shows the Offsite text. Sag inlets always get the placeholder.
                        If DNINL(LIN) > 0 And INLSAG(LIN) = 0 Then
                            row(C) = DNINL(LIN).ToString("0")
                        ElseIf INLSAG(LIN) = 0 Then
                            row(C) = My.Resources.StormApp_Offsite
                        Else
                            row(C) = My.Resources.mainmenu_DottedLine4
                        End If
                    Case 5 :
                        Select Case INLTYPE(LIN)
                            ' A stored curb length of exactly 0 is shown as the Design text rather
                            ' than "0.00"; any other value is formatted to two decimals.
                            Case 1, 3, 7 :
                                If INL(LIN) = 0 Then
                                    row(C) = My.Resources.StormApp_Design
                                Else
                                    row(C) = INL(LIN).ToString("0.00")
                                End If
                            Case Else : row(C) = My.Resources.mainmenu_DottedLine4
                        End Select
                    Case 6 :
                        Select Case INLTYPE(LIN)
                            Case 1, 3, 7 : row(C) = INTH(LIN).ToString("0.0")
                            Case Else : row(C) = My.Resources.mainmenu_DottedLine4
                        End Select
                    Case 7 :
                        Select Case INLTYPE(LIN)
                            ' Grate area applies only to grate-bearing types in sag. A value of 0
                            ' or less shows Design, so negative values are treated the same as
                            ' zero.
                            Case 2, 3, 8
                                If INLSAG(LIN) = 1 Then
                                    If GAREA(LIN) <= 0 Then
                                        row(C) = My.Resources.StormApp_Design
                                    Else
                                        row(C) = GAREA(LIN).ToString(UnitFormat)
                                    End If
                                Else
                                    row(C) = My.Resources.mainmenu_DottedLine4
                                End If
                            Case Else
                                row(C) = My.Resources.mainmenu_DottedLine4
                        End Select
                    Case 8 :
                        Select Case INLTYPE(LIN)
                            Case 2, 3, 8 : row(C) = GTW(LIN).ToString(UnitFormat)
                            Case Else : row(C) = My.Resources.mainmenu_DottedLine4
                        End Select
                    Case 9 :
                        Select Case INLTYPE(LIN)
                            Case 2, 3, 8
                                ' Grate length follows the same rule as grate area but applies on
                                ' grade as well as in sag.
                                If GTL(LIN) <= 0 Then
                                    row(C) = My.Resources.StormApp_Design
                                Else
                                    row(C) = GTL(LIN).ToString(UnitFormat)
                                End If
                            Case Else : row(C) = My.Resources.mainmenu_DottedLine4
                        End Select
                    Case 10 :
                        Select Case INLTYPE(LIN)
                            ' Only type 4 (Generic Inlet in the value list) shows a capacity, and
                            ' a capacity of exactly 0 shows the Design text.
                            Case 4
                                If INLCAP(LIN) = 0 Then
                                    row(C) = My.Resources.StormApp_Design
                                Else
                                    row(C) = INLCAP(LIN).ToString(UnitFormat)
                                End If
                            Case Else : row(C) = My.Resources.mainmenu_DottedLine4
                        End Select
                    Case 11 :
                        Select Case INLTYPE(LIN)
                            Case 1, 2, 3, 4, 7, 8 : row(C) = INSX(LIN).ToString("0.000")
                            Case Else : row(C) = My.Resources.mainmenu_DottedLine4
                        End Select
                    Case 12 :
                        Select Case INLTYPE(LIN)
                            Case 1, 2, 3, 4 : row(C) = INSW(LIN).ToString("0.000")
                            Case Else : row(C) = My.Resources.mainmenu_DottedLine4
                        End Select
                    Case 13 :
                        ' Building the display also writes back to the data: depression is forced
                        ' to 0 for types 0 and above 3, so later calculations see 0 for those
                        ' inlets.
                        If INLTYPE(LIN) > 3 Or INLTYPE(LIN) = 0 Then DEPINL(LIN) = 0
                        If INLTYPE(LIN) > 3 Or INLTYPE(LIN) = 0 Then row(C) = My.Resources.mainmenu_DottedLine4 Else row(C) = DEPINL(LIN).ToString(UnitFormat)
                    Case 14 :
                        Select Case INLTYPE(LIN)
                            Case 1, 2, 3, 4, 8 : row(C) = INGW(LIN).ToString(UnitFormat)
                            Case Else : row(C) = My.Resources.mainmenu_DottedLine4
                        End Select
                    Case 15 :
                        Select Case INLTYPE(LIN)
                            Case 1, 2, 3, 4, 8
                                ' Longitudinal slope is shown only on grade; for a sag inlet the
                                ' stored slope is reset to 0 as a side effect of redrawing the
                                ' grid.
                                If INLSAG(LIN) = 0 Then
                                    row(C) = INGS(LIN).ToString("0.000")
                                Else
                                    INGS(LIN) = 0
                                    row(C) = My.Resources.mainmenu_DottedLine4
                                End If
                            Case Else : row(C) = My.Resources.mainmenu_DottedLine4
                        End Select
                    Case 16 :
                        Select Case INLTYPE(LIN)
                            Case 1, 2, 3, 4, 7, 8
                                ' Gutter n-value is shown to three decimals, which matches the
                                ' text of the column 16 value list entries.
                                If INLSAG(LIN) = 0 Then
                                    row(C) = GUTTERNV(LIN).ToString("0.000")
                                Else
                                    row(C) = My.Resources.mainmenu_DottedLine4
                                End If
                            Case Else : row(C) = My.Resources.mainmenu_DottedLine4
                        End Select
                    Case 17 :
                        Select Case INLTYPE(LIN)
                            ' Structure shape, length and width are shown for every type except 5
                            ' and 6; the shape text comes from EnumToString so it matches the keys
                            ' added to column 17.
                            Case 0, 1, 2, 3, 4, 7, 8
                                row(C) = EnumToString(GetType(StructureType), StrType(LIN), False)
                            Case Else : row(C) = My.Resources.mainmenu_DottedLine4
                        End Select
                    Case 18 :
                        Select Case INLTYPE(LIN)
                            Case 0, 1, 2, 3, 4, 7, 8
                                row(C) = StrLen(LIN)
                            Case Else : row(C) = My.Resources.mainmenu_DottedLine4
                        End Select
                    Case 19 :
                        Select Case INLTYPE(LIN)
                            Case 0, 1, 2, 3, 4, 7, 8
                                row(C) = StrWid(LIN)
                            Case Else : row(C) = My.Resources.mainmenu_DottedLine4
                        End Select
                End Select
            Next C

            ' The row is added only after all 20 cells are set, so the table never holds a partly
            ' filled row.
            TableArray.Rows.Add(row)
        Next LIN

        TDBGrid2.SetDataBinding(TableArray, "")
        ' Rebind is passed True only when the grid already has columns, so an existing column
        ' layout is kept; on the first bind the columns are generated from the table.
        Dim hasColumns As Boolean = IIf(TDBGrid2.Columns.Count > 0, True, False)
        TDBGrid2.Rebind(hasColumns)

        TDBGrid2.Splits(0).ColumnCaptionHeight = 50
        ' The grid row is one less than the 1-based line number.
        TDBGrid2.Bookmark = EL - 1 'set to the edited line
        ' This column may be replaced again by CIndex further down.
        TDBGrid2.Col = K

        'set listbox columns
        TDBGrid2.Columns(2).ValueItems.Presentation = PresentationEnum.ComboBox
        ' With Translate on, the grid displays the resource text but keeps the numeric code in the
        ' cell; with Validate on, entries not in the list are rejected.
        TDBGrid2.Columns(2).ValueItems.Translate = True
        TDBGrid2.Columns(2).ValueItems.Validate = True
        ' Keys "0" to "8" must match the INLTYPE codes written to column 2 and the type numbers
        ' tested in the Select cases above.
        TDBGrid2.Columns(2).ValueItems.Values.Add(New C1.Win.C1TrueDBGrid.ValueItem("0", My.Resources.StormApp_Manhole))
        TDBGrid2.Columns(2).ValueItems.Values.Add(New C1.Win.C1TrueDBGrid.ValueItem("1", My.Resources.Curb_Inlet))
        TDBGrid2.Columns(2).ValueItems.Values.Add(New C1.Win.C1TrueDBGrid.ValueItem("2", My.Resources.StormApp_Grate_Inlet))
        TDBGrid2.Columns(2).ValueItems.Values.Add(New C1.Win.C1TrueDBGrid.ValueItem("3", My.Resources.Comb__Inlet))
        TDBGrid2.Columns(2).ValueItems.Values.Add(New C1.Win.C1TrueDBGrid.ValueItem("4", My.Resources.StormApp_Generic_Inlet))
        TDBGrid2.Columns(2).ValueItems.Values.Add(New C1.Win.C1TrueDBGrid.ValueItem("5", My.Resources.Headwall))
        TDBGrid2.Columns(2).ValueItems.Values.Add(New C1.Win.C1TrueDBGrid.ValueItem("6", My.Resources.StormApp_None))
        TDBGrid2.Columns(2).ValueItems.Values.Add(New C1.Win.C1TrueDBGrid.ValueItem("7", My.Resources.Drop_Curb))
        TDBGrid2.Columns(2).ValueItems.Values.Add(New C1.Win.C1TrueDBGrid.ValueItem("8", My.Resources.Drop_Grate))

        TDBGrid2.Columns(3).ValueItems.Presentation = PresentationEnum.ComboBox
        TDBGrid2.Columns(3).ValueItems.Translate = True
        TDBGrid2.Columns(3).ValueItems.Validate = True
        ' Location codes: "0" shows On Grade and "1" shows Sag, matching the INLSAG tests above.
        TDBGrid2.Columns(3).ValueItems.Values.Add(New C1.Win.C1TrueDBGrid.ValueItem("0", My.Resources.On_Grade))
        TDBGrid2.Columns(3).ValueItems.Values.Add(New C1.Win.C1TrueDBGrid.ValueItem("1", My.Resources.StormApp_Sag))

        TDBGrid2.Columns(16).ValueItems.Presentation = PresentationEnum.ComboBox
        ' Translate is off, so choosing an entry stores the n-value text itself; the list runs
        ' from 0.009 to 0.035 in 0.001 steps, each formatted to three decimals.
        TDBGrid2.Columns(16).ValueItems.Translate = False
        For LIN As Double = 0.009 To 0.035 Step 0.001
            TDBGrid2.Columns(16).ValueItems.Values.Add(New C1.Win.C1TrueDBGrid.ValueItem(LIN.ToString("0.000"), ""))
        Next

        TDBGrid2.Columns(17).ValueItems.Presentation = PresentationEnum.ComboBox
        TDBGrid2.Columns(17).ValueItems.Translate = True
        TDBGrid2.Columns(17).ValueItems.Validate = True
        TDBGrid2.Columns(17).ValueItems.Values.Add(New C1.Win.C1TrueDBGrid.ValueItem(EnumToString(GetType(StructureType), StructureType.StormApp_Cir, False), My.Resources.StormApp_Cir))
        TDBGrid2.Columns(17).ValueItems.Values.Add(New C1.Win.C1TrueDBGrid.ValueItem(EnumToString(GetType(StructureType), StructureType.StormApp_Rect, False), My.Resources.StormApp_Rect))

        ' Any saved column index outside 0 to 19 falls back to column 0, for example 25 or -1 both
        ' become 0.
        If CIndex > 19 Then CIndex = 0
        If CIndex < 0 Then CIndex = 0
        TDBGrid2.Col = CIndex
        ' The browse setup below runs only outside the add modes; in ADD and ADDFIRST the lock,
        ' sizing and button states are left as they already are.
        If Not (currentMenuMode = MenuMode.ADD Or currentMenuMode = MenuMode.ADDFIRST) Then
            ' An out-of-range line number, including any value when LOP is 0, is reset to 1 before
            ' it is used as LineNo and for positioning.
            If EL < 1 Or EL > LOP Then EL = 1
            LineNo = EL
            If EL <= 1 Then
                TDBGrid2.MoveFirst()
            ElseIf EL > 7 Then
                TDBGrid2.FirstRow = EL - 5
            End If
            TDBGrid2.Bookmark = EL - 1
            ' Editing is offered only when at least one inlet exists; OK and Cancel stay off until
            ' EditLine enables them.
            If LOP = 0 Then
                EDITBUT.Enabled = False
            Else
                EDITBUT.Enabled = True
            End If
            GOKBUT.Enabled = False
            CANCELBUT.Enabled = False
            ' All columns are locked for browsing but can still take focus, so the user can move
            ' the cursor before choosing Edit.
            For C = 0 To 19
                TDBGrid2.Splits(0).DisplayColumns(C).Locked = True
                TDBGrid2.Splits(0).DisplayColumns(C).Button = False
                TDBGrid2.Splits(0).DisplayColumns(C).AllowFocus = True
            Next C

            ' Autosizing runs after binding and after the captions are set, so widths fit both the
            ' multi-line captions and the cell text.
            For C = 0 To 19
                TDBGrid2.Splits(0).DisplayColumns(C).AutoSize()
                TDBGrid2.Splits(0).DisplayColumns(C).AllowSizing = True
                TDBGrid2.Splits(0).DisplayColumns(C).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Far
                TDBGrid2.Splits(0).DisplayColumns(C).HeadingStyle.VerticalAlignment = AlignVertEnum.Center
                TDBGrid2.Splits(0).DisplayColumns(C).Style.HorizontalAlignment = AlignHorzEnum.Far
                TDBGrid2.Splits(0).DisplayColumns(C).Style.VerticalAlignment = AlignVertEnum.Center
            Next C

            TDBGrid2.MarqueeStyle = MarqueeEnum.SolidCellBorder
            ' Save, print, run and delete are available only when the table has at least one row.
            If LOP > 0 Then
                SAVEBUT.Enabled = True
                PRINTBUT.Enabled = True
                RUNBUT.Enabled = True
                DELETEBUT.Enabled = True
            Else
                SAVEBUT.Enabled = False
                PRINTBUT.Enabled = False
                RUNBUT.Enabled = False
                DELETEBUT.Enabled = False
            End If
            Me.Cursor = System.Windows.Forms.Cursors.Default

        End If
    End Sub

    ''' <summary>
    ''' Called at the start of InletGrid, so each grid rebuild also resets the controls for the
    ''' current data mode.
    ''' </summary>
    Public Sub ButtonSet()
        'does all formatting associated with EnumDataMode selection
        GOKBUT.Enabled = False
        ' These resets apply in every mode, including any mode not listed in the Select below.
        CANCELBUT.Enabled = False
        RunoffGrid.Enabled = False
        BackScale = False
        BackScaleMove = False
        Dim FullString As String = String.Empty
        Dim L As Short
        Select Case m_DataMode
            Case EnumDataMode.Plan
                ANGLEPANEL.Visible = True
                ZOOMBUT.Enabled = True
                ZOOMOUTBUT.Enabled = True
                REDRAW.Enabled = True
                MNUPLANVIEW.Enabled = True
                XCORD.Visible = True
                YCORD.Visible = True
                DNLNTXT.Text = String.Empty
                DNLNTXT.Enabled = False
                DNLNApplyBut.Enabled = False
                DeflAngle.Text = String.Empty
                Length.Text = String.Empty
                Annotate.Enabled = True
                FontBut.Enabled = False
                ' Both redraw controls are enabled when either a DXF or an XML background is
                ' loaded.
                _REDRAWDXF_0.Enabled = DXFBackOn Or XMLBackOn : _REDRAWDXF_1.Enabled = _REDRAWDXF_0.Enabled
                If DXFBackOn Then
                    ' Lengthens the prefix of the title plus ".dxf" one character at a time until
                    ' its text width reaches 90% of the panel width (converted from pixels to
                    ' twips). An empty title skips the loop and leaves FullString empty.
                    For L = 1 To Len(DXFBACKTITLE)
                        FullString = Microsoft.VisualBasic.Left(DXFBACKTITLE, L) & ".dxf"
                        If PlanPic.TextWidth(FullString) >= (VB6Compatability.PixelsToTwipsX(DXFPanel.Width) * 0.9) Then Exit For
                    Next
                    ' In the DXF case the panel shows the full title; the measured FullString is
                    ' not used.
                    DXFPanel.Visible = True
                    DXFPanel.Text = DXFBACKTITLE
                ElseIf XMLBackOn Then
                    ' In the XML case the panel shows the trimmed prefix with ".dxf" added, so a
                    ' long name is cut to fit the panel.
                    For L = 1 To (Len(XMLFileTitle))
                        FullString = Microsoft.VisualBasic.Left(XMLFileTitle, L) & ".dxf"
                        If PlanPic.TextWidth(FullString) >= (VB6Compatability.PixelsToTwipsX(DXFPanel.Width) * 0.9) Then Exit For
                    Next
                    DXFPanel.Visible = True
                    DXFPanel.Text = FullString
                Else
                    DXFPanel.Visible = False
                    DXFPanel.Text = String.Empty
                End If
            ' Lines and Inlets turn off the plan-view tools in the same way and differ only in
            ' which grid gets the alternating-row setting.
            Case EnumDataMode.Lines
                ANGLEPANEL.Visible = False
                XCORD.Visible = False
                YCORD.Visible = False
                DELETEBUT.Enabled = True
                ZOOMBUT.Enabled = False
                ZOOMOUTBUT.Enabled = False
                REDRAW.Enabled = False
                MNUPLANVIEW.Enabled = False
                DXFPanel.Visible = False
                TDBGrid1.AlternatingRows = GridRowAlt
            Case EnumDataMode.Inlets
                ANGLEPANEL.Visible = False
                XCORD.Visible = False
                YCORD.Visible = False
                DELETEBUT.Enabled = True
                ZOOMBUT.Enabled = False
                ZOOMOUTBUT.Enabled = False
                REDRAW.Enabled = False
                MNUPLANVIEW.Enabled = False
                XCORD.Visible = False
                YCORD.Visible = False
                DXFPanel.Visible = False
                TDBGrid2.AlternatingRows = GridRowAlt
            ' Results mode turns off all editing menus and buttons, so EditLine and the grids
            ' cannot change data while reports are shown.
            Case EnumDataMode.Results
                MNUPLANVIEW.Enabled = False
                XCORD.Visible = False
                YCORD.Visible = False
                MNUEDL.Enabled = False
                MNUDEL.Enabled = False
                MNUIns.Enabled = False
                MNURENUM.Enabled = False
                MNUSETCORDS.Enabled = False
                MNUAdd.Enabled = False
                MNUIns.Enabled = False
                EDITBUT.Enabled = False
                DELETEBUT.Enabled = False
                DXFPanel.Visible = False
                ' The order button is enabled only for report types 0, 1, 2, 4 and 6.
                Select Case RepType
                    Case 0, 1, 2, 4, 6 : OrderBut.Enabled = True
                    Case Else : OrderBut.Enabled = False
                End Select
                ' The alternate row colour of the results grid switches between a light green and
                ' a pale cream, depending on GridRowAlt.
                If GridRowAlt Then
                    Grid.BackColorAlternate = System.Drawing.ColorTranslator.FromOle(RGB(215, 255, 215))
                Else
                    Grid.BackColorAlternate = System.Drawing.ColorTranslator.FromOle(RGB(255, 255, 235))
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Does nothing in Results mode or while JustStarting is set.
    ''' </summary>
    Public Sub EditLine()   'begin modifying selected LINE
        If Not m_DataMode = EnumDataMode.Results Then
            If JustStarting Then Exit Sub
            ' In the add modes, SETSEL works as a one-shot skip flag: when it is nonzero,
            ' SetSelected is skipped once and the flag is then cleared.
            If currentMenuMode = MenuMode.ADD Or currentMenuMode = MenuMode.ADDFIRST Then
                If SETSEL = 0 Then SetSelected()
                SETSEL = 0
            Else
                ' Any mode other than the add modes becomes EDIT, and OK and Cancel are enabled so
                ' the edit can be confirmed or dropped.
                currentMenuMode = MenuMode.EDIT
                EditButtonSet()
                GOKBUT.Enabled = True
                CANCELBUT.Enabled = True
                ' The undo snapshot is taken only while EDITBUT is still enabled. Because it is
                ' disabled just below, another call in the same edit session does not overwrite
                ' the snapshot taken before the first change.
                If EDITBUT.Enabled = True Then
                    UndoTemp()
                    MNUUNDO.Enabled = True
                    MNUUNDO.Text = My.Resources.mainmenu_Undo_Edit
                End If
                ' EDITBUT stays off until InletGrid runs again outside the add modes and
                ' re-enables it when rows exist.
                EDITBUT.Enabled = False
                If SETSEL = 0 Then SetSelected()
                SETSEL = 0
            End If
        End If
    End Sub
End Class
