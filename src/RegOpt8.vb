' Lets the user edit the values of Xuse in a grid and re-evaluate, comparing each result with the
' one before. On load, it opens a ".pre" output file through SwK, writes a header and builds Dtx
' with one row per index 1 to Nxuse. Each Button1 click reads the grid back into Xuse, calls
' EvalCalc, keeps the previous Gusem for comparison, copies Yuse into Yusem, and appends output
' through EvalOutU. Load must run before any click, because SwK is created there.
Option Strict Off
Option Explicit On 

Imports System.IO

Public Class RegOpt8

    Dim SwK As StreamWriter
    ''' <summary>
    ''' Row I-1 of this table holds Xuse(I), and column 1 is read back, so grid edits become the new
    ''' inputs.
    ''' </summary>
    Dim Dtx As New DataTable

    Private Sub Button1_Click(ByVal sender As System.Object, _
             ByVal e As System.EventArgs) Handles Button1.Click

        Dim S1, S2, S3 As String
        Dim I As Integer
        Dim Gtnow, Gup As Single

        For I = 1 To Nxuse
            ' Val takes the leading number of the cell text, so " 2.5" gives 2.5 and "abc" gives
            ' 0.
            Xuse(I) = Val(Dtx.Rows(I - 1).Item(1))
        Next I

        '****** 最適化回帰式による予測 ******
        EvalCalc(KindEval, Gtnow)
        ' The old value is kept before Gusem is overwritten, so the message can show both results.
        Gup = Gusem
        Gusem = Gtnow
        '  従属変数の予測値
        For I = 1 To Nyuse
            Yusem(I) = Yuse(I)
        Next I

        '****** 計算結果の出力 ******
        Call EvalOutU(SwK, Gusem)

        '****** 予測結果メッセージ ******
        S1 = "評価予測結果は次の通りです。"
        S2 = "［今回の評価値］" & Str(Gusem)
        S3 = "［前回の評価値］" & Str(Gup)

        S1 = S1 & Cr & S2 & Cr & S3

        MsgBox(S1, MsgBoxStyle.OkOnly, "予測計算完了")
        Label6.Text = Str(RegSupCom.Gusem)

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, _
          ByVal e As System.EventArgs) Handles Button2.Click

        Me.Close()

    End Sub

    Private Sub RegOpt8_FormClosed(ByVal sender As Object, _
          ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' SwK stays open between calculations; closing the form by this button or the title bar
        ' writes the END trailer and closes it.
        SwK.WriteLine("------------------------------------------------")
        SwK.WriteLine("END")
        SwK.Close()

    End Sub

    Private Sub RegOpt8_Load(ByVal sender As System.Object, _
              ByVal e As System.EventArgs) Handles MyBase.Load

        Dim S0, S1, S2 As String
        Dim I, J As Integer


        Dim Dt1 As New DataTable
        '****** 前回評価結果ファイルの読込み ******
        S2 = ""
        Call FileName(Fm, S2)
        ' If S2 is "data", the file is "data.pre", and StreamWriter replaces any existing file of
        ' that name.
        S1 = S2 & ".pre"
        Label4.Text = "［予測結果ファイル］" & S1
        SwK = New StreamWriter(S1)
        SwK.WriteLine("重回帰式による評価予測結果")
        S0 = "［最適化結果ファイル］," & Fcalc
        SwK.WriteLine(S0)

        '****** 画面表示設定 ******
        ' テーブルのスキーマを定義する
        Dt1.MinimumCapacity = RegSupCom.Nxuse
        Dt1.Columns.Add("説明変数", GetType(System.String))
        Dt1.Columns.Add("条件値", GetType(System.String))

        '次に、データ行を作成する。そのスキーマは同じになる
        For I = 1 To Nxuse
            Dim row As DataRow = Dt1.NewRow
            J = Nv(I)
            ' Str puts a leading space before positive numbers, and LTrim removes it, so Nv(I)=3
            ' gives "X3".
            row.Item(0) = "X" & LTrim(Str(J))
            row.Item(1) = Str(Xuse(I))
            Dt1.Rows.Add(row)
        Next I

        Dtx = Dt1
        DataGrid1.DataSource = Dtx

        '****** 予測結果メッセージ ******
        Label6.Text = Str(RegSupCom.Gusem)

    End Sub

End Class
