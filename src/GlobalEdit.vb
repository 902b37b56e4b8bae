Option Strict Off
Option Explicit On

Friend Class GlobalEdit
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Inclusive line range used by the loops in Process. Only OKButton_Click sets it, just before
    ''' it calls Process.
    ''' </summary>
    Dim FromLineNo, ToLineNo As Short
    ''' <summary>
    ''' Caption chosen in Load. OKButton_Click compares it with the unavailable text to decide
    ''' whether any edit can run.
    ''' </summary>
    Dim ControlsName As String

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Create local control arrays
        Label1 = New List(Of Label)
        ' Label1 is a list of the designer labels, so they can be reached by index in the order
        ' added.
        Label1.Add(_Label1_0)
        Label1.Add(_Label1_1)

    End Sub
    ''' <summary>
    ''' Keys must match the Case labels in Process. A key missing here gets the unavailable text,
    ''' which disables the range lists and makes OK skip Process, even if Process has a branch for
    ''' it.
    ''' </summary>
    Private Function DataName() As String
        Select Case GlobalControl
            Case "LineID"
                DataName = My.Resources.Resources.StormApp_Line_ID
            Case "LineLength"
                DataName = My.Resources.Resources.StormApp_Line_Length
            Case "KnownQ"
                DataName = My.Resources.Resources.StormApp_Known_Q
            Case "DA"
                DataName = My.Resources.Resources.StormApp_Drainage_Area
            Case "C"
                DataName = My.Resources.Resources.GlobalEdit_Runoff_Coefficient
            Case "Inltime"
                DataName = My.Resources.Resources.StormApp_Inlet_Time
            Case "INVDN"
                DataName = My.Resources.Resources.GlobalEdit_Downstream_Invert_Elev_
            Case "SINV"
                DataName = My.Resources.Resources.GlobalEdit_Slope_of_Invert
            Case "INVUP"
                DataName = My.Resources.Resources.GlobalEdit_Upstream_Invert_Elev_
            Case "Rise"
                DataName = My.Resources.Resources.GlobalEdit_Line_Rise
            Case "PType"
                DataName = My.Resources.Resources.StormApp_Line_Type
            Case "Span"
                DataName = My.Resources.Resources.GlobalEdit_Line_Span
            Case "NValue"
                DataName = My.Resources.Resources.GlobalEdit_Pipe_n_value
            Case "JLC"
                DataName = My.Resources.Resources.StormApp_Junction_Loss_Coefficient
            Case "NGElev1"
                DataName = My.Resources.Resources.GlobalEdit_Ground_Rim_Elevation_Downstream
            Case "NGElev"
                DataName = My.Resources.Resources.GlobalEdit_Ground_Rim_Elevation_Upstream
            Case "INLETIDTXT"
                DataName = My.Resources.Resources.GlobalEdit_Inlet_Id
            Case "JTYPEI"
                DataName = My.Resources.Resources.StormApp_Junction_Type
            Case "GRADE"
                DataName = My.Resources.Resources.GlobalEdit_Inlet_Location_on_Grade
            Case "SAG"
                DataName = My.Resources.Resources.GlobalEdit_Inlet_Location_on_Sag
            Case "CURBLENTXT"
                DataName = My.Resources.Resources.GlobalEdit_Curb_Inlet_Length
            Case "THROATHTTXT"
                DataName = My.Resources.Resources.GlobalEdit_Throat_Height
            Case "OPENAREATXT"
                DataName = My.Resources.Resources.GlobalEdit_Grate_Opening_Area
            Case "GWIDTHTXT"
                DataName = My.Resources.Resources.GlobalEdit_Width_of_Grate
            Case "GLENGTHTXT"
                DataName = My.Resources.Resources.GlobalEdit_Length_of_Grate
            Case "CAPTXT"
                DataName = My.Resources.Resources.GlobalEdit_Known_Capacity
            Case "CSlopeSx"
                DataName = My.Resources.Resources.GlobalEdit_Cross_slope__Sx
            Case "CSlopeSw"
                DataName = My.Resources.Resources.GlobalEdit_Cross_slope__Sw
            Case "DEPRESSEDTXT"
                DataName = My.Resources.Resources.GlobalEdit_Inlet_Local_Depression
            Case "GWidth"
                DataName = My.Resources.Resources.StormApp_Gutter_Width
            Case "GSlope"
                DataName = My.Resources.Resources.GlobalEdit_Long__Gutter_Slope
            Case "GUTTERN"
                DataName = My.Resources.Resources.GlobalEdit_N_value_of_Gutter
            Case "StrShape"
                DataName = My.Resources.Resources.GlobalEdit_Structure_Shape
            Case "StrLength"
                DataName = My.Resources.Resources.GlobalEdit_Structure_Length
            Case "StrWidth"
                DataName = My.Resources.Resources.GlobalEdit_Structure_Width
            Case Else
                DataName = My.Resources.Resources.GlobalEdit_Unavailable_for_this_Item_
        End Select

    End Function
    ''' <summary>
    ''' Each branch loops over FromLineNo..ToLineNo inclusive and overwrites that line's entry with
    ''' the number HHVal returns for the Dialog text. The branches below also keep related values in
    ''' step.
    ''' </summary>
    Private Sub Process()
        Dim L As Short
        Select Case GlobalControl
            Case "LineID"
                For L = FromLineNo To ToLineNo
                    LID(L) = Dialog.LineID.Text
                Next
            Case "LineLength"
                For L = FromLineNo To ToLineNo
                    RLC(L) = HHVal(Dialog.LineLength.Text)
                Next
            Case "KnownQ"
                For L = FromLineNo To ToLineNo
                    DQ(L) = HHVal(Dialog.KnownQ.Text)
                Next
            Case "DA"
                For L = FromLineNo To ToLineNo
                    A(L) = HHVal(Dialog.DA.Text)
                Next
            Case "C"
                For L = FromLineNo To ToLineNo
                    RC(L) = HHVal(Dialog.C.Text)
                Next
            Case "Inltime"
                For L = FromLineNo To ToLineNo
                    INTM(L) = HHVal(Dialog.Inltime.Text)
                Next
            Case "INVDN"
                For L = FromLineNo To ToLineNo
                    ' A leading plus or subtraction sign makes the entry an offset added to the
                    ' current downstream invert; any other first character sets the invert
                    ' outright.
                    Dim LeftSign = Strings.Left(Dialog.INVDN.Text, 1)
                    If LeftSign = My.Resources.StormApp_Plus Then
                        INVD(L) = INVD(L) + HHVal(Dialog.INVDN.Text)
                    ElseIf LeftSign = My.Resources.StormApp_Subtraction_Sign Then
                        INVD(L) = INVD(L) + HHVal(Dialog.INVDN.Text)
                    Else
                        INVD(L) = HHVal(Dialog.INVDN.Text)
                    End If
                    ' Slope is kept as rise over length. For example, INVU 102, INVD 100 and RLC
                    ' 200 give 0.01.
                    SLINV(L) = (INVU(L) - INVD(L)) / RLC(L)
                Next
            Case "SINV"
                For L = FromLineNo To ToLineNo
                    ' The entry is scaled by 0.01. The downstream invert stays fixed and the
                    ' upstream invert is moved to match. For example, 0.5 with INVD 100 and RLC
                    ' 200 gives SLINV 0.005 and INVU 101.
                    SLINV(L) = HHVal(Dialog.SINV.Text) * 0.01
                    INVU(L) = INVD(L) + SLINV(L) * RLC(L)
                Next
            Case "INVUP"
                For L = FromLineNo To ToLineNo
                    ' Same sign rule as the downstream invert, applied to INVU, and the slope is
                    ' then recomputed from both inverts.
                    Dim LeftSign = Strings.Left(Dialog.INVUP.Text, 1)
                    If LeftSign = My.Resources.StormApp_Plus Then
                        INVU(L) = INVU(L) + HHVal(Dialog.INVUP.Text)
                    ElseIf LeftSign = My.Resources.StormApp_Subtraction_Sign Then
                        INVU(L) = INVU(L) + HHVal(Dialog.INVUP.Text)
                    Else
                        INVU(L) = HHVal(Dialog.INVUP.Text)
                    End If
                    SLINV(L) = (INVU(L) - INVD(L)) / RLC(L)
                Next
            Case "Rise"
                For L = FromLineNo To ToLineNo
                    ' The entry is divided by InchPerFt before storing. If the Dialog line type
                    ' reads circular, span is set equal to rise. This uses the Dialog's type text,
                    ' not each line's own LTYPE.
                    PRISE(L) = HHVal(Dialog.Rise.Text) / InchPerFt
                    If Dialog.PType.Text = My.Resources.StormApp_Cir Then PSPAN(L) = PRISE(L)
                Next
            Case "PType"
                For L = FromLineNo To ToLineNo
                    ' The list index is shifted by one to give the enum value. Any result other
                    ' than the circular, elliptical or box members falls back to circular.
                    LTYPE(L) = CType(Dialog.PType.SelectedIndex + 1, LineType)
                    If Not (LTYPE(L) = LineType.StormApp_Cir) And Not (LTYPE(L) = LineType.StormApp_Ell) And Not (LTYPE(L) = LineType.StormApp_Box) Then LTYPE(L) = LineType.StormApp_Cir
                Next
            Case "Span"
                For L = FromLineNo To ToLineNo
                    ' Mirror of the Rise branch: span is converted by InchPerFt, and rise follows
                    ' span when the Dialog type is circular.
                    PSPAN(L) = HHVal(Dialog.Span.Text) / InchPerFt
                    If Dialog.PType.Text = My.Resources.StormApp_Cir Then PRISE(L) = PSPAN(L)
                Next
            Case "NValue"
                For L = FromLineNo To ToLineNo
                    NVC(L) = HHVal(Dialog.NValue.Text)
                Next
            Case "JLC"
                For L = FromLineNo To ToLineNo
                    JL(L) = HHVal(Dialog.JLC.Text)
                Next
            Case "NGElev1"
                For L = FromLineNo To ToLineNo
                    GED(L) = HHVal(Dialog.NGElev1.Text)
                Next
            Case "NGElev"
                For L = FromLineNo To ToLineNo
                    GE(L) = HHVal(Dialog.NGElev.Text)
                Next
            Case "INLETIDTXT"
                For L = FromLineNo To ToLineNo
                    INLID(L) = Dialog.INLETIDTXT.Text
                Next
            Case "JTYPEI"
                For L = FromLineNo To ToLineNo
                    ' The list index itself is stored, with no offset, unlike PType and StrShape.
                    INLTYPE(L) = Dialog.JTYPEI.SelectedIndex
                Next
            Case "GRADE"
                For L = FromLineNo To ToLineNo
                    ' GRADE and SAG take no entry; they only set the flag to 0 (on grade) or 1 (in
                    ' sag).
                    INLSAG(L) = 0
                Next
            Case "SAG"
                For L = FromLineNo To ToLineNo
                    INLSAG(L) = 1
                Next
            Case "CURBLENTXT"
                For L = FromLineNo To ToLineNo
                    INL(L) = HHVal(Dialog.CURBLENTXT.Text)
                Next
            Case "THROATHTTXT"
                For L = FromLineNo To ToLineNo
                    INTH(L) = HHVal(Dialog.THROATHTTXT.Text)
                Next
            Case "OPENAREATXT"
                For L = FromLineNo To ToLineNo
                    GAREA(L) = HHVal(Dialog.OPENAREATXT.Text)
                Next
            Case "GWIDTHTXT"
                For L = FromLineNo To ToLineNo
                    GTW(L) = HHVal(Dialog.GWIDTHTXT.Text)
                Next
            Case "GLENGTHTXT"
                For L = FromLineNo To ToLineNo
                    GTL(L) = HHVal(Dialog.GLENGTHTXT.Text)
                Next
            Case "CAPTXT"
                For L = FromLineNo To ToLineNo
                    INLCAP(L) = HHVal(Dialog.CAPTXT.Text)
                Next
            Case "CSlopeSx"
                For L = FromLineNo To ToLineNo
                    INSX(L) = HHVal(Dialog.CSlopeSx.Text)
                    ' For inlet types 7 and above, the Sw cross slope is set to the Sx value as
                    ' well.
                    If INLTYPE(L) >= 7 Then INSW(L) = INSX(L)
                Next
            Case "CSlopeSw"
                For L = FromLineNo To ToLineNo
                    INSW(L) = HHVal(Dialog.CSlopeSw.Text)
                Next
            Case "DEPRESSEDTXT"
                For L = FromLineNo To ToLineNo
                    DEPINL(L) = HHVal(Dialog.DEPRESSEDTXT.Text)
                    ' The depression is kept only for inlet types 1 to 3; type 0 and types above 3
                    ' get 0.
                    If INLTYPE(L) > 3 Or INLTYPE(L) = 0 Then DEPINL(L) = 0.0#
                Next
            Case "GWidth"
                For L = FromLineNo To ToLineNo
                    INGW(L) = HHVal(Dialog.GWidth.Text)
                Next
            Case "GSlope"
                For L = FromLineNo To ToLineNo
                    INGS(L) = HHVal(Dialog.GSlope.Text)
                Next
            Case "GUTTERN"
                For L = FromLineNo To ToLineNo
                    GUTTERNV(L) = HHVal(Dialog.GUTTERN.Text)
                    ' Values outside the range above 0 up to 1 are replaced by DGutterNv. For
                    ' example, both 0 and 1.5 become the default.
                    If GUTTERNV(L) <= 0.0# Or GUTTERNV(L) > 1.0# Then GUTTERNV(L) = DGutterNv

                Next
            Case "StrShape"
                For L = FromLineNo To ToLineNo
                    ' The list index is shifted by one before conversion to StructureType, as in
                    ' the PType branch.
                    StrType(L) = CType(Dialog.StrShape.SelectedIndex + 1, StructureType)
                Next
            Case "StrLength"
                For L = FromLineNo To ToLineNo
                    StrLen(L) = HHVal(Dialog.StrLength.Text)
                Next
            Case "StrWidth"
                For L = FromLineNo To ToLineNo
                    StrWid(L) = HHVal(Dialog.StrWidth.Text)
                Next
            Case Else
                ' Reached only for a key DataName also lacks, since Load and OK already block
                ' those. The message box title shows the raw GlobalControl key.
                Msg = My.Resources.GlobalEdit_Global_Edit_unavailable_for_this_item_
                MsgBox(Msg, MsgBoxStyle.Critical, GlobalControl)
        End Select
    End Sub

    Private Sub ALLBUT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ALLBUT.Click

        ' List item n holds line n+1, so index LOP - 1 is the last line and the full range 1..LOP
        ' is selected.
        FromLine.SelectedIndex = 0
        ToLine.SelectedIndex = LOP - 1
    End Sub
    Private Sub CancelButton_Renamed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelButton_Renamed.Click
        ' Closes with Cancel so the caller can tell that no arrays were changed.
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub GlobalEdit_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim L As Short
        ' Centres the form on the primary screen; BoundsSpecified.Location keeps the size
        ' unchanged.
        Me.SetBounds((Screen.PrimaryScreen.Bounds.Width - Me.Width) /2, (Screen.PrimaryScreen.Bounds.Height - Me.Height) /2, 0, 0, BoundsSpecified.Location)
        ControlsName = DataName()
        Me.Text = String.Format(My.Resources.GlobalEdit_Global_Edit__0_, ControlsName)
        FromLine.Items.Clear()
        ToLine.Items.Clear()
        For L = 1 To LOP
            ' Each item starts with the line number. OKButton_Click and ToLine_Leave read the
            ' range back from this leading number, so the item format must keep it first.
            FromLine.Items.Add(L.ToString("0") & My.Resources.StormApp_DotBlank & LID(L))
            ToLine.Items.Add(L.ToString("0") & My.Resources.StormApp_DotBlank & LID(L))
        Next
        ' Placeholder text shown until the user picks a line from each list.
        FromLine.Text = My.Resources.GlobalEdit_Please_choose_Ellipsis
        ToLine.Text = My.Resources.GlobalEdit_Please_choose_Ellipsis
        ' When the field cannot be edited, the range lists and the All button are disabled,
        ' leaving OK and Cancel as the only actions.
        If ControlsName = My.Resources.GlobalEdit_Unavailable_for_this_Item_ Then
            FromLine.Enabled = False
            ToLine.Enabled = False
            ALLBUT.Enabled = False
        Else
            FromLine.Enabled = True
            ToLine.Enabled = True
            ALLBUT.Enabled = True
        End If

    End Sub

    Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
        If ControlsName <> My.Resources.GlobalEdit_Unavailable_for_this_Item_ Then
            ' The range comes from the current text of the lists, not from SelectedIndex, so this
            ' depends on the number at the start of each item.
            FromLineNo = CShort(HHVal(FromLine.Text))
            ToLineNo = CShort(HHVal(ToLine.Text))
            ' Rejects a reversed range or a start line below 1. The form stays open with focus on
            ' FromLine so the range can be corrected.
            If HHVal(FromLine.Text) > HHVal(ToLine.Text) Or FromLineNo < 1 Then
                Msg = My.Resources.GlobalEdit_Invalid_range_of_lines_
                MsgBox(Msg, MsgBoxStyle.Critical, My.Resources.StormApp_Data_Error)
                FromLine.Focus()
                Exit Sub
            Else
                Process()
                Msg = My.Resources.GlobalEdit_Global_edit_complete_
                MsgBox(Msg, MsgBoxStyle.Information, My.Resources.GlobalEdit_Global_Edit)
            End If
        End If
        ' Closes with OK on both paths, including when the field was unavailable and Process never
        ' ran.
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    ''' <summary>
    ''' Only warns and returns focus when To is below From; it changes no values, and OKButton_Click
    ''' checks the range again.
    ''' </summary>
    Private Sub ToLine_Leave(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles ToLine.Leave

        If HHVal(ToLine.Text) < HHVal(FromLine.Text) Then
            Msg = My.Resources.StormApp_Invalid_Upstream_line_
            MsgBox(Msg, MsgBoxStyle.Critical, My.Resources.StormApp_Data_Error)
            ToLine.Focus()
            Exit Sub
        End If

    End Sub

End Class
