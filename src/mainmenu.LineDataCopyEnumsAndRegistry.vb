' Clears or duplicates one line's entry across many parallel module arrays indexed by line number,
' checks before a run that each line carries flow, declares the data and menu mode enums, and
' stores enum settings under a per-user registry key. SetEmptyData and CopyData touch the same set
' of arrays, so a cleared line and a copied line end up with the same fields set. The registry
' reader and writer use the same key path and value name, so a value written by one is read back
' by the other. Both wrap any failure in a new exception that names the failing step.
Option Strict Off
Option Explicit On
Imports System
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO
Imports System.Drawing
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1TrueDBGrid
Imports System.Windows.Forms
Partial Public Class mainmenu
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Resets one line slot to defaults; the Single index is converted implicitly under Option
    ''' Strict Off, so a fractional value would be rounded to an integer index.
    ''' </summary>
    Private Sub SetEmptyData(ByVal target As Single)

        DQ(target) = 0
        DA1(target) = 0
        DA2(target) = 0
        DA3(target) = 0
        RC(target) = 0
        A(target) = 0
        INLTYPE(target) = 0
        INLSAG(target) = 0
        ' The two identifier arrays hold strings and are cleared to String.Empty; the numeric
        ' arrays are cleared to 0.
        INLID(target) = String.Empty
        DEPINL(target) = 0
        INTM(target) = 0
        DNINL(target) = 0
        GUTTERNV(target) = 0
        INTH(target) = 0
        INL(target) = 0
        GAREA(target) = 0
        GTL(target) = 0
        GTW(target) = 0
        INLCAP(target) = 0
        INSW(target) = 0
        INSX(target) = 0
        INGS(target) = 0
        INGW(target) = 0
        RLC(target) = 0
        INVD(target) = 0
        INVU(target) = 0
        SLINV(target) = 0
        NVC(target) = 0
        JL(target) = 0
        PRISE(target) = 0
        DNSLN(target) = 0
        ANG(target) = 0
        PSPAN(target) = 0
        GE(target) = 0
        GED(target) = 0
        LID(target) = String.Empty
        ' The type and method arrays get named enum defaults rather than raw zeros.
        LTYPE(target) = LineType.StormApp_Cir
        XCRD(target) = 0
        XCRDD(target) = 0
        YCRD(target) = 0
        YCRDD(target) = 0
        ' USta is two-dimensional with the line index second, so both rows 0 and 1 must be cleared
        ' for this line.
        USta(0, target) = 0
        USta(1, target) = 0
        StrType(target) = StructureType.StormApp_Cir
        StrLen(target) = 0
        StrWid(target) = 0
        ' Nb is the only numeric field reset to 1 instead of 0.
        Nb(target) = 1
        TcMethod(target) = TcMethodType.StormApp_User
        ' The time-of-concentration arrays use columns 1 to 3 for each line; column 0 is left
        ' untouched.
        For X As Short = 1 To 3
            SHEETNV(target, X) = 0 'Sheet NV
            SHEETFL(target, X) = 0 'Sheet fl
            SHEETPRECIP(target, X) = 0 'Sheet PRECIP
            SHEETSLOPE(target, X) = 0 'Sheet SLOPE
            SHALLOWFL(target, X) = 0 'Shallow Channel Flow
            SHALLOWSLOPE(target, X) = 0 ' Shallow Channel Slope
            SHALLOWVEL(target, X) = ShallowVelType.NONE 'Shallow Channel Velocity branch
            CHANNELAREA(target, X) = 0 'Channel Flow Area
            CHANNELWP(target, X) = 0 'Channel wetted perimeter
            CHANNELSLOPE(target, X) = 0 'Channel slope
            CHANNELNV(target, X) = 0 'Channel NV
            CHANNELFL(target, X) = 0 'Channel FL
        Next
    End Sub

    ''' <summary>
    ''' Copies every field cleared by SetEmptyData from line source into line target, so the two
    ''' methods must be kept in step when a field is added. The arguments are ordered target first,
    ''' then source.
    ''' </summary>
    Private Sub CopyData(ByVal target As Single, ByVal source As Single)
        DQ(target) = DQ(source)
        DA1(target) = DA1(source)
        DA2(target) = DA2(source)
        DA3(target) = DA3(source)
        RC(target) = RC(source)
        A(target) = A(source)
        INTM(target) = INTM(source)
        INL(target) = INL(source)
        INTH(target) = INTH(source)
        DNINL(target) = DNINL(source)
        INLTYPE(target) = INLTYPE(source)
        INLSAG(target) = INLSAG(source)
        INLID(target) = INLID(source)
        DEPINL(target) = DEPINL(source)
        GUTTERNV(target) = GUTTERNV(source)
        GAREA(target) = GAREA(source)
        GTL(target) = GTL(source)
        GTW(target) = GTW(source)
        INLCAP(target) = INLCAP(source)
        INGS(target) = INGS(source)
        INGW(target) = INGW(source)
        INSW(target) = INSW(source)
        INSX(target) = INSX(source)
        RLC(target) = RLC(source)
        INVD(target) = INVD(source)
        INVU(target) = INVU(source)
        SLINV(target) = SLINV(source)
        NVC(target) = NVC(source)
        JL(target) = JL(source)
        PRISE(target) = PRISE(source)
        DNSLN(target) = DNSLN(source)
        ANG(target) = ANG(source)
        PSPAN(target) = PSPAN(source)
        GE(target) = GE(source)
        GED(target) = GED(source)
        LID(target) = LID(source)
        LTYPE(target) = LTYPE(source)
        XCRD(target) = XCRD(source)
        XCRDD(target) = XCRDD(source)
        YCRD(target) = YCRD(source)
        YCRDD(target) = YCRDD(source)
        USta(0, target) = USta(0, source)
        USta(1, target) = USta(1, source)
        StrType(target) = StrType(source)
        StrLen(target) = StrLen(source)
        StrWid(target) = StrWid(source)
        Nb(target) = Nb(source)
        TcMethod(target) = TcMethod(source)
        ' Only columns 1 to 3 are copied, matching the range SetEmptyData clears.
        For X As Short = 1 To 3
            SHEETNV(target, X) = SHEETNV(source, X)
            SHEETFL(target, X) = SHEETFL(source, X)
            SHEETPRECIP(target, X) = SHEETPRECIP(source, X)
            SHEETSLOPE(target, X) = SHEETSLOPE(source, X)
            SHALLOWFL(target, X) = SHALLOWFL(source, X)
            SHALLOWSLOPE(target, X) = SHALLOWSLOPE(source, X)
            SHALLOWVEL(target, X) = SHALLOWVEL(source, X)
            CHANNELAREA(target, X) = CHANNELAREA(source, X)
            CHANNELWP(target, X) = CHANNELWP(source, X)
            CHANNELSLOPE(target, X) = CHANNELSLOPE(source, X)
            CHANNELNV(target, X) = CHANNELNV(source, X)
            CHANNELFL(target, X) = CHANNELFL(source, X)
        Next
    End Sub

    ''' <summary>
    ''' Returns False and stops at the first line, scanning down from LOP, whose flow QCH is zero or
    ''' negative. Lines with no area or a zero runoff coefficient only raise an informational
    ''' message, and the function still returns True. A flow error on a high-numbered line therefore
    ''' stops the scan before lower lines are checked for area.
    ''' </summary>
    Private Function CheckForLinesWithNoFlow() As Boolean
        Dim linesWithNoArea As String = String.Empty

        For I As Integer = LOP To 1 Step -1
            If QCH(I) <= 0 Then 'Flow should be never be 0
                Msg = String.Format(My.Resources.mainmenu_Line_0__has_no_flow__Cannot_continue_, Str(I))
                ' The inlet-captured tip is appended only when that design option is on, since
                ' then only inlets can supply flow.
                If UseInletCaptured Then
                    Msg &= My.Resources.StormApp__Tip___Use_inlet_captured_flows__has_been_set_to_On_in_the_Design_Codes__You_might_need_to_set_this_to_Off_as_only_inlets_will_be_able_to_capture_flow_
                End If
                MsgBox(Msg, MsgBoxStyle.Critical, My.Resources.StormApp_Data_Error)
                Return False
            End If

            ' Or does not short-circuit, so both tests are always evaluated.
            If A(I) <= 0 Or RC(I) = 0 Then
                If linesWithNoArea.Length = 0 Then
                    linesWithNoArea = Str(I)
                Else
                    linesWithNoArea = Str(I) & " , " & linesWithNoArea
                End If
            End If

        Next I

        If linesWithNoArea.Length > 0 Then
            Msg = String.Format(My.Resources.mainmenu_Line_0__has_no_flow__Check_Drainage_Area_s__and_Runoff_Coefficient_s__, linesWithNoArea)
            MsgBox(Msg, MsgBoxStyle.Information, My.Resources.StormApp_Warning)
        End If

        Return True
    End Function
    ''' <summary>
    ''' Zero is NONE in both enums, so a variable that is never assigned reads as NONE.
    ''' </summary>
    Enum EnumDataMode
        NONE
        Plan
        Lines
        Inlets
        Results
    End Enum

    Enum MenuMode
        NONE
        ADD
        DIALOG
        ADDFIRST
        EDIT
        CANCEL
        VIEWING
        TextEdit
        RUN
    End Enum

