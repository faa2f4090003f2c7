''' <summary>
''' Exercises the regression screens RegCalc and RegCal2 to RegCal6 on synthetic data whose true
''' equations are known. It reads back the result subfile (.R1 or .R2 beside the data file) and the
''' report named by Fcalc. Rows builds the data, and Cal2 and Finish walk the forms in their
''' required order with optional narrowing and factor settings. Grid types into any form's
''' DataTable, and Factors with Coefficient pick coefficients out of the subfile. OptimisationTests
''' reuses these helpers to produce the fitted subfiles it optimises over.
''' </summary>
Public Class RegressionTests
    ''' <summary>Y1 = 2 + 3·X1 + 0.5·X2 and Y2 = 2·X1^1.5·X2^-0.5, each with a little fixed noise.</summary>
    Friend Shared Function Rows() As Single()()
        ' The noise is at most ±0.04. It is added directly to Y1 but enters Y2 as a relative
        ' factor scaled by a quarter, so Y2 is off by at most 1%.
        Dim noise() As Single = {0.02, -0.03, 0.01, 0.04, -0.02, -0.01, 0.03, -0.04, 0.02, 0.0, -0.03, 0.01}
        Return Enumerable.Range(1, 12).Select(Function(i) As Single()
                                                  ' Because 7 and 11 are coprime, X2 takes each value
                                                  ' 1 to 11 once over rows 1 to 11, and row 12 repeats
                                                  ' row 1's 8. For example, i = 2 gives 14 Mod 11 + 1
                                                  ' = 4 and Y1 = 2 + 6 + 2 − 0.03 = 9.97.
                                                  Dim x1 As Single = i, x2 As Single = ((i * 7) Mod 11) + 1
                                                  Return New Single() {x1, x2, 2 + 3 * x1 + 0.5 * x2 + noise(i - 1),
                                                      CSng(2 * x1 ^ 1.5 * x2 ^ -0.5 * (1 + noise(i - 1) / 4))}
                                              End Function).ToArray()
    End Function

    ''' <summary>From the menu item through RegCalc to RegCal2's 設定; returns RegCal2.</summary>
    Friend Shared Function Cal2(ByVal item As MenuItem, ByVal y As String, Optional ByVal narrowX As Boolean = False, Optional ByVal narrowRows As Boolean = False) As RegCal2
        item.PerformClick()
        Dim calc = Ui.Find(Of RegCalc)()
        ' The report goes beside the data file, in that file's own folder.
        calc.TextBox1.Text = Path.Combine(Path.GetDirectoryName(UFileA(1)), "report.txt")
        calc.Button1.PerformClick()
        Dim form2 = Ui.Find(Of RegCal2)()
        form2.TextBox1.Text = y
        form2.CheckBox1.Checked = narrowX
        ' When narrowing is checked, the caller must deal with RegCal3 before calling Finish, as
        ' ToRegOpt6 and KnownFactorsOnNarrowedVariablesAndRows do.
        form2.CheckBox2.Checked = narrowRows
        form2.Button1.PerformClick()
        ' The form is returned so that a caller can retry on it after a refused entry.
        Return form2
    End Function

    ''' <summary>RegCal4 with factor method nk, then RegCal5 as it stands; RegCal6 runs.</summary>
    Friend Shared Sub Finish(Optional ByVal nk As Integer = 0, Optional ByVal factorRows As String()() = Nothing)
        Dim form4 = Ui.Find(Of RegCal4)()
        ' nk indexes this array, so only 0, 1 or 2 work; 2 also opens RegCal4b, which is confirmed
        ' as it stands.
        Dim radios = {form4.RadioButton1, form4.RadioButton2, form4.RadioButton3}
        radios(nk).Checked = True
        If factorRows IsNot Nothing Then Grid(form4.DataGrid1, factorRows, 1)
        form4.Button1.PerformClick()
        If nk = 2 Then Ui.Find(Of RegCal4b)().Button1.PerformClick()
        Ui.Find(Of RegCal5)().Button1.PerformClick()
    End Sub

    ''' <summary>Types rows into a grid's table from column first on.</summary>
    Friend Shared Sub Grid(ByVal grid As Object, ByVal rows As String()(), ByVal first As Integer)
        ' The grid is late-bound through Object, so any form whose grid has a DataTable DataSource
        ' works. Only cells are set, so the table's rows must already exist.
        Dim t = CType(grid.DataSource, DataTable)
        For i As Integer = 0 To rows.Length - 1
            For j As Integer = 0 To rows(i).Length - 1
                t.Rows(i)(first + j) = rows(i)(j)
            Next
        Next
    End Sub

    ''' <summary>The lines of a result subfile and its factor lines: kind, X number, P or J, coefficient.</summary>
    Friend Shared Function Factors(ByVal rfile As String) As Single()()
        Dim lines = File.ReadAllLines(rfile)
        Return lines.Skip(9).Take(CInt(lines(7))).Select(Function(l) l.Split(","c).Select(Function(v) CSng(Val(v))).ToArray()).ToArray()
    End Function

    Private Shared Function Coefficient(ByVal f As Single()(), ByVal kind As Integer, ByVal x As Integer) As Double
        ' Single throws unless exactly one factor has that kind and X number, so a missing or
        ' duplicate factor fails the test; column 3 is the coefficient.
        Return f.Single(Function(r) r(0) = kind AndAlso r(1) = x)(3)
    End Function

    <Fact>
    Public Sub AdditiveRegressionWritesCoefficients()
        Ui.Run(Sub()
                   Dim menu = Ui.OpenWith(Ui.DataFile(2, Rows()))
                   Cal2(menu.MenuRegType0, "1")
                   Finish()
                   Dim rfile = Path.ChangeExtension(UFileA(1), ".R1")
                   Dim f = Factors(rfile)
                   Assert.Equal(2, f.Length)
                   Assert.Equal(3.0, Coefficient(f, 1, 1), 1)
                   Assert.Equal(0.5, Coefficient(f, 1, 2), 1)
                   Assert.Equal(2.0, Val(File.ReadAllLines(rfile)(8)), 0)
                   Assert.Contains("計算が正常に終了しました", Ui.Messages.Last())
                   Assert.Contains("回帰式", File.ReadAllText(Fcalc))
               End Sub)
    End Sub

    <Fact>
    Public Sub MultiplicativeRegressionWritesExponents()
        Ui.Run(Sub()
                   Dim menu = Ui.OpenWith(Ui.DataFile(2, Rows()))
                   Cal2(menu.MenuRegType1, "2")
                   Finish()
                   Dim rfile = Path.ChangeExtension(UFileA(1), ".R2")
                   Dim f = Factors(rfile)
                   Assert.Equal("2,2", File.ReadAllLines(rfile)(3).Replace(" ", ""))
                   Assert.Equal(1.5, Coefficient(f, 1, 1), 1)
                   Assert.Equal(-0.5, Coefficient(f, 1, 2), 1)
                   Assert.Equal(2.0, Val(File.ReadAllLines(rfile)(8)), 1)
                   ' 特性値計算結果: number, measured, predicted; the predictions follow the data within its noise.
                   Dim results = File.ReadAllLines(Fcalc).SkipWhile(Function(l) l <> "特性値計算結果").Skip(2).Take(12)
                   Assert.All(results, Sub(l)
                                           Dim v = l.Split({" "c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(x) Val(x)).ToArray()
                                           ' Y2's noise is at most 1%, so a 3% band on predicted
                                           ' over measured leaves room for the fit.
                                           Assert.InRange(v(2) / v(1), 0.97, 1.03)
                                       End Sub)
               End Sub)
    End Sub

    <Fact>
    Public Sub WrongYNumberKeepsTheForm()
        Ui.Run(Sub()
                   Dim menu = Ui.OpenWith(Ui.DataFile(2, Rows()))
                   ' With two Y columns, 3 exceeds the count and 0 is below 1. Both are refused
                   ' without closing RegCal2, and RegCal4 never opens.
                   Dim form2 = Cal2(menu.MenuRegType0, "3")
                   Assert.Equal("特性値番号が大きすぎます！", Ui.Messages.Last())
                   form2.TextBox1.Text = "0"
                   form2.Button1.PerformClick()
                   Assert.Equal("特性値番号が１未満になっています！", Ui.Messages.Last())
                   Assert.False(form2.IsDisposed)
                   Assert.Empty(Ui.Open(Of RegCal4)())
               End Sub)
    End Sub

    <Fact>
    Public Sub NoDataGetsAMessage()
        Ui.Run(Sub()
                   ' M is set to 0 and a fresh menu is built without reading any data file, so
                   ' MenuOpt must refuse before RegCalc opens.
                   M = 0
                   Dim menu As New RegSupMenu()
                   menu.Show()
                   menu.MenuOpt.PerformClick()
                   Assert.Equal("データが読み込まれていません！", Ui.Messages.Last())
                   Assert.Empty(Ui.Open(Of RegCalc)())
               End Sub)
    End Sub

    <Fact>
    Public Sub KnownFactorsOnNarrowedVariablesAndRows()
        Ui.Run(Sub()
                   ' X2 is the variable Y1 follows here; X1 is left out and so are rows 1 and 2.
                   Dim menu = Ui.OpenWith(Ui.DataFile(2, Rows().Select(Function(r) New Single() {r(1), r(0), r(2)}).ToArray()))
                   Cal2(menu.MenuRegType0, "1", True, True)
                   Dim form3 = Ui.Find(Of RegCal3)()
                   ' The same RegCal3 form is used twice. First, a 0 in row 1 of its grid leaves
                   ' X1 out; then 0s in rows 1 and 2 leave those data rows out, and the prompt on
                   ' that click is answered No.
                   Grid(form3.DataGrid1, {New String() {"0"}}, 1)
                   form3.Button1.PerformClick()
                   Grid(form3.DataGrid1, {New String() {"0"}, New String() {"0"}}, 1)
                   Ui.Answer("No")
                   form3.Button1.PerformClick()
                   Dim form4 = Ui.Find(Of RegCal4)()
                   form4.RadioButton2.Checked = True
                   ' Factor rows are kind, X number and P. Kind 1 on X1 is refused because X1 was
                   ' left out, and kind 14 is outside the allowed kinds.
                   Grid(form4.DataGrid1, {New String() {"1", "1", "1"}}, 1)
                   form4.Button1.PerformClick()
                   Assert.Contains("使用していない変数です！", Ui.Messages.Last())
                   Grid(form4.DataGrid1, {New String() {"14", "2", "1"}}, 1)
                   form4.Button1.PerformClick()
                   Assert.Contains("因子の種類が範囲外です！", Ui.Messages.Last())
                   ' Both accepted factors are on X2, and the second leaves its P cell blank.
                   Finish(1, {New String() {"1", "2", "1"}, New String() {"3", "2", ""}})
                   Dim rfile = Path.ChangeExtension(UFileA(1), ".R1")
                   Dim lines = File.ReadAllLines(rfile)
                   Assert.Equal("0,1", lines(2).Replace(" ", ""))
                   Assert.StartsWith("0,0,1,1", lines(5).Replace(" ", ""))
                   Assert.All(Factors(rfile), Sub(r) Assert.Equal(2.0!, r(1)))
                   Assert.Equal(3.0, Coefficient(Factors(rfile), 1, 2), 0)
               End Sub)
    End Sub
    <Fact>
    Public Sub FactorSearchOverKinds()
        Ui.Run(Sub()
                   Dim menu = Ui.OpenWith(Ui.DataFile(2, Rows()))
                   Cal2(menu.MenuRegType0, "1")
                   Finish(2)
                   Dim rfile = Path.ChangeExtension(UFileA(1), ".R1")
                   Assert.True(Val(File.ReadAllLines(rfile)(8).Split(","c)(1)) > 0.999)
                   Assert.All(Factors(rfile), Sub(r) Assert.Contains(CInt(r(0)), {1, 2, 3, 7, 8, 9, 10, 11, 12, 13}))
                   Assert.Contains("(1) X(I)^P     P=～ 3", File.ReadAllText(Fcalc))
               End Sub)
    End Sub

    <Fact>
    Public Sub UserConditionsWithDeviationCriterion()
        Ui.Run(Sub()
                   Dim menu = Ui.OpenWith(Ui.DataFile(2, Rows()))
                   Cal2(menu.MenuRegType1, "2")
                   Dim form4 = Ui.Find(Of RegCal4)()
                   ' RegCal4 is left as it stands and only RegCal5's options change. The report
                   ' then echoes the deviation-sum criterion, a minimum contribution of .01 and
                   ' the all-variables first-order setting.
                   form4.Button1.PerformClick()
                   Dim form5 = Ui.Find(Of RegCal5)()
                   form5.RadioButton2.Checked = True
                   form5.RadioButton5.Checked = True
                   form5.CheckBox2.Checked = True
                   form5.Button1.PerformClick()
                   Dim rfile = Path.ChangeExtension(UFileA(1), ".R2")
                   Assert.Equal("1,2", File.ReadAllLines(rfile)(6).Replace(" ", ""))
                   Assert.Equal(1.5, Coefficient(Factors(rfile), 1, 1), 1)
                   Dim report = File.ReadAllText(Fcalc)
                   Assert.Contains("特性値ずれ（合計）", report)
                   Assert.Contains("寄与率ＭＩＮ  .01", report)
                   Assert.Contains("全変数の１次因子（普通の重回帰）", report)
               End Sub)
    End Sub

    <Fact>
    Public Sub FewSelectedFactorsOnALaterVariable()
        Ui.Run(Sub()
                   ' Y1 follows X3; with 選択因子数 1 the batch holds two factors, fewer than the variables.
                   Dim menu = Ui.OpenWith(Ui.DataFile(3, Rows().Select(Function(r) New Single() {r(1), r(1) * r(1), r(0), r(2)}).ToArray()))
                   Cal2(menu.MenuRegType0, "1")
                   Ui.Find(Of RegCal4)().Button1.PerformClick()
                   Dim form5 = Ui.Find(Of RegCal5)()
                   form5.RadioButton2.Checked = True
                   ' With 1 typed into TextBox1, only one factor survives, and it must be on X3,
                   ' whose term has the larger effect.
                   form5.TextBox1.Text = "1"
                   form5.Button1.PerformClick()
                   Dim f = Factors(Path.ChangeExtension(UFileA(1), ".R1"))
                   Assert.Equal(3.0!, f.Single()(1))
                   Assert.Contains("計算が正常に終了しました", Ui.Messages.Last())
               End Sub)
    End Sub

    <Fact>
    Public Sub ReciprocalFactorNotFormedAtZero()
        Ui.Run(Sub()
                   ' Y1 = 2 + 3·X2 + 6/X1 where X1 is not 0; 1/X1 cannot be formed in the first row.
                   Dim rows = Enumerable.Range(1, 12).Select(Function(i) As Single()
                                                                 ' X1 runs 0 to 11, so row 1 has X1 = 0 and its 6/X1
                                                                 ' term is left as 0.
                                                                 Dim x1 As Single = i - 1, x2 As Single = ((i * 7) Mod 11) + 1
                                                                 Return New Single() {x1, x2, 2 + 3 * x2 + If(x1 = 0, 0, 6 / x1)}
                                                             End Function).ToArray()
                   Dim menu = Ui.OpenWith(Ui.DataFile(2, rows))
                   Cal2(menu.MenuRegType0, "1")
                   ' Kind 2 is given on X1 and kind 1 on X2. Every factor in the result is kind 1,
                   ' so the kind-2 factor on X1 is absent from the subfile.
                   Finish(1, {New String() {"2", "1", "1"}, New String() {"1", "2", "1"}})
                   Assert.All(Factors(Path.ChangeExtension(UFileA(1), ".R1")), Sub(r) Assert.Equal(1.0!, r(0)))
               End Sub)
    End Sub
End Class
