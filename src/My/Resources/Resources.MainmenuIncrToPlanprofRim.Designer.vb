Option Strict On
Option Explicit On

Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property mainmenu_Incr_() As String
            Get
                Return ResourceManager.GetString("mainmenu_Incr_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Information() As String
            Get
                Return ResourceManager.GetString("mainmenu_Information", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Inl_Rim() As String
            Get
                Return ResourceManager.GetString("mainmenu_Inl_Rim", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Inlets() As String
            Get
                Return ResourceManager.GetString("mainmenu_Inlets", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Inserted_Line() As String
            Get
                Return ResourceManager.GetString("mainmenu_Inserted_Line", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Installation_Error() As String
            Get
                Return ResourceManager.GetString("mainmenu_Installation_Error", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Int() As String
            Get
                Return ResourceManager.GetString("mainmenu_Int", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Int_() As String
            Get
                Return ResourceManager.GetString("mainmenu_Int_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Inten_() As String
            Get
                Return ResourceManager.GetString("mainmenu_Inten_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Interception_capacity_of_this_inlet___Generic_only() As String
            Get
                Return ResourceManager.GetString("mainmenu_Interception_capacity_of_this_inlet___Generic_only", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Inv_Elev() As String
            Get
                Return ResourceManager.GetString("mainmenu_Inv_Elev", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Invalid_Installation__Program_ending_() As String
            Get
                Return ResourceManager.GetString("mainmenu_Invalid_Installation__Program_ending_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Invert_Elev_() As String
            Get
                Return ResourceManager.GetString("mainmenu_Invert_Elev_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Is_there_a_gutter_depression_() As String
            Get
                Return ResourceManager.GetString("mainmenu_Is_there_a_gutter_depression_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_JLC() As String
            Get
                Return ResourceManager.GetString("mainmenu_JLC", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Label() As String
            Get
                Return ResourceManager.GetString("mainmenu_Label", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Length__ft__EqualTo() As String
            Get
                Return ResourceManager.GetString("mainmenu_Length__ft__EqualTo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Length__m__EqualTO() As String
            Get
                Return ResourceManager.GetString("mainmenu_Length__m__EqualTO", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Length_of_curb_opening() As String
            Get
                Return ResourceManager.GetString("mainmenu_Length_of_curb_opening", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Length_of_the_grate() As String
            Get
                Return ResourceManager.GetString("mainmenu_Length_of_the_grate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Length_of_this_line() As String
            Get
                Return ResourceManager.GetString("mainmenu_Length_of_this_line", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Length_or_diameter_of_structure_() As String
            Get
                Return ResourceManager.GetString("mainmenu_Length_or_diameter_of_structure_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Line_0__does_not_exist() As String
            Get
                Return ResourceManager.GetString("mainmenu_Line_0__does_not_exist", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Line_0__has_no_flow__Cannot_continue_() As String
            Get
                Return ResourceManager.GetString("mainmenu_Line_0__has_no_flow__Cannot_continue_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Line_0__has_no_flow__Check_Drainage_Area_s__and_Runoff_Coefficient_s__() As String
            Get
                Return ResourceManager.GetString("mainmenu_Line_0__has_no_flow__Check_Drainage_Area_s__and_Runoff_Coefficient_s__", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Line_0__has_no_flow__Check_pipe_size_s__and_slope_s__() As String
            Get
                Return ResourceManager.GetString("mainmenu_Line_0__has_no_flow__Check_pipe_size_s__and_slope_s__", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Line_0__of_1_() As String
            Get
                Return ResourceManager.GetString("mainmenu_Line_0__of_1_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Line_number___Increases_upstream() As String
            Get
                Return ResourceManager.GetString("mainmenu_Line_number___Increases_upstream", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Line_number_collecting_any_bypass_flows_from_this_inlet() As String
            Get
                Return ResourceManager.GetString("mainmenu_Line_number_collecting_any_bypass_flows_from_this_inlet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_LineNo() As String
            Get
                Return ResourceManager.GetString("mainmenu_LineNo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Lines() As String
            Get
                Return ResourceManager.GetString("mainmenu_Lines", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Location() As String
            Get
                Return ResourceManager.GetString("mainmenu_Location", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Long_() As String
            Get
                Return ResourceManager.GetString("mainmenu_Long_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Longitudinal_gutter_slope___required_for_inlets_on_grade() As String
            Get
                Return ResourceManager.GetString("mainmenu_Longitudinal_gutter_slope___required_for_inlets_on_grade", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Max_number_of_labels_EqualTo_250() As String
            Get
                Return ResourceManager.GetString("mainmenu_Max_number_of_labels_EqualTo_250", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Method_for_computing_Inlet_Time_() As String
            Get
                Return ResourceManager.GetString("mainmenu_Method_for_computing_Inlet_Time_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Mouse_Down__Pan_EuqalTo_True() As String
            Get
                Return ResourceManager.GetString("mainmenu_Mouse_Down__Pan_EuqalTo_True", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_n_value() As String
            Get
                Return ResourceManager.GetString("mainmenu_n_value", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_New() As String
            Get
                Return ResourceManager.GetString("mainmenu_New", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_New_Project() As String
            Get
                Return ResourceManager.GetString("mainmenu_New_Project", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_No__Lines___0_() As String
            Get
                Return ResourceManager.GetString("mainmenu_No__Lines___0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_No_Lines() As String
            Get
                Return ResourceManager.GetString("mainmenu_No_Lines", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_No_lines_to_plot_() As String
            Get
                Return ResourceManager.GetString("mainmenu_No_lines_to_plot_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Note__Pipe_travel_times_suppressed__See_Codes_() As String
            Get
                Return ResourceManager.GetString("mainmenu_Note__Pipe_travel_times_suppressed__See_Codes_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Notes__Total_Flow_is_limited_to_inlet_captured_Q_s__See_Inlet_Report__Codes_() As String
            Get
                Return ResourceManager.GetString("mainmenu_Notes__Total_Flow_is_limited_to_inlet_captured_Q_s__See_Inlet_Report__Codes_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_open() As String
            Get
                Return ResourceManager.GetString("mainmenu_open", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Open_File() As String
            Get
                Return ResourceManager.GetString("mainmenu_Open_File", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Open_File_Error() As String
            Get
                Return ResourceManager.GetString("mainmenu_Open_File_Error", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Open_Project() As String
            Get
                Return ResourceManager.GetString("mainmenu_Open_Project", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Open_version_7_0_() As String
            Get
                Return ResourceManager.GetString("mainmenu_Open_version_7_0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Open_version_8_0_() As String
            Get
                Return ResourceManager.GetString("mainmenu_Open_version_8_0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Optional___Pipe_dia__or_rise() As String
            Get
                Return ResourceManager.GetString("mainmenu_Optional___Pipe_dia__or_rise", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Optional___Pipe_slope_in_percent() As String
            Get
                Return ResourceManager.GetString("mainmenu_Optional___Pipe_slope_in_percent", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Optional___Upstream_invert_elevation() As String
            Get
                Return ResourceManager.GetString("mainmenu_Optional___Upstream_invert_elevation", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_over() As String
            Get
                Return ResourceManager.GetString("mainmenu_over", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Overland_flow_time_for_this_catchment() As String
            Get
                Return ResourceManager.GetString("mainmenu_Overland_flow_time_for_this_catchment", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Pre_computed_flows_entering_this_line() As String
            Get
                Return ResourceManager.GetString("mainmenu_Pre_computed_flows_entering_this_line", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Q_Carry_() As String
            Get
                Return ResourceManager.GetString("mainmenu_Q_Carry_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Qty() As String
            Get
                Return ResourceManager.GetString("mainmenu_Qty", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Rd__Cross() As String
            Get
                Return ResourceManager.GetString("mainmenu_Rd__Cross", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Rebuilding_layout_Ellipsis() As String
            Get
                Return ResourceManager.GetString("mainmenu_Rebuilding_layout_Ellipsis", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Results() As String
            Get
                Return ResourceManager.GetString("mainmenu_Results", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Rim_or_natural_ground_elev__at_downstream_end() As String
            Get
                Return ResourceManager.GetString("mainmenu_Rim_or_natural_ground_elev__at_downstream_end", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Rim_or_natural_ground_elev__at_upstream_end() As String
            Get
                Return ResourceManager.GetString("mainmenu_Rim_or_natural_ground_elev__at_upstream_end", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Rnfal() As String
            Get
                Return ResourceManager.GetString("mainmenu_Rnfal", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Rnfall() As String
            Get
                Return ResourceManager.GetString("mainmenu_Rnfall", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Road_cross_slope__perpendicular_to_the_inlet_face() As String
            Get
                Return ResourceManager.GetString("mainmenu_Road_cross_slope__perpendicular_to_the_inlet_face", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Run() As String
            Get
                Return ResourceManager.GetString("mainmenu_Run", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Runoff_coeff__Click_____for_composite() As String
            Get
                Return ResourceManager.GetString("mainmenu_Runoff_coeff__Click_____for_composite", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Save_changes() As String
            Get
                Return ResourceManager.GetString("mainmenu_Save_changes", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Save_changes_to__0__() As String
            Get
                Return ResourceManager.GetString("mainmenu_Save_changes_to__0__", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Save_changes_to__0___() As String
            Get
                Return ResourceManager.GetString("mainmenu_Save_changes_to__0___", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Save_Codes() As String
            Get
                Return ResourceManager.GetString("mainmenu_Save_Codes", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Save_Project_As_Ellipsis() As String
            Get
                Return ResourceManager.GetString("mainmenu_Save_Project_As_Ellipsis", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Select_a_junction_inlet_type_at_upstream_end_of_this_line() As String
            Get
                Return ResourceManager.GetString("mainmenu_Select_a_junction_inlet_type_at_upstream_end_of_this_line", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Select_Circular__Box_or_Elliptical() As String
            Get
                Return ResourceManager.GetString("mainmenu_Select_Circular__Box_or_Elliptical", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Select_inlet_roughness_coefficient() As String
            Get
                Return ResourceManager.GetString("mainmenu_Select_inlet_roughness_coefficient", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Select_pipe_roughness_coefficient() As String
            Get
                Return ResourceManager.GetString("mainmenu_Select_pipe_roughness_coefficient", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Select_Sag_or_On_grade__On_grade_requires_longitudinal_gutter_slope() As String
            Get
                Return ResourceManager.GetString("mainmenu_Select_Sag_or_On_grade__On_grade_requires_longitudinal_gutter_slope", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Select_Structure_Shape() As String
            Get
                Return ResourceManager.GetString("mainmenu_Select_Structure_Shape", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Slope__Sw() As String
            Get
                Return ResourceManager.GetString("mainmenu_Slope__Sw", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Slope__Sx() As String
            Get
                Return ResourceManager.GetString("mainmenu_Slope__Sx", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_ST3() As String
            Get
                Return ResourceManager.GetString("mainmenu_ST3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Struct_() As String
            Get
                Return ResourceManager.GetString("mainmenu_Struct_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Sub() As String
            Get
                Return ResourceManager.GetString("mainmenu_Sub", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Subarea() As String
            Get
                Return ResourceManager.GetString("mainmenu_Subarea", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Switch_to_SI_Units() As String
            Get
                Return ResourceManager.GetString("mainmenu_Switch_to_SI_Units", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Switch_to_US_Customary() As String
            Get
                Return ResourceManager.GetString("mainmenu_Switch_to_US_Customary", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_System_units_conversion_successful__Please_verify_Design_Codes__Update_Cost_Codes__You_may_need_to_update_edit_your_Custom_report_() As String
            Get
                Return ResourceManager.GetString("mainmenu_System_units_conversion_successful__Please_verify_Design_Codes__Update_Cost_Codes__You_may_need_to_update_edit_your_Custom_report_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_T() As String
            Get
                Return ResourceManager.GetString("mainmenu_T", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_There_was_an_error_building_this_report__Please_check_data_() As String
            Get
                Return ResourceManager.GetString("mainmenu_There_was_an_error_building_this_report__Please_check_data_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_This_file_version_is_incompatible_() As String
            Get
                Return ResourceManager.GetString("mainmenu_This_file_version_is_incompatible_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_This_method_applicable_in_US_Customary_units_only_() As String
            Get
                Return ResourceManager.GetString("mainmenu_This_method_applicable_in_US_Customary_units_only_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Tht__Ht_() As String
            Get
                Return ResourceManager.GetString("mainmenu_Tht__Ht_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Undo() As String
            Get
                Return ResourceManager.GetString("mainmenu_Undo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Undo_Delete() As String
            Get
                Return ResourceManager.GetString("mainmenu_Undo_Delete", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Undo_Delete_Label() As String
            Get
                Return ResourceManager.GetString("mainmenu_Undo_Delete_Label", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Undo_Edit() As String
            Get
                Return ResourceManager.GetString("mainmenu_Undo_Edit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Undo_Edit_Label() As String
            Get
                Return ResourceManager.GetString("mainmenu_Undo_Edit_Label", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Undo_Insert() As String
            Get
                Return ResourceManager.GetString("mainmenu_Undo_Insert", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Undo_Line_s__Move() As String
            Get
                Return ResourceManager.GetString("mainmenu_Undo_Line_s__Move", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Undo_Move() As String
            Get
                Return ResourceManager.GetString("mainmenu_Undo_Move", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Undo_Move_Label() As String
            Get
                Return ResourceManager.GetString("mainmenu_Undo_Move_Label", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Update_calculations() As String
            Get
                Return ResourceManager.GetString("mainmenu_Update_calculations", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_User_defined___May_appear_on_Plan_View() As String
            Get
                Return ResourceManager.GetString("mainmenu_User_defined___May_appear_on_Plan_View", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_User_defined_description() As String
            Get
                Return ResourceManager.GetString("mainmenu_User_defined_description", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_UserGuide_not_exist() As String
            Get
                Return ResourceManager.GetString("mainmenu_UserGuide_not_exist", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Veloc() As String
            Get
                Return ResourceManager.GetString("mainmenu_Veloc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Width_of_the_grate() As String
            Get
                Return ResourceManager.GetString("mainmenu_Width_of_the_grate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Width_of_the_gutter_as_defined_by_Sw() As String
            Get
                Return ResourceManager.GetString("mainmenu_Width_of_the_gutter_as_defined_by_Sw", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Width_or_diameter_of_structure_() As String
            Get
                Return ResourceManager.GetString("mainmenu_Width_or_diameter_of_structure_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Wx() As String
            Get
                Return ResourceManager.GetString("mainmenu_Wx", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmod_An_error_occurred_during_calculations_on_Line__0___Please_check_line_data_for_integrity_and_or_zero_Q_() As String
            Get
                Return ResourceManager.GetString("mainmod_An_error_occurred_during_calculations_on_Line__0___Please_check_line_data_for_int" & _
                        "egrity_and_or_zero_Q_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmod_An_error_occurred_during_inlet_calculations_on_Line__0___Please_check_inlet_data_for_integrity_() As String
            Get
                Return ResourceManager.GetString("mainmod_An_error_occurred_during_inlet_calculations_on_Line__0___Please_check_inlet_data_f" & _
                        "or_integrity_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmod_Inlet_Calculation_Error() As String
            Get
                Return ResourceManager.GetString("mainmod_Inlet_Calculation_Error", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmod_Invalid_Bypass_Line_No__in_line__0_() As String
            Get
                Return ResourceManager.GetString("mainmod_Invalid_Bypass_Line_No__in_line__0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmod_The_gutter_velocity_is_greater_than_the_splash_over_velocity__Please_consider_a_longer_grate_() As String
            Get
                Return ResourceManager.GetString("mainmod_The_gutter_velocity_is_greater_than_the_splash_over_velocity__Please_consider_a_lo" & _
                        "nger_grate_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Module1_An_error_occurred_during_capacity_calculations_on_Line__0___Please_check_line_data_for_integrity_() As String
            Get
                Return ResourceManager.GetString("Module1_An_error_occurred_during_capacity_calculations_on_Line__0___Please_check_line_data" & _
                        "_for_integrity_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Module1_An_error_occurred_during_flow_calculations_on_Line__0___Please_check_line_Flow_Data_and_or_IDF_curves_for_integrity_() As String
            Get
                Return ResourceManager.GetString("Module1_An_error_occurred_during_flow_calculations_on_Line__0___Please_check_line_Flow_Data_a" & _
                        "nd_or_IDF_curves_for_integrity_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Module1_An_error_occurred_during_supercritical_flow_calculations_on_Line__0___Please_check_line_data_for_integrity_and_or_zero_Q_() As String
            Get
                Return ResourceManager.GetString("Module1_An_error_occurred_during_supercritical_flow_calculations_on_Line__0___Please_check_l" & _
                        "ine_data_for_integrity_and_or_zero_Q_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Module1_Combination() As String
            Get
                Return ResourceManager.GetString("Module1_Combination", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Module1_Curb_() As String
            Get
                Return ResourceManager.GetString("Module1_Curb_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Module1_Data_Warning() As String
            Get
                Return ResourceManager.GetString("Module1_Data_Warning", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Module1_DropCurb() As String
            Get
                Return ResourceManager.GetString("Module1_DropCurb", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Module1_DropGrate() As String
            Get
                Return ResourceManager.GetString("Module1_DropGrate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Module1_Flow_Calculation_Error() As String
            Get
                Return ResourceManager.GetString("Module1_Flow_Calculation_Error", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Module1_Invalid_Return_Period__Check_IDF_Curves_() As String
            Get
                Return ResourceManager.GetString("Module1_Invalid_Return_Period__Check_IDF_Curves_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Module1_Line__0____Combination_inlet__Grate_width_must_be___0_() As String
            Get
                Return ResourceManager.GetString("Module1_Line__0____Combination_inlet__Grate_width_must_be___0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Module1_Line__0____Combination_inlet__Throat_height_must_be_greater_than_0_() As String
            Get
                Return ResourceManager.GetString("Module1_Line__0____Combination_inlet__Throat_height_must_be_greater_than_0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Module1_Line__0____Curb_inlet__Throat_height_must_be___0_() As String
            Get
                Return ResourceManager.GetString("Module1_Line__0____Curb_inlet__Throat_height_must_be___0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Module1_Line__0____Grate_inlet__Grate_width_must_be___0_() As String
            Get
                Return ResourceManager.GetString("Module1_Line__0____Grate_inlet__Grate_width_must_be___0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Module1_Line__0____Inlet__Gutter_width_must_be_greater_than_0_() As String
            Get
                Return ResourceManager.GetString("Module1_Line__0____Inlet__Gutter_width_must_be_greater_than_0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Module1_Line__0____Inlet_in_sag__c_g___Gutter_cross_slope_Sw_must_be_greater_than_0_() As String
            Get
                Return ResourceManager.GetString("Module1_Line__0____Inlet_in_sag__c_g___Gutter_cross_slope_Sw_must_be_greater_than_0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Module1_Line__0____Inlet_in_sag__c_g___Road_cross_slope_Sx_must_be_greater_than_0_() As String
            Get
                Return ResourceManager.GetString("Module1_Line__0____Inlet_in_sag__c_g___Road_cross_slope_Sx_must_be_greater_than_0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Module1_Line__0____Inlet_on_grade__Gutter_cross_slope_Sw_must_be___0_() As String
            Get
                Return ResourceManager.GetString("Module1_Line__0____Inlet_on_grade__Gutter_cross_slope_Sw_must_be___0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Module1_Line__0____Inlet_on_grade__Invalid_gutter_n_value_() As String
            Get
                Return ResourceManager.GetString("Module1_Line__0____Inlet_on_grade__Invalid_gutter_n_value_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Module1_Line__0____Inlet_on_grade__Longitudinal_gutter_slope_must_be___0__See_Inlets_tab__Long__Slope_() As String
            Get
                Return ResourceManager.GetString("Module1_Line__0____Inlet_on_grade__Longitudinal_gutter_slope_must_be___0__See_Inlets_tab__Lo" & _
                        "ng__Slope_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Module1_Line__0____Inlet_on_grade__Road_cross_slope_Sx_must_be___0_() As String
            Get
                Return ResourceManager.GetString("Module1_Line__0____Inlet_on_grade__Road_cross_slope_Sx_must_be___0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Module1_Line__0____Invalid_downstream_line_number_() As String
            Get
                Return ResourceManager.GetString("Module1_Line__0____Invalid_downstream_line_number_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Module1_Line__0____Invalid_n_Value_() As String
            Get
                Return ResourceManager.GetString("Module1_Line__0____Invalid_n_Value_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Module1_Line__0____Line_length_must_be_greater_than_0_() As String
            Get
                Return ResourceManager.GetString("Module1_Line__0____Line_length_must_be_greater_than_0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Module1_No_frequency_specified__All_Rational_method_flow_data_will_be_ignored__Okay_to_continue_() As String
            Get
                Return ResourceManager.GetString("Module1_No_frequency_specified__All_Rational_method_flow_data_will_be_ignored__Okay_to_contin" & _
                        "ue_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Module1_OpenHeadwall() As String
            Get
                Return ResourceManager.GetString("Module1_OpenHeadwall", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Module2_HelpFile_Not_Exist() As String
            Get
                Return ResourceManager.GetString("Module2_HelpFile_Not_Exist", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Module2_Talvavan_Storm_Sewers_Temp_file() As String
            Get
                Return ResourceManager.GetString("Module2_Talvavan_Storm_Sewers_Temp_file", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Module2_N_A() As String
            Get
                Return ResourceManager.GetString("Module2_N_A", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Module2_Slash_() As String
            Get
                Return ResourceManager.GetString("Module2_Slash_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property On_Grade() As String
            Get
                Return ResourceManager.GetString("On_Grade", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Paved() As String
            Get
                Return ResourceManager.GetString("Paved", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PipeNetwork__Line_s___0__to__1_() As String
            Get
                Return ResourceManager.GetString("PipeNetwork__Line_s___0__to__1_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property planprof___EGL() As String
            Get
                Return ResourceManager.GetString("planprof___EGL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property planprof___EGL____() As String
            Get
                Return ResourceManager.GetString("planprof___EGL____", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property planprof___HGL____() As String
            Get
                Return ResourceManager.GetString("planprof___HGL____", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property planprof__0____Outfall() As String
            Get
                Return ResourceManager.GetString("planprof__0____Outfall", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property planprof__0____Sta__1___2_() As String
            Get
                Return ResourceManager.GetString("planprof__0____Sta__1___2_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property planprof__0__In() As String
            Get
                Return ResourceManager.GetString("planprof__0__In", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property planprof__0__Out() As String
            Get
                Return ResourceManager.GetString("planprof__0__Out", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property planprof_BlankLinkBlank_Outfall() As String
            Get
                Return ResourceManager.GetString("planprof_BlankLinkBlank_Outfall", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property planprof_DXF_Export_was_successful_() As String
            Get
                Return ResourceManager.GetString("planprof_DXF_Export_was_successful_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property planprof_Elev___0_() As String
            Get
                Return ResourceManager.GetString("planprof_Elev___0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property planprof_Export_Complete() As String
            Get
                Return ResourceManager.GetString("planprof_Export_Complete", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property planprof_Grnd__El___0_() As String
            Get
                Return ResourceManager.GetString("planprof_Grnd__El___0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property planprof_Inv__El___0_() As String
            Get
                Return ResourceManager.GetString("planprof_Inv__El___0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property planprof_Inv__El___0__In() As String
            Get
                Return ResourceManager.GetString("planprof_Inv__El___0__In", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property planprof_Inv__El___0__Out() As String
            Get
                Return ResourceManager.GetString("planprof_Inv__El___0__Out", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property planprof_Inv__El__1234_56_Out() As String
            Get
                Return ResourceManager.GetString("planprof_Inv__El__1234_56_Out", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property planprof_Invalid_data__Cannot_plot_() As String
            Get
                Return ResourceManager.GetString("planprof_Invalid_data__Cannot_plot_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property planprof_Invalid_Y_Scale_settings__Cannot_plot_() As String
            Get
                Return ResourceManager.GetString("planprof_Invalid_Y_Scale_settings__Cannot_plot_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property planprof_Rim_El___0_() As String
            Get
                Return ResourceManager.GetString("planprof_Rim_El___0_", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
