''' <summary>
''' Checks the graph data the program writes: each test fits a regression on a two-X file, walks
''' from a graph menu item through RegCalc, RegPost, RegGDat and RegGDat2, and reads numeric blocks
''' back from the report file Fcalc. The fitted data follow Y = 2 + 3 X1 + 0.5 X2, as the expected
''' values show, so each written point is compared with that equation. Fitted runs before ToRegGDat,
''' which runs before Axes.
''' </summary>
Public Class GraphTests
    ''' <summary>From the graph menu item through RegCalc and RegPost (result subfile rfile) to RegGDat.</summary>
    Private Shared Function ToRegGDat(ByVal item As MenuItem, Optional ByVal rfile As String = Nothing) As RegGDat
        item.PerformClick()
        Dim calc = Ui.Find(Of RegCalc)()
        ' The report goes beside the data file; Block later reads Fcalc, which Button1 sets from
        ' this box.
        calc.TextBox1.Text = Path.Combine(Path.GetDirectoryName(UFileA(1)), "graph.txt")
        calc.Button1.PerformClick()
        Dim post = Ui.Find(Of RegPost)()
        If rfile IsNot Nothing Then post.TextBox1.Text = rfile
        post.Button1.PerformClick()
        ' Nothing when RegPost refuses the subfile and RegGDat never opens.
        Return Ui.Open(Of RegGDat)().SingleOrDefault()
    End Function

    ''' <summary>Sets the axes on RegGDat and runs RegGDat2 and RegGDat3.</summary>
    Private Shared Sub Axes(ByVal gdat As RegGDat, ByVal kxg As String, ByVal div0 As String, ByVal kxp As String, ByVal div1 As String)
        gdat.TextBox1.Text = kxg
        gdat.TextBox2.Text = div0
        gdat.TextBox3.Text = kxp
        gdat.TextBox4.Text = div1
        gdat.Button1.PerformClick()
        Ui.Find(Of RegGDat2)().Button1.PerformClick()
    End Sub

    Private Shared Function Fitted() As RegSupMenu
        Dim menu = Ui.OpenWith(Ui.DataFile(2, RegressionTests.Rows()))
        RegressionTests.Cal2(menu.MenuRegType0, "1")
        RegressionTests.Finish()
        Return menu
    End Function

    ''' <summary>The data lines after the line that starts with head, split at commas.</summary>
    Private Shared Function Block(ByVal head As String) As Double()()
        ' Val parses each comma field; the block ends at the first line whose trimmed text starts
        ' with neither a digit nor a point.
        Return File.ReadAllLines(Fcalc).SkipWhile(Function(l) Not l.StartsWith(head)).Skip(1).
            TakeWhile(Function(l) Char.IsDigit(l.Trim()(0)) Or l.Trim()(0) = "."c).
            Select(Function(l) l.Split(","c).Select(Function(v) Val(v)).ToArray()).ToArray()
    End Function

    <Fact>
    Public Sub XYGraphDataFollowsTheEquation()
        Ui.Run(Sub()
                   Dim menu = Fitted()
                   Axes(ToRegGDat(menu.MenuGData0), "1", "4", "0", "10")
                   Dim pts = Block("説明変数X1、特性値Y1データ")
                   ' X1 runs 1 to 12, and 4 divisions give 5 points, a step of 11 / 4 = 2.75.
                   Assert.Equal({1.0, 3.75, 6.5, 9.25, 12.0}, pts.Select(Function(p) Math.Round(p(0), 2)))
                   ' X2 stays at its mean over the data, 74 / 12.
                   Assert.All(pts, Sub(p) Assert.Equal(2 + 3 * p(0) + 0.5 * 74 / 12, p(1), 1))
                   Assert.Contains("計算が正常に終了しました。", Ui.Messages.Last())
               End Sub)
    End Sub

    <Fact>
    Public Sub XYGraphWithParameterVariable()
        Ui.Run(Sub()
                   Dim menu = Fitted()
                   ' One division on X1 gives 2 rows; 2 divisions on X2 give 3 parameter columns,
                   ' at X2 values 5j - 4, that is 1, 6 and 11.
                   Axes(ToRegGDat(menu.MenuGData0), "1", "1", "2", "2")
                   Assert.Contains("ﾊﾟﾗﾒｰﾀｰX2", File.ReadAllText(Fcalc))
                   Dim pts = Block("説明変数X1、各ﾊﾟﾗﾒｰﾀｰ値に対応する特性値Y1データ")
                   Assert.Equal(2, pts.Length)
                   For Each p As Double() In pts
                       For j As Integer = 1 To 3
                           Assert.InRange(p(j) - (2 + 3 * p(0) + 0.5 * (5 * j - 4)), -0.1, 0.1)
                       Next
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub ContourDataNodesAndElements()
        Ui.Run(Sub()
                   Dim menu = Fitted()
                   Dim gdat = ToRegGDat(menu.MenuGData1)
                   ' A contour needs a second variable.
                   gdat.TextBox3.Text = "0"
                   gdat.Button1.PerformClick()
                   Assert.Equal("Y軸の変数はX軸と別の、回帰式で使われている変数の番号にしてください！", Ui.Messages.Last())
                   ' 3 divisions on X1 and 2 on X2 give 4 × 3 = 12 nodes, and twice the 3 × 2
                   ' cells, 12, as elements.
                   Axes(gdat, "1", "3", "2", "2")
                   Dim text = File.ReadAllText(Fcalc)
                   Assert.Contains("節点数, 12", text)
                   Assert.Contains("要素数, 12", text)
                   Dim nodes = Block("節点データ")
                   Assert.Equal(12, nodes.Length)
                   ' Node columns 1, 2 and 3 are X1, X2 and the predicted Y.
                   Assert.All(nodes, Sub(n) Assert.Equal(2 + 3 * n(1) + 0.5 * n(2), n(3), 1))
                   Assert.Equal(12, Block("要素データ").Length)
               End Sub)
    End Sub

    <Fact>
    Public Sub VariableNotInTheEquation()
        Ui.Run(Sub()
                   ' Y1 follows X2 here, and the equation is fitted on X2 alone.
                   Dim menu = Ui.OpenWith(Ui.DataFile(2, RegressionTests.Rows().Select(Function(r) New Single() {r(1), r(0), r(2)}).ToArray()))
                   RegressionTests.Cal2(menu.MenuRegType0, "1", True)
                   Dim form3 = Ui.Find(Of RegCal3)()
                   RegressionTests.Grid(form3.DataGrid1, {New String() {"0"}}, 1)
                   form3.Button1.PerformClick()
                   Ui.Answer("No")
                   form3.Button1.PerformClick()
                   RegressionTests.Finish()
                   Dim gdat = ToRegGDat(menu.MenuGData0)
                   ' X1 is not in this equation, so RegGDat refuses it as the X axis.
                   gdat.TextBox1.Text = "1"
                   gdat.Button1.PerformClick()
                   Assert.Equal("X軸の変数は回帰式で使われている変数の番号にしてください！", Ui.Messages.Last())
                   ' 2 divisions give 3 points, and parameter 0 means none.
                   Axes(gdat, "2", "2", "0", "0")
                   Assert.Equal(3, Block("説明変数X2、特性値Y1データ").Length)
               End Sub)
    End Sub

    <Fact>
    Public Sub SubfileOfAnotherDataFileGoesBackToRegCalc()
        Ui.Run(Sub()
                   Dim menu = Fitted()
                   ' The subfile path of the first fit's data file; the second Fitted opens a new
                   ' file, so RegPost rejects it and only RegCalc is left open.
                   Dim other = Path.ChangeExtension(UFileA(1), ".R1")
                   menu = Fitted()
                   Assert.Null(ToRegGDat(menu.MenuGData0, other))
                   Assert.Contains("入力データファイルが違います！", Ui.Messages.Last())
                   Assert.Single(Ui.Open(Of RegCalc)())
               End Sub)
    End Sub
End Class
