''' <summary>
''' Runs a regression-based optimization and writes a text report of it. On load, the form opens the
''' report writer, writes the settings and the bounds, and writes the starting evaluation. It then
''' runs a coordinate search over the X variables, writes the final result and elapsed time, and
''' closes the file. Every report method writes through the shared SwK writer, so FileOut1U must run
''' first because it creates that writer, and the close must come after all other writes. FileOut1
''' and FileOut2 produce a similar report through a numbered file handle (Kfile) instead of SwK.
''' </summary>
Public Class RegOpt7
    ''' <summary>
    ''' Report writer shared by the U-suffixed output methods, OptKH and the load handler; it is
    ''' created in FileOut1U and closed at the end of the load handler.
    ''' </summary>
    Dim SwK As System.IO.StreamWriter

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub FileOut1()
        ' Takes a free file number and opens Fcalc for output, replacing any existing content;
        ' every later WriteLine in this method and in FileOut2 targets this number.
        Kfile = FreeFile()
        FileOpen(Kfile, Fcalc, OpenMode.Output)
        WriteLine(Kfile, "重回帰式による最適化計算")
        WriteLine(Kfile, "［入力データファイル］", Fm)
        Dim s, T As String
        s = "使用する特性値の数    " & Str$(Nyuse)
        WriteLine(Kfile, s)
        Dim i, k As Integer
        For i = 1 To Nyuse
            s = "特性値Ｙ(" & LTrim(Str$(Nvy(i))) & ")"
            T = "     ファイル名＝" & Fyset(i)
            WriteLine(Kfile, s & T)
            If Kyt(i) = 1 Then
                s = "  加算回帰式  Y=A0+A1*Z1+A2*Z2+---+AN*ZN"
            Else
                s = "  乗算回帰式  Y=A0*(Z1^A1)*(Z2^A2)*---*(ZN^AN)"
            End If
            WriteLine(Kfile, s)
        Next i
        WriteLine(Kfile, "----------------------------------------------")
        WriteLine(Kfile, "使用する変数")
        k = 0
        s = ""
        For i = 1 To Nxuse
            ' Pads each name to the next 10-column slot; for example, with k=1 and s="X(3)"
            ' (length 4), six spaces are added so the second name starts at column 10.
            s = s & Space(10 * k - Len(s))
            s = s & "X(" & LTrim(Str$(Nv(i))) & ")"
            k = k + 1
            ' Writes a row after every five names; the WriteLine after the loop flushes the last
            ' partial row, or an empty line when Nxuse is a multiple of five.
            If k = 5 Then
                WriteLine(Kfile, s)
                k = 0
                s = ""
            End If
        Next i
        WriteLine(Kfile, s)
        WriteLine(Kfile, "-----------------------------------------------")
        s = "最適化評価式  ("
        If KindEval = 1 Then
            s = s & "最大化）"
        Else
            s = s & "最小化）"
        End If
        WriteLine(Kfile, s)
        k = 0
        s = "G= "
        For i = 1 To Nyuse
            k = k + 1
            If i > 1 Then s = s & " + "
            s = s & Str$(Ge(i)) & " * Y(" & LTrim(Str$(Nvy(i))) & ")"
            ' Breaks the objective expression after every four terms; the check after the loop
            ' prints any leftover terms.
            If k = 4 Then
                PrintLine(Kfile, s)
                k = 0
                s = ""
            End If
        Next i
        If k > 0 Then
            PrintLine(Kfile, s)
        End If
    End Sub
    Private Sub FileOut1U()
        ' Creates the writer that all later report output uses; the text is comma-separated,
        ' unlike the column padding used in FileOut1.
        SwK = New System.IO.StreamWriter(Fcalc)
        SwK.WriteLine("重回帰式による最適化計算")
        Dim s, T As String
        T = "［入力データファイル］," & Fm
        SwK.WriteLine(T)
        T = "使用する特性値の数    " & Str$(Nyuse)
        SwK.WriteLine(T)
        Dim i, k As Integer
        For i = 1 To Nyuse
            T = "特性値Ｙ(" & LTrim(Str$(Nvy(i))) & ")"
            T = T & "     ファイル名＝" & Fyset(i)
            SwK.WriteLine(T)
            If Kyt(i) = 1 Then
                T = "  加算回帰式  Y=A0+A1*Z1+A2*Z2+---+AN*ZN"
            Else
                T = "  乗算回帰式  Y=A0*(Z1^A1)*(Z2^A2)*---*(ZN^AN)"
            End If
            SwK.WriteLine(T)
        Next i
        SwK.WriteLine("----------------------------------------------")
        SwK.WriteLine("使用する変数")
        k = 0
        T = ""
        ' Joins all variable names on one line with comma separators.
        For i = 1 To Nxuse
            s = "X(" & LTrim(Str$(Nv(i))) & ")"
            If i = 1 Then
                T = s
            Else
                T = T & ",  " & s
            End If
        Next i
        SwK.WriteLine(T)
        SwK.WriteLine("-----------------------------------------------")
        T = "最適化評価式  ("
        If KindEval = 1 Then
            T = T & "最大化）"
        Else
            T = T & "最小化）"
        End If
        SwK.WriteLine(T)
        k = 0
        T = "G= "
        For i = 1 To Nyuse
            k = k + 1
            If i > 1 Then T = T & " + "
            T = T & Str$(Ge(i)) & " * Y(" & LTrim(Str$(Nvy(i))) & ")"
            If k = 4 Then
                SwK.WriteLine(T)
                k = 0
                T = ""
            End If
        Next i
        If k > 0 Then
            SwK.WriteLine(T)
        End If
    End Sub
    Private Sub FileOut2()
        WriteLine(Kfile, "--------------------------------------------")
        WriteLine(Kfile, "制約条件")
        Dim s As String
        Dim i As Integer
        Dim Xmn, Xmx As Single
        For i = 1 To Nxuse
            Xmn = Xmin(i)
            Xmx = Xmax(i)
            s = "  X(" & LTrim(Str$(Nv(i))) & ")   " & Str$(Xmn)
            ' Writes a bound only when its minimum is below its maximum, so variables with equal
            ' or inverted bounds are left out here, whereas FileOut2U prints them with the minimum
            ' alone.
            If Xmn < Xmx Then
                s = s & "  To  " & Str$(Xmx)
                WriteLine(Kfile, s)
            End If
        Next i
        WriteLine(Kfile, "--------------------------------------------")
        ' Y bounds are listed only when Kyr is positive; otherwise a single line says Y is not
        ' constrained.
        If Kyr > 0 Then
            For i = 1 To Nyuse
                Xmn = Ymin(i)
                Xmx = Ymax(i)
                s = "  Y(" & LTrim(Str$(Nvy(i))) & ")   " & Str$(Xmn)
                If Xmn < Xmx Then
                    s = s & "  To  " & Str$(Xmx)
                    WriteLine(Kfile, s)
                End If
            Next i
        Else
            WriteLine(Kfile, "  Ｙは制約しない")
        End If
    End Sub
    Private Sub FileOut2U()
        SwK.WriteLine("--------------------------------------------")
        SwK.WriteLine("制約条件")
        Dim s As String
        Dim i As Integer
        Dim Xmn, Xmx As Single
        For i = 1 To Nxuse
            Xmn = Xmin(i)
            Xmx = Xmax(i)
            s = "  X(" & LTrim(Str$(Nv(i))) & ")   " & Str$(Xmn)
            If Xmn < Xmx Then
                s = s & "  To  " & Str$(Xmx)
            End If
            SwK.WriteLine(s)
        Next i
        SwK.WriteLine("--------------------------------------------")
        If Kyr > 0 Then
            For i = 1 To Nyuse
                Xmn = Ymin(i)
                Xmx = Ymax(i)
                s = "  Y(" & LTrim(Str$(Nvy(i))) & ")   " & Str$(Xmn)
                If Xmn < Xmx Then
                    s = s & "  To  " & Str$(Xmx)
                End If
                SwK.WriteLine(s)
            Next i
        Else
            SwK.WriteLine("  Ｙは制約しない")
        End If
    End Sub
    ''' <summary>
    ''' Runs the search with guseb as the running best value and nrep returning the number of passes
    ''' made, wrapping it with the pass limit, the final pass count and the final evaluation report.
    ''' </summary>
    Sub OptKH(ByRef guseb As Single, ByVal kindb As Integer, ByRef nrep As Integer, ByVal nrepmax As Integer)
        Dim s As String
        s = "最大繰返し計算回数（計算打ち切り）,  " & Str$(nrepmax)
        SwK.WriteLine(s)
        KHMethod(guseb, kindb, nrep, nrepmax)
        SwK.WriteLine("----------------------------------------------")
        s = "最終結果（繰返し計算回数）,  " & Str$(nrep)
        SwK.WriteLine(s)
        EvalOutU(SwK, guseb)
    End Sub
    ''' <summary>
    ''' Pattern search over each X in turn: probe below and above the current value, keep the better
    ''' point, and widen or narrow that variable's relative step.
    ''' </summary>
    Sub KHMethod(ByRef guseb As Single, ByVal kindb As Integer, ByRef k As Integer, ByVal kmax As Integer)
        Dim j, L, Katime, Kbetter, Kread, m As Integer
        Dim Gk, Dgk, Xm0, Xmn, Xmx, Gus, Nusedx As Single
        Dim cuk, cvk As Single
        Dim dgm(Nxuse), ugm0(Nxuse), al(Nxuse), alm(Nxuse) As Single
        ' Expansion factor after a successful probe and shrink factor after a failed one.
        cuk = 3
        cvk = 0.2
        For j = 1 To Nxuse
            al(j) = 0.1
            ' Step floor per variable is 0.0001 of its bound range; al starts as a 10% step
            ' relative to the variable's current value.
            alm(j) = 0.0001 * (Xmax(j) - Xmin(j))
        Next j
        k = 0
        For j = 1 To Nyuse
            Yusem(j) = Yuse(j)
        Next j
        Do
            Kread = 0
            k = k + 1
            For j = 1 To Nxuse
                Xm0 = Xuse(j)
                Gk = Xm0
                ' Step is proportional to the current value; for example, Xm0=10 with al=0.1
                ' probes 9 and 11, and the floor replaces steps whose magnitude falls below alm.
                Dgk = Gk * al(j)
                If Math.Abs(Dgk) < alm(j) Then
                    Dgk = alm(j)
                End If
                ' Marks another pass as needed if this variable's start value or step differs from
                ' the previous pass; the loop ends once a whole pass starts every variable exactly
                ' where the last one did.
                If k = 1 Or Gk <> dgm(j) Or Dgk <> ugm0(j) Then
                    Kread = 1
                End If
                dgm(j) = Gk
                ugm0(j) = Dgk
                Xmn = Xmin(j)
                Xmx = Xmax(j)
                Katime = 0
                For L = 1 To 2
                    If L = 1 Then
                        Xuse(j) = Xm0 - Dgk
                    Else
                        Xuse(j) = Xm0 + Dgk
                    End If
                    ' Probes are clamped into the variable's bounds before evaluation.
                    If Xuse(j) < Xmn Then
                        Xuse(j) = Xmn
                    ElseIf Xuse(j) > Xmx Then
                        Xuse(j) = Xmx
                    End If
                    EvalCalc(kindb, Gus)
                    Kbetter = 0
                    ' A zero result from EvalCalc is never accepted as an improvement.
                    If Gus <> 0 Then
                        If kindb = 1 Then
                            If Gus > guseb Then Kbetter = 1
                        Else
                            If Gus < guseb Then Kbetter = 1
                        End If
                        If Kbetter > 0 Then
                            Katime = 1
                            guseb = Gus
                            Gk = Xuse(j)
                            ' Keeps the Y values belonging to the best point found so far.
                            For m = 1 To Nyuse
                                Yusem(m) = Yuse(m)
                            Next m
                        End If
                    End If
                Next L
                ' Leaves the variable at the best probe, or restores its start value when neither
                ' probe improved.
                Xuse(j) = Gk
                If Katime > 0 Then
                    ' Success triples the relative step; for example, 0.1 becomes 0.3, so the next
                    ' step from 11 is 3.3.
                    al(j) = cuk * al(j)
                Else
                    Nusedx = al(j)
                    al(j) = cvk * Nusedx
                    ' Shrinking is undone when it would push the step below the floor, so that al
                    ' stops changing and the pass can be seen as converged.
                    If Math.Abs(Xuse(j) * al(j)) < alm(j) Then
                        al(j) = Nusedx
                    End If
                End If
            Next j
        Loop Until k >= kmax Or Kread <> 1
    End Sub

    Private Sub RegOpt7_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim SR, s As String
        Dim Numb, NumMax As Integer
        SR = ""
        ' Shows the form before the long calculation so that the status labels are visible while
        ' it runs.
        Me.Show()
        Call FileOut1U()
        Call FileOut2U()
        Label2.Text = "計算中です。しばらくお待ちください。"
        Label3.Text = ""
        Call EvalOutU(SwK, Gusem)
        NumMax = 50
        ' TimCal(0) starts the timing; TimCal(1) later fills SR with the elapsed-time text used in
        ' the report and on the label.
        Call TimCal(0, SR)
        SwK.WriteLine("----------------------------------------------")
        SwK.WriteLine("最適化計算開始")
        ' At most 50 passes; Gusem receives the best evaluation found and Numb the number of
        ' passes used.
        Call OptKH(Gusem, KindEval, Numb, NumMax)
        Call TimCal(1, SR)
        SwK.WriteLine("----------------------------------------------")
        s = "END,  " & SR
        SwK.WriteLine(s)
        SwK.Close()
        Label2.Text = "計算結果をファイルへ出力しました。"
        Label3.Text = SR
        s = "最適化計算が正常に終了しました。"
        s = s & Cr & "　結果の評価値" & Str$(Gusem)
        s = s & Cr & "評価予測計算を実施しますか？"
        Me.BringToFront()
        Dim ans As MsgBoxResult
        ans = MsgBox(s, MsgBoxStyle.YesNo, "最適化計算終了")
        ' Yes opens the RegOpt8 form for the prediction step; this form closes either way.
        If ans = MsgBoxResult.Yes Then
            Dim frm = New RegOpt8
            frm.Show()
        End If
        Me.Close()
    End Sub
End Class
