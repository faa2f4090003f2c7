''' <summary>
''' Lets the user pick a numbered result subfile, whose extension is ".R" plus the number in
''' TextBox2, and then either opens RegCalc or loads that file and opens RegGDat. The load handler
''' warns about unsaved data changes and fills in a default path built from Fm through FileName. The
''' browse button and the Enter key in TextBox2 rebuild that path for a new number. Button1 copies
''' the path into Fy and the number into Kyb, and RfileCheck chooses the branch through ixflg. All
''' routines share module-level state rather than passing arguments.
''' </summary>
Public Class RegPost

	Public Sub New()
		MyBase.New()

		'この呼び出しは Windows フォーム デザイナで必要です。
		InitializeComponent()

	End Sub

    Sub RegFile(ByVal nvyb As Integer)
        Dim fys, fmf, fyf As String
        Dim fn As String = ""
        ' Reset so that only a confirmed dialog, where FileOk sets this to 1, copies the chosen
        ' name into TextBox1.
        KfileOK = 0
        fyf = "すべてのファイル(*.*)|*.*"
        ' Str puts a leading space before positive numbers, so LTrim is needed: for nvyb = 3 the
        ' filter becomes "*.R3", not "*.R 3".
        fys = LTrim(Str(nvyb))
        fmf = "|結果サブファイル(*.R" + fys + ")|*.R" + fys
        OpenFileDialog1.Filter = fyf + fmf
        OpenFileDialog1.FilterIndex = 2
        FileName(Fm, fn)
        OpenFileDialog1.FileName = fn + ".R" + fys
        OpenFileDialog1.ShowDialog()
        If KfileOK > 0 Then TextBox1.Text = OpenFileDialog1.FileName
    End Sub
    Private Sub RfileIn1()
        Dim rfile1 As Integer = FreeFile()
        FileOpen(rfile1, Fy, OpenMode.Input)
        Input(rfile1, Fm)
        Dim n, i As Integer
        Input(rfile1, n)
        For i = 1 To n
            Input(rfile1, Nvb(i))
        Next
        Input(rfile1, Kyb)
        Input(rfile1, Ntype)
        Input(rfile1, n)
        For i = 1 To n
            Input(rfile1, Nm(i))
        Next
        Input(rfile1, Kas)
        Input(rfile1, Fs)
        Input(rfile1, Nfact)
        ' ReDim discards earlier contents; in row 0 only columns 4 and 5 are read.
        ReDim Ba(Nfact, 6)
        Input(rfile1, Ba(0, 4))
        Input(rfile1, Ba(0, 5))
        For i = 1 To Nfact
            For n = 1 To 6
                Input(rfile1, Ba(i, n))
            Next
        Next
        Dim j, jx1, jx2 As Integer
        ' For example, with Ntype = 1 and a row of Ba(i,1) = 7, Ba(i,2) = 2, Ba(i,3) = 5, both
        ' Ie(2) and Ie(5) become 1. Every index must stay within the bound Nx given to Ie by
        ' Button1.
        For i = 1 To Nfact
            j = CInt(Ba(i, 1))
            jx1 = CInt(Ba(i, 2))
            Ie(jx1) = 1
            If (Ntype = 1) And j > 6 Then
                jx2 = CInt(Ba(i, 3))
                Ie(jx2) = 1
            End If
        Next
        FileClose(rfile1)
    End Sub
    Private Sub RfileIn1U()
        Dim sr As New System.IO.StreamReader(Fy)
        Dim data() As String
        Dim i, n, n1, j, jx1, jx2 As Integer
        'データ読み込み ファイル名
        Fm = sr.ReadLine()
        'データ読み込み 説明変数の数とnvb(i)（０ならば除く）
        n = sr.ReadLine()
        ' Each list is one comma-separated line that needs at least n fields. Text is converted to
        ' numbers implicitly, so a non-numeric field throws.
        data = sr.ReadLine.Split(","c)
        For i = 1 To n
            Nvb(i) = data(i - 1)
        Next
        'データ読み込み kyb,ntype
        data = sr.ReadLine.Split(","c)
        Kyb = data(0)
        Ntype = data(1)
        n1 = sr.ReadLine
        'データ読み込み データ組の数とnm(i),i=1,n1（０ならば除く）
        data = sr.ReadLine.Split(","c)
        For i = 1 To n1
            Nm(i) = data(i - 1)
        Next
        'データ読み込み から kas,fsまで
        data = sr.ReadLine.Split(","c)
        Kas = data(0)
        Fs = data(1)
        Nfact = sr.ReadLine()
        ReDim Ba(Nfact, 6)
        data = sr.ReadLine.Split(","c)
        Ba(0, 4) = data(0)
        Ba(0, 5) = data(1)
        '多変数データ読み込み
        For i = 1 To Nfact
            data = sr.ReadLine.Split(","c)
            For n = 1 To 6
                Ba(i, n) = data(n - 1)
            Next
        Next
        For i = 1 To Nfact
            j = CInt(Ba(i, 1))
            jx1 = CInt(Ba(i, 2))
            Ie(jx1) = 1
            If (Ntype = 1) And j > 6 Then
                jx2 = CInt(Ba(i, 3))
                Ie(jx2) = 1
            End If
        Next
        sr.Close()
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        RegFile(Kyb)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim ixflg As Integer
        Fy = TextBox1.Text
        Kyb = Val(TextBox2.Text)
        RfileCheck(ixflg)
        If ixflg > 0 Then
            Dim frmreg3 As New RegCalc
            frmreg3.Show()
        Else
            ' The fresh ReDim leaves Ie all zeros, so only the marks set from this file remain.
            ReDim Ie(Nx), Nvb(Nx)
            RfileIn1U()
            VarUse()
            ReDim Bm(Nxuse), Bg(Nxuse), Bs(Nxuse), Sg(Nxuse), Dx(Nxuse), Bam(Nxuse)
            MsetUse()
            Dim i As Integer
            ' This adds one extra column: with Nxuse = 4, B has columns 0 to 5.
            i = Nxuse + 1
            ReDim B(Muse, i), Xmin(i), Xmax(i)
            ReDim K5(1), Xl(1), Xu(1), Xuse(Nxuse)
            Dim frmreg1 As New RegGDat
            frmreg1.Show()
        End If
        ' The form closes after either branch.
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim frmreg2 As New RegCalc
        frmreg2.Show()
        Me.Close()
    End Sub

    Private Sub RegPost_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Dim fn, fys, z As String
		' Close does not leave this handler, so the default path below is still filled in.
		If KdataChange > 0 Then
			z = Fm + "ファイルが変更されていますが、保存なしでよいですか？"
			If MsgBox(z, MsgBoxStyle.YesNo, "データ変更の警告") = MsgBoxResult.Yes Then
				KdataChange = 0
			Else
				Me.Close()
			End If
		End If
		fn = ""
		Label4.Text = "特性値番号は最大" + Str(Ny)
        ' Keeps the suggested extension from becoming ".R0" or negative.
        If Kyb < 1 Then Kyb = 1
        fys = LTrim(Str(Kyb))
        TextBox2.Text = fys
        FileName(Fm, fn)
        z = ".R" + fys
        TextBox1.Text = fn + z
    End Sub

    Private Sub TextBox2_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress
        Dim fr, fn, fys As String : fn = ""
        If e.KeyChar = ControlChars.Cr Then
            ' Only Enter updates the path. Val returns 0 for text that is not numeric, which gives
            ' ".R0".
            Kyb = Val(TextBox2.Text)
            fys = LTrim(Str(Kyb))
            FileName(Fm, fn)
            fr = ".R" + fys
            TextBox1.Text = fn + fr
        End If
    End Sub

    Private Sub OpenFileDialog1_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles OpenFileDialog1.FileOk
        ' RegFile reads this flag after ShowDialog returns.
        KfileOK = 1
    End Sub
End Class
