Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Partial Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Storm.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property _0__exported_successfully() As String
            Get
                Return ResourceManager.GetString("_0__exported_successfully", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property An_error_occurred_exporting_this_XML_file_() As String
            Get
                Return ResourceManager.GetString("An_error_occurred_exporting_this_XML_file_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Cannot_match_any_Line_s__to___0___Line_Ids_must_match_the_LandXML_Pipe_names_() As String
            Get
                Return ResourceManager.GetString("Cannot_match_any_Line_s__to___0___Line_Ids_must_match_the_LandXML_Pipe_names_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property codes_Clear_Area__0___() As String
            Get
                Return ResourceManager.GetString("codes_Clear_Area__0___", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property codes_Cross_Sl__Sw__0___() As String
            Get
                Return ResourceManager.GetString("codes_Cross_Sl__Sw__0___", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property codes_Default_Pipe_n_value_out_of_range() As String
            Get
                Return ResourceManager.GetString("codes_Default_Pipe_n_value_out_of_range", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property codes_Design_Codes() As String
            Get
                Return ResourceManager.GetString("codes_Design_Codes", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property codes_Design_Codes____0_() As String
            Get
                Return ResourceManager.GetString("codes_Design_Codes____0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property codes_Diameter__0___() As String
            Get
                Return ResourceManager.GetString("codes_Diameter__0___", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property codes_Elevation_Drop_must_be_GreaterOrEqualTo_0() As String
            Get
                Return ResourceManager.GetString("codes_Elevation_Drop_must_be_GreaterOrEqualTo_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property codes_Grate_Design_Depth_must_be_GreaterThan_0() As String
            Get
                Return ResourceManager.GetString("codes_Grate_Design_Depth_must_be_GreaterThan_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property codes_HDS_5_Method_is_not_available_in_metric_units__Please_choose_Std__Orifice_Eq_() As String
            Get
                Return ResourceManager.GetString("codes_HDS_5_Method_is_not_available_in_metric_units__Please_choose_Std__Orifice_Eq_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property codes_Horiz_Inclined() As String
            Get
                Return ResourceManager.GetString("codes_Horiz_Inclined", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property codes_Inlet_Length__0___() As String
            Get
                Return ResourceManager.GetString("codes_Inlet_Length__0___", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property codes_Inlet_N_Value_must_be_GreaterThan_0() As String
            Get
                Return ResourceManager.GetString("codes_Inlet_N_Value_must_be_GreaterThan_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property codes_Invalid_Design_Velocity() As String
            Get
                Return ResourceManager.GetString("codes_Invalid_Design_Velocity", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property codes_Invalid_Min_Max_Pipe_sizes() As String
            Get
                Return ResourceManager.GetString("codes_Invalid_Min_Max_Pipe_sizes", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property codes_Invalid_Min_Max_Slopes() As String
            Get
                Return ResourceManager.GetString("codes_Invalid_Min_Max_Slopes", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property codes_Item() As String
            Get
                Return ResourceManager.GetString("codes_Item", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property codes_Length__0___() As String
            Get
                Return ResourceManager.GetString("codes_Length__0___", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property codes_Local_Depr___0___() As String
            Get
                Return ResourceManager.GetString("codes_Local_Depr___0___", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property codes_Minimum_Cover_must_be_GreaterOrEqualTo_0() As String
            Get
                Return ResourceManager.GetString("codes_Minimum_Cover_must_be_GreaterOrEqualTo_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property codes_Minimum_Tc_out_of_range() As String
            Get
                Return ResourceManager.GetString("codes_Minimum_Tc_out_of_range", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property codes_n_value__() As String
            Get
                Return ResourceManager.GetString("codes_n_value__", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property codes_Opening__Global___() As String
            Get
                Return ResourceManager.GetString("codes_Opening__Global___", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property codes_Rd__Cross_Sl__Sx__0___() As String
            Get
                Return ResourceManager.GetString("codes_Rd__Cross_Sl__Sx__0___", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property codes_Shape__() As String
            Get
                Return ResourceManager.GetString("codes_Shape__", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property codes_Throat_Height__0___() As String
            Get
                Return ResourceManager.GetString("codes_Throat_Height__0___", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property codes_Width__0___() As String
            Get
                Return ResourceManager.GetString("codes_Width__0___", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Comb__Inlet() As String
            Get
                Return ResourceManager.GetString("Comb__Inlet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cost_Are_you_sure_you_want_to_clear_the_cost_table_() As String
            Get
                Return ResourceManager.GetString("cost_Are_you_sure_you_want_to_clear_the_cost_table_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cost_CMP() As String
            Get
                Return ResourceManager.GetString("cost_CMP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cost_Depth_Divide() As String
            Get
                Return ResourceManager.GetString("cost_Depth_Divide", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cost_PVC() As String
            Get
                Return ResourceManager.GetString("cost_PVC", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cost_RCP() As String
            Get
                Return ResourceManager.GetString("cost_RCP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cost_Storm_Sewer_Cost_Table__dollar_per_Lm_() As String
            Get
                Return ResourceManager.GetString("cost_Storm_Sewer_Cost_Table__dollar_per_Lm_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cost_Storm_Sewer_Cost_Table_Dollar_Per_Lft_() As String
            Get
                Return ResourceManager.GetString("cost_Storm_Sewer_Cost_Table_Dollar_Per_Lft_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Curb_Inlet() As String
            Get
                Return ResourceManager.GetString("Curb_Inlet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomReport__Deg_() As String
            Get
                Return ResourceManager.GetString("CustomReport__Deg_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomReport__rpt_Files_filter() As String
            Get
                Return ResourceManager.GetString("CustomReport__rpt_Files_filter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomReport_Clear_Table_QuestionMark() As String
            Get
                Return ResourceManager.GetString("CustomReport_Clear_Table_QuestionMark", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomReport_dollarBracket() As String
            Get
                Return ResourceManager.GetString("CustomReport_dollarBracket", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Default_Value() As String
            Get
                Return ResourceManager.GetString("Default_Value", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Defaults_Curb_Inlet_Length__0___() As String
            Get
                Return ResourceManager.GetString("Defaults_Curb_Inlet_Length__0___", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Defaults_Curb_Throat_Height__0___() As String
            Get
                Return ResourceManager.GetString("Defaults_Curb_Throat_Height__0___", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Defaults_Grate_Length__0___() As String
            Get
                Return ResourceManager.GetString("Defaults_Grate_Length__0___", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Defaults_Grate_Opening_Area__0___() As String
            Get
                Return ResourceManager.GetString("Defaults_Grate_Opening_Area__0___", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Defaults_Grate_Width__0___() As String
            Get
                Return ResourceManager.GetString("Defaults_Grate_Width__0___", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Defaults_Gutter_Cross_Slope__Sw__0___() As String
            Get
                Return ResourceManager.GetString("Defaults_Gutter_Cross_Slope__Sw__0___", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Defaults_Gutter_n_value_() As String
            Get
                Return ResourceManager.GetString("Defaults_Gutter_n_value_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Defaults_Gutter_Width__0___() As String
            Get
                Return ResourceManager.GetString("Defaults_Gutter_Width__0___", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Defaults_Local_Depression__0___() As String
            Get
                Return ResourceManager.GetString("Defaults_Local_Depression__0___", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Defaults_Road_Cross_Slope__Sx__0___() As String
            Get
                Return ResourceManager.GetString("Defaults_Road_Cross_Slope__Sx__0___", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property DELXPsmall() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DELXPsmall", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property designcodeXP() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("designcodeXP", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Dialog__Click_wav() As String
            Get
                Return ResourceManager.GetString("Dialog__Click_wav", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Dialog_A_valid_line_type_must_be_selected__Click_arrow_for_list_of_choices_() As String
            Get
                Return ResourceManager.GetString("Dialog_A_valid_line_type_must_be_selected__Click_arrow_for_list_of_choices_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Dialog_Add_Edit_Dialog() As String
            Get
                Return ResourceManager.GetString("Dialog_Add_Edit_Dialog", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Dialog_Add_Edit_Dialog____0_() As String
            Get
                Return ResourceManager.GetString("Dialog_Add_Edit_Dialog____0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Dialog_Angle_must_be_between__180_and__180_deg__Angles_to_the_right_are_positive__Angles_to_the_left_are_negative_() As String
            Get
                Return ResourceManager.GetString("Dialog_Angle_must_be_between__180_and__180_deg__Angles_to_the_right_are_positive__Angles_to" &
                        "_the_left_are_negative_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Dialog_Auto() As String
            Get
                Return ResourceManager.GetString("Dialog_Auto", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Dialog_Comb__Inlet() As String
            Get
                Return ResourceManager.GetString("Dialog_Comb__Inlet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Dialog_Curb_Inlet____0_() As String
            Get
                Return ResourceManager.GetString("Dialog_Curb_Inlet____0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Dialog_Data_Error_Warning() As String
            Get
                Return ResourceManager.GetString("Dialog_Data_Error_Warning", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Dialog_Diameter_EqualTo() As String
            Get
                Return ResourceManager.GetString("Dialog_Diameter_EqualTo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Dialog_Downstream_Line_Number_must_be_less_than_0_() As String
            Get
                Return ResourceManager.GetString("Dialog_Downstream_Line_Number_must_be_less_than_0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Dialog_Drop_Curb() As String
            Get
                Return ResourceManager.GetString("Dialog_Drop_Curb", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Dialog_Drop_Grate() As String
            Get
                Return ResourceManager.GetString("Dialog_Drop_Grate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Dialog_Headwall() As String
            Get
                Return ResourceManager.GetString("Dialog_Headwall", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Dialog_Inlet_on_grade_must_have_longintudinal_gutter_slope_() As String
            Get
                Return ResourceManager.GetString("Dialog_Inlet_on_grade_must_have_longintudinal_gutter_slope_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Dialog_Inlet_Per_Rim_Elev__is_below_invert_of_pipe_() As String
            Get
                Return ResourceManager.GetString("Dialog_Inlet_Per_Rim_Elev__is_below_invert_of_pipe_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Dialog_Length_EqualTo() As String
            Get
                Return ResourceManager.GetString("Dialog_Length_EqualTo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Dialog_Line__0__does_not_exist_() As String
            Get
                Return ResourceManager.GetString("Dialog_Line__0__does_not_exist_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Dialog_Line_0_______1_() As String
            Get
                Return ResourceManager.GetString("Dialog_Line_0_______1_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Dialog_Line_0___No_inlet__() As String
            Get
                Return ResourceManager.GetString("Dialog_Line_0___No_inlet__", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Dialog_Line_0__is_not_a_valid_target_and_cannot_be_used_for_bypass_flows_() As String
            Get
                Return ResourceManager.GetString("Dialog_Line_0__is_not_a_valid_target_and_cannot_be_used_for_bypass_flows_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Dialog_Line_length_must_be_____0_() As String
            Get
                Return ResourceManager.GetString("Dialog_Line_length_must_be_____0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Dialog_Line_type_is_incorrect__Click_arrow_for_list_of_choices_() As String
            Get
                Return ResourceManager.GetString("Dialog_Line_type_is_incorrect__Click_arrow_for_list_of_choices_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Dialog_Man() As String
            Get
                Return ResourceManager.GetString("Dialog_Man", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Dialog_Runoff_coefficient_must_be____0__and____1_() As String
            Get
                Return ResourceManager.GetString("Dialog_Runoff_coefficient_must_be____0__and____1_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Dialog_Stations_must_be_greater_than_zero_() As String
            Get
                Return ResourceManager.GetString("Dialog_Stations_must_be_greater_than_zero_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Dialog_Tip__If_the_bypass_target_has_not_been_entered_yet__temporarily_set_this_to__Offsite__() As String
            Get
                Return ResourceManager.GetString("Dialog_Tip__If_the_bypass_target_has_not_been_entered_yet__temporarily_set_this_to__Offsite_" &
                        "_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Dialog_Undo_Edit_s_() As String
            Get
                Return ResourceManager.GetString("Dialog_Undo_Edit_s_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Drop_Curb() As String
            Get
                Return ResourceManager.GetString("Drop_Curb", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Drop_Grate() As String
            Get
                Return ResourceManager.GetString("Drop_Grate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property dxf_Talvavan_could_only_properly_connect_0__lines__Please_check_cad_drawing__Lines_must_be_drawn_in_their_upstream_direction__Line_must_connect_at_their_end_points__Only_one_outfall_can_be_imported_at_once_() As String
            Get
                Return ResourceManager.GetString("dxf_Talvavan_could_only_properly_connect_0__lines__Please_check_cad_drawing__Lines_must_be_d" &
                        "rawn_in_their_upstream_direction__Line_must_connect_at_their_end_points__Only_" &
                        "one_outfall_can_be_imported_at_once_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property dxf_New_Outfall() As String
            Get
                Return ResourceManager.GetString("dxf_New_Outfall", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property dxf_No_layer_name_specified_() As String
            Get
                Return ResourceManager.GetString("dxf_No_layer_name_specified_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property dxf_No_Lines_found_() As String
            Get
                Return ResourceManager.GetString("dxf_No_Lines_found_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property dxf_No_Lines_found_in__0__() As String
            Get
                Return ResourceManager.GetString("dxf_No_Lines_found_in__0__", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property dxf_Please_ChooseEllipsis() As String
            Get
                Return ResourceManager.GetString("dxf_Please_ChooseEllipsis", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property dxf_Starting_line_number_must_be_GreaterOrEqualTo_0_() As String
            Get
                Return ResourceManager.GetString("dxf_Starting_line_number_must_be_GreaterOrEqualTo_0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DXFModule_DXF_Background_Error() As String
            Get
                Return ResourceManager.GetString("DXFModule_DXF_Background_Error", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DXFModule_Error_drawing__0____1_() As String
            Get
                Return ResourceManager.GetString("DXFModule_Error_drawing__0____1_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DXFModule_Error_loading__0____1_() As String
            Get
                Return ResourceManager.GetString("DXFModule_Error_loading__0____1_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property E() As String
            Get
                Return ResourceManager.GetString("E", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Error_on_line__0__1__2_____3_() As String
            Get
                Return ResourceManager.GetString("Error_on_line__0__1__2_____3_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Export_Error() As String
            Get
                Return ResourceManager.GetString("Export_Error", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FAAStorm_Flow_Length_must_be_GreaterThan_0() As String
            Get
                Return ResourceManager.GetString("FAAStorm_Flow_Length_must_be_GreaterThan_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FAAStorm_FlowLength_Text() As String
            Get
                Return ResourceManager.GetString("FAAStorm_FlowLength_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FAAStorm_Talvavan_Hydrographs() As String
            Get
                Return ResourceManager.GetString("FAAStorm_Talvavan_Hydrographs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FAAStorm_Invalid_Runoff_Coefficient() As String
            Get
                Return ResourceManager.GetString("FAAStorm_Invalid_Runoff_Coefficient", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FAAStorm_Slope_must_be_GreaterThan_0() As String
            Get
                Return ResourceManager.GetString("FAAStorm_Slope_must_be_GreaterThan_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property File_Changed() As String
            Get
                Return ResourceManager.GetString("File_Changed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GlobalEdit_Cross_slope__Sw() As String
            Get
                Return ResourceManager.GetString("GlobalEdit_Cross_slope__Sw", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GlobalEdit_Cross_slope__Sx() As String
            Get
                Return ResourceManager.GetString("GlobalEdit_Cross_slope__Sx", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GlobalEdit_Curb_Inlet_Length() As String
            Get
                Return ResourceManager.GetString("GlobalEdit_Curb_Inlet_Length", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GlobalEdit_Downstream_Invert_Elev_() As String
            Get
                Return ResourceManager.GetString("GlobalEdit_Downstream_Invert_Elev_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GlobalEdit_Global_Edit() As String
            Get
                Return ResourceManager.GetString("GlobalEdit_Global_Edit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GlobalEdit_Global_Edit__0_() As String
            Get
                Return ResourceManager.GetString("GlobalEdit_Global_Edit__0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GlobalEdit_Global_edit_complete_() As String
            Get
                Return ResourceManager.GetString("GlobalEdit_Global_edit_complete_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GlobalEdit_Global_Edit_unavailable_for_this_item_() As String
            Get
                Return ResourceManager.GetString("GlobalEdit_Global_Edit_unavailable_for_this_item_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GlobalEdit_Grate_Opening_Area() As String
            Get
                Return ResourceManager.GetString("GlobalEdit_Grate_Opening_Area", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GlobalEdit_Ground_Rim_Elevation_Downstream() As String
            Get
                Return ResourceManager.GetString("GlobalEdit_Ground_Rim_Elevation_Downstream", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GlobalEdit_Ground_Rim_Elevation_Upstream() As String
            Get
                Return ResourceManager.GetString("GlobalEdit_Ground_Rim_Elevation_Upstream", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GlobalEdit_Inlet_Id() As String
            Get
                Return ResourceManager.GetString("GlobalEdit_Inlet_Id", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GlobalEdit_Inlet_Local_Depression() As String
            Get
                Return ResourceManager.GetString("GlobalEdit_Inlet_Local_Depression", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GlobalEdit_Inlet_Location_on_Grade() As String
            Get
                Return ResourceManager.GetString("GlobalEdit_Inlet_Location_on_Grade", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GlobalEdit_Inlet_Location_on_Sag() As String
            Get
                Return ResourceManager.GetString("GlobalEdit_Inlet_Location_on_Sag", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GlobalEdit_Invalid_range_of_lines_() As String
            Get
                Return ResourceManager.GetString("GlobalEdit_Invalid_range_of_lines_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GlobalEdit_Known_Capacity() As String
            Get
                Return ResourceManager.GetString("GlobalEdit_Known_Capacity", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GlobalEdit_Length_of_Grate() As String
            Get
                Return ResourceManager.GetString("GlobalEdit_Length_of_Grate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GlobalEdit_Line_Rise() As String
            Get
                Return ResourceManager.GetString("GlobalEdit_Line_Rise", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GlobalEdit_Line_Span() As String
            Get
                Return ResourceManager.GetString("GlobalEdit_Line_Span", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GlobalEdit_Long__Gutter_Slope() As String
            Get
                Return ResourceManager.GetString("GlobalEdit_Long__Gutter_Slope", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GlobalEdit_N_value_of_Gutter() As String
            Get
                Return ResourceManager.GetString("GlobalEdit_N_value_of_Gutter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GlobalEdit_Pipe_n_value() As String
            Get
                Return ResourceManager.GetString("GlobalEdit_Pipe_n_value", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GlobalEdit_Please_choose_Ellipsis() As String
            Get
                Return ResourceManager.GetString("GlobalEdit_Please_choose_Ellipsis", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GlobalEdit_PType() As String
            Get
                Return ResourceManager.GetString("GlobalEdit_PType", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GlobalEdit_Runoff_Coefficient() As String
            Get
                Return ResourceManager.GetString("GlobalEdit_Runoff_Coefficient", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GlobalEdit_Slope_of_Invert() As String
            Get
                Return ResourceManager.GetString("GlobalEdit_Slope_of_Invert", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GlobalEdit_Structure_Length() As String
            Get
                Return ResourceManager.GetString("GlobalEdit_Structure_Length", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GlobalEdit_Structure_Shape() As String
            Get
                Return ResourceManager.GetString("GlobalEdit_Structure_Shape", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GlobalEdit_Structure_Width() As String
            Get
                Return ResourceManager.GetString("GlobalEdit_Structure_Width", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GlobalEdit_Throat_Height() As String
            Get
                Return ResourceManager.GetString("GlobalEdit_Throat_Height", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GlobalEdit_Unavailable_for_this_Item_() As String
            Get
                Return ResourceManager.GetString("GlobalEdit_Unavailable_for_this_Item_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GlobalEdit_Upstream_Invert_Elev_() As String
            Get
                Return ResourceManager.GetString("GlobalEdit_Upstream_Invert_Elev_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GlobalEdit_Width_of_Grate() As String
            Get
                Return ResourceManager.GetString("GlobalEdit_Width_of_Grate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Headwall() As String
            Get
                Return ResourceManager.GetString("Headwall", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HelpAbout_All_use_of_this_Software_is_subject_to_the_terms_and_conditions_of_the_Autodesk_End_User_License_Agreement_accepted_upon_installation_of_this_Software_and_or_packaged_with_the_Software_() As String
            Get
                Return ResourceManager.GetString("HelpAbout_All_use_of_this_Software_is_subject_to_the_terms_and_conditions_of_the_Autodesk_End" &
                        "_User_License_Agreement_accepted_upon_installation_of_this_Software_and_or_pack" &
                        "aged_with_the_Software_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HelpAbout_The_following_are_registered_trademarks_or_trademarks_of_Autodesk__Inc___in_the_USA_and_other_countries__AutoCAD_and_Civil_3D___All_other_brand_names__product_names_or_trademarks_belong_to_their_respective_holders_() As String
            Get
                Return ResourceManager.GetString("HelpAbout_The_following_are_registered_trademarks_or_trademarks_of_Autodesk__Inc___in_the_US" &
                        "A_and_other_countries__AutoCAD_and_Civil_3D___All_other_brand_names__product_na" &
                        "mes_or_trademarks_belong_to_their_respective_holders_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HelpAbout_Third_Party_Software_Credits_and_Attributions() As String
            Get
                Return ResourceManager.GetString("HelpAbout_Third_Party_Software_Credits_and_Attributions", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HelpAbout_Trademarks() As String
            Get
                Return ResourceManager.GetString("HelpAbout_Trademarks", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HelpAbout_Version___0_____by_Autodesk__Inc_() As String
            Get
                Return ResourceManager.GetString("HelpAbout_Version___0_____by_Autodesk__Inc_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property idfcoeff__IDF_Files_Filter() As String
            Get
                Return ResourceManager.GetString("idfcoeff__IDF_Files_Filter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property idfcoeff_15_Minute() As String
            Get
                Return ResourceManager.GetString("idfcoeff_15_Minute", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property idfcoeff_30_Minute() As String
            Get
                Return ResourceManager.GetString("idfcoeff_30_Minute", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property idfcoeff_5_Minute() As String
            Get
                Return ResourceManager.GetString("idfcoeff_5_Minute", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property idfcoeff_60_Minute() As String
            Get
                Return ResourceManager.GetString("idfcoeff_60_Minute", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property idfcoeff_Change_I_D_F_Units() As String
            Get
                Return ResourceManager.GetString("idfcoeff_Change_I_D_F_Units", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property idfcoeff_Convert_I_D_F_data_to_SI_units__This_will_not_affect_the_saved_file_() As String
            Get
                Return ResourceManager.GetString("idfcoeff_Convert_I_D_F_data_to_SI_units__This_will_not_affect_the_saved_file_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property idfcoeff_Convert_I_D_F_data_to_US_Customary_units__This_will_not_affect_the_saved_file_() As String
            Get
                Return ResourceManager.GetString("idfcoeff_Convert_I_D_F_data_to_US_Customary_units__This_will_not_affect_the_saved_file_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property idfcoeff_Talvavan_has_detected_an_older_version_IDF_file__This_file_must_be_V8_0x_and_in_US_Customary_units__Continue_() As String
            Get
                Return ResourceManager.GetString("idfcoeff_Talvavan_has_detected_an_older_version_IDF_file__This_file_must_be_V8_0x_and_in_US_" &
                        "Customary_units__Continue_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property idfcoeff_Talvavan_Storm_Sewers_2000_IDF_Curves() As String
            Get
                Return ResourceManager.GetString("idfcoeff_Talvavan_Storm_Sewers_2000_IDF_Curves", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property idfcoeff_IDF_file___0_() As String
            Get
                Return ResourceManager.GetString("idfcoeff_IDF_file___0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property idfcoeff_Int___0_() As String
            Get
                Return ResourceManager.GetString("idfcoeff_Int___0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property idfcoeff_Intensity___B_Divide_Tc_Plus_D_PowerE_() As String
            Get
                Return ResourceManager.GetString("idfcoeff_Intensity___B_Divide_Tc_Plus_D_PowerE_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property idfcoeff_Intensity_value_s__are_out_of_realistic_range_() As String
            Get
                Return ResourceManager.GetString("idfcoeff_Intensity_value_s__are_out_of_realistic_range_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property idfcoeff_Intermediate_Intensity_Values__Cm_hr_() As String
            Get
                Return ResourceManager.GetString("idfcoeff_Intermediate_Intensity_Values__Cm_hr_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property idfcoeff_Intermediate_Intensity_Values__In_hr_() As String
            Get
                Return ResourceManager.GetString("idfcoeff_Intermediate_Intensity_Values__In_hr_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property idfcoeff_Open_IDF_File() As String
            Get
                Return ResourceManager.GetString("idfcoeff_Open_IDF_File", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
