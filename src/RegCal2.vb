''' <summary>
''' Chooses the Y to fit (Kyb) and whether RegCal3 narrows the variables (Ixdata) or the rows
''' (Imdata). Without narrowing every X and every row is used.
''' </summary>
Public Class RegCal2

    Private Sub RegCal2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label3.Text = "特性値番号（最大" & Str(Ny) & "）"
        If Kyb < 1 Then Kyb = 1
        TextBox1.Text = LTrim(Str(Kyb))
        CheckBox1.Checked = Ixdata > 0
        CheckBox2.Checked = Imdata > 0
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim ic, i, j As Integer

        Kyb = Val(TextBox1.Text)
        ' ic 2 (a single Y) is not an error here.
        InputCheck(ic, Kyb, 2)
        Select Case ic
            Case 1
                MsgBox("特性値番号が１未満になっています！", MsgBoxStyle.OkOnly, "特性値番号エラー")
                Exit Sub
            Case 3
                MsgBox("特性値番号が大きすぎます！", MsgBoxStyle.OkOnly, "特性値番号エラー")
                Exit Sub
        End Select

        If CheckBox1.Checked Then Ixdata = 1 Else Ixdata = 0
        If CheckBox2.Checked Then Imdata = 1 Else Imdata = 0

        ' Everything in use, in the layout RegCal3.XDatStore builds: X columns 1..Nxuse, Y in Na.
        Nxuse = Nx
        Na = Nx + 1
        Muse = M
        For i = 1 To Nx
            Nv(i) = i
            Nrv(i) = i
        Next i
        ReDim B(M, Na)
        For i = 1 To M
            Nm(i) = 1
            For j = 1 To Nx
                B(i, j) = Xdata(i, j)
            Next j
            B(i, Na) = Ydata(i, Kyb)
        Next i

        If Ixdata > 0 Or Imdata > 0 Then
            Dim NewForm3 As New RegCal3()
            NewForm3.Show()
        Else
            Dim NewForm4 As New RegCal4()
            NewForm4.Show()
        End If
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim f As New RegCalc()
        f.Show()
        Me.Close()
    End Sub
End Class
