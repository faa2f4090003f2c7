''' <summary>
''' Chooses the Y values that the optimisation combines: Nyuse of them, 1 to 10 (RegOpt2 has ten
''' rows), with their Y numbers in Nvy.
''' </summary>
Public Class RegOpt1
    ''' <summary>
    ''' Grid table bound to DataGrid1; Button1 reads column 1 of row i - 1 as the choice for Y
    ''' number i, so the rows must stay in Y order.
    ''' </summary>
    Dim Dtx As New DataTable

    Private Sub YDatDisp()
        Dim ds As New DataTable
        Dim i As Integer

        ds.MinimumCapacity = Ny
        ds.Columns.Add("特性値", GetType(String))
        ds.Columns.Add("採否", GetType(String))
        For i = 1 To Ny
            Dim dr As DataRow
            dr = ds.NewRow()
            dr(0) = "Y" + LTrim(Str(i))
            ' Every Y starts chosen, and Button1 counts a Y only when its cell reads exactly 1.
            dr(1) = "1"
            ds.Rows.Add(dr)
        Next i

        Dtx = ds
        DataGrid1.DataSource = Dtx
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim i, k As Integer

        ReDim Nvy(Ny)
        k = 0
        For i = 1 To Ny
            If CInt(Val(Dtx.Rows(i - 1).Item(1))) = 1 Then
                k = k + 1
                Nvy(k) = i
            End If
        Next i
        ' Nvy is sized Ny, so the packing runs before this count check; for Ny 4 with choices 1,
        ' 0, 1, 1, Nvy(1..3) becomes 1, 3, 4 and Nyuse 3.
        If k < 1 Or k > 10 Then
            MsgBox("使用する特性値は１～１０個にしてください！", MsgBoxStyle.OkOnly, "特性値数エラー")
            Exit Sub
        End If
        Nyuse = k

        Dim f As New RegOpt2()
        f.Show()
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim f As New RegCalc()
        f.Show()
        Me.Close()
    End Sub

    Private Sub RegOpt1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        YDatDisp()
    End Sub
End Class
