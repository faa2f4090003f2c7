''' <summary>
''' Graph axes: Kxg, the X-axis variable with K5(0) divisions, and Kxp, the parameter of the XY
''' graph or the Y axis of the contour with K5(1) divisions, both as X numbers. Xl and Xu (0) and
''' (1) take the grid rows of Kxg and Kxp.
''' </summary>
Public Class RegGDat
    Dim Dtx As New DataTable
    Dim Ptitle As String

    Private Function VarInUse(ByVal k As Integer) As Boolean
        Return k >= 1 AndAlso k <= Nx AndAlso Ie(k) > 0
    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim i As Integer

        For i = 1 To Nxuse
            Xmin(i) = Val(Dtx.Rows(i - 1).Item(1))
            Xmax(i) = Val(Dtx.Rows(i - 1).Item(2))
        Next i
        Kxg = Val(TextBox1.Text)
        Kxp = Val(TextBox3.Text)
        If Not VarInUse(Kxg) Then
            MsgBox("X軸の変数は回帰式で使われている変数の番号にしてください！", MsgBoxStyle.OkOnly, "変数番号エラー")
            Exit Sub
        End If
        ' No parameter variable (0) is allowed for the XY graph only.
        If (Kxp <> 0 Or KindCalc = 5) And (Not VarInUse(Kxp) Or Kxp = Kxg) Then
            MsgBox(Ptitle & "はX軸と別の、回帰式で使われている変数の番号にしてください！", MsgBoxStyle.OkOnly, "変数番号エラー")
            Exit Sub
        End If

        K5(0) = Val(TextBox2.Text)
        K5(1) = Val(TextBox4.Text)
        Xl(0) = Xmin(Nrv(Kxg))
        Xu(0) = Xmax(Nrv(Kxg))
        If Kxp > 0 Then
            Xl(1) = Xmin(Nrv(Kxp))
            Xu(1) = Xmax(Nrv(Kxp))
        End If

        Dim f As New RegGDat2()
        f.Show()
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim f As New RegPost()
        f.Show()
        Me.Close()
    End Sub

    Private Sub RegGDat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ds As New DataTable
        Dim i, j, k As Integer

        ' B takes the rows with Nm > 0 as RegCal6.InitSet builds it; the ranges and the means
        ' (the fixed values RegGDat2 shows) come from those rows.
        k = 0
        For i = 1 To M
            If Nm(i) > 0 Then
                k = k + 1
                For j = 1 To Nxuse
                    B(k, j) = Xdata(i, Nv(j))
                Next j
                B(k, Nxuse + 1) = Ydata(i, Kyb)
            End If
        Next i
        For j = 1 To Nxuse
            Xmin(j) = B(1, j)
            Xmax(j) = B(1, j)
            Xuse(j) = 0
            For i = 1 To Muse
                If B(i, j) < Xmin(j) Then Xmin(j) = B(i, j)
                If B(i, j) > Xmax(j) Then Xmax(j) = B(i, j)
                Xuse(j) = Xuse(j) + B(i, j)
            Next i
            Xuse(j) = Xuse(j) / Muse
        Next j

        ds.MinimumCapacity = Nxuse
        ds.Columns.Add("説明変数", GetType(String))
        ds.Columns.Add("最小値", GetType(String))
        ds.Columns.Add("最大値", GetType(String))
        For i = 1 To Nxuse
            Dim dr As DataRow
            dr = ds.NewRow()
            dr(0) = "X" + LTrim(Str(Nv(i)))
            dr(1) = Str(Xmin(i))
            dr(2) = Str(Xmax(i))
            ds.Rows.Add(dr)
        Next i
        Dtx = ds
        DataGrid1.DataSource = Dtx

        If KindCalc = 4 Then
            Ptitle = "パラメータ変数"
            Label5.Text = "パラメータ変数（0:なし）"
        Else
            Ptitle = "Y軸の変数"
            Label5.Text = "Y軸の変数"
        End If
        TextBox1.Text = LTrim(Str(Nv(1)))
        TextBox2.Text = "10"
        TextBox3.Text = "0"
        TextBox4.Text = "10"
    End Sub
End Class
