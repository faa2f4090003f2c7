''' <summary>
''' Calculation conditions read by RegCal6. Kcl 0 keeps the automatic conditions, which are the
''' defaults shown with the inputs disabled; Kcl 1 takes the user's.
''' </summary>
Public Class RegCal5

    Private Sub DefaultDisp()
        Dim i As Integer
        Dim ymn, ymx As Single

        TextBox1.Text = "10"
        RadioButton4.Checked = True
        TextBox2.Text = "2"
        TextBox3.Text = "0.01"
        CheckBox1.Checked = True
        CheckBox2.Checked = False
        ' The Y limits start at the least and largest Y of the used rows, column Nxuse + 1 of B.
        ymn = B(1, Nxuse + 1)
        ymx = ymn
        For i = 2 To Muse
            If B(i, Nxuse + 1) < ymn Then ymn = B(i, Nxuse + 1)
            If B(i, Nxuse + 1) > ymx Then ymx = B(i, Nxuse + 1)
        Next i
        TextBox4.Text = LTrim(Str(ymn))
        TextBox5.Text = LTrim(Str(ymx))
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim i, j As Integer

        If RadioButton1.Checked Then Kcl = 0 Else Kcl = 1
        Ns = Val(TextBox1.Text)
        If RadioButton3.Checked Then
            Kz = 0
        ElseIf RadioButton4.Checked Then
            Kz = 1
        Else
            Kz = 2
        End If
        Fs = Val(TextBox2.Text)
        Dhs = Val(TextBox3.Text)
        If Kz = 0 Then
            Fs = 0
            Dhs = 0
        End If
        If CheckBox1.Checked Then Lc = 1 Else Lc = 0
        If CheckBox2.Checked Then Kas = 1 Else Kas = 0
        Yl = Val(TextBox4.Text)
        Yu = Val(TextBox5.Text)

        ' FactorComp checks the predictions at the used data rows against Yl and Yu.
        If Kas > 0 Then
            Msc = Muse
            ReDim Xap(Muse, Nxuse)
            For i = 1 To Muse
                For j = 1 To Nxuse
                    Xap(i, j) = B(i, j)
                Next j
            Next i
        End If

        ' RegCal6 runs the regression in its Load.
        Dim f As New RegCal6()
        f.Show()
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim f As New RegCal4()
        f.Show()
        Me.Close()
    End Sub

    Private Sub RegCal5_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DefaultDisp()
        RadioButton1.Checked = True
        GroupBox2.Enabled = False
    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        ' Going back to the automatic conditions puts the defaults back.
        GroupBox2.Enabled = RadioButton2.Checked
        If Not RadioButton2.Checked Then DefaultDisp()
    End Sub
End Class
