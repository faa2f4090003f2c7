''' <summary>
''' Shows the fixed values of every selected explanatory variable except Kxg and Kxp in an editable
''' two-column grid. Button1 writes the edited values back into Xuse and opens RegGDat3, and Button2
''' returns to RegGDat.
''' </summary>
Public Class RegGDat2

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        '初期化を InitializeComponent() 呼び出しの後で追加します。

    End Sub

    Dim Dtx As New DataTable()

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim ix, ik As Integer
        Dim L As Integer = 0
        For ix = 1 To Nxuse
            ik = Nv(ix)
            If ik <> Kxg And ik <> Kxp Then
                L += 1
                ' L counts only the variables that Load put into rows, skipping the same Kxg and
                ' Kxp entries, so row L-1 always matches Xuse(ix). Val turns text that does not
                ' start with a number into 0.
                Xuse(ix) = Val(Dtx.Rows(L - 1).Item(1))
            End If
        Next
        Dim FF As New RegGDat3
        FF.Show()
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim F As New RegGDat
        F.Show()
        Me.Close()
    End Sub

    Private Sub RegGDat2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ix, ik, N As Integer
        Dim Dtz As New DataTable()
        N = Nxuse - 1
        If Kxp = 0 Then
            N += 1
        End If
        Dtz.MinimumCapacity = N - 1
        Dtz.Columns.Add("説明変数", GetType(String))
        Dtz.Columns.Add("固定値", GetType(String))
        For ix = 1 To Nxuse
            ik = Nv(ix)
            If ik <> Kxg And ik <> Kxp Then
                Dim R As DataRow = Dtz.NewRow()
                R(0) = "X" + LTrim(Str(ik))
                R(1) = Str(Xuse(ix))
                Dtz.Rows.Add(R)
            End If
        Next
        ' Dtx keeps the built table so that Button1 can read back the values edited in the grid.
        Dtx = Dtz
        DataGrid1.DataSource = Dtx

    End Sub
End Class
