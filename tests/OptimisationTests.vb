''' <summary>
''' Drives the optimisation screens end to end on the data from RegressionTests.Rows. ToRegOpt6
''' first fits Y1 additively and Y2 multiplicatively, so the result subfiles exist, then walks
''' RegCalc, RegOpt1 and RegOpt2 to reach RegOpt6. Each test then pages through RegOpt6 with
''' Button1, changing radio buttons or grids on chosen pages, and queues message-box answers with
''' Ui.Answer before the click that raises the box. Evaluations reads the report or .pre file back,
''' and the assertions compare the optimum with the equations behind the data. Order matters
''' throughout, because each Find expects exactly one open form of its type at that step.
''' </summary>
Public Class OptimisationTests
    ''' <summary>Fits Y1 additive and Y2 multiplicative, then opens the optimisation up to RegOpt6.</summary>
    Private Shared Function ToRegOpt6(Optional ByVal otherR1 As String = Nothing, Optional ByVal leaveOutRow1 As Boolean = False) As RegOpt6
        ' The data file has two X columns and two Y columns and sits in a new folder for each
        ' call, so the subfiles and opt.txt are written beside it.
        Dim menu = Ui.OpenWith(Ui.DataFile(2, RegressionTests.Rows()))
        RegressionTests.Cal2(menu.MenuRegType0, "1", narrowRows:=leaveOutRow1)
        ' With leaveOutRow1, RegCal3 appears: a 0 in row 1 of its grid leaves that row out, and
        ' the "No" answers the box the next click raises.
        If leaveOutRow1 Then
            Dim form3 = Ui.Find(Of RegCal3)()
            RegressionTests.Grid(form3.DataGrid1, {New String() {"0"}}, 1)
            Ui.Answer("No")
            form3.Button1.PerformClick()
        End If
        RegressionTests.Finish()
        RegressionTests.Cal2(menu.MenuRegType1, "2")
        RegressionTests.Finish()
        menu.MenuOpt.PerformClick()
        Dim calc = Ui.Find(Of RegCalc)()
        calc.TextBox1.Text = Path.Combine(Path.GetDirectoryName(UFileA(1)), "opt.txt")
        calc.Button1.PerformClick()
        Ui.Find(Of RegOpt1)().Button1.PerformClick()
        ' When otherR1 is given it replaces RegOpt2's default subfile path, which lets a test
        ' offer a subfile from a different data file.
        If otherR1 IsNot Nothing Then Ui.Find(Of RegOpt2)().TextBox1.Text = otherR1
        Ui.Find(Of RegOpt2)().Button1.PerformClick()
        ' SingleOrDefault gives Nothing when RegOpt2 refuses the subfile and RegOpt6 never opens.
        Return Ui.Open(Of RegOpt6)().SingleOrDefault()
    End Function

    ''' <summary>The evaluations the report lists, each as G then X(1), X(2), Y(1), Y(2).</summary>
    Private Shared Function Evaluations(ByVal report As String) As List(Of Double())
        Dim lines = File.ReadAllLines(report)
        Dim found As New List(Of Double())
        For i As Integer = 0 To lines.Length - 1
            If lines(i).StartsWith("評価値") Then
                ' Each evaluation is the marker line plus the four lines after it, with the value
                ' after the first comma read by Val; for example, a line "name,12" gives 12.
                found.Add(lines.Skip(i).Take(5).Select(Function(l) Val(l.Split(","c)(1))).ToArray())
            End If
        Next
        Return found
    End Function

    ''' <summary>Keeps the rest of RegOpt6 as it stands; RegOpt7 runs and asks about RegOpt8.</summary>
    Private Shared Sub Search(ByVal opt6 As RegOpt6, ByVal evaluate As String)
        ' Three clicks pass the RegOpt6 pages unchanged. The answer is queued before the fourth
        ' click because that click raises the modal question the ticker answers.
        For k As Integer = 1 To 3
            opt6.Button1.PerformClick()
        Next
        Ui.Answer(evaluate)
        opt6.Button1.PerformClick()
    End Sub

    <Fact>
    Public Sub OptimisationMaximisesTheWeightedSum()
        Ui.Run(Sub()
                   Dim opt6 = ToRegOpt6()
                   Search(opt6, "No")
                   Dim ev = Evaluations(Fcalc)
                   Dim start = ev.First(), best = ev.Last()
                   Assert.True(best(0) >= start(0))
                   Assert.InRange(best(1), 1.0, 12.0)
                   Assert.InRange(best(2), 1.0, 11.0)
                   ' X1 runs 1 to 12 and X2 runs 1 to 11, so the optimum sits at the corner X1 =
                   ' 12, X2 = 1, where Y1 = 2 + 36 + 0.5 = 38.5 and Y2 = 2·12^1.5 ≈ 83.1.
                   Assert.Equal(12.0, best(1), 0)
                   Assert.Equal(1.0, best(2), 0)
                   ' Each Y is its own fitted equation at the optimum.
                   Assert.Equal(2 + 3 * best(1) + 0.5 * best(2), best(3), 0)
                   ' Y2 is checked as a ratio within 2%, since the multiplicative fit carries the
                   ' data's noise.
                   Assert.InRange(best(4) / (2 * best(1) ^ 1.5 * best(2) ^ -0.5), 0.98, 1.02)
                   Assert.Contains("最適化計算が正常に終了しました。", Ui.Messages.Last())
               End Sub)
    End Sub
    <Fact>
    Public Sub MinimiseWithYLimits()
        Ui.Run(Sub()
                   Dim opt6 = ToRegOpt6()
                   ' Radio button 2 selects minimising, as the report's 最小化 line confirms. The
                   ' grid on the page reached two clicks later takes Y(1)'s lower and upper
                   ' limits, 10 and 40.
                   opt6.RadioButton2.PerformClick()
                   opt6.Button1.PerformClick()
                   opt6.Button1.PerformClick()
                   opt6.RadioButton2.PerformClick()
                   RegressionTests.Grid(opt6.DataGrid1, {New String() {"10", "40"}}, 1)
                   opt6.Button1.PerformClick()
                   Ui.Answer("No")
                   opt6.Button1.PerformClick()
                   Dim ev = Evaluations(Fcalc)
                   Assert.True(ev.Last()(0) <= ev.First()(0))
                   ' Unlimited, the least sum has Y1 near 6; the limit holds it at 10.
                   Assert.InRange(ev.Last()(3), 9.9, 10.5)
                   Assert.Contains("Y(1)    10  To   40", File.ReadAllText(Fcalc))
                   Assert.Contains("(最小化）", File.ReadAllText(Fcalc))
               End Sub)
    End Sub

    <Fact>
    Public Sub RowLeftOutOfTheFitSeedsNeitherRangeNorStart()
        Ui.Run(Sub()
                   Dim opt6 = ToRegOpt6(leaveOutRow1:=True)
                   opt6.RadioButton2.PerformClick()
                   opt6.Button1.PerformClick()
                   ' Row 1 (X1 = 1, X2 = 8) is left out; the X1 range starts at row 2's 2.
                   Dim t = CType(opt6.DataGrid1.DataSource, DataTable)
                   Assert.Equal({2.0, 12.0}, {Val(t.Rows(0)(1)), Val(t.Rows(0)(2))})
                   opt6.Button1.PerformClick()
                   opt6.Button1.PerformClick()
                   ' The least Y1 + Y2 among the rows used is row 2's, at X1 = 2, X2 = 4.
                   t = CType(opt6.DataGrid1.DataSource, DataTable)
                   Assert.Equal({2.0, 4.0}, {Val(t.Rows(0)(3)), Val(t.Rows(1)(3))})
               End Sub)
    End Sub

    <Fact>
    Public Sub EvaluationAtTypedPoint()
        Ui.Run(Sub()
                   Dim opt6 = ToRegOpt6()
                   Search(opt6, "Yes")
                   Dim opt8 = Ui.Find(Of RegOpt8)()
                   ' The grid rows are X1 and X2, so the typed point is X1 = 2, X2 = 4.
                   RegressionTests.Grid(opt8.DataGrid1, {New String() {"2"}, New String() {"4"}}, 1)
                   opt8.Button1.PerformClick()
                   ' Closed from the title bar, the file still gets its END line.
                   opt8.Close()
                   Assert.Equal("END", File.ReadAllLines(Path.ChangeExtension(UFileA(1), ".pre")).Last())
                   Dim ev = Evaluations(Path.ChangeExtension(UFileA(1), ".pre"))
                   Assert.Equal({2.0, 4.0}, {ev.Single()(1), ev.Single()(2)})
                   ' At that point Y1 = 2 + 6 + 2 = 10 and Y2 = 2·2^1.5·4^-0.5 ≈ 2.83.
                   Assert.Equal(10.0, ev.Single()(3), 0)
                   Assert.Equal(2 * 2 ^ 1.5 / 2, ev.Single()(4), 0)
                   Assert.Contains("［今回の評価値］", Ui.Messages.Last())
               End Sub)
    End Sub

    <Fact>
    Public Sub SubfileOfAnotherDataFileIsRefused()
        Ui.Run(Sub()
                   Dim menu = Ui.OpenWith(Ui.DataFile(2, RegressionTests.Rows()))
                   RegressionTests.Cal2(menu.MenuRegType0, "1")
                   RegressionTests.Finish()
                   ' This path is taken before ToRegOpt6 opens a second data file in a new folder,
                   ' so the .R1 belongs to the first data file.
                   Dim other = Path.ChangeExtension(UFileA(1), ".R1")
                   Assert.Null(ToRegOpt6(other))
                   Assert.Contains("入力データファイルが違います！", Ui.Messages.Last())
                   ' RegOpt2 stays open after the refusal, so another subfile can be chosen.
                   Assert.Single(Ui.Open(Of RegOpt2)())
               End Sub)
    End Sub

    <Fact>
    Public Sub OneToTenYValues()
        Ui.Run(Sub()
                   ' One X column and two rows of twelve values give eleven Y columns, one more
                   ' than the limit.
                   Ui.OpenWith(Ui.DataFile(1, {Enumerable.Repeat(1.0!, 12).ToArray(), Enumerable.Repeat(2.0!, 12).ToArray()})).MenuOpt.PerformClick()
                   Ui.Find(Of RegCalc)().Button1.PerformClick()
                   Dim opt1 = Ui.Find(Of RegOpt1)()
                   opt1.Button1.PerformClick()
                   Assert.Equal("使用する特性値は１～１０個にしてください！", Ui.Messages.Last())
                   ' A 0 in all eleven rows unselects every Y. Zero is refused with the same
                   ' message, so the count reaches 2.
                   RegressionTests.Grid(opt1.DataGrid1, Enumerable.Repeat(New String() {"0"}, 11).ToArray(), 1)
                   opt1.Button1.PerformClick()
                   Assert.Equal(2, Ui.Messages.Where(Function(m) m.StartsWith("使用する特性値は")).Count())
                   Assert.Empty(Ui.Open(Of RegOpt2)())
               End Sub)
    End Sub
End Class
