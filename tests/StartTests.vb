''' <summary>
''' Checks that RegSupMenu reads its two startup files, written after Ui.Start has deleted any
''' earlier ones: the option file's 0 leaves MenuItem3 unchecked, and the two recent files fill
''' numbered entries while the third stays disabled.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub StartReadsBackupOptionAndRecentFiles()
        Ui.Run(Sub()
                   File.WriteAllText(Path.Combine(Application.StartupPath, "RegSupMenu.tmp"), "0" & vbCrLf)
                   File.WriteAllText(Path.Combine(Application.StartupPath, "RegUFileA.tmp"), """/d/a.dat""" & vbCrLf & """/d/b.dat""" & vbCrLf)
                   Dim menu As New RegSupMenu()
                   menu.Show()
                   Assert.Equal(5, menu.Menu.MenuItems.Count)
                   Assert.False(menu.MenuItem3.Checked)
                   Assert.Equal("1: /d/a.dat", menu.UseFileA1.Text)
                   Assert.Equal("2: /d/b.dat", menu.UseFileA2.Text)
                   Assert.False(menu.UseFileA3.Enabled)
               End Sub)
    End Sub
End Class
