Public Class OptimisationTests
    ''' <summary>Fits Y1 additive and Y2 multiplicative, then opens the optimisation up to RegOpt6.</summary>
    Private Shared Function ToRegOpt6() As RegOpt6
        Dim menu = Ui.OpenWith(Ui.DataFile(2, RegressionTests.Rows()))
        RegressionTests.Cal2(menu.MenuRegType0, "1")
        RegressionTests.Finish()
        RegressionTests.Cal2(menu.MenuRegType1, "2")
        RegressionTests.Finish()
        menu.MenuOpt.PerformClick()
        Dim calc = Ui.Find(Of RegCalc)()
        calc.TextBox1.Text = Path.Combine(Path.GetDirectoryName(UFileA(1)), "opt.txt")
        calc.Button1.PerformClick()
        Ui.Find(Of RegOpt1)().Button1.PerformClick()
        Ui.Find(Of RegOpt2)().Button1.PerformClick()
        Return Ui.Find(Of RegOpt6)()
    End Function

    ''' <summary>The evaluations the report lists, each as G then X(1), X(2), Y(1), Y(2).</summary>
    Private Shared Function Evaluations(ByVal report As String) As List(Of Double())
        Dim lines = File.ReadAllLines(report)
        Dim found As New List(Of Double())
        For i As Integer = 0 To lines.Length - 1
            If lines(i).StartsWith("評価値") Then
                found.Add(lines.Skip(i).Take(5).Select(Function(l) Val(l.Split(","c)(1))).ToArray())
            End If
        Next
        Return found
    End Function

    <Fact>
    Public Sub OptimisationMaximisesTheWeightedSum()
        Ui.Run(Sub()
                   Dim opt6 = ToRegOpt6()
                   For k As Integer = 1 To 3
                       opt6.Button1.PerformClick()
                   Next
                   Ui.Answer("No")
                   opt6.Button1.PerformClick()
                   Dim ev = Evaluations(Fcalc)
                   Dim start = ev.First(), best = ev.Last()
                   Assert.True(best(0) >= start(0))
                   Assert.InRange(best(1), 1.0, 12.0)
                   Assert.InRange(best(2), 1.0, 11.0)
                   Assert.Equal(12.0, best(1), 0)
                   Assert.Equal(1.0, best(2), 0)
                   ' Each Y is its own fitted equation at the optimum.
                   Assert.Equal(2 + 3 * best(1) + 0.5 * best(2), best(3), 0)
                   Assert.InRange(best(4) / (2 * best(1) ^ 1.5 * best(2) ^ -0.5), 0.98, 1.02)
                   Assert.Contains("最適化計算が正常に終了しました。", Ui.Messages.Last())
               End Sub)
    End Sub
End Class
