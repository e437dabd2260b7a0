' Startup form of the installer. Button1 stops the program if another installer, the updater or
' Server_Manager is running. It then pings the configured server and hides itself to show Externdw
' when there is no reply, deinstallieren when C:/Server_Manager exists, or Lizens otherwise. Load
' centers the window and stores a start timestamp, and closing asks for confirmation first.
Imports System.IO.Compression
Imports System.Net
Public Class Form1

    Public StatusMessage As String

    Private Function Serverping()
        ' Waits at most 1000 ms for a reply from the host named in My.Settings.Server.
        If My.Computer.Network.Ping(My.Settings.Server, 1000) = True Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Button1.Enabled = False

        Dim Z = 0
        For Each FPro As Process In Process.GetProcesses
            If FPro.ProcessName = "Server_Manager_Installer" Then
                Z = Z + 1
            End If
            ' The running installer counts itself, so only a count above one means a second copy
            ' is open.
            If Z > 1 Then
                MsgBox("Der Installer wird bereits ausgeführt!", MsgBoxStyle.Critical, "Fehler beim Starten")
                End
            End If
            If FPro.ProcessName = "Server_Manager_Updater" Then
                MsgBox("Du kannst das Programm nicht starten wenn der Updater Ausgeführt wird!", MsgBoxStyle.Critical, "Fehler beim Starten")
                End
            End If
            If FPro.ProcessName = "Server_Manager" Then
                MsgBox("Die Anwendung Server_manager wird bereits ausgeführt", MsgBoxStyle.Critical, "Fehler beim Starten")
                End
            End If
        Next


        If Serverping() = False Then
            Me.Hide()
            Externdw.Show()
        Else
            Me.Hide()
            If My.Computer.FileSystem.DirectoryExists("C:/Server_Manager") = True Then
                deinstallieren.Show()
            Else
                Lizens.Show()
            End If

        End If

    End Sub
    Private WithEvents wx As New WebClient
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Centers the window on the primary screen's working area; for example, a width of 1920
        ' and a form of 400 give Left 760.
        Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
        Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2
        My.Settings.Format = Now.ToString("yyyy-MM-dd-HH-mm-ss-fff")
        Me.FormBorderStyle = FormBorderStyle.FixedSingle
        MaximizeBox = False
    End Sub

    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dim erg = MsgBox("Willst du das Setup wirklich abbrechen?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Setup abbrechen")

        If erg = MsgBoxResult.Yes Then
            End
        End If
        If erg = MsgBoxResult.No Then
            ' Cancelling keeps the form open, while Yes ends the whole application through End.
            e.Cancel = True
        End If
    End Sub
End Class
