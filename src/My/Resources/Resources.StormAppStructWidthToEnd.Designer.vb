Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property StormApp_Struct_Width() As String
            Get
                Return ResourceManager.GetString("StormApp_Struct_Width", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Structure() As String
            Get
                Return ResourceManager.GetString("StormApp_Structure", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Subarea__A1() As String
            Get
                Return ResourceManager.GetString("StormApp_Subarea__A1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Subarea__A2() As String
            Get
                Return ResourceManager.GetString("StormApp_Subarea__A2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Subarea__A3() As String
            Get
                Return ResourceManager.GetString("StormApp_Subarea__A3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Subtot() As String
            Get
                Return ResourceManager.GetString("StormApp_Subtot", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Subtraction_Sign() As String
            Get
                Return ResourceManager.GetString("StormApp_Subtraction_Sign", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Sw() As String
            Get
                Return ResourceManager.GetString("StormApp_Sw", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Sweep() As String
            Get
                Return ResourceManager.GetString("StormApp_Sweep", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Sx() As String
            Get
                Return ResourceManager.GetString("StormApp_Sx", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Sys() As String
            Get
                Return ResourceManager.GetString("StormApp_Sys", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Tc() As String
            Get
                Return ResourceManager.GetString("StormApp_Tc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Text_() As String
            Get
                Return ResourceManager.GetString("StormApp_Text_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Throat() As String
            Get
                Return ResourceManager.GetString("StormApp_Throat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Throat_Ht() As String
            Get
                Return ResourceManager.GetString("StormApp_Throat_Ht", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Time() As String
            Get
                Return ResourceManager.GetString("StormApp_Time", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_To() As String
            Get
                Return ResourceManager.GetString("StormApp_To", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Total() As String
            Get
                Return ResourceManager.GetString("StormApp_Total", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Total_Area() As String
            Get
                Return ResourceManager.GetString("StormApp_Total_Area", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Total_CxA() As String
            Get
                Return ResourceManager.GetString("StormApp_Total_CxA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Total_Runoff() As String
            Get
                Return ResourceManager.GetString("StormApp_Total_Runoff", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_TR55() As String
            Get
                Return ResourceManager.GetString("StormApp_TR55", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Travel() As String
            Get
                Return ResourceManager.GetString("StormApp_Travel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Type() As String
            Get
                Return ResourceManager.GetString("StormApp_Type", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Undo_Add() As String
            Get
                Return ResourceManager.GetString("StormApp_Undo_Add", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Up() As String
            Get
                Return ResourceManager.GetString("StormApp_Up", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_User() As String
            Get
                Return ResourceManager.GetString("StormApp_User", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_User_Sta() As String
            Get
                Return ResourceManager.GetString("StormApp_User_Sta", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_User_Sta_Dn() As String
            Get
                Return ResourceManager.GetString("StormApp_User_Sta_Dn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_User_Sta_Up() As String
            Get
                Return ResourceManager.GetString("StormApp_User_Sta_Up", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Value() As String
            Get
                Return ResourceManager.GetString("StormApp_Value", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Vel() As String
            Get
                Return ResourceManager.GetString("StormApp_Vel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Vel_Hd() As String
            Get
                Return ResourceManager.GetString("StormApp_Vel_Hd", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Vel_Head_Jump_Dn() As String
            Get
                Return ResourceManager.GetString("StormApp_Vel_Head_Jump_Dn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Vel_Head_Jump_Up() As String
            Get
                Return ResourceManager.GetString("StormApp_Vel_Head_Jump_Up", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Velocity__0_() As String
            Get
                Return ResourceManager.GetString("StormApp_Velocity__0_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Velocity_Ave() As String
            Get
                Return ResourceManager.GetString("StormApp_Velocity_Ave", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Velocity_Dn() As String
            Get
                Return ResourceManager.GetString("StormApp_Velocity_Dn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Velocity_Head_Dn() As String
            Get
                Return ResourceManager.GetString("StormApp_Velocity_Head_Dn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Velocity_Head_Up() As String
            Get
                Return ResourceManager.GetString("StormApp_Velocity_Head_Up", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Velocity_Up() As String
            Get
                Return ResourceManager.GetString("StormApp_Velocity_Up", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_W() As String
            Get
                Return ResourceManager.GetString("StormApp_W", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Warning() As String
            Get
                Return ResourceManager.GetString("StormApp_Warning", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Width() As String
            Get
                Return ResourceManager.GetString("StormApp_Width", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_X() As String
            Get
                Return ResourceManager.GetString("StormApp_X", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_xLCase() As String
            Get
                Return ResourceManager.GetString("StormApp_xLCase", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Y() As String
            Get
                Return ResourceManager.GetString("StormApp_Y", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StormApp_Yrs_Bracket() As String
            Get
                Return ResourceManager.GetString("StormApp_Yrs_Bracket", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property The_project_you_are_editing_has_been_changed_on_disk__Would_you_like_to_reload_this_project_() As String
            Get
                Return ResourceManager.GetString("The_project_you_are_editing_has_been_changed_on_disk__Would_you_like_to_reload_this_project_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property This_executable_can_only_be_run_from_AutoCAD_Civil_3D() As String
            Get
                Return ResourceManager.GetString("This_executable_can_only_be_run_from_AutoCAD_Civil_3D", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TR55Storm_2Yr24HrRain_Text() As String
            Get
                Return ResourceManager.GetString("TR55Storm_2Yr24HrRain_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TR55Storm_Channel_flow_time___() As String
            Get
                Return ResourceManager.GetString("TR55Storm_Channel_flow_time___", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TR55Storm_Channel_flow_time____0__min() As String
            Get
                Return ResourceManager.GetString("TR55Storm_Channel_flow_time____0__min", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TR55Storm_Flow_lengths_greater_than_0_1_are_not_applicable_to_sheet_flow_() As String
            Get
                Return ResourceManager.GetString("TR55Storm_Flow_lengths_greater_than_0_1_are_not_applicable_to_sheet_flow_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TR55Storm_Talvavan_Storm_Sewers() As String
            Get
                Return ResourceManager.GetString("TR55Storm_Talvavan_Storm_Sewers", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TR55Storm_Shallow_conc__flow_time___() As String
            Get
                Return ResourceManager.GetString("TR55Storm_Shallow_conc__flow_time___", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TR55Storm_Shallow_conc__flow_time____0__min() As String
            Get
                Return ResourceManager.GetString("TR55Storm_Shallow_conc__flow_time____0__min", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TR55Storm_ShallowChannelFlowLength_Text() As String
            Get
                Return ResourceManager.GetString("TR55Storm_ShallowChannelFlowLength_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TR55Storm_Sheet_flow_time___() As String
            Get
                Return ResourceManager.GetString("TR55Storm_Sheet_flow_time___", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TR55Storm_Sheet_flow_time____0__min() As String
            Get
                Return ResourceManager.GetString("TR55Storm_Sheet_flow_time____0__min", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TR55Storm_SheetFlowLength_Text() As String
            Get
                Return ResourceManager.GetString("TR55Storm_SheetFlowLength_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TR55Storm_Time_of_conc___Tc___() As String
            Get
                Return ResourceManager.GetString("TR55Storm_Time_of_conc___Tc___", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TR55Storm_Time_of_conc___Tc____0__min() As String
            Get
                Return ResourceManager.GetString("TR55Storm_Time_of_conc___Tc____0__min", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TR55Storm_WettedPerimeter_Text() As String
            Get
                Return ResourceManager.GetString("TR55Storm_WettedPerimeter_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TR55Storm_XSecArea_Text() As String
            Get
                Return ResourceManager.GetString("TR55Storm_XSecArea_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TR55StormUnpaved() As String
            Get
                Return ResourceManager.GetString("TR55StormUnpaved", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UnPaved() As String
            Get
                Return ResourceManager.GetString("UnPaved", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XMLImport_ChangeUnit2SI() As String
            Get
                Return ResourceManager.GetString("XMLImport_ChangeUnit2SI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property XMLImport_ChangeUnit2USCustomary() As String
            Get
                Return ResourceManager.GetString("XMLImport_ChangeUnit2USCustomary", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HelpAbout___VersionYear_Autodesk__Inc___All_rights_reserved_() As String
            Get
                Return ResourceManager.GetString("HelpAbout___VersionYear_Autodesk__Inc___All_rights_reserved_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HelpAbout_Portions_Copyright___ComponentOne__LLC_1991_2005___All_Rights_Reserved_() As String
            Get
                Return ResourceManager.GetString("HelpAbout_Portions_Copyright___ComponentOne__LLC_1991_2005___All_Rights_Reserved_", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
