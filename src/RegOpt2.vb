' Lets the user choose one regression result file for each response Y in use, then reads all of
' them into shared arrays and moves on to the next form. The load handler sizes the per-response
' arrays, labels each row's button, fills in a default path and hides the rows above Nyuse. Each
' row button opens the file dialog through RegFile, and the FileOk handler reports whether a file
' was confirmed. Button1 parses the files in row order, then calls VarUse and MsetUse, shows
' RegOpt6 and closes this form.
Option Explicit On

Imports System.IO
Imports System.Data

Public Class RegOpt2

    ''' <summary>
    ''' Opens the file dialog for row kb and writes the chosen path into that row's text box. If the
    ''' dialog is cancelled, the text box keeps its current path.
    ''' </summary>
    Private Sub RegFile(ByVal kb As Integer)
        Dim Fext, Fxtex, Fxtex0 As String
        Dim Fx As String = ""

        If kb < 1 Or kb > Nyuse Then Exit Sub

        Fxtex0 = "すべてのファイル(*.*)|*.*"
        ' Str puts a leading space before a positive number, so LTrim is needed. For example,
        ' Nvy(kb)=3 gives " 3", then "3", so the filter is *.R3.
        Fext = Microsoft.VisualBasic.LTrim(Str(Nvy(kb)))
        Fxtex = "|結果サブファイル(*.R" & Fext & ")|*.R" & Fext
        ' Only OpenFileDialog1_FileOk sets this to 1, so it stays 0 when the user cancels the
        ' dialog.
        KfileOK = 0
        OpenFileDialog1.Filter = Fxtex0 & Fxtex
        ' FilterIndex is 1-based, so 2 selects the result subfile filter rather than all files.
        OpenFileDialog1.FilterIndex = 2
        Call FileName(Fm, Fx)
        OpenFileDialog1.FileName = Fx & ".R" & Fext
        OpenFileDialog1.ShowDialog()

        If KfileOK <= 0 Then Exit Sub
        Fx = OpenFileDialog1.FileName

        Select Case kb
            Case 1
                TextBox1.Text = Fx
            Case 2
                TextBox2.Text = Fx
            Case 3
                TextBox3.Text = Fx
            Case 4
                TextBox4.Text = Fx
            Case 5
                TextBox5.Text = Fx
            Case 6
                TextBox6.Text = Fx
            Case 7
                TextBox7.Text = Fx
            Case 8
                TextBox8.Text = Fx
            Case 9
                TextBox9.Text = Fx
            Case 10
                TextBox10.Text = Fx
        End Select

    End Sub
    ''' <summary>
    ''' Reads one line with the constant and contribution rate, then nfb factor lines of six
    ''' comma-separated values into Be(i, j, 1..6). It also marks the variables those factors use in
    ''' Ie. The reader must already be positioned just past the Nfact line.
    ''' </summary>
    Private Sub RfileIn(ByVal sr As StreamReader, ByVal i As Integer, ByVal nfb As Integer)
        Dim j, k, jt As Integer
        Dim stx As String

        stx = sr.ReadLine
        Dim s() As String = stx.Split(","c)
        Be(i, 0, 4) = CSng(s(0))       ' 定数項
        Be(i, 0, 5) = CSng(s(1))       ' 寄与率

        ' Be is sized for factor rows 0..20 in the load handler. Row 0 holds only the constant and
        ' the contribution rate.
        For j = 1 To nfb
            stx = sr.ReadLine
            Dim s1() As String = stx.Split(","c)
            For k = 1 To 6
                Be(i, j, k) = CSng(s1(k - 1))
            Next
            ' The value in column 2 is used as a variable index, and that variable is flagged in
            ' Ie.
            It = CInt(Be(i, j, 2))
            Ie(It) = 1
            ' When column 1 is greater than 6, column 3 names a second variable, which is flagged
            ' as well.
            If CInt(Be(i, j, 1)) > 6 Then
                jt = CInt(Be(i, j, 3))
                Ie(jt) = 1
            End If
        Next

    End Sub

    ''' <summary>
    ''' Reads every row's file in order, checking each file with RfileCheck before opening it. If
    ''' any check sets nz &gt; 0, the handler returns at once. Files already read keep their data,
    ''' and the form stays open.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim nz, i, j, nbx, mx As Integer

        ' Nm starts at 1 for every variable. A file can only clear an entry, so after the loop a
        ' variable stays 1 only if no file gave it 0.
        For i = 1 To M
            Nm(i) = 1
        Next

        For i = 1 To Nyuse
            Select Case i
                Case 1
                    Fy = TextBox1.Text
                Case 2
                    Fy = TextBox2.Text
                Case 3
                    Fy = TextBox3.Text
                Case 4
                    Fy = TextBox4.Text
                Case 5
                    Fy = TextBox5.Text
                Case 6
                    Fy = TextBox6.Text
                Case 7
                    Fy = TextBox7.Text
                Case 8
                    Fy = TextBox8.Text
                Case 9
                    Fy = TextBox9.Text
                Case 10
                    Fy = TextBox10.Text
            End Select

            Fyset(i) = Fy
            Call RfileCheck(nz)

            If nz > 0 Then Exit Sub
            Dim SrK As StreamReader = New StreamReader(Fyset(i))
            ' Fm, Kyb, Ntype, Kas and Fs are overwritten by each file, so the last file read
            ' decides their values.
            Fm = SrK.ReadLine
            nbx = CInt(SrK.ReadLine)
            Dim s() As String = SrK.ReadLine.Split(","c)
            For j = 1 To nbx
                ' Nvb is only ever set to 1 here and never cleared, so its flags build up across
                ' all the files.
                If CInt(s(j - 1)) > 0 Then Nvb(j) = 1
            Next
            s = SrK.ReadLine.Split(","c)
            Kyb = CInt(s(0))    ' 特性値Ｙの番号
            Ntype = CInt(s(1))  ' 1:加算回帰式 2:乗算回帰式

            mx = CInt(SrK.ReadLine)
            s = SrK.ReadLine.Split(","c)
            For j = 1 To mx
                ' A zero flag at position j in any file removes variable j from Nm, as set up
                ' above.
                If CInt(s(j - 1)) = 0 Then Nm(j) = 0
            Next
            s = SrK.ReadLine.Split(","c)
            Kas = CInt(s(0))    ' 特性値ずれ
            Fs = CSng(s(1))     ' Ｆ値ＭＩＮ

            Nfact = CInt(SrK.ReadLine)
            ' Per-file values are kept by row: the regression type goes in Kyt and the factor
            ' count in Nsky.
            Kyt(i) = Ntype
            Nsky(i) = Nfact
            ' The file format is fixed: name, count, flags, Y and type, count, flags, shift and F
            ' minimum, factor count, then the lines RfileIn reads. CInt or CSng throws if a line
            ' does not match.
            Call RfileIn(SrK, i, Nfact)
            SrK.Close()

        Next

        ' These run only after every file has been read without RfileCheck stopping the loop.
        Call VarUse()
        Call MsetUse()
        Dim set6up As New RegOpt6
        set6up.Show()
        Me.Close()

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim setup As New RegOpt1
        setup.Show()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Sizes the per-response arrays and builds the default paths before the user chooses any
    ''' files.
    ''' </summary>
    Private Sub RegOpt2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i, nv As Integer
        Dim Fext, Fxt, Fx As String
        Dim table As New DataTable

        ReDim Fyset(Nyuse)
        ReDim Kyt(Nyuse)
        ReDim Nsky(Nyuse)
        ' The second dimension allows up to 20 factor rows per response, plus row 0.
        ReDim Be(Nyuse, 20, 6)
        Fx = ""
        Call FileName(Fm, Fx)

        For i = 1 To Nyuse
            nv = Nvy(i)
            Fext = "Y" & Microsoft.VisualBasic.LTrim(Str(nv))
            Fxt = Microsoft.VisualBasic.LTrim(Str(Nvy(i)))
            ' For example, base name X with Nvy(i)=3 gives the button text "Y3" and the default
            ' path "X.R3".
            Fxt = Fx & ".R" & Fxt
            Select Case i
                Case 1
                    Button3.Text = Fext
                    TextBox1.Text = Fxt
                Case 2
                    Button4.Text = Fext
                    TextBox2.Text = Fxt
                Case 3
                    Button5.Text = Fext
                    TextBox3.Text = Fxt
                Case 4
                    Button6.Text = Fext
                    TextBox4.Text = Fxt
                Case 5
                    Button7.Text = Fext
                    TextBox5.Text = Fxt
                Case 6
                    Button8.Text = Fext
                    TextBox6.Text = Fxt
                Case 7
                    Button9.Text = Fext
                    TextBox7.Text = Fxt
                Case 8
                    Button10.Text = Fext
                    TextBox8.Text = Fxt
                Case 9
                    Button11.Text = Fext
                    TextBox9.Text = Fxt
                Case 10
                    Button12.Text = Fext
                    TextBox10.Text = Fxt
            End Select
        Next

        ' The hide loop starts at Nyuse+1, so when Nyuse is at least 1, row 1 is never reached.
        ' The Select has no Case 1.
        If Nyuse < 10 Then
            For i = Nyuse + 1 To 10
                Select Case i
                    Case 2
                        Button4.Visible = False
                        Button4.Enabled = False
                        TextBox2.Visible = False
                    Case 3
                        Button5.Visible = False
                        Button5.Enabled = False
                        TextBox3.Visible = False
                    Case 4
                        Button6.Visible = False
                        Button6.Enabled = False
                        TextBox4.Visible = False
                    Case 5
                        Button7.Visible = False
                        Button7.Enabled = False
                        TextBox5.Visible = False
                    Case 6
                        Button8.Visible = False
                        Button8.Enabled = False
                        TextBox6.Visible = False
                    Case 7
                        Button9.Visible = False
                        Button9.Enabled = False
                        TextBox7.Visible = False
                    Case 8
                        Button10.Visible = False
                        Button10.Enabled = False
                        TextBox8.Visible = False
                    Case 9
                        Button11.Visible = False
                        Button11.Enabled = False
                        TextBox9.Visible = False
                    Case 10
                        Button12.Visible = False
                        Button12.Enabled = False
                        TextBox10.Visible = False
                End Select
            Next
        End If

    End Sub

    ''' <summary>
    ''' Each of Button3 to Button12 passes its row number, 1 to 10, to RegFile.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Call RegFile(1)     ' 各重回帰ファイル
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Call RegFile(2)     ' 各重回帰ファイル
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Call RegFile(3)     ' 各重回帰ファイル
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Call RegFile(4)     ' 各重回帰ファイル
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Call RegFile(5)     ' 各重回帰ファイル
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Call RegFile(6)     ' 各重回帰ファイル
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Call RegFile(7)     ' 各重回帰ファイル
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        Call RegFile(8)     ' 各重回帰ファイル
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        Call RegFile(9)     ' 各重回帰ファイル
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        Call RegFile(10)     ' 各重回帰ファイル
    End Sub

    ''' <summary>
    ''' Runs only when the user confirms a file, which is what lets RegFile tell a confirmed choice
    ''' from a cancel.
    ''' </summary>
    Private Sub OpenFileDialog1_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles OpenFileDialog1.FileOk
        KfileOK = 1
    End Sub
End Class
