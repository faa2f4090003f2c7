Option Strict Off
Option Explicit On

Imports System.Math
Imports System.String
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO
Imports System.IO


Public Class RegCal6
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Report writer. FileOut1U opens it and Load closes it at the end, so every SwK write in
    ''' between relies on that order.
    ''' </summary>
    Dim SwK As StreamWriter
    ''' <summary>
    ''' Working copy of the F threshold Fs for RegCal. Load sets it to 0 before the final pass, so
    ''' no included factor can be removed and any candidate with a nonnegative F may enter; Fs
    ''' itself stays unchanged for the report and the subfile.
    ''' </summary>
    Dim Fsb As Single

    ''' <summary>
    ''' Runs the whole calculation in order: header output, batched candidate selection, final pass,
    ''' result tables, subfile, and then closes the writer and the form. The closing message shows
    ''' D(0), which the final RegCal pass sets to the coefficient of determination.
    ''' </summary>
    Private Sub RegCal6_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Hp As Single, Gyp As Single, Dhp As Single, Gy As Single, Dhf As Single, H As Single
        Dim Np As Integer, Nr As Integer, i As Integer, L As Integer
        Dim S As String = "", S1 As String, Fx As String = ""
        Dim Line1 As String

        ' The form is shown first so its status labels stay visible while the calculation runs
        ' inside Load.
        Me.Show()
        Label2.Text = "計算中ですので、しばらくお待ちください。"
        Label3.Text = ""
        Line1 = "---------------------------------------------------------------------------"

        ' Paired with TimCal(1, Fx) near the end; the Fx text from that second call goes into the
        ' END line and into Label3.
        Call TimCal(0, Fx)

        Fsb = Fs   'Save the canonical given variable
        ' Smallest pivot SweepCalc accepts for an entering factor when Lc is nonzero. The sweep
        ' works on a correlation matrix with a unit diagonal, so a pivot below 0.01 means the
        ' candidate is almost fully explained by the factors already in.
        Gs = 0.01
        ' Nn is the number of candidate columns per RegCal pass, twice the maximum selection size.
        ' It is computed from Ns before Ns is capped below and is then capped on its own.
        Nn = 2 * Ns

        ' Keeps the selection size at least two below the data count, so the F denominators
        ' Muse-Nr-2 stay positive, and keeps the Bb width Nn+1 within Muse. Example: Muse=10 and
        ' Ns=9 give Ns=8, and Nn=18 becomes 9.
        If Ns + 2 > Muse Then Ns = Muse - 2
        If (Nn + 1) > Muse Then Nn = Muse - 1
        L = Nn + 1

        ' Sized for up to Nn candidates plus the dependent at index Nn+1; ReDim clears the
        ' contents. Rows of Bb are data sets, and its columns 1..Ncfact hold factor values with Y
        ' placed after them.
        ReDim Ab(L, L), D(L), C(L), Bb(Muse, L), Ie(Nn), Emat(L, L), Fv(Nn), K5(Nn), K6(Nn), Rk7(Nn), Rkc(3), L1(Ns), L2(Ns), Rl3(Ns)

        ' Last factor kind per regression type: 13 for the additive type 1 and 3 for the
        ' multiplicative type 2. KindInc and RegPrep stop advancing kinds at this value.
        Kn(1) = 13 : Kn(2) = 3

        'Output subfiles are now constructed, but not output
        Call FileName(Fm, S) 'using file header
        ' Name of the result subfile written by RfileOutU: the stem returned by FileName, then
        ' ".R" and the characteristic number Kyb.
        Fy = S & ".R" & LTrim(Str(Kyb))
        ' FileOut1U creates SwK, so it has to run before any other report output.
        Call FileOut1U()
        Call FileOut2U()

        ' Runs after FileOut2U, so the report shows the bounds as entered. FactorComp later
        ' compares them with predictions, which for Ntype 2 are in log units.
        If Ntype = 2 Then
            'Have to convert limits for dependent to logs
            Yl = Log(Yl) : Yu = Log(Yu)
        End If

        ' Resets the phase, the count of included factors and the kind counter. KindFact 0 tells
        ' RegPrep to start enumerating kinds from the beginning.
        Kfix = 0 : Ncfact = 0 : KindFact = 0

        'Counting of included factors
        'np = # of currently included factors
        'nr = same as np... # of currently CANDIDATE factors
        'Ncfact = # of factors ACTUALLY INCLUDED (considers Lc)
        'hf = canonical given variable
        'hp = current variable
        'h = newest variable
        'gy = sum of the deviations
        'gyp = same but for previous regression

        Na = Nxuse + 1
        ' Ni remains the Y column of B (after the Nxuse explanatory columns), while Na is reused
        ' as the Y column of Bb.
        Ni = Na

        Do
            ' New candidates are generated only before the final pass. At Kfix 2 the loop reruns
            ' RegCal on the factors already kept.
            If Kfix < 2 Then
                Call RegPrep(Nn)
                Label2.Text = "因子種類" + Str$(KindFact) + "   IT=" + Str$(It)
            End If

            ' With no factors there is nothing to regress, so the pass is skipped and the counts
            ' stay at zero.
            If Ncfact > 0 Then
                ' Y goes right after the last factor column, and RegCal treats column Na as the
                ' dependent.
                Na = Ncfact + 1
                If Ntype = 1 Then
                    For i = 1 To Muse
                        Bb(i, Na) = B(i, Ni)
                    Next i
                Else
                    ' The multiplicative model is linear in logs, so Y is logged here. A zero or
                    ' negative Y gives negative infinity or NaN.
                    For i = 1 To Muse
                        Bb(i, Na) = Log(B(i, Ni))
                    Next i
                End If

                Call RegCal(Nr, Gy, Gyp, H, Hp)

                ' May call Adopt, which moves the newly selected factors to the front of Bb and
                ' updates Np, Gyp and Hp.
                If Kfix < 2 Then Call FactorComp(Np, Nr, Dhf, Dhp, Gy, Gyp, H, Hp)
            End If 'Else, just leave as is

            ' The next batch is appended after the Np kept factors, so columns 1..Np carry the
            ' current best model into the next pass. If the new selection was not adopted, those
            ' columns still hold the previous one.
            Ncfact = Np

            If Kfix = 0 Then
                ' KindFact 1 only marks that enumeration has begun, so RegPrep resumes from its
                ' saved counters instead of restarting. RegPrep loads the real kind itself.
                KindFact = 1
            Else
                'Kfix could exceed 1 and still come back (to get a bit more info)
                Fsb = 0
                ' Once RegPrep has set Kfix to 1, the batch just run is finished. Kfix then
                ' becomes 2 for the final pass and 3 after it, which ends the loop. With no kept
                ' factors the extra step takes 1 straight to 3, so the final pass is skipped.
                Kfix = Kfix + 1
                If Ncfact = 0 Then Kfix = Kfix + 1 'for when no factors are selected.
            End If

        Loop Until Kfix > 2

        If Ncfact = 0 Then
            'Output so that the subfile at least has a writer associated with it
            'May be important for understanding why no equation is created...
            SwK.WriteLine(Line1)
            SwK.WriteLine("関連因子なし")
        Else
            'Once a model is created, do table output and stats.
            Call ResAdjust()
            Call FileOut3U()
            Call StatCalc()
            Call Ycalc()
            Call EffectCalc()

            SwK.WriteLine(Line1)
            S = "［重回帰結果サブファイル］," & Fy
            SwK.WriteLine(S)
            S = "  特性値番号    " & Str(Kyb)
            SwK.WriteLine(S)
            S = "  変数の数    " & Str(Nxuse)
            SwK.WriteLine(S)
            S = "  取込み因子数    " & Str(Ncfact)
            SwK.WriteLine(S)

            If Fy <> "0" Then Call RfileOutU()
        End If

        Call TimCal(1, Fx)
        SwK.WriteLine(Line1)
        S = "END, " & Fx
        SwK.WriteLine(S)
        SwK.Close()

        Label2.Text = "計算終了！"
        Label3.Text = "END  " & Fx
        S1 = "計算が正常に終了しました。" & vbCrLf
        S1 = S1 & "回帰の寄与率＝" & Str(D(0))

        Me.BringToFront()
        MsgBox(S1, , "計算確認")

        Me.Close()

    End Sub

    'Subroutines
    '''''''''''''

    Private Sub Adopt(ByRef Np As Integer, ByVal Nr As Integer, ByVal Dhf As Single, ByRef Dhp As Single, ByVal Gy As Single, ByRef Gyp As Single, ByVal H As Single, ByRef Hp As Single)
        Dim It As Integer, Ir As Integer, L As Integer

        ' Keeps the factors the last RegCal pass selected (Ie > 0) by shifting their descriptors
        ' and Bb columns down to positions 1..Nr in their original order. The write index never
        ' passes the read index, so no column is overwritten before it is copied. L1, L2 and Rl3
        ' receive a second copy of the kept descriptors.
        L = 0

        For It = 1 To N
            If Ie(It) > 0 Then
                L = L + 1
                K5(L) = K5(It)
                K6(L) = K6(It)
                Rk7(L) = Rk7(It)
                L1(L) = K5(L)
                L2(L) = K6(L)
                Rl3(L) = Rk7(L)
                For Ir = 1 To Muse
                    Bb(Ir, L) = Bb(Ir, It)
                Next Ir
            End If
        Next It
        ' The values of this pass become the reference that FactorComp compares later passes
        ' against.
        Dhp = Dhf
        Hp = H
        Np = Nr
        Gyp = Gy

    End Sub

    ''' <summary>
    ''' Turns the sums from SetCalc into one table row per variable; Bm holds the sum, Sg the sum of
    ''' squares, Bam the sum of absolute values, Bg the maximum and Bs the minimum. Sg is
    ''' overwritten with the sample standard deviation. When ib &gt; 0 the rows form the sensitivity
    ''' table: a label line is added with the base change and, when KindDx is 0, a sensitivity level
    ''' and sign.
    ''' </summary>
    Private Sub AveOut(ByVal mc As Integer, ByVal nb As Integer, ByVal ib As Integer)
        Dim S1 As String, S2 As String, S As String
        Dim Jj As Integer, Lv As Integer, K As Integer, Ls As Integer
        Dim A1 As Single, S3 As Single, A3 As Single, A2 As Single, A4 As Single
        Dim Vl(3) As Single

        S = ""
        ' The level thresholds are fractions of Y's standard deviation from StatCalc. A mean
        ' absolute effect of at least 0.3, 0.15 or 0.075 of it gives level 1, 2 or 3, and anything
        ' smaller gives level 4. Example: Ystd=2 gives thresholds 0.6, 0.3 and 0.15, so a mean
        ' absolute effect of 0.4 is level 2.
        Vl(1) = 0.3 * Ystd : Vl(2) = 0.15 * Ystd : Vl(3) = 0.075 * Ystd

        For K = 1 To nb
            ' Sum of squares minus the squared sum over n. A negative result from rounding is
            ' clamped to zero. The division by mc-1 needs at least two data sets.
            A3 = Sg(K) - (Bm(K) ^ 2) / mc
            If A3 < 0 Then Sg(K) = 0 Else Sg(K) = Sqrt(A3 / (mc - 1))
            S1 = "X(" & LTrim(Str(Nv(K))) & ")"
            A1 = Bm(K) / mc
            A2 = Bg(K) : S3 = Bs(K) : A3 = Sg(K) : A4 = Bam(K) / mc
            If ib > 0 Then
                S1 = S1 + Space(7 - Len(S1)) + "基準ΔX=" & Str(Dx(K))

                If KindDx = 0 Then
                    'Only for main variables
                    Lv = 4

                    For Jj = 1 To 3
                        If A4 >= Vl(Jj) Then
                            Lv = Jj
                            Exit For
                        End If
                    Next Jj

                    Select Case Lv
                        Case 1 : S = "感度は非常に大"
                        Case 2 : S = "感度は大"
                        Case 3 : S = "感度は中"
                        Case 4 : S = "感度は小"
                    End Select

                    ' The sign comes from the maximum and minimum. All effects nonnegative with
                    ' some positive ones counts as positive, and all nonpositive with some
                    ' negative ones counts as negative. Anything else, including all zero, counts
                    ' as mixed.
                    If A2 > 0 And S3 >= 0 Then
                        S = S & "（正の相関）"
                    ElseIf S3 < 0 And A2 <= 0 Then
                        S = S & "（負の相関）"
                    Else
                        S = S & "（正負両方の相関）"
                    End If

                    S1 = S1 & "    " & S
                End If

                SwK.WriteLine(S1)
                S1 = ""
            End If

            ' When the label was already written on its own line (ib > 0), the numbers start at
            ' column 4. Otherwise the label stays in front and the mean absolute value starts at
            ' column 8, without the "**" marker when its text is longer than 10 characters.
            If S1 = "" Then
                S1 = S1 + Space(4 - Len(S1)) + "**" + Str(A4)
            Else
                S2 = Str(A4) : Ls = Len(S2) : S1 = S1 + Space(8 - Len(S1))
                If Ls > 10 Then S1 = S1 + LTrim(S2) Else S1 = S1 + "**" + S2
            End If

            ' Space(n - Len(S1)) pads to the fixed columns 20, 38, 52 and 66; Str puts a leading
            ' space before nonnegative numbers.
            S1 = S1 + Space(20 - Len(S1)) + "**  " & Str(A1)
            S1 = S1 + Space(38 - Len(S1)) + Str(A2)
            S1 = S1 + Space(52 - Len(S1)) + Str(S3)
            S1 = S1 + Space(66 - Len(S1)) + Str(A3)

            SwK.WriteLine(S1)
        Next K

    End Sub

    ''' <summary>
    ''' Multiplies the inverse in Emat (from RevMatrix) by each candidate's deviation cross product
    ''' with Y in column Na, giving full-model coefficients C(i) for all N candidates. C(i)^2 /
    ''' Emat(i,i) is the rise in the residual sum of squares if only candidate i were dropped.
    ''' Dividing by st, Y's total sum of squares, turns it into a share of Y's variation.
    ''' </summary>
    Private Sub ContRate(ByVal st As Single)
        'Calculate contributions
        Dim i As Integer, J As Integer

        For i = 1 To N
            C(i) = 0
            For J = 1 To N
                C(i) = C(i) + Emat(i, J) * Ab(J, Na)
            Next J
            ' A zeroed pivot in RevMatrix leaves a zero diagonal, so that candidate gets no
            ' contribution instead of a division by zero.
            If Emat(i, i) = 0 Then
                D(i) = 0
            Else
                D(i) = C(i) ^ 2 / Emat(i, i) / st
            End If
        Next i

    End Sub

    ''' <summary>
    ''' Fills column Ncfact of Bb with the current candidate (KindFact, It, Rjt) for every data set
    ''' through DataMake1. kh is set to 1 first and is 0 on return if DataMake1 reported a failure;
    ''' rows after the failing one are then left unfilled, and FactorInc drops the column.
    ''' </summary>
    Private Sub DataMake(ByRef kh As Integer)
        Dim i As Integer, Xb As Single, Xc As Single, Z As Single

        kh = 1

        For i = 1 To Muse
            Xb = B(i, It)
            ' Only additive kinds above 6 take a second variable; Rjt is rounded to an integer
            ' column of B.
            If Ntype = 1 And KindFact > 6 Then Xc = B(i, CInt(Rjt))

            Call DataMake1(kh, Xb, Xc, Z)

            'Just in case we have some odd behavior
            If kh = 0 Then Exit For

            Bb(i, Ncfact) = Z

        Next i

    End Sub

    ''' <summary>
    ''' For each data set and each explanatory variable, evaluates the fitted equation at two values
    ''' of that variable Dx apart while the other variables keep their observed values. The
    ''' difference is stored in Bb(row, variable), and EffectOut summarizes it. The shared KindFact,
    ''' It and Rjt are rewritten for every factor.
    ''' </summary>
    Private Sub EffectCalc()
        'Modified from the original by removing "Ntype=1" restriction

        Dim Ie As Integer, Jk As Integer, Kfact As Integer, Kh As Integer

        Dim Z1 As Single, Z2 As Single, Dx1 As Single, X1 As Single, Xb As Single
        Dim X2 As Single, X3 As Single, Z As Single

        Label2.Text = "感度　計算中！"

        ' Bb is reused as the effect table. Clearing it discards the factor columns Ycalc wrote,
        ' so this must run after FactorOut.
        For Ie = 1 To Muse
            For Kfact = 0 To Nxuse
                Bb(Ie, Kfact) = 0
            Next Kfact
        Next Ie

        For Ie = 1 To Muse
            For Kfact = 1 To Nxuse
                Dx1 = Dx(Kfact) : Xb = B(Ie, Kfact)
                ' The interval is centred on the observed value and shifted to stay inside the
                ' observed range while keeping width Dx. Example: Xb=5, Dx=2 and Xmax=5.5 give
                ' X3=5.5 and X1=3.5. If Dx is wider than the range, X1 is pinned at Xmin and X3
                ' can go past Xmax.
                X3 = Xb + 0.5 * Dx1

                If X3 > Xmax(Kfact) Then X3 = Xmax(Kfact)
                X1 = X3 - Dx1
                If X1 < Xmin(Kfact) Then
                    X1 = Xmin(Kfact) : X3 = X1 + Dx1
                End If

                Jk = 0 : X2 = X1
                ' Two passes: the first at X1 saves its prediction in Z2, and the second at X3
                ' stores prediction(X3) minus prediction(X1).
                Do
                    ' Dx1 is reused as the prediction accumulator and starts from the constant.
                    ' For Ntype 2, Ba(0,4) holds the exponentiated constant, so it is logged here
                    ' and the final sum is exponentiated.
                    Dx1 = Ba(0, 4)
                    If Ntype = 2 Then Dx1 = Log(Dx1)

                    For Kh = 1 To Nfact
                        KindFact = CInt(Ba(Kh, 1))
                        It = CInt(Ba(Kh, 2))
                        Rjt = Ba(Kh, 3)
                        Z1 = Ba(Kh, 4)

                        ' FactorMake uses X2 only where the factor involves variable Kfact; all
                        ' other inputs come from the data set's observed values.
                        Call FactorMake(Ie, Kfact, X2, Z)
                        Dx1 = Dx1 + Z1 * Z
                    Next Kh
                    If Ntype = 2 Then Dx1 = Exp(Dx1)

                    If Jk = 0 Then
                        Jk = 1 : Z2 = Dx1 : X2 = X3
                    Else
                        Jk = 2 : Bb(Ie, Kfact) = Dx1 - Z2
                    End If

                Loop Until Jk >= 2

            Next Kfact

        Next Ie

        Call EffectOut(Muse, Nxuse)

    End Sub


    ''' <summary>
    ''' Resets the sum accumulators, then adds up the effect table in Bb over all mc data sets with
    ''' SetCalc mode 2. It then writes the heading, and AveOut writes one row per variable with
    ''' sensitivity levels. Bg and Bs need no reset because SetCalc sets them on the first data set.
    ''' </summary>
    Private Sub EffectOut(ByVal mc As Integer, ByVal nxbb As Integer)
        Dim S As String
        Dim Line1 As String = "---------------------------------------------------------------------------"
        Dim Jj As Integer

        For Jj = 1 To nxbb
            Bam(Jj) = 0 : Bm(Jj) = 0 : Sg(Jj) = 0
        Next Jj

        For Jj = 1 To mc
            Call SetCalc(Jj, nxbb, 2)
        Next Jj

        SwK.WriteLine(Line1)
        SwK.WriteLine("感度の諸数値")

        S = "変数" + Space$(2) + "**絶対値平均**" + Space$(6) + "平均"
        S = S + Space$(10) + "最大" + Space$(10) + "最小"
        S = S + Space$(9) + "標準偏差"

        SwK.WriteLine(S)
        Call AveOut(mc, nxbb, 1)

    End Sub


    ''' <summary>
    ''' Decides whether the selection from the latest RegCal pass replaces the kept one. When Kas
    ''' &gt; 0 it first scores the new equation by Gy: at each of the Msc check points in Xap, the
    ''' prediction C(0) + sum of C(K) times factor value is compared with [Yl, Yu], and the
    ''' distances outside that range are added up. Example: Yl=1, Yu=3 and predictions 0.5, 2 and
    ''' 3.4 give Gy = 0.5 + 0.4 = 0.9.
    ''' </summary>
    Private Sub FactorComp(ByRef Np As Integer, ByRef Nr As Integer, ByRef Dhf As Single, ByRef Dhp As Single, ByRef Gy As Single, ByRef Gyp As Single, ByRef H As Single, ByRef Hp As Single)


        'Determine whether or not to adopt given factor
        Dim M As Integer, K As Integer, Kh As Integer
        Dim S As Single, S1 As Single, X As Single
        Dim Z As Single

        If Kas > 0 Then
            Gy = 0

            For M = 1 To Msc
                ' RegCal computes C whenever Kas > 0. For Ntype 2 the prediction and the bounds
                ' are both in logs.
                S = C(0)

                For K = 1 To N
                    If Ie(K) > 0 Then

                        KindFact = K5(K)
                        It = K6(K)
                        Rjt = Rk7(K)
                        X = Xap(M, It)
                        If Ntype = 1 And KindFact > 6 Then Z = Xap(M, CInt(Rjt))
                        Call DataMake1(Kh, X, Z, S1)

                        S = S + C(K) * S1

                    End If
                Next K

                If S < Yl Then
                    Gy = Gy + Yl - S
                ElseIf S > Yu Then
                    Gy = Gy + S - Yu
                End If

            Next M

        End If

        ' The first nonempty selection is always adopted. After that, a lower Gy wins, and on a
        ' tie, or when Kas is 0, the R² values decide.
        If Np = 0 Then
            Call Adopt(Np, Nr, Dhf, Dhp, Gy, Gyp, H, Hp)
        Else

            If Kas > 0 And Gy > Gyp Then
                'Do nothing; no improvement found
            ElseIf Kas > 0 And Gy < Gyp Then
                'Adopt factor if better
                Call Adopt(Np, Nr, Dhf, Dhp, Gy, Gyp, H, Hp)
            Else

                'Otherwise both must be considered
                Z = H
                ' R² is compared after a Dhs adjustment for size: a selection with fewer factors
                ' than the kept one gains Dhs, and one with more loses Dhs. Example: Hp=0.80 with
                ' 3 factors, a new H=0.83 with 4 factors and Dhs=0.02 give Z=0.81, so it is
                ' adopted; H=0.815 would not be.
                If Np > Nr Then Z = H + Dhs
                If Np < Nr Then Z = Z - Dhs
                If Z > Hp Then Call Adopt(Np, Nr, Dhf, Dhp, Gy, Gyp, H, Hp)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Removes candidate lg from the model: its rank is cleared, every factor that entered after
    ''' rank k moves up one rank so the ranks stay 1..Nr without gaps, and Nr drops by one. Example:
    ''' ranks 1, 2, 3 with rank 2 removed become 1, 0, 2.
    ''' </summary>
    Private Sub FactorElim(ByVal k As Integer, ByVal lg As Integer, ByRef Nr As Integer)
        'Eliminate factor from consideration
        Dim i As Integer

        Ie(lg) = 0 : For i = 1 To N
            If Ie(i) > k Then Ie(i) = Ie(i) - 1
        Next i
        Nr = Nr - 1

    End Sub

    Private Sub FactorInc()
        'Add factor at NcFact place for consideration
        'kh will always be 1

        Dim kh As Integer
        ' Reserves the next Bb column for the current candidate. If DataMake fails, the count is
        ' rolled back and the next candidate overwrites the column; otherwise the kind, variable
        ' and parameter are stored in K5, K6 and Rk7 at the same index.
        Ncfact = Ncfact + 1
        Call DataMake(kh)

        'Last attempt didn't fit; don't add to Ncfact.
        If kh = 0 Then
            Ncfact = Ncfact - 1
            Exit Sub
        End If

        K5(Ncfact) = KindFact
        K6(Ncfact) = It
        Rk7(Ncfact) = Rjt

    End Sub

    ''' <summary>
    ''' Computes the value of the current factor for data set i with variable k replaced by xb. The
    ''' factor's variables are looked up as columns of B through Nrv; only the one equal to k takes
    ''' xb, and the others come from the data. If DataMake1 fails, z becomes 0, so the factor adds
    ''' nothing to the prediction.
    ''' </summary>
    Private Sub FactorMake(ByVal i As Integer, ByVal k As Integer, ByVal xb As Single, ByRef z As Single)
        Dim np As Integer, kh As Integer
        Dim X As Single, Z1 As Single

        np = Nrv(It)

        If k = np Then
            X = xb
        Else
            X = B(i, np)
        End If

        Z1 = 0
        If KindFact > 6 Then
            np = Nrv(CInt(Rjt))
            If k = np Then
                Z1 = xb
            Else
                Z1 = B(i, np)
            End If
        End If

        Call DataMake1(kh, X, Z1, z)

        'Turn off z if create error
        If kh = 0 Then z = 0

    End Sub

    ''' <summary>
    ''' Writes, for each data set, the measured Y, the prediction, the error and the error ratio,
    ''' then summary statistics when Ny &gt; 0. For additive models it also writes a per-variable
    ''' summary of the fitted terms.
    ''' </summary>
    Private Sub FactorOut()
        'Modified from the original to handle the new (or at least largely changed) file structure

        Dim i As Integer, Ie As Integer
        Dim Dy As Single, Y As Single, C1 As Single
        Dim S1 As Single, S2 As Single, S3 As Single, Yd As Single, Yk As Single, Yr As Single
        Dim S As String, Line1 As String, k1 As Integer

        Line1 = "---------------------------------------------------------------------------"
        SwK.WriteLine(Line1)
        SwK.WriteLine("特性値計算結果")

        For i = 1 To Nxuse
            Bam(i) = 0 : Bm(i) = 0 : Sg(i) = 0
        Next i

        S1 = 0 : S2 = 0 : S3 = 0 : Yr = 0 : k1 = 0

        'Create labels
        S = "データ番号" & Space(6) & "実績値"
        S = S & Space(9) & "回帰予測値"
        S = S & Space(5) & "誤差" & Space(11)
        S = S & "誤差率"
        SwK.WriteLine(S)

        For i = 1 To Muse    'for every dataset

            'First, constant term value taken into account before linear terms
            Y = Ba(0, 4)
            If Ntype = 2 Then Y = Log(Y)

            'Create index label
            If i < 10 Then
                S = "    "
            ElseIf i < 100 Then
                S = "   "
            Else
                S = "  "
            End If
            S = S & Str(i)

            'Two following lines comprise the core of the predicted value calculation
            For Ie = 1 To Nfact
                Dy = Ba(Ie, 4)
                Y = Y + Dy * Bb(i, Ie)
            Next Ie
            If Ntype = 2 Then Y = Exp(Y)

            'Get "measured" value (could be predefined or could be produced in YCalc)
            Yk = Bb(i, Nfact + 1)

            'Add the value to the string
            S = S + Space(15 - Len(S)) + Str(Yk)

            'Then the previous part of the string is calculated again with the new measured value taken into account
            C1 = Y - Yk : S1 = S1 + C1 * C1

            ' A measured value of zero gets no error ratio. k1 counts such data sets so the mean
            ' ratio divides only by the data sets that have a ratio.
            If Yk = 0 Then
                k1 = k1 + 1
                S = S + Space(30 - Len(S)) + Str(Y)
                S = S + Space(45 - Len(S)) + Str(C1)
            Else
                Yd = C1 / Yk
                S = S + Space(30 - Len(S)) + Str(Y)
                S = S + Space(45 - Len(S)) + Str(C1)
                S = S + Space(60 - Len(S)) + Str(Yd)
                S2 = S2 + Abs(Yd)
            End If
            SwK.WriteLine(S)

            'for average, take sum(|h-h'|/h)/n

            If Abs(C1) > S3 Then S3 = Abs(C1)   'Largest error
            If Abs(Yd) > Yr Then Yr = Abs(Yd)    'Largest error ratio

            'Provide effect calculations with new h
            If Ntype = 1 Then Call SetCalc(i, Nxuse, 1)
        Next i

        'Create statistical output
        If Ny > 0 Then
            If Muse <> k1 Then
                'Mean value of error ratio
                S2 = S2 / (Muse - k1)
                S = "  平均誤差率（絶対値）＝" & Str(S2)
                SwK.WriteLine(S)
            End If

            'Largest error ratio
            S = "  最大誤差率（絶対値）＝" & Str(Yr)
            SwK.WriteLine(S)

            'Largest error
            S = "  最大誤差（絶対値）  ＝" & Str(S3)
            SwK.WriteLine(S)

            ' The error standard deviation divides by Muse - 1 and is reported only when there are
            ' at least three data sets.
            If Muse >= 3 Then
                'Standard deviation of error
                S1 = Sqrt(S1 / (Muse - 1))
                S = "  誤差の標準偏差    ＝" & Str(S1)
                SwK.WriteLine(S)
            End If
        End If

        ' Additive models only: for each variable, a summary of Yz, the sum of all fitted terms
        ' involving that variable, which SetCalc mode 1 accumulated in the loop above.
        If Ntype = 1 Then
            SwK.WriteLine(Line1)
            SwK.WriteLine("変数関係項の諸数値")
            S = "変数" + Space$(4) + "**絶対値平均**" + Space$(3) + "平均"
            S = S + Space$(10) + "最大" + Space$(10) + "最小" + Space$(10) + "標準偏差"
            SwK.WriteLine(S)
            Call AveOut(Muse, Nxuse, 0)
        End If

    End Sub

    ''' <summary>
    ''' Fills Bb column kfact with the final factor's value for every data set, finding the source
    ''' columns through Nrv. For additive models it adds coefficient times value to the variable's
    ''' Yz entry, and for kinds above 6 to the second variable's entry as well, so an interaction
    ''' counts toward both. Yz starts at zero because ResAdjust re-dimensions it. A DataMake1
    ''' failure ends the loop, leaving the remaining rows of the column unchanged.
    ''' </summary>
    Private Sub FactorSet(ByVal kfact As Integer, ByVal ba4 As Single)
        Dim Ie As Integer, Ifact As Integer, Ic As Integer, kh As Integer
        Dim X As Single, Z As Single, Zb As Single, Y As Single

        For Ie = 1 To Muse

            'DATA Setup portion
            'Sets up referred data in z

            Ifact = Nrv(It)
            X = B(Ie, Ifact)
            If Ntype = 1 And KindFact > 6 Then
                Ic = Nrv(CInt(Rjt))
                Zb = B(Ie, Ic)
            End If

            Call DataMake1(kh, X, Zb, Z)

            If kh = 0 Then Exit For

            Bb(Ie, kfact) = Z

            If Ntype = 1 Then
                Y = ba4 * Z
                Yz(Ie, Ifact) = Yz(Ie, Ifact) + Y

                'changed in Ver 1.7 (15-Aug-94) to update Y(0,It) when 7<=ITYPE<=9 and IT<>0
                If KindFact > 6 Then Yz(Ie, Ic) = Yz(Ie, Ic) + Y
            End If

        Next Ie

    End Sub

    ''' <summary>
    ''' Writes the same header as FileOut1U to Fcalc through the VB file-number calls. VB's
    ''' WriteLine puts quotes around strings and commas between items, unlike SwK.WriteLine.
    ''' </summary>
    Private Sub FileOut1()
        'Given initial/general stuff
        'Outputs nearly all information by writing file directly from here

        Dim i As Integer, S As String, Fk1 As Integer, Ne As Integer, Kh1 As Integer, Mn As Integer
        Dim Zz As Single

        Kfile = FreeFile()

        FileOpen(Kfile, Fcalc, OpenMode.Output) : WriteLine(Kfile, "重回帰分析の計算")

        S = "［回帰式のタイプ］"
        If Ntype = 1 Then S = S & "加算回帰式" Else S = S & "乗算回帰式"
        WriteLine(Kfile, S)
        If Ntype = 1 Then
            WriteLine(Kfile, "    Y=A0+A1*Z1+A2*Z2+---+AN*ZN")
        Else
            WriteLine(Kfile, "    Y=A0*(Z1^A1)*(Z2^A2)*---*(ZN^AN)")
        End If
        WriteLine(Kfile, "［入力データファイル］", Fm)
        WriteLine(Kfile, Title)

        S = "使用する説明変数番号"
        If Nx = Nxuse Then
            S = S & "    全部（" & Str(Nxuse) & "個）"
            WriteLine(Kfile, S)
        Else
            WriteLine(Kfile, S)
            S = "" : Fk1 = 0
            For i = 1 To Nxuse
                S = S & "   " & Str(Nv(i))
                Fk1 = Fk1 + 1
                If Fk1 = 10 Then
                    WriteLine(Kfile, S) : S = "" : Fk1 = 0
                End If
            Next i
            If Fk1 > 0 Then WriteLine(Kfile, S)
        End If

        S = "使用する特性値番号    " & Str(Kyb)
        WriteLine(Kfile, S)
        S = "使用するデータ組番号"

        If M = Muse Then
            S = S & "    全部（" & Str(Muse) & "個）"
            WriteLine(Kfile, S)
        Else

            WriteLine(Kfile, S)

            S = "" : Fk1 = 0 : Kh1 = 0
            For i = 1 To M

                Mn = 0
                If Nm(i) = 0 Then
                    If Kh1 > 0 Then Mn = 1 : Ne = i - 1
                Else
                    If Kh1 = 0 Then Kh1 = i
                    If i = M Then Mn = 1 : Ne = M
                End If

                If Mn = 1 Then
                    S = S & "   " & Str(Kh1)
                    If Kh1 < Ne Then S = S & " TO " & Str(Ne)
                    Fk1 = Fk1 + 1
                    If Fk1 = 10 Then WriteLine(Kfile, S) : S = "" : Fk1 = 0
                    Kh1 = 0
                End If

            Next i

            If Fk1 > 0 Then WriteLine(Kfile, S)

        End If

        If Kcl = 0 Then
            WriteLine(Kfile, "自動計算条件")
        Else
            Select Case Nk

                Case 0
                    WriteLine(Kfile, "全変数の１次因子（普通の重回帰）")
                Case 1
                    WriteLine(Kfile, "取り込み因子既知")
                Case 2
                    WriteLine(Kfile, "因子範囲を設定")

            End Select

        End If

        If Nk = 1 Then

            For i = 1 To Nz
                Fk1 = K1(i) : Kh1 = K2(i) : Zz = Rk3(i)
                S = "  Z" & LTrim(Str(i)) & "   " & Ka(Ntype, Fk1) & "    I=" & Str(Kh1)
                If Ntype = 1 Then
                    If Fk1 < 3 Then
                        S = S & "    P=" & Str(Zz)
                    ElseIf Fk1 > 6 Then
                        S = S & "    J=" & Str(Zz)
                    End If
                End If
                WriteLine(Kfile, S)
            Next i

        ElseIf Nk > 1 Then
            Fk1 = Kn(Ntype)
            For Kh1 = 1 To Fk1
                If K1(Kh1) > 0 Then
                    S = "  " & Ka(Ntype, Kh1)
                    If Ntype = 1 And Kh1 < 3 Then S = S & "    P=～" & Str(Rk3(Kh1))
                    WriteLine(Kfile, S)
                End If
            Next Kh1

        End If

    End Sub

    ''' <summary>
    ''' Creates SwK on Fcalc and writes the header: equation type and form, input file and title,
    ''' the variables and data sets used, the calculation condition and the known factors or enabled
    ''' kinds. A StreamWriter built from a path replaces any existing file.
    ''' </summary>
    Private Sub FileOut1U()
        'FileOut1 under the new method
        'Given initial/general stuff
        'Constructs by writing to stream

        Dim i As Integer, S As String, Fk1 As Integer, Ne As Integer, Kh1 As Integer, Mn As Integer
        Dim Zz As Single

        SwK = New StreamWriter(Fcalc)
        SwK.WriteLine("重回帰分析の計算")

        S = "［回帰式のタイプ］"
        If Ntype = 1 Then S = S & "加算回帰式" Else S = S & "乗算回帰式"
        SwK.WriteLine(S)
        If Ntype = 1 Then
            SwK.WriteLine("    Y=A0+A1*Z1+A2*Z2+---+AN*ZN")
        Else
            SwK.WriteLine("    Y=A0*(Z1^A1)*(Z2^A2)*---*(ZN^AN)")
        End If
        S = "［入力データファイル］," & Fm
        SwK.WriteLine(S)
        SwK.WriteLine(Title)

        S = "使用する説明変数番号"
        If Nx = Nxuse Then
            S = S & "    全部（" & Str(Nxuse) & "個）"
            SwK.WriteLine(S)
        Else
            SwK.WriteLine(S)
            S = "" : Fk1 = 0
            ' Variable numbers are listed ten to a line.
            For i = 1 To Nxuse
                S = S & "   " & Str(Nv(i))
                Fk1 = Fk1 + 1
                If Fk1 = 10 Then
                    SwK.WriteLine(S) : S = "" : Fk1 = 0
                End If
            Next i
            If Fk1 > 0 Then SwK.WriteLine(S)
        End If

        S = "使用する特性値番号    " & Str(Kyb)
        SwK.WriteLine(S)
        S = "使用するデータ組番号"

        If M = Muse Then
            S = S & "    全部（" & Str(Muse) & "個）"
            SwK.WriteLine(S)
        Else

            SwK.WriteLine(S)

            S = "" : Fk1 = 0 : Kh1 = 0
            ' Selected data sets (Nm > 0) are written as runs, ten runs to a line. Example: flags
            ' 1, 1, 0, 1 for M=4 give "1 TO 2" and then "4", because a zero flag closes the open
            ' run and the last data set closes any run still open.
            For i = 1 To M

                Mn = 0
                If Nm(i) = 0 Then
                    If Kh1 > 0 Then Mn = 1 : Ne = i - 1
                Else
                    If Kh1 = 0 Then Kh1 = i
                    If i = M Then Mn = 1 : Ne = M
                End If

                If Mn = 1 Then
                    S = S & "   " & Str(Kh1)
                    If Kh1 < Ne Then S = S & " TO " & Str(Ne)
                    Fk1 = Fk1 + 1
                    If Fk1 = 10 Then SwK.WriteLine(S) : S = "" : Fk1 = 0
                    Kh1 = 0
                End If

            Next i

            If Fk1 > 0 Then SwK.WriteLine(S)

        End If

        If Kcl = 0 Then
            SwK.WriteLine("自動計算条件")
        Else
            Select Case Nk

                Case 0
                    SwK.WriteLine("全変数の１次因子（普通の重回帰）")
                Case 1
                    SwK.WriteLine("取り込み因子既知")
                Case 2
                    SwK.WriteLine("因子範囲を設定")

            End Select

        End If

        If Nk = 1 Then

            ' Known factors: each line has the kind label from Ka, the variable I, and for
            ' additive models either the parameter P (kinds 1 and 2) or the second variable J
            ' (kinds above 6).
            For i = 1 To Nz
                Fk1 = K1(i) : Kh1 = K2(i) : Zz = Rk3(i)
                S = "  Z" & LTrim(Str(i)) & "   " & Ka(Ntype, Fk1) & "    I=" & Str(Kh1)
                If Ntype = 1 Then
                    If Fk1 < 3 Then
                        S = S & "    P=" & Str(Zz)
                    ElseIf Fk1 > 6 Then
                        S = S & "    J=" & Str(Zz)
                    End If
                End If
                SwK.WriteLine(S)
            Next i

        ElseIf Nk > 1 Then

            ' Kinds enabled in K1 up to the last kind for this type. For additive kinds 1 and 2
            ' the parameter's upper limit is also shown.
            Fk1 = Kn(Ntype)
            For Kh1 = 1 To Fk1
                If K1(Kh1) > 0 Then
                    S = "  " & Ka(Ntype, Kh1)
                    If Ntype = 1 And Kh1 < 3 Then S = S & "    P=～" & Str(Rk3(Kh1))
                    SwK.WriteLine(S)
                End If
            Next Kh1

        End If

    End Sub


    ''' <summary>
    ''' Same content as FileOut2U, written through the VB file number Kfile.
    ''' </summary>
    Private Sub FileOut2()
        'Further specific information output at outset of calculations

        Dim S As String, Line1 As String

        Line1 = "---------------------------------------------------------------------------"
        WriteLine(Kfile, Line1)

        S = "重回帰の因子の取込み方法"
        Select Case Kz
            Case 0
                S = S & "    制限なし"
            Case 1
                S = S & "    Ｆ値ＭＩＮ " & Str(Fs)
            Case 2
                S = S & "    Ｆ値ＭＩＮ " & Str(Fs) : S = S & "    寄与率ＭＩＮ " & Str(Dhs)
        End Select

        WriteLine(Kfile, S)
        S = "選択因子数（ＭＡＸ）    " & Str(Ns) : WriteLine(Kfile, S)

        If Kas > 0 Then
            WriteLine(Kfile, "  回帰式選択基準－－－特性値ずれと寄与率")
            S = "  特性値の基準（下，上）＝" & Str(Yl) & " , " & Str(Yu)
            WriteLine(Kfile, S)
        End If

        S = "多重共線性のチェック"
        If Lc = 0 Then S = S & "    なし" Else S = S & "    有"
        WriteLine(Kfile, S)

    End Sub

    ''' <summary>
    ''' Writes the entry rule. Kz 0 means no limit, 1 a minimum F, and 2 also a minimum contribution
    ''' Dhs, which matches the Kz = 2 check in RegCal. It also writes the maximum selection size,
    ''' the check-point bounds when Kas &gt; 0, and whether the multicollinearity checks tied to Lc
    ''' are on.
    ''' </summary>
    Private Sub FileOut2U()
        'Further specific information output at outset of calculations
        'Constructed by writing from stream

        Dim S As String, Line1 As String

        Line1 = "---------------------------------------------------------------------------"
        SwK.WriteLine(Line1)

        S = "重回帰の因子の取込み方法"
        Select Case Kz
            Case 0
                S = S & "    制限なし"
            Case 1
                S = S & "    Ｆ値ＭＩＮ " & Str(Fs)
            Case 2
                S = S & "    Ｆ値ＭＩＮ " & Str(Fs) : S = S & "    寄与率ＭＩＮ " & Str(Dhs)
        End Select

        SwK.WriteLine(S)
        S = "選択因子数（ＭＡＸ）    " & Str(Ns) : SwK.WriteLine(S)

        If Kas > 0 Then
            SwK.WriteLine("  回帰式選択基準－－－特性値ずれと寄与率")
            S = "  特性値の基準（下、上）＝" & Str(Yl) & " 、 " & Str(Yu)
            SwK.WriteLine(S)
        End If

        S = "多重共線性のチェック"
        If Lc = 0 Then S = S & "    なし" Else S = S & "    有"
        SwK.WriteLine(S)

    End Sub


    ''' <summary>
    ''' Same table as FileOut3U, written through the VB file number Kfile.
    ''' </summary>
    Private Sub FileOut3()
        'Outputs variables as part of the summary file information output when calculations are done
        'Outputs nearly all information by writing file directly from here

        Dim S As String, S1 As String, Line1 As String
        Dim K1 As Integer, Kh As Integer
        Dim Zr As Single

        S1 = ""

        Line1 = "---------------------------------------------------------------------------"
        WriteLine(Kfile, Line1)
        S = " 因子" + Space$(8) + "因子内容"
        S = S + Space$(12) + "寄与率の増分" + Space$(6) + "取込順位"
        WriteLine(Kfile, S)

        For K1 = 1 To Nfact
            Kh = CInt(Ba(K1, 1)) : It = CInt(Ba(K1, 2)) : Rjt = Ba(K1, 3)
            S = " Z(" & LTrim(Str(K1)) & ")    "
            FactorType(S1, Ntype, Kh, It, Rjt)
            S = S & "  " & S1
            Zr = CLng(100000 * Ba(K1, 5)) / 100000
            S = S + Space(34 - Len(S)) + Str(Zr)
            S = S + Space(52 - Len(S)) + Str(Ba(K1, 6))
            WriteLine(Kfile, S)
        Next K1

    End Sub

    ''' <summary>
    ''' Lists the final factors from Ba after ResAdjust: the text FactorType leaves in S1, the
    ''' contribution from column 5 and the entry rank from column 6.
    ''' </summary>
    Private Sub FileOut3U()
        'Outputs variables as part of the summary file information output when calculations are done
        'Constructs by writing from stream

        Dim S As String, S1 As String, Line1 As String
        Dim K1 As Integer, Kh As Integer
        Dim Zr As Single

        S1 = ""

        Line1 = "---------------------------------------------------------------------------"
        SwK.WriteLine(Line1)
        S1 = " 因子" + Space$(8) + "因子内容"
        S1 = S1 + Space$(12) + "寄与率の増分" + Space$(6) + "取込順位"
        SwK.WriteLine(S1)

        For K1 = 1 To Nfact
            Kh = CInt(Ba(K1, 1)) : It = CInt(Ba(K1, 2)) : Rjt = Ba(K1, 3)
            S = " Z(" & LTrim(Str(K1)) & ")    "
            FactorType(S1, Ntype, Kh, It, Rjt)
            S = S & "  " & S1
            ' Rounds the contribution to five decimals. Example: 0.1234567 times 100000 is
            ' 12345.67, CLng gives 12346, and the result is 0.12346.
            Zr = CLng(100000 * Ba(K1, 5)) / 100000
            S = S + Space(34 - Len(S)) + Str(Zr)
            S = S + Space(52 - Len(S)) + Str(Ba(K1, 6))
            SwK.WriteLine(S)
        Next K1

    End Sub

    ''' <summary>
    ''' Rebuilds B from the input data. Only data sets whose Nm flag is positive and only the
    ''' variables listed in Nv are kept, and characteristic Kyb goes into column Nxuse+1. ReDim
    ''' clears the previous contents, and the rows are renumbered 1..Muse.
    ''' </summary>
    Private Sub InitSet()
        'Initial setup is done here... just when starting a new datafile
        'Screens out unusable x-values

        Dim Im As Integer, Ix As Integer, ij As Integer, kh As Integer

        kh = Nxuse + 1

        ReDim B(Muse, kh)

        kh = 0

        For Im = 1 To M
            If Nm(Im) > 0 Then
                kh = kh + 1
                For Ix = 1 To Nxuse
                    ij = Nv(Ix)
                    B(kh, Ix) = Xdata(Im, ij)
                Next Ix
                B(kh, Nxuse + 1) = Ydata(Im, Kyb)
            End If
        Next Im

    End Sub

    Private Sub KindInc()
        'Preface for various data values of the given data set
        Dim Kh As Integer
        ' Moves KindFact on to the next kind enabled in K1. If the last kind Kn(Ntype) is reached
        ' and it is not enabled, Kfix becomes 1 and nothing else is set. Otherwise Rkc is loaded
        ' with the start position for that kind: Rkc(2) is the variable index before the first one
        ' to try, and Rkc(3) the parameter or second variable.
        Kh = 0
        Do
            KindFact = KindFact + 1
            Rkc(1) = KindFact
            If K1(KindFact) <> 0 Then
                Kh = 1
            Else
                If KindFact = Kn(Ntype) Then
                    Kfix = 1 : Kh = 2
                End If
            End If
        Loop Until Kh >= 1
        If Kh >= 2 Then Exit Sub

        If Ntype = 2 Then
            Rkc(2) = 0
        Else
            If KindFact < 3 Then
                'Linear main effects
                Rkc(2) = 0
                ' The parameter starts at 0.5; RegPrep raises it in steps of 0.5 up to the limit
                ' Rk3(KindFact). Kinds above 6 start both counters at 1 instead.
                Rkc(3) = 0.5
            ElseIf KindFact < 7 Then
                'Non-linear main effects
                Rkc(2) = 0
            Else
                'Interactions and the like
                Rkc(2) = 1 : Rkc(3) = 1
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same rows and columns as MatrixOutU, written through Kfile five values to a line.
    ''' </summary>
    Private Sub MatrixOutx(ByVal i2 As Integer, ByVal ip As Integer)
        Dim i As Integer, K As Integer, S As String, S1 As String, N1 As Integer
        For i = ip To i2
            S1 = "  行" & Str(i) : WriteLine(Kfile, S1)
            N1 = 0 : S = ""
            For K = ip To N
                S = S & "   " & Str(Ab(i, K)) : N1 = N1 + 1
                If N1 = 5 Then WriteLine(Kfile, S) : S = "" : N1 = 0
            Next K
            S = S & "   " & Str(Ab(i, Na))
            WriteLine(Kfile, S)
        Next i

    End Sub

    ''' <summary>
    ''' Writes rows ip..i2, each with columns ip..N followed by the Y column Na. Called with (0,0)
    ''' it prints only row 0, the means after the first sweep; called with (Na,1) it prints the
    ''' correlation matrix.
    ''' </summary>
    Private Sub MatrixOutU(ByVal i2 As Integer, ByVal ip As Integer)
        'Constructed by writing to stream

        Dim i As Integer, K As Integer, S As String
        For i = ip To i2
            S = "  行" & Str(i) : SwK.WriteLine(S)
            For K = ip To N
                If K = ip Then S = Str(Ab(i, K)) Else S = S & ",  " & Str(Ab(i, K))
            Next K
            S = S & ",    " & Str(Ab(i, Na))
            SwK.WriteLine(S)
        Next i

    End Sub


    ''' <summary>
    ''' Builds raw sums of squares and cross products of [1, Z1..ZN, Y] from Bb. It sweeps row 0 to
    ''' get means and deviation cross products, then scales them to a correlation matrix. Each
    ''' stepwise round computes an F value for every candidate, removes the included factor with the
    ''' smallest F below Fsb or else enters the best candidate with F at least Fsb, and sweeps that
    ''' pivot. Ie holds entry ranks, Nr the count, and H the R².
    ''' </summary>
    Private Sub RegCal(ByRef Nr As Integer, ByRef Gy As Single, ByRef Gyp As Single, ByRef H As Single, ByRef Hp As Single)
        'Also produces
        '   Standard deviations of variables
        '   Correlation matrix
        '   Coefficients
        '   F values
        '   Contributions
        '   Matrix determinant
        '   Final regression function

        Dim M As Integer, i As Integer, K As Integer, Ic As Integer, Jc As Integer, L1 As Integer, Lg As Integer
        Dim X0 As Integer, S1 As String
        Dim loopCount As Integer, Line1 As String
        Dim X As Single, X2 As Single, Z As Single
        Dim Dy As Single, Dhf As Single, Z1 As Single, fz As Single, dh As Single

        S1 = "" : Line1 = "---------------------------------------------------------------------------"

        'Formation of initial data matrix

        For M = 0 To Na
            For i = 0 To Na
                Ab(M, i) = 0
            Next i
        Next M

        ' D serves as a row buffer with D(0)=1, so row and column 0 of Ab collect the count and
        ' the plain sums. Example: with Muse=3, Ab(0,0) ends at 3.
        N = Na - 1 : D(0) = 1

        For M = 1 To Muse
            For i = 1 To Na
                D(i) = Bb(M, i)
            Next i
            For i = 0 To Na
                X = D(i)
                For K = 0 To Na
                    Ab(i, K) = Ab(i, K) + X * D(K)
                Next K
            Next i
        Next M

        'Various initial stuff (largely from original function)

        For Ic = 1 To N
            Ie(Ic) = 0
        Next Ic

        L1 = 0 : Lg = 0 : X0 = 1 : Dy = 0

        ' Sweeping the constant row, with Dy=0 so no determinant is tracked, turns row 0 into
        ' 1/Muse and the means. The rest becomes deviation sums of squares and cross products.
        ' X0=1 skips the multicollinearity checks.
        Call SweepCalc(X0, Jc, L1, Lg, Nr, Dy, Z)

        If Kfix > 1 Then

            SwK.WriteLine(Line1)
            SwK.WriteLine("平均と偏差積和行列")
            S1 = "  行（０）は平均を示し，１／組数，Ｚ１，Ｚ２，－－－，Ｙの順" : SwK.WriteLine(S1)
            Ic = 0 : Jc = 0
            Call MatrixOutU(Ic, Jc)

            ' fz is Y's total deviation sum of squares, the base for the contribution shares in
            ' ContRate.
            fz = Ab(Na, Na)
            For Ic = 1 To N
                For Jc = 1 To N
                    Emat(Ic, Jc) = Ab(Ic, Jc)
                Next Jc
            Next Ic

            ' Emat is a copy, so inverting it leaves Ab ready for the stepwise part.
            Call RevMatrix(N)

            Call ContRate(fz)

            SwK.WriteLine(Line1)
            SwK.WriteLine("偏回帰係数，寄与率")
            For Ic = 1 To N
                S1 = "  Z(" & LTrim(Str(Ic)) & ") ,  " & Str(C(Ic))
                S1 = S1 + ",  " & Str(D(Ic))
                SwK.WriteLine(S1)
            Next Ic
        End If

        ' Dividing by Muse-1 gives covariances. StdDev then stores standard deviations in column 0
        ' and turns Ab into correlations with Y's diagonal equal to 1, so after later sweeps 1 -
        ' Ab(Na,Na) is the R².
        L1 = 1 : X2 = Muse - 1
        For M = L1 To Na
            For K = L1 To Na
                Ab(K, M) = Ab(K, M) / X2
            Next K
        Next M

        Call StdDev(L1, Lg)

        If Kfix > 1 Then
            Jc = Na : Ic = 1
            SwK.WriteLine(Line1)
            SwK.WriteLine("相関行列（Ｚ１，Ｚ２，－－－，Ｙの順）")
            Call MatrixOutU(Jc, Ic)
            SwK.WriteLine(Line1)
        End If

        'Main loop
        Nr = 0 : Dy = 1 : Dhf = 0 : Z1 = 0 : loopCount = 0 : Jc = 0
        Do
            For K = L1 To N
                If Ab(K, K) <> 0 Then
                    ' After a sweep, the pivot row and column of an included factor have opposite
                    ' signs, so X is negative for included factors and nonnegative for candidates.
                    ' For a candidate, X is the R² gain and F uses Muse-Nr-2 degrees of freedom;
                    ' for an included factor, F is negative and its size uses Muse-Nr-1. Example:
                    ' Muse=20 and Nr=3 give 15 and 16.
                    X = Ab(Na, K) * Ab(K, Na) / Ab(K, K) : X2 = 0
                    If X < 0 Then
                        If Muse > Nr + 1 Then X2 = Ab(Na, Na) / (Muse - Nr - 1)
                    Else
                        If Muse > Nr + 2 Then X2 = (Ab(Na, Na) - X) / (Muse - Nr - 2)
                    End If
                    If X2 <> 0 Then H = X / X2 Else H = 0
                    Fv(K) = H
                End If
            Next K

            If Kfix > 1 Then
                SwK.WriteLine("Ｆ値") : Jc = 0 : S1 = ""
                For K = L1 To N
                    If Ab(K, K) <> 0 Then
                        S1 = S1 + "   Z(" & LTrim(Str(K)) & ") " & Str(Fv(K))
                        Jc = Jc + 1
                        If Jc = 3 Then
                            SwK.WriteLine(S1) : Jc = 0 : S1 = ""
                        End If
                    End If
                Next K
                If Jc <> 0 Then SwK.WriteLine(S1)
            End If

            ' Removal is checked first. Among included factors, Fv + Fsb > 0 means the F-to-remove
            ' is below Fsb, and the largest such Fv, the weakest factor, is chosen. With Fsb at 0,
            ' nothing is removed.
            Ic = 0
            For Jc = 1 To N
                If Ie(Jc) <> 0 And Fv(Jc) + Fsb > 0 Then
                    If Ic = 0 Or Fv(Jc) > Fv(Ic) Then Ic = Jc
                End If
            Next Jc

            ' Entry happens only when nothing is removed and fewer than Ns factors are in. The
            ' candidate with the largest F of at least Fsb enters; if there is none, selection
            ' ends.
            If Ic = 0 Then
                'In this case, adopt with least amount of deviance... seems arbitrary, though.
                If Nr = Ns Then Exit Do
                Z = 0
                For Jc = 1 To N
                    If Ie(Jc) <= 0 And Fv(Jc) >= Fsb Then
                        If Z = 0 Or Fv(Jc) > Fv(Z) Then Z = Jc
                    End If
                Next Jc

                If Z = 0 Then Exit Do
            End If

            ' On a removal, X0=1 tells SweepCalc and TakePost that the pivot is leaving, and
            ' Ie(Lg) supplies the rank that FactorElim closes up.
            If Ic > 0 Then
                'In this case, take away a factor already taken
                Lg = Ic : X2 = Ie(Lg)
                Call FactorElim(X2, Lg, Nr)
                X0 = 1
            Else
                'In this case, add in (do in SweepCalc?) 
                Lg = Z : Nr = Nr + 1 : X0 = 0
            End If

            ' Sweeping the same pivot again undoes an earlier sweep, so one call handles both
            ' entry and removal. Jc < 0 means SweepCalc rejected the pivot and has already reduced
            ' Nr.
            Call SweepCalc(X0, Jc, L1, Lg, Nr, Dy, Z)
            If Jc < 0 Then Exit Do

            H = 1 - Ab(Na, Na) : dh = H - Dhf

            'Do not update if Lc is on and new factor doesn't contribute more than specified value
            If Kz = 2 And X0 <= 0 And dh < Dhs Then
                ' With Kz 2, an entry that adds less than Dhs to R² is undone by sweeping the
                ' pivot again, and selection stops.
                Nr = Nr - 1 : X0 = 1
                Call SweepCalc(X0, Jc, L1, Lg, Nr, Dy, Z)
                Exit Do
            End If

            ' TakePost stores H as the new reference Dhf and, for an entry, records its rank in
            ' Ie.
            Call TakePost(X0, Lg, Nr, dh, Z1, Z, H, Dhf)
            loopCount = loopCount + 1
            ' Caps the number of rounds so alternating entries and removals cannot run forever.
            If loopCount >= (Ns + 4) Then Exit Do
        Loop

        H = 1 - Ab(Na, Na)

        'At this point... take all absolutely necessary values and put into memory

        'Kfix of 2 indicates constant final pass. If using a program (such as the main program) which only needs the
        'data directly from memory, then the program can essentially use 1 instead of 2, and so there is a way to choose
        'whether or not to simply have the calculations in memory or actually output to the hard drive. This program uses 
        'Kas instead
        If Kfix = 2 Or Kas > 0 Then
            'this part must always be done as soon as final pass is set (so the numbers actually do matter)
            D(0) = H
            If Kfix > 1 Then
                SwK.WriteLine(Line1)

                S1 = "行列式の値,  " & Str(Dy) : SwK.WriteLine(S1)
                SwK.WriteLine(Line1)
                SwK.WriteLine("回帰式")
            End If
            ' Converts to the original scale: each coefficient is the standardized one times
            ' sd(Y)/sd(factor), and the constant is mean(Y) minus the sum of C(K) times the factor
            ' mean. Example: standardized 0.5, sd(Y)=4 and sd(Z)=2 give C=1; with means 10 and 3
            ' the constant is 7.
            dh = Ab(0, Na) : X2 = Ab(Na, 0)

            For K = 1 To N
                'This line will never run if main program is first checked for erroneous equations
                If Ie(K) = 0 Or Ab(K, 0) = 0 Then
                    C(K) = 0
                Else
                    C(K) = Ab(K, Na) * X2 / Ab(K, 0) : dh = dh - C(K) * Ab(0, K)
                End If
            Next K

            C(0) = dh

            If Kfix = 2 Then

                If Ntype = 1 Then
                    S1 = " Y=" & Str(dh)
                    SwK.WriteLine(S1)
                    For K = 1 To N
                        If Ie(K) <> 0 Then
                            S1 = "   +(" & Str(C(K)) & ") * Z(" & LTrim(Str(K)) & ")"
                            SwK.WriteLine(S1)
                        End If
                    Next K

                Else 'With transofrmation (multiplication), use exponent
                    ' For Ntype 2 the fit is in logs, so the printed constant is exp(dh) and the
                    ' coefficients are exponents.
                    S1 = " Y=" & Str(Exp(dh))
                    SwK.WriteLine(S1)
                    For K = 1 To N
                        If Ie(K) <> 0 Then
                            S1 = "   *( Z(" & LTrim(Str(K)) & ") ^ (" & Str(C(K)) & ") )"
                            SwK.WriteLine(S1)
                        End If
                    Next K

                End If

                S1 = "   寄与率＝" & Str(H)
                If Kas > 0 Then S1 = S1 + "       特性値ずれ（合計）＝" & Str(Gyp)
                SwK.WriteLine(S1)

                ' Sweeps Y's own pivot, negates the off-diagonal entries and normalizes with
                ' StdDev. Passing Lg=Na keeps StdDev from printing.
                X0 = 1 : Lg = Na : Dy = 0
                Call SweepCalc(X0, Jc, L1, Lg, Nr, Dy, Z)
                For i = L1 To Na
                    For K = L1 To Na
                        If i <> K Then
                            Ab(K, i) = -Ab(K, i)
                        End If
                    Next K
                Next i

                Call StdDev(L1, Lg)

            End If
        End If

    End Sub

    Private Sub RegPrep(ByVal Nn As Integer)
        'Set up data counter values

        Dim L As Integer, Kh As Integer, Jh As Integer, Mh As Integer
        Dim Bv As Single

        ' Appends candidates to Bb after the Ncfact columns already present until Nn columns are
        ' used or enumeration ends with Kfix=1. The position survives between calls in Rkc: kind,
        ' variable index and parameter or second variable. Nk > 1 enumerates the enabled kinds;
        ' otherwise the listed factors K1/K2/Rk3 are taken in order up to Nz.
        If Nk > 1 Then
            If KindFact = 0 Then
                'Only for the underived main variables... prepare for interactions
                Call KindInc()
                If Kfix = 1 Then Exit Sub
            End If

            ' Multiplicative type: each enabled kind is applied to each variable 1..Nxuse.
            If Ntype = 2 Then
                Do
                    KindFact = Rkc(1)
                    It = Rkc(2)
                    If It = Nxuse Then
                        If KindFact = Kn(Ntype) Then
                            Kfix = 1
                        Else
                            Call KindInc()
                        End If
                        If Kfix = 1 Then Exit Sub
                    Else
                        It = It + 1 : Rkc(2) = It : Call FactorInc()
                        If Ncfact = Nn Then Exit Do
                    End If
                Loop

            Else
                Kh = 0

                Do
                    'Linear terms
                    KindFact = Rkc(1) : It = Rkc(2) : Rjt = Rkc(3)

                    ' Kinds 1 and 2: for each parameter 0.5, 1.0, and so on up to Rk3(kind), every
                    ' variable is tried. At parameters other than 1, variables whose values are
                    ' all 0 or 1 are skipped. Example: a column 0, 1, 1, 0 is used only at
                    ' parameter 1.
                    If KindFact < 3 Then
                        Dim Zr As Single
                        Zr = Rk3(KindFact)
                        Do
                            If It = Nxuse Then
                                If Rjt = Zr Then
                                    If KindFact = Kn(Ntype) Then Kfix = 1 Else Call KindInc()
                                    If Kfix = 1 Then Kh = 1
                                    Exit Do
                                Else
                                    'Only if T is included (if KFACT is 1 or 2)
                                    Rjt = Rjt + 0.5 : Rkc(3) = Rjt
                                    It = 0
                                End If
                            Else
                                It = It + 1 : Rkc(2) = It
                                If Rjt = 1 Then
                                    Call FactorInc()
                                    If Ncfact = Nn Then Kh = 1 : Exit Do
                                Else
                                    ' Mh becomes 1 only when every value in the column is 0 or 1.
                                    Mh = 0
                                    For Jh = 1 To Muse
                                        Bv = B(Jh, It) : If Bv <> 0 And Bv <> 1 Then Exit For
                                        If Jh = Muse Then Mh = 1
                                    Next Jh
                                    If Mh = 0 Then
                                        Call FactorInc()
                                        If Ncfact = Nn Then Kh = 1 : Exit Do
                                    End If
                                End If
                            End If
                        Loop

                    ElseIf KindFact < 7 Then
                        ' Kinds 3 to 6 give one candidate per variable.
                        Do
                            If It <> Nxuse Then
                                It = It + 1
                                Rkc(2) = It
                                Call FactorInc()
                                If Ncfact = Nn Then Kh = 1 : Exit Do
                            Else
                                If KindFact = Kn(Ntype) Then Kfix = 1 Else Call KindInc()
                                If Kfix = 1 Then Kh = 1
                                Exit Do
                            End If
                        Loop

                    Else
                        ' Kinds above 6 pair variables, with It as the first and Rjt as the
                        ' second, skipping It = Rjt. For kinds 7 and 9, Rjt restarts at It, so
                        ' only pairs with Rjt > It are made; the other kinds restart at 0 and take
                        ' both orders.
                        Do
                            If Rjt = Nxuse Then
                                If It = Nxuse Then
                                    If KindFact = Kn(Ntype) Then Kfix = 1 Else Call KindInc()
                                    If Kfix = 1 Then Kh = 1
                                    Exit Do
                                Else
                                    It = It + 1
                                    Rkc(2) = It
                                    Rjt = 0
                                    If KindFact = 7 Or KindFact = 9 Then Rjt = It
                                End If
                            Else
                                Rjt = Rjt + 1
                                If It <> Rjt Then
                                    Rkc(3) = Rjt
                                    Call FactorInc()
                                    If Ncfact = Nn Then Kh = 1 : Exit Do
                                End If
                            End If
                        Loop

                    End If

                Loop Until Kh >= 1
            End If
        Else
            'NK=1
            If KindFact = 0 Then Rkc(1) = 0
            ' Takes the listed factors in order; a factor that fails in DataMake is dropped. Kfix
            ' becomes 1 after the Nz-th entry, even if the batch is not full.
            Do
                Kh = Rkc(1) + 1 : Rkc(1) = Kh : KindFact = K1(Kh)
                It = K2(Kh) : Rjt = Rk3(Kh)
                Ncfact = Ncfact + 1
                Call DataMake(L)
                If L = 0 Then
                    Ncfact = Ncfact - 1
                Else
                    K5(Ncfact) = KindFact : K6(Ncfact) = It
                    Rk7(Ncfact) = Rjt
                End If
                If Kh = Nz Then Kfix = 1 : Exit Do
            Loop While Ncfact <> Nn
        End If

    End Sub

    Private Sub RevMatrix(ByVal nvar As Integer)
        'Reverses matrix

        Dim L As Integer, i As Integer, K As Integer
        Dim S As Single, S1 As Single

        ' In-place Gauss-Jordan sweep of each pivot 1..nvar, leaving the inverse in Emat. Example:
        ' [[a,b],[b,d]] becomes [[d,-b],[-b,a]] divided by ad-b². A zero pivot zeroes its row and
        ' column, so that candidate later gets coefficient and contribution 0.
        For L = 1 To nvar

            S = Emat(L, L)

            If S = 0 Then
                For K = 1 To nvar
                    Emat(L, K) = 0 : Emat(K, L) = 0
                Next K
            Else
                For K = 1 To nvar
                    Emat(L, K) = Emat(L, K) / S
                Next K
                For i = 1 To nvar
                    If i <> L Then
                        S1 = Emat(i, L)
                        For K = 1 To nvar
                            If K <> L Then Emat(i, K) = Emat(i, K) - S1 * Emat(L, K)
                        Next K
                    End If
                Next i
                For K = 1 To nvar
                    Emat(K, L) = -Emat(K, L) / S
                Next K
                Emat(L, L) = 1 / S
            End If
        Next L

    End Sub

    Private Sub ResAdjust()
        'Used to reflect the changes in results of the RegCal subroutine (namely the adjustment of external variables)
        'Essentially sizes up the standard arrays to be the amount of values for general regression [Helps to prevent unnecessary
        'memory being utilized... I think. Certainly makes K values less confusing since numbering is adjusted].
        'Could be necessary for compatibility reasons, though.

        ReDim Nvb(Nx)

        Dim i As Integer, k1 As Integer, ic As Integer

        'Some final values needed for regression

        k1 = 0

        ' Packs the factors included in the final pass (Ie ≠ 0) into positions 1..Nfact. Each
        ' variable index becomes the original variable number through Nv, and Nvb flags the
        ' variables used. For kinds above 6, Rl3 gets the second variable's original number, and
        ' for kinds 1 and 2 the parameter. C, D and Ie move with the factors, so C(0) and D(0) are
        ' untouched.
        For i = 1 To N

            If Ie(i) <> 0 Then
                k1 = k1 + 1 : KindFact = K5(i) : L1(k1) = KindFact
                ic = Nv(K6(i)) : Nvb(ic) = 1
                L2(k1) = ic : Rjt = Rk7(i)
                If KindFact < 3 Then
                    Rl3(k1) = Rjt
                ElseIf KindFact > 6 Then   'if interaction or iADRTO,
                    ic = Nv(CInt(Rjt)) : Nvb(ic) = 1 : Rl3(k1) = ic
                End If
                C(k1) = C(i) : D(k1) = D(i) : Ie(k1) = Ie(i)
            End If
        Next i

        Nfact = k1

        ' Ba layout: row 0 holds the constant term (col 4; for Ntype 2 the constant itself, not the
        ' log that C(0) holds) and the coefficient of determination (col 5). Rows 1..Nfact hold
        ' kind, variable, parameter or second variable, coefficient, contribution and entry rank.
        ReDim Ba(Nfact, 6)

        'Final statistics/coefficients have all been determined, produce real output data
        Ba(0, 4) = C(0) : Ba(0, 5) = D(0)
        ' Ba keeps the constant itself for Ntype 2, which FactorOut and EffectCalc log back before
        ' adding terms.
        If Ntype = 2 Then Ba(0, 4) = Exp(C(0))

        For i = 1 To Nfact
            Ba(i, 1) = L1(i) : Ba(i, 2) = L2(i) : Ba(i, 3) = Rl3(i)
            Ba(i, 4) = C(i) : Ba(i, 5) = D(i) : Ba(i, 6) = Ie(i)
        Next i

        Dim Ka1 As Integer, Ka2 As Integer, Ka3 As Integer

        'Reset to account for changes in numbering (don't want to waste memory)
        ' Ie is indexed by variable number from here on, which can exceed its batch size Nn.
        ReDim Ie(Nx)

        ' Ie now flags each original variable used in any factor.
        For Ka1 = 1 To Nfact
            Ka2 = CInt(Ba(Ka1, 1)) : Ka3 = CInt(Ba(Ka1, 2))
            Ie(Ka3) = 1

            If Ntype = 1 And Ka2 > 6 Then
                'if interaction or iADRTO, else nothing changes
                i = CInt(Ba(Ka1, 3)) : Ie(i) = 1
            End If
        Next Ka1

        'Set up other arrays and values (original bit) - largely needed for this part rather than previous part
        ReDim Bm(Nxuse), Bg(Nxuse), Bs(Nxuse), Sg(Nxuse), Dx(Nxuse), Bam(Nxuse), Xmin(Nxuse), Xmax(Nxuse)

        ' After the loop Ka1 is Nfact+1, so Bb gets at least Nfact+2 columns, room for Y at
        ' Nfact+1 in Ycalc, and at least Nxuse for the effect table in EffectCalc.
        ReDim Yz(Muse, Nxuse), Bb(Muse, Max(Ka1 + 1, Nxuse))

        'Put statistics into B
        Call InitSet()

        'Estimate change allowance for input
        KindDx = 0

    End Sub

    ''' <summary>
    ''' Writes the same content as RfileOutU through a VB file number, ten flags to a line.
    ''' </summary>
    Private Sub RfileOutx()
        'Outputs the "rsub file" which gives lots of information essentially

        Dim K1 As Integer, Ic As Integer, S As String, Kf As Integer

        Kf = FreeFile()
        FileOpen(Kf, Fy, OpenMode.Output)
        WriteLine(Kf, Fm)
        WriteLine(Kf, Nx) : K1 = 0 : S = ""

        For Ic = 1 To Nx
            K1 = K1 + 1 : S = S & Str(Nvb(Ic))
            If K1 = 10 Or Ic = Nx Then
                PrintLine(Kf, S) : K1 = 0 : S = ""
            Else
                S = S & ","
            End If
        Next Ic

        S = Str(Kyb) & ", " & Str(Ntype) : PrintLine(Kf, S)
        WriteLine(Kf, M) : K1 = 0 : S = ""

        For Ic = 1 To M
            K1 = K1 + 1 : S = S & Str(Nm(Ic))
            If K1 = 10 Or Ic = M Then
                PrintLine(Kf, S) : K1 = 0 : S = ""
            Else
                S = S & ","
            End If
        Next Ic

        S = Str(Kas) & ", " & Str(Fs) : PrintLine(Kf, S)

        WriteLine(Kf, Nfact)

        If Ntype = 2 Then C(0) = Exp(C(0))
        S = Str(C(0)) & ", " & Str(D(0)) : PrintLine(Kf, S)

        For Ic = 1 To Nfact
            S = Str(L1(Ic)) & ", " & Str(L2(Ic)) & ", " & Str(Rl3(Ic)) & ", " & Str(C(Ic)) & ", " & Str(D(Ic)) & ", " & Str(Ba(Ic, 6)) : PrintLine(Kf, S)
        Next Ic

        FileClose(Kf)

    End Sub

    Private Sub RfileOutU()
        'Like above, but in new method
        'Construct file by writing into file from stream

        Dim Ic As Integer, k1 As Integer, S As String
        Dim SwR As StreamWriter

        S = ""

        ' Writes the subfile Fy in this order: source name, variable count and use flags,
        ' characteristic and type, data-set count and flags, Kas and Fs, factor count, constant
        ' and R², then one line per factor with kind, variable, parameter or second variable,
        ' coefficient, contribution and entry rank. A StreamWriter built from a path replaces any
        ' existing file.
        SwR = New StreamWriter(Fy)
        SwR.WriteLine(Fm)
        SwR.WriteLine(Nx) : k1 = 0

        For Ic = 1 To Nx
            If Ic = 1 Then
                S = Str(Nvb(Ic))
            Else
                S = S & ", " & Str(Nvb(Ic))
            End If

            k1 = k1 + 1
            ' Every tenth flag only adds spaces; all flags stay on one line.
            If k1 = 10 Then S = S & "   " : k1 = 0
        Next Ic
        SwR.WriteLine(S)

        S = Str(Kyb) & ",    " & Str(Ntype)
        SwR.WriteLine(S)
        SwR.WriteLine(M) : k1 = 0

        For Ic = 1 To M
            If Ic = 1 Then
                S = Str(Nm(Ic))
            Else
                S = S & ", " & Str(Nm(Ic))
            End If
            k1 = k1 + 1
            If k1 = 10 Then S = S & "   " : k1 = 0
        Next Ic
        SwR.WriteLine(S)

        S = Str(Kas) & ",    " & Str(Fs)
        SwR.WriteLine(S)

        SwR.WriteLine(Nfact)

        ' C(0) is overwritten in place. ResAdjust has already put the constant itself in Ba(0,4).
        If Ntype = 2 Then C(0) = Exp(C(0))
        S = Str(C(0)) & ", " & Str(D(0))
        SwR.WriteLine(S)

        For Ic = 1 To Nfact
            S = Str(L1(Ic)) & ", " & Str(L2(Ic)) & ", " & Str(Rl3(Ic))
            S = S & ", " & Str(C(Ic)) & ", " & Str(D(Ic)) & ", " & Str(Ba(Ic, 6))
            SwR.WriteLine(S)
        Next Ic

        SwR.Close()

    End Sub


    ''' <summary>
    ''' Adds data set i's value for each of the nb variables, taken from Yz (ik 1) or Bb (ik 2), to
    ''' the running maximum, minimum, sum of absolute values, sum and sum of squares. Data set 1
    ''' starts the maximum and minimum, so calls must begin with i = 1.
    ''' </summary>
    Private Sub SetCalc(ByVal i As Integer, ByVal nb As Integer, ByVal ik As Integer)
        Dim Lg As Integer, Z As Single

        For Lg = 1 To nb

            If ik = 1 Then Z = Yz(i, Lg)
            If ik = 2 Then Z = Bb(i, Lg)
            If i = 1 Then
                Bg(Lg) = Z : Bs(Lg) = Z
            Else
                If Z > Bg(Lg) Then Bg(Lg) = Z
                If Z < Bs(Lg) Then Bs(Lg) = Z
            End If
            Bam(Lg) = Bam(Lg) + Abs(Z)
            Bm(Lg) = Bm(Lg) + Z
            Sg(Lg) = Sg(Lg) + Z * Z
        Next Lg

    End Sub


    Private Sub StatCalc()
        'Statistics, some minimal data management?
        'Also outputs

        Dim S As String, K As Integer, i As Integer
        ' For each used variable and Y, writes the mean, maximum, minimum and sample standard
        ' deviation from one pass of sums. Example: 2, 4, 6 give a mean of 4, a sum of squares of
        ' 56, 56 - 48 = 8, and sd = sqrt(8/2) = 2.
        Dim Vmax As Single, Vmin As Single, xsum As Single, x1 As Single, Z As Single

        SwK.WriteLine("---------------------------------------------------------------------------")
        SwK.WriteLine("変数・特性値の統計値")

        'Creates labels
        S = " 番号" & Space(16) & "平均"
        S = S & Space(11) & "最大"
        S = S & Space(11) & "最小"
        S = S & Space(11) & "標準偏差"
        SwK.WriteLine(S)

        For K = 1 To Nxuse + 1
            Vmin = B(1, K) : Vmax = Vmin : xsum = Vmin
            x1 = Vmin * Vmin
            For i = 2 To Muse
                Z = B(i, K) : xsum = xsum + Z : x1 = x1 + Z * Z
                If Z < Vmin Then Vmin = Z
                If Z > Vmax Then Vmax = Z
            Next i

            'Data mean
            xsum = xsum / Muse
            'Standard deviation in preparation
            x1 = x1 - Muse * xsum * xsum
            ' Rounding can make the deviation sum slightly negative, so it is clamped before the
            ' square root.
            If x1 < 0 Then x1 = 0
            x1 = Sqrt(x1 / (Muse - 1))

            'Sort variables and values, add them to the string
            If K > Nxuse Then
                S = " Y"
            Else
                S = " X(" & LTrim(Str(Nv(K))) & ")"
            End If

            S = S & Space(20 - Len(S)) & Str(xsum)
            S = S & Space(35 - Len(S)) & Str(Vmax)
            S = S & Space(50 - Len(S)) & Str(Vmin)
            S = S & Space(65 - Len(S)) & Str(x1)

            SwK.WriteLine(S)

            'Create arrays of max, min, and std.dev for explanatory
            'Allowable change calculation: 0.6*(standard deviation)
            If K <= Nxuse Then
                ' The base change is 60% of the variable's standard deviation, and the observed
                ' range bounds the evaluation points in EffectCalc. Y's standard deviation sets
                ' the sensitivity thresholds in AveOut.
                Xmin(K) = Vmin : Xmax(K) = Vmax : Dx(K) = 0.6 * x1
            Else
                Ystd = x1
            End If
        Next K

        SwK.WriteLine("注）説明変数の感度計算の基準変化量は標準偏差の６割に設定")

    End Sub

    Private Sub StdDev(ByVal jj As Integer, ByVal lg As Integer)
        Dim i As Integer, K As Integer, S As String, Line1 As String, N1 As Integer, S2 As Single
        Dim ik As Integer
        ' Column 0 gets the square root of each diagonal entry (0 if the entry is negative). Every
        ' entry (i,K) from jj on is divided by both standard deviations, which gives correlations;
        ' a zero standard deviation leaves its row and column undivided. Output is written only
        ' when Kfix > 1 and lg is not Na.
        S = "" : Line1 = "---------------------------------------------------------------------------"
        ik = 0 : If Kfix > 1 And lg <> Na Then
            ik = 1
            SwK.WriteLine(Line1)
            SwK.WriteLine("標準偏差（Ｚ１，Ｚ２，－－－，Ｙの順）")
            N1 = 0 : S = ""
        End If

        For K = jj To Na
            If Ab(K, K) < 0 Then
                Ab(K, 0) = 0
            Else
                Ab(K, 0) = Sqrt(Ab(K, K))
            End If
            If ik <> 0 Then
                S = S & "   " & Str$(Ab(K, 0)) : N1 = N1 + 1
                If N1 = 5 Then SwK.WriteLine(S) : S = "" : N1 = 0
            End If
        Next K

        If N1 <> 0 Then SwK.WriteLine(S)

        For K = jj To Na
            S2 = Ab(K, 0)
            If S2 <> 0 Then
                For i = jj To Na
                    If Ab(i, 0) <> 0 Then Ab(i, K) = Ab(i, K) / S2 / Ab(i, 0)
                Next i
            End If
        Next K

    End Sub


    Private Sub SweepCalc(ByVal ih As Integer, ByRef ik As Integer, ByVal jj As Integer, ByVal lg As Integer, ByRef nr As Integer, ByRef de As Single, ByRef g As Single)
        'Obscure matrix calculation routine.

        Dim K As Integer, i As Integer
        Dim S As Single

        ' Sweeps pivot lg of Ab over rows and columns jj..Na: the pivot row is divided by g, the
        ' other rows are eliminated, the pivot column becomes -value/g, and the pivot becomes 1/g,
        ' so sweeping the same pivot twice restores the matrix. g returns the pivot.
        g = Ab(lg, lg)

        ' A zero pivot is degenerate: its row and column are zeroed and the step is reported as
        ' failed.
        If g = 0 Then
            For K = jj To Na
                Ab(lg, K) = 0 : Ab(K, lg) = 0
            Next K

            ik = -1 : nr = nr - 1 : Exit Sub
        End If

        ' For an entry with Lc on, a pivot below Gs means the candidate is too collinear with the
        ' factors already in.
        If Lc <> 0 And ih <= 0 And g < Gs Then
            ik = -1 : nr = nr - 1 : Exit Sub
        End If

        ' A de of zero turns tracking off. On a removal the pivot is 1/g of the earlier entry, so
        ' multiplying divides that factor back out of de.
        If de <> 0 Then de = de * g

        ' Determinant limit for an entry: 0.1^(nr-1), for example 0.01 when nr is 3. On rejection
        ' de is restored before returning.
        If Lc <> 0 And ih <= 0 And nr > 1 And de < 0.1 ^ (nr - 1) Then
            de = de / g : ik = -1 : nr = nr - 1 : Exit Sub
        Else

            For K = jj To Na
                Ab(lg, K) = Ab(lg, K) / g
            Next K

            For K = jj To Na
                If lg <> K Then
                    S = Ab(lg, K)
                    For i = jj To Na
                        If i <> lg Then
                            Ab(i, K) = Ab(i, K) - S * Ab(i, lg)
                        End If
                    Next i
                End If
            Next K

            For K = jj To Na
                Ab(K, lg) = -Ab(K, lg) / g
            Next K

            Ab(lg, lg) = 1 / g
        End If

    End Sub

    Private Sub TakePost(ByVal ih As Integer, ByVal lg As Integer, ByRef nr As Integer, ByRef dh As Single, ByRef dhf As Single, ByRef g As Single, ByRef h As Single, ByRef hb As Single)
        Dim S As String

        ' hb receives the current R², which RegCal uses as the base for the next increment. On an
        ' entry the factor's rank is recorded, and dhf keeps the largest increment seen. When Kfix
        ' > 1, the increment is also stored in D(lg) and printed with the pivot.
        hb = h

        If ih <= 0 Then
            Ie(lg) = nr : If nr = 1 Or dh > dhf Then dhf = dh
        End If

        If Kfix > 1 Then
            D(lg) = dh
            S = "  Z(" & LTrim(Str(lg)) & ")       寄与率の増分＝" & Str(dh)
            S = S + "       掃出しカナメ＝" & Str(g)

            SwK.WriteLine(S)
        End If

    End Sub

    Private Sub Ycalc()
        'Determine y values... compile b file

        Dim Nx1 As Integer, Ie As Integer, k2 As Integer
        Dim Zr As Single

        'Set up x matrix accordingly
        Label2.Text = "特性値　計算中！"

        ' Puts each final factor's values into Bb columns 1..Nfact and builds Yz through
        ' FactorSet, which reads the shared KindFact, It and Rjt set here. The measured Y then
        ' goes into column Nfact+1, where FactorOut reads it.
        For Ie = 1 To Nfact
            KindFact = Ba(Ie, 1) : It = Ba(Ie, 2) : Rjt = Ba(Ie, 3)
            Zr = Ba(Ie, 4)
            Call FactorSet(Ie, Zr)
        Next Ie

        k2 = Nxuse + 1
        For Nx1 = 1 To Muse
            Bb(Nx1, Nfact + 1) = B(Nx1, k2)
        Next Nx1

        Call FactorOut()

    End Sub

End Class
