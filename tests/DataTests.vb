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
End Class
