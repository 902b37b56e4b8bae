' Drives the printing of the report sections chosen on the REPOPT form, sending each checked
' section to mainmenu.Printer in a fixed order. REPORTS works out the line range and step
' direction once and passes them to the range-based routines in PrintMod3 and PRINTMOD2, while the
' summary, inlet, outlet, calculation and procedure sections take no range. The shared Note1 to
' Note4 flags are cleared before printing and after most sections, and the module-level Scenario
' is set before each cost section. GetTitleAndVersionStr builds a title and version string from
' the application's assembly information.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Linq
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Printing


Partial Module PRINTMOD

    'PRINTMOD: CONTAINS ROUTINES TO PRINT EACH REPORT

    Public Sub REPORTS()

        ' With reverse checked, the bounds are swapped and stepped downward: FromLine 3 and ToLine
        ' 7 give From = 7, Too = 3, StepVal = -1, so the range-based sections walk 7, 6, 5, 4, 3.
        If REPOPT.REVERSE.CheckState = CheckState.Checked Then
            From = HHVal(REPOPT.ToLine.Text)
            Too = HHVal(REPOPT.FromLine.Text)
            StepVal = -1
        Else
            From = HHVal(REPOPT.FromLine.Text)
            Too = HHVal(REPOPT.ToLine.Text)
            StepVal = 1
        End If
        ' Reads the text boxes in their unswapped order, so the count is the same in either
        ' direction, for example 7 - 3 + 1 = 5.
        LinesToPrint = HHVal(REPOPT.ToLine.Text) - HHVal(REPOPT.FromLine.Text) + 1

        ' Every exit path below resets the wait cursor to Default, including both error handlers.
        mainmenu.GetCurrentInstance.Cursor = Cursors.WaitCursor

        ' Cleared before the first section so that no flag state from an earlier run carries into
        ' it.
        Note1 = False
        Note2 = False
        Note3 = False
        Note4 = False

        ' An error in any section routine jumps to ErrHandler, which skips the remaining sections
        ' and the EndDoc call.
        On Error GoTo ErrHandler
        With mainmenu.Printer

            'COVER PAGES
            If REPOPT.COVEROPT.CheckState = CheckState.Checked Then
                PrintMod3.PrintPlan(From, Too, StepVal)
                ' Page breaks are issued only when printing, not in preview. After the cover
                ' pages, the orientation is set to 1 for the sections that follow.
                If Preview = False Then
                    .NewPage()
                    .Orientation = 1
                End If
            End If

            'INVENTORY OF FLOODS
            If REPOPT.INVENTORYOPT.CheckState = CheckState.Checked Then
                PRINTMOD2.INVENTORY(From, Too, StepVal)
                If Preview = False Then
                    .NewPage()
                End If
            End If

            If REPOPT.STRUCTOPT.CheckState = CheckState.Checked Then
                PrintMod3.StructureReport(From, Too, StepVal)
                If Preview = False Then
                    .NewPage()
                End If
            End If

            'SUMMARY INFORMATION
            If REPOPT.SUMOPT.CheckState = CheckState.Checked Then
                PRINTSUM()
                If Preview = False Then
                    .NewPage()
                End If
                ' The flags are cleared after this section and the next ones, so each of them
                ' starts with all four false. The cover, inventory, structure, procedure and cost
                ' sections leave the flags as they were set.
                Note1 = False
                Note2 = False
                Note3 = False
                Note4 = False
            End If

            'CROSS SECTION INFORMATION
            If REPOPT.DOTOPT.CheckState = CheckState.Checked Then
                PrintMod3.PRINTDOT(From, Too, StepVal)
                If Preview = False Then
                    .NewPage()
                End If
                Note1 = False
                Note2 = False
                Note3 = False
                Note4 = False
            End If

            'INLET INFORMATION
            If REPOPT.INLETOPT.CheckState = CheckState.Checked Then
                PRINTINLET()
                If Preview = False Then
                    .NewPage()
                End If
                Note1 = False
                Note2 = False
                Note3 = False
                Note4 = False
            End If

            'FULL DEPTH OUTLET SUMMARY
            If REPOPT.FLDOTOPT.CheckState = CheckState.Checked Then
                PRINTFLDOT()
                If Preview = False Then
                    .NewPage()
                End If
                Note1 = False
                Note2 = False
                Note3 = False
                Note4 = False
            End If

            'CUSTOM PIPE INFORMATION
            If REPOPT.CUSTOMOPT.CheckState = CheckState.Checked Then
                PRINTMOD2.PRINTCUST(From, Too, StepVal)
                If Preview = False Then
                    .NewPage()
                End If
                Note1 = False
                Note2 = False
                Note3 = False
                Note4 = False
            End If

            'TIME OF CONCENTRATION
            If REPOPT.TcOpt.CheckState = CheckState.Checked Then
                PrintMod3.TcReport(From, Too, StepVal)
                If Preview = False Then
                    .NewPage()
                End If
                Note1 = False
                Note2 = False
                Note3 = False
                Note4 = False
            End If


            'CALCULATIONS INFORMATION
            If REPOPT.CALCOPT.CheckState = CheckState.Checked Then
                PRINTCALC()
                If Preview = False Then
                    .NewPage()
                End If
                Note1 = False
                Note2 = False
                Note3 = False
                Note4 = False
            End If

            If REPOPT.PROCOPT.CheckState = CheckState.Checked Then
                PRINTPROC()
                If Preview = False Then
                    .NewPage()
                End If
            End If

            'COST CALCULATIONS: SCENARIO 1
            If REPOPT.COSTOPT1.CheckState = CheckState.Checked Then
                ' Scenario is passed to PRINTCOST and also stays set at module level, holding the
                ' number of the last cost scenario printed.
                Scenario = 1
                PRINTMOD2.PRINTCOST(Scenario)
                If Preview = False Then
                    .NewPage()
                End If
            End If

            'COST CALCULATIONS: SCENARIO 2
            If REPOPT.COSTOPT2.CheckState = CheckState.Checked Then
                Scenario = 2
                PRINTMOD2.PRINTCOST(Scenario)
                If Preview = False Then
                    .NewPage()
                End If
            End If

            'COST CALCULATIONS: SCENARIO 3
            If REPOPT.COSTOPT3.CheckState = CheckState.Checked Then
                Scenario = 3
                PRINTMOD2.PRINTCOST(Scenario)
                If Preview = False Then
                    .NewPage()
                End If
            End If

            ' A failure while ending the document restores the cursor and shows a message.
            On Error GoTo ErrHandler2
            ' Only a real print run is ended here. Preview mode never calls EndDoc.
            If Preview = False Then .EndDoc()
        End With
        mainmenu.GetCurrentInstance.Cursor = Cursors.Default
        On Error GoTo 0
        Exit Sub
' Shows the same message for any section failure and restores the cursor before leaving.
ErrHandler:
        Err.GetException()
        MsgBox(My.Resources.printmod_There_was_problem_printing_this_report_, MsgBoxStyle.OkOnly, Nothing)
        mainmenu.GetCurrentInstance.Cursor = Cursors.Default
        On Error GoTo 0
        Exit Sub
ErrHandler2:
        mainmenu.GetCurrentInstance.Cursor = Cursors.Default
        MsgBox(My.Resources.printmod_There_was_problem_printing_this_report_, MsgBoxStyle.OkOnly, Nothing)
        On Error GoTo 0
    End Sub

    Public Function GetTitleAndVersionStr() As String
        GetTitleAndVersionStr = String.Format(My.Resources.printmod__0__v_1___2___3__4_, My.Application.Info.Title, My.Application.Info.Version.Major, My.Application.Info.Version.Minor, My.Application.Info.Version.Revision)
        Return GetTitleAndVersionStr

    End Function
End Module
