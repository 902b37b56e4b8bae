Option Strict On
Option Explicit On

Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property planprof_Sta__0_() As String
            Get
                Return ResourceManager.GetString("planprof_Sta__0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property planprof_Sta__0___1_() As String
            Get
                Return ResourceManager.GetString("planprof_Sta__0___1_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property planprof_Sta__0___1____Ln___2_() As String
            Get
                Return ResourceManager.GetString("planprof_Sta__0___1____Ln___2_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property planprof_Storm_Sewer_Profile() As String
            Get
                Return ResourceManager.GetString("planprof_Storm_Sewer_Profile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property planprof_Storm_Sewer_Profile____0_() As String
            Get
                Return ResourceManager.GetString("planprof_Storm_Sewer_Profile____0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property plotline_2D() As String
            Get
                Return ResourceManager.GetString("plotline_2D", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property plotline_3D() As String
            Get
                Return ResourceManager.GetString("plotline_3D", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property plotline_An_error_occurred_while_trying_to_plot_this_line__Please_check_Line_data_() As String
            Get
                Return ResourceManager.GetString("plotline_An_error_occurred_while_trying_to_plot_this_line__Please_check_Line_data_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property plotline_Depth_of_Flow() As String
            Get
                Return ResourceManager.GetString("plotline_Depth_of_Flow", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property plotline_Hydraulic_Grade_Line() As String
            Get
                Return ResourceManager.GetString("plotline_Hydraulic_Grade_Line", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property plotline_Inlet_Section__Line__0_() As String
            Get
                Return ResourceManager.GetString("plotline_Inlet_Section__Line__0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property plotline_Inlet_Section__Line__0____Combination_Inlet_() As String
            Get
                Return ResourceManager.GetString("plotline_Inlet_Section__Line__0____Combination_Inlet_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property plotline_Inlet_Section__Line__0____Curb_Inlet_() As String
            Get
                Return ResourceManager.GetString("plotline_Inlet_Section__Line__0____Curb_Inlet_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property plotline_Inlet_Section__Line__0____Drop_Curb_Inlet_() As String
            Get
                Return ResourceManager.GetString("plotline_Inlet_Section__Line__0____Drop_Curb_Inlet_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property plotline_Inlet_Section__Line__0____Drop_Grate_Inlet_() As String
            Get
                Return ResourceManager.GetString("plotline_Inlet_Section__Line__0____Drop_Grate_Inlet_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property plotline_Inlet_Section__Line__0____Generic_Inlet_() As String
            Get
                Return ResourceManager.GetString("plotline_Inlet_Section__Line__0____Generic_Inlet_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property plotline_Inlet_Section__Line__0____Grate_Inlet_() As String
            Get
                Return ResourceManager.GetString("plotline_Inlet_Section__Line__0____Grate_Inlet_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property plotline_Invert_Elevation() As String
            Get
                Return ResourceManager.GetString("plotline_Invert_Elevation", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property plotline_Line__0_____1___2_() As String
            Get
                Return ResourceManager.GetString("plotline_Line__0_____1___2_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property plotline_Line_Profile__Line__0__() As String
            Get
                Return ResourceManager.GetString("plotline_Line_Profile__Line__0__", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property plotline_Line_Sharp() As String
            Get
                Return ResourceManager.GetString("plotline_Line_Sharp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property plotline_No__Lines__0_() As String
            Get
                Return ResourceManager.GetString("plotline_No__Lines__0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property plotline_Print_not_available_for_this_junction_type__Please_use_Reports_from_the_Main_menu_() As String
            Get
                Return ResourceManager.GetString("plotline_Print_not_available_for_this_junction_type__Please_use_Reports_from_the_Main" &
                        "_menu_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property plotline_Storm_Sewer_Layout() As String
            Get
                Return ResourceManager.GetString("plotline_Storm_Sewer_Layout", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property plotline_Storm_Sewer_Layout____0_() As String
            Get
                Return ResourceManager.GetString("plotline_Storm_Sewer_Layout____0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property plotline_Velocity() As String
            Get
                Return ResourceManager.GetString("plotline_Velocity", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod______Surcharged__HGL_above_crown__() As String
            Get
                Return ResourceManager.GetString("printmod______Surcharged__HGL_above_crown__", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod______Time_of_flow_in_section_is_based_on_full_flow_() As String
            Get
                Return ResourceManager.GetString("printmod______Time_of_flow_in_section_is_based_on_full_flow_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_____i___Inlet_control_() As String
            Get
                Return ResourceManager.GetString("printmod_____i___Inlet_control_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_____j___Line_contains_hyd__jump_() As String
            Get
                Return ResourceManager.GetString("printmod_____j___Line_contains_hyd__jump_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod__0__v_1___2___3__4_() As String
            Get
                Return ResourceManager.GetString("printmod__0__v_1___2___3__4_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod__All_curb_inlets_are__0__throat_() As String
            Get
                Return ResourceManager.GetString("printmod__All_curb_inlets_are__0__throat_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_Add() As String
            Get
                Return ResourceManager.GetString("printmod_Add", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_C1_____0_() As String
            Get
                Return ResourceManager.GetString("printmod_C1_____0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_C2_____0_() As String
            Get
                Return ResourceManager.GetString("printmod_C2_____0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_C3_____0_() As String
            Get
                Return ResourceManager.GetString("printmod_C3_____0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_CA() As String
            Get
                Return ResourceManager.GetString("printmod_CA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_cannot_balance__supercritical_flow_exists_and_critical_depth_is_temporarily_assumed_at_the_upstream_end__A_supercritical_flow_Profile() As String
            Get
                Return ResourceManager.GetString("printmod_cannot_balance__supercritical_flow_exists_and_critical_depth_is_temporarily_as" &
                        "sumed_at_the_upstream_end__A_supercritical_flow_Profile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_capt() As String
            Get
                Return ResourceManager.GetString("printmod_capt", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_carry() As String
            Get
                Return ResourceManager.GetString("printmod_carry", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_Check() As String
            Get
                Return ResourceManager.GetString("printmod_Check", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_Col__1__The_line_number_being_computed__Calculations_begin_at_Line_1_and_proceed_upstream_() As String
            Get
                Return ResourceManager.GetString("printmod_Col__1__The_line_number_being_computed__Calculations_begin_at_Line_1_and_proceed" &
                        "_upstream_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_Col__10__The_elevation_of_the_energy_grade_line_at_the_downstream_end__HGL___Velocity_head___Col__5___Col__9__() As String
            Get
                Return ResourceManager.GetString("printmod_Col__10__The_elevation_of_the_energy_grade_line_at_the_downstream_end__HGL___Ve" &
                        "locity_head___Col__5___Col__9__", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_Col__11__The_friction_slope_at_the_downstream_end__the_S_or_Slope_term_in_Manning_s_equation__() As String
            Get
                Return ResourceManager.GetString("printmod_Col__11__The_friction_slope_at_the_downstream_end__the_S_or_Slope_term_in_Mannin" &
                        "g_s_equation__", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_Col__12__The_line_length_() As String
            Get
                Return ResourceManager.GetString("printmod_Col__12__The_line_length_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_Col__13__The_elevation_of_the_upstream_invert_() As String
            Get
                Return ResourceManager.GetString("printmod_Col__13__The_elevation_of_the_upstream_invert_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_Col__14__Elevation_of_the_hydraulic_grade_line_at_the_upstream_end_() As String
            Get
                Return ResourceManager.GetString("printmod_Col__14__Elevation_of_the_hydraulic_grade_line_at_the_upstream_end_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_Col__15__The_upstream_depth_of_flow_inside_the_pipe__HGL___Invert_elevation__but_not_greater_than_the_line_size_() As String
            Get
                Return ResourceManager.GetString("printmod_Col__15__The_upstream_depth_of_flow_inside_the_pipe__HGL___Invert_elevation__but" &
                        "_not_greater_than_the_line_size_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_Col__16__Cross_sectional_area_of_the_flow_at_the_upstream_end_() As String
            Get
                Return ResourceManager.GetString("printmod_Col__16__Cross_sectional_area_of_the_flow_at_the_upstream_end_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_Col__17__The_velocity_of_the_flow_at_the_upstream_end___Col__3___Col__16__() As String
            Get
                Return ResourceManager.GetString("printmod_Col__17__The_velocity_of_the_flow_at_the_upstream_end___Col__3___Col__16__", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_Col__18__Velocity_head__Velocity_squared___2g__() As String
            Get
                Return ResourceManager.GetString("printmod_Col__18__Velocity_head__Velocity_squared___2g__", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_Col__19__The_elevation_of_the_energy_grade_line_at_the_upstream_end__HGL___Velocity_head___Col__14___Col__18___() As String
            Get
                Return ResourceManager.GetString("printmod_Col__19__The_elevation_of_the_energy_grade_line_at_the_upstream_end__HGL___Velo" &
                        "city_head___Col__14___Col__18___", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_Col__2__The_line_size__In_the_case_of_non_circular_pipes__the_line_rise_is_printed_above_the_span_() As String
            Get
                Return ResourceManager.GetString("printmod_Col__2__The_line_size__In_the_case_of_non_circular_pipes__the_line_rise_is_print" &
                        "ed_above_the_span_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_Col__20__The_friction_slope_at_the_upstream_end__the_S_or_Slope_term_in_Manning_s_equation__() As String
            Get
                Return ResourceManager.GetString("printmod_Col__20__The_friction_slope_at_the_upstream_end__the_S_or_Slope_term_in_Manning_" &
                        "s_equation__", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_Col__21__The_average_of_the_downstream_and_upstream_friction_slopes_() As String
            Get
                Return ResourceManager.GetString("printmod_Col__21__The_average_of_the_downstream_and_upstream_friction_slopes_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_Col__22__Energy_loss__Average_Sf_100_x_Line_Length__Col__21_100_x_Col__12___Equals__EGL_upstream___EGL_downstream______tolerance_() As String
            Get
                Return ResourceManager.GetString("printmod_Col__22__Energy_loss__Average_Sf_100_x_Line_Length__Col__21_100_x_Col__12___Equa" &
                        "ls__EGL_upstream___EGL_downstream______tolerance_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_Col__23__The_junction_loss_coefficient__K__() As String
            Get
                Return ResourceManager.GetString("printmod_Col__23__The_junction_loss_coefficient__K__", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_Col__24__Minor_loss___Col__23_x_Col__18___Is_added_to_upstream_HGL_and_used_as_the_starting_HGL_for_the_next_upstream_line_s__() As String
            Get
                Return ResourceManager.GetString("printmod_Col__24__Minor_loss___Col__23_x_Col__18___Is_added_to_upstream_HGL_and_used_as_t" &
                        "he_starting_HGL_for_the_next_upstream_line_s__", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_Col__3__Total_flow_rate_in_the_line_() As String
            Get
                Return ResourceManager.GetString("printmod_Col__3__Total_flow_rate_in_the_line_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_Col__4__The_elevation_of_the_downstream_invert_() As String
            Get
                Return ResourceManager.GetString("printmod_Col__4__The_elevation_of_the_downstream_invert_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_Col__5__Elevation_of_the_hydraulic_grade_line_at_the_downstream_end__This_is_computed_as_the_upstream_HGL___Minor_loss_of_this_line_s_downstream_line_() As String
            Get
                Return ResourceManager.GetString("printmod_Col__5__Elevation_of_the_hydraulic_grade_line_at_the_downstream_end__This_is_co" &
                        "mputed_as_the_upstream_HGL___Minor_loss_of_this_line_s_downstream_line_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_Col__6__The_downstream_depth_of_flow_inside_the_pipe__HGL___Invert_elevation__but_not_greater_than_the_line_size_() As String
            Get
                Return ResourceManager.GetString("printmod_Col__6__The_downstream_depth_of_flow_inside_the_pipe__HGL___Invert_elevation__bu" &
                        "t_not_greater_than_the_line_size_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_Col__7__Cross_sectional_area_of_the_flow_at_the_downstream_end_() As String
            Get
                Return ResourceManager.GetString("printmod_Col__7__Cross_sectional_area_of_the_flow_at_the_downstream_end_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_Col__8__The_velocity_of_the_flow_at_the_downstream_end___Col__3___Col__7__() As String
            Get
                Return ResourceManager.GetString("printmod_Col__8__The_velocity_of_the_flow_at_the_downstream_end___Col__3___Col__7__", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_Col__9__Velocity_head__Velocity_squared___2g__() As String
            Get
                Return ResourceManager.GetString("printmod_Col__9__Velocity_head__Velocity_squared___2g__", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_conc() As String
            Get
                Return ResourceManager.GetString("printmod_conc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_Curb_Inlet() As String
            Get
                Return ResourceManager.GetString("printmod_Curb_Inlet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_Dns() As String
            Get
                Return ResourceManager.GetString("printmod_Dns", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_Downstream() As String
            Get
                Return ResourceManager.GetString("printmod_Downstream", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_EL_Dn() As String
            Get
                Return ResourceManager.GetString("printmod_EL_Dn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_EL_Up() As String
            Get
                Return ResourceManager.GetString("printmod_EL_Up", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_elev() As String
            Get
                Return ResourceManager.GetString("printmod_elev", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_Elev_of_Crown() As String
            Get
                Return ResourceManager.GetString("printmod_Elev_of_Crown", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_Elev_of_HGL() As String
            Get
                Return ResourceManager.GetString("printmod_Elev_of_HGL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_Elev_of_Invert() As String
            Get
                Return ResourceManager.GetString("printmod_Elev_of_Invert", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_Enrgy() As String
            Get
                Return ResourceManager.GetString("printmod_Enrgy", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_FL_DOT_Report() As String
            Get
                Return ResourceManager.GetString("printmod_FL_DOT_Report", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_Frequency____0__yrs() As String
            Get
                Return ResourceManager.GetString("printmod_Frequency____0__yrs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_Frequency___n_a_() As String
            Get
                Return ResourceManager.GetString("printmod_Frequency___n_a_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_Full_Flow() As String
            Get
                Return ResourceManager.GetString("printmod_Full_Flow", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_General_Procedure___() As String
            Get
                Return ResourceManager.GetString("printmod_General_Procedure___", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_head() As String
            Get
                Return ResourceManager.GetString("printmod_head", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_Talvavan_computes_the_HGL_using_the_Bernoulli_energy_equation__Manning_s_equation_is_used_to_determine_energy_losses_due_to_pipe_friction_() As String
            Get
                Return ResourceManager.GetString("printmod_Talvavan_computes_the_HGL_using_the_Bernoulli_energy_equation__Manning_s_equati" &
                        "on_is_used_to_determine_energy_losses_due_to_pipe_friction_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_Talvavan_HGL_Computation_Procedure() As String
            Get
                Return ResourceManager.GetString("printmod_Talvavan_HGL_Computation_Procedure", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_Hydraulic_Grade_Line_Computations() As String
            Get
                Return ResourceManager.GetString("printmod_Hydraulic_Grade_Line_Computations", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_in() As String
            Get
                Return ResourceManager.GetString("printmod_in", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_In_a_standard_step__iterative_procedure__Talvavan_assumes_upstream_HGLs_until_the_energy_equation_balances___If_the_energy_equation() As String
            Get
                Return ResourceManager.GetString("printmod_In_a_standard_step__iterative_procedure__Talvavan_assumes_upstream_HGLs_until_" &
                        "the_energy_equation_balances___If_the_energy_equation", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_Incre_() As String
            Get
                Return ResourceManager.GetString("printmod_Incre_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_Inlet_Report() As String
            Get
                Return ResourceManager.GetString("printmod_Inlet_Report", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_Inten() As String
            Get
                Return ResourceManager.GetString("printmod_Inten", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_is_then_computed_using_the_same_procedure_in_a_downstream_direction_using_momentum_principles__() As String
            Get
                Return ResourceManager.GetString("printmod_is_then_computed_using_the_same_procedure_in_a_downstream_direction_using_moment" &
                        "um_principles__", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_JL() As String
            Get
                Return ResourceManager.GetString("printmod_JL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_L() As String
            Get
                Return ResourceManager.GetString("printmod_L", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_length() As String
            Get
                Return ResourceManager.GetString("printmod_length", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_Line_description() As String
            Get
                Return ResourceManager.GetString("printmod_Line_description", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_loss() As String
            Get
                Return ResourceManager.GetString("printmod_loss", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_ment() As String
            Get
                Return ResourceManager.GetString("printmod_ment", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_n() As String
            Get
                Return ResourceManager.GetString("printmod_n", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_n_Link() As String
            Get
                Return ResourceManager.GetString("printmod_n_Link", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_No() As String
            Get
                Return ResourceManager.GetString("printmod_No", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_NOTES___0____1__2__3_() As String
            Get
                Return ResourceManager.GetString("printmod_NOTES___0____1__2__3_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_NOTES___0___1__2_() As String
            Get
                Return ResourceManager.GetString("printmod_NOTES___0___1__2_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_NOTES___Inlet_N_Values____0____1______Indicates_Known_Q_added_() As String
            Get
                Return ResourceManager.GetString("printmod_NOTES___Inlet_N_Values____0____1______Indicates_Known_Q_added_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_NOTES___Inlet_N_Values____0____1_____Return_period____2__Yrs_______Indicates_Known_Q_added_() As String
            Get
                Return ResourceManager.GetString("printmod_NOTES___Inlet_N_Values____0____1_____Return_period____2__Yrs_______Indicates_Known" &
                        "_Q_added_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_NOTES___Known_Qs_only() As String
            Get
                Return ResourceManager.GetString("printmod_NOTES___Known_Qs_only", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_NOTES___Return_period____0__Yrs_() As String
            Get
                Return ResourceManager.GetString("printmod_NOTES___Return_period____0__Yrs_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_Off() As String
            Get
                Return ResourceManager.GetString("printmod_Off", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_Page_1() As String
            Get
                Return ResourceManager.GetString("printmod_Page_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_rate() As String
            Get
                Return ResourceManager.GetString("printmod_rate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_Run_Date___0_() As String
            Get
                Return ResourceManager.GetString("printmod_Run_Date___0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_sect() As String
            Get
                Return ResourceManager.GetString("printmod_sect", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_shape() As String
            Get
                Return ResourceManager.GetString("printmod_shape", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_So() As String
            Get
                Return ResourceManager.GetString("printmod_So", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_Storm_Sewer_Summary_Report() As String
            Get
                Return ResourceManager.GetString("printmod_Storm_Sewer_Summary_Report", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_struc() As String
            Get
                Return ResourceManager.GetString("printmod_struc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_Sub_() As String
            Get
                Return ResourceManager.GetString("printmod_Sub_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_Sum() As String
            Get
                Return ResourceManager.GetString("printmod_Sum", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_The_computed_HGL_is_checked_against_inlet_control_() As String
            Get
                Return ResourceManager.GetString("printmod_The_computed_HGL_is_checked_against_inlet_control_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_There_was_problem_printing_this_report_() As String
            Get
                Return ResourceManager.GetString("printmod_There_was_problem_printing_this_report_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod_Upstream() As String
            Get
                Return ResourceManager.GetString("printmod_Upstream", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod2______System_flows_limited_to_full_flow_capacities_() As String
            Get
                Return ResourceManager.GetString("printmod2______System_flows_limited_to_full_flow_capacities_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod2______System_flows_limited_to_inlet_captured_flows_() As String
            Get
                Return ResourceManager.GetString("printmod2______System_flows_limited_to_inlet_captured_flows_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod2_____Critical_depth_() As String
            Get
                Return ResourceManager.GetString("printmod2_____Critical_depth_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod2_____Return_period____0__Yrs_____() As String
            Get
                Return ResourceManager.GetString("printmod2_____Return_period____0__Yrs_____", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod2___0() As String
            Get
                Return ResourceManager.GetString("printmod2___0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod2__i_Inlet_control______Critical_depth_() As String
            Get
                Return ResourceManager.GetString("printmod2__i_Inlet_control______Critical_depth_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod2__Known_Qs_only_____() As String
            Get
                Return ResourceManager.GetString("printmod2__Known_Qs_only_____", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod2__N_A_Bracket() As String
            Get
                Return ResourceManager.GetString("printmod2__N_A_Bracket", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod2_0____0_() As String
            Get
                Return ResourceManager.GetString("printmod2_0____0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod2_5_min() As String
            Get
                Return ResourceManager.GetString("printmod2_5_min", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod2_Alignment() As String
            Get
                Return ResourceManager.GetString("printmod2_Alignment", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod2_Ang() As String
            Get
                Return ResourceManager.GetString("printmod2_Ang", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod2_angle() As String
            Get
                Return ResourceManager.GetString("printmod2_angle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod2_Crit() As String
            Get
                Return ResourceManager.GetString("printmod2_Crit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod2_Cut__0_() As String
            Get
                Return ResourceManager.GetString("printmod2_Cut__0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod2_DnStm() As String
            Get
                Return ResourceManager.GetString("printmod2_DnStm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod2_DollarPerLft() As String
            Get
                Return ResourceManager.GetString("printmod2_DollarPerLft", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod2_DollarPerLm() As String
            Get
                Return ResourceManager.GetString("printmod2_DollarPerLm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod2_Drng() As String
            Get
                Return ResourceManager.GetString("printmod2_Drng", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod2_El_Dn() As String
            Get
                Return ResourceManager.GetString("printmod2_El_Dn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod2_El_Up() As String
            Get
                Return ResourceManager.GetString("printmod2_El_Up", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod2_Equation_Coefficients__FHA_() As String
            Get
                Return ResourceManager.GetString("printmod2_Equation_Coefficients__FHA_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod2_Equation_Coefficients__Polynomial_() As String
            Get
                Return ResourceManager.GetString("printmod2_Equation_Coefficients__Polynomial_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod2_Flow_Data() As String
            Get
                Return ResourceManager.GetString("printmod2_Flow_Data", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod2_Gnd_Rim() As String
            Get
                Return ResourceManager.GetString("printmod2_Gnd_Rim", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod2_GreaterThan() As String
            Get
                Return ResourceManager.GetString("printmod2_GreaterThan", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod2_Talvavan_IDF_Report() As String
            Get
                Return ResourceManager.GetString("printmod2_Talvavan_IDF_Report", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod2_Inlet_() As String
            Get
                Return ResourceManager.GetString("printmod2_Inlet_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod2_Intensity___B____Tc___D__E() As String
            Get
                Return ResourceManager.GetString("printmod2_Intensity___B____Tc___D__E", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod2_Intensity_Values__cm_hr_() As String
            Get
                Return ResourceManager.GetString("printmod2_Intensity_Values__cm_hr_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod2_Intensity_Values__in_hr_() As String
            Get
                Return ResourceManager.GetString("printmod2_Intensity_Values__in_hr_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod2_Ln_No() As String
            Get
                Return ResourceManager.GetString("printmod2_Ln_No", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod2_n_val() As String
            Get
                Return ResourceManager.GetString("printmod2_n_val", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod2_NOTES___0__1__2_() As String
            Get
                Return ResourceManager.GetString("printmod2_NOTES___0__1__2_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod2_On_Grade() As String
            Get
                Return ResourceManager.GetString("printmod2_On_Grade", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod2_Physical_Data() As String
            Get
                Return ResourceManager.GetString("printmod2_Physical_Data", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod2_Quantity() As String
            Get
                Return ResourceManager.GetString("printmod2_Quantity", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod2_Rim_El() As String
            Get
                Return ResourceManager.GetString("printmod2_Rim_El", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod2_Scenario____0_() As String
            Get
                Return ResourceManager.GetString("printmod2_Scenario____0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod2_Sl__Sw() As String
            Get
                Return ResourceManager.GetString("printmod2_Sl__Sw", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod2_Sl__Sx() As String
            Get
                Return ResourceManager.GetString("printmod2_Sl__Sx", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod2_SplitLine() As String
            Get
                Return ResourceManager.GetString("printmod2_SplitLine", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod2_Storm_Sewer_Inventory_Report() As String
            Get
                Return ResourceManager.GetString("printmod2_Storm_Sewer_Inventory_Report", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod2_Storm_Sewers_Cost_Estimate() As String
            Get
                Return ResourceManager.GetString("printmod2_Storm_Sewers_Cost_Estimate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod2_Tc___time_in_minutes__Min_Tc____0_() As String
            Get
                Return ResourceManager.GetString("printmod2_Tc___time_in_minutes__Min_Tc____0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod2_Total_No__Lines____0_() As String
            Get
                Return ResourceManager.GetString("printmod2_Total_No__Lines____0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property printmod2_X___Ln_Tc___Tc___time_in_minutes__Min_Tc____0_() As String
            Get
                Return ResourceManager.GetString("printmod2_X___Ln_Tc___Tc___time_in_minutes__Min_Tc____0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PrintMod3______Pipe_travel_time_suppressed_() As String
            Get
                Return ResourceManager.GetString("PrintMod3______Pipe_travel_time_suppressed_", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
