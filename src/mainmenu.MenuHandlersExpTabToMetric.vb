' Handles the main control's menu commands: exporting the results grid as tab-delimited text, and
' setting which File and Line menu items are enabled from the line count, the selected line and
' the data mode. It also covers plan colours, display toggles, the decimal format for line values,
' help, the manual, inserting a line or junction, and switching to SI units. The handlers share
' form-level state: LOP (number of lines), EL (selected line), m_DataMode, currentMenuMode and the
' parallel per-line arrays indexed by line number. Most handlers finish by calling
' mainmenu_Activated or DrawPlan so the screen reflects the new state.
Imports C1.Win.C1FlexGrid

Partial Public Class mainmenu
    Inherits System.Windows.Forms.UserControl
    Public WithEvents MNUAdd As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNUEDL As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNUDialog As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents EDTPLOT As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNUPROF As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNUIns As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNUINSJ As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNURENUM As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNUSETCORDS As System.Windows.Forms.ToolStripMenuItem
#Region "Export Data"
    ''' <summary>
    ''' Asks for a target file, removes CR and LF characters from the header cells, then saves the
    ''' grid including fixed cells as tab-delimited text; save errors are shown in a message box
    ''' rather than raised.
    ''' </summary>
    Public Sub MNUEXPTAB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUEXPTAB.Click
        CMDialog1Save.FileName = String.Empty
        ' From here on, runtime errors do not stop the handler; Err is cleared before SaveGrid and
        ' checked after it.
        On Error Resume Next
        CMDialog1Save.Title = My.Resources.mainmenu_Export_grid_as_tab_delimited_file
        CMDialog1Save.Filter = My.Resources.mainmenu__txt_Files____txt_Filter
        CMDialog1Save.FilterIndex = 1
        CMDialog1Save.DefaultExt = "txt"
        If CMDialog1Save.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
            On Error GoTo 0
            Exit Sub
        End If
        If Err.Number = 32755 Then
            GoTo EndMNUEXPTAB
        End If
        If CMDialog1Save.FileName = String.Empty Then
            On Error GoTo 0
            Exit Sub
        End If

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        ' Zeroing FixedCols and selecting row 0 lets the loop below reach every header cell
        ' through Col and Text.
        Grid.FixedCols = 0
        CType(Grid, C1FlexGridBase).Row = 0

        Dim I, J As Short
        Dim Ys() As String
        ' Splitting on both CR and LF and then joining the pieces drops every line break, so each
        ' header stays on one line of the text file: "Flow" CR LF "Q" splits into "Flow", "", "Q"
        ' and is rewritten as "FlowQ".
        Dim Splitter(1) As Char : Splitter(0) = ControlChars.Cr : Splitter(1) = ControlChars.Lf
        ' Redraw stays off while cells are rewritten one by one and is turned back on before
        ' saving.
        Grid.Redraw = C1.Win.C1FlexGrid.Classic.RedrawSettings.[False]
        For I = 0 To Grid.Cols - 1
            CType(Grid, C1FlexGridBase).Col = I
            'REMOVE LINE FEED ...etc
            Ys = Grid.Text.Split(Splitter)
            Grid.Text = "" : For J = 0 To Ys.Length - 1 : Grid.Text += Ys(J) : Next
        Next
        ' HDS results have a second header row, which is cleaned the same way.
        If RepType = Report.HDSResult Then
            CType(Grid, C1FlexGridBase).Row = 1
            For I = 0 To Grid.Cols - 1
                CType(Grid, C1FlexGridBase).Col = I
                'REMOVE LINE FEED ...etc
                Ys = Grid.Text.Split(Splitter)
                Grid.Text = "" : For J = 0 To Ys.Length - 1 : Grid.Text += Ys(J) : Next
            Next
        End If
        Grid.Redraw = C1.Win.C1FlexGrid.Classic.RedrawSettings.[True]
        ' Clearing here means the check after SaveGrid reports only a save failure, not earlier
        ' ignored errors.
        Err.Clear()
        CType(Grid, C1FlexGridBase).SaveGrid(CMDialog1Save.FileName, C1.Win.C1FlexGrid.FileFormatEnum.TextTab, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
        If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Exclamation)
' Reached after saving and from the error 32755 jump; restores normal error handling and the
' cursor, then calls ResultsSet.
EndMNUEXPTAB:
        On Error GoTo 0
        Me.Cursor = System.Windows.Forms.Cursors.Default
        ResultsSet()
    End Sub

#End Region
    ''' <summary>
    ''' Sets File menu item states as the menu opens and leaves them untouched during edit or add
    ''' modes. Later tests override earlier ones: Print ends up following PRINTBUT.Enabled alone,
    ''' and Export Grid follows the Results mode alone, even when LOP is 0.
    ''' </summary>
    Public Sub MNUFILE_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUFILE.Click
        If currentMenuMode = MenuMode.EDIT Or currentMenuMode = MenuMode.ADD Or currentMenuMode = MenuMode.ADDFIRST Then Exit Sub '*** VERSION 1.6.2

        MNUSAVE.Enabled = True
        MNUSAVAS.Enabled = True
        MNUExportTo.Enabled = True
        MNUPRINT.Enabled = True '*** VERSION 1.6.2
        MNUEXPGRID.Enabled = True

        ' Save needs an existing file name; Save As still works.
        If FILN = String.Empty Then
            MNUSAVE.Enabled = False
        End If
        If LOP = 0 Then
            MNUSAVAS.Enabled = False
            MNUExportTo.Enabled = False
            MNUPRINT.Enabled = False '*** VERSION 1.6.2
            MNUEXPGRID.Enabled = False
        End If
        If PRINTBUT.Enabled Then
            MNUPRINT.Enabled = True '*** VERSION 1.6.2
        Else
            MNUPRINT.Enabled = False '*** VERSION 1.6.2
        End If
        If m_DataMode = EnumDataMode.Results Then
            MNUEXPGRID.Enabled = True
        Else
            MNUEXPGRID.Enabled = False
        End If
        If m_DataMode = EnumDataMode.Plan Then
            MNUEXPORT.Enabled = True
            MNUDXFIN.Enabled = True
            MNUDXFBACK.Enabled = True
        Else
            MNUEXPORT.Enabled = False
            MNUDXFIN.Enabled = False
            MNUDXFBACK.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' The colour is stored as an OLE integer, so it is converted for the dialog and back
    ''' afterwards. The dialog result is not checked, so Cancel reassigns the preset colour and
    ''' redraws; an error jumps past the update.
    ''' </summary>
    Public Sub MNUFORE_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUFORE.Click
        CMDialog1Color.Color = System.Drawing.ColorTranslator.FromOle(LineColor)
        On Error GoTo CSL
        CMDialog1Color.ShowDialog()
        LineColor = System.Drawing.ColorTranslator.ToOle(CMDialog1Color.Color)
        DrawPlan()
CSL:
    End Sub
    Public Sub MNUFOREINL_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUFOREINL.Click
        CMDialog1Color.Color = System.Drawing.ColorTranslator.FromOle(InlColor)
        On Error GoTo CSL2
        CMDialog1Color.ShowDialog()
        InlColor = System.Drawing.ColorTranslator.ToOle(CMDialog1Color.Color)
        DrawPlan()
CSL2:
    End Sub
    ''' <summary>
    ''' Flips the check mark, stores it in GridRowAlt and refreshes through mainmenu_Activated so
    ''' the grid picks up the new shading.
    ''' </summary>
    Public Sub MNUGridRowAlt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUGridRowAlt.Click
        If MNUGridRowAlt.Checked Then
            MNUGridRowAlt.Checked = False
        Else
            MNUGridRowAlt.Checked = True
        End If
        GridRowAlt = MNUGridRowAlt.Checked
        mainmenu_Activated() '*** VERSION 1.6.2
    End Sub
    Public Sub MNUHELPCONTENTS_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUHELPContents.Click

        ShowHelp(Me.Handle, 0)

    End Sub
    ''' <summary>
    ''' The eastern and western IDF dialogs are offered only in US Customary units; when GoMetric is
    ''' set, a message is shown instead.
    ''' </summary>
    Public Sub MNUIDFEAST_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUIDFEAST.Click
        If GoMetric = True Then
            GoTo NE45
        End If
        IDFH35.ShowDialog()
        Exit Sub
NE45:
        Msg = My.Resources.mainmenu_This_method_applicable_in_US_Customary_units_only_
        MsgBox(Msg, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, My.Resources.mainmenu_Information)
    End Sub
    Public Sub MNUIDFED_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUIDFED.Click
        IDFCOEFF.ShowDialog()

    End Sub
    Public Sub MNUIDFWEST_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUIDFWEST.Click
        If GoMetric = True Then
            GoTo N44
        End If
        IDFWEST.ShowDialog()
        Exit Sub
N44:
        Msg = My.Resources.mainmenu_This_method_applicable_in_US_Customary_units_only_
        MsgBox(Msg, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, My.Resources.mainmenu_Information)
    End Sub
    ''' <summary>
    ''' GutterLines follows the check mark; the plan is redrawn only when it is the current view.
    ''' </summary>
    Public Sub MNUINLETON_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUINLETON.Click
        If MNUINLETON.Checked Then
            MNUINLETON.Checked = False
            GutterLines = False
        Else
            MNUINLETON.Checked = True
            GutterLines = True
        End If
        If m_DataMode = EnumDataMode.Plan Then
            DrawPlan()
        End If
    End Sub
    ''' <summary>
    ''' Inserts a line after EL by shifting lines EL+1..LOP up one slot. A normal insert adds a
    ''' blank line draining to EL and selects it. A junction insert splits EL into a downstream half
    ''' (EL, the new junction) and an upstream half (EL+1), each half as long. Either way it then
    ''' opens the editor on EL.
    ''' </summary>
    Public Sub MNUINS_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUIns.Click
        UndoTemp()
        Dim I, c As Short
        Dim H, R As Single
        For I = EL + 1 To LOP
            If DNSLN(I) = 0 And I > 1 Then
                c = 0
            Else
                c = 1
            End If
            If DNSLN(I) >= EL Then : DNSLN(I) = DNSLN(I) + c : End If
            If DNINL(I) >= EL Then : DNINL(I) = DNINL(I) + 1 : End If
        Next I

        Dim II As Short
        II = LOP + 1 'THE REFERENCE LINE
        ReDim Preserve BEARING(II)
        ReDim Preserve XCRD(II)
        ReDim Preserve YCRD(II)
        ReDim Preserve XCRDD(II)
        ReDim Preserve YCRDD(II)
        ReDim Preserve LXC(II)
        ReDim Preserve LYC(II)
        ' Start point for the inserted line, read before any shifting: EL's own start if EL is an
        ' outlet line, otherwise the start of the line after EL.
        If DNSLN(EL) = 0 And EL > 0 Then
            R = CSng(XCRDD(EL))
            H = CSng(YCRDD(EL))
        Else
            R = CSng(XCRDD(EL + 1))
            H = CSng(YCRDD(EL + 1))
        End If

        ' Copies from the top down, so each slot is read before being overwritten; afterwards slot
        ' EL+1 duplicates EL.
        Dim III As Short
        III = II
        Do While III >= EL + 1
            CopyData(III, III - 1) 'DOWSTREAM OF LOP INSERTED
            III = III - 1
        Loop
        III = EL + 1
        ' A normal insert blanks the duplicate but keeps its n-value; a junction insert keeps the
        ' full copy as the upstream half.
        If Not ImInsertingAJunction Then
            SetEmptyData(III)
            NVC(III) = NVC(EL)
        End If
        ' The line in slot EL+1 drains into EL whichever kind of insert it is.
        DNSLN(III) = EL : DNINL(III) = EL 'BUT THE INTERLAL LINE FLG STAYS TO BE FLAGGED IF ITS A JUNCTION

        LOP = LOP + 1
        ' For a junction, EL still indexes the original slot, which becomes the new downstream
        ' half; the inlet and structure data move to EL+1 below.
        If Not ImInsertingAJunction Then EL = EL + 1 'ITS NOT A JUNCTION LINE EL GOES TO THE NEW LINE JUST INSERTED

        'lets first trap NORMAL LINE INSERTION
        If ImInsertingAJunction Then
            ' The junction at EL is reset to a default structure, zero flows and areas, user Tc,
            ' and cleared sheet, shallow and channel flow terms for all three segments.
            INLTYPE(EL + 1) = INLTYPE(EL)
            INLTYPE(EL) = 0
            Nb(EL + 1) = Nb(EL)
            StrType(EL) = StructureType.StormApp_Cir : StrLen(EL) = DStrLen : StrWid(EL) = DStrWid
            DQ(EL) = 0 : DA1(EL) = 0 : DA2(EL) = 0 : DA3(EL) = 0
            RC(EL) = 0 : A(EL) = 0 : INTM(EL) = 0 : TcMethod(EL) = TcMethodType.StormApp_User
            Dim T As Short
            For T = 1 To 3            'INITIALISE THE CHANNEL VARIABLES IF ANY
                SHEETNV(EL, T) = 0
                SHEETFL(EL, T) = 0
                SHEETPRECIP(EL, T) = 0
                SHEETSLOPE(EL, T) = 0
                SHALLOWFL(EL, T) = 0
                SHALLOWSLOPE(EL, T) = 0
                SHALLOWVEL(EL, T) = ShallowVelType.NONE
                CHANNELAREA(EL, T) = 0
                CHANNELWP(EL, T) = 0
                CHANNELSLOPE(EL, T) = 0
                CHANNELNV(EL, T) = 0
                CHANNELFL(EL, T) = 0 '*** VERSION 1.6.2
            Next
            LTYPE(EL + 1) = LTYPE(EL)
            ' Both halves get the same length: RLC(EL) is halved and copied to
            ' EL + 1.
            RLC(EL) = RLC(EL) * 0.5 '*** V 1.6 METRIC *** 06/03/08 - CUT THE LINE IN TWO
            RLC(EL + 1) = RLC(EL)
            ' The upstream half keeps the old inlet ID plus a suffix, and the junction gets the
            ' "New" inlet ID.
            LID(EL + 1) = LID(EL) & My.Resources.mainmenu__2_Brackets
            INLID(EL + 1) = INLID(EL)
            INLID(EL) = My.Resources.mainmenu_New
            SLINV(EL + 1) = SLINV(EL)
            PRISE(EL + 1) = PRISE(EL)
            ' ANG of 0 keeps the upstream half on the same bearing as the junction half.
            ANG(EL + 1) = 0.0#
            PSPAN(EL + 1) = PSPAN(EL)
            'ADD CABOOSE
            If EL > 0 Then NVC(EL) = NVC(DNSLN(EL))
            If NVC(EL) = 0 Then NVC(EL) = DPipeNv
        Else
            AssignDefaults()
            ' Default length is converted by SIFeet, so it follows the current unit system.
            RLC(EL) = DefaultLength * SIFeet '*** V 1.6 METRIC *** 06/03/08
            LID(EL) = My.Resources.mainmenu_Inserted_Line
        End If
        'THE JUNCTION DEFFAULT DATA WITH ANGLE AS FAR AS I KNOW IS 0
        XCRDD(EL) = R
        YCRDD(EL) = H
        LineNo = CShort(EL)
        ' The bearing adds the line's angle to its downstream line's bearing. The end point is
        ' then projected from the start with the Y component negated: bearing 90 and length 50
        ' give an X end about equal to the start and a Y end 50 below it.
        BEARING(LineNo) = BEARING(DNSLN(LineNo)) + ANG(LineNo)
        XCRD(LineNo) = XCRDD(LineNo) + RLC(LineNo) * System.Math.Cos(BEARING(LineNo) * PI / 180)
        YCRD(LineNo) = YCRDD(LineNo) + RLC(LineNo) * System.Math.Sin(BEARING(LineNo) * PI / 180) * (-1)
        PlanAng = True
        ' ADD mode is set before the menu refresh and Edit, and EDIT mode is set after Edit
        ' returns.
        currentMenuMode = MenuMode.ADD
        mainmenu_Activated()
        EL = LineNo : EDITBUT.Enabled = True : currentMenuMode = MenuMode.ADD
        Tab1.Focus()
        Edit()
        currentMenuMode = MenuMode.EDIT
        If SoundEffects Then
            If ImInsertingAJunction Then
                Call sndPlaySound(AppRootFolder & "\InsJunct.wav", 1)
            Else
                Call sndPlaySound(AppRootFolder & "\AddLine.wav", 1)
            End If
        End If
        ' UndoTemp ran before any array changed, which is the state Undo Insert is offered
        ' against.
        INeedSaved = True
        MNUUNDO.Enabled = True
        MNUUNDO.Text = My.Resources.mainmenu_Undo_Insert
        LOPBACKUP = -2
    End Sub
    ''' <summary>
    ''' Setting the flag makes MNUINS_Click split the selected line instead of adding a blank one.
    ''' </summary>
    Public Sub MNUINSJ_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUINSJ.Click
        ImInsertingAJunction = True
        MNUINS_Click(MNUIns, New System.EventArgs())
    End Sub
    ''' <summary>
    ''' Sets Line menu states. Later blocks override earlier ones: reaching Max lines or being in
    ''' Results disables add and insert, and with no selected line delete, edit and renumber are
    ''' disabled. Set Coordinates stays available with no lines, or with lines and a selected line,
    ''' outside Results.
    ''' </summary>
    Public Sub MNULINE_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNULine.Click
        If LOP = 0 Then
            MNUEDL.Enabled = False
            MNUDialog.Enabled = False
            MNUDEL.Enabled = False
            MNUIns.Enabled = False : MNUINSJ.Enabled = False
            EDTPLOT.Enabled = False
            MNURENUM.Enabled = False
            MNUPROF.Enabled = False
            MNUSETCORDS.Enabled = True
        ElseIf m_DataMode = EnumDataMode.Results Then
            MNUEDL.Enabled = False
            MNUDEL.Enabled = False
            MNUIns.Enabled = False : MNUINSJ.Enabled = False
            MNURENUM.Enabled = False
            MNUSETCORDS.Enabled = False
        Else
            MNUEDL.Enabled = True
            MNUDialog.Enabled = True
            MNUDEL.Enabled = True
            MNUIns.Enabled = True : MNUINSJ.Enabled = True
            EDTPLOT.Enabled = True
            MNURENUM.Enabled = True
            MNUSETCORDS.Enabled = True
            MNUPROF.Enabled = True
        End If
        If LOP >= Max Or m_DataMode = EnumDataMode.Results Then
            MNUAdd.Enabled = False
            MNUIns.Enabled = False : MNUINSJ.Enabled = False
        Else
            MNUAdd.Enabled = True
        End If
        If EL = 0 Then
            MNUDEL.Enabled = False
            MNUEDL.Enabled = False
            MNURENUM.Enabled = False
        End If
        If EL = 0 And LOP > 0 Then
            MNUSETCORDS.Enabled = False
        End If
    End Sub
    Public Sub MNULine0Dec_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNULine0Dec.Click
        ' LineFormat is the number format for line values; after the refresh, exactly one of the
        ' four decimal items is left checked.
        LineFormat = "0"
        mainmenu_Activated()
        MNULine0Dec.Checked = True
        MNULine1Dec.Checked = False
        MNULine2Dec.Checked = False
        MNULine3Dec.Checked = False
    End Sub
    Public Sub MNULine1Dec_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNULine1Dec.Click
        LineFormat = "0.0"
        mainmenu_Activated()
        MNULine0Dec.Checked = False
        MNULine1Dec.Checked = True
        MNULine2Dec.Checked = False
        MNULine3Dec.Checked = False
    End Sub
    Public Sub MNULine2Dec_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNULine2Dec.Click
        LineFormat = "0.00"
        mainmenu_Activated()
        MNULine0Dec.Checked = False
        MNULine1Dec.Checked = False
        MNULine2Dec.Checked = True
        MNULine3Dec.Checked = False
    End Sub
    Public Sub MNULine3Dec_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNULine3Dec.Click
        LineFormat = "0.000"
        mainmenu_Activated()
        MNULine0Dec.Checked = False
        MNULine1Dec.Checked = False
        MNULine2Dec.Checked = False
        MNULine3Dec.Checked = True
    End Sub
#Region "Manual Help"
    ''' <summary>
    ''' Opens the PDF user guide from the application folder with the browser path read from the
    ''' registry App Paths key; a missing or empty value does nothing, and any exception is
    ''' swallowed.
    ''' </summary>
    Public Sub MNUMANUAL_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim PathName As String = My.Application.Info.DirectoryPath & "\Storm_Sewers.pdf"
        Dim RegKey As String = Nothing
        If Not System.IO.File.Exists(PathName) Then
            MsgBox(My.Resources.mainmenu_UserGuide_not_exist, MsgBoxStyle.Information, My.Resources.StormApp_Warning)
            Exit Sub
        End If
        Try
            RegKey = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\IEXPLORE.EXE", "", Nothing)
            If RegKey <> Nothing And RegKey <> String.Empty Then
                Shell(RegKey & " """ & PathName & """", AppWinStyle.NormalFocus)
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region
    ''' <summary>
    ''' Does nothing if SI units are already selected. Existing lines need confirmation, because
    ''' CONVERT changes the stored data. HDS5 is turned off together with the unit switch.
    ''' </summary>
    Public Sub MNUMETRIC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUMETRIC.Click
        If MNUMETRIC.Checked Then Exit Sub
        If LOP > 0 Then
            Msg = My.Resources.mainmenu_Convert_data_
            Beep()
            If MsgBox(Msg, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.mainmenu_Switch_to_SI_Units) <> MsgBoxResult.Yes Then Exit Sub
        End If
        MNUENGLISH.Checked = False : MNUMETRIC.Checked = True : GoMetric = True : HDS5 = False
        CONVERT()

    End Sub
End Class
