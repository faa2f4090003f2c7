Imports System.Windows.Forms
Public Class RegOpt6
    ''' <summary>
    ''' Wizard step counter: 3 is the evaluation equation, 4 the explanatory-variable limits, 5 the
    ''' characteristic-value limits and 6 the initial values. Load sets it to 3 and only Button1
    ''' advances it.
    ''' </summary>
    Private KoptSet As Integer
    ''' <summary>
    ''' Table bound to DataGrid1. Each display routine replaces it, and each store routine reads it
    ''' back by column index, so a store must only run while its own step's table is shown.
    ''' </summary>
    Dim Dtx As New DataTable
    ''' <summary>
    ''' Radio 1 (maximize) gives KindEval 1, otherwise 2. Grid row i-1 holds weight Ge(i), and Val
    ''' turns non-numeric text into 0.
    ''' </summary>
    Sub EvalEquaStore()
        If RadioButton1.Checked = True Then
            KindEval = 1
        Else
            KindEval = 2
        End If
        For i = 1 To Nyuse
            Ge(i) = Val(Dtx.Rows(i - 1).Item(1))
        Next i
    End Sub
    Sub InitDisp()
        Dim i, j As Integer
        Dim dt1 As New DataTable
        Dim dr1 As DataRow

        Label1.Text = "最適化の初期条件の設定"
        Label2.Text = "最適化計算の初期値を指定してください。"
        Label3.Text = ""
        Label4.Text = ""
        Label5.Text = "初期値区分"
        GroupBox1.Visible = True
        RadioButton1.Text = "元データの最適値"
        RadioButton2.Text = "ユーザー入力"
        RadioButton1.Checked = True

        ' Runs before the table is built so that the 初期値 column shows the Xuse values copied from
        ' the chosen data row.
        InitSet(KindEval, Gusem)

        DataGrid1.Visible = True

        dt1.MinimumCapacity = Nxuse

        'vbNullStringを入れるとBlankになっちゃう。
        dt1.Columns.Add("説明変数", GetType(String))
        dt1.Columns.Add("最小値", GetType(String))
        dt1.Columns.Add("最大値", GetType(String))
        dt1.Columns.Add("初期値", GetType(String))

        For i = 1 To Nxuse
            dr1 = dt1.NewRow()
            j = Nv(i)
            dr1(0) = "X" & LTrim(Str(j))
            dr1(1) = Str(Xmin(i))
            dr1(2) = Str(Xmax(i))
            dr1(3) = Str(Xuse(i))
            dt1.Rows.Add(dr1)
        Next i

        Dtx = dt1
        DataGrid1.DataSource = Dtx
    End Sub
    ''' <summary>
    ''' For each row with Nm above zero, G is the weighted sum of its Y columns; with weights 1 and
    ''' 2 and Y values 3 and 4, G is 3+8=11. Strict comparisons keep the earliest row on ties. The
    ''' chosen row's X values go into Xuse, EvalCalc receives kindb and the ByRef guse, and the
    ''' resulting Yuse is copied into Yusem.
    ''' </summary>
    Sub InitSet(ByVal kindb As Integer, ByRef guse As Single)
        Dim i, ib, ima, imi, j, jc As Integer
        Dim ge1, gemin, gemax As Single

        For i = 1 To M
            If Nm(i) > 0 Then
                ge1 = 0
                For jc = 1 To Nyuse
                    j = Nvy(jc)
                    ge1 += Ge(jc) * Ydata(i, j)
                Next jc
                ' The first row in use seeds both extremes; imi stays 0 until then.
                If imi = 0 Then
                    imi = i
                    ima = i
                    gemin = ge1
                    gemax = ge1
                ElseIf ge1 < gemin Then
                    imi = i
                    gemin = ge1
                ElseIf ge1 > gemax Then
                    ima = i
                    gemax = ge1
                End If
            End If
        Next i

        ' When kindb is 1, the start row is ima; for any other value it is imi.
        If kindb = 1 Then
            ib = ima
        Else
            ib = imi
        End If

        ' Xuse is indexed by position in use, while Xdata is indexed by the original column number
        ' taken from Nv.
        For jc = 1 To Nxuse
            j = Nv(jc)
            Xuse(jc) = Xdata(ib, j)
        Next jc

        EvalCalc(kindb, guse)

        For jc = 1 To Nyuse
            Yusem(jc) = Yuse(jc)
        Next jc
    End Sub
    ''' <summary>
    ''' ReDim zeroes Xuse before the user-edited 初期値 column (index 3) is read back, so any cell that
    ''' Val cannot parse becomes 0.
    ''' </summary>
    Sub InitStore()
        ReDim Xuse(Nxuse)
        For i = 1 To Nxuse
            Xuse(i) = Val(Dtx.Rows(i - 1).Item(3))
        Next i

        EvalCalc(KindEval, Gusem)

        For i = 1 To Nyuse
            Yusem(i) = Yuse(i)
        Next i
    End Sub
    ''' <summary>
    ''' Fills Xmin/Xmax and Ymin/Ymax for each used column, scanning only rows with Nm above zero;
    ''' for column values 5, 2 and 9 it gives min 2 and max 9.
    ''' </summary>
    Sub VarRange()
        Dim i, ic, j, j1 As Integer
        Dim xmn, xmx, x1 As Single

        ' Only rows with Nm above zero count, and the first of them, j1, sets the first minimum
        ' and maximum.
        j1 = 1
        Do While Nm(j1) <= 0
            j1 += 1
        Loop
        For i = 1 To Nxuse
            ic = Nv(i)
            xmn = Xdata(j1, ic)
            xmx = xmn
            For j = j1 + 1 To M
                If Nm(j) > 0 Then
                    x1 = Xdata(j, ic)
                    ' ElseIf works here because xmn and xmx start equal, so a value cannot be both
                    ' a new minimum and a new maximum.
                    If x1 < xmn Then
                        xmn = x1
                    ElseIf x1 > xmx Then
                        xmx = x1
                    End If
                End If
            Next j
            Xmin(i) = xmn
            Xmax(i) = xmx
        Next i

        For i = 1 To Nyuse
            ic = Nvy(i)
            xmn = Ydata(j1, ic)
            xmx = xmn
            For j = j1 + 1 To M
                If Nm(j) > 0 Then
                    x1 = Ydata(j, ic)
                    If x1 < xmn Then
                        xmn = x1
                    ElseIf x1 > xmx Then
                        xmx = x1
                    End If
                End If
            Next j
            Ymin(i) = xmn
            Ymax(i) = xmx
        Next i

    End Sub
    ''' <summary>
    ''' Shows the current Xmin/Xmax, either from VarRange or from the user's earlier edits, for
    ''' editing. GroupBox1 is hidden because this step has no choice to make.
    ''' </summary>
    Sub XRestDisp()
        Dim i, j As Integer
        Dim dt1 As New DataTable
        Dim dr1 As DataRow

        Label1.Text = "説明変数の制約条件の設定"
        Label2.Text = "各説明変数の制約範囲を入力してください。"
        Label3.Text = "初期表示値は元データの値です。"
        Label4.Text = ""
        GroupBox1.Visible = False

        dt1.MinimumCapacity = Nxuse

        'vbNullStringを入れるとBlankになっちゃう。
        dt1.Columns.Add("説明変数", GetType(String))
        dt1.Columns.Add("最小値", GetType(String))
        dt1.Columns.Add("最大値", GetType(String))

        For i = 1 To Nxuse
            dr1 = dt1.NewRow()
            j = Nv(i)

            dr1(0) = "X" & LTrim(Str(j))
            dr1(1) = Str(Xmin(i))
            dr1(2) = Str(Xmax(i))
            dt1.Rows.Add(dr1)
        Next i

        Dtx = dt1
        DataGrid1.DataSource = Dtx

    End Sub
    ''' <summary>
    ''' Reads columns 1 and 2 of the table built by XRestDisp back into the limit arrays in row
    ''' order.
    ''' </summary>
    Sub XRestStore()
        For i = 1 To Nxuse
            Xmin(i) = Val(Dtx.Rows(i - 1).Item(1))
            Xmax(i) = Val(Dtx.Rows(i - 1).Item(2))
        Next i
    End Sub
    ''' <summary>
    ''' Only shows the yes/no choice. The characteristic-value table is built later by
    ''' RadioButton2_Click, and until then Dtx still holds the explanatory-variable table.
    ''' </summary>
    Sub YRestDisp()
        Label1.Text = "特性値の制約条件の設定"
        Label2.Text = "特性値の制約条件を入力してください。"
        Label3.Text = "初期表示値は元データの値です。"
        Label4.Text = ""
        Label5.Text = "特性値の値の制約"
        RadioButton1.Text = "制約しない"
        RadioButton2.Text = "制約する"
        GroupBox1.Visible = True
        RadioButton1.Checked = True
        Label3.Visible = False
        DataGrid1.Visible = False
    End Sub
    ''' <summary>
    ''' Kyr 0 means no limits. Kyr 1 reads the table that RadioButton2_Click placed in Dtx.
    ''' </summary>
    Sub YRestStore()
        Dim i As Integer
        If RadioButton1.Checked = True Then
            Kyr = 0
        Else
            Kyr = 1
            For i = 1 To Nyuse
                Ymin(i) = Val(Dtx.Rows(i - 1).Item(1))
                Ymax(i) = Val(Dtx.Rows(i - 1).Item(2))
            Next i
        End If
    End Sub

    ''' <summary>
    ''' First saves the step on screen, then shows the next one. After step 6 has been saved, it
    ''' opens RegOpt7 and closes this form.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Select Case KoptSet
            Case 3
                EvalEquaStore()
            Case 4
                XRestStore()
            Case 5
                YRestStore()
            Case 6
                InitStore()
        End Select

        If KoptSet < 6 Then
            KoptSet = KoptSet + 1
            Select Case KoptSet
                Case 4
                    XRestDisp()
                Case 5
                    YRestDisp()
                Case 6
                    InitDisp()
            End Select
        Else
            Dim frm As New RegOpt7()
            frm.Show()
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Opens RegOpt2 and closes this form without saving the current step.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim frm As New RegOpt2()
        frm.Show()
        Me.Close()
    End Sub

    Private Sub RegOpt6_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i, j As Integer
        Dim dt1 As New DataTable
        Dim dr1 As DataRow

        ' ReDim without Preserve zeroes each array. Index 0 is never used, because every loop
        ' starts at 1.
        ReDim Xmin(Nxuse)
        ReDim Xmax(Nxuse)
        ReDim Ymin(Nyuse)
        ReDim Ymax(Nyuse)
        ReDim Xuse(Nxuse)
        ReDim Yuse(Nyuse)
        ReDim Yusem(Nyuse)
        ReDim Ge(Nyuse)
        ReDim Dx(Nxuse)
        ReDim Dxmin(Nxuse)

        ' Must be 3 before any button or radio click so that the first Button1 press stores the
        ' weights.
        KoptSet = 3

        '説明変数及び特性値の範囲の最小値、最大値を求める
        VarRange()

        '最適化評価式の設定
        Label1.Text = "最適化評価式の設定"
        Label2.Text = "最適化評価式の区分と各促成値の重み係数を入力してください。"
        Label3.Text = "[評価式] G=W1･Y1+W2･Y2+・・・+Wn･Yn"
        Label4.Text = "Wi：各特性値の重み係数、  Yi：各特性値"
        GroupBox1.Visible = True
        Label5.Text = "評価式区分"
        RadioButton1.Text = "最大化"
        RadioButton2.Text = "最小化"
        ' Any KindEval other than 2, including 0, preselects maximize.
        If KindEval = 2 Then
            RadioButton2.Checked = True
        Else
            RadioButton1.Checked = True
        End If
        DataGrid1.Visible = True

        dt1.MinimumCapacity = Nyuse

        'vbNullStringを入れるとBlankになっちゃう。
        dt1.Columns.Add("特性値", GetType(String))
        dt1.Columns.Add("重み係数", GetType(String))

        For i = 1 To Nyuse
            dr1 = dt1.NewRow()
            j = Nvy(i)
            dr1(0) = "Y" & LTrim(Str(j))
            ' Ge was just zeroed by ReDim, so every weight is first shown as 1.
            If Ge(i) = 0.0# Then
                Ge(i) = 1.0#
            End If
            dr1(1) = Str(Ge(i))
            dt1.Rows.Add(dr1)
        Next i

        Dtx = dt1
        DataGrid1.DataSource = Dtx
    End Sub

    ''' <summary>
    ''' In step 5, hides the limit table again. In step 6, restarts from the optimal data row;
    ''' InitDisp also sets RadioButton1 back to checked.
    ''' </summary>
    Private Sub RadioButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.Click
        Select Case KoptSet
            Case 5
                Label3.Visible = False
                DataGrid1.Visible = False
            Case 6
                ReDim Xuse(Nxuse)
                InitSet(KindEval, Gusem)
                InitDisp()
        End Select
    End Sub

    ''' <summary>
    ''' Only step 5 reacts. In step 6 this choice leaves the grid as shown, so the user edits the
    ''' values already there.
    ''' </summary>
    Private Sub RadioButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.Click
        If KoptSet = 5 Then
            Dim i, j As Integer
            Dim dt1 As New DataTable
            Dim dr1 As DataRow

            Label3.Visible = True
            DataGrid1.Visible = True

            dt1.MinimumCapacity = Nyuse

            'vbNullStringを入れるとBlankになっちゃう。
            dt1.Columns.Add("特性値", GetType(String))
            dt1.Columns.Add("最小値", GetType(String))
            dt1.Columns.Add("最大値", GetType(String))

            ' Starts from the observed Y ranges that VarRange found.
            For i = 1 To Nyuse
                dr1 = dt1.NewRow()
                j = Nvy(i)
                dr1(0) = "Y" & LTrim(Str(j))
                dr1(1) = Str(Ymin(i))
                dr1(2) = Str(Ymax(i))
                dt1.Rows.Add(dr1)
            Next i

            Dtx = dt1
            DataGrid1.DataSource = Dtx
        End If
    End Sub
End Class
