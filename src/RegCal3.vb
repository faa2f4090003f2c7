''' <summary>
''' Drives a two-stage screen that lets the user drop explanatory variables and then data sets,
''' through a two-column grid bound to Dtx, before moving on to RegCal4. KStage records the current
''' stage, and Button1 runs the matching Store routine, which copies the grid's choices into shared
''' arrays. XDatStore must run before MDatStore, because it sizes and fills B, which MDatStore then
''' compacts. At the end the user may write the kept data to a file, and the form then opens
''' RegCal4.
''' </summary>
Public Class RegCal3
    ''' <summary>
    ''' 0 while X variables are being chosen and 1 while data sets are being chosen; Button1 uses it
    ''' to pick the Store routine and the next step.
    ''' </summary>
    Dim KStage As Integer
    ''' <summary>
    ''' The Store routines read column 1 by row index i-1, so the rows must keep the order the Disp
    ''' routine gave them.
    ''' </summary>
    Dim Dtx As New DataTable

    Private Sub DfileOut2(ByVal fxx As String)
        'ファイルへの書き込み （印虫れた形式）
        Dim i, j, k, fnum As Integer
        Dim wstr As String

        fnum = FreeFile()
        FileOpen(fnum, fxx, OpenMode.Output)

        '書式
        WriteLine(fnum, Title)                        'Title
        WriteLine(fnum, Nxuse, Ny, Muse)               'nx, ny, n
        For i = 1 To M                     'i番目の組
            ' Only sets with Nm(i)=1 and X variables with Nrv(j)>0 are written.
            If Nm(i) = 1 Then
                k = 0
                wstr = ""
                For j = 1 To Nx         ' X変数
                    If Nrv(j) > 0 Then
                        k = k + 1
                        wstr = wstr + "  " + Str(Xdata(i, j))
                        ' k carries over into the Y loop, so a line holds at most 10 values; with
                        ' 12 kept X values, 10 fill one line and 2 start the next.
                        If k < 10 Then          'k < nx
                            wstr = wstr + ","
                        Else
                            PrintLine(fnum, wstr)
                            k = 0
                            wstr = ""
                        End If
                    End If
                Next j

                For j = 1 To Ny        'Y変数
                    k = k + 1
                    wstr = wstr + "  " + Str(Ydata(i, j))
                    ' The last Y value always ends the line, so a set never leaves a trailing
                    ' comma.
                    If k < 10 And j < Ny Then
                        wstr = wstr + ","
                    Else
                        PrintLine(fnum, wstr)
                        k = 0
                        wstr = ""
                    End If
                Next j
                ' k stays nonzero here only when Ny is zero, so this writes X values that are
                ' still pending.
                If k > 0 Then PrintLine(fnum, wstr)      '端数
            End If
        Next i
        FileClose(fnum)
        wstr = "データをファイルへ保存しました。"
        MsgBox(wstr, MsgBoxStyle.OkOnly, "ファイル保存完了")
    End Sub

    Private Sub DfileOut2U(ByVal fxx As String)
        'ファイルへの書き込み  UTF-8
        Dim i, j, k As Integer
        Dim wstr As String
        ' StreamWriter writes UTF-8 by default.
        Dim fsv As New System.IO.StreamWriter(fxx)

        '書式
        fsv.WriteLine(Title)                        'Title
        wstr = Str(Nxuse) + "," + Str(Ny) + "," + Str(Muse)
        fsv.WriteLine(wstr)
        For i = 1 To M                     'i番目の組
            If Nm(i) = 1 Then
                k = 0

                ' Each set gets one unwrapped line of kept X values and then one line with all its
                ' Y values.
                For j = 1 To Nx         ' X変数
                    If Nrv(j) > 0 Then
                        If k = 0 Then
                            wstr = Str(Xdata(i, j))
                            k = 1
                        Else
                            wstr = wstr + "," + Str(Xdata(i, j))
                        End If
                    End If
                Next j
                fsv.WriteLine(wstr)

                k = 0
                For j = 1 To Ny        'Y変数
                    If k = 0 Then
                        wstr = Str(Ydata(i, j))
                        k = 1
                    Else
                        wstr = wstr + "," + Str(Ydata(i, j))
                    End If
                Next j
                fsv.WriteLine(wstr)
            End If
        Next i

        fsv.Close()
        wstr = "データをファイルへ保存しました。"
        MsgBox(wstr, MsgBoxStyle.OkOnly, "ファイル保存完了")
    End Sub

    Private Sub MDatDisp()
        Dim ds As New DataTable

        Label1.Text = "データ組の絞り込みの設定"
        Label2.Text = "データ組の採否を入力してください。"

        ds.MinimumCapacity = M
        ds.Columns.Add("組番号", GetType(String))
        ds.Columns.Add("採否", GetType(String))

        Dim i As Integer
        For i = 1 To M
            Dim dr As DataRow
            dr = ds.NewRow()
            dr(0) = Str(i)
            ' Every set starts out marked as kept.
            dr(1) = "1"
            ds.Rows.Add(dr)
        Next i

        Dtx = ds
        DataGrid1.DataSource = Dtx
    End Sub

    Private Sub MDatStore()
        Dim i, j, k As Integer
        ReDim Nm(0 To M)
        k = 0
        For i = 1 To M
            ' Val gives 0 for text that isn't a number, so any entry other than 1 rejects the set.
            If CInt(Val(Dtx.Rows(i - 1).Item(1))) = 1 Then
                k = k + 1
                Nm(i) = 1
            Else
                Nm(i) = 0
            End If
        Next i
        Muse = k

        ' Kept rows of B move up in place to positions 1..Muse and keep their order; with Nm =
        ' 1,0,1, row 3 is copied to row 2. Since k<=i, no kept row is overwritten before it is
        ' read. Xdata and Ydata are not compacted.
        k = 0
        For i = 1 To M
            If Nm(i) = 1 Then
                k = k + 1
                If i > k Then
                    For j = 1 To Na
                        B(k, j) = B(i, j)
                    Next j
                End If
            End If
        Next i
    End Sub

    Private Sub XDatDisp()
        Dim ds As New DataTable
        Dim wstr As String
        Dim i As Integer

        Label1.Text = "説明変数の絞り込みの設定"
        Label2.Text = "説明変数の採否を入力してください。"

        ds.MinimumCapacity = Nx
        ds.Columns.Add("説明変数", GetType(String))
        ds.Columns.Add("採否", GetType(String))

        For i = 1 To Nx
            Dim dr As DataRow
            dr = ds.NewRow()
            wstr = "X" + LTrim(Str(i))
            dr(0) = wstr
            dr(1) = "1"
            ds.Rows.Add(dr)
        Next i

        Dtx = ds
        DataGrid1.DataSource = Dtx
    End Sub

    Private Sub XDatStore()
        Dim i, j, k As Integer

        k = 0
        For i = 1 To Nx
            If CInt(Val(Dtx.Rows(i - 1).Item(1))) = 1 Then
                k = k + 1
                ' Nv maps a kept position to the original index, and Nrv maps back, or gives 0;
                ' keeping X1 and X3 of three gives Nv = 1,3 and Nrv = 1,0,2.
                Nv(k) = i
                Nrv(i) = k
            Else
                Nrv(i) = 0
            End If
        Next i

        Nxuse = k         '使用するX変数の数
        Na = Nxuse + 1    '使用するX+1
        ReDim B(M, Na)
        k = 0
        For i = 1 To M              ' 組
            For j = 1 To Nxuse      'X
                k = Nv(j)
                B(i, j) = Xdata(i, k)
            Next j
            ' Column Na of B holds Y variable number Kyb.
            B(i, Na) = Ydata(i, Kyb)
        Next i
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim press As Integer
        Dim wstr As String

        Select Case KStage
            Case 0
                XDatStore()
            Case 1
                MDatStore()
        End Select

        ' In stage 0 the first press moves on to choosing sets; in stage 1 a press finishes the
        ' screen.
        If KStage = 0 Then
            KStage = 1
            MDatDisp()
        Else
            wstr = "絞り込んだデータをファイルへ保存しますか？"
            press = MsgBox(wstr, MsgBoxStyle.YesNo, "ファイル保存")
            If press = vbYes Then
                ' Cleared first so that only the FileOk handler can allow the write; if the dialog
                ' is cancelled it stays 0.
                KfileOK = 0
                SaveFileDialog1.Filter = _
                    "すべてのファイル(*.*)|*.*|データファイル(*.dat)|*.dat"
                SaveFileDialog1.FilterIndex = 2
                SaveFileDialog1.FileName = Fm        'doc1
                SaveFileDialog1.CreatePrompt = True       'FileName Not exist
                SaveFileDialog1.OverwritePrompt = True    'FileName exist
                SaveFileDialog1.ShowDialog()
                Dim fxx As String = SaveFileDialog1.FileName
                If KfileOK > 0 Then
                    DfileOut2(fxx)
                End If
            End If

            ' RegCal4 opens whether or not a file was saved.
            Dim NewForm4 As New RegCal4()
            NewForm4.Show()
            Me.Close()
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Goes back to RegCal2 without storing any choices.
        Dim NewForm2 As New RegCal2()
        NewForm2.Show()
        Me.Close()
    End Sub

    Private Sub RegCal3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' When Ixdata is not positive, variable selection is skipped and Nrv, Na and B are left as
        ' they already are.
        If Ixdata > 0 Then
            KStage = 0
            XDatDisp()
        Else
            KStage = 1
            MDatDisp()
        End If
    End Sub

    Private Sub SaveFileDialog1_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles SaveFileDialog1.FileOk
        KfileOK = 1
    End Sub
End Class
