Imports System.Windows.Forms
Imports Storm

''' <summary>
''' The design codes and the cost codes, through their forms (as Edit > Design Codes and Edit > Cost
''' Codes open them) and the routines of a run that read them.
''' </summary>
Public Class CodesCostTests

    <Fact>
    Public Sub DesignCodesChangeTheDesignedPipe()
        ReportNetwork.FreshForms()
        Dim Window As MainWindow = OpenMainWindow()
        Dim Panel As mainmenu = Window.Panel1
        HydraulicsTests.TwoBranches(104)
        ' A design velocity of 5 ft/s in place of the start's 3.
        Using New DialogAnswerer(Function(f)
                                     Dim Codes = CType(f, codes)
                                     Codes.DVEL.Text = "5"
                                     Codes.OK.PerformClick()
                                     Return DialogResult.OK
                                 End Function)
            Panel.MNUCODES.PerformClick()
        End Using
        Panel.Tab1.SelectedIndex = 3
        Assert.Empty(HydraulicsTests.RunFrom(Panel, AddressOf Panel.MNUDESIGN_Click))
        ' By hand, D = (4 Q / (pi 5))^0.5 x 12 in, down to a multiple of 3 in, at least 12 in and
        ' never below a line draining in: line 4 (4 cfs) 12.11, 12 in; line 3 (2.5 cfs) 9.57, 12 in;
        ' line 2 (5.5 cfs) 14.20, 12 in; line 1 (8.5 cfs) 17.65, 15 in (at 3 ft/s: 18, 18, 12, 15).
        Assert.Equal({15.0F, 12.0F, 12.0F, 12.0F}, {PRISE(1) * 12, PRISE(2) * 12, PRISE(3) * 12, PRISE(4) * 12})
        ReportNetwork.CloseWindow(Window)
    End Sub

    <Fact>
    Public Sub AnEmptyRunoffCoefficientIsTakenAsZero()
        ReportNetwork.FreshForms()
        Dim Window As MainWindow = OpenMainWindow()
        ' The user clears the first runoff coefficient box and presses OK: the dialog closes
        ' and the coefficient becomes 0.
        CompC1 = 0.2F
        Dim Result As DialogResult = DialogResult.None
        Using New DialogAnswerer(Function(f)
                                     Dim Codes = CType(f, codes)
                                     Codes.C1Text.Text = ""
                                     Codes.OK.PerformClick()
                                     Result = Codes.DialogResult
                                     Return DialogResult.OK
                                 End Function)
            Window.Panel1.MNUCODES.PerformClick()
        End Using
        Assert.Equal(DialogResult.OK, Result)
        Assert.Equal(0.0F, CompC1)
        ReportNetwork.CloseWindow(Window)
    End Sub

    <Fact>
    Public Sub CostCodesGiveAnEstimateThatTheTableConfirms()
        Dim Window As MainWindow = ReportNetwork.OpenWindow()
        ' Bands from 4 ft in steps of 2 (2.4 typed is shown and kept as 2 when left): both 18 in
        ' lines lie 8 to 10 ft deep (band 4), and so do their upstream structures (9 and 8.8 ft).
        Dim Shown As New List(Of String)
        Using New DialogAnswerer(Function(f)
                                     Dim Cost = CType(f, COST)
                                     Cost.INITDEPTH.Focus()
                                     Cost.INITDEPTH.Text = "4"
                                     Cost.INCRDEPTH.Focus()
                                     Cost.INCRDEPTH.Text = "2.4"
                                     Cost.DESCR.Focus()
                                     Shown.AddRange({Cost.INITDEPTH.Text, Cost.INCRDEPTH.Text})
                                     Cost.TDBGrid1.Bookmark = 0
                                     Cost.TDBGrid1.Columns(4).Text = "2000"
                                     Cost.TDBGrid1.Bookmark = 3
                                     Cost.TDBGrid1.Columns(4).Text = "50"
                                     Cost.TDBGrid1.Columns(5).Text = "65"
                                     Cost.APPLYBUT.PerformClick()
                                     Return DialogResult.Cancel
                                 End Function)
            Window.Panel1.MNUCostCodes.PerformClick()
        End Using
        Assert.Equal({"4", "2"}, Shown)
        Assert.Equal(18S, CSize(1, 3))
        Assert.Equal(50.0F, CCost(1, 3, 4))

        CostCalc()

        ' By hand: 2 lines x 100 ft of 18 in at 50 a foot, and 2 structures at 2000 each.
        Dim Estimate As Single = 0
        For Size As Short = 0 To 20
            For Band As Short = 1 To 9
                Estimate += CAmount(1, Size, Band)
            Next
        Next
        Assert.Equal(200.0F, CClass(1, 3, 4))
        Assert.Equal(2.0F, CClass(1, 0, 4))
        Assert.Equal(2 * 100 * 50 + 2 * 2000, Estimate)

        ' The cost report prints the same total.
        Dim Page = ReportNetwork.RecordPreviewPage()
        PRINTMOD2.PRINTCOST(1)
        Assert.Contains(FormatCurrency(14000, 0, TriState.UseDefault, TriState.UseDefault, TriState.True), Page.Texts)
        Assert.Contains("200.0 " & Storm.My.Resources.StormApp_Lft, Page.Texts.Select(Function(t) t.Trim()))
        ReportNetwork.CloseWindow(Window)
    End Sub

    <Fact>
    Public Sub EachCostTableKeepsItsOwnDescription()
        ReportNetwork.Begin()
        Dim FirstShown As String = ""
        Using New DialogAnswerer(Function(f)
                                     Dim Cost = CType(f, COST)
                                     Cost.SSOption2.Checked = True
                                     Cost.DESCR.Text = "Ductile iron"
                                     Cost.INITDEPTH.Text = "5"
                                     Cost.APPLYBUT.PerformClick()
                                     Cost.SSOption3.Checked = True
                                     FirstShown = CDescr(3)
                                     ' Only the description changes: Apply stores it.
                                     Cost.DESCR.Text = "HDPE"
                                     Cost.APPLYBUT.PerformClick()
                                     Return DialogResult.Cancel
                                 End Function)
            Storm.My.MyProject.Forms.COST.ShowDialog()
        End Using
        ' A table without a description takes its material's name when it is first shown.
        Assert.Equal(Storm.My.Resources.cost_RCP, CDescr(1))
        Assert.Equal("Ductile iron", CDescr(2))
        Assert.Equal(Storm.My.Resources.cost_PVC, FirstShown)
        Assert.Equal("HDPE", CDescr(3))
        Assert.Equal(5.0F, CDepth(2))
    End Sub
End Class
