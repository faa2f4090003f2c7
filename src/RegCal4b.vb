''' <summary>
''' A factor-selection screen that records which factors the user includes as 1 or 0 flags in the
''' shared RegSupCom.K1 array. On load, RegSupCom.Ntype picks the layout: when it is 1, thirteen
''' checkboxes labelled from row 1 of RegSupCom.Ka are shown, plus two text boxes whose values go to
''' RegSupCom.Rk3; otherwise only three checkboxes, labelled from row 2 of Ka, are shown. Button1
''' stores the selection and moves forward to RegCal5, while Button2 returns to RegCal4 without
''' storing anything.
''' </summary>
Public Class RegCal4b
    ''' <summary>
    ''' Set in Load to the number of factor checkboxes in use: 13 when Ntype is 1, otherwise 3.
    ''' </summary>
    Dim Imax As Integer     '因子数
    ''' <summary>
    ''' Copies each checkbox state into K1 at the matching index (CheckBox1 to K1(1), and so on).
    ''' K1(4) through K1(13) are written only when Ntype is 1, so in the three-factor layout they
    ''' keep whatever values they already held.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        If CheckBox1.Checked = True Then
            RegSupCom.K1(1) = 1
            ' Val reads only the leading number, so "3abc" gives 3 and non-numeric text gives 0.
            ' Rk3(1) changes only when the box is checked; otherwise its earlier value stays.
            If RegSupCom.Ntype = 1 Then RegSupCom.Rk3(1) = Val(TextBox1.Text)
        Else
            RegSupCom.K1(1) = 0
        End If
        If CheckBox2.Checked = True Then
            RegSupCom.K1(2) = 1
            If RegSupCom.Ntype = 1 Then RegSupCom.Rk3(2) = Val(TextBox2.Text)
        Else
            RegSupCom.K1(2) = 0
        End If
        If CheckBox3.Checked = True Then
            RegSupCom.K1(3) = 1
        Else
            RegSupCom.K1(3) = 0
        End If

        ' Ntype is read again here rather than relying on Imax, so it must match the value used in
        ' Load for the flags to line up with the visible boxes.
        If RegSupCom.Ntype = 1 Then
            If CheckBox4.Checked = True Then
                RegSupCom.K1(4) = 1
            Else
                RegSupCom.K1(4) = 0
            End If
            If CheckBox5.Checked = True Then
                RegSupCom.K1(5) = 1
            Else
                RegSupCom.K1(5) = 0
            End If
            If CheckBox6.Checked = True Then
                RegSupCom.K1(6) = 1
            Else
                RegSupCom.K1(6) = 0
            End If
            If CheckBox7.Checked = True Then
                RegSupCom.K1(7) = 1
            Else
                RegSupCom.K1(7) = 0
            End If
            If CheckBox8.Checked = True Then
                RegSupCom.K1(8) = 1
            Else
                RegSupCom.K1(8) = 0
            End If
            If CheckBox9.Checked = True Then
                RegSupCom.K1(9) = 1
            Else
                RegSupCom.K1(9) = 0
            End If
            If CheckBox10.Checked = True Then
                RegSupCom.K1(10) = 1
            Else
                RegSupCom.K1(10) = 0
            End If
            If CheckBox11.Checked = True Then
                RegSupCom.K1(11) = 1
            Else
                RegSupCom.K1(11) = 0
            End If
            If CheckBox12.Checked = True Then
                RegSupCom.K1(12) = 1
            Else
                RegSupCom.K1(12) = 0
            End If
            If CheckBox13.Checked = True Then
                RegSupCom.K1(13) = 1
            Else
                RegSupCom.K1(13) = 0
            End If
        End If


        '探索範囲の因子を設定
        Dim f As RegCal5 = New RegCal5
        ' All flags and Rk3 values are already stored in RegSupCom when RegCal5 is opened.
        f.Show()
        Me.Close()

    End Sub

    ''' <summary>
    ''' Returns to RegCal4 without touching K1 or Rk3, so choices made on this screen are discarded.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim f As RegCal4 = New RegCal4
        f.Show()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Sets the layout and defaults each time the form opens, so earlier K1 flags are not reflected
    ''' in the initial checkbox states.
    ''' </summary>
    Private Sub RegCal4b_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        If RegSupCom.Ntype = 1 Then

            Imax = 13
            Label4.Visible = True
            Label5.Visible = True
            Label6.Visible = True
            TextBox1.Visible = True
            TextBox2.Visible = True
            ' Both Rk3 inputs start at 3, and Button1 stores them only when CheckBox1 and
            ' CheckBox2 stay checked.
            TextBox1.Text = "3"
            TextBox2.Text = "3"
            CheckBox4.Visible = True
            CheckBox5.Visible = True
            CheckBox6.Visible = True
            CheckBox7.Visible = True
            CheckBox8.Visible = True
            CheckBox9.Visible = True
            CheckBox10.Visible = True
            CheckBox11.Visible = True
            CheckBox12.Visible = True
            CheckBox13.Visible = True

            ' Defaults for the 13-factor layout: factors 1–3 and 7–13 start checked, and 4–6 start
            ' unchecked.
            CheckBox1.Text = RegSupCom.Ka(1, 1)
            CheckBox1.Checked = True
            CheckBox2.Text = RegSupCom.Ka(1, 2)
            CheckBox2.Checked = True
            CheckBox3.Text = RegSupCom.Ka(1, 3)
            CheckBox3.Checked = True
            CheckBox4.Text = RegSupCom.Ka(1, 4)
            CheckBox4.Checked = False
            CheckBox5.Text = RegSupCom.Ka(1, 5)
            CheckBox5.Checked = False
            CheckBox6.Text = RegSupCom.Ka(1, 6)
            CheckBox6.Checked = False

            CheckBox7.Text = RegSupCom.Ka(1, 7)
            CheckBox7.Checked = True
            CheckBox8.Text = RegSupCom.Ka(1, 8)
            CheckBox8.Checked = True
            CheckBox9.Text = RegSupCom.Ka(1, 9)
            CheckBox9.Checked = True
            CheckBox10.Text = RegSupCom.Ka(1, 10)
            CheckBox10.Checked = True
            CheckBox11.Text = RegSupCom.Ka(1, 11)
            CheckBox11.Checked = True
            CheckBox12.Text = RegSupCom.Ka(1, 12)
            CheckBox12.Checked = True
            CheckBox13.Text = RegSupCom.Ka(1, 13)
            CheckBox13.Checked = True
        Else
            ' The three-factor layout hides boxes 4–13 and the text boxes, and labels boxes 1–3
            ' from row 2 of Ka with all three checked.
            Imax = 3
            Label4.Visible = False
            Label5.Visible = False
            Label6.Visible = False
            TextBox1.Visible = False
            TextBox2.Visible = False
            CheckBox4.Visible = False
            CheckBox5.Visible = False
            CheckBox6.Visible = False
            CheckBox7.Visible = False
            CheckBox8.Visible = False
            CheckBox9.Visible = False
            CheckBox10.Visible = False
            CheckBox11.Visible = False
            CheckBox12.Visible = False
            CheckBox13.Visible = False

            CheckBox1.Text = RegSupCom.Ka(2, 1)
            CheckBox1.Checked = True
            CheckBox2.Text = RegSupCom.Ka(2, 2)
            CheckBox2.Checked = True
            CheckBox3.Text = RegSupCom.Ka(2, 3)
            CheckBox3.Checked = True

        End If
    End Sub

End Class
