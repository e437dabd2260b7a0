Public Class deinstallieren
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If RadioButton1.Checked = True Then
            End
        Else
            'Bestätigung
            If MsgBox("Willst du das Programm wirklich deinstallieren?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Deinstallieren") = MsgBoxResult.Yes Then
                ' Blocks further clicks while files are deleted; the End below terminates the
                ' process whether Deinstall succeeded or not.
                Me.Enabled = False
                'Deinstallation Starten
                Deinstall()
                'Exit
                End
            End If
        End If
    End Sub

    Private Sub Deinstall()
        ' Steps run in order: shortcut, folder, updater. If the folder is missing or cannot be
        ' deleted, the updater is still removed and the error is then reported.
        Try
            'Verknüpfung löschen
            If My.Computer.FileSystem.FileExists(My.Computer.FileSystem.SpecialDirectories.Desktop + "/Server_Manager.lnk") Then
                My.Computer.FileSystem.DeleteFile(My.Computer.FileSystem.SpecialDirectories.Desktop + "/Server_Manager.lnk")
            End If
            Try
                'Ordner löschen
                My.Computer.FileSystem.DeleteDirectory("C:/Server_Manager", FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently, FileIO.UICancelOption.ThrowException)
            Finally
                'Updater löschen
                If My.Computer.FileSystem.FileExists(Environment.GetFolderPath(Environment.SpecialFolder.Startup) + "/Server_Manager_Updater.exe") Then
                    My.Computer.FileSystem.DeleteFile(Environment.GetFolderPath(Environment.SpecialFolder.Startup) + "/Server_Manager_Updater.exe")
                End If
            End Try

            'Nachricht
            MsgBox("Programm deinstalliert!", MsgBoxStyle.Information)
        Catch ex As Exception
            ' Failures are only reported here; nothing is retried.
            MsgBox("Fehler beim deinstallieren! Fehler: " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
End Class
