' Maps a column's type, read from MAINMOD.CustomColType at a given column index, to a pair of
' heading strings, and reads that column's kinematic inflow value for a given index. GetHeadText1
' supplies the first heading string, usually a broad word shared by many related column types, and
' GetHeadText2 supplies the second, which tells those types apart. GetInflowValue uses the same
' column-type lookup but reads one of the MAINMOD.Kinflow arrays at index X. The three functions
' change no state and can be called in any order. The module-level counters and text fields are
' private to the module.
Partial Module PRINTMOD2

#Region "Declarations"

    ''' <summary>
    ''' In VB.NET every name in this list is declared Short, not just the last one, so each holds
    ''' -32768 to 32767. The functions below take parameters named X and Y, which hide these fields
    ''' inside those functions.
    ''' </summary>
    Private HeaderCount, Z, X, Y As Short
    ''' <summary>
    ''' Short, like PageNo below, so it tops out at 32767.
    ''' </summary>
    Private LineCount As Short
    ''' <summary>
    ''' Module-level, so its value persists between calls instead of resetting on each one.
    ''' </summary>
    Private PageNo As Short
    ''' <summary>
    ''' Single-precision value kept at module scope, separate from the Short counters above.
    ''' </summary>
    Private Eloss As Single

    ''' <summary>
    ''' Module-level text buffer; none of the functions in this module read or write it.
    ''' </summary>
    Private Text3 As String
    Private Text1 As String
    Private Text As String

    ''' <summary>
    ''' Declared Integer, while the two mode constants are Short, so assigning either constant to it
    ''' is a widening conversion and needs no cast.
    ''' </summary>
    Private iBKMode As Integer 'TRANSPARENT AND OPAQUE MODES
    ''' <summary>
    ''' The values 1 and 2 for the two modes are distinct, so a caller can tell which mode is stored
    ''' in iBKMode by comparing against these names.
    ''' </summary>
    Private Const TRANSPARENT As Short = 1
    Private Const OPAQUE As Short = 2
#End Region

#Region "Private functions"

''' <summary>
''' Returns the first heading string for the column at index Y. Related column types such as the Dn
''' and Up variants share one resource here, and GetHeadText2 supplies the part that tells them
''' apart. Y is only read, never assigned, so the caller's variable is unchanged despite ByRef. Any
''' type without a case, including the eStormApp_Kin_ types that GetInflowValue handles, gets
''' String.Empty.
''' </summary>
Private Function GetHeadText1(ByRef Y As Short) As String

    ' The column type is looked up once and compared against every case, so Y's valid range is
    ' whatever MAINMOD.CustomColType accepts.
    Select Case MAINMOD.CustomColType(Y)
        Case CustomColumnTypes.eStormApp_Line_No_
            GetHeadText1 = My.Resources.StormApp_Line
        ' Area_Dn and Area_Up both return StormApp_Area here. GetHeadText2 then returns
        ' StormApp_Dn or StormApp_Up, so the pair of strings still differs between the two
        ' columns.
        Case CustomColumnTypes.eStormApp_Area_Dn
            GetHeadText1 = My.Resources.StormApp_Area
        Case CustomColumnTypes.eStormApp_Area_Up
            GetHeadText1 = My.Resources.StormApp_Area
        Case CustomColumnTypes.eStormApp_Bypass_Line_No_
            GetHeadText1 = My.Resources.StormApp_Byp
        ' The three coefficient columns share one case and one first heading. Their second heading
        ' comes from the column-type display map in GetHeadText2 rather than from a fixed
        ' resource.
        Case CustomColumnTypes.eStormApp_C1, CustomColumnTypes.eStormApp_C2, CustomColumnTypes.eStormApp_C3
            GetHeadText1 = My.Resources.StormApp_Coeff
        Case CustomColumnTypes.eStormApp_Capacity
            GetHeadText1 = My.Resources.StormApp_Capac
        Case CustomColumnTypes.eStormApp_Cover_Dn
            GetHeadText1 = My.Resources.StormApp_Cover
        Case CustomColumnTypes.eStormApp_Cover_Up
            GetHeadText1 = My.Resources.StormApp_Cover
        ' Some headings come from printmod2_ resources and others from shared StormApp_ resources.
        ' Changing a StormApp_ string alters every column type that uses it, for example
        ' StormApp_Line, which serves eight column types in this function.
        Case CustomColumnTypes.eStormApp_Critical_Depth
            GetHeadText1 = My.Resources.printmod2_Crit
        Case CustomColumnTypes.eStormApp_Cross_Slope__Sw
            GetHeadText1 = My.Resources.StormApp_Cross
        Case CustomColumnTypes.eStormApp_Cross_Slope__Sx
            GetHeadText1 = My.Resources.StormApp_Cross
        Case CustomColumnTypes.eStormApp_Curb_Length
            GetHeadText1 = My.Resources.StormApp_Curb
        Case CustomColumnTypes.eStormApp_Deflection_Angle
            GetHeadText1 = My.Resources.StormApp_Defl
        Case CustomColumnTypes.eStormApp_Depth_Dn
            GetHeadText1 = My.Resources.StormApp_Depth
        Case CustomColumnTypes.eStormApp_Depth_Up
            GetHeadText1 = My.Resources.StormApp_Depth
        Case CustomColumnTypes.eStormApp_Downstream_Line_No_
            GetHeadText1 = My.Resources.printmod2_DnStm
        Case CustomColumnTypes.eStormApp_Drainage_Area
            GetHeadText1 = My.Resources.printmod2_Drng
        Case CustomColumnTypes.eStormApp_Easting__X
            GetHeadText1 = My.Resources.StormApp_Easting
        ' The Dn, Up and Jnct energy-grade columns all share StormApp_EGL. GetHeadText2 returns
        ' StormApp_Dn, StormApp_Up or StormApp_Jnct to separate them, and the HGL group further
        ' down follows the same pattern.
        Case CustomColumnTypes.eStormApp_EGL_Dn
            GetHeadText1 = My.Resources.StormApp_EGL
        Case CustomColumnTypes.eStormApp_EGL_Up
            GetHeadText1 = My.Resources.StormApp_EGL
        Case CustomColumnTypes.eStormApp_EGL_Jnct
            GetHeadText1 = My.Resources.StormApp_EGL
        Case CustomColumnTypes.eStormApp_Energy_Loss
            GetHeadText1 = My.Resources.StormApp_Energy
        Case CustomColumnTypes.eStormApp_Flow_Rate
            GetHeadText1 = My.Resources.StormApp_Flow
        Case CustomColumnTypes.eStormApp_Friction_Slope_Ave
            GetHeadText1 = My.Resources.StormApp_Sf
        Case CustomColumnTypes.eStormApp_Friction_Slope__Sf_Dn
            GetHeadText1 = My.Resources.StormApp_Sf
        Case CustomColumnTypes.eStormApp_Friction_Slope__Sf_Up
            GetHeadText1 = My.Resources.StormApp_Sf
        Case CustomColumnTypes.eStormApp_Grate_Area
            GetHeadText1 = My.Resources.StormApp_Grate
        Case CustomColumnTypes.eStormApp_Grate_Length
            GetHeadText1 = My.Resources.StormApp_Grate
        Case CustomColumnTypes.eStormApp_Grate_Width
            GetHeadText1 = My.Resources.StormApp_Grate
        Case CustomColumnTypes.eStormApp_Ground_Rim_Elev_Dn
            GetHeadText1 = My.Resources.printmod2_Gnd_Rim
        Case CustomColumnTypes.eStormApp_Ground_Rim_Elev_Up
            GetHeadText1 = My.Resources.printmod2_Gnd_Rim
        Case CustomColumnTypes.eStormApp_Gutter_Depth
            GetHeadText1 = My.Resources.StormApp_Gutter
        Case CustomColumnTypes.eStormApp_Gutter_Slope
            GetHeadText1 = My.Resources.StormApp_Gutter
        Case CustomColumnTypes.eStormApp_Gutter_Spread
            GetHeadText1 = My.Resources.StormApp_Gutter
        Case CustomColumnTypes.eStormApp_Gutter_Width
            GetHeadText1 = My.Resources.StormApp_Gutter
        Case CustomColumnTypes.eStormApp_HGL_Dn
            GetHeadText1 = My.Resources.StormApp_HGL
        Case CustomColumnTypes.eStormApp_HGL_Up
            GetHeadText1 = My.Resources.StormApp_HGL
        Case CustomColumnTypes.eStormApp_HGL_Jnct
            GetHeadText1 = My.Resources.StormApp_HGL
        ' The two jump variants share StormApp_HGL with the plain HGL columns. GetHeadText2
        ' separates them with StormApp_Jmp_Up and StormApp_Jmp_Dn instead of the plain Dn and Up
        ' resources.
        Case CustomColumnTypes.eStormApp_HGL_Jump_Up
            GetHeadText1 = My.Resources.StormApp_HGL
        Case CustomColumnTypes.eStormApp_HGL_Jump_Dn
            GetHeadText1 = My.Resources.StormApp_HGL
        Case CustomColumnTypes.eStormApp_Hw
            GetHeadText1 = My.Resources.StormApp_Hw
        Case CustomColumnTypes.eStormApp_Incr_CxA
            GetHeadText1 = My.Resources.StormApp_Incr
        Case CustomColumnTypes.eStormApp_Incr_Q
            GetHeadText1 = My.Resources.StormApp_Incr
        Case CustomColumnTypes.eStormApp_Inlet_Depth
            GetHeadText1 = My.Resources.StormApp_Inlet
        Case CustomColumnTypes.eStormApp_Inlet_Efficiency
            GetHeadText1 = My.Resources.StormApp_Inlet
        Case CustomColumnTypes.eStormApp_Inlet_ID
            GetHeadText1 = My.Resources.StormApp_Inlet
        Case CustomColumnTypes.eStormApp_Inlet_Location
            GetHeadText1 = My.Resources.StormApp_Inlet
        Case CustomColumnTypes.eStormApp_Inlet_Time
            GetHeadText1 = My.Resources.StormApp_Inlet
        ' Both intensity types share StormApp_i. GetHeadText2 returns StormApp_Sys for the system
        ' type and StormApp_Inlet for the inlet type.
        Case CustomColumnTypes.eStormApp_Intensity_System
            GetHeadText1 = My.Resources.StormApp_i
        Case CustomColumnTypes.eStormApp_Intensity_Inlet
            GetHeadText1 = My.Resources.StormApp_i
        Case CustomColumnTypes.eStormApp_Invert_Dn
            GetHeadText1 = My.Resources.StormApp_Invert
        Case CustomColumnTypes.eStormApp_Invert_Up
            GetHeadText1 = My.Resources.StormApp_Invert
        Case CustomColumnTypes.eStormApp_Jump_Loc
            GetHeadText1 = My.Resources.StormApp_Jump
        Case CustomColumnTypes.eStormApp_Jump_Len
            GetHeadText1 = My.Resources.StormApp_Jump
        Case CustomColumnTypes.eStormApp_Junction_Loss_Coeff_
            GetHeadText1 = My.Resources.StormApp_J_Loss
        Case CustomColumnTypes.eStormApp_Junction_Type
            GetHeadText1 = My.Resources.StormApp_Junct
        Case CustomColumnTypes.eStormApp_Known_Q
            GetHeadText1 = My.Resources.StormApp_Known
        ' The three line-cost types share StormApp_Cost. Their second heading comes from CDescr
        ' entries 1 to 3 in GetHeadText2, so the material label is not a fixed resource.
        Case CustomColumnTypes.eStormApp_Line_Cost_CMP
            GetHeadText1 = My.Resources.StormApp_Cost
        Case CustomColumnTypes.eStormApp_Line_Cost_PVC
            GetHeadText1 = My.Resources.StormApp_Cost
        Case CustomColumnTypes.eStormApp_Line_Cost_RCP
            GetHeadText1 = My.Resources.StormApp_Cost
        Case CustomColumnTypes.eStormApp_Line_ID
            GetHeadText1 = My.Resources.StormApp_Line
        Case CustomColumnTypes.eStormApp_Line_Length
            GetHeadText1 = My.Resources.StormApp_Line
        Case CustomColumnTypes.eStormApp_Line_Size
            GetHeadText1 = My.Resources.StormApp_Line
        Case CustomColumnTypes.eStormApp_Line_Slope
            GetHeadText1 = My.Resources.StormApp_Line
        Case CustomColumnTypes.eStormApp_Line_Type
            GetHeadText1 = My.Resources.StormApp_Line
        Case CustomColumnTypes.eStormApp_Local_Depression
            GetHeadText1 = My.Resources.StormApp_Local
        Case CustomColumnTypes.eStormApp_Mannings_n_Gutter
            GetHeadText1 = My.Resources.printmod2_n_val
        Case CustomColumnTypes.eStormApp_Mannings_n_Pipe
            GetHeadText1 = My.Resources.printmod2_n_val
        Case CustomColumnTypes.eStormApp_Minor_Loss
            GetHeadText1 = My.Resources.StormApp_Minor
        Case CustomColumnTypes.eStormApp_Northing__Y
            GetHeadText1 = My.Resources.StormApp_Northing
        Case CustomColumnTypes.eStormApp_Pipe_Travel_Time
            GetHeadText1 = My.Resources.StormApp_Pipe
        Case CustomColumnTypes.eStormApp_Q_Bypass
            GetHeadText1 = My.Resources.StormApp_Q
        Case CustomColumnTypes.eStormApp_Q_Captured
            GetHeadText1 = My.Resources.StormApp_Q
        Case CustomColumnTypes.eStormApp_Q_Carryover
            GetHeadText1 = My.Resources.StormApp_Q
        Case CustomColumnTypes.eStormApp_Rim_Hw
            GetHeadText1 = My.Resources.StormApp_Rim_Hw
        ' Rise and Span share StormApp_Line with Line_ID, Line_Length, Line_Size, Line_Slope,
        ' Line_Type and Line_No_. GetHeadText2 distinguishes them, for example StormApp_Rise
        ' versus StormApp_Size.
        Case CustomColumnTypes.eStormApp_Rise
            GetHeadText1 = My.Resources.StormApp_Line
        Case CustomColumnTypes.eStormApp_Runoff_Coeff__C_
            GetHeadText1 = My.Resources.StormApp_Runoff
        Case CustomColumnTypes.eStormApp_Span
            GetHeadText1 = My.Resources.StormApp_Line
        Case CustomColumnTypes.eStormApp_Storage
            GetHeadText1 = My.Resources.StormApp_Storage
        Case CustomColumnTypes.eStormApp_Struct_Shape
            GetHeadText1 = My.Resources.StormApp_Struct
        Case CustomColumnTypes.eStormApp_Struct_Length
            GetHeadText1 = My.Resources.StormApp_Struct
        Case CustomColumnTypes.eStormApp_Struct_Width
            GetHeadText1 = My.Resources.StormApp_Struct
        Case CustomColumnTypes.eStormApp_Subarea__A1
            GetHeadText1 = My.Resources.StormApp_Area
        Case CustomColumnTypes.eStormApp_Subarea__A2
            GetHeadText1 = My.Resources.StormApp_Area
        Case CustomColumnTypes.eStormApp_Subarea__A3
            GetHeadText1 = My.Resources.StormApp_Area
        Case CustomColumnTypes.eStormApp_Tc
            GetHeadText1 = My.Resources.StormApp_Tc
        Case CustomColumnTypes.eStormApp_Throat_Ht
            GetHeadText1 = My.Resources.StormApp_Throat
        Case CustomColumnTypes.eStormApp_Total_Area
            GetHeadText1 = My.Resources.StormApp_Total
        Case CustomColumnTypes.eStormApp_Total_CxA
            GetHeadText1 = My.Resources.StormApp_Total
        Case CustomColumnTypes.eStormApp_Total_Runoff
            GetHeadText1 = My.Resources.StormApp_Total
        Case CustomColumnTypes.eStormApp_User_Sta_Dn
            GetHeadText1 = My.Resources.StormApp_User_Sta
        Case CustomColumnTypes.eStormApp_User_Sta_Up
            GetHeadText1 = My.Resources.StormApp_User_Sta
        Case CustomColumnTypes.eStormApp_Velocity_Ave
            GetHeadText1 = My.Resources.StormApp_Vel
        Case CustomColumnTypes.eStormApp_Velocity_Dn
            GetHeadText1 = My.Resources.StormApp_Vel
        Case CustomColumnTypes.eStormApp_Velocity_Head_Dn
            GetHeadText1 = My.Resources.StormApp_Vel
        Case CustomColumnTypes.eStormApp_Velocity_Head_Up
            GetHeadText1 = My.Resources.StormApp_Vel
        ' The jump velocity-head columns use StormApp_Vel_Hd, a different resource from the
        ' StormApp_Vel used by the other velocity columns. A change to one of these two resources
        ' does not affect columns that use the other.
        Case CustomColumnTypes.eStormApp_Vel_Head_Jump_Up
            GetHeadText1 = My.Resources.StormApp_Vel_Hd
        Case CustomColumnTypes.eStormApp_Vel_Head_Jump_Dn
            GetHeadText1 = My.Resources.StormApp_Vel_Hd
        Case CustomColumnTypes.eStormApp_Velocity_Up
            GetHeadText1 = My.Resources.StormApp_Vel
        ' An unlisted column type yields an empty first heading instead of raising an error.
        Case Else
            GetHeadText1 = String.Empty
    End Select

