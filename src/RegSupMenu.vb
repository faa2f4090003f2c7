''' <summary>
''' Main menu form that opens the program's other forms, setting shared module-level values before
''' each one is created and shown. On load it builds the label text, reads the option file and the
''' recent-file history, then fills six history menu items from UFileA(1) to UFileA(6). Selector
''' values such as InOut, KindCalc, KindMod, Ntype and Fm are assigned before the target form is
''' constructed, so they already hold when that form starts. Actions that open a data form or end
''' the program first check KdataChange and ask a Yes/No question when data is unsaved. KnewUFileA
''' lets the history menu rebuild itself only when it is flagged.
''' </summary>
Public Class RegSupMenu
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        MyBase.New()

        'この呼び出しはWindows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

#End Region

    ''' <summary>
    ''' Opens history slot i (1 to 6, passed by the UseFileA handlers) the same way as MenuFile0,
    ''' except that Fm is preset to the stored file. Answering anything but Yes returns before Fm is
    ''' touched, so the current file name is kept.
    ''' </summary>
    Private Sub UFileAOpen(ByVal i As Integer)

        ' Unsaved changes are warned of as in MenuFile0_Click, before Fm is replaced.
        If KdataChange > 0 Then
            If MsgBox(Fm + "ファイルが変更されていますが、保存なしでよいですか？", MsgBoxStyle.YesNo, "データ変更の警告") <> MsgBoxResult.Yes Then Exit Sub
            ' Clearing the flag prevents a second prompt until some other code raises KdataChange
            ' again.
            KdataChange = 0
        End If

        ' Fm and InOut are assigned before AnalDat6 is constructed.
        Fm = UFileA(i)
        InOut = 0
        Dim ff As New AnalDat6
        ff.Show()

    End Sub

    ''' <summary>
    ''' Fills each history item from its slot; an empty slot disables the item and blanks its text
    ''' so it cannot be picked. For example, UFileA(2) = "a.dat" gives an enabled item reading "2:
    ''' a.dat".
    ''' </summary>
    Private Sub UFileAtreat()

        If UFileA(1) <> "" Then
            UseFileA1.Enabled = True
            UseFileA1.Text = "1: " + UFileA(1)

        Else
            UseFileA1.Enabled = False
            UseFileA1.Text = ""
        End If

        If UFileA(2) <> "" Then
            UseFileA2.Enabled = True
            UseFileA2.Text = "2: " + UFileA(2)
        Else
            UseFileA2.Enabled = False
            UseFileA2.Text = ""
        End If

        If UFileA(3) <> "" Then
            UseFileA3.Enabled = True
            UseFileA3.Text = "3: " + UFileA(3)
        Else
            UseFileA3.Enabled = False
            UseFileA3.Text = ""
        End If

        If UFileA(4) <> "" Then
            UseFileA4.Enabled = True
            UseFileA4.Text = "4: " + UFileA(4)
        Else
            UseFileA4.Enabled = False
            UseFileA4.Text = ""
        End If

        If UFileA(5) <> "" Then
            UseFileA5.Enabled = True
            UseFileA5.Text = "5: " + UFileA(5)
        Else
            UseFileA5.Enabled = False
            UseFileA5.Text = ""
        End If

        If UFileA(6) <> "" Then
            UseFileA6.Enabled = True
            UseFileA6.Text = "6: " + UFileA(6)
        Else
            UseFileA6.Enabled = False
            UseFileA6.Text = ""
        End If

        ' Marks the menu as in step with UFileA, so UseFileA_Popup skips the rebuild until the
        ' flag is set again.
        KnewUFileA = 0
    End Sub


    Private Sub RegSupMenu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Startup directory

        DirOpen = System.Windows.Forms.Application.StartupPath

        '----dispray Menu Form----------
        Dim St0 As String
        Dim St1 As String
        St0 = "複合因子使用の重回帰分析  ＊＊"
        St1 = "自動計算方式"

        Dim St10, St11, St12, StCr As String
        St10 = "回帰式種類"
        St11 = "1)加算回帰式"
        St12 = "2)乗算回帰式"
        ' Cr is assigned here rather than declared locally.
        Cr = vbCrLf
        StCr = St0 + Cr + Cr + St1 + Cr + Cr + St10
        Label1.Text = StCr + Cr + St11 + Cr + St12


        '----Opening Option File -----
        KdataBackup = 1     'in the case of no Optfile
        ' The value 1 set just above remains when OptFileIn leaves KdataBackup unchanged, which
        ' the comment on that line ties to a missing option file.
        OptFileIn()
        ' This only ever sets the check mark; it never clears it.
        If KdataBackup > 0 Then MenuItem3.Checked = True


        '----Opening File menu of most used file history in MenuItemA1-A6

        UseFileAIn()            'read the file menu history
        ' Must follow UseFileAIn, because it reads the UFileA entries that call loads.
        UFileAtreat()           'act the menu of file history

    End Sub

    Private Sub OpenFileDialog1_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs)
        KfileOK = 1

    End Sub

    Private Sub MenuEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuEnd.Click

        ' End stops the program at once without any further checks; answering No leaves it
        ' running.
        If KdataChange > 0 Then
            Dim k As MsgBoxResult = MsgBox(Fm + "ファイルが変更されていますが、保存なしでよいですか？", MsgBoxStyle.YesNo, "データ変更の警告")
            If k = MsgBoxResult.Yes Then
                End
            End If
        Else
            End
        End If

    End Sub

    Private Sub MenuFile0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuFile0.Click

        If KdataChange > 0 Then
            Dim k As MsgBoxResult
            k = MsgBox(Fm + "ファイルが変更されていますが、保存なしでよいですか？", MsgBoxStyle.YesNo, "データ変更の警告")
            If k <> MsgBoxResult.Yes Then Exit Sub
            KdataChange = 0
        End If

        ' InOut is 0 here and 1 in MenuFile3, which is the only difference between the two ways of
        ' opening AnalDat6.
        InOut = 0
        Dim ff As New AnalDat6
        ff.Show()

    End Sub

    Private Sub MenuFile1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuFile1.Click

        ' Opens RegSupDat1 without checking for unsaved changes and without setting any shared
        ' value.
        Dim ff As New RegSupDat1
        ff.Show()

    End Sub


    Private Sub MenuFile3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuFile3.Click

        InOut = 1
        Dim ff As New AnalDat6
        ff.Show()

    End Sub

    Private Sub MenuGData0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuGData0.Click

        ' KindCalc values used by this form are 1, 3, 4 and 5; each is set just before a new
        ' RegCalc is created.
        KindCalc = 4
        Dim ff As New RegCalc
        ff.Show()

    End Sub

    Private Sub MenuGData1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuGData1.Click

        KindCalc = 5
        Dim ff As New RegCalc
        ff.Show()

    End Sub

    Private Sub MenuMod0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuMod0.Click

        ' The four MenuMod handlers differ only in the KindMod value (0 to 3) set before VarModify
        ' is created.
        KindMod = 0
        Dim ff As New VarModify
        ff.Show()

    End Sub

    Private Sub MenuMod1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuMod1.Click

        KindMod = 1
        Dim ff As New VarModify
        ff.Show()

    End Sub

    Private Sub MenuMod2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuMod2.Click

        KindMod = 2
        Dim ff As New VarModify
        ff.Show()

    End Sub

    Private Sub MenuMod3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuMod3.Click

        KindMod = 3
        Dim ff As New VarModify
        ff.Show()

    End Sub

    Private Sub MenuOpt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuOpt.Click

        KindCalc = 3
        Dim ff As New RegCalc
        ff.Show()

    End Sub

    Private Sub MenuRegType0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuRegType0.Click

        ' Ntype is set together with KindCalc = 1; MenuRegType1 does the same with Ntype = 2.
        Ntype = 1
        KindCalc = 1
        Dim ff As New RegCalc
        ff.Show()

    End Sub

    Private Sub MenuRegType1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuRegType1.Click

        Ntype = 2
        KindCalc = 1
        Dim ff As New RegCalc
        ff.Show()

    End Sub

    Private Sub UseFileA1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UseFileA1.Click

        ' Each UseFileA handler passes its own slot number, 1 to 6.
        UFileAOpen(1)

    End Sub

    Private Sub UseFileA2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UseFileA2.Click

        UFileAOpen(2)

    End Sub

    Private Sub UseFileA3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UseFileA3.Click

        UFileAOpen(3)

    End Sub

    Private Sub UseFileA4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UseFileA4.Click

        UFileAOpen(4)

    End Sub

    Private Sub UseFileA5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UseFileA5.Click

        UFileAOpen(5)

    End Sub

    Private Sub UseFileA6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UseFileA6.Click

        UFileAOpen(6)

    End Sub

    Private Sub UseFileA_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UseFileA.Popup

        ' Rebuilds the history items only when KnewUFileA is positive; UFileAtreat resets it to 0.
        If KnewUFileA > 0 Then UFileAtreat()
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click

        ' Toggles the check mark and keeps KdataBackup matching it (1 when checked, 0 when
        ' unchecked).
        If MenuItem3.Checked = True Then
            MenuItem3.Checked = False
            KdataBackup = 0
        Else
            MenuItem3.Checked = True
            KdataBackup = 1
        End If
        ' OptFileOut is called after every toggle, with KdataBackup already updated.
        OptFileOut()

    End Sub
End Class
