''' <summary>
''' Start of every calculation. KindCalc 1 regression, 3 optimisation, 4 XY graph data, 5 contour
''' data; the report file Fcalc chosen here is written by RegCal6, RegOpt7 and RegGDat3.
''' </summary>
Public Class RegCalc

    Private Sub RegCalc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim fn As String = ""
        Dim fmb As String = Fm, fyb As String = Fy

        If M < 1 Then
            MsgBox("データが読み込まれていません！", MsgBoxStyle.OkOnly, "データエラー")
            Me.Close()
            Exit Sub
        End If

        Call FactorDef()
        ' The next forms write these by index without ReDim; a fresh ReDim also clears the flags
        ' that RegOpt2 and RegPost collect.
        ReDim Nv(Nx), Nrv(Nx), Nvb(Nx), Ie(Nx), Nm(M)

        Select Case KindCalc
            Case 1
                If Ntype = 1 Then Label1.Text = "重回帰計算（加算回帰式）" Else Label1.Text = "重回帰計算（乗算回帰式）"
            Case 3
                Label1.Text = "最適化計算"
            Case 4
                Label1.Text = "グラフデータ（XYグラフ用）"
            Case 5
                Label1.Text = "グラフデータ（等高線図用）"
        End Select

        ' The last report file is kept in RegSuper.tmp; Fm and Fy stay as they are now.
        If Fcalc = "" Then
            TmpFileIn()
            Fm = fmb : Fy = fyb
        End If
        If Fcalc = "" Then
            FileName(Fm, fn)
            Fcalc = fn & ".txt"
        End If
        TextBox1.Text = Fcalc
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        KfileOK = 0
        SaveFileDialog1.Filter = "すべてのファイル(*.*)|*.*|計算結果ファイル(*.txt)|*.txt"
        SaveFileDialog1.FilterIndex = 2
        SaveFileDialog1.FileName = TextBox1.Text
        SaveFileDialog1.OverwritePrompt = True
        SaveFileDialog1.ShowDialog()
        If KfileOK > 0 Then TextBox1.Text = SaveFileDialog1.FileName
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Fcalc = TextBox1.Text
        TmpFileOut()

        Select Case KindCalc
            Case 1
                Dim f As New RegCal2
                f.Show()
            Case 3
                Dim f As New RegOpt1
                f.Show()
            Case Else
                Dim f As New RegPost
                f.Show()
        End Select
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub SaveFileDialog1_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles SaveFileDialog1.FileOk
        KfileOK = 1
    End Sub
End Class
