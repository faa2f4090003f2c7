''' <summary>
''' Drives the data forms end to end inside Ui.Run by filling their controls and pressing their
''' buttons and menu items, then checks the shared globals (Nx, Ny, M, Xdata, Ydata, KdataChange,
''' Fm, UFileA) and the text of the last message. Most tests open a file built from Rows, and
''' several read a saved file back with DfileInputU so the check covers what was written. Ui.Answer
''' is always called before the click it goes with.
''' </summary>
Public Class DataTests
    ''' <summary>
    ''' Four rows of X1, X2, Y1: the first test reads them back as Nx 2, Ny 1, M 4, with Ydata(3, 1)
    ''' the 35 of the third row.
    ''' </summary>
    Private Shared ReadOnly Rows As Single()() = {
        New Single() {1, 2, 10}, New Single() {2, 1, 20}, New Single() {3, 5, 35}, New Single() {4, 3, 40}}

    <Fact>
    Public Sub ReadDataFileMakesBackupAndRecentEntry()
        Ui.Run(Sub()
                   Dim data = Ui.DataFile(2, Rows)
                   Dim menu = Ui.OpenWith(data)
                   Assert.Equal({2, 1, 4}, {Nx, Ny, M})
                   Assert.Equal(35.0!, Ydata(3, 1))
                   ' Reading leaves a .bak copy beside the file and puts its path first in the
                   ' recent list UFileA.
                   Assert.True(File.Exists(Path.ChangeExtension(data, ".bak")))
                   Assert.Equal(data, UFileA(1))
               End Sub)
    End Sub
    <Fact>
    Public Sub EnterEditAndSaveData()
        Ui.Run(Sub()
                   Dim menu As New RegSupMenu()
                   menu.Show()
                   M = 0 : Nx = 0 : Ny = 0 : Title = ""
                   menu.MenuFile1.PerformClick()
                   Dim dat1 = Ui.Find(Of RegSupDat1)()
                   dat1.TextBox1.Text = "入力試験"
                   dat1.TextBox2.Text = "2"
                   dat1.TextBox3.Text = "1"
                   ' Two X, one Y and three rows; TextBox4 holds the row count, which reads 2
                   ' after the row deleted below.
                   dat1.TextBox4.Text = "3"
                   dat1.Button1.PerformClick()
                   Dim dat2 = Ui.Find(Of RegSupDat2)()
                   Dim grid = dat2.DataGrid1
                   ' Cell 0 is skipped; cells 1 to 3 of grid row 0 become X1, X2, Y1 of data row
                   ' 1, read back as 1, 2, 3 at the end.
                   For j As Integer = 1 To 3
                       grid.Rows(0).Cells(j).Value = j.ToString()
                   Next
                   Key(grid)
                   ' Paste two lines from row 2, then undo a second paste over row 3.
                   Clipboard.SetText("4" & vbTab & "5" & vbTab & "6" & vbCrLf & "7,8,9" & vbCrLf)
                   ' Column 1 of grid row 1 is X1 of data row 2; the two lines fill rows 2 and 3,
                   ' the second split at commas.
                   grid.CurrentCell = grid.Item(1, 1)
                   dat2.Button4.PerformClick()
                   Clipboard.SetText("0" & vbTab & "0")
                   grid.CurrentCell = grid.Item(1, 2)
                   dat2.Button4.PerformClick()
                   ' The second paste has overwritten X1 of row 3; Button5 then restores 7 and 8
                   ' there while row 2 keeps the first paste.
                   Assert.Equal(0.0!, Xdata(3, 1))
                   dat2.Button5.PerformClick()
                   Assert.Equal({4.0!, 5.0!, 6.0!, 7.0!, 8.0!, 9.0!}, {Xdata(2, 1), Xdata(2, 2), Ydata(2, 1), Xdata(3, 1), Xdata(3, 2), Ydata(3, 1)})
                   grid.CurrentCell = grid.Item(2, 2)
                   dat2.Button3.PerformClick()
                   Assert.Equal("8", Clipboard.GetText().Trim())
                   ' X1 = -99 deletes row 2; a paste on row 3 then lands on that row, and Cancel puts it back.
                   grid.Rows(1).Cells(1).Value = "-99"
                   Key(grid)
                   Clipboard.SetText("0" & vbTab & "0")
                   grid.CurrentCell = grid.Item(1, 2)
                   dat2.Button4.PerformClick()
                   ' M has dropped from 3 to 2, so the old row 3 is now data row 2, and the paste
                   ' set its X1 and X2 to 0.
                   Assert.Equal({2, 0, 0}, {M, CInt(Xdata(2, 1)), CInt(Xdata(2, 2))})
                   dat2.Button5.PerformClick()
                   Assert.Equal({7.0!, 8.0!, 9.0!}, {Xdata(2, 1), Xdata(2, 2), Ydata(2, 1)})
                   dat2.Button1.PerformClick()
                   Assert.Equal(2, M)
                   dat1 = Ui.Find(Of RegSupDat1)()
                   Assert.Equal("2", dat1.TextBox4.Text)
                   Dim saved = Path.Combine(Path.GetTempPath(), "regsuper_" & Guid.NewGuid().ToString("N") & ".dat")
                   Ui.Answer("Yes", saved, "OK", "OK")
                   dat1.Button3.PerformClick()
                   ' Read straight from the saved file, so the title and the two surviving rows
                   ' checked next are what Button3 wrote.
                   DfileInputU(saved)
                   Assert.Equal("入力試験", Title)
                   Assert.Equal({1.0!, 2.0!, 3.0!, 7.0!, 8.0!, 9.0!}, {Xdata(1, 1), Xdata(1, 2), Ydata(1, 1), Xdata(2, 1), Xdata(2, 2), Ydata(2, 1)})
               End Sub)
    End Sub

    ''' <summary>A key pressed in the grid, as typing there starts with.</summary>
    Private Shared Sub Key(ByVal grid As DataGridView)
        ' OnKeyDown is protected on Control, so it is reached by reflection; Keys.D1 is the digit
        ' 1 key.
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grid, {New KeyEventArgs(Keys.D1)})
    End Sub
    <Fact>
    Public Sub ForeignFileGetsItsMessage()
        Ui.Run(Sub()
                   Dim data = Ui.DataFile(2, Rows)
                   File.WriteAllText(data, "title,2,1,4" & vbCrLf)
                   Ui.OpenWith(data)
                   Assert.Equal("本ソフトのUTF-8データファイルとは違います！", Ui.Messages.Last())
               End Sub)
    End Sub

    ''' <summary>Opens VarModify from a 変数操作 item and presses 設定 with the answers given.</summary>
    Private Shared Function Modify(ByVal item As MenuItem, ByVal radios As Integer(), ByVal boxes As String(), ByVal ParamArray answers() As String) As VarModify
        ' Radios are clicked in the order given, so a later one in the same group wins; boxes(k)
        ' goes to TextBox(k + 1), and Nothing leaves that box as it is. The form is returned for
        ' tests that keep using it after an error.
        item.PerformClick()
        Dim v = Ui.Find(Of VarModify)()
        For Each r As Integer In radios
            CType(v.Controls.Find("RadioButton" & r, True)(0), RadioButton).PerformClick()
        Next
        For k As Integer = 0 To boxes.Length - 1
            If boxes(k) IsNot Nothing Then v.Controls.Find("TextBox" & (k + 1), True)(0).Text = boxes(k)
        Next
        Ui.Answer(answers)
        v.Button1.PerformClick()
        Return v
    End Function

    <Fact>
    Public Sub VariableOperationsAndSave()
        Ui.Run(Sub()
                   Dim menu = Ui.OpenWith(Ui.DataFile(2, Rows))
                   ' Radio 2 with boxes 1 and 2 doubles Y1: 10 becomes 20 and 35 becomes 70.
                   Modify(menu.MenuMod2, {2}, {"1", "2"}, "OK", "No")
                   Assert.Equal({20.0!, 40.0!, 70.0!, 80.0!}, {Ydata(1, 1), Ydata(2, 1), Ydata(3, 1), Ydata(4, 1)})
                   ' Radios 2 and 3 with boxes 2 and 1 take 1 from X2: 2, 1, 5, 3 become 1, 0, 4,
                   ' 2.
                   Modify(menu.MenuMod3, {2, 3}, {"2", "1"}, "OK", "No")
                   Assert.Equal({1.0!, 0.0!, 4.0!, 2.0!}, {Xdata(1, 2), Xdata(2, 2), Xdata(3, 2), Xdata(4, 2)})
                   ' Radios 1 and 3 with TextBox3 1 and TextBox4 2 swap X1 and X2, so X1 now holds
                   ' 1, 0, 4, 2.
                   Modify(menu.MenuMod1, {1, 3}, {Nothing, Nothing, "1", "2"}, "OK", "No")
                   Assert.Equal({1.0!, 0.0!, 4.0!, 2.0!}, {Xdata(1, 1), Xdata(2, 1), Xdata(3, 1), Xdata(4, 1)})
                   Dim saved = Path.Combine(Path.GetDirectoryName(UFileA(1)), "saved.dat")
                   ' Deleting X1 leaves the old X1 values 1, 2, 3, 4 in the one remaining X;
                   ' saving then clears KdataChange and puts saved first.
                   Modify(menu.MenuMod0, {1}, {"1"}, "OK", "Yes", saved, "OK", "OK")
                   Assert.Equal(0, KdataChange)
                   DfileInputU(saved)
                   Assert.Equal({1, 1}, {Nx, Ny})
                   Assert.Equal({1.0!, 2.0!, 3.0!, 4.0!}, {Xdata(1, 1), Xdata(2, 1), Xdata(3, 1), Xdata(4, 1)})
                   Assert.Equal(saved, UFileA(1))
               End Sub)
    End Sub

    <Fact>
    Public Sub SwapAcrossXAndY()
        Ui.Run(Sub()
                   Dim menu = Ui.OpenWith(Ui.DataFile(2, Rows))
                   ' Radio 4 swaps X2 with Y1: X2 takes 10, 20, 35, 40 and Y1 takes 2, 1, 5, 3.
                   Modify(menu.MenuMod1, {1, 4}, {Nothing, Nothing, "2", "1"}, "OK", "No")
                   Assert.Equal({10.0!, 20.0!, 35.0!, 40.0!}, {Xdata(1, 2), Xdata(2, 2), Xdata(3, 2), Xdata(4, 2)})
                   Assert.Equal({2.0!, 1.0!, 5.0!, 3.0!}, {Ydata(1, 1), Ydata(2, 1), Ydata(3, 1), Ydata(4, 1)})
                   Assert.Equal(1, KdataChange)
               End Sub)
    End Sub

    <Fact>
    Public Sub AutomaticOriginShift()
        Ui.Run(Sub()
                   Dim menu = Ui.OpenWith(Ui.DataFile(2, Rows))
                   ' Number 0 shifts every X so that each runs from 0.1 to 1.1 times its range.
                   Modify(menu.MenuMod3, {1, 3}, {"0"}, "OK", "No")
                   ' X1 runs 1 to 4, range 3, so it shifts by 0.3 - 1: 1 becomes 0.3 and 4 becomes
                   ' 3.3; X2 runs 1 to 5, range 4, so 1 becomes 0.4 and 5 becomes 4.4.
                   Assert.Equal({0.3, 3.3, 0.4, 4.4}, {Xdata(1, 1), Xdata(4, 1), Xdata(2, 2), Xdata(3, 2)}.Select(Function(v) Math.Round(v, 4)))
                   ' Radio 4 applies the same rule to Y1: range 30, so 10 becomes 3 and 40 becomes
                   ' 33.
                   Modify(menu.MenuMod3, {1, 4}, {"1"}, "OK", "No")
                   Assert.Equal({3.0, 33.0}, {Ydata(1, 1), Ydata(4, 1)}.Select(Function(v) Math.Round(v, 3)))
               End Sub)
    End Sub

    <Fact>
    Public Sub VariableNumberErrors()
        Ui.Run(Sub()
                   Dim menu = Ui.OpenWith(Ui.DataFile(2, Rows))
                   ' Number 0 is below 1 and number 3 is above Nx 2.
                   Dim v = Modify(menu.MenuMod0, {1}, {"0"})
                   Assert.Equal("変数番号が１未満になっています！", Ui.Messages.Last())
                   v.TextBox1.Text = "3"
                   v.Button1.PerformClick()
                   Assert.Equal("変数番号が大きすぎます！", Ui.Messages.Last())
                   ' Radio 2 on number 1 targets the only Y, which is refused; the form stays open
                   ' and nothing has changed.
                   v.RadioButton2.PerformClick()
                   v.TextBox1.Text = "1"
                   v.Button1.PerformClick()
                   Assert.Equal("1個だけの変数は削除できません！", Ui.Messages.Last())
                   Assert.False(v.IsDisposed)
                   Assert.Equal({2, 1, 0}, {Nx, Ny, KdataChange})
                   v.Close()
                   Modify(menu.MenuMod2, {1}, {"5", "2"})
                   Assert.Equal("変数の指定が間違っています。" & vbCrLf & "変数番号が大きすぎます！", Ui.Messages.Last())
               End Sub)
    End Sub

    <Fact>
    Public Sub SaveWritesWhatReadsBack()
        Ui.Run(Sub()
                   Dim menu = Ui.OpenWith(Ui.DataFile(2, Rows))
                   Dim saved = Path.Combine(Path.GetDirectoryName(UFileA(1)), "copy.dat")
                   Ui.Answer(saved, "OK", "OK")
                   menu.MenuFile3.PerformClick()
                   Assert.Equal("データをファイルへ保存しました。", Ui.Messages.Last())
                   M = 0
                   DfileInputU(saved)
                   Assert.Equal({2, 1, 4}, {Nx, Ny, M})
                   Assert.Equal(Rows.SelectMany(Function(r) r), Enumerable.Range(1, 4).SelectMany(Function(i) {Xdata(i, 1), Xdata(i, 2), Ydata(i, 1)}))
               End Sub)
    End Sub

    <Fact>
    Public Sub RecentFilesAndBackupOptionSurviveARestart()
        Ui.Run(Sub()
                   Dim a = Ui.DataFile(2, Rows)
                   Dim menu = Ui.OpenWith(a)
                   ' With the backup option off, reading makes no .bak copy.
                   menu.MenuItem3.PerformClick()
                   Dim b = Ui.DataFile(2, Rows)
                   Ui.Answer(b)
                   menu.MenuFile0.PerformClick()
                   Assert.False(File.Exists(Path.ChangeExtension(b, ".bak")))
                   menu.Dispose()
                   menu = New RegSupMenu()
                   menu.Show()
                   Assert.False(menu.MenuItem3.Checked)
                   Assert.Equal({"1: " & b, "2: " & a}, {menu.UseFileA1.Text, menu.UseFileA2.Text})
                   ' With the data changed, it asks first; on Yes the second item opens its file, which
                   ' goes to the top of the list.
                   KdataChange = 1
                   Ui.Answer("No")
                   menu.UseFileA2.PerformClick()
                   Assert.Equal(b, Fm)
                   Assert.Contains("保存なしでよいですか？", Ui.Messages.Last())
                   Ui.Answer("Yes", a)
                   menu.UseFileA2.PerformClick()
                   Assert.Equal(a, Fm)
                   ' OnPopup is protected, so reflection raises it to refresh the recent items,
                   ' which now put a first.
                   GetType(MenuItem).GetMethod("OnPopup", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(menu.UseFileA, {EventArgs.Empty})
                   Assert.Equal({"1: " & a, "2: " & b}, {menu.UseFileA1.Text, menu.UseFileA2.Text})
               End Sub)
    End Sub

    <Fact>
    Public Sub RecentListKeepsSix()
        Ui.Run(Sub()
                   DirOpen = Application.StartupPath
                   ' After a to g the list is g, f, e, d, c, b with a dropped; the second c moves
                   ' to the top instead of being added twice.
                   For Each f As String In {"a", "b", "c", "d", "e", "f", "g", "c"}
                       UFileA(0) = f
                       UFileAddA()
                   Next
                   Assert.Equal({"c", "g", "f", "e", "d", "b"}, UFileA.Skip(1))
               End Sub)
    End Sub

    <Fact>
    Public Sub ExitAsksWhenDataChanged()
        Ui.Run(Sub()
                   Dim menu As New RegSupMenu()
                   menu.Show()
                   KdataChange = 1
                   Ui.Answer("No")
                   menu.MenuEnd.PerformClick()
                   Assert.Contains("ファイルが変更されていますが、保存なしでよいですか？", Ui.Messages.Last())
                   Assert.False(menu.IsDisposed)
               End Sub)
    End Sub
End Class
