' On load, the form shows an open or a save dialog depending on InOut, then reads or writes the
' data file named by Fm, adds it to the recent-file list and closes itself. The FileOk handlers
' set KfileOK to 1, and every later step checks it, so cancelling a dialog skips them. A read
' failure resets KfileOK to 0, which also keeps the file out of the recent list.
Option Explicit On
Imports System.IO
Imports System.IO.Directory
Imports System.IO.Path
Imports System.IO.File

Public Class AnalDat6

    Private Sub DfileIn()
        Dim bakname As String = ""

        ' When backups are on, the file is copied to its name plus ".bak" before reading; an old
        ' backup is deleted first because File.Copy without overwrite fails on an existing target.
        If KdataBackup > 0 Then
            FileName(Fm, bakname)
            bakname = bakname & ".bak"

            If File.Exists(bakname) Then
                File.Delete(bakname)
            End If

            File.Copy(Fm, bakname)
        End If

        Try
            DfileInputU(Fm)
            ' A successful read clears the change flag.
            KdataChange = 0
        Catch ex As Exception
            KfileOK = 0
            MsgBox("入力データファイルを読み込めません！", MsgBoxStyle.OkOnly, "ファイルエラー")
            Close()
        End Try
    End Sub

    Private Sub OpenFileDialog1_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles OpenFileDialog1.FileOk
        KfileOK = 1
    End Sub

    Private Sub SaveFileDialog1_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles SaveFileDialog1.FileOk
        KfileOK = 1
    End Sub

    Private Sub AnalDat6_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' TmpFileIn runs only when Fm is empty, before Fm seeds either dialog.
        If Fm = "" Then
            TmpFileIn()
        End If

        ' Reset here so that only a confirmed dialog enables the read or write below.
        KfileOK = 0

        If InOut = 0 Then
            OpenFileDialog1.Filter = "すべてのファイル(*.*)|*.*|データファイル(*.dat)|*.dat"
            OpenFileDialog1.FilterIndex = 2
            OpenFileDialog1.FileName = Fm
            OpenFileDialog1.ShowDialog()

            Fm = OpenFileDialog1.FileName

            If KfileOK > 0 Then
                Fm = OpenFileDialog1.FileName

                Try
                    ' Opening and closing a reader only tests that the file is readable.
                    Dim sr As New System.IO.StreamReader(Fm)
                    sr.Close()
                Catch ex As Exception
                    KfileOK = 0
                    MsgBox("指定されたデータファイルが開けません！", MsgBoxStyle.OkOnly, "オープンエラー")
                    Close()
                End Try
            End If

        Else

            SaveFileDialog1.Filter = "すべてのファイル(*.*)|*.*|データファイル(*.dat)|*.dat"
            SaveFileDialog1.FilterIndex = 2
            SaveFileDialog1.FileName = Fm
            SaveFileDialog1.CreatePrompt = True
            SaveFileDialog1.OverwritePrompt = True
            SaveFileDialog1.ShowDialog()

            If KfileOK > 0 Then
                Fm = SaveFileDialog1.FileName
            End If

        End If


        If KfileOK > 0 Then
            If InOut = 0 Then
                DfileIn()
                ' A file that could not be read is not added to the recent files.
                If KfileOK = 0 Then Exit Sub

            Else
                DfileOutU(Fm)
                KdataChange = 0
            End If

            ' The file is added only when it differs from entry 1; its name is passed to UFileAddA
            ' through UFileA(0).
            If Fm <> UFileA(1) Then
                UFileA(0) = Fm
                UFileAddA()
                KnewUFileA = 1
            End If

            Fy = ""
            TmpFileOut()
        End If

        ' The form closes whether or not a file was chosen.
        Close()

    End Sub

End Class