#Region "registry functions"
    ''/// <summary>
    ''/// Reads from the registry for an enum setting
    ''/// </summary>
    ''/// <param name="enumType">the type of the enum</param>    
    ''/// <returns>the value of the enum in the registry, or null if not found.</returns>
    ''/// <remarks>This call is expected to throw an exception if there is a problem.</remarks>
    Public Function GetRegistryEnumSetting(ByVal enumType As Type) As Object
        ' Stays Nothing only if GetValue throws, and in that case the exception is rethrown, so
        ' the value is never returned.
        Dim enumValue As Object = Nothing    'in the case there is no key in the registry
        Dim howan As String = "getting a registry setting for an enum"
        ' The variable what records the current step, so the wrapped message says which step
        ' failed.
        Dim what As String = ""

        Try
            what = "getting the registry value"
            'only found the Enum would use Type.GetType in the IDE, so used gettype(enum type)
            Dim rvValue As Object = My.Computer.Registry().GetValue("HKEY_CURRENT_USER\" & ProductKey & "\Add-Ons\HH_StormSewers", enumType.ToString, Nothing)
            what = "converting the registry value to an enum"
            ' CStr turns a missing value (Nothing) into a string before it reaches StringToEnum.
            enumValue = EnumFuncs.StringToEnum(enumType, CStr(rvValue), False)
        Catch ex As Exception
            ' Only the inner exception's message text is carried into the new exception.
            Throw New Exception("Exception in " & howan & " while " & what & ":  " & ex.Message)
        End Try
        Return enumValue
    End Function

    ''/// <summary>
    ''/// Writes an enum setting to the registry
    ''/// </summary>
    ''/// <param name="enumType">the type of the enum</param>    
    ''/// <param name="enumValue">the value of the enum to store</param>
    ''/// <remarks>This call is expected to throw an exception if there is a problem.</remarks>
    Public Sub SetRegistryEnumSetting(ByVal enumType As Type, ByVal enumValue As Object)
        Dim howan As String = "setting the registry value from an enum"
        Dim what As String = ""

        Try
            what = "converting the enum value to a string"
            Dim enumValueAsString As String = EnumFuncs.EnumToString(enumType, enumValue, False)
            ' The variable what is cleared before writing, so a SetValue failure reports an empty
            ' step in its message.
            what = ""
            ' Uses the same key path and value name as GetRegistryEnumSetting, so the stored
            ' string can be read back there.
            My.Computer.Registry().SetValue("HKEY_CURRENT_USER\" & ProductKey & "\Add-Ons\HH_StormSewers", enumType.ToString(), enumValueAsString)
        Catch ex As Exception
            Throw New Exception("Exception in " & howan & " while " & what & ":  " & ex.Message)
        End Try
    End Sub
#End Region
End Class
