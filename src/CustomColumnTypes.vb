''' <summary>
''' Identifies custom report columns, each member standing for one storm-network quantity such as an
''' upstream or downstream invert, HGL, EGL, flow, velocity, area or cost. No value is assigned
''' explicitly, so every member's number comes from its position in the list.
''' </summary>
Public Enum CustomColumnTypes
    ''' <summary>
    ''' eNone is 0, which is also the value an unset field of this type holds.
    ''' </summary>
    eNone
    ''' <summary>
    ''' Each member is one above the one before it, so Line_No_ is 1 and Area_Dn is 2; inserting a
    ''' member here would shift every value that follows.
    ''' </summary>
    eStormApp_Line_No_
    eStormApp_Area_Dn
    eStormApp_Area_Up
    eStormApp_Bypass_Line_No_
    eStormApp_Bypass_Depth
    eStormApp_Bypass_Spread
    eStormApp_C1
    eStormApp_C2
    eStormApp_C3
    eStormApp_Capacity
    eStormApp_Cover_Dn
    eStormApp_Cover_Up
    eStormApp_Critical_Depth
    eStormApp_Cross_Slope__Sw
    eStormApp_Cross_Slope__Sx
    eStormApp_Curb_Length
    eStormApp_Deflection_Angle
    eStormApp_Depth_Dn
    eStormApp_Depth_Up
    eStormApp_Downstream_Line_No_
    eStormApp_Drainage_Area
    eStormApp_Easting__X
    eStormApp_EGL_Dn
    eStormApp_EGL_Up
    eStormApp_EGL_Jnct
    eStormApp_Energy_Loss
    eStormApp_Flow_Rate
    eStormApp_Friction_Slope_Ave
    eStormApp_Friction_Slope__Sf_Dn
    eStormApp_Friction_Slope__Sf_Up
    eStormApp_Grate_Area
    eStormApp_Grate_Length
    eStormApp_Grate_Width
    eStormApp_Ground_Rim_Elev_Dn
    eStormApp_Ground_Rim_Elev_Up
    eStormApp_Gutter_Depth
    eStormApp_Gutter_Slope
    eStormApp_Gutter_Spread
    eStormApp_Gutter_Width
    eStormApp_HGL_Dn
    eStormApp_HGL_Up
    eStormApp_HGL_Jnct
    eStormApp_HGL_Jump_Up
    eStormApp_HGL_Jump_Dn
    eStormApp_Hw
    eStormApp_Incr_CxA
    eStormApp_Incr_Q
    eStormApp_Inlet_Depth
    eStormApp_Inlet_Efficiency
    eStormApp_Inlet_ID
    eStormApp_Inlet_Location
    eStormApp_Inlet_Time
    eStormApp_Intensity_System
    eStormApp_Intensity_Inlet
    eStormApp_Invert_Dn
    eStormApp_Invert_Up
    eStormApp_Jump_Len
    eStormApp_Jump_Loc
    eStormApp_Kin_C1
    eStormApp_Kin_C2
    eStormApp_Kin_C3
    eStormApp_Kin_C4
    eStormApp_Kin_CB
    eStormApp_Junction_Loss_Coeff_
    eStormApp_Junction_Type
    eStormApp_Known_Q
    eStormApp_Line_Cost_RCP
    eStormApp_Line_Cost_CMP
    eStormApp_Line_Cost_PVC
    eStormApp_Line_ID
    eStormApp_Line_Length
    eStormApp_Line_Size
    eStormApp_Line_Slope
    eStormApp_Line_Type
    eStormApp_Local_Depression
    eStormApp_Mannings_n_Gutter
    eStormApp_Mannings_n_Pipe
    eStormApp_Minor_Loss
    eStormApp_Northing__Y
    eStormApp_Pipe_Travel_Time
    eStormApp_Q_Bypass
    eStormApp_Q_Captured
    eStormApp_Q_Carryover
    eStormApp_Rim_Hw
    eStormApp_Rise
    eStormApp_Runoff_Coeff__C_
    eStormApp_Span
    eStormApp_Storage
    eStormApp_Struct_Shape
    eStormApp_Struct_Length
    eStormApp_Struct_Width
    eStormApp_Subarea__A1
    eStormApp_Subarea__A2
    eStormApp_Subarea__A3
    eStormApp_Tc
    eStormApp_Throat_Ht
    eStormApp_Total_Area
    eStormApp_Total_CxA
    eStormApp_Total_Runoff
    eStormApp_User_Sta_Dn
    eStormApp_User_Sta_Up
    eStormApp_Velocity_Ave
    eStormApp_Velocity_Dn
    eStormApp_Velocity_Head_Dn
    eStormApp_Velocity_Head_Up
    eStormApp_Vel_Head_Jump_Up
    eStormApp_Vel_Head_Jump_Dn
    ''' <summary>
    ''' Last member, with value 108. Members appended after it leave all earlier numbers unchanged.
    ''' </summary>
    eStormApp_Velocity_Up
End Enum
