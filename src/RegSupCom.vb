' Holds the program's shared state as public module variables and arrays, and the routines that
' load and save the regression data file, evaluate fitted objective functions and keep small
' settings files under DirOpen. DfileInput or DfileInputU fills Title, Nx, Ny, M, Xdata and Ydata,
' and DfileOut or DfileOutU writes them back in a layout those readers accept. VarUse builds the
' Nv/Nrv index maps that EvalCalc, EvalOutx and EvalOutU rely on, so it must run first. EvalCalc
' reads each term from Be and computes it through DataMake1, which in turn reads the globals
' Ntype, KindFact and Rjt and calls PowerCheck. These routines pass state through the module
' variables rather than through arguments, so the order of calls matters.
Option Strict On

Module RegSupCom
    Public ArrText As New ArrayList
    ''' <summary>
    ''' UFileA slot 0 holds a newly chosen file name and slots 1 to 6 hold the recent-file list kept
    ''' by UFileAddA, UseFileAIn and UseFileAOut; Ka is the label table filled by FactorDef.
    ''' </summary>
    Public UFileA(6) As String, Cr As String, Dhs As Single, DirOpen As String, Fcalc As String, Fm As String,
           Fs As Single, Gs As Single, Gusem As Single, Fy As String, Ka(2, 13) As String, Kn(2) As Integer,
           Nd As Integer
    Public Rjt As Single,
           Title As String, Yl As Single, Ystd As Single, Yu As Single
    Public Const Nzmax As Integer = 20
    Public Fyset() As String,
           Nk As Integer
    Public Ab(,) As Single, B(,) As Single, Ba(,) As Single, Bam() As Single, Bb(,) As Single, Bg() As Single, Bm() As Single,
           Bs() As Single, Emat(,) As Single, VarMin() As Single, VarMax() As Single, Xap(,) As Single
    ''' <summary>
    ''' As EvalCalc reads it, Be(k, 0, 4) is objective k's constant term, and for term i, Be(k, i,
    ''' 1) is the term kind, (k, i, 2) the X number, (k, i, 3) the exponent or, for kinds above 6,
    ''' the second X number, and (k, i, 4) the coefficient.
    ''' </summary>
    Public Be(,,) As Single, Xdata(,) As Single, Xl() As Single, Xm() As Single, Xmax() As Single, Xmin() As Single,
           Xu() As Single, Yz(,) As Single, Ydata(,) As Single, Ymin() As Single, Ymax() As Single, Yuse() As Single
    Public Dx() As Single, Dxmin() As Single, Fv() As Single
    Public C() As Single, D() As Single
    Public Ge() As Single, Sg() As Single, Xuse() As Single, Yusem() As Single, Rkc() As Single
    Public Rl3() As Single, Rk3() As Single, Rk7() As Single
    Public Ie() As Integer, K1() As Integer, K2() As Integer, K5() As Integer, L1() As Integer, L2() As Integer
    Public K6() As Integer, Kyt() As Integer, Nm() As Integer
    ''' <summary>
    ''' Nv maps a used-variable position to its original X number and Nrv maps back; both are filled
    ''' by VarUse from the Ie flags.
    ''' </summary>
    Public Nv() As Integer, Nrv() As Integer, Nvb() As Integer, Nvy() As Integer, Nsky() As Integer
    Public M As Integer, Muse As Integer, N As Integer, Na As Integer,
           Ncfact As Integer, Nfact As Integer, Ni As Integer, Nn As Integer,
           Ns As Integer, Ntype As Integer, Nx As Integer, Nxuse As Integer, Ny As Integer, Nyuse As Integer, Nz As Integer
    Public KindFact As Integer, KindMod As Integer, It As Integer, KdataBackup As Integer,
           KdataChange As Integer, KindCalc As Integer, KindDx As Integer, KindEval As Integer,
           Kfile As Integer, KfileOK As Integer, Kas As Integer, Kcl As Integer, Kfix As Integer, Kxg As Integer, Kxp As Integer, Kyb As Integer, Kyr As Integer, Kz As Integer
    Public Lc As Integer, Msc As Integer, Imdata As Integer, InOut As Integer, Ixdata As Integer, KnewUFileA As Integer
    Public Timst As DateTime

    ''' <summary>
    ''' Computes one transformed term value z from xi and xj for the current Ntype and KindFact,
    ''' setting kh to 1 on success and 0 when the value is undefined or would grow too large. Growth
    ''' is tested on natural logs against gmax = 38 before computing, so any accepted magnitude
    ''' stays below e^38, about 3.2e16.
    ''' </summary>
    Public Sub DataMake1(ByRef kh As Integer, ByVal xi As Single, ByVal xj As Single, ByRef z As Single)
        Dim ic As Integer
        Dim g As Single
        Dim gmax As Single
        Dim t As Single
        Dim t1 As Single
        ' kh starts at 1, so any path that leaves the Select without failing counts as success,
        ' including a kind with no matching case, which leaves z as passed in.
        kh = 1
        gmax = 38.0!
        Select Case Ntype
            Case 1
                Select Case KindFact
                    Case 1      'X(i)^p
                        ' A zero base gives 0 without reaching PowerCheck, which would take the
                        ' log of zero.
                        If xi = 0 Then
                            z = 0 : Exit Sub
                        End If
                        ' PowerCheck reads the global Rjt: ic = 0 means an integral exponent and z
                        ' already holds xi^Rjt, so the jump skips the ^ operator. A negative base
                        ' is accepted only on that path, e.g. xi = -2, Rjt = 3 gives z = -8, while
                        ' xi = -2, Rjt = 2.5 gives ic = 1 and kh = 0.
                        Call PowerCheck(ic, xi, z)
                        If ic = 0 Then GoTo label2
                        If ic < 0 Or xi < 0 Then
                            kh = 0 : Exit Sub
                        End If
                        z = CType(xi ^ Rjt, Single)
                    Case 2      '1/X(i)^p
                        If xi = 0 Then
                            kh = 0 : Exit Sub
                        End If
                        Call PowerCheck(ic, xi, z)
                        ' For the reciprocal kind, the integral result from PowerCheck is inverted
                        ' directly, e.g. xi = 2, Rjt = 3 gives z = 1/8.
                        If ic = 0 Then
                            z = 1 / z : Exit Sub
                        End If
                        If ic < 0 Or xi < 0 Then
                            kh = 0 : Exit Sub
                        End If
                        z = CType(1.0! / xi ^ Rjt, Single)
                    Case 3      'LN(X(i))
                        If xi <= 0.0! Then
                            kh = 0 : Exit Sub
                        End If
                        z = CType(Math.Log(xi), Single)
                    Case 4      '1/LN(X(i))
                        ' xi = 1 is rejected because ln(1) = 0 would make the reciprocal divide by
                        ' zero.
                        If xi <= 0.0! Or xi = 1.0! Then
                            kh = 0 : Exit Sub
                        End If
                        z = CType(1.0! / Math.Log(xi), Single)
                    Case 5      'EXP(X(i))
                        ' Limiting |xi| to 38 keeps Exp(xi) between e^-38 and e^38.
                        If gmax < Math.Abs(xi) Then
                            kh = 0 : Exit Sub
                        End If
                        z = CType(Math.Exp(xi), Single)
                    Case 6      '1/EXP(X(i))
                        If gmax < Math.Abs(xi) Then
                            kh = 0 : Exit Sub
                        End If
                        z = CType(1.0! / Math.Exp(xi), Single)
                    Case 7      'X(i)*X(j)
                        If xi = 0.0! Or xj = 0.0! Then
                            z = 0 : Exit Sub
                        End If
                        ' The sum of the log magnitudes is ln|xi*xj|, so the overflow check runs
                        ' before multiplying; e.g. xi = xj = 1e10 gives g ≈ 46.05 > 38 and the
                        ' term is rejected.
                        g = CType(Math.Log(Math.Abs(xi)) + Math.Log(Math.Abs(xj)), Single)
                        If gmax < g Then
                            kh = 0 : Exit Sub
                        End If
                        z = xi * xj
                    Case 8      'X(i)/X(j)
                        If xj = 0.0! Then
                            kh = 0 : Exit Sub
                        End If
                        If xi = 0.0! Then
                            z = 0 : Exit Sub
                        End If
                        ' Only growth is limited here; a quotient tending to zero passes the
                        ' check.
                        g = CType(Math.Log(Math.Abs(xi)) - Math.Log(Math.Abs(xj)), Single)
                        If gmax < g Then
                            kh = 0 : Exit Sub
                        End If
                        z = xi / xj
                    Case 9      '1/(X(i)*X(j))
                        If xi = 0.0! Or xj = 0.0! Then
                            kh = 0 : Exit Sub
                        End If
                        g = CType(-Math.Log(Math.Abs(xi)) - Math.Log(Math.Abs(xj)), Single)
                        If gmax < g Then
                            kh = 0 : Exit Sub
                        End If
                        z = 1.0! / xi / xj
                    Case 10        'X(I)^2*X(J)
                        If xi = 0.0! Or xj = 0.0! Then
                            z = 0 : Exit Sub
                        End If
                        ' The square alone is checked first, then the full product xi^2*xj on the
                        ' next test.
                        g = CType(2.0! * Math.Log(Math.Abs(xi)), Single)
                        If gmax < g Then
                            kh = 0 : Exit Sub
                        End If
                        If gmax < g + Math.Log(Math.Abs(xj)) Then
                            kh = 0 : Exit Sub
                        End If
                        z = CType(xi ^ 2.0! * xj, Single)
                    Case 11        'X(I)^2/X(J)
                        If xj = 0.0! Then
                            kh = 0 : Exit Sub
                        End If
                        If xi = 0.0! Then
                            z = 0 : Exit Sub
                        End If
                        g = CType(2.0! * Math.Log(Math.Abs(xi)), Single)
                        If gmax < g Then
                            kh = 0 : Exit Sub
                        End If
                        If gmax < g - Math.Log(Math.Abs(xj)) Then
                            kh = 0 : Exit Sub
                        End If
                        z = CType(xi ^ 2.0! / xj, Single)
                    Case 12       'X(j)/X(i)^2
                        If xi = 0.0! Then
                            kh = 0 : Exit Sub
                        End If
                        If xj = 0.0! Then
                            z = 0 : Exit Sub
                        End If
                        ' t1 is ln|xj/xi| and t1 - t is ln|xj/xi^2|; e.g. xi = 1e-10, xj = 1 gives
                        ' t ≈ -23.03, t1 ≈ 23.03 and t1 - t ≈ 46.05, so kh = 0.
                        t = CType(Math.Log(Math.Abs(xi)), Single)
                        t1 = CType(Math.Log(Math.Abs(xj)) - t, Single)
                        If gmax < t1 Then
                            kh = 0 : Exit Sub
                        End If
                        If gmax < t1 - t Then
                            kh = 0 : Exit Sub
                        End If
                        z = xj / xi / xi

                    Case 13   '1/(X(I)^2*X(J))
                        If xi = 0.0! Or xj = 0.0! Then
                            kh = 0 : Exit Sub
                        End If
                        ' g is ln(1/xi^2) and the next test adds -ln|xj|, giving the log of the
                        ' full reciprocal.
                        g = CType(-2.0! * Math.Log(Math.Abs(xi)), Single)
                        If gmax < g Then
                            kh = 0 : Exit Sub
                        End If
                        If gmax < g - Math.Log(Math.Abs(xj)) Then
                            kh = 0 : Exit Sub
                        End If
                        z = 1.0! / xi / xi / xj
                End Select
            ' For the log model, kind 1 yields ln(xi) (needs xi > 0), kind 2 yields ln(ln(xi))
            ' (needs xi > 1) and kind 3 passes xi through.
            Case 2      'ln(y)=a0+x1*ln(x1)+x2*ln(x2)+x1^2*ln(x1)+
                        'x2^2*ln(x2)+x1*x2*ln(x1)+x1*x2^2*ln(x2)+
                        'x1^2*x2*ln(x1)+x1^2*x2^2+....
                Select Case KindFact
                    Case 1  'X(i)^p
                        If xi <= 0.0! Then
                            kh = 0 : Exit Sub
                        End If
                        z = CType(Math.Log(xi), Single)
                    Case 2  'ln(X(i))
                        If xi <= 1.0! Then
                            kh = 0 : Exit Sub
                        End If
                        z = CType(Math.Log(Math.Log(xi)), Single)
                    Case 3  'X(i)
                        z = xi
                End Select
        End Select
label2:
    End Sub

    ''' <summary>
    ''' Reads a data file in Visual Basic sequential Input format, returning the file number in ii.
    ''' Two layouts are accepted: a labelled one, whose first item is the program label followed by
    ''' the program name, and an older one whose first item is the title. Each data row gives Nx X
    ''' values and then Ny Y values. A wrong program name shows a message and closes the file,
    ''' leaving the earlier data in place.
    ''' </summary>
    Public Sub DfileInput(ByVal fxx As String, ByRef ii As Integer)
        Dim fyy As String, i As Integer, j As Integer, k As Integer
        Dim kcons As Integer
        fyy = ""
        ii = FreeFile()
        FileOpen(ii, fxx, OpenMode.Input)
        Input(ii, fyy)
        If fyy = "プログラム名" Then
            Input(ii, fyy)
            If fyy <> "RegSuper" Then
                fyy = "データファイルが違います！"
                MsgBox(fyy, MsgBoxStyle.OkOnly, "データエラー")
                FileClose(ii) : Exit Sub
            End If
            Input(ii, Title)
        Else
            Title = fyy
        End If
        Input(ii, fyy)
        ' In the labelled layout each count follows its own label item; in the unlabelled one the
        ' item just read is Nx itself and the next two items are Ny and M.
        If fyy = "説明変数(X)の数" Then
            kcons = 1
            Input(ii, Nx) : Input(ii, fyy) : Input(ii, Ny) : Input(ii, fyy) : Input(ii, M)
        Else
            kcons = 0
            Nx = CType(Val(fyy), Integer) : Input(ii, Ny) : Input(ii, M)
        End If
        ' Rows and columns are used from 1, so row 0 and column 0 of both arrays stay unused.
        ReDim Xdata(M, Nx)
        ReDim Ydata(M, Ny)
        If kcons > 0 Then
            ' Skips the column-header item that DfileOut writes as one quoted string.
            Input(ii, fyy)
            For i = 1 To M
                ' The row number leads each labelled row and is read into k only to step past it.
                Input(ii, k)
                For j = 1 To Nx
                    Input(ii, Xdata(i, j))
                Next j
                For j = 1 To Ny
                    Input(ii, Ydata(i, j))
                Next j
            Next i
        Else
            For i = 1 To M
                For j = 1 To Nx
                    Input(ii, Xdata(i, j))
                Next j
                For j = 1 To Ny
                    Input(ii, Ydata(i, j))
                Next j
            Next i
        End If
        FileClose(ii)
    End Sub
    ''' <summary>
    ''' Reads the comma-separated text layout written by DfileOutU through a StreamReader, which
    ''' defaults to UTF-8. The first line must hold the program label and program name, then come a
    ''' title line, three "label,value" count lines and a header line. Each data row is then split
    ''' so that field 0 is the row number, fields 1..Nx are X and fields Nx+1..Nx+Ny are Y.
    ''' </summary>
    Public Sub DfileInputU(ByVal fxx As String)
        Dim i As Integer, j As Integer
        Dim sr As New IO.StreamReader(fxx)
        Dim aryTxt() As String = sr.ReadLine().Split(","c)
        If aryTxt(0) <> "プログラム名" Then
            MsgBox("本ソフトのUTF-8データファイルとは違います！", MsgBoxStyle.OkOnly, "データエラー")
            sr.Close() : Exit Sub
        End If
        If aryTxt(1) <> "RegSuper" Then
            MsgBox("データファイルが違います！", MsgBoxStyle.OkOnly, "データエラー")
            sr.Close() : Exit Sub
        End If
        ' The title is taken as the whole line, so commas in it are kept.
        Title = sr.ReadLine()
        aryTxt = sr.ReadLine().Split(","c)
        Nx = CInt(aryTxt(1))
        aryTxt = sr.ReadLine().Split(","c)
        Ny = CInt(aryTxt(1))
        aryTxt = sr.ReadLine().Split(","c)
        M = CInt(aryTxt(1))
        ReDim Xdata(M, Nx)
        ReDim Ydata(M, Ny)
        ' The column-header line is read and discarded.
        sr.ReadLine()
        For i = 1 To M
            aryTxt = sr.ReadLine().Split(","c)
            For j = 1 To Nx
                Xdata(i, j) = CSng(aryTxt(j))
            Next j
            For j = 1 To Ny
                Ydata(i, j) = CSng(aryTxt(Nx + j))
            Next j
        Next i
        sr.Close()
    End Sub

    ''' <summary>
    ''' Writes the labelled layout that DfileInput reads through its labelled branch. WriteLine
    ''' quotes each string and separates items with commas, so the header line goes out as one
    ''' quoted item. The data rows are written unquoted with PrintLine, which Input can parse as
    ''' comma-separated numbers.
    ''' </summary>
    Public Sub DfileOut(ByVal fxx As String)
        Dim fmsg As String, ii As Integer, i As Integer, j As Integer
        Dim chead As String
        ii = FreeFile()
        FileOpen(ii, fxx, OpenMode.Output)
        WriteLine(ii, "プログラム名", "RegSuper")
        WriteLine(ii, Title)
        WriteLine(ii, "説明変数(X)の数", Nx)
        WriteLine(ii, "特性値(Y)の数", Ny)
        WriteLine(ii, "データ組の数", M)
        ' The header joins its names with an ideographic comma rather than ",", so it stays one
        ' item for the readers.
        chead = "＜組番号" 'SNo
        For j = 1 To Nx
            chead = chead & "、X" & LTrim(Str(j))
        Next j
        For j = 1 To Ny
            chead = chead & "、Y" & LTrim(Str(j))
        Next j
        chead = chead & "＞"
        WriteLine(ii, chead)
        For i = 1 To M
            ' Str gives a leading space for non-negative numbers and always uses "." as the
            ' decimal point, so the numbers read back the same under any locale.
            fmsg = Str(i)
            For j = 1 To Nx
                fmsg = fmsg & ",  " & Str(Xdata(i, j))
            Next j
            For j = 1 To Ny
                fmsg = fmsg & ",  " & Str(Ydata(i, j))
            Next j
            PrintLine(ii, fmsg)
        Next i
        FileClose(ii)
        fmsg = "データをファイルへ保存しました。"
        MsgBox(fmsg, MsgBoxStyle.OkOnly, "ファイル保存完了")
    End Sub
    ''' <summary>
    ''' Writes the same content as DfileOut, but as plain lines for DfileInputU. Each count line is
    ''' "label, value", with the leading space from Str, which CInt accepts on reading. Each data
    ''' row starts with its row number, matching the 1-based field positions DfileInputU uses.
    ''' </summary>
    Public Sub DfileOutU(ByVal fxx As String)
        Dim fmsg As String, i As Integer, j As Integer
        Dim sw As New IO.StreamWriter(fxx)
        fmsg = "プログラム名,RegSuper"
        sw.WriteLine(fmsg)
        sw.WriteLine(Title)
        fmsg = "説明変数(X)の数," & Str(Nx)
        sw.WriteLine(fmsg)
        fmsg = "特性値(Y)の数," & Str(Ny)
        sw.WriteLine(fmsg)
        fmsg = "データ組の数," & Str(M)
        sw.WriteLine(fmsg)
        fmsg = "＜組番号"
        For j = 1 To Nx
            fmsg = fmsg & "、X" & LTrim(Str(j))
        Next j
        For j = 1 To Ny
            fmsg = fmsg & "、Y" & LTrim(Str(j))
        Next j
        fmsg = fmsg & "＞"
        sw.WriteLine(fmsg)
        For i = 1 To M
            fmsg = Str(i)
            For j = 1 To Nx
                fmsg = fmsg & ",  " & Str(Xdata(i, j))
            Next j
            For j = 1 To Ny
                fmsg = fmsg & ",  " & Str(Ydata(i, j))
            Next j
            sw.WriteLine(fmsg)
        Next i
        sw.Close()
        fmsg = "データをファイルへ保存しました。"
        MsgBox(fmsg, MsgBoxStyle.OkOnly, "ファイル保存完了")
    End Sub

    ''' <summary>
    ''' Evaluates every used objective at the current Xuse point and returns the Ge-weighted sum in
    ''' guse, storing each raw prediction in Yuse. For Ntype 2 the terms are summed in log space
    ''' from ln of the constant and then exponentiated. When Kyr &gt; 0, a prediction outside [Ymin,
    ''' Ymax] adds a penalty whose sign hurts the search direction given by kindb.
    ''' </summary>
    Public Sub EvalCalc(ByVal kindb As Integer, ByRef guse As Single)
        Dim i As Integer, id As Integer, k As Integer, z As Integer, _
          gx As Single, gy As Single, yy As Single, xx As Single, xy As Single, _
          ss As Single
        guse = 0.0!
        For k = 1 To Nyuse 'k番目の目的関数
            id = Nsky(k)
            ' This assigns the module-level Ntype before the constant term reads it, and the loop
            ' leaves KindFact, It and Rjt holding the last term's values, so callers see them
            ' changed after EvalCalc.
            Ntype = Kyt(k)
            gy = Be(k, 0, 4)
            If Ntype = 2 Then gy = CType(Math.Log(gy), Single) 'ln(y)=a0+x1*ln(x1)+x2*ln(x2)+...
            For i = 1 To id 'i番目の特性項目
                KindFact = CType(Be(k, i, 1), Integer)  '特性項目の種類
                It = CType(Be(k, i, 2), Integer) '特性項目を構成する説明変数の番号
                Rjt = Be(k, i, 3) '特性項目の関数の指数
                gx = Be(k, i, 4) '係数
                ' The stored X number is mapped through Nrv to its position in Xuse, so VarUse
                ' must have run for the current Ie flags.
                It = Nrv(It)
                xx = Xuse(It)
                ' Kinds above 6 combine two variables, and their Be slot 3 holds the second X
                ' number, which is mapped the same way. For kinds 1 to 6, xy keeps its earlier
                ' value but DataMake1 does not read it.
                If KindFact > 6 Then
                    Rjt = Nrv(CType(Rjt, Integer))
                    xy = Xuse(CType(Rjt, Integer))
                End If 'x(i), x(j)
                ' z here receives DataMake1's success flag, so a term whose value is undefined or
                ' too large is dropped from the sum.
                Call DataMake1(z, xx, xy, yy)
                If z > 0 Then gy = gy + gx * yy
            Next i
            If Ntype = 2 Then gy = CType(Math.Exp(gy), Single)
            ' Yuse stores the prediction before any range penalty is applied.
            Yuse(k) = gy
            guse = guse + Ge(k) * gy
            If Kyr > 0 Then
                'for range of objective function
                ss = gy - Ymin(k) : yy = Ymax(k) - gy
                If ss < 0.0! Or yy < 0.0! Then
                    If yy < ss Then ss = yy
                    gy = 10.0! * Ge(k) * ss
                    Select Case kindb
                        Case 1      '最大化の場合
                            If gy > 0.0! Then gy = -gy
                        Case 2      '最小化の場合
                            If gy < 0.0! Then gy = -gy
                    End Select
                    guse = guse + gy
                End If
            End If
        Next k
    End Sub
    ''' <summary>
    ''' Writes one evaluation block to the file already open as file number Kfile, four entries per
    ''' line. X values are labelled with their original numbers through Nv and Y values through Nvy,
    ''' and the Y values come from Yusem, not Yuse.
    ''' </summary>
    Public Sub EvalOutx(ByVal guse As Single)
        Dim fmsg As String, j As Integer, k As Integer, ks As Integer
        WriteLine(Kfile, "----------------------------------------------")
        WriteLine(Kfile, "評価値＝", guse)
        ks = 0 : fmsg = ""
        For j = 1 To Nxuse
            k = Nv(j)
            fmsg = fmsg & "   X(" & LTrim(Str(k)) & ")=" & Str(Xuse(j))
            ks = ks + 1
            If ks = 4 Then
                WriteLine(Kfile, fmsg) : ks = 0 : fmsg = ""
            End If
        Next j
        If ks > 0 Then
            WriteLine(Kfile, fmsg)
        End If
        ks = 0 : fmsg = ""
        For j = 1 To Nyuse
            fmsg = fmsg & "   Y(" & LTrim(Str(Nvy(j))) & ")=" & Str(Yusem(j))
            ks = ks + 1
            If ks = 4 Then
                WriteLine(Kfile, fmsg) : ks = 0 : fmsg = ""
            End If
        Next
        If ks > 0 Then
            WriteLine(Kfile, fmsg)
        End If
    End Sub
    ''' <summary>
    ''' Writes the same block as EvalOutx to an open StreamWriter, one "label, value" pair per line.
    ''' </summary>
    Public Sub EvalOutU(ByVal sw As IO.StreamWriter, ByVal guse As Single)
        Dim fmsg As String, j As Integer, k As Integer
        sw.WriteLine("----------------------------------------------")
        fmsg = "評価値" & ",  " & Str(guse)
        sw.WriteLine(fmsg)
        For j = 1 To Nxuse
            k = Nv(j)
            fmsg = "   X(" & LTrim(Str(k)) & ")" & ",  " & Str(Xuse(j))
            sw.WriteLine(fmsg)
        Next j
        For j = 1 To Nyuse
            fmsg = "   Y(" & LTrim(Str(Nvy(j))) & ")" & ",  " & Str(Yusem(j))
            sw.WriteLine(fmsg)
        Next
    End Sub

    ''' <summary>
    ''' Row 1 of Ka holds the 13 term-kind labels for Ntype 1 and row 2 the three labels for the log
    ''' model.
    ''' </summary>
    Public Sub FactorDef()
        Ka(1, 1) = "(1) X(I)^P "
        Ka(1, 2) = "(2) 1/(X(I)^P)"
        Ka(1, 3) = "(3) LN(X(I))"
        Ka(1, 4) = "(4) 1/LN(X(I))"
        Ka(1, 5) = "(5) EXP(X(I))"
        Ka(1, 6) = "(6) 1/EXP(X(I))"
        Ka(1, 7) = "(7) X(I)*X(J)"
        Ka(1, 8) = "(8) X(I)/X(J)"
        Ka(1, 9) = "(9) 1/(X(I)*X(J))"
        Ka(1, 10) = "(10) X(I)^2*X(J)"
        Ka(1, 11) = "(11) X(I)^2/X(J)"
        Ka(1, 12) = "(12) X(J)/X(I)^2"
        Ka(1, 13) = "(13) 1/(X(I)^2*X(J))"
        Ka(2, 1) = "(1) X(I)"
        Ka(2, 2) = "(2) LN(X(I)"
        Ka(2, 3) = "(3) EXP(X(I))"
    End Sub

    ''' <summary>
    ''' Builds the display text of one term into a. For kinds 7 to 13, rjtb carries the second X
    ''' number rather than an exponent; e.g. ntypeb = 1, ii = 8, itb = 2, rjtb = 5 gives "
    ''' X(2)/X(5)". Kind 12 puts the second variable first, matching DataMake1's xj/xi^2. An ii with
    ''' no matching case leaves a unchanged.
    ''' </summary>
    Public Sub FactorType(ByRef a As String, ByVal ntypeb As Integer, ByVal ii As Integer, _
                  ByVal itb As Integer, ByVal rjtb As Single)
        Dim ita As String = LTrim(Str(itb))
        Dim rjta As String = LTrim(Str(rjtb))
        If ntypeb = 1 Then
            Select Case ii
                Case 1     'X(i)^p
                    a = " X(" & ita & ")^" & rjta
                Case 2
                    a = " 1/(X(" & ita & ")^" & rjta & ")"
                Case 3
                    a = " LN(X(" & ita & "))"
                Case 4
                    a = " 1/LN(X(" & ita & "))"
                Case 5
                    a = " EXP(X(" & ita & "))"
                Case 6
                    a = " 1/EXP(X(" & ita & "))"
                Case 7
                    a = " X(" & ita & ")*X(" & rjta & ")"
                Case 8
                    a = " X(" & ita & ")/X(" & rjta & ")"
                Case 9
                    a = " 1/(X(" & ita & ")*X(" & rjta & "))"
                Case 10
                    a = " X(" & ita & ")^2*X(" & rjta & ")"
                Case 11
                    a = " X(" & ita & ")^2/X(" & rjta & ")"
                Case 12
                    a = " X(" & rjta & ")/X(" & ita & ")^2"
                Case 13
                    a = " 1/(X(" & ita & ")^2*X(" & rjta & "))"
            End Select
        Else
            Select Case ii
                Case 1
                    a = " X(" & ita & ")"
                Case 2
                    a = " LN(X(" & ita & "))"
                Case 3
                    a = " EXP(X(" & ita & "))"
            End Select
        End If

    End Sub
    ''' <summary>
    ''' Cuts the name at its first dot, wherever it is; e.g. "run.1.csv" gives "run", and a name
    ''' with no dot is returned whole.
    ''' </summary>
    Public Sub FileName(ByVal fxx As String, ByRef fxb As String)
        Dim ic As Integer
        ic = InStr(fxx, ".")
        If ic > 0 Then
            fxb = Left(fxx, ic - 1)
        Else
            fxb = fxx
        End If
    End Sub

    Public Sub InputCheck(ByRef ic As Integer, ByVal num As Integer, ByVal kindvar As Integer)
        'ic=0 このまま続行
        'ic=1  エラー項目無し（１より小さい）
        'ic=2  エラー説明変数の数が１
        'ic=3  エラー説明変数の数がオーバー 
        ic = 0
        ' kindvar 1 is checked against Nx and any other kindvar against Ny for the over-limit
        ' case; num = 1 is an error only when the matching count is also 1.
        If num < 1 Then
            ic = 1
        ElseIf num = 1 Then
            If (kindvar = 1 And Nx = 1) Or (kindvar = 2 And Ny = 1) Then
                ic = 2
            End If
        Else
            If kindvar = 1 Then
                If num > Nx Then ic = 3
            Else
                If num > Ny Then ic = 3
            End If
        End If
    End Sub

    ''' <summary>
    ''' Counts the data rows whose Nm flag is positive; Nm must have at least M + 1 elements.
    ''' </summary>
    Public Sub MsetUse()
        Dim i As Integer
        Muse = 0
        For i = 1 To M
            If Nm(i) > 0 Then Muse = Muse + 1
        Next i
    End Sub

    Public Sub OptFileIn()
        Dim fxx As String
        fxx = DirOpen & "\RegSupMenu.tmp"
        Try
            Dim sr As New IO.StreamReader(fxx)
            ' Val yields 0 for a non-numeric line. A missing or unreadable file is ignored by the
            ' empty Catch, leaving KdataBackup as it was.
            KdataBackup = CType(Val(sr.ReadLine()), Integer)
            sr.Close()
        Catch
        End Try
    End Sub

    Public Sub OptFileOut()
        Dim fxx As String
        fxx = DirOpen & "\RegSupMenu.tmp"
        ' There is no Try here, so a failure to create the file raises to the caller.
        Dim sw As New IO.StreamWriter(fxx)
        sw.WriteLine(KdataBackup)
        sw.Close()
    End Sub

    ''' <summary>
    ''' Uses the global Rjt as the exponent. ic = -1 when |xi|^Rjt would exceed e^38, and ic = 1
    ''' when Rjt has a nonzero first decimal digit (e.g. 2.5 gives 25 Mod 10 = 5). Otherwise ic = 0
    ''' and z is built by repeated multiplication, so negative bases are handled; e.g. Rjt = 3, xi =
    ''' 2 gives z = 8.
    ''' </summary>
    Public Sub PowerCheck(ByRef ic As Integer, ByVal xi As Single, ByRef z As Single)
        If Rjt * Math.Log(Math.Abs(xi)) > 38.0! Then
            ic = -1 : Exit Sub
        End If
        If CType(Rjt * 10.0! Mod 10.0!, Integer) > 0 Then
            ic = 1 : Exit Sub
        End If
        ic = 0 : z = 1.0!
        For i = 1 To CType(Rjt, Integer)
            z = z * xi
        Next i
    End Sub

    ''' <summary>
    ''' Checks the result file named by Fy against the loaded data, returning ir = 0 when it
    ''' matches. ir = -1 means the file's own listed counts disagree, and 1, 2 or 3 mean a different
    ''' data file name, an objective number above Ny, or a different Nx, in that order of priority.
    ''' The header is read line by line in a fixed order: data file name, Nx, a list of Nx items,
    ''' "objective,k", M, a list of M items, the first data row and Ny.
    ''' </summary>
    Public Sub RfileCheck(ByRef ir As Integer)
        Dim n1 As Integer, k As Integer, n3 As Integer, fmsg As String, fxx As String = "", i As Integer
        ir = 0
        Dim sr As New IO.StreamReader(Fy)
        fxx = sr.ReadLine()
        n3 = CType(sr.ReadLine(), Integer)  'Nx
        fmsg = sr.ReadLine()
        Dim aryTxt() As String = fmsg.Split(","c)
        If aryTxt.Length <> n3 Then
            fmsg = "説明変数の数が違います！"
            MsgBox(fmsg, MsgBoxStyle.OkOnly, "データエラー")
            ir = -1 : sr.Close() : Exit Sub
        End If
        fmsg = sr.ReadLine()
        aryTxt = fmsg.Split(","c)
        n1 = CType(aryTxt(0), Integer)  'kobj
        k = CType(aryTxt(1), Integer)
        i = CType(sr.ReadLine(), Integer)  'M
        fmsg = sr.ReadLine()
        aryTxt = fmsg.Split(","c)
        If aryTxt.Length <> i Then
            fmsg = "組の数が違います！"
            MsgBox(fmsg, MsgBoxStyle.OkOnly, "データエラー")
            ir = -1 : sr.Close() : Exit Sub
        End If
        fmsg = sr.ReadLine() '最初の組データ
        aryTxt = fmsg.Split(","c)
        ' The first data row and the trailing Ny are parsed only to step through the file and
        ' their values are discarded, but text that cannot be converted still raises an exception.
        k = CType(aryTxt(0), Integer)
        Dim a As Single = CType(aryTxt(1), Single)
        k = CType(sr.ReadLine(), Integer)   'Ny
        sr.Close()
        fmsg = Fy
        ' The message lines are joined with Cr, which must already hold a line break set
        ' elsewhere.
        fmsg = fmsg & Cr & "使用する特性値Ｙの番号＝" & Str(n1)
        If Fm <> fxx Then
            ir = 1
            fmsg = fmsg & Cr & "入力データファイルが違います！"
        ElseIf n1 > Ny Then
            ir = 2
            fmsg = fmsg & Cr & "特性値番号が入力データをオーバー！"
        ElseIf Nx <> n3 Then
            ir = 3
            fmsg = fmsg & Cr & "説明変数の数が入力データと不一致！"
        End If

        If ir > 0 Then
            MsgBox(fmsg, MsgBoxStyle.OkOnly, "データエラー")
        End If
    End Sub

    ''' <summary>
    ''' Called with ktim &lt;= 0, it records the start time in Timst; called with ktim &gt; 0, it
    ''' formats the elapsed whole seconds. E.g. 3725 s gives h = 1, a remainder of 125, min = 2 and
    ''' sec = 5, formatted as " 1h 2min 5s", with Str adding the leading spaces.
    ''' </summary>
    Public Sub TimCal(ByVal ktim As Integer, ByRef timn As String)
        Dim timnn As DateTime = Now
        Dim td As Single, sec As Single, min As Single, h As Single
        If ktim > 0 Then
            td = DateDiff(DateInterval.Second, Timst, timnn)
            h = Int(td / 3600.0!)
            td = td - h * 3600.0!
            min = Int(td / 60.0!)
            sec = Int(td - min * 60.0!)
            timn = Str(h) & "h" & Str(min) & "min" & Str(sec) & "s"
        Else
            Timst = timnn
        End If
    End Sub

    ''' <summary>
    ''' Fm, Fy and Fcalc are read back in the order TmpFileOut writes them. A missing file is
    ''' ignored, and a missing line sets its variable to Nothing.
    ''' </summary>
    Public Sub TmpFileIn()
        Dim fxx As String = DirOpen & "\RegSuper.tmp"
        Try
            Dim sr As New IO.StreamReader(fxx)
            Fm = sr.ReadLine()
            Fy = sr.ReadLine()
            Fcalc = sr.ReadLine()
            sr.Close()
        Catch
        End Try
    End Sub
    Public Sub TmpFileOut()
        Dim fxx As String = DirOpen & "\RegSuper.tmp"
        Dim sw As New IO.StreamWriter(fxx)
        sw.WriteLine(Fm)
        sw.WriteLine(Fy)
        sw.WriteLine(Fcalc)
        sw.Close()
    End Sub

    ''' <summary>
    ''' Moves the new name in UFileA(0) to the top of the recent list. If it already sits in slots 2
    ''' to 6, slots 0 through i-1 shift down one and overwrite it; e.g. [A,B,C] with C new becomes
    ''' [C,A,B]. Otherwise every slot shifts down and slot 6 is dropped, so [A,B,C] with D new
    ''' becomes [D,A,B,C].
    ''' </summary>
    Public Sub UFileAddA()
        Dim i As Integer
        Dim knew As Integer = 0
        For i = 2 To 6
            If UFileA(i) = UFileA(0) Then
                For j = i - 1 To 0 Step -1
                    UFileA(j + 1) = UFileA(j)
                Next j
                knew = 1 : Exit For
            End If
        Next i
        If knew = 0 Then
            For i = 5 To 0 Step -1
                UFileA(i + 1) = UFileA(i)
            Next i
        End If
        Call UseFileAOut()
    End Sub

    Public Sub UseFileAIn()
        Dim i As Integer, fname As String, knew As Integer, kh As Integer
        knew = 0
        ' Entries fill UFileA from slot 1. Any error stops reading silently, and knew makes sure
        ' only a file that was actually opened gets closed.
        Try
            kh = FreeFile()
            fname = DirOpen & "\RegUFileA.tmp"
            FileOpen(kh, fname, OpenMode.Input, OpenAccess.Default, OpenShare.Default)
            knew = 1
            i = 1
            While EOF(kh) = False
                Input(kh, UFileA(i))
                i = i + 1
            End While

        Catch
        End Try
        If knew > 0 Then
            FileClose(kh)
        End If
    End Sub

    Public Sub UseFileAOut()
        Dim i As Integer, kh As Integer, fname As String
        kh = FreeFile()
        fname = DirOpen & "\RegUFileA.tmp"
        FileOpen(kh, fname, OpenMode.Output, OpenAccess.Default, OpenShare.Default)
        For i = 1 To 6
            ' VB string equality treats Nothing as "", so slots never filled also end the list.
            If UFileA(i) = "" Then Exit For
            WriteLine(kh, UFileA(i))
        Next i
        FileClose(kh)
    End Sub

    ''' <summary>
    ''' Compacts the Ie flags into the two index maps. E.g. Nx = 3 with Ie = 1, 0, 1 gives Nxuse =
    ''' 2, Nv(1) = 1, Nv(2) = 3, Nrv(1) = 1 and Nrv(3) = 2, while Nrv(2) keeps whatever it held
    ''' before. Ie, Nv and Nrv must each have at least Nx + 1 elements.
    ''' </summary>
    Public Sub VarUse()
        Dim i As Integer
        Nxuse = 0
        For i = 1 To Nx
            If Ie(i) > 0 Then
                Nxuse = Nxuse + 1
                Nv(Nxuse) = i : Nrv(i) = Nxuse
            End If
        Next i
    End Sub
End Module
