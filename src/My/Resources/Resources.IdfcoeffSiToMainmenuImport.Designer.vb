Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property idfcoeff_SI_Units() As String
            Get
                Return ResourceManager.GetString("idfcoeff_SI_Units", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property idfcoeff_Storm_Sewer_IDF_Curves() As String
            Get
                Return ResourceManager.GetString("idfcoeff_Storm_Sewer_IDF_Curves", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property idfcoeff_There_is_no_solution_() As String
            Get
                Return ResourceManager.GetString("idfcoeff_There_is_no_solution_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property idfcoeff_Time__min_() As String
            Get
                Return ResourceManager.GetString("idfcoeff_Time__min_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property idfcoeff_US_Customary_Units() As String
            Get
                Return ResourceManager.GetString("idfcoeff_US_Customary_Units", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Idfh35_Precipitation_value_s__is_out_of_realistic_range_() As String
            Get
                Return ResourceManager.GetString("Idfh35_Precipitation_value_s__is_out_of_realistic_range_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Idfwest_Value_s__out_of_realistic_range_() As String
            Get
                Return ResourceManager.GetString("Idfwest_Value_s__out_of_realistic_range_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property initial_Click_On_to_avoid_drop_structures_and_follow_grade_line__Slopes____Minimum_Slope__Turn_Off_to_hold_Design_Velocity_() As String
            Get
                Return ResourceManager.GetString("initial_Click_On_to_avoid_drop_structures_and_follow_grade_line__Slopes____Minimum_Sl" & _
                        "ope__Turn_Off_to_hold_Design_Velocity_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property initial_Compute_System() As String
            Get
                Return ResourceManager.GetString("initial_Compute_System", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property initial_Compute_System____0_() As String
            Get
                Return ResourceManager.GetString("initial_Compute_System____0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property initial_Computes_overall_system__Designs_pipe_sizes__inverts_and_inlets_as_required__Use_this_option_for_general_design_and_analysis_() As String
            Get
                Return ResourceManager.GetString("initial_Computes_overall_system__Designs_pipe_sizes__inverts_and_inlets_as_required__U" & _
                        "se_this_option_for_general_design_and_analysis_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property initial_Computes_system_flows_as_full_flow_capacities__Any_user_entered_flow_data_is_ignored_() As String
            Get
                Return ResourceManager.GetString("initial_Computes_system_flows_as_full_flow_capacities__Any_user_entered_flow_data_is_ig" & _
                        "nored_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property initial_Invalid_Return_Period() As String
            Get
                Return ResourceManager.GetString("initial_Invalid_Return_Period", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property initial_Invert_Elev_Dn() As String
            Get
                Return ResourceManager.GetString("initial_Invert_Elev_Dn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property initial_Keep_invert_elevations_at_the_downstream_of_outfall_lines__See_Starting_HGLs_() As String
            Get
                Return ResourceManager.GetString("initial_Keep_invert_elevations_at_the_downstream_of_outfall_lines__See_Starting_HGLs_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property initial_Outfall_Line_ID() As String
            Get
                Return ResourceManager.GetString("initial_Outfall_Line_ID", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property initial_Resets_all_invert_elevations_to_zero_for_redesign_() As String
            Get
                Return ResourceManager.GetString("initial_Resets_all_invert_elevations_to_zero_for_redesign_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property initial_Resets_all_pipe_sizes_to_zero_for_redesign_() As String
            Get
                Return ResourceManager.GetString("initial_Resets_all_pipe_sizes_to_zero_for_redesign_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property initial_Same_as_Analysis_and_Design__This_option_also_balances_Tc_with_HGL__Use_this_option_when_analyzing_existing_systems_and_when_high_accuracy_is_important_() As String
            Get
                Return ResourceManager.GetString("initial_Same_as_Analysis_and_Design__This_option_also_balances_Tc_with_HGL__Use_this_o" & _
                        "ption_when_analyzing_existing_systems_and_when_high_accuracy_is_important_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property initial_Starting_HGL() As String
            Get
                Return ResourceManager.GetString("initial_Starting_HGL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property initial_This_option_will_reset_all_pipe_inverts_and_sizes_for_complete_redesign__Note__All_existing_pipe_data_will_be_reset_() As String
            Get
                Return ResourceManager.GetString("initial_This_option_will_reset_all_pipe_inverts_and_sizes_for_complete_redesign__Note__" & _
                        "All_existing_pipe_data_will_be_reset_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property initial_Undo_Compute() As String
            Get
                Return ResourceManager.GetString("initial_Undo_Compute", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property interact____0_b_() As String
            Get
                Return ResourceManager.GetString("interact____0_b_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property interact__0__depth_assumed_downstream__() As String
            Get
                Return ResourceManager.GetString("interact__0__depth_assumed_downstream__", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property interact__0__in_Sag() As String
            Get
                Return ResourceManager.GetString("interact__0__in_Sag", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property interact__0__on_Grade() As String
            Get
                Return ResourceManager.GetString("interact__0__on_Grade", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property interact_Carry_Edit_Downstream() As String
            Get
                Return ResourceManager.GetString("interact_Carry_Edit_Downstream", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property interact_Change_invert_elevations_for_Lines__0__through__1__by__2__() As String
            Get
                Return ResourceManager.GetString("interact_Change_invert_elevations_for_Lines__0__through__1__by__2__", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property interact_Cover__0_() As String
            Get
                Return ResourceManager.GetString("interact_Cover__0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property interact_Critical_depth_assumed__() As String
            Get
                Return ResourceManager.GetString("interact_Critical_depth_assumed__", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property interact_Critical_depth_assumed_upstream__() As String
            Get
                Return ResourceManager.GetString("interact_Critical_depth_assumed_upstream__", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property interact_Depth__0_() As String
            Get
                Return ResourceManager.GetString("interact_Depth__0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property interact_Dn___Up() As String
            Get
                Return ResourceManager.GetString("interact_Dn___Up", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property interact_Gutter__0_() As String
            Get
                Return ResourceManager.GetString("interact_Gutter__0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property interact_HGL__0_() As String
            Get
                Return ResourceManager.GetString("interact_HGL__0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property interact_Inlet__0_() As String
            Get
                Return ResourceManager.GetString("interact_Inlet__0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property interact_Inlet_control_() As String
            Get
                Return ResourceManager.GetString("interact_Inlet_control_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property interact_Inlet_Percentage_() As String
            Get
                Return ResourceManager.GetString("interact_Inlet_Percentage_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property interact_Inlet_Rim_Elev() As String
            Get
                Return ResourceManager.GetString("interact_Inlet_Rim_Elev", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property interact_Invert__locked_() As String
            Get
                Return ResourceManager.GetString("interact_Invert__locked_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property interact_Invert_Elev__0_() As String
            Get
                Return ResourceManager.GetString("interact_Invert_Elev__0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property interact_Line_0_____1___2_() As String
            Get
                Return ResourceManager.GetString("interact_Line_0_____1___2_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property interact_Line_0__has_no_flow__Cannot_design_() As String
            Get
                Return ResourceManager.GetString("interact_Line_0__has_no_flow__Cannot_design_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property interact_Match_crowns() As String
            Get
                Return ResourceManager.GetString("interact_Match_crowns", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property interact_Match_inverts() As String
            Get
                Return ResourceManager.GetString("interact_Match_inverts", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property interact_Move_downstream() As String
            Get
                Return ResourceManager.GetString("interact_Move_downstream", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property interact_Move_upstream() As String
            Get
                Return ResourceManager.GetString("interact_Move_upstream", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property interact_Outlet_control_() As String
            Get
                Return ResourceManager.GetString("interact_Outlet_control_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property interact_Q_() As String
            Get
                Return ResourceManager.GetString("interact_Q_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property interact_Spread__0_() As String
            Get
                Return ResourceManager.GetString("interact_Spread__0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property interact_Starting_HGL____0__() As String
            Get
                Return ResourceManager.GetString("interact_Starting_HGL____0__", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property interact_Storm_Sewer_Design() As String
            Get
                Return ResourceManager.GetString("interact_Storm_Sewer_Design", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property interact_Storm_Sewer_Design____0_() As String
            Get
                Return ResourceManager.GetString("interact_Storm_Sewer_Design____0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property interact_Subcritical_flow_upstream__() As String
            Get
                Return ResourceManager.GetString("interact_Subcritical_flow_upstream__", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property interact_Supercritical_flow_upstream__() As String
            Get
                Return ResourceManager.GetString("interact_Supercritical_flow_upstream__", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property interact_Supercritical_flow_w__jump__() As String
            Get
                Return ResourceManager.GetString("interact_Supercritical_flow_w__jump__", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Item() As String
            Get
                Return ResourceManager.GetString("Item", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu___Surcharged__HGL_above_crown__() As String
            Get
                Return ResourceManager.GetString("mainmenu___Surcharged__HGL_above_crown__", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu___X_() As String
            Get
                Return ResourceManager.GetString("mainmenu___X_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu__0____1_____2__ida() As String
            Get
                Return ResourceManager.GetString("mainmenu__0____1_____2__ida", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu__0____1_____2__x__3_() As String
            Get
                Return ResourceManager.GetString("mainmenu__0____1_____2__x__3_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu__0___Pipe_travel_times_suppressed_() As String
            Get
                Return ResourceManager.GetString("mainmenu__0___Pipe_travel_times_suppressed_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu__0__is_in_SI_units__You_must_first_change_the_system_units_to_SI_from_the_Options_menu_() As String
            Get
                Return ResourceManager.GetString("mainmenu__0__is_in_SI_units__You_must_first_change_the_system_units_to_SI_from_the_Opti" & _
                        "ons_menu_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu__0__is_in_US_Customary_units__You_must_first_change_the_system_units_to_US_Customary_from_the_Options_menu_() As String
            Get
                Return ResourceManager.GetString("mainmenu__0__is_in_US_Customary_units__You_must_first_change_the_system_units_to_US_Cus" & _
                        "tomary_from_the_Options_menu_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu__0__saved_() As String
            Get
                Return ResourceManager.GetString("mainmenu__0__saved_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu__2_Brackets() As String
            Get
                Return ResourceManager.GetString("mainmenu__2_Brackets", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu__acreUnitWithBracket_() As String
            Get
                Return ResourceManager.GetString("mainmenu__acreUnitWithBracket_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu__cfsUnitWithBracket_() As String
            Get
                Return ResourceManager.GetString("mainmenu__cfsUnitWithBracket_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu__cftVolumeUnit_() As String
            Get
                Return ResourceManager.GetString("mainmenu__cftVolumeUnit_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu__cm_Per_h_IntensityUnit() As String
            Get
                Return ResourceManager.GetString("mainmenu__cm_Per_h_IntensityUnit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu__cmsUnit_() As String
            Get
                Return ResourceManager.GetString("mainmenu__cmsUnit_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu__cum_VoumeUnit() As String
            Get
                Return ResourceManager.GetString("mainmenu__cum_VoumeUnit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu__ftPerSecVelocyUnit() As String
            Get
                Return ResourceManager.GetString("mainmenu__ftPerSecVelocyUnit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu__ftSlopeUnit_() As String
            Get
                Return ResourceManager.GetString("mainmenu__ftSlopeUnit_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu__ftUnitWithBracket_() As String
            Get
                Return ResourceManager.GetString("mainmenu__ftUnitWithBracket_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu__hektareUnit_() As String
            Get
                Return ResourceManager.GetString("mainmenu__hektareUnit_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu__in_Per_hr_IntensityUnit() As String
            Get
                Return ResourceManager.GetString("mainmenu__in_Per_hr_IntensityUnit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu__inchUnitWithBracket_() As String
            Get
                Return ResourceManager.GetString("mainmenu__inchUnitWithBracket_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu__m_Per_s_velocity() As String
            Get
                Return ResourceManager.GetString("mainmenu__m_Per_s_velocity", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu__meterSlopeUnit() As String
            Get
                Return ResourceManager.GetString("mainmenu__meterSlopeUnit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu__meterUnit_() As String
            Get
                Return ResourceManager.GetString("mainmenu__meterUnit_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu__mmUnit_() As String
            Get
                Return ResourceManager.GetString("mainmenu__mmUnit_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu__No_() As String
            Get
                Return ResourceManager.GetString("mainmenu__No_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu__Q_() As String
            Get
                Return ResourceManager.GetString("mainmenu__Q_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu__Rise_x_Span_() As String
            Get
                Return ResourceManager.GetString("mainmenu__Rise_x_Span_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu__sqMeterUnit_() As String
            Get
                Return ResourceManager.GetString("mainmenu__sqMeterUnit_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu__squrefootUnitWithBracket_() As String
            Get
                Return ResourceManager.GetString("mainmenu__squrefootUnitWithBracket_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu__stm_Files____stm_Filter() As String
            Get
                Return ResourceManager.GetString("mainmenu__stm_Files____stm_Filter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu__txt_Files____txt_Filter() As String
            Get
                Return ResourceManager.GetString("mainmenu__txt_Files____txt_Filter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Add__Q() As String
            Get
                Return ResourceManager.GetString("mainmenu_Add__Q", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Add_DXF_Background_Image() As String
            Get
                Return ResourceManager.GetString("mainmenu_Add_DXF_Background_Image", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Adnl() As String
            Get
                Return ResourceManager.GetString("mainmenu_Adnl", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_An_error_occurred_during_cost_calculations__Please_update_cost_codes_and_try_again_() As String
            Get
                Return ResourceManager.GetString("mainmenu_An_error_occurred_during_cost_calculations__Please_update_cost_codes_and_try_a" & _
                        "gain_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_An_error_occurred_while_saving_this_file__Please_check_system_and_or_input_data_for_integrity_() As String
            Get
                Return ResourceManager.GetString("mainmenu_An_error_occurred_while_saving_this_file__Please_check_system_and_or_input_dat" & _
                        "a_for_integrity_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Angle() As String
            Get
                Return ResourceManager.GetString("mainmenu_Angle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Angle_must_be_between_Negative_180_and_Positive_180_deg() As String
            Get
                Return ResourceManager.GetString("mainmenu_Angle_must_be_between_Negative_180_and_Positive_180_deg", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Auto_Off___Enter_junction_loss_coefficient() As String
            Get
                Return ResourceManager.GetString("mainmenu_Auto_Off___Enter_junction_loss_coefficient", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Auto_On___Junction_loss_coefficient() As String
            Get
                Return ResourceManager.GetString("mainmenu_Auto_On___Junction_loss_coefficient", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Bypassed() As String
            Get
                Return ResourceManager.GetString("mainmenu_Bypassed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_C_x_A() As String
            Get
                Return ResourceManager.GetString("mainmenu_C_x_A", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_C1_EqualTo() As String
            Get
                Return ResourceManager.GetString("mainmenu_C1_EqualTo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_C2_EqualTo() As String
            Get
                Return ResourceManager.GetString("mainmenu_C2_EqualTo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_C3_EqualTo() As String
            Get
                Return ResourceManager.GetString("mainmenu_C3_EqualTo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Can_t_Plot() As String
            Get
                Return ResourceManager.GetString("mainmenu_Can_t_Plot", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Can_t_undo() As String
            Get
                Return ResourceManager.GetString("mainmenu_Can_t_undo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Captured() As String
            Get
                Return ResourceManager.GetString("mainmenu_Captured", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Carryover() As String
            Get
                Return ResourceManager.GetString("mainmenu_Carryover", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Circular() As String
            Get
                Return ResourceManager.GetString("mainmenu_Circular", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Clear_background_image_() As String
            Get
                Return ResourceManager.GetString("mainmenu_Clear_background_image_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Clear_opening_area_of_grate() As String
            Get
                Return ResourceManager.GetString("mainmenu_Clear_opening_area_of_grate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Click_Ok_when_done() As String
            Get
                Return ResourceManager.GetString("mainmenu_Click_Ok_when_done", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Click_on_lower_left_corner() As String
            Get
                Return ResourceManager.GetString("mainmenu_Click_on_lower_left_corner", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Click_on_upper_right_corner() As String
            Get
                Return ResourceManager.GetString("mainmenu_Click_on_upper_right_corner", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Coeff_() As String
            Get
                Return ResourceManager.GetString("mainmenu_Coeff_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Conc() As String
            Get
                Return ResourceManager.GetString("mainmenu_Conc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Conc_() As String
            Get
                Return ResourceManager.GetString("mainmenu_Conc_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_ConnectLine() As String
            Get
                Return ResourceManager.GetString("mainmenu_ConnectLine", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Conversion_Complete() As String
            Get
                Return ResourceManager.GetString("mainmenu_Conversion_Complete", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Convert_data_() As String
            Get
                Return ResourceManager.GetString("mainmenu_Convert_data_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Cost_Codes_have_changed__Ok_to_save_() As String
            Get
                Return ResourceManager.GetString("mainmenu_Cost_Codes_have_changed__Ok_to_save_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Cost_report____0_() As String
            Get
                Return ResourceManager.GetString("mainmenu_Cost_report____0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Defl_() As String
            Get
                Return ResourceManager.GetString("mainmenu_Defl_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Deflection_angle_in_degrees___Right_positive__left_negative() As String
            Get
                Return ResourceManager.GetString("mainmenu_Deflection_angle_in_degrees___Right_positive__left_negative", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Depr_() As String
            Get
                Return ResourceManager.GetString("mainmenu_Depr_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Depression() As String
            Get
                Return ResourceManager.GetString("mainmenu_Depression", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Dn_Str() As String
            Get
                Return ResourceManager.GetString("mainmenu_Dn_Str", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_DnStrm() As String
            Get
                Return ResourceManager.GetString("mainmenu_DnStrm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_DollarDivideBy() As String
            Get
                Return ResourceManager.GetString("mainmenu_DollarDivideBy", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_DottedLine4() As String
            Get
                Return ResourceManager.GetString("mainmenu_DottedLine4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Downstream_invert_elevation() As String
            Get
                Return ResourceManager.GetString("mainmenu_Downstream_invert_elevation", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Downstream_Line_Number_cannot_be_LessThan_0() As String
            Get
                Return ResourceManager.GetString("mainmenu_Downstream_Line_Number_cannot_be_LessThan_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Downstream_Line_Number_must_be_less_than_0___Try_Renumbering_Line_s__() As String
            Get
                Return ResourceManager.GetString("mainmenu_Downstream_Line_Number_must_be_less_than_0___Try_Renumbering_Line_s__", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Downstream_line_number_this_line_connects_to() As String
            Get
                Return ResourceManager.GetString("mainmenu_Downstream_line_number_this_line_connects_to", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Drag_column_to_move() As String
            Get
                Return ResourceManager.GetString("mainmenu_Drag_column_to_move", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Drag_mouse_to_draw__Click_Ok_when_done_() As String
            Get
                Return ResourceManager.GetString("mainmenu_Drag_mouse_to_draw__Click_Ok_when_done_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Drag_to_move() As String
            Get
                Return ResourceManager.GetString("mainmenu_Drag_to_move", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Drag_to_move_label() As String
            Get
                Return ResourceManager.GetString("mainmenu_Drag_to_move_label", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Drainage() As String
            Get
                Return ResourceManager.GetString("mainmenu_Drainage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Drainage_area_for_this_catchment() As String
            Get
                Return ResourceManager.GetString("mainmenu_Drainage_area_for_this_catchment", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Drnge() As String
            Get
                Return ResourceManager.GetString("mainmenu_Drnge", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Elev_() As String
            Get
                Return ResourceManager.GetString("mainmenu_Elev_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Elev_Dn() As String
            Get
                Return ResourceManager.GetString("mainmenu_Elev_Dn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Elev_Up() As String
            Get
                Return ResourceManager.GetString("mainmenu_Elev_Up", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Elliptical() As String
            Get
                Return ResourceManager.GetString("mainmenu_Elliptical", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Enter_the_Local_depression__at_the_face_of_the_inlet_in_inches__Measured_down_from_the_projection_of_Sw_() As String
            Get
                Return ResourceManager.GetString("mainmenu_Enter_the_Local_depression__at_the_face_of_the_inlet_in_inches__Measured_down_" & _
                        "from_the_projection_of_Sw_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Enter_the_number_of_pipes() As String
            Get
                Return ResourceManager.GetString("mainmenu_Enter_the_number_of_pipes", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Error_loading__0_() As String
            Get
                Return ResourceManager.GetString("mainmenu_Error_loading__0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Export() As String
            Get
                Return ResourceManager.GetString("mainmenu_Export", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Export_grid_as_comma_delimited_file() As String
            Get
                Return ResourceManager.GetString("mainmenu_Export_grid_as_comma_delimited_file", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Export_grid_as_tab_delimited_file() As String
            Get
                Return ResourceManager.GetString("mainmenu_Export_grid_as_tab_delimited_file", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Export_to__DXF_completed_() As String
            Get
                Return ResourceManager.GetString("mainmenu_Export_to__DXF_completed_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Export_to__DXF_failed_() As String
            Get
                Return ResourceManager.GetString("mainmenu_Export_to__DXF_failed_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_File_Not_Saved() As String
            Get
                Return ResourceManager.GetString("mainmenu_File_Not_Saved", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Freq_____0__yrs() As String
            Get
                Return ResourceManager.GetString("mainmenu_Freq_____0__yrs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Genrc() As String
            Get
                Return ResourceManager.GetString("mainmenu_Genrc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Grnd_Rim() As String
            Get
                Return ResourceManager.GetString("mainmenu_Grnd_Rim", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Ground___Rim_elevation_missing_at_Line__0_() As String
            Get
                Return ResourceManager.GetString("mainmenu_Ground___Rim_elevation_missing_at_Line__0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Gtr__Cross() As String
            Get
                Return ResourceManager.GetString("mainmenu_Gtr__Cross", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Gutter_cross_slope__perpendicular_to_the_inlet_face() As String
            Get
                Return ResourceManager.GetString("mainmenu_Gutter_cross_slope__perpendicular_to_the_inlet_face", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Height() As String
            Get
                Return ResourceManager.GetString("mainmenu_Height", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Height_of_curb_opening() As String
            Get
                Return ResourceManager.GetString("mainmenu_Height_of_curb_opening", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_HGL_Jmp() As String
            Get
                Return ResourceManager.GetString("mainmenu_HGL_Jmp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_http___www_peldevo_com() As String
            Get
                Return ResourceManager.GetString("mainmenu_http___www_peldevo_com", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_http___www_peldevo_com_technicalsupport_html() As String
            Get
                Return ResourceManager.GetString("mainmenu_http___www_peldevo_com_technicalsupport_html", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_TALVAVAN() As String
            Get
                Return ResourceManager.GetString("mainmenu_TALVAVAN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Talvavan_Calculation_Report() As String
            Get
                Return ResourceManager.GetString("mainmenu_Talvavan_Calculation_Report", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Talvavan_Cost_Report() As String
            Get
                Return ResourceManager.GetString("mainmenu_Talvavan_Cost_Report", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Talvavan_DOT_Report() As String
            Get
                Return ResourceManager.GetString("mainmenu_Talvavan_DOT_Report", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Talvavan_FL_DOT_Report() As String
            Get
                Return ResourceManager.GetString("mainmenu_Talvavan_FL_DOT_Report", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Talvavan_Inlet_Report() As String
            Get
                Return ResourceManager.GetString("mainmenu_Talvavan_Inlet_Report", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Talvavan_Storm_Sewers_Extension_for_AutoCAD_Civil_3D__SI_() As String
            Get
                Return ResourceManager.GetString("mainmenu_Talvavan_Storm_Sewers_Extension_for_AutoCAD_Civil_3D__SI_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Talvavan_Storm_Sewers_Extension_for_AutoCAD_Civil_3D__US_Customary_() As String
            Get
                Return ResourceManager.GetString("mainmenu_Talvavan_Storm_Sewers_Extension_for_AutoCAD_Civil_3D__US_Customary_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Talvavan_Summary_Report() As String
            Get
                Return ResourceManager.GetString("mainmenu_Talvavan_Summary_Report", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property mainmenu_Import_DXF() As String
            Get
                Return ResourceManager.GetString("mainmenu_Import_DXF", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
