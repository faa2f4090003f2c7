' Edits the regression data held in RegSupCom in place. It can delete one explanatory (Xdata) or
' characteristic (Ydata) column, swap two columns, multiply a column by a constant, or shift a
' column's origin. RegSupCom.KindMod, read on load, chooses which of these four operations the
' form shows and which one the set button runs. Button1_Click reads the controls into the form
' fields, validates the variable number through RegSupCom.InputCheck, then calls DelExe, ExchExe,
' MultExe or ShiftCalc, which work only from those fields. After a change it sets KdataChange to
' 1, offers to save through AnalDat6 and closes the form.
Imports VB = Microsoft.VisualBasic

Public Class VarModify
    ''' <summary>
    ''' Read only by ShiftCalc. Button1_Click sets it from RadioButton1 in origin-change mode.
    ''' </summary>
    Dim Idata As Integer     '1:自動変更 2:原点入力
    Dim Kdel As Integer      '削除変数番号
    ''' <summary>
    ''' Knum is the single target column for multiply and origin change, where 0 in automatic origin
    ''' mode means all columns. Knum1 and Knum2 are the two columns to swap, paired with Kvar1 and
    ''' Kvar2.
    ''' </summary>
    Dim Knum, Knum1, Knum2 As Integer     '原点変更位置、係数乗算する変数
    ''' <summary>
    ''' Every operation tests only for 1, so 1 selects Xdata and any other value selects Ydata.
    ''' </summary>
    Dim Kvar, Kvar1, Kvar2 As Integer     '1:説明 2:目的
    ''' <summary>
    ''' Cmult is the factor MultExe applies. Varbase is subtracted from every value when the origin
    ''' is entered by hand.
    ''' </summary>
    Dim Cmult, Varbase As Single     '係数乗算される係数、原点入力値

    ''' <summary>
    ''' Removes column Kdel in four steps: copy the whole array aside, shrink the count, reallocate,
    ''' then copy back every column except Kdel, shifted left. Example with Nx = 4 and Kdel = 2:
    ''' column 1 stays, 3 becomes 2, 4 becomes 3, and Nx ends at 3. All rows 1..M are kept.
    ''' </summary>
    Private Sub DelExe()
        'データを１つ削除する（説明変数または目的変数）
        Dim I, J As Integer     ''データ検索用カウンタ

        If Kvar = 1 Then
            ' The copy must be taken before the ReDim below, because ReDim without Preserve
            ' discards the old contents. It is sized with the old Nx.
            Dim Xbase(RegSupCom.M, RegSupCom.Nx) As Single      '元データを一時的に保存

            For I = 1 To RegSupCom.M
                For J = 1 To RegSupCom.Nx
                    Xbase(I, J) = RegSupCom.Xdata(I, J)
                Next J
            Next I

            ' Nx is decremented before the ReDim so the new array has one column fewer. The loop
            ' below therefore runs to Nx + 1, the old column count.
            RegSupCom.Nx = RegSupCom.Nx - 1
            ReDim RegSupCom.Xdata(RegSupCom.M, RegSupCom.Nx)

            For I = 1 To RegSupCom.M
                For J = 1 To RegSupCom.Nx + 1
                    ' Column Kdel matches neither branch and is dropped, and columns after it move
                    ' one place left.
                    If J < Kdel Then
                        RegSupCom.Xdata(I, J) = Xbase(I, J)
                    ElseIf J > Kdel Then
                        RegSupCom.Xdata(I, J - 1) = Xbase(I, J)
                    End If
                Next J
            Next I

        Else
            ' Same steps as the Xdata branch, applied to Ydata and Ny.
            Dim Ybase(RegSupCom.M, RegSupCom.Ny) As Single      '元データを一時的に保存

            For I = 1 To RegSupCom.M
                For J = 1 To RegSupCom.Ny
                    Ybase(I, J) = RegSupCom.Ydata(I, J)
                Next J
            Next I

            RegSupCom.Ny = RegSupCom.Ny - 1
            ReDim RegSupCom.Ydata(RegSupCom.M, RegSupCom.Ny)

            For I = 1 To RegSupCom.M
                For J = 1 To RegSupCom.Ny + 1
                    If J < Kdel Then
                        RegSupCom.Ydata(I, J) = Ybase(I, J)
                    ElseIf J > Kdel Then
                        RegSupCom.Ydata(I, J - 1) = Ybase(I, J)
                    End If
                Next J
            Next I

        End If
    End Sub

    ''' <summary>
    ''' Swaps two whole columns, each of which may be in Xdata or Ydata, so an explanatory variable
    ''' can be exchanged with a characteristic value. All M values of both columns are saved first
    ''' and then written back crosswise, so no write overwrites data that is still to be read. If
    ''' both sides name the same column, the same values are written back and nothing changes.
    ''' </summary>
    Private Sub ExchExe()
        ' Row 1 holds the first column (Kvar1, Knum1) and row 2 the second (Kvar2, Knum2). The
        ' second index runs over data rows.
        Dim Xbase(2, RegSupCom.M) As Single      '元データを一時的に保存
        Dim I, J, Kv, Kn, Kdata As Integer     ''データ検索用カウンタ

        For I = 1 To 2      '一旦別場所へデータを退避
            If I = 1 Then
                Kv = Kvar1
                Kn = Knum1
            Else
                Kv = Kvar2
                Kn = Knum2
            End If

            If Kv = 1 Then
                For J = 1 To RegSupCom.M
                    Xbase(I, J) = RegSupCom.Xdata(J, Kn)
                Next J
            Else
                For J = 1 To RegSupCom.M
                    Xbase(I, J) = RegSupCom.Ydata(J, Kn)
                Next J
            End If

        Next I

        For I = 1 To 2      'データの入れ替え
            If I = 1 Then
                Kv = Kvar1
                Kn = Knum1
                ' Kdata = 2 makes the first target receive the saved second column, and the Else
                ' branch does the reverse.
                Kdata = 2
            Else
                Kv = Kvar2
                Kn = Knum2
                Kdata = 1
            End If

            If Kv = 1 Then
                For J = 1 To RegSupCom.M
                    RegSupCom.Xdata(J, Kn) = Xbase(Kdata, J)
                Next J
            Else
                For J = 1 To RegSupCom.M
                    RegSupCom.Ydata(J, Kn) = Xbase(Kdata, J)
                Next J
            End If

        Next I
    End Sub

    ''' <summary>
    ''' Scales every row of column Knum in place. For example, Cmult = 0.001 turns 2500 into 2.5,
    ''' and Cmult = 0 zeroes the column.
    ''' </summary>
    Private Sub MultExe()
        '変数データに定数を乗じる
        Dim I As Integer     ''データ検索用カウンタ

        For I = 1 To RegSupCom.M
            If Kvar = 1 Then
                RegSupCom.Xdata(I, Knum) = Cmult * RegSupCom.Xdata(I, Knum)
            Else
                RegSupCom.Ydata(I, Knum) = Cmult * RegSupCom.Ydata(I, Knum)
            End If
        Next I

    End Sub

    ''' <summary>
    ''' Subtracts a base value from each row of the chosen columns. The base is computed from each
    ''' column's range when Idata = 1, or taken from Varbase when Idata = 2.
    ''' </summary>
    Private Sub ShiftCalc()
        'データの原点を指定の数値または自動的に変更する
        Dim I, J, Ksta, Kfin As Integer     'データ検索用カウンタ
        Dim X, Dbase, Dmax, Dmin As Single

        Select Case Idata
            Case 1  '新数値として有効数字が上２桁になるように原点を移動
                If Kvar = 1 Then
                    ' Knum = 0 selects every column 1..Nx. Button1_Click lets 0 through unchecked
                    ' only in automatic mode.
                    If Knum = 0 Then    '全変数の場合
                        Ksta = 1
                        Kfin = RegSupCom.Nx
                    Else               'ある変数のみの場合
                        Ksta = Knum
                        Kfin = Ksta
                    End If

                    For J = Ksta To Kfin
                        '変数の最大最小探査
                        Dmin = RegSupCom.Xdata(1, J)
                        Dmax = Dmin
                        For I = 2 To RegSupCom.M
                            X = RegSupCom.Xdata(I, J)
                            If X < Dmin Then
                                Dmin = X
                            ElseIf X > Dmax Then
                                Dmax = X
                            End If
                        Next I

                        ' Dbase = Dmin − 0.1·(Dmax − Dmin), so after the subtraction the column
                        ' runs from 0.1 to 1.1 times its range. Example: Dmin = 100 and Dmax = 120
                        ' give Dbase = 110 − 12 = 98, and values 2 to 22. When every value is
                        ' equal the range is 0, Dbase equals that value, and the column becomes
                        ' zero up to Single rounding.
                        Dbase = 1.1 * Dmin - 0.1 * Dmax
                        For I = 1 To RegSupCom.M
                            RegSupCom.Xdata(I, J) = RegSupCom.Xdata(I, J) - Dbase
                        Next I
                    Next J

                Else
                    If Knum = 0 Then    '全変数の場合
                        Ksta = 1
                        Kfin = RegSupCom.Ny
                    Else               'ある変数のみの場合
                        Ksta = Knum
                        Kfin = Ksta
                    End If

                    ' The same range-based shift, applied to Ydata columns 1..Ny or to column Knum
                    ' only.
                    For J = Ksta To Kfin
                        '変数の最大最小探査
                        Dmin = RegSupCom.Ydata(1, J)
                        Dmax = Dmin
                        For I = 2 To RegSupCom.M
                            X = RegSupCom.Ydata(I, J)
                            If X < Dmin Then
                                Dmin = X
                            ElseIf X > Dmax Then
                                Dmax = X
                            End If
                        Next I

                        Dbase = 1.1 * Dmin - 0.1 * Dmax
                        For I = 1 To RegSupCom.M
                            RegSupCom.Ydata(I, J) = RegSupCom.Ydata(I, J) - Dbase
                        Next I
                    Next J

                End If

            ' Manual mode works on column Knum only, and Varbase becomes the new zero. For
            ' example, Varbase = 50 turns 53 into 3.
            Case 2  '指定原点に変更
                If Kvar = 1 Then
                    For I = 1 To RegSupCom.M
                        RegSupCom.Xdata(I, Knum) = RegSupCom.Xdata(I, Knum) - Varbase
                    Next I
                Else
                    For I = 1 To RegSupCom.M
                        RegSupCom.Ydata(I, Knum) = RegSupCom.Ydata(I, Knum) - Varbase
                    Next I
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Reads the inputs for the current KindMod, validates them and runs the operation. Any
    ''' validation error shows a message and exits, leaving the form open and the data untouched.
    ''' Only a completed operation reaches the save prompt and closes the form.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        '設定ボタンクリック
        Dim Kerr As Integer     'データのチェック
        Dim Mesg As String      'エラーメッセージ作成用

        Select Case KindMod
            Case 0  '変数の削除
                If RadioButton1.Checked = True Then
                    Kvar = 1
                Else
                    Kvar = 2
                End If
                ' Val gives 0 for text that does not start with a number, and that 0 then goes
                ' through InputCheck like any other entry.
                Kdel = Val(TextBox1.Text)   '文字を数値に変換

                ' InputCheck fills Kerr from the number and the X/Y choice. Values 1, 2 and 3
                ' abort with the matching message, and any other value lets the deletion run. Only
                ' deletion handles Kerr = 2, the single-variable case.
                RegSupCom.InputCheck(Kerr, Kdel, Kvar)
                Select Case Kerr
                    Case 1
                        MsgBox("変数番号が１未満になっています！", MsgBoxStyle.OkOnly, "変数番号エラー")
                        Exit Sub
                    Case 2
                        MsgBox("1個だけの変数は削除できません！", MsgBoxStyle.OkOnly, "変数番号エラー")
                        Exit Sub
                    Case 3
                        MsgBox("変数番号が大きすぎます！", MsgBoxStyle.OkOnly, "変数番号エラー")
                        Exit Sub
                    Case Else
                        DelExe()
                        ' The shared KdataChange flag is set in every mode, but only after the
                        ' operation has actually run.
                        RegSupCom.KdataChange = 1
                        MsgBox("指定された変数を削除しました！", MsgBoxStyle.OkOnly, "変数削除完了")

                End Select

            Case 1  '変数の入れ替え
                Dim I, Kn, Kv As Integer

                ' Each pass reads one side: RadioButton1 and TextBox3 for the first variable,
                ' RadioButton3 and TextBox4 for the second. Knum1/Knum2 and Kvar1/Kvar2 are stored
                ' before the check, so a rejected entry still leaves them set.
                For I = 1 To 2

                    If I = 1 Then
                        If RadioButton1.Checked = True Then
                            Kv = 1
                        Else
                            Kv = 2
                        End If
                        Kvar1 = Kv
                        Kn = Val(TextBox3.Text)
                    Else
                        If RadioButton3.Checked = True Then
                            Kv = 1
                        Else
                            Kv = 2
                        End If
                        Kvar2 = Kv
                        Kn = Val(TextBox4.Text)
                    End If

                    If I = 1 Then
                        Knum1 = Kn
                    Else
                        Knum2 = Kn
                    End If

                    RegSupCom.InputCheck(Kerr, Kn, Kv)
                    ' Str puts a leading space before positive numbers, which LTrim removes so the
                    ' message reads 第1 rather than 第 1.
                    Mesg = "第" + VB.LTrim(Str(I)) + "の変数の指定が間違っています。"
                    Mesg = Mesg + ControlChars.NewLine

                    ' Kerr = 2 falls to Case Else here, so swapping does not reject a type that
                    ' has only one variable. ExchExe runs only after both passes succeed.
                    Select Case Kerr
                        Case 1
                            Mesg = Mesg + "変数番号が１未満になっています！"
                            MsgBox(Mesg, MsgBoxStyle.OkOnly, "変数番号エラー")
                            Exit Sub
                        Case 3
                            Mesg = Mesg + "変数番号が大きすぎます！"
                            MsgBox(Mesg, MsgBoxStyle.OkOnly, "変数番号エラー")
                            Exit Sub
                        Case Else

                    End Select

                Next I

                ExchExe()
                RegSupCom.KdataChange = 1
                MsgBox("指定された変数入れ替えを実施しました！", MsgBoxStyle.OkOnly, "変数入れ替え完了")

            Case 2  '変数に定数乗算
                ' RadioButton1 selects Xdata here, as in delete mode.
                If RadioButton1.Checked = True Then
                    Kvar = 1
                Else
                    Kvar = 2
                End If
                Knum = Val(TextBox1.Text)   '文字を数値に変換

                RegSupCom.InputCheck(Kerr, Knum, Kvar)
                Mesg = "変数の指定が間違っています。"
                Mesg = Mesg + ControlChars.NewLine
                Select Case Kerr
                    Case 1
                        Mesg = Mesg + "変数番号が１未満になっています！"
                        MsgBox(Mesg, MsgBoxStyle.OkOnly, "変数番号エラー")
                        Exit Sub
                    Case 3
                        Mesg = Mesg + "変数番号が大きすぎます！"
                        MsgBox(Mesg, MsgBoxStyle.OkOnly, "変数番号エラー")
                        Exit Sub
                    Case Else
                        ' Cmult is read with CType rather than Val, and only after the column
                        ' number has passed the check.
                        Cmult = CType(TextBox2.Text, Single)   '文字を数値に変換
                        MultExe()
                        RegSupCom.KdataChange = 1
                        MsgBox("指定された定数乗算を実施しました！", MsgBoxStyle.OkOnly, "定数乗算完了")

                End Select

            Case 3  '変数の原点変更
                ' In origin mode the radio buttons are laid out differently: RadioButton1/2 choose
                ' automatic or entered origin, and RadioButton3/4 choose X or Y. Varbase is read
                ' only for the entered origin.
                If RadioButton1.Checked = True Then '自動変更　原点入力のみチェックする
                    Idata = 1
                Else
                    Idata = 2
                    Varbase = CType(TextBox2.Text, Single)   '文字を数値に変換
                End If
                If RadioButton3.Checked = True Then
                    Kvar = 1
                Else
                    Kvar = 2
                End If
                Knum = CType(TextBox1.Text, Integer)   '文字を数値に変換

                ' The number is checked unless it is 0 in automatic mode, which is passed on as
                ' all columns of the chosen type. With an entered origin, every number goes
                ' through InputCheck.
                If (Knum <> 0) Or (Idata = 2) Then
                    RegSupCom.InputCheck(Kerr, Knum, Kvar)
                    Mesg = "変数の指定が間違っています。"
                    Mesg = Mesg + ControlChars.NewLine
                    Select Case Kerr
                        Case 1
                            Mesg = Mesg + "変数番号が１未満になっています！"
                            MsgBox(Mesg, MsgBoxStyle.OkOnly, "変数番号エラー")
                            Exit Sub
                        Case 3
                            Mesg = Mesg + "変数番号が大きすぎます！"
                            MsgBox(Mesg, MsgBoxStyle.OkOnly, "変数番号エラー")
                            Exit Sub
                        Case Else
                            ShiftCalc()
                            RegSupCom.KdataChange = 1
                            MsgBox("変数の原点変更を実施しました。", MsgBoxStyle.OkOnly, "原点変更完了")

                    End Select

                Else    '全変数の場合
                    ShiftCalc()
                    RegSupCom.KdataChange = 1
                    MsgBox("変数の原点変更を実施しました。", MsgBoxStyle.OkOnly, "原点変更完了")
                End If

        End Select

        ' Reached only after a successful operation, because every error path exits earlier. InOut
        ' = 1 is set before AnalDat6 opens, and this form closes whichever answer is given.
        Mesg = "ファイルへ保存しますか？"
        If (MsgBox(Mesg, VB.MsgBoxStyle.YesNo, "ファイル保存") = vbYes) Then
            RegSupCom.InOut = 1
            Dim f As New AnalDat6()     'ファイル保存
            f.Show()
        End If

        Me.Close()  'この変数変更の終了

    End Sub

    ''' <summary>
    ''' Closes without touching the data, since all edits happen only in Button1_Click.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        '終了ボタンクリック（中止）
        Me.Close()  '変数変更の終了

    End Sub

    ''' <summary>
    ''' Relabels one shared set of controls for the mode in RegSupCom.KindMod and shows the current
    ''' field values as defaults. Label6/TextBox2 form the constant or origin entry, GroupBox2 holds
    ''' the second radio pair, and Label7 is the note shown for automatic origin change.
    ''' </summary>
    Private Sub VarModify_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '変数変更項目表示
        Select Case RegSupCom.KindMod   '設定方法
            Case 0  '変数の削除
                Label1.Text = "変数の削除"
                Label2.Text = "変数の種類と番号を指定してください。"
                Label3.Text = "削除する変数の種類"
                RadioButton1.Text = "説明変数"
                RadioButton2.Text = "特性値"
                RadioButton1.Checked = True
                TextBox1.Text = VB.LTrim(Str(Kdel))
                GroupBox2.Visible = False
                RadioButton1.Checked = True
                Label6.Visible = False      '定数乗算・原点変更の時だけ表示する項目
                TextBox2.Visible = False
                Label7.Visible = False

            Case 1   '説明変数と特性値の入れ替え
                Label1.Text = "変数の入れ替え"
                Label2.Text = "入れ替える２つの変数を指定してください。"
                Label3.Text = "第１の変数"
                RadioButton1.Text = "説明変数"
                RadioButton2.Text = "特性値"
                Label4.Text = "第２の変数"
                RadioButton3.Text = "説明変数"
                RadioButton4.Text = "特性値"
                RadioButton1.Checked = True
                RadioButton3.Checked = True
                TextBox1.Text = VB.LTrim(Str(Knum1))
                TextBox2.Text = VB.LTrim(Str(Knum2))
                GroupBox2.Visible = True
                Label6.Visible = False      '定数乗算・原点変更の時だけ表示する項目
                TextBox2.Visible = False
                Label7.Visible = False

            Case 2  '説明変数または目的変数に定数乗算
                Label1.Text = "変数に定数乗算"
                Label2.Text = "変数と定数を入力してください。"
                Label3.Text = "変数番号"
                RadioButton1.Text = "説明変数"
                RadioButton2.Text = "特性値"
                Label6.Text = "掛ける定数"
                RadioButton1.Checked = True
                TextBox1.Text = VB.LTrim(Str(Knum))
                TextBox2.Text = VB.LTrim(Str(Cmult))
                GroupBox2.Visible = False
                Label6.Visible = True      '定数乗算・原点変更の時だけ表示する項目
                TextBox2.Visible = True
                Label7.Visible = False

            Case 3  '説明変数または目的変数の原点変更
                Label1.Text = "変数の原点変更"
                Label2.Text = "原点変更の方法を指定してください。"
                Label3.Text = "原点変更方式"
                Label4.Text = "変数の種類"
                RadioButton1.Text = "自動変更"
                RadioButton2.Text = "原点入力"
                RadioButton3.Text = "説明変数"
                RadioButton4.Text = "特性値"
                GroupBox2.Visible = True
                RadioButton1.Checked = True
                RadioButton3.Checked = True
                Label6.Text = "新原点の値"
                Label6.Visible = False      '原点入力の時だけ表示する項目
                TextBox2.Visible = False
                TextBox1.Text = VB.LTrim(Str(Knum))
                TextBox2.Text = VB.LTrim(Str(Varbase))
                Label7.Visible = True      '自動変更の時だけ表示する項目

        End Select

        ' Swap mode reads its numbers from TextBox3 and TextBox4, so TextBox1 and its label are
        ' hidden there and shown in every other mode.
        If KindMod = 1 Then '入れ替え処理に対して
            Label5.Visible = False
            TextBox1.Visible = False
            Label9.Visible = True
            Label10.Visible = True
            TextBox3.Visible = True
            TextBox4.Visible = True
        Else
            Label5.Visible = True
            TextBox1.Visible = True
            Label9.Visible = False
            Label10.Visible = False
            TextBox3.Visible = False
            TextBox4.Visible = False
        End If

        Dim Smesg As String
        ' Label8 shows the current Nx and Ny so the user can choose a number within them.
        Smesg = "［変数の数］説明変数(X)" + Str(Nx)     '現在の変数個数
        Smesg = Smesg + "個、特性値(Y)" + Str(Ny) + "個"  '現在の変数個数
        Label8.Text = Smesg

    End Sub

    ''' <summary>
    ''' In origin mode, choosing automatic hides the origin entry and shows Label7. Other modes
    ''' ignore the click.
    ''' </summary>
    Private Sub RadioButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.Click
        If KindMod = 3 Then
            Label7.Visible = True      '自動変更の時だけ表示する項目
            Label6.Visible = False      '原点入力の時だけ表示する項目
            TextBox2.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' In origin mode, choosing an entered origin shows Label6 and TextBox2 so that Varbase can be
    ''' typed.
    ''' </summary>
    Private Sub RadioButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.Click
        If KindMod = 3 Then
            Label7.Visible = False
            Label6.Visible = True      '原点入力の時だけ表示する項目
            TextBox2.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Enter in TextBox1 only validates and reports errors. It changes no data, and Button1_Click
    ''' reads the boxes again anyway. In delete mode it also stores Kdel and Kvar in the fields.
    ''' Swap mode does nothing here because TextBox1 is hidden.
    ''' </summary>
    Private Sub TextBox1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        'リターンキーが押されたら数値チェックを行う
        If e.KeyChar = ControlChars.Cr Then

            Dim Kerr As Integer     'データのチェック
            Dim Mesg As String      'エラーメッセージ作成用
            Dim Kv, Kn As Integer

            Select Case KindMod
                Case 0  '変数の削除
                    If RadioButton1.Checked = True Then
                        Kvar = 1
                    Else
                        Kvar = 2
                    End If
                    Kdel = Val(TextBox1.Text)   '文字を数値に変換

                    RegSupCom.InputCheck(Kerr, Kdel, Kvar)
                    Mesg = "変数の指定が間違っています。"
                    Mesg = Mesg + ControlChars.NewLine
                    Select Case Kerr
                        Case 1
                            Mesg = Mesg + "変数番号が１未満になっています！"
                            MsgBox(Mesg, MsgBoxStyle.OkOnly, "変数番号エラー")
                        Case 2
                            Mesg = Mesg + "1個だけの変数は削除できません！"
                            MsgBox(Mesg, MsgBoxStyle.OkOnly, "変数番号エラー")
                        Case 3
                            Mesg = Mesg + "変数番号が大きすぎます！"
                            MsgBox(Mesg, MsgBoxStyle.OkOnly, "変数番号エラー")
                    End Select

                Case 1  '説明変数と特性値の入れ替え

                Case 2  '説明変数または目的変数に定数乗算
                    ' Uses local Kv and Kn, so the Knum and Kvar fields are left as they were.
                    If RadioButton1.Checked = True Then
                        Kv = 1
                    Else
                        Kv = 2
                    End If
                    Kn = Val(TextBox1.Text)   '文字を数値に変換

                    RegSupCom.InputCheck(Kerr, Kn, Kv)
                    Mesg = "変数の指定が間違っています。"
                    Mesg = Mesg + ControlChars.NewLine
                    Select Case Kerr
                        Case 1
                            Mesg = Mesg + "変数番号が１未満になっています！"
                            MsgBox(Mesg, MsgBoxStyle.OkOnly, "変数番号エラー")
                        Case 3
                            Mesg = Mesg + "変数番号が大きすぎます！"
                            MsgBox(Mesg, MsgBoxStyle.OkOnly, "変数番号エラー")
                    End Select

                Case 3  '説明変数または目的変数の原点変更
                    If RadioButton3.Checked = True Then
                        Kv = 1
                    Else
                        Kv = 2
                    End If
                    ' The number is checked even when it is 0, without the all-columns exemption
                    ' that Button1_Click gives automatic mode.
                    Kn = Val(TextBox1.Text)   '文字を数値に変換

                    RegSupCom.InputCheck(Kerr, Kn, Kv)
                    Mesg = "変数の指定が間違っています。"
                    Mesg = Mesg + ControlChars.NewLine
                    Select Case Kerr
                        Case 1
                            Mesg = Mesg + "変数番号が１未満になっています！"
                            MsgBox(Mesg, MsgBoxStyle.OkOnly, "変数番号エラー")
                        Case 3
                            Mesg = Mesg + "変数番号が大きすぎます！"
                            MsgBox(Mesg, MsgBoxStyle.OkOnly, "変数番号エラー")
                    End Select

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Checks the first swap variable against the type chosen by RadioButton1, as pass 1 of
    ''' Button1_Click does. Nothing is stored.
    ''' </summary>
    Private Sub TextBox3_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox3.KeyPress
        'リターンキーが押されたら数値チェックを行う
        If e.KeyChar = ControlChars.Cr Then

            Dim Kerr As Integer     'データのチェック
            Dim Mesg As String      'エラーメッセージ作成用
            Dim Kv, Kn As Integer

            If RadioButton1.Checked = True Then
                Kv = 1
            Else
                Kv = 2
            End If
            Kn = Val(TextBox3.Text)   '文字を数値に変換

            RegSupCom.InputCheck(Kerr, Kn, Kv)
            Mesg = "第１の変数の指定が間違っています。"
            Mesg = Mesg + ControlChars.NewLine

            Select Case Kerr
                Case 1
                    Mesg = Mesg + "変数番号が１未満になっています！"
                    MsgBox(Mesg, MsgBoxStyle.OkOnly, "変数番号エラー")
                Case 3
                    Mesg = Mesg + "変数番号が大きすぎます！"
                    MsgBox(Mesg, MsgBoxStyle.OkOnly, "変数番号エラー")
                Case Else

            End Select

        End If
    End Sub

    ''' <summary>
    ''' The same check for the second swap variable, using RadioButton3 for its type.
    ''' </summary>
    Private Sub TextBox4_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox4.KeyPress
        'リターンキーが押されたら数値チェックを行う
        If e.KeyChar = ControlChars.Cr Then

            Dim Kerr As Integer     'データのチェック
            Dim Mesg As String      'エラーメッセージ作成用
            Dim Kv, Kn As Integer

            If RadioButton3.Checked = True Then
                Kv = 1
            Else
                Kv = 2
            End If
            Kn = Val(TextBox4.Text)   '文字を数値に変換

            RegSupCom.InputCheck(Kerr, Kn, Kv)
            Mesg = "第２の変数の指定が間違っています。"
            Mesg = Mesg + ControlChars.NewLine

            Select Case Kerr
                Case 1
                    Mesg = Mesg + "変数番号が１未満になっています！"
                    MsgBox(Mesg, MsgBoxStyle.OkOnly, "変数番号エラー")
                Case 3
                    Mesg = Mesg + "変数番号が大きすぎます！"
                    MsgBox(Mesg, MsgBoxStyle.OkOnly, "変数番号エラー")
                Case Else

            End Select

        End If
    End Sub
End Class
