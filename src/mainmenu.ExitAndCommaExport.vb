' Two menu handlers: one closes the hosting form, and the other writes the grid to a
' comma-delimited text file. The export asks for a file name, then removes line breaks from the
' first grid row's cells so that each cell stays on one line of text. When RepType is 5 it also
' cleans the second row. It then saves all cells, including fixed ones, and reports any save error
' in a message box.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid
Partial Public Class mainmenu
	Inherits System.Windows.Forms.UserControl


    Public Sub MNUEXIT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUEXIT.Click
        Me.ParentForm.Close()
    End Sub


    Public Sub MNUEXPCOM_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MNUEXPCOM.Click

        Dim ColLoc As Short
        Dim BreakPos As Short

        Dim t_Grid() As String
        Dim ThreeRow() As Char

        ' Clearing the name first means a previous export's path is not offered again. An empty
        ' name after OK ends the handler before the grid is touched.
        CMDialog1Save.FileName = String.Empty

        ' Failures fall through from here on, so the error number is checked after the dialog and
        ' again after SaveGrid.
        On Error Resume Next
        CMDialog1Save.Title = My.Resources.mainmenu_Export_grid_as_comma_delimited_file
        CMDialog1Save.Filter = My.Resources.mainmenu__txt_Files____txt_Filter
        CMDialog1Save.FilterIndex = 1
        CMDialog1Save.DefaultExt = "txt"

        If CMDialog1Save.ShowDialog = Windows.Forms.DialogResult.OK Then

            If Not Err.Number = 32755 Then 'cancel
                'test for empty filename
                If CMDialog1Save.FileName = String.Empty Then
                    On Error GoTo 0
                    Exit Sub
                End If

                Cursor = System.Windows.Forms.Cursors.WaitCursor

                ' With FixedCols at 0 and Row at 0, every column of the first row can be reached
                ' through Col and Text.
                Grid.FixedCols = 0
                Grid.Row = 0

                ReDim ThreeRow(1)
                ThreeRow(0) = ControlChars.Cr
                ThreeRow(1) = ControlChars.Lf

                'strip paragraph separators

                Grid.Redraw = C1.Win.C1FlexGrid.Classic.RedrawSettings.flexRDNone
                For ColLoc = 0 To Grid.Cols - 1
                    Grid.Col = ColLoc
                    ' For example, "Total\r\nSales" splits into "Total", "" and "Sales", and
                    ' rejoining gives "TotalSales".
                    t_Grid = Grid.Text.Split(ThreeRow)
                    Grid.Text = ""
                    For BreakPos = 0 To t_Grid.Length - 1
                        Grid.Text = Grid.Text & t_Grid(BreakPos)
                    Next BreakPos
                Next ColLoc

                If RepType = 5 Then
                    Grid.Row = 1
                    For ColLoc = 0 To Grid.Cols - 1
                        Grid.Col = ColLoc
                        t_Grid = Grid.Text.Split(ThreeRow)
                        Grid.Text = ""
                        For BreakPos = 0 To t_Grid.Length - 1
                            Grid.Text = Grid.Text & t_Grid(BreakPos)
                        Next BreakPos
                    Next ColLoc
                End If


                Grid.Redraw = C1.Win.C1FlexGrid.Classic.RedrawSettings.flexRDDirect
                ' Earlier errors are cleared so the check below only sees a failure from SaveGrid.
                Err.Clear()
                Grid.SaveGrid(CMDialog1Save.FileName, C1.Win.C1FlexGrid.FileFormatEnum.TextComma, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
                If Err.Number <> 0 Then
                    MsgBox(Err.Description, MsgBoxStyle.Exclamation)
                End If

            End If

105:
            On Error GoTo 0
            Cursor = System.Windows.Forms.Cursors.Default

            ' This runs after every OK unless the file name was empty, even if saving failed.
            ResultsSet()

        Else
            On Error GoTo 0
        End If

    End Sub

End Class
