Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property StormApp_DrGrt() As String
            Get
                Return ResourceManager.GetString("StormApp_DrGrt", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Drop_Curb_Inlet() As String
            Get
                Return ResourceManager.GetString("StormApp_Drop_Curb_Inlet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Drop_Grate_Inlet() As String
            Get
                Return ResourceManager.GetString("StormApp_Drop_Grate_Inlet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_DXF_In_Error() As String
            Get
                Return ResourceManager.GetString("StormApp_DXF_In_Error", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Easting() As String
            Get
                Return ResourceManager.GetString("StormApp_Easting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Easting__X() As String
            Get
                Return ResourceManager.GetString("StormApp_Easting__X", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Eff() As String
            Get
                Return ResourceManager.GetString("StormApp_Eff", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Effic() As String
            Get
                Return ResourceManager.GetString("StormApp_Effic", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_EGL() As String
            Get
                Return ResourceManager.GetString("StormApp_EGL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_EGL_Dn() As String
            Get
                Return ResourceManager.GetString("StormApp_EGL_Dn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_EGL_Jnct() As String
            Get
                Return ResourceManager.GetString("StormApp_EGL_Jnct", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_EGL_Up() As String
            Get
                Return ResourceManager.GetString("StormApp_EGL_Up", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Elev_() As String
            Get
                Return ResourceManager.GetString("StormApp_Elev_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Elev__0_() As String
            Get
                Return ResourceManager.GetString("StormApp_Elev__0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Elip() As String
            Get
                Return ResourceManager.GetString("StormApp_Elip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Ell() As String
            Get
                Return ResourceManager.GetString("StormApp_Ell", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Ellipsis4() As String
            Get
                Return ResourceManager.GetString("StormApp_Ellipsis4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_End() As String
            Get
                Return ResourceManager.GetString("StormApp_End", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Energy() As String
            Get
                Return ResourceManager.GetString("StormApp_Energy", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Energy_Loss() As String
            Get
                Return ResourceManager.GetString("StormApp_Energy_Loss", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Enter_elevEllipsis() As String
            Get
                Return ResourceManager.GetString("StormApp_Enter_elevEllipsis", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Export_to_DXF() As String
            Get
                Return ResourceManager.GetString("StormApp_Export_to_DXF", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_FAA() As String
            Get
                Return ResourceManager.GetString("StormApp_FAA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Fall() As String
            Get
                Return ResourceManager.GetString("StormApp_Fall", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_FHA() As String
            Get
                Return ResourceManager.GetString("StormApp_FHA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Flow() As String
            Get
                Return ResourceManager.GetString("StormApp_Flow", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Flow_Rate() As String
            Get
                Return ResourceManager.GetString("StormApp_Flow_Rate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Friction_Slope__Sf_Dn() As String
            Get
                Return ResourceManager.GetString("StormApp_Friction_Slope__Sf_Dn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Friction_Slope__Sf_Up() As String
            Get
                Return ResourceManager.GetString("StormApp_Friction_Slope__Sf_Up", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Friction_Slope_Ave() As String
            Get
                Return ResourceManager.GetString("StormApp_Friction_Slope_Ave", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_ft() As String
            Get
                Return ResourceManager.GetString("StormApp_ft", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Full() As String
            Get
                Return ResourceManager.GetString("StormApp_Full", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Generic() As String
            Get
                Return ResourceManager.GetString("StormApp_Generic", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Generic_Inlet() As String
            Get
                Return ResourceManager.GetString("StormApp_Generic_Inlet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Genr() As String
            Get
                Return ResourceManager.GetString("StormApp_Genr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Grate() As String
            Get
                Return ResourceManager.GetString("StormApp_Grate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Grate_Area() As String
            Get
                Return ResourceManager.GetString("StormApp_Grate_Area", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Grate_Inlet() As String
            Get
                Return ResourceManager.GetString("StormApp_Grate_Inlet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Grate_Length() As String
            Get
                Return ResourceManager.GetString("StormApp_Grate_Length", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Grate_Width() As String
            Get
                Return ResourceManager.GetString("StormApp_Grate_Width", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_GreaterThanMark() As String
            Get
                Return ResourceManager.GetString("StormApp_GreaterThanMark", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Ground_Rim_Elev_Dn() As String
            Get
                Return ResourceManager.GetString("StormApp_Ground_Rim_Elev_Dn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Ground_Rim_Elev_Up() As String
            Get
                Return ResourceManager.GetString("StormApp_Ground_Rim_Elev_Up", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Gutter() As String
            Get
                Return ResourceManager.GetString("StormApp_Gutter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Gutter_Depth() As String
            Get
                Return ResourceManager.GetString("StormApp_Gutter_Depth", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Gutter_Slope() As String
            Get
                Return ResourceManager.GetString("StormApp_Gutter_Slope", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Gutter_Spread() As String
            Get
                Return ResourceManager.GetString("StormApp_Gutter_Spread", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Gutter_Width() As String
            Get
                Return ResourceManager.GetString("StormApp_Gutter_Width", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Hd_Dn() As String
            Get
                Return ResourceManager.GetString("StormApp_Hd_Dn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Hd_Up() As String
            Get
                Return ResourceManager.GetString("StormApp_Hd_Up", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Hdwall() As String
            Get
                Return ResourceManager.GetString("StormApp_Hdwall", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Hdwl() As String
            Get
                Return ResourceManager.GetString("StormApp_Hdwl", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_HGL() As String
            Get
                Return ResourceManager.GetString("StormApp_HGL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_HGL_Dn() As String
            Get
                Return ResourceManager.GetString("StormApp_HGL_Dn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_HGL_Jnct() As String
            Get
                Return ResourceManager.GetString("StormApp_HGL_Jnct", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_HGL_Jump_Dn() As String
            Get
                Return ResourceManager.GetString("StormApp_HGL_Jump_Dn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_HGL_Jump_Up() As String
            Get
                Return ResourceManager.GetString("StormApp_HGL_Jump_Up", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_HGL_Up() As String
            Get
                Return ResourceManager.GetString("StormApp_HGL_Up", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Horiz() As String
            Get
                Return ResourceManager.GetString("StormApp_Horiz", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Ht() As String
            Get
                Return ResourceManager.GetString("StormApp_Ht", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Hw() As String
            Get
                Return ResourceManager.GetString("StormApp_Hw", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Talvavan_Storm_Sewers_Extension() As String
            Get
                Return ResourceManager.GetString("StormApp_Talvavan_Storm_Sewers_Extension", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Talvavan_Storm_Sewers_Extension_for_AutoCAD__Civil_3D__() As String
            Get
                Return ResourceManager.GetString("StormApp_Talvavan_Storm_Sewers_Extension_for_AutoCAD__Civil_3D__", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_i() As String
            Get
                Return ResourceManager.GetString("StormApp_i", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_ID() As String
            Get
                Return ResourceManager.GetString("StormApp_ID", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Inclined() As String
            Get
                Return ResourceManager.GetString("StormApp_Inclined", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Incompatible_Units() As String
            Get
                Return ResourceManager.GetString("StormApp_Incompatible_Units", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Incr() As String
            Get
                Return ResourceManager.GetString("StormApp_Incr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Incr_CxA() As String
            Get
                Return ResourceManager.GetString("StormApp_Incr_CxA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Incr_Q() As String
            Get
                Return ResourceManager.GetString("StormApp_Incr_Q", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Inlet() As String
            Get
                Return ResourceManager.GetString("StormApp_Inlet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Inlet_Depth() As String
            Get
                Return ResourceManager.GetString("StormApp_Inlet_Depth", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Inlet_Efficiency() As String
            Get
                Return ResourceManager.GetString("StormApp_Inlet_Efficiency", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Inlet_ID() As String
            Get
                Return ResourceManager.GetString("StormApp_Inlet_ID", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Inlet_Location() As String
            Get
                Return ResourceManager.GetString("StormApp_Inlet_Location", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Inlet_Section() As String
            Get
                Return ResourceManager.GetString("StormApp_Inlet_Section", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Inlet_Time() As String
            Get
                Return ResourceManager.GetString("StormApp_Inlet_Time", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Intensity____0_____1__X_____2__X__2____3__X__3______X___Inlet_time__min_() As String
            Get
                Return ResourceManager.GetString("StormApp_Intensity____0_____1__X_____2__X__2____3__X__3______X___Inlet_time__min_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Intensity____0_____1__X_____2__X__2____3__X__3______X___Ln_Tc__min_() As String
            Get
                Return ResourceManager.GetString("StormApp_Intensity____0_____1__X_____2__X__2____3__X__3______X___Ln_Tc__min_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Intensity____0_____Inlet_time____1______2_() As String
            Get
                Return ResourceManager.GetString("StormApp_Intensity____0_____Inlet_time____1______2_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Intensity___A_Plus_BX_Plus_CXPower2_Plus_DX_Power3() As String
            Get
                Return ResourceManager.GetString("StormApp_Intensity___A_Plus_BX_Plus_CXPower2_Plus_DX_Power3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Intensity_Inlet() As String
            Get
                Return ResourceManager.GetString("StormApp_Intensity_Inlet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Intensity_System() As String
            Get
                Return ResourceManager.GetString("StormApp_Intensity_System", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Invalid_Upstream_line_() As String
            Get
                Return ResourceManager.GetString("StormApp_Invalid_Upstream_line_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Invert() As String
            Get
                Return ResourceManager.GetString("StormApp_Invert", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Invert_Dn() As String
            Get
                Return ResourceManager.GetString("StormApp_Invert_Dn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Invert_Elev() As String
            Get
                Return ResourceManager.GetString("StormApp_Invert_Elev", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Invert_Up() As String
            Get
                Return ResourceManager.GetString("StormApp_Invert_Up", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_J_Loss() As String
            Get
                Return ResourceManager.GetString("StormApp_J_Loss", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Jmp_Dn() As String
            Get
                Return ResourceManager.GetString("StormApp_Jmp_Dn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Jmp_Up() As String
            Get
                Return ResourceManager.GetString("StormApp_Jmp_Up", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Jnct() As String
            Get
                Return ResourceManager.GetString("StormApp_Jnct", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Jump() As String
            Get
                Return ResourceManager.GetString("StormApp_Jump", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Jump_Len() As String
            Get
                Return ResourceManager.GetString("StormApp_Jump_Len", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Jump_Loc() As String
            Get
                Return ResourceManager.GetString("StormApp_Jump_Loc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Junc() As String
            Get
                Return ResourceManager.GetString("StormApp_Junc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Junct() As String
            Get
                Return ResourceManager.GetString("StormApp_Junct", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Junction() As String
            Get
                Return ResourceManager.GetString("StormApp_Junction", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Junction_Loss_Coeff_() As String
            Get
                Return ResourceManager.GetString("StormApp_Junction_Loss_Coeff_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Junction_Loss_Coefficient() As String
            Get
                Return ResourceManager.GetString("StormApp_Junction_Loss_Coefficient", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Junction_Type() As String
            Get
                Return ResourceManager.GetString("StormApp_Junction_Type", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Kin_C1() As String
            Get
                Return ResourceManager.GetString("StormApp_Kin_C1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Kin_C2() As String
            Get
                Return ResourceManager.GetString("StormApp_Kin_C2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Kin_C3() As String
            Get
                Return ResourceManager.GetString("StormApp_Kin_C3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Kin_C4() As String
            Get
                Return ResourceManager.GetString("StormApp_Kin_C4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Kin_CB() As String
            Get
                Return ResourceManager.GetString("StormApp_Kin_CB", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Known() As String
            Get
                Return ResourceManager.GetString("StormApp_Known", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Known_Q() As String
            Get
                Return ResourceManager.GetString("StormApp_Known_Q", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Known_Qs_only() As String
            Get
                Return ResourceManager.GetString("StormApp_Known_Qs_only", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Len() As String
            Get
                Return ResourceManager.GetString("StormApp_Len", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Length() As String
            Get
                Return ResourceManager.GetString("StormApp_Length", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Lf() As String
            Get
                Return ResourceManager.GetString("StormApp_Lf", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Lft() As String
            Get
                Return ResourceManager.GetString("StormApp_Lft", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Line() As String
            Get
                Return ResourceManager.GetString("StormApp_Line", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Line__0_() As String
            Get
                Return ResourceManager.GetString("StormApp_Line__0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Line__0____() As String
            Get
                Return ResourceManager.GetString("StormApp_Line__0____", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Line_Cost_() As String
            Get
                Return ResourceManager.GetString("StormApp_Line_Cost_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Line_Cost_Format_0() As String
            Get
                Return ResourceManager.GetString("StormApp_Line_Cost_Format_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Line_ID() As String
            Get
                Return ResourceManager.GetString("StormApp_Line_ID", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Line_Length() As String
            Get
                Return ResourceManager.GetString("StormApp_Line_Length", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Line_No_() As String
            Get
                Return ResourceManager.GetString("StormApp_Line_No_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Line_Size() As String
            Get
                Return ResourceManager.GetString("StormApp_Line_Size", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Line_Slope() As String
            Get
                Return ResourceManager.GetString("StormApp_Line_Slope", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Line_Type() As String
            Get
                Return ResourceManager.GetString("StormApp_Line_Type", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Lm() As String
            Get
                Return ResourceManager.GetString("StormApp_Lm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Loc() As String
            Get
                Return ResourceManager.GetString("StormApp_Loc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Local() As String
            Get
                Return ResourceManager.GetString("StormApp_Local", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Local_Depr() As String
            Get
                Return ResourceManager.GetString("StormApp_Local_Depr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Local_Depression() As String
            Get
                Return ResourceManager.GetString("StormApp_Local_Depression", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Looking_downstream() As String
            Get
                Return ResourceManager.GetString("StormApp_Looking_downstream", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Loss() As String
            Get
                Return ResourceManager.GetString("StormApp_Loss", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_lowercaseCoeff() As String
            Get
                Return ResourceManager.GetString("StormApp_lowercaseCoeff", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_m() As String
            Get
                Return ResourceManager.GetString("StormApp_m", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Manhole() As String
            Get
                Return ResourceManager.GetString("StormApp_Manhole", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Mannings_n_Gutter() As String
            Get
                Return ResourceManager.GetString("StormApp_Mannings_n_Gutter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Mannings_n_Pipe() As String
            Get
                Return ResourceManager.GetString("StormApp_Mannings_n_Pipe", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Method() As String
            Get
                Return ResourceManager.GetString("StormApp_Method", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_MH() As String
            Get
                Return ResourceManager.GetString("StormApp_MH", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_MH_s() As String
            Get
                Return ResourceManager.GetString("StormApp_MH_s", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Minor() As String
            Get
                Return ResourceManager.GetString("StormApp_Minor", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Minor_Loss() As String
            Get
                Return ResourceManager.GetString("StormApp_Minor_Loss", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_N() As String
            Get
                Return ResourceManager.GetString("StormApp_N", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_n_a() As String
            Get
                Return ResourceManager.GetString("StormApp_n_a", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_New_idf_FileName() As String
            Get
                Return ResourceManager.GetString("StormApp_New_idf_FileName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_New_stm() As String
            Get
                Return ResourceManager.GetString("StormApp_New_stm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_No_() As String
            Get
                Return ResourceManager.GetString("StormApp_No_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_No_drawing_entities_found_() As String
            Get
                Return ResourceManager.GetString("StormApp_No_drawing_entities_found_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_No_Junction() As String
            Get
                Return ResourceManager.GetString("StormApp_No_Junction", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_No_Solution__Values_may_be_non_uniform_or_unrealistic__Values_should_increase_with_return_period_() As String
            Get
                Return ResourceManager.GetString("StormApp_No_Solution__Values_may_be_non_uniform_or_unrealistic__Values_should_increas" &
                        "e_with_return_period_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_None() As String
            Get
                Return ResourceManager.GetString("StormApp_None", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Normal() As String
            Get
                Return ResourceManager.GetString("StormApp_Normal", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Northing() As String
            Get
                Return ResourceManager.GetString("StormApp_Northing", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Northing__Y() As String
            Get
                Return ResourceManager.GetString("StormApp_Northing__Y", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Notes___0_() As String
            Get
                Return ResourceManager.GetString("StormApp_Notes___0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Number_of_lines___0_() As String
            Get
                Return ResourceManager.GetString("StormApp_Number_of_lines___0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_of() As String
            Get
                Return ResourceManager.GetString("StormApp_of", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Offsite() As String
            Get
                Return ResourceManager.GetString("StormApp_Offsite", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Open___Hdwall() As String
            Get
                Return ResourceManager.GetString("StormApp_Open___Hdwall", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Outfall() As String
            Get
                Return ResourceManager.GetString("StormApp_Outfall", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Page_() As String
            Get
                Return ResourceManager.GetString("StormApp_Page_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Page__0_() As String
            Get
                Return ResourceManager.GetString("StormApp_Page__0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Page_1_of_1() As String
            Get
                Return ResourceManager.GetString("StormApp_Page_1_of_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_PercentBracket() As String
            Get
                Return ResourceManager.GetString("StormApp_PercentBracket", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_PercentMark() As String
            Get
                Return ResourceManager.GetString("StormApp_PercentMark", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Period() As String
            Get
                Return ResourceManager.GetString("StormApp_Period", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Pipe() As String
            Get
                Return ResourceManager.GetString("StormApp_Pipe", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Pipe_Travel_Time() As String
            Get
                Return ResourceManager.GetString("StormApp_Pipe_Travel_Time", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Plan() As String
            Get
                Return ResourceManager.GetString("StormApp_Plan", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Plan_view_print_not_available__Please_use_Reports_from_the_Main_menu_() As String
            Get
                Return ResourceManager.GetString("StormApp_Plan_view_print_not_available__Please_use_Reports_from_the_Main_menu_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_PlanProfile() As String
            Get
                Return ResourceManager.GetString("StormApp_PlanProfile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Plotting_Error() As String
            Get
                Return ResourceManager.GetString("StormApp_Plotting_Error", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Plus() As String
            Get
                Return ResourceManager.GetString("StormApp_Plus", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Poly() As String
            Get
                Return ResourceManager.GetString("StormApp_Poly", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Printing_complete_() As String
            Get
                Return ResourceManager.GetString("StormApp_Printing_complete_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_ProgressBar() As String
            Get
                Return ResourceManager.GetString("StormApp_ProgressBar", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Proj___0_() As String
            Get
                Return ResourceManager.GetString("StormApp_Proj___0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Proj__file___0_() As String
            Get
                Return ResourceManager.GetString("StormApp_Proj__file___0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Project_File____0_() As String
            Get
                Return ResourceManager.GetString("StormApp_Project_File____0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Q() As String
            Get
                Return ResourceManager.GetString("StormApp_Q", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Q_Bypass() As String
            Get
                Return ResourceManager.GetString("StormApp_Q_Bypass", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Q_Captured() As String
            Get
                Return ResourceManager.GetString("StormApp_Q_Captured", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Q_Carryover() As String
            Get
                Return ResourceManager.GetString("StormApp_Q_Carryover", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Q_EqualTo() As String
            Get
                Return ResourceManager.GetString("StormApp_Q_EqualTo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Rate() As String
            Get
                Return ResourceManager.GetString("StormApp_Rate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Reach__0_() As String
            Get
                Return ResourceManager.GetString("StormApp_Reach__0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Rect() As String
            Get
                Return ResourceManager.GetString("StormApp_Rect", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Return() As String
            Get
                Return ResourceManager.GetString("StormApp_Return", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Rim_Hw() As String
            Get
                Return ResourceManager.GetString("StormApp_Rim_Hw", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Rise() As String
            Get
                Return ResourceManager.GetString("StormApp_Rise", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Run_Date___() As String
            Get
                Return ResourceManager.GetString("StormApp_Run_Date___", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Run_Date____0_() As String
            Get
                Return ResourceManager.GetString("StormApp_Run_Date____0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Runoff() As String
            Get
                Return ResourceManager.GetString("StormApp_Runoff", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Runoff_Coeff__C_() As String
            Get
                Return ResourceManager.GetString("StormApp_Runoff_Coeff__C_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Sag() As String
            Get
                Return ResourceManager.GetString("StormApp_Sag", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Semicolon_StarStar_Critical_depth_() As String
            Get
                Return ResourceManager.GetString("StormApp_Semicolon_StarStar_Critical_depth_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Sf() As String
            Get
                Return ResourceManager.GetString("StormApp_Sf", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Shallow_Concentrated_Flow() As String
            Get
                Return ResourceManager.GetString("StormApp_Shallow_Concentrated_Flow", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Shape() As String
            Get
                Return ResourceManager.GetString("StormApp_Shape", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Sheet_Flow() As String
            Get
                Return ResourceManager.GetString("StormApp_Sheet_Flow", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_SingleBlank() As String
            Get
                Return ResourceManager.GetString("StormApp_SingleBlank", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Size() As String
            Get
                Return ResourceManager.GetString("StormApp_Size", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Slope() As String
            Get
                Return ResourceManager.GetString("StormApp_Slope", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Span() As String
            Get
                Return ResourceManager.GetString("StormApp_Span", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Spread() As String
            Get
                Return ResourceManager.GetString("StormApp_Spread", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_StarMark() As String
            Get
                Return ResourceManager.GetString("StormApp_StarMark", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Storage() As String
            Get
                Return ResourceManager.GetString("StormApp_Storage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Struct() As String
            Get
                Return ResourceManager.GetString("StormApp_Struct", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Struct_Length() As String
            Get
                Return ResourceManager.GetString("StormApp_Struct_Length", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Struct_Shape() As String
            Get
                Return ResourceManager.GetString("StormApp_Struct_Shape", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
