Imports Storm

Public Class HelperTests
    <Fact>
    Public Sub HHWriteLineIsReadBackByInput()
        ' Writes a temp file with HHWriteLine and reads it back with the runtime's Input, so both
        ' helpers must agree on the field format.
        Dim path As String = IO.Path.GetTempFileName()
        Using w As IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(path, False, Text.Encoding.ASCII)
            ' Input splits fields on commas, so the id assertion shows HHWriteLine writes this
            ' string so that it reads back as one field.
            HHWriteLine(w, "Line ID = ", "A, B side")
            HHWriteLine(w, True, -12.345F, CShort(7), 0.1R)
        End Using
        Dim label As String = "", id As String = "", flag As Boolean, size As Single, count As Short, d As Double
        Dim n As Integer = FreeFile()
        FileOpen(n, path, OpenMode.Input)
        ' Fields must be read in the order and types they were written: two strings, then Boolean,
        ' Single, Short, Double.
        Input(n, label) : Input(n, id)
        Input(n, flag) : Input(n, size) : Input(n, count) : Input(n, d)
        FileClose(n)
        IO.File.Delete(path)
        Assert.Equal("Line ID = ", label)
        Assert.Equal("A, B side", id)
        Assert.True(flag)
        Assert.Equal(-12.345F, size)
        Assert.Equal(7S, count)
        Assert.Equal(0.1R, d)
    End Sub

    <Fact>
    Public Sub HHValReadsBlankNumbersAndLeadingNumbers()
        ' Blank and Nothing both give 0; " 12.5 " is read despite spaces, and "3 ft" yields only
        ' its leading number.
        Assert.Equal(0.0, HHVal(""))
        Assert.Equal(0.0, HHVal(Nothing))
        Assert.Equal(12.5, HHVal(" 12.5 "))
        Assert.Equal(-0.02, HHVal("-2E-2"))
        Assert.Equal(3.0, HHVal("3 ft"))
    End Sub

    <Fact>
    Public Sub PipeSizesSnapToTheStandardSeries()
        Assert.Equal(21.0F, GetClosestImperialPipeSize(22))
        Assert.Equal(42.0F, GetClosestImperialPipeSize(40))
        Assert.Equal(600.0F, GetClosestMetricPipeSize(610))
        ' 600 steps up to 675; 2550 returns 2550 itself, and 300 steps down to 300.
        Assert.Equal(675.0F, GetBiggerMetricPipeSize(600))
        Assert.Equal(2550.0F, GetBiggerMetricPipeSize(2550))
        Assert.Equal(525.0F, GetSmallerMetricPipeSize(600))
        Assert.Equal(300.0F, GetSmallerMetricPipeSize(300))
        ' 670 goes down to 600, while 100 is raised to 300.
        Assert.Equal(600.0F, GetProperMetricPipeSize(670))
        Assert.Equal(300.0F, GetProperMetricPipeSize(100))
    End Sub

    <Fact>
    Public Sub FuzzyEqualHonoursTheTolerance()
        ' A difference of 0.00005 is within the 0.0001 tolerance; 0.0002 is not.
        Assert.True(FuzzyEqual(10.00005, 10.0, 0.0001))
        Assert.False(FuzzyEqual(10.0002, 10.0, 0.0001))
    End Sub
End Class
