' Renders one page that explains the HGL computation procedure and describes report columns 1
' through 24, drawing either to a preview picture box or to whatever output object OPr already
' holds. When Preview is set, a surface for the next preview index is reused or created, its
' graphics are initialized and it becomes OPr. Otherwise OPr keeps its target and is given
' orientation 2. All layout uses a custom 107 by 80 coordinate scale, with text placed through
' CurrentX and CurrentY. Every string comes from resources, and every font size is multiplied by
' FontScale.
Imports VB = Microsoft.VisualBasic
Partial Module PRINTMOD

    Private Sub PRINTPROC()

        If Preview Then
            ' PvIndex is advanced before use, so each call takes the next slot. The list grows
            ' only when the index passes its end: with Count 3 (indices 0 to 2) and PvIndex 3, one
            ' new HydroPictureBox is added, while lower indices reuse their existing surfaces.
            PvIndex += 1
            If PrintPreview.PreviewPic.Count - 1 < PvIndex Then PrintPreview.PreviewPic.Add(New HydroPictureBox)
            ' The graphics are created on every pass, for reused and new surfaces alike, before
            ' the surface becomes OPr, so all drawing below lands on it.
            CType(PrintPreview.PreviewPic(PvIndex), HydroPictureBox).CreateHydroGraphics()
            OPr = PrintPreview.PreviewPic(PvIndex)
        End If


        ' Both counters are reset here, and PageNo is then raised to 1, which matches the fixed
        ' Page 1 resource printed at the top right.
        LineCount = 0
        PageNo = 0
        If Not Preview Then OPr.Orientation = 2
        OPr.Print(String.Empty)
        OPr.FontName = "Arial"
        OPr.ForeColor = QBColor(0)
        ' The output is mapped so that the top-left corner is (0,0) and the bottom-right is
        ' (107,80). For example, X 100 puts the page label near the right edge, and the rule from
        ' 5 to 106 spans almost the full width.
        OPr.Scale(0, 0, 107, 80)
        PageNo = PageNo + 1
        OPr.CurrentX = 5
        OPr.CurrentY = 2
        OPr.FontBold = True
        OPr.FontSize = 18 * FontScale
        OPr.Print(My.Resources.printmod_Talvavan_HGL_Computation_Procedure)
        OPr.FontSize = 8 * FontScale
        OPr.CurrentX = 100
        OPr.CurrentY = 2
        OPr.Print(My.Resources.printmod_Page_1)
        OPr.DrawStyle = 0
        OPr.DrawWidth = 3
        OPr.FillStyle = 1
        ' The rule at Y 5 sits between the title at Y 2 and the section heading at Y 7.
        OPr.Line(5, 5, 106, 5)
        OPr.FontSize = 10 * FontScale
        OPr.CurrentY = 7
        OPr.CurrentX = 5
        OPr.Print(My.Resources.printmod_General_Procedure___)
        OPr.FontSize = 8 * FontScale
        OPr.FontBold = False
        ' The indent of 19 is set again before each paragraph line, so every continuation line
        ' starts in the same column.
        OPr.CurrentX = 19
        OPr.Print(My.Resources.printmod_Talvavan_computes_the_HGL_using_the_Bernoulli_energy_equation__Manning_s_equation_is_used_to_determine_energy_losses_due_to_pipe_friction_)
        OPr.CurrentX = 19
        OPr.Print(My.Resources.printmod_In_a_standard_step__iterative_procedure__Talvavan_assumes_upstream_HGLs_until_the_energy_equation_balances___If_the_energy_equation)
        OPr.CurrentX = 19
        OPr.Print(My.Resources.printmod_cannot_balance__supercritical_flow_exists_and_critical_depth_is_temporarily_assumed_at_the_upstream_end__A_supercritical_flow_Profile)
        OPr.CurrentX = 19
        ' This sentence is emitted with Write rather than Print. The inlet-control sentence that
        ' follows appears only when InletCheck is true.
        OPr.Write(My.Resources.printmod_is_then_computed_using_the_same_procedure_in_a_downstream_direction_using_momentum_principles__)
        If InletCheck Then
            OPr.Print(My.Resources.printmod_The_computed_HGL_is_checked_against_inlet_control_)
        End If
        ' These two empty Print calls add blank lines that separate the procedure paragraph from
        ' the column descriptions.
        OPr.Print()
        OPr.Print()
        ' Each column entry resets X to the left margin of 5 and is followed by an empty Print,
        ' which leaves one blank line between entries.
        OPr.CurrentX = 5
        OPr.Print(My.Resources.printmod_Col__1__The_line_number_being_computed__Calculations_begin_at_Line_1_and_proceed_upstream_)
        OPr.Print()
        OPr.CurrentX = 5
        OPr.Print(My.Resources.printmod_Col__2__The_line_size__In_the_case_of_non_circular_pipes__the_line_rise_is_printed_above_the_span_)
        OPr.Print()
        OPr.CurrentX = 5
        OPr.Print(My.Resources.printmod_Col__3__Total_flow_rate_in_the_line_)
        OPr.Print()
        OPr.CurrentX = 5
        OPr.Print(My.Resources.printmod_Col__4__The_elevation_of_the_downstream_invert_)
        OPr.Print()
        OPr.CurrentX = 5
        OPr.Print(My.Resources.printmod_Col__5__Elevation_of_the_hydraulic_grade_line_at_the_downstream_end__This_is_computed_as_the_upstream_HGL___Minor_loss_of_this_line_s_downstream_line_)
        OPr.Print()
        OPr.CurrentX = 5
        OPr.Print(My.Resources.printmod_Col__6__The_downstream_depth_of_flow_inside_the_pipe__HGL___Invert_elevation__but_not_greater_than_the_line_size_)
        OPr.Print()
        OPr.CurrentX = 5
        OPr.Print(My.Resources.printmod_Col__7__Cross_sectional_area_of_the_flow_at_the_downstream_end_)
        OPr.Print()
        OPr.CurrentX = 5
        OPr.Print(My.Resources.printmod_Col__8__The_velocity_of_the_flow_at_the_downstream_end___Col__3___Col__7__)
        OPr.Print()
        OPr.CurrentX = 5
        OPr.Print(My.Resources.printmod_Col__9__Velocity_head__Velocity_squared___2g__)
        OPr.Print()
        OPr.CurrentX = 5
        OPr.Print(My.Resources.printmod_Col__10__The_elevation_of_the_energy_grade_line_at_the_downstream_end__HGL___Velocity_head___Col__5___Col__9__)
        OPr.Print()
        OPr.CurrentX = 5
        OPr.Print(My.Resources.printmod_Col__11__The_friction_slope_at_the_downstream_end__the_S_or_Slope_term_in_Manning_s_equation__)
        OPr.Print()
        OPr.CurrentX = 5
        OPr.Print(My.Resources.printmod_Col__12__The_line_length_)
        OPr.Print()
        OPr.CurrentX = 5
        OPr.Print(My.Resources.printmod_Col__13__The_elevation_of_the_upstream_invert_)
        OPr.Print()
        OPr.CurrentX = 5
        OPr.Print(My.Resources.printmod_Col__14__Elevation_of_the_hydraulic_grade_line_at_the_upstream_end_)
        OPr.Print()
        OPr.CurrentX = 5
        OPr.Print(My.Resources.printmod_Col__15__The_upstream_depth_of_flow_inside_the_pipe__HGL___Invert_elevation__but_not_greater_than_the_line_size_)
        OPr.Print()
        OPr.CurrentX = 5
        OPr.Print(My.Resources.printmod_Col__16__Cross_sectional_area_of_the_flow_at_the_upstream_end_)
        OPr.Print()
        OPr.CurrentX = 5
        OPr.Print(My.Resources.printmod_Col__17__The_velocity_of_the_flow_at_the_upstream_end___Col__3___Col__16__)
        OPr.Print()
        OPr.CurrentX = 5
        OPr.Print(My.Resources.printmod_Col__18__Velocity_head__Velocity_squared___2g__)
        OPr.Print()
        OPr.CurrentX = 5
        OPr.Print(My.Resources.printmod_Col__19__The_elevation_of_the_energy_grade_line_at_the_upstream_end__HGL___Velocity_head___Col__14___Col__18___)
        OPr.Print()
        OPr.CurrentX = 5
        OPr.Print(My.Resources.printmod_Col__20__The_friction_slope_at_the_upstream_end__the_S_or_Slope_term_in_Manning_s_equation__)
        OPr.Print()
        OPr.CurrentX = 5
        OPr.Print(My.Resources.printmod_Col__21__The_average_of_the_downstream_and_upstream_friction_slopes_)
        OPr.Print()
        OPr.CurrentX = 5
        ' The energy loss is Col 21 divided by 100, times Col 12. For example, an average slope of
        ' 0.5 over a length of 200 gives 1.0.
        OPr.Print(My.Resources.printmod_Col__22__Energy_loss__Average_Sf_100_x_Line_Length__Col__21_100_x_Col__12___Equals__EGL_upstream___EGL_downstream______tolerance_)
        OPr.Print()
        OPr.CurrentX = 5
        OPr.Print(My.Resources.printmod_Col__23__The_junction_loss_coefficient__K__)
        OPr.Print()
        OPr.CurrentX = 5
        ' The routine ends after this last entry, and nothing in it closes the page.
        OPr.Print(My.Resources.printmod_Col__24__Minor_loss___Col__23_x_Col__18___Is_added_to_upstream_HGL_and_used_as_the_starting_HGL_for_the_next_upstream_line_s__)
    End Sub

End Module
