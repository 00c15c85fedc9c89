Imports IxroRel.Arithmetic
Imports IxroRel.Games
Imports Xunit

Public Class ArithmeticTests

    <Fact>
    Public Sub SeriesAndSetsFollowTheirRules()
        Assert.Equal({1, 1, 2, 3, 5, 8}, Math.Fibonacci(6))
        Assert.Empty(Math.Fibonacci(0))
        Assert.Equal(120, Math.Factorial(5))
        Assert.Equal(1, Math.Factorial(-3))
        Assert.Throws(Of OverflowException)(Function() Math.Factorial(13))
        ' The union keeps the first set's own values, then the whole second set.
        Assert.Equal({1, 2, 3, 4}, Math.JoinDiagramVenn({1, 2, 3}, {3, 4}))
        Assert.Equal({1, 2}, Math.JoinDiagramVenn({1, 2}, {}))
        Assert.Equal({2, 2}, Math.SlatJoinDiagramVenn({2, 5}, {2, 2}))
    End Sub

    <Fact>
    Public Sub ReadsIndonesianNumbers()
        Assert.Equal(" Dua Ribu Lima Ratus Dua Belas", Math.ReadIndonesianNumber(2512))
        Assert.Equal(" Seribu Seratus Sebelas", Math.ReadIndonesianNumber(1111))
        Assert.Equal(" Tiga Juta Empat Puluh Lima", Math.ReadIndonesianNumber(3000045))
        Assert.Throws(Of ArgumentOutOfRangeException)(Function() Math.ReadIndonesianNumber(-5))
    End Sub

    <Fact>
    Public Sub ListArithmetic()
        Assert.Equal(6.5, Math.Add({1, 2, 3.5}))
        Assert.Equal(4.0, Math.Minus({10, 4, 2}))
        Assert.Equal(24.0, Math.Multiply({2, 3, 4}))
        Assert.Equal(2.5, Math.Divide({10, 2, 2}))
        Assert.True(Double.IsPositiveInfinity(Math.Divide({1, 0})))
        Assert.Throws(Of IndexOutOfRangeException)(Function() Math.Minus({}))
        Assert.Equal(28, Math.CountCircleArea(3))
        Assert.Throws(Of OverflowException)(Function() Math.CountQuadrangleArea(100000, 100000))
    End Sub

    ''' <summary>
    ''' Every row, every column and every box of the generated grid holds each number once.
    ''' </summary>
    Private Shared Sub AssertSudoku(size As Integer, boxRows As Integer, boxColumns As Integer)
        Dim gen As New SudokuGenerator(size, size)
        Dim run = Task.Run(Function() gen.GetSudokuNumbers())
        Assert.True(run.Wait(TimeSpan.FromSeconds(60)), "the generator did not finish")
        Dim grid = run.Result
        Dim all = Enumerable.Range(1, size).ToArray()
        For i = 0 To size - 1
            Dim row = i
            Assert.Equal(all, Enumerable.Range(0, size).Select(Function(j) grid(row, j)).OrderBy(Function(v) v).ToArray())
            Assert.Equal(all, Enumerable.Range(0, size).Select(Function(j) grid(j, row)).OrderBy(Function(v) v).ToArray())
        Next
        For bi = 0 To size - 1 Step boxRows
            For bj = 0 To size - 1 Step boxColumns
                Dim r0 = bi, c0 = bj
                Dim box = From r In Enumerable.Range(r0, boxRows) From c In Enumerable.Range(c0, boxColumns) Select grid(r, c)
                Assert.Equal(all, box.OrderBy(Function(v) v).ToArray())
            Next
        Next
    End Sub

    <Fact>
    Public Sub SudokuGridsAreValid()
        AssertSudoku(4, 2, 2)
        AssertSudoku(6, 2, 3)
        AssertSudoku(9, 3, 3)
    End Sub
End Class
