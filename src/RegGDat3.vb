' Works out the fitted regression value over a one- or two-dimensional grid and writes the results
' to the file Fcalc as soon as the form loads. GDataMake steps the graph variable Xuse(Nrv(Kxg))
' from Xl(0) to Xu(0), and also the parameter Xuse(Nrv(Kxp)) when Kxp > 0. At each grid point it
' calls YvalCalc, which stores the value in B. It then writes a header followed by either a value
' table (KindCalc = 4) or triangle-mesh node and element data built by ElemOutU. All inputs come
' from shared state such as Xuse, Nv, Nrv, Ba, K5, Xl and Xu.
Imports System.IO
Public Class RegGDat3

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        '初期化を InitializeComponent() 呼び出しの後で追加します。

    End Sub

    Dim SwK As StreamWriter
    ''' <summary>
    ''' Uses the same triangle numbering as ElemOutU, but writes through the VB WriteLine function
    ''' to file number Kfile, so fields come out comma-separated with the heading in quotes.
    ''' </summary>
    Private Sub ElemOut()         '要素データの出力
        WriteLine(Kfile, "要素データ（要素番号、3節点番号）")
        Dim i, n1, n2, n3, n4, j, k As Integer
        Dim L As Integer = 0
        For i = 1 To K5(0)
            n4 = (K5(1) + 1) * (i - 1)
            For k = 1 To 2
                If k = 1 Then
                    n1 = n4
                    n2 = n1 + K5(1) + 1
                    n3 = n1 + 1
                Else
                    n1 = n4 + 1
                    n2 = n1 + K5(1)
                    n3 = n2 + 1

                End If
                For j = 1 To K5(1)
                    L += 1
                    n1 += 1 : n2 += 1 : n3 += 1
                    WriteLine(Kfile, L, n1, n2, n3)
                Next j
            Next k
        Next i
    End Sub
    ''' <summary>
    ''' Nodes are numbered row by row, with K5(1)+1 nodes in each row i, so grid point (i,j) is node
    ''' (i-1)*(K5(1)+1)+j. Each cell is split into two triangles. Pass k=1 writes
    ''' (i,j),(i+1,j),(i,j+1), and pass k=2 writes (i,j+1),(i+1,j),(i+1,j+1). For example, with
    ''' K5(1)=2 and i=1, the elements are 1,4,2 and 2,5,3, then 2,4,5 and 3,5,6. That gives
    ''' 2*K5(0)*K5(1) elements in all, which matches Ns.
    ''' </summary>
    Private Sub ElemOutU()         '要素データの出力
        Dim st As String
        SwK.WriteLine("要素データ（要素番号、3節点番号）")
        Dim i, n1, n2, n3, n4, j, k As Integer
        Dim L As Integer = 0
        For i = 1 To K5(0)
            n4 = (K5(1) + 1) * (i - 1)
            For k = 1 To 2
                If k = 1 Then
                    n1 = n4
                    n2 = n1 + K5(1) + 1
                    n3 = n1 + 1
                Else
                    n1 = n4 + 1
                    n2 = n1 + K5(1)
                    n3 = n2 + 1

                End If
                For j = 1 To K5(1)
                    L += 1
                    n1 += 1 : n2 += 1 : n3 += 1
                    st = Str(L) + ",  " + Str(n1) + ",  " + Str(n2) + ",  " + Str(n3)
                    SwK.WriteLine(st)
                Next j
            Next k
        Next i
    End Sub
    Private Sub GDataMake()
        Dim i, j, m1, m2, jpara, ik, jk, Ns, Nn, jrec As Integer
        Dim dmu, dmv, x1, x2 As Single
        Dim st1, st As String
        dmu = 0.0 : dmv = 0.0
        ' A division count of 0 leaves the step at 0. Otherwise, for example, Xl=0, Xu=10 and K5=5
        ' give a step of 2, which yields the 6 points 0, 2, …, 10.
        If K5(0) > 0 Then dmu = (Xu(0) - Xl(0)) / K5(0)
        If K5(1) > 0 Then dmv = (Xu(1) - Xl(1)) / K5(1)
        m1 = K5(0) + 1
        ' Nrv maps a variable number to its index in Xuse. The evaluation overwrites these Xuse
        ' entries in place.
        jrec = Nrv(Kxg)
        If Kxp > 0 Then
            m2 = K5(1) + 1
            jpara = Nrv(Kxp)
            Xuse(jpara) = Xl(1)
        Else
            m2 = 1
        End If
        ' Only indexes 1..m1 and 1..m2 of B are filled. Without a parameter there is just one
        ' column.
        ReDim B(m1, m2)
        For j = 1 To m2
            ' The graph variable restarts at Xl(0) for each parameter value, because the inner
            ' loop leaves it one step past Xu(0).
            Xuse(jrec) = Xl(0)
            For i = 1 To m1
                YvalCalc(i, j)
                Xuse(jrec) += dmu
            Next i
            If Kxp > 0 Then
                Xuse(jpara) += dmv
            End If
        Next j
        SwK = New StreamWriter(Fcalc)
        SwK.WriteLine("重回帰式によるグラフデータ")
        st1 = "［入力データファイル］," + Fm
        SwK.WriteLine(st1)

        ' The line lists the current values of the variables held fixed, using the same Nv filter
        ' as RegGDat2.
        If Nxuse > 1 Then
            st1 = ""
            i = 0
            For ik = 1 To Nxuse
                jk = Nv(ik)
                If jk <> Kxg And jk <> Kxp Then
                    i += 1
                    st1 += "   X" + LTrim(Str(jk)) + "=" + Str(Xuse(ik))
                End If
            Next
            If i > 0 Then
                st1 = "固定値" + st1
                SwK.WriteLine(st1)
            End If
        End If
        If Kxp > 0 Then
            If KindCalc = 4 Then
                SwK.WriteLine("ﾊﾟﾗﾒｰﾀｰX" + LTrim(Str(Kxp)))
                st1 = "**"
                ' The parameter is reset because the calculation loop left it past Xu(1).
                Xuse(jpara) = Xl(1)
                For j = 1 To m2
                    st1 += "   " + Str(Xuse(jpara))
                    Xuse(jpara) += dmv
                Next j
                SwK.WriteLine(st1)
                st1 = "説明変数X" + LTrim(Str(Kxg))
                st1 += "、各ﾊﾟﾗﾒｰﾀｰ値に対応する特性値Y" + LTrim(Str(Kyb)) + "データ"
                SwK.WriteLine(st1)

            Else
                st = "最小値、最大値、分割数"
                st1 = "[X軸]説明変数X" + LTrim(Str(Kxg))
                SwK.WriteLine(st1)
                st1 = st + ",  " + Str(Xl(0)) + ",  " + Str(Xu(0)) + ",  " + Str(K5(0))
                SwK.WriteLine(st1)
                st1 = "[Y軸]説明変数X" + LTrim(Str(Kxp))
                SwK.WriteLine(st1)
                st1 = st + ",  " + Str(Xl(1)) + ",  " + Str(Xu(1)) + ",  " + Str(K5(1))
                SwK.WriteLine(st1)
                st1 = "[Z軸]特性値Y" + LTrim(Str(Kyb))
                SwK.WriteLine(st1)
                ' Each of the K5(0)*K5(1) cells becomes two triangles.
                Ns = K5(0) * K5(1) * 2
                Nn = (K5(0) + 1) * (K5(1) + 1)
                st1 = "節点数," + Str(Nn)
                SwK.WriteLine(st1)
                st1 = "要素数," + Str(Ns)
                SwK.WriteLine(st1)
                ElemOutU()
            End If

        Else
            st1 = "説明変数X" + LTrim(Str(Kxg))
            st1 += "、特性値Y" + LTrim(Str(Kyb)) + "データ"
            SwK.WriteLine(st1)

        End If
        If KindCalc = 4 Then
            x1 = Xl(0)
            For i = 1 To m1
                st1 = Str(x1)
                For j = 1 To m2
                    st1 += ",  " + Str(B(i, j))
                Next j
                SwK.WriteLine(st1)
                x1 += dmu
            Next i
        Else
            SwK.WriteLine("節点データ（節点番号、Ｘ座標、Ｙ座標、Ｚ値）")

            ' Node numbers count with j inside i, which is the same row order that ElemOutU
            ' assumes.
            Dim L As Integer = 0

            x1 = Xl(0)
            For i = 1 To m1
                st = Str(x1)
                x2 = Xl(1)
                For j = 1 To m2
                    L += 1
                    st1 = Str(L) + ",  " + st
                    st1 += ",  " + Str(x2)
                    st1 += ",  " + Str(B(i, j))
                    SwK.WriteLine(st1)
                    x2 += dmv
                Next j

                x1 += dmu
            Next i
        End If
        SwK.Close()
    End Sub

    Private Sub YvalCalc(ByVal k As Integer, ByVal ipara As Integer)
        Dim i, ik, jk, Nd As Integer
        Dim Rj, Xxj, C, Xj, X As Single
        ' The sum starts from the intercept Ba(0,4). When Ntype = 2 the sum is formed in
        ' logarithms and turned back with Exp, so the model is a product of factors.
        Xxj = Ba(0, 4)
        If Ntype = 2 Then Xxj = Math.Log(Xxj)
        For jk = 1 To Nfact
            ' These values go into shared variables rather than locals, so any code that reads
            ' KindFact, It or Rjt sees the current factor.
            KindFact = Ba(jk, 1)
            It = Ba(jk, 2)
            Rjt = Ba(jk, 3)
            C = Ba(jk, 4)
            ik = Nrv(It)
            Xj = Xuse(ik)
            ' A second variable is read only for Ntype = 1 factors of kind above 6. In every other
            ' case Rj keeps its earlier value.
            If Ntype = 1 And KindFact > 6 Then
                i = Nrv(Rjt)
                Rj = Xuse(i)
            End If
            DataMake1(Nd, Xj, Rj, X)
            ' If DataMake1 returns Nd = 0, the remaining factors are left out of the sum.
            If Nd = 0 Then Exit For
            Xxj += C * X
        Next
        If Ntype = 2 Then Xxj = Math.Exp(Xxj)
        B(k, ipara) = Xxj
    End Sub


    Private Sub RegGDat3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The form is shown before the long GDataMake call so that the "計算中!" label is visible
        ' while it runs.
        Me.Show()
        Label2.Text = "計算中!"
        GDataMake()
        Label2.Text = "計算終了！"
        Dim st As String = "計算が正常に終了しました。"
        Me.BringToFront()
        MsgBox(st, MsgBoxStyle.OkOnly,
               "終了確認")
        Me.Close()
    End Sub

End Class
