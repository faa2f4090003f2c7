' Shows the X and Y data arrays in a grid bound to a string DataTable, lets the user paste
' clipboard text at the current cell, and writes grid values back into Xdata and Ydata. Rows whose
' first X value is -99 are dropped when values are stored, which shrinks M and Muse. A paste
' stores the grid, redraws it, snapshots the redrawn cells into DataBuf, writes the pasted numbers
' into the arrays and redraws again. Undo reloads the arrays from that snapshot. Grid key and
' mouse events set Kchange, so Button1 stores edits before returning to RegSupDat1 while Button2
' returns without storing.
Partial Public Class RegSupDat2
    ''' <summary>
    ''' Indexed (column, row), with X columns 1 to Nx, then Y columns, and rows from 0. It stays
    ''' Nothing until the first paste, so undo does nothing before then.
    ''' </summary>
    Dim DataBuf(,) As String
    ''' <summary>
    ''' Grid row and column of the paste start, used to restore the selection and the scroll
    ''' position after each redraw; both are 0 until a paste.
    ''' </summary>
    Dim Inum, Jnum As Integer
    Dim Kchange As Integer
    ''' <summary>
    ''' The table currently bound to the grid, which MDatStore reads back from.
    ''' </summary>
    Dim Dtx As New DataTable

    Private Sub CancelTreat()
        Dim i, j, k As Integer
        If DataBuf Is Nothing Then Exit Sub
        For i = 1 To M
            ' DataBuf rows start at 0 while array rows start at 1.
            k = i - 1
            For j = 1 To Nx
                Xdata(i, j) = Val(DataBuf(j, k))
            Next
            For j = 1 To Ny
                Ydata(i, j) = Val(DataBuf(Nx + j, k))
            Next
        Next
        Call MDataDisp()
        DataGrid1.CurrentCell = DataGrid1.Item(Jnum, Inum)
    End Sub
    Private Sub MDataDisp()
        Dim Titlex As String
        Dim Dt As New DataTable
        Dim Dr As DataRow
        Dim i, j As Integer

        Dt.MinimumCapacity = M
        ' The first column holds the row number, so X column j is grid column j and Y column j is
        ' grid column Nx + j.
        Dt.Columns.Add("組番号", GetType(System.String))
        For i = 1 To Nx
            Titlex = "X" + LTrim(Str(i))
            Dt.Columns.Add(Titlex, GetType(System.String))
        Next
        For i = 1 To Ny
            Titlex = "Y" + LTrim(Str(i))
            Dt.Columns.Add(Titlex, GetType(System.String))
        Next

        For i = 1 To M
            Dr = Dt.NewRow()
            ' Str leaves a leading space for non-negative numbers, which Val ignores when the
            ' values are read back.
            Dr(0) = Str(i)
            For j = 1 To Nx
                Dr(j) = Str(Xdata(i, j))
            Next
            For j = 1 To Ny
                Dr(Nx + j) = Str(Ydata(i, j))
            Next
            Dt.Rows.Add(Dr)
        Next

        Dtx = Dt

        DataGrid1.DataSource = Dtx
        ' Under Mono the AllCells columns are sized by their headers alone when they are bound.
        DataGrid1.AutoResizeColumns()
        DataGrid1.FirstDisplayedScrollingRowIndex = Inum
        DataGrid1.FirstDisplayedScrollingColumnIndex = Jnum
    End Sub
    Private Sub MDatStore()
        Dim i, j As Integer
        Dim Mnum As Integer
        Mnum = 0
        For i = 1 To M
            For j = 1 To Nx
                ' Val takes the leading numeric part of the cell, so text that is not a number
                ' stores as 0.
                Xdata(i, j) = Val(Dtx.Rows(i - 1).Item(j))
            Next
            If Xdata(i, 1) <> -99 Then Mnum = Mnum + 1
            For j = 1 To Ny
                Ydata(i, j) = Val(Dtx.Rows(i - 1).Item(Nx + j))
            Next
        Next

        '   組削除の取扱い
        If Mnum < M Then
            ' With M = 5 and rows 2 and 4 marked -99, Mnum is 3, and rows 1, 3 and 5 become rows 1
            ' to 3.
            Dim hxdat(,) As Single '説明変数データ(組数,説明変数ー数)
            Dim hydat(,) As Single '特性データ(組数,説明変数ー数)
            ReDim hxdat(Muse, Nx)
            ReDim hydat(Muse, Ny)

            '   現在データのバックアップ
            For i = 1 To Muse
                For j = 1 To Nx
                    hxdat(i, j) = Xdata(i, j)
                Next
                For j = 1 To Ny
                    hydat(i, j) = Ydata(i, j)
                Next
            Next
            '   現在データの領域再編成と復元...X1=-99で削除データをパス
            ReDim Xdata(Mnum, Nx)
            ReDim Ydata(Mnum, Ny)
            Mnum = 0
            For i = 1 To Muse
                If hxdat(i, 1) <> -99 Then
                    Mnum = Mnum + 1
                    For j = 1 To Nx
                        Xdata(Mnum, j) = hxdat(i, j)
                    Next
                    For j = 1 To Ny
                        Ydata(Mnum, j) = hydat(i, j)
                    Next

                End If
            Next
            M = Mnum
            Muse = M

        End If
    End Sub

    Private Sub PasteTreat()
        Dim Devct() As String
        Dim Sep1(), Sep2() As Char
        Dim DataCnt As Integer
        Dim Mnum, Nnum, JX, JY As Integer
        Dim NumBase As Integer
        Dim i, j, k, LL As Integer
        Dim vitmxs() As String

        '区切り文字
        Sep1 = New Char() {Chr(13)} 'Control.Cr
        ' Cells split on tab or comma. Line feeds are removed before rows split on CR, so CRLF
        ' text splits per line, but text with only LF becomes a single row.
        Sep2 = New Char() {Chr(&H9), ","}

        If Clipboard.GetDataObject().GetDataPresent(DataFormats.Text) = False Then
            MsgBox("クリップボードのデータ形式が違います！", vbOKOnly, "データエラー")
            Exit Sub
        End If

        '   データ分割
        vitmxs = Clipboard.GetText.Replace(vbLf, "").Split(Sep1)
        'データ件数取得と最終行処理
        DataCnt = vitmxs.Length
        ' A trailing line break leaves an empty last element, which is not counted as a row.
        If vitmxs(DataCnt - 1) = "" Then DataCnt = DataCnt - 1
        '   開始位置
        JY = DataGrid1.CurrentCell.ColumnIndex
        ' JY holds the grid column and JX the grid row.
        JX = DataGrid1.CurrentCell.RowIndex
        ' MDatStore removes the rows marked X1 = -99, so the start moves up by those above it.
        For i = 0 To DataGrid1.CurrentCell.RowIndex - 1
            ' With the cursor on grid row 4 and rows 1 and 2 marked -99, JX becomes 2.
            If Val(Dtx.Rows(i).Item(1)) = -99 Then JX = JX - 1
        Next
        Inum = JX
        Jnum = JY
        '   現在データストア
        Call MDatStore()
        ' Redrawn so that the snapshot below reads the rows that remain.
        Call MDataDisp()

        NumBase = M - 1
        Nnum = Nx + Ny
        ReDim DataBuf(Nnum, NumBase)
        For i = 0 To NumBase
            For j = 1 To Nnum
                ' This snapshot of the pre-paste values is what CancelTreat restores.
                DataBuf(j, i) = DataGrid1.Item(j, i).Value
            Next
        Next
        '   貼付データによる初期書換
        For i = 0 To DataCnt - 1
            Mnum = JX + i
            ' Pasted rows below the last row are dropped. No rows are added.
            If Mnum > NumBase Then
                Exit For
            Else:
                ' Converts the 0-based grid row to the 1-based array row.
                LL = Mnum + 1
                Devct = vitmxs(i).Split(Sep2)
                For j = 0 To Devct.Length - 1
                    k = JY + j
                    ' Column 0 and columns past Nx + Ny are skipped. For example, with Nx = 2 and
                    ' Ny = 1, pasting "1 tab 2 tab 3" at column 2 sets X2 = 1 and Y1 = 2, and the
                    ' 3 is dropped.
                    If k <= Nnum And k > 0 Then
                        If k <= Nx Then
                            Xdata(LL, k) = Val(Devct(j))
                        Else
                            Ydata(LL, k - Nx) = Val(Devct(j))
                        End If
                    End If
                Next
            End If
        Next

        Call MDataDisp()
        DataGrid1.CurrentCell = DataGrid1.Item(Jnum, Inum)
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        '設定処理（１画面にもどる）
        If Kchange > 0 Then Call MDatStore()
        Dim RegSupDat1B As New RegSupDat1()
        RegSupDat1B.Show()
        Me.Close()

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Edits typed into the grid are not stored here, though values from an earlier paste are
        ' already in the arrays.
        Dim RegSupDat1B As New RegSupDat1()
        RegSupDat1B.Show()
        Me.Close()
    End Sub

    Private Sub RegSupDat2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call MDataDisp()
    End Sub


    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Clipboard.SetDataObject(DataGrid1.GetClipboardContent())
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Call PasteTreat()
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Call CancelTreat()
    End Sub


    Private Sub DataGrid1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGrid1.KeyDown
        ' Ctrl+Vキーが押されたか調べる
        If (e.Modifiers And Keys.Control) = Keys.Control And _
            e.KeyCode = Keys.V Then
            ' Ctrl+Vキーが押された場合
            Call PasteTreat()
        End If
        ' Any key sets both flags, not only keys that change a value.
        KdataChange = 1
        Kchange = 1
    End Sub

    Private Sub DataGrid1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGrid1.MouseUp
        KdataChange = 1
        Kchange = 1
    End Sub
End Class
