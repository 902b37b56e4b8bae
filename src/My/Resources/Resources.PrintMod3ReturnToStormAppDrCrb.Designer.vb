Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property PrintMod3____Return_period__Yrs___0_() As String
            Get
                Return ResourceManager.GetString("PrintMod3____Return_period__Yrs___0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PrintMod3_2_yr() As String
            Get
                Return ResourceManager.GetString("PrintMod3_2_yr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PrintMod3_24h_P() As String
            Get
                Return ResourceManager.GetString("PrintMod3_24h_P", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PrintMod3_Area_x_C() As String
            Get
                Return ResourceManager.GetString("PrintMod3_Area_x_C", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PrintMod3_Chan() As String
            Get
                Return ResourceManager.GetString("PrintMod3_Chan", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PrintMod3_Date___0_() As String
            Get
                Return ResourceManager.GetString("PrintMod3_Date___0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PrintMod3_Descr() As String
            Get
                Return ResourceManager.GetString("PrintMod3_Descr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PrintMod3_Drng_Area() As String
            Get
                Return ResourceManager.GetString("PrintMod3_Drng_Area", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PrintMod3_Ellip() As String
            Get
                Return ResourceManager.GetString("PrintMod3_Ellip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PrintMod3_flow() As String
            Get
                Return ResourceManager.GetString("PrintMod3_flow", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PrintMod3_full() As String
            Get
                Return ResourceManager.GetString("PrintMod3_full", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PrintMod3_Grnd___Rim_Elev() As String
            Get
                Return ResourceManager.GetString("PrintMod3_Grnd___Rim_Elev", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PrintMod3_HGL_Elev() As String
            Get
                Return ResourceManager.GetString("PrintMod3_HGL_Elev", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PrintMod3_Talvavan_Storm_Sewers_Extension_for_AutoCAD__Civil_3D___Plan() As String
            Get
                Return ResourceManager.GetString("PrintMod3_Talvavan_Storm_Sewers_Extension_for_AutoCAD__Civil_3D___Plan", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PrintMod3_Land() As String
            Get
                Return ResourceManager.GetString("PrintMod3_Land", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PrintMod3_Line_In() As String
            Get
                Return ResourceManager.GetString("PrintMod3_Line_In", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PrintMod3_Line_Out() As String
            Get
                Return ResourceManager.GetString("PrintMod3_Line_Out", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PrintMod3_Min__Tc_used_for_intensity_calculations____0__min() As String
            Get
                Return ResourceManager.GetString("PrintMod3_Min__Tc_used_for_intensity_calculations____0__min", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PrintMod3_n_() As String
            Get
                Return ResourceManager.GetString("PrintMod3_n_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PrintMod3_NOTES__0_() As String
            Get
                Return ResourceManager.GetString("PrintMod3_NOTES__0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PrintMod3_Number_of_Structures___0_() As String
            Get
                Return ResourceManager.GetString("PrintMod3_Number_of_Structures___0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PrintMod3_Perim() As String
            Get
                Return ResourceManager.GetString("PrintMod3_Perim", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PrintMod3_Rain() As String
            Get
                Return ResourceManager.GetString("PrintMod3_Rain", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PrintMod3_Rim() As String
            Get
                Return ResourceManager.GetString("PrintMod3_Rim", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PrintMod3_Rnoff() As String
            Get
                Return ResourceManager.GetString("PrintMod3_Rnoff", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PrintMod3_Station() As String
            Get
                Return ResourceManager.GetString("PrintMod3_Station", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PrintMod3_Storm_Sewer_Inlet_Time_Tabulation() As String
            Get
                Return ResourceManager.GetString("PrintMod3_Storm_Sewer_Inlet_Time_Tabulation", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PrintMod3_Storm_Sewer_Tabulation() As String
            Get
                Return ResourceManager.GetString("PrintMod3_Storm_Sewer_Tabulation", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PrintMod3_Structure_ID() As String
            Get
                Return ResourceManager.GetString("PrintMod3_Structure_ID", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PrintMod3_Structure_Report() As String
            Get
                Return ResourceManager.GetString("PrintMod3_Structure_Report", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PrintMod3_Surf() As String
            Get
                Return ResourceManager.GetString("PrintMod3_Surf", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PrintMod3_Syst() As String
            Get
                Return ResourceManager.GetString("PrintMod3_Syst", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PrintMod3_Water() As String
            Get
                Return ResourceManager.GetString("PrintMod3_Water", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PrintMod3_Wetted() As String
            Get
                Return ResourceManager.GetString("PrintMod3_Wetted", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PrintMod3_X_sec() As String
            Get
                Return ResourceManager.GetString("PrintMod3_X_sec", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PrintPreview_Page__0___1_() As String
            Get
                Return ResourceManager.GetString("PrintPreview_Page__0___1_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRINTTR5Storm_Average_velocity__0_() As String
            Get
                Return ResourceManager.GetString("PRINTTR5Storm_Average_velocity__0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRINTTR5Storm_Channel_slope____() As String
            Get
                Return ResourceManager.GetString("PRINTTR5Storm_Channel_slope____", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRINTTR5Storm_Description() As String
            Get
                Return ResourceManager.GetString("PRINTTR5Storm_Description", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRINTTR5Storm_FAA_Formula_Tc_Worksheet() As String
            Get
                Return ResourceManager.GetString("PRINTTR5Storm_FAA_Formula_Tc_Worksheet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRINTTR5Storm_Flow_length__0_() As String
            Get
                Return ResourceManager.GetString("PRINTTR5Storm_Flow_length__0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRINTTR5Storm_Talvavan_Storm_Sewers_Extension_for_AutoCAD__Civil_3D_by_Autodesk__Inc__v_0___1__2_() As String
            Get
                Return ResourceManager.GetString("PRINTTR5Storm_Talvavan_Storm_Sewers_Extension_for_AutoCAD__Civil_3D_by_Autodesk__Inc__v_0___1__2_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRINTTR5Storm_Land_slope() As String
            Get
                Return ResourceManager.GetString("PRINTTR5Storm_Land_slope", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRINTTR5Storm_Line_No___0_() As String
            Get
                Return ResourceManager.GetString("PRINTTR5Storm_Line_No___0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRINTTR5Storm_Manning_s_n_value() As String
            Get
                Return ResourceManager.GetString("PRINTTR5Storm_Manning_s_n_value", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRINTTR5Storm_Runoff_coefficient__C_() As String
            Get
                Return ResourceManager.GetString("PRINTTR5Storm_Runoff_coefficient__C_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRINTTR5Storm_Slope_Unit() As String
            Get
                Return ResourceManager.GetString("PRINTTR5Storm_Slope_Unit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRINTTR5Storm_Surface_description() As String
            Get
                Return ResourceManager.GetString("PRINTTR5Storm_Surface_description", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRINTTR5Storm_Tc___1_8_1_1___C__x_Flow_length_0_5___Watercourse_slope_0_333() As String
            Get
                Return ResourceManager.GetString("PRINTTR5Storm_Tc___1_8_1_1___C__x_Flow_length_0_5___Watercourse_slope_0_333", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRINTTR5Storm_Time_of_Conc___min_() As String
            Get
                Return ResourceManager.GetString("PRINTTR5Storm_Time_of_Conc___min_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRINTTR5Storm_Total_Travel_Time__Tc_______________________________________________________________________________() As String
            Get
                Return ResourceManager.GetString("PRINTTR5Storm_Total_Travel_Time__Tc_______________________________________________________________________________", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRINTTR5Storm_Totals() As String
            Get
                Return ResourceManager.GetString("PRINTTR5Storm_Totals", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRINTTR5Storm_TR55_Tc_Worksheet() As String
            Get
                Return ResourceManager.GetString("PRINTTR5Storm_TR55_Tc_Worksheet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRINTTR5Storm_Travel_Time__min_() As String
            Get
                Return ResourceManager.GetString("PRINTTR5Storm_Travel_Time__min_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRINTTR5Storm_Two_year_24_hr_precip___0_() As String
            Get
                Return ResourceManager.GetString("PRINTTR5Storm_Two_year_24_hr_precip___0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRINTTR5Storm_Watercourse_slope____() As String
            Get
                Return ResourceManager.GetString("PRINTTR5Storm_Watercourse_slope____", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRINTTR5Storm_Wetted_perimeter__0_() As String
            Get
                Return ResourceManager.GetString("PRINTTR5Storm_Wetted_perimeter__0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PRINTTR5Storm_X_sectional_flow_area__0_() As String
            Get
                Return ResourceManager.GetString("PRINTTR5Storm_X_sectional_flow_area__0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Renumber_Cannot_renumber____Line_0_() As String
            Get
                Return ResourceManager.GetString("Renumber_Cannot_renumber____Line_0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Renumber_Entry_outside_applicable_range_() As String
            Get
                Return ResourceManager.GetString("Renumber_Entry_outside_applicable_range_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Renumber_New_line_number___0____connecting_lines__1___exceeds_2_() As String
            Get
                Return ResourceManager.GetString("Renumber_New_line_number___0____connecting_lines__1___exceeds_2_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Renumber_Undo_Renumber() As String
            Get
                Return ResourceManager.GetString("Renumber_Undo_Renumber", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property repopt_From_line_must_be_larger_than_0_() As String
            Get
                Return ResourceManager.GetString("repopt_From_line_must_be_larger_than_0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property repopt_Invalid_To_line_value_() As String
            Get
                Return ResourceManager.GetString("repopt_Invalid_To_line_value_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property repopt_Print_Reports() As String
            Get
                Return ResourceManager.GetString("repopt_Print_Reports", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property repopt_Print_Reports_for_() As String
            Get
                Return ResourceManager.GetString("repopt_Print_Reports_for_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SetCords_Set_Outfall_Coordinate_successful__Click_the__Zoom_Drawing_Extents__button_to_reset_plan_scale_() As String
            Get
                Return ResourceManager.GetString("SetCords_Set_Outfall_Coordinate_successful__Click_the__Zoom_Drawing_Extents__button_to_r" & _
                        "eset_plan_scale_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SetCords_Set_Outfall_Coords_Complete() As String
            Get
                Return ResourceManager.GetString("SetCords_Set_Outfall_Coords_Complete", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SetCords_Undo_Set_Outfall() As String
            Get
                Return ResourceManager.GetString("SetCords_Undo_Set_Outfall", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp______c___cir__e___ellip__b___box() As String
            Get
                Return ResourceManager.GetString("StormApp______c___cir__e___ellip__b___box", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp______Total_flows_limited_to_full_flow_capacities_() As String
            Get
                Return ResourceManager.GetString("StormApp______Total_flows_limited_to_full_flow_capacities_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp______Total_flows_limited_to_inlet_captured_flows_() As String
            Get
                Return ResourceManager.GetString("StormApp______Total_flows_limited_to_inlet_captured_flows_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp____0__depth_assumed_() As String
            Get
                Return ResourceManager.GetString("StormApp____0__depth_assumed_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp___i_Inlet_control_() As String
            Get
                Return ResourceManager.GetString("StormApp___i_Inlet_control_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp___j_Line_contains_hyd__jump_() As String
            Get
                Return ResourceManager.GetString("StormApp___j_Line_contains_hyd__jump_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp___s_Depth_Up_with_SuperCritical() As String
            Get
                Return ResourceManager.GetString("StormApp___s_Depth_Up_with_SuperCritical", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp___z_0_junction_lose() As String
            Get
                Return ResourceManager.GetString("StormApp___z_0_junction_lose", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp__0____x__1_____2_() As String
            Get
                Return ResourceManager.GetString("StormApp__0____x__1_____2_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp__0__x__1__2___3_() As String
            Get
                Return ResourceManager.GetString("StormApp__0__x__1__2___3_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp__CBracket() As String
            Get
                Return ResourceManager.GetString("StormApp__CBracket", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp__degBracket() As String
            Get
                Return ResourceManager.GetString("StormApp__degBracket", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp__dxf_Files____dxf_Filter() As String
            Get
                Return ResourceManager.GetString("StormApp__dxf_Files____dxf_Filter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp__Ea() As String
            Get
                Return ResourceManager.GetString("StormApp__Ea", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp__in_Sag() As String
            Get
                Return ResourceManager.GetString("StormApp__in_Sag", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp__min_Brackets() As String
            Get
                Return ResourceManager.GetString("StormApp__min_Brackets", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp__nBracket() As String
            Get
                Return ResourceManager.GetString("StormApp__nBracket", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp__on_Grade() As String
            Get
                Return ResourceManager.GetString("StormApp__on_Grade", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp__Tip___Use_inlet_captured_flows__has_been_set_to_On_in_the_Design_Codes__You_might_need_to_set_this_to_Off_as_only_inlets_will_be_able_to_capture_flow_() As String
            Get
                Return ResourceManager.GetString("StormApp__Tip___Use_inlet_captured_flows__has_been_set_to_On_in_the_Design_Codes__You_m" & _
                        "ight_need_to_set_this_to_Off_as_only_inlets_will_be_able_to_capture_flow_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_0_() As String
            Get
                Return ResourceManager.GetString("StormApp_0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_1_Yr() As String
            Get
                Return ResourceManager.GetString("StormApp_1_Yr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_10_Yr() As String
            Get
                Return ResourceManager.GetString("StormApp_10_Yr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_100_Yr() As String
            Get
                Return ResourceManager.GetString("StormApp_100_Yr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_2_Yr() As String
            Get
                Return ResourceManager.GetString("StormApp_2_Yr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_25_Yr() As String
            Get
                Return ResourceManager.GetString("StormApp_25_Yr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_3_Yr() As String
            Get
                Return ResourceManager.GetString("StormApp_3_Yr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_5_Yr() As String
            Get
                Return ResourceManager.GetString("StormApp_5_Yr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_50_Yr() As String
            Get
                Return ResourceManager.GetString("StormApp_50_Yr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_A() As String
            Get
                Return ResourceManager.GetString("StormApp_A", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_A1() As String
            Get
                Return ResourceManager.GetString("StormApp_A1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_A2() As String
            Get
                Return ResourceManager.GetString("StormApp_A2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_A3() As String
            Get
                Return ResourceManager.GetString("StormApp_A3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Actual() As String
            Get
                Return ResourceManager.GetString("StormApp_Actual", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_ADD() As String
            Get
                Return ResourceManager.GetString("StormApp_ADD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Adjust_X_Projection() As String
            Get
                Return ResourceManager.GetString("StormApp_Adjust_X_Projection", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Adjust_X_Scale() As String
            Get
                Return ResourceManager.GetString("StormApp_Adjust_X_Scale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Adjust_Y_Projection() As String
            Get
                Return ResourceManager.GetString("StormApp_Adjust_Y_Projection", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Adjust_Y_Scale() As String
            Get
                Return ResourceManager.GetString("StormApp_Adjust_Y_Scale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_All_dimensions_in_feet() As String
            Get
                Return ResourceManager.GetString("StormApp_All_dimensions_in_feet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_All_dimensions_in_meters() As String
            Get
                Return ResourceManager.GetString("StormApp_All_dimensions_in_meters", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Area() As String
            Get
                Return ResourceManager.GetString("StormApp_Area", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Area_Dn() As String
            Get
                Return ResourceManager.GetString("StormApp_Area_Dn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Area_Up() As String
            Get
                Return ResourceManager.GetString("StormApp_Area_Up", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Ave() As String
            Get
                Return ResourceManager.GetString("StormApp_Ave", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_B() As String
            Get
                Return ResourceManager.GetString("StormApp_B", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_b_RightBracket() As String
            Get
                Return ResourceManager.GetString("StormApp_b_RightBracket", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Barrels() As String
            Get
                Return ResourceManager.GetString("StormApp_Barrels", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_BlankAtBlank() As String
            Get
                Return ResourceManager.GetString("StormApp_BlankAtBlank", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Blanki() As String
            Get
                Return ResourceManager.GetString("StormApp_Blanki", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Blankj() As String
            Get
                Return ResourceManager.GetString("StormApp_Blankj", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_BlankLeftBracket() As String
            Get
                Return ResourceManager.GetString("StormApp_BlankLeftBracket", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_BlankLinkBlank() As String
            Get
                Return ResourceManager.GetString("StormApp_BlankLinkBlank", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Blankmin() As String
            Get
                Return ResourceManager.GetString("StormApp_Blankmin", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_BlankS() As String
            Get
                Return ResourceManager.GetString("StormApp_BlankS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_BlankXBlank() As String
            Get
                Return ResourceManager.GetString("StormApp_BlankXBlank", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_BlankZ() As String
            Get
                Return ResourceManager.GetString("StormApp_BlankZ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Box() As String
            Get
                Return ResourceManager.GetString("StormApp_Box", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_BracketI() As String
            Get
                Return ResourceManager.GetString("StormApp_BracketI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_BracketK() As String
            Get
                Return ResourceManager.GetString("StormApp_BracketK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Byp() As String
            Get
                Return ResourceManager.GetString("StormApp_Byp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Bypass() As String
            Get
                Return ResourceManager.GetString("StormApp_Bypass", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Bypass_Depth() As String
            Get
                Return ResourceManager.GetString("StormApp_Bypass_Depth", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Bypass_Line_No_() As String
            Get
                Return ResourceManager.GetString("StormApp_Bypass_Line_No_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Bypass_Spread() As String
            Get
                Return ResourceManager.GetString("StormApp_Bypass_Spread", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_C() As String
            Get
                Return ResourceManager.GetString("StormApp_C", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_C1() As String
            Get
                Return ResourceManager.GetString("StormApp_C1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_C2() As String
            Get
                Return ResourceManager.GetString("StormApp_C2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_C3() As String
            Get
                Return ResourceManager.GetString("StormApp_C3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_C3dStormURL() As String
            Get
                Return ResourceManager.GetString("StormApp_C3dStormURL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Calculation_Error() As String
            Get
                Return ResourceManager.GetString("StormApp_Calculation_Error", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Cannot_Print() As String
            Get
                Return ResourceManager.GetString("StormApp_Cannot_Print", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Cannot_use_quotes_in_Inlet_ID_s_() As String
            Get
                Return ResourceManager.GetString("StormApp_Cannot_use_quotes_in_Inlet_ID_s_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Cannot_use_quotes_in_Line_ID_s_() As String
            Get
                Return ResourceManager.GetString("StormApp_Cannot_use_quotes_in_Line_ID_s_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Cap() As String
            Get
                Return ResourceManager.GetString("StormApp_Cap", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Capac() As String
            Get
                Return ResourceManager.GetString("StormApp_Capac", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Capac_() As String
            Get
                Return ResourceManager.GetString("StormApp_Capac_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Capacity() As String
            Get
                Return ResourceManager.GetString("StormApp_Capacity", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Capt() As String
            Get
                Return ResourceManager.GetString("StormApp_Capt", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Carry() As String
            Get
                Return ResourceManager.GetString("StormApp_Carry", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Catch() As String
            Get
                Return ResourceManager.GetString("StormApp_Catch", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Channel_Flow() As String
            Get
                Return ResourceManager.GetString("StormApp_Channel_Flow", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_CIA() As String
            Get
                Return ResourceManager.GetString("StormApp_CIA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Cir() As String
            Get
                Return ResourceManager.GetString("StormApp_Cir", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Clear_Table() As String
            Get
                Return ResourceManager.GetString("StormApp_Clear_Table", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Coeff() As String
            Get
                Return ResourceManager.GetString("StormApp_Coeff", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Comb() As String
            Get
                Return ResourceManager.GetString("StormApp_Comb", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Comb_() As String
            Get
                Return ResourceManager.GetString("StormApp_Comb_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Combination__Sweeper__Inlet() As String
            Get
                Return ResourceManager.GetString("StormApp_Combination__Sweeper__Inlet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Combination_Inlet() As String
            Get
                Return ResourceManager.GetString("StormApp_Combination_Inlet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Cost() As String
            Get
                Return ResourceManager.GetString("StormApp_Cost", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Cover() As String
            Get
                Return ResourceManager.GetString("StormApp_Cover", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Cover_Dn() As String
            Get
                Return ResourceManager.GetString("StormApp_Cover_Dn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Cover_Up() As String
            Get
                Return ResourceManager.GetString("StormApp_Cover_Up", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Critical() As String
            Get
                Return ResourceManager.GetString("StormApp_Critical", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Critical_Depth() As String
            Get
                Return ResourceManager.GetString("StormApp_Critical_Depth", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Cross() As String
            Get
                Return ResourceManager.GetString("StormApp_Cross", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Cross_Slope__Sw() As String
            Get
                Return ResourceManager.GetString("StormApp_Cross_Slope__Sw", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Cross_Slope__Sx() As String
            Get
                Return ResourceManager.GetString("StormApp_Cross_Slope__Sx", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Crown() As String
            Get
                Return ResourceManager.GetString("StormApp_Crown", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Curb() As String
            Get
                Return ResourceManager.GetString("StormApp_Curb", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Curb_Inlet____0__() As String
            Get
                Return ResourceManager.GetString("StormApp_Curb_Inlet____0__", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Curb_Length() As String
            Get
                Return ResourceManager.GetString("StormApp_Curb_Length", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_CxA() As String
            Get
                Return ResourceManager.GetString("StormApp_CxA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_D() As String
            Get
                Return ResourceManager.GetString("StormApp_D", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Data_Error() As String
            Get
                Return ResourceManager.GetString("StormApp_Data_Error", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Date____0_() As String
            Get
                Return ResourceManager.GetString("StormApp_Date____0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_dc_Plus_D_Div_2() As String
            Get
                Return ResourceManager.GetString("StormApp_dc_Plus_D_Div_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Defl() As String
            Get
                Return ResourceManager.GetString("StormApp_Defl", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Deflection_Angle() As String
            Get
                Return ResourceManager.GetString("StormApp_Deflection_Angle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Depr() As String
            Get
                Return ResourceManager.GetString("StormApp_Depr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Depth() As String
            Get
                Return ResourceManager.GetString("StormApp_Depth", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Depth_Dn() As String
            Get
                Return ResourceManager.GetString("StormApp_Depth_Dn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Depth_Up() As String
            Get
                Return ResourceManager.GetString("StormApp_Depth_Up", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Design() As String
            Get
                Return ResourceManager.GetString("StormApp_Design", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Dn() As String
            Get
                Return ResourceManager.GetString("StormApp_Dn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Dnstr() As String
            Get
                Return ResourceManager.GetString("StormApp_Dnstr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_DotBlank() As String
            Get
                Return ResourceManager.GetString("StormApp_DotBlank", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_DottedLine12() As String
            Get
                Return ResourceManager.GetString("StormApp_DottedLine12", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_DoubleStar() As String
            Get
                Return ResourceManager.GetString("StormApp_DoubleStar", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Down() As String
            Get
                Return ResourceManager.GetString("StormApp_Down", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Downstream_Line_No_() As String
            Get
                Return ResourceManager.GetString("StormApp_Downstream_Line_No_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Dp_Curb() As String
            Get
                Return ResourceManager.GetString("StormApp_Dp_Curb", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Dp_Grate() As String
            Get
                Return ResourceManager.GetString("StormApp_Dp_Grate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Drainage_Area() As String
            Get
                Return ResourceManager.GetString("StormApp_Drainage_Area", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_DrCrb() As String
            Get
                Return ResourceManager.GetString("StormApp_DrCrb", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
