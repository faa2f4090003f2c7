Public Class DataTests
    Private Shared ReadOnly Rows As Single()() = {
        New Single() {1, 2, 10}, New Single() {2, 1, 20}, New Single() {3, 5, 35}, New Single() {4, 3, 40}}

    <Fact>
    Public Sub ReadDataFileMakesBackupAndRecentEntry()
        Ui.Run(Sub()
                   Dim data = Ui.DataFile(2, Rows)
                   Dim menu = Ui.OpenWith(data)
                   Assert.Equal({2, 1, 4}, {Nx, Ny, M})
                   Assert.Equal(35.0!, Ydata(3, 1))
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
                   dat1.TextBox4.Text = "3"
                   dat1.Button1.PerformClick()
                   Dim dat2 = Ui.Find(Of RegSupDat2)()
                   Dim grid = dat2.DataGrid1
                   For j As Integer = 1 To 3
                       grid.Rows(0).Cells(j).Value = j.ToString()
                   Next
                   Key(grid)
                   ' Paste two lines from row 2, then undo a second paste over row 3.
                   Clipboard.SetText("4" & vbTab & "5" & vbTab & "6" & vbCrLf & "7,8,9" & vbCrLf)
                   grid.CurrentCell = grid.Item(1, 1)
                   dat2.Button4.PerformClick()
                   Clipboard.SetText("0" & vbTab & "0")
                   grid.CurrentCell = grid.Item(1, 2)
                   dat2.Button4.PerformClick()
                   Assert.Equal(0.0!, Xdata(3, 1))
                   dat2.Button5.PerformClick()
                   Assert.Equal({4.0!, 5.0!, 6.0!, 7.0!, 8.0!, 9.0!}, {Xdata(2, 1), Xdata(2, 2), Ydata(2, 1), Xdata(3, 1), Xdata(3, 2), Ydata(3, 1)})
                   grid.CurrentCell = grid.Item(2, 2)
                   dat2.Button3.PerformClick()
                   Assert.Equal("8", Clipboard.GetText().Trim())
                   ' X1 = -99 deletes row 2.
                   grid.Rows(1).Cells(1).Value = "-99"
                   Key(grid)
                   dat2.Button1.PerformClick()
                   Assert.Equal(2, M)
                   dat1 = Ui.Find(Of RegSupDat1)()
                   Assert.Equal("2", dat1.TextBox4.Text)
                   Dim saved = Path.Combine(Path.GetTempPath(), "regsuper_" & Guid.NewGuid().ToString("N") & ".dat")
                   Ui.Answer("Yes", saved, "OK", "OK")
                   dat1.Button3.PerformClick()
                   DfileInputU(saved)
                   Assert.Equal("入力試験", Title)
                   Assert.Equal({1.0!, 2.0!, 3.0!, 7.0!, 8.0!, 9.0!}, {Xdata(1, 1), Xdata(1, 2), Ydata(1, 1), Xdata(2, 1), Xdata(2, 2), Ydata(2, 1)})
               End Sub)
    End Sub

    ''' <summary>A key pressed in the grid, as typing there starts with.</summary>
    Private Shared Sub Key(ByVal grid As DataGridView)
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grid, {New KeyEventArgs(Keys.D1)})
    End Sub
End Class
