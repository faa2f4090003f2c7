''' <summary>
''' A form for editing a title and the sizes Nx, Ny and M. On load it shows these values in text
''' boxes and saves them as the baseline Nxuse, Nyuse and Muse. SpecSet reads the boxes back, sets
''' KdataChange to 1 on any difference, and enlarges Xdata and Ydata when a size grows, keeping the
''' values already entered. Both forward buttons call SpecSet before opening the next form.
''' </summary>
Public Class RegSupDat1

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub SpecSet()
        Dim curTitle As String

        curTitle = Title

        Title = TextBox1.Text

        If curTitle <> Title Then
            KdataChange = 1
        End If

        ' Val returns 0 for non-numeric text, so a blank box counts as a change whenever the old
        ' size was nonzero.
        Nx = Val(TextBox2.Text)
        If Nxuse <> Nx Then
            KdataChange = 1
        End If

        Ny = Val(TextBox3.Text)
        If Nyuse <> Ny Then
            KdataChange = 1
        End If

        M = Val(TextBox4.Text)
        If Muse <> M Then
            KdataChange = 1
        End If

        ' Arrays only grow, and shrinking leaves them at their old size. XDatSet and YDatSet must
        ' run before TotalSet, because TotalSet reads up to the new Nx and Ny. Example: Nx goes
        ' from 3 to 5 and M from 10 to 12. XDatSet makes Xdata(12,5) and copies 10 rows by 3
        ' columns, then TotalSet copies 10 rows by 5 columns.
        If Nx > Nxuse Then
            XDatSet()
        End If

        If Ny > Nyuse Then
            YDatSet()
        End If

        If M > Muse Then
            TotalSet()
        End If

        ' This comes last because the helpers read the old sizes from the baseline.
        Nxuse = Nx
        Nyuse = Ny
        Muse = M

    End Sub

    Private Sub TotalSet()

        Dim hj1 As Integer
        Dim hj2 As Integer
        Dim hxdat(,) As Single
        Dim hydat(,) As Single

        ' Index 0 is never used, since all loops start at 1. Rows added above Muse start at zero.
        ReDim hxdat(Muse, Nx)
        ReDim hydat(Muse, Ny)

        For hj1 = 1 To Muse
            For hj2 = 1 To Nx
                hxdat(hj1, hj2) = Xdata(hj1, hj2)
            Next hj2
            For hj2 = 1 To Ny
                hydat(hj1, hj2) = Ydata(hj1, hj2)
            Next hj2
        Next hj1

        ReDim Xdata(M, Nx)
        ReDim Ydata(M, Ny)


        For hj1 = 1 To Muse
            For hj2 = 1 To Nx
                Xdata(hj1, hj2) = hxdat(hj1, hj2)
            Next hj2
            For hj2 = 1 To Ny
                Ydata(hj1, hj2) = hydat(hj1, hj2)
            Next hj2
        Next hj1

    End Sub

    Private Sub XDatSet()

        Dim hj1 As Integer
        Dim hj2 As Integer
        Dim hxdat(,) As Single

        ReDim hxdat(M, Nxuse)

        ' Math.Min keeps the copy inside the new array when M has shrunk.
        For hj1 = 1 To Math.Min(M, Muse)
            For hj2 = 1 To Nxuse
                hxdat(hj1, hj2) = Xdata(hj1, hj2)
            Next hj2
        Next hj1

        ReDim Xdata(M, Nx)

        For hj1 = 1 To Math.Min(M, Muse)
            For hj2 = 1 To Nxuse
                Xdata(hj1, hj2) = hxdat(hj1, hj2)
            Next hj2
        Next hj1

    End Sub

    Private Sub YDatSet()

        Dim hj1 As Integer
        Dim hj2 As Integer
        Dim hydat(,) As Single

        ReDim hydat(M, Nyuse)

        For hj1 = 1 To Math.Min(M, Muse)
            For hj2 = 1 To Nyuse
                hydat(hj1, hj2) = Ydata(hj1, hj2)
            Next hj2
        Next hj1

        ReDim Ydata(M, Ny)
        For hj1 = 1 To Math.Min(M, Muse)
            For hj2 = 1 To Nyuse
                Ydata(hj1, hj2) = hydat(hj1, hj2)
            Next hj2
        Next hj1


    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Call SpecSet()
        Dim hform2 As New RegSupDat2

        hform2.Show()
        Me.Close()

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Call SpecSet()

        ' Only Yes sets InOut and moves on. No keeps this form open, though SpecSet has already
        ' applied the values.
        If MsgBox("ファイルへ保存しますか？", MsgBoxStyle.YesNo, "ファイル保存") = MsgBoxResult.Yes Then

            InOut = 1

            Dim hform2 As New AnalDat6
            hform2.Show()
            Me.Close()

        End If

    End Sub

    ''' <summary>
    ''' This load step sets the baseline that SpecSet compares against.
    ''' </summary>
    Private Sub RegSupDat1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = Title
        TextBox2.Text = LTrim(Str(Nx))
        TextBox3.Text = LTrim(Str(Ny))
        TextBox4.Text = LTrim(Str(M))

        Nxuse = Nx
        Nyuse = Ny
        Muse = M
    End Sub
End Class