End Function

''' <summary>
''' Returns the second heading string for the column at index Y, paired with GetHeadText1 for the
''' same Y. For example, if CustomColType(Y) is eStormApp_Invert_Dn, GetHeadText1 gives
''' StormApp_Invert and this function gives StormApp_Dn. For eStormApp_Invert_Up the first string is
''' the same and the second is StormApp_Up. As in GetHeadText1, Y is only read, and the parameter
''' hides the module-level Y.
''' </summary>
Private Function GetHeadText2(ByRef Y As Short) As String

    Select Case MAINMOD.CustomColType(Y)
        Case CustomColumnTypes.eStormApp_Line_No_
            GetHeadText2 = My.Resources.StormApp_No_
        Case CustomColumnTypes.eStormApp_Area_Dn
            GetHeadText2 = My.Resources.StormApp_Dn
        Case CustomColumnTypes.eStormApp_Area_Up
            GetHeadText2 = My.Resources.StormApp_Up
        Case CustomColumnTypes.eStormApp_Bypass_Line_No_
            GetHeadText2 = My.Resources.printmod2_Ln_No
        Case CustomColumnTypes.eStormApp_C1, CustomColumnTypes.eStormApp_C2, CustomColumnTypes.eStormApp_C3
            ' The second heading for C1, C2 and C3 comes from the shared customColumnTypeMap
            ' display string for that same column type, so renaming the type's display string
            ' changes this heading too.
            GetHeadText2 = EnumTypeMapInstances.customColumnTypeMap.lookUpDisplayString(MAINMOD.CustomColType(Y))
        Case CustomColumnTypes.eStormApp_Capacity
            GetHeadText2 = My.Resources.StormApp_Full
        Case CustomColumnTypes.eStormApp_Cover_Dn
            GetHeadText2 = My.Resources.StormApp_Dn
        Case CustomColumnTypes.eStormApp_Cover_Up
            GetHeadText2 = My.Resources.StormApp_Up
        Case CustomColumnTypes.eStormApp_Critical_Depth
            GetHeadText2 = My.Resources.StormApp_Depth
        Case CustomColumnTypes.eStormApp_Cross_Slope__Sw
            ' The two cross-slope types share StormApp_Cross in GetHeadText1, so these two
            ' printmod2_ resources are the only part of the heading that separates them.
            GetHeadText2 = My.Resources.printmod2_Sl__Sw
        Case CustomColumnTypes.eStormApp_Cross_Slope__Sx
            GetHeadText2 = My.Resources.printmod2_Sl__Sx
        Case CustomColumnTypes.eStormApp_Curb_Length
            GetHeadText2 = My.Resources.StormApp_Len
        Case CustomColumnTypes.eStormApp_Deflection_Angle
            GetHeadText2 = My.Resources.printmod2_Ang
        Case CustomColumnTypes.eStormApp_Depth_Dn
            GetHeadText2 = My.Resources.StormApp_Dn
        Case CustomColumnTypes.eStormApp_Depth_Up
            GetHeadText2 = My.Resources.StormApp_Up
        Case CustomColumnTypes.eStormApp_Downstream_Line_No_
            GetHeadText2 = My.Resources.printmod2_Ln_No
        Case CustomColumnTypes.eStormApp_Drainage_Area
            GetHeadText2 = My.Resources.StormApp_Area
        Case CustomColumnTypes.eStormApp_Easting__X
            GetHeadText2 = My.Resources.StormApp_X
        Case CustomColumnTypes.eStormApp_EGL_Dn
            GetHeadText2 = My.Resources.StormApp_Dn
        Case CustomColumnTypes.eStormApp_EGL_Up
            GetHeadText2 = My.Resources.StormApp_Up
        Case CustomColumnTypes.eStormApp_EGL_Jnct
            GetHeadText2 = My.Resources.StormApp_Jnct
        Case CustomColumnTypes.eStormApp_Energy_Loss
            GetHeadText2 = My.Resources.StormApp_Loss
        Case CustomColumnTypes.eStormApp_Flow_Rate
            GetHeadText2 = My.Resources.StormApp_Rate
        Case CustomColumnTypes.eStormApp_Friction_Slope_Ave
            GetHeadText2 = My.Resources.StormApp_Ave
        Case CustomColumnTypes.eStormApp_Friction_Slope__Sf_Dn
            GetHeadText2 = My.Resources.StormApp_Dn
        Case CustomColumnTypes.eStormApp_Friction_Slope__Sf_Up
            GetHeadText2 = My.Resources.StormApp_Up
        Case CustomColumnTypes.eStormApp_Grate_Area
            GetHeadText2 = My.Resources.StormApp_Area
        Case CustomColumnTypes.eStormApp_Grate_Length
            GetHeadText2 = My.Resources.StormApp_Len
        Case CustomColumnTypes.eStormApp_Grate_Width
            GetHeadText2 = My.Resources.StormApp_Width
        Case CustomColumnTypes.eStormApp_Ground_Rim_Elev_Dn
            ' Ground/rim elevation uses the printmod2_El_Dn and printmod2_El_Up resources, not the
            ' shared StormApp_Dn and StormApp_Up resources that most Dn/Up pairs use.
            GetHeadText2 = My.Resources.printmod2_El_Dn
        Case CustomColumnTypes.eStormApp_Ground_Rim_Elev_Up
            GetHeadText2 = My.Resources.printmod2_El_Up
        Case CustomColumnTypes.eStormApp_Gutter_Depth
            GetHeadText2 = My.Resources.StormApp_Depth
        Case CustomColumnTypes.eStormApp_Gutter_Slope
            GetHeadText2 = My.Resources.StormApp_Slope
        Case CustomColumnTypes.eStormApp_Gutter_Spread
            GetHeadText2 = My.Resources.StormApp_Spread
        Case CustomColumnTypes.eStormApp_Gutter_Width
            GetHeadText2 = My.Resources.StormApp_Width
        Case CustomColumnTypes.eStormApp_HGL_Dn
            GetHeadText2 = My.Resources.StormApp_Dn
        Case CustomColumnTypes.eStormApp_HGL_Up
            GetHeadText2 = My.Resources.StormApp_Up
        Case CustomColumnTypes.eStormApp_HGL_Jnct
            GetHeadText2 = My.Resources.StormApp_Jnct
        Case CustomColumnTypes.eStormApp_HGL_Jump_Up
            GetHeadText2 = My.Resources.StormApp_Jmp_Up
        Case CustomColumnTypes.eStormApp_HGL_Jump_Dn
            GetHeadText2 = My.Resources.StormApp_Jmp_Dn
        Case CustomColumnTypes.eStormApp_Hw
            ' Hw gets an empty second heading, so its whole label rests on the first-heading
            ' resource StormApp_Hw. Rim_Hw, Storage and Tc are handled the same way below.
            GetHeadText2 = String.Empty
        Case CustomColumnTypes.eStormApp_Incr_CxA
            GetHeadText2 = My.Resources.StormApp_CxA
        Case CustomColumnTypes.eStormApp_Incr_Q
            GetHeadText2 = My.Resources.StormApp_Q
        Case CustomColumnTypes.eStormApp_Inlet_Depth
            GetHeadText2 = My.Resources.StormApp_Depth
        Case CustomColumnTypes.eStormApp_Inlet_Efficiency
            GetHeadText2 = My.Resources.StormApp_Eff
        Case CustomColumnTypes.eStormApp_Inlet_ID
            GetHeadText2 = My.Resources.StormApp_ID
        Case CustomColumnTypes.eStormApp_Inlet_Location
            GetHeadText2 = My.Resources.StormApp_Loc
        Case CustomColumnTypes.eStormApp_Inlet_Time
            GetHeadText2 = My.Resources.StormApp_Time
        Case CustomColumnTypes.eStormApp_Intensity_System
            GetHeadText2 = My.Resources.StormApp_Sys
        Case CustomColumnTypes.eStormApp_Intensity_Inlet
            ' This reuses StormApp_Inlet, the same resource that GetHeadText1 returns as the first
            ' heading for all five inlet types.
            GetHeadText2 = My.Resources.StormApp_Inlet
        Case CustomColumnTypes.eStormApp_Invert_Dn
            GetHeadText2 = My.Resources.StormApp_Dn
        Case CustomColumnTypes.eStormApp_Invert_Up
            GetHeadText2 = My.Resources.StormApp_Up
        Case CustomColumnTypes.eStormApp_Jump_Len
            GetHeadText2 = My.Resources.StormApp_Len
        Case CustomColumnTypes.eStormApp_Jump_Loc
            GetHeadText2 = My.Resources.StormApp_Loc
        Case CustomColumnTypes.eStormApp_Junction_Loss_Coeff_
            GetHeadText2 = My.Resources.StormApp_Coeff
        Case CustomColumnTypes.eStormApp_Junction_Type
            GetHeadText2 = My.Resources.StormApp_Type
        Case CustomColumnTypes.eStormApp_Known_Q
            GetHeadText2 = My.Resources.StormApp_Q
        Case CustomColumnTypes.eStormApp_Line_Cost_RCP
            ' The material name is taken from CDescr at index 1, and CMP and PVC use indices 2 and
            ' 3. The index, not the case order, ties each cost column to its entry, so the order
            ' of these cases can change but the indices cannot.
            GetHeadText2 = CDescr(1)
        Case CustomColumnTypes.eStormApp_Line_Cost_CMP
            GetHeadText2 = CDescr(2)
        Case CustomColumnTypes.eStormApp_Line_Cost_PVC
            GetHeadText2 = CDescr(3)
        Case CustomColumnTypes.eStormApp_Line_ID
            GetHeadText2 = My.Resources.StormApp_ID
        Case CustomColumnTypes.eStormApp_Line_Length
            GetHeadText2 = My.Resources.StormApp_Length
        Case CustomColumnTypes.eStormApp_Line_Size
            GetHeadText2 = My.Resources.StormApp_Size
        Case CustomColumnTypes.eStormApp_Line_Slope
            GetHeadText2 = My.Resources.StormApp_Slope
        Case CustomColumnTypes.eStormApp_Line_Type
            GetHeadText2 = My.Resources.StormApp_Type
        Case CustomColumnTypes.eStormApp_Local_Depression
            GetHeadText2 = My.Resources.StormApp_Depr
        Case CustomColumnTypes.eStormApp_Mannings_n_Gutter
            GetHeadText2 = My.Resources.StormApp_Gutter
        Case CustomColumnTypes.eStormApp_Mannings_n_Pipe
            GetHeadText2 = My.Resources.StormApp_Pipe
        Case CustomColumnTypes.eStormApp_Minor_Loss
            GetHeadText2 = My.Resources.StormApp_Loss
        Case CustomColumnTypes.eStormApp_Northing__Y
            GetHeadText2 = My.Resources.StormApp_Y
        Case CustomColumnTypes.eStormApp_Pipe_Travel_Time
            GetHeadText2 = My.Resources.StormApp_Travel
        Case CustomColumnTypes.eStormApp_Q_Bypass
            ' Q_Bypass gets StormApp_Byp here, the same resource that GetHeadText1 returns as the
            ' first heading of Bypass_Line_No_.
            GetHeadText2 = My.Resources.StormApp_Byp
        Case CustomColumnTypes.eStormApp_Q_Captured
            GetHeadText2 = My.Resources.StormApp_Capt
        Case CustomColumnTypes.eStormApp_Q_Carryover
            GetHeadText2 = My.Resources.StormApp_Carry
        Case CustomColumnTypes.eStormApp_Rim_Hw
            ' Rim_Hw has no second heading, and its first heading comes from its own
            ' StormApp_Rim_Hw resource.
            GetHeadText2 = String.Empty
        Case CustomColumnTypes.eStormApp_Rise
            GetHeadText2 = My.Resources.StormApp_Rise
        Case CustomColumnTypes.eStormApp_Runoff_Coeff__C_
            GetHeadText2 = My.Resources.StormApp_Coeff
        Case CustomColumnTypes.eStormApp_Span
            GetHeadText2 = My.Resources.StormApp_Span
        Case CustomColumnTypes.eStormApp_Storage
            ' Storage, like Hw, Rim_Hw and Tc, uses an explicitly empty second heading rather than
            ' falling through to Case Else. The result is the same, but the type stays visibly
            ' listed.
            GetHeadText2 = String.Empty
        Case CustomColumnTypes.eStormApp_Struct_Shape
            GetHeadText2 = My.Resources.StormApp_Shape
        Case CustomColumnTypes.eStormApp_Struct_Length
            GetHeadText2 = My.Resources.StormApp_Length
        Case CustomColumnTypes.eStormApp_Struct_Width
            GetHeadText2 = My.Resources.StormApp_Width
        Case CustomColumnTypes.eStormApp_Subarea__A1
            GetHeadText2 = My.Resources.StormApp_A1
        Case CustomColumnTypes.eStormApp_Subarea__A2
            GetHeadText2 = My.Resources.StormApp_A2
        Case CustomColumnTypes.eStormApp_Subarea__A3
            GetHeadText2 = My.Resources.StormApp_A3
        Case CustomColumnTypes.eStormApp_Tc
            GetHeadText2 = String.Empty
        Case CustomColumnTypes.eStormApp_Throat_Ht
            GetHeadText2 = My.Resources.StormApp_Ht
        Case CustomColumnTypes.eStormApp_Total_Area
            GetHeadText2 = My.Resources.StormApp_Area
        Case CustomColumnTypes.eStormApp_Total_CxA
            GetHeadText2 = My.Resources.StormApp_CxA
        Case CustomColumnTypes.eStormApp_Total_Runoff
            GetHeadText2 = My.Resources.StormApp_Runoff
        Case CustomColumnTypes.eStormApp_User_Sta_Dn
            GetHeadText2 = My.Resources.StormApp_Dn
        Case CustomColumnTypes.eStormApp_User_Sta_Up
            GetHeadText2 = My.Resources.StormApp_Up
        Case CustomColumnTypes.eStormApp_Velocity_Ave
            GetHeadText2 = My.Resources.StormApp_Ave
        Case CustomColumnTypes.eStormApp_Velocity_Dn
            GetHeadText2 = My.Resources.StormApp_Dn
        Case CustomColumnTypes.eStormApp_Velocity_Head_Dn
            ' The velocity-head types use StormApp_Hd_Dn and StormApp_Hd_Up because their first
            ' heading, StormApp_Vel, is shared with the plain velocity columns that use
            ' StormApp_Dn and StormApp_Up.
            GetHeadText2 = My.Resources.StormApp_Hd_Dn
        Case CustomColumnTypes.eStormApp_Velocity_Head_Up
            GetHeadText2 = My.Resources.StormApp_Hd_Up
        Case CustomColumnTypes.eStormApp_Vel_Head_Jump_Up
            GetHeadText2 = My.Resources.StormApp_Jmp_Up
        Case CustomColumnTypes.eStormApp_Vel_Head_Jump_Dn
            GetHeadText2 = My.Resources.StormApp_Jmp_Dn
        Case CustomColumnTypes.eStormApp_Velocity_Up
            GetHeadText2 = My.Resources.StormApp_Up
        ' An unlisted column type gets an empty second heading, which also covers every
        ' eStormApp_Kin_ type, since none is named in either heading function.
        Case Else
            GetHeadText2 = String.Empty
    End Select
End Function

''' <summary>
''' Returns the kinematic inflow value at index X for the column at index Y. The column type chooses
''' which MAINMOD.Kinflow array is read, and X indexes into it. For example, with X = 3 and a column
''' type of eStormApp_Kin_C2, the result is MAINMOD.KinflowC2(3). Both parameters are only read, and
''' they hide the module fields of the same names.
''' </summary>
Private Function GetInflowValue(ByRef X As Short, ByRef Y As Short) As Single

    ' Setting the result to 0 first means every column type not listed below, such as
    ' eStormApp_Flow_Rate, returns 0 instead of a value from another column.
    GetInflowValue = 0
    ' Y is used only to pick the array. X is never range-checked here, so it must be a valid index
    ' for whichever Kinflow array the column type selects.
    Select Case MAINMOD.CustomColType(Y)
        Case CustomColumnTypes.eStormApp_Kin_C1
            GetInflowValue = MAINMOD.KinflowC1(X)
        Case CustomColumnTypes.eStormApp_Kin_C2
            GetInflowValue = MAINMOD.KinflowC2(X)
        Case CustomColumnTypes.eStormApp_Kin_C3
            GetInflowValue = MAINMOD.KinflowC3(X)
        Case CustomColumnTypes.eStormApp_Kin_C4
            GetInflowValue = MAINMOD.KinflowC4(X)
        ' eStormApp_Kin_CB reads KinflowCB. It is the fifth of the five Kin types this function
        ' maps, and each one reads its own array with no fallback between them.
        Case CustomColumnTypes.eStormApp_Kin_CB
            GetInflowValue = MAINMOD.KinflowCB(X)
    End Select
End Function

#End Region

End Module
