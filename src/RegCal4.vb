''' <summary>
''' Chooses the factor method Nk: 0 every used X as a linear factor, 1 a known factor list typed
''' into the grid, 2 a factor search over the kinds chosen in RegCal4b.
''' </summary>
Public Class RegCal4
    Dim Dtx As New DataTable

    ''' <summary>
    ''' One row per factor: kind (the number in Ka(Ntype, kind)), variable I and P or J, all as X
    ''' numbers. A row whose kind is blank or 0 is not used.
    ''' </summary>
    Private Sub FactDisp()
        Dim ds As New DataTable
        Dim wstr As String = "［因子の種類］"
        Dim i As Integer

        ds.MinimumCapacity = Nzmax
        ds.Columns.Add("因子", GetType(String))
        ds.Columns.Add("種類", GetType(String))
        ds.Columns.Add("変数I", GetType(String))
        ds.Columns.Add("P/J", GetType(String))
        For i = 1 To Nzmax
            Dim dr As DataRow
            dr = ds.NewRow()
            dr(0) = "Z" + LTrim(Str(i))
            dr(1) = ""
            dr(2) = ""
            dr(3) = ""
            ds.Rows.Add(dr)
        Next i

        For i = 1 To Kn(Ntype)
            wstr = wstr & vbCrLf & Ka(Ntype, i)
        Next i
        Label3.Text = wstr

        Dtx = ds
        DataGrid1.DataSource = Dtx
    End Sub

    Private Function VarInUse(ByVal k As Integer) As Boolean
        Return k >= 1 AndAlso k <= Nx AndAlso Nrv(k) > 0
    End Function

    ''' <summary>
    ''' K2 and, for kinds 7 to 13, Rk3 hold the column of B (Nrv of the X number), which RegPrep
    ''' and DataMake read.
    ''' </summary>
    Private Function FactStore() As Boolean
        Dim i, k, ki, kj As Integer
        Dim wstr As String

        ReDim K1(Nzmax), K2(Nzmax), Rk3(Nzmax)
        Nz = 0
        For i = 1 To Nzmax
            k = CInt(Val(Dtx.Rows(i - 1).Item(1)))
            If k <> 0 Then
                ki = CInt(Val(Dtx.Rows(i - 1).Item(2)))
                kj = CInt(Val(Dtx.Rows(i - 1).Item(3)))
                wstr = "Z" & LTrim(Str(i)) & "の指定が間違っています。" & vbCrLf
                If k < 1 Or k > Kn(Ntype) Then
                    MsgBox(wstr & "因子の種類が範囲外です！", MsgBoxStyle.OkOnly, "因子エラー")
                    Return False
                End If
                If Not VarInUse(ki) Or (Ntype = 1 And k > 6 AndAlso Not VarInUse(kj)) Then
                    MsgBox(wstr & "使用していない変数です！", MsgBoxStyle.OkOnly, "因子エラー")
                    Return False
                End If
                Nz = Nz + 1
                K1(Nz) = k
                K2(Nz) = Nrv(ki)
                If Ntype = 1 And k > 6 Then
                    Rk3(Nz) = Nrv(kj)
                Else
                    Rk3(Nz) = Val(Dtx.Rows(i - 1).Item(3))
                End If
            End If
        Next i

        If Nz = 0 Then
            MsgBox("因子を入力してください！", MsgBoxStyle.OkOnly, "因子エラー")
            Return False
        End If
        Return True
    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim i As Integer

        If RadioButton1.Checked Then
            Nk = 0
            Nz = Nxuse
            ReDim K1(Nz), K2(Nz), Rk3(Nz)
            For i = 1 To Nz
                K1(i) = 1
                K2(i) = i
                Rk3(i) = 1
            Next i
        ElseIf RadioButton2.Checked Then
            Nk = 1
            If Not FactStore() Then Exit Sub
        Else
            Nk = 2
            ' RegCal4b fills the kinds to search and the largest P.
            ReDim K1(13), Rk3(13)
        End If

        If Nk = 2 Then
            Dim f4b As New RegCal4b()
            f4b.Show()
        Else
            Dim f5 As New RegCal5()
            f5.Show()
        End If
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim f As New RegCal2()
        f.Show()
        Me.Close()
    End Sub

    Private Sub RegCal4_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Last kind for Ntype 1 and 2, as RegCal6 sets them.
        Kn(1) = 13 : Kn(2) = 3
        FactDisp()
        Select Case Nk
            Case 1
                RadioButton2.Checked = True
            Case 2
                RadioButton3.Checked = True
            Case Else
                RadioButton1.Checked = True
        End Select
        RadioButton2_CheckedChanged(Nothing, Nothing)
    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        ' The factor grid and the list of kinds are shown only for a known factor list.
        DataGrid1.Visible = RadioButton2.Checked
        Label3.Visible = RadioButton2.Checked
    End Sub
End Class
