' Shows a license text during setup. On load, the form makes sure the working folder exists,
' downloads the text from the address in My.Settings.EULA into it, and lists the file's lines, or
' the address itself when the file cannot be read. Checking RadioButton1 enables Button1, which
' hides this form and opens Auswahl or Externdw depending on Auswahl.pingserver. Closing the form
' asks for confirmation and ends the whole program on yes.
Imports System.Net

Public Class Lizens
    Private WithEvents w9 As New WebClient
    Private Sub Lizens_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        FormBorderStyle = FormBorderStyle.FixedSingle
        MaximizeBox = False
        Left = (Screen.PrimaryScreen.WorkingArea.Width - Width) / 2
        Top = (Screen.PrimaryScreen.WorkingArea.Height - Height) / 2
        If My.Computer.FileSystem.DirectoryExists("C:/Server_Manager") Then
        Else
            MkDir("C:/Server_Manager")
        End If
        Try
        Dim quelldatei As String = My.Settings.EULA
        Dim zieldatei As String = "C:/Server_Manager\" & "EULA.txt"
        w9.DownloadFile(New Uri(quelldatei), zieldatei)
        Catch
            ' Mono leaves the empty file of a failed download behind; without it the fallback shows.
            IO.File.Delete("C:/Server_Manager/EULA.txt")
        End Try
        ' The download has ended here, so the file is read only after it is written. If it cannot
        ' be read, the outer Catch shows the download address instead.
        Do
        Loop Until w9.IsBusy = False
        Try
            Dim werte As String() = IO.File.ReadAllLines("C:/Server_Manager\" & "EULA.txt")
            Try
                ' Lines are added until the index runs past the array's end, and the empty Catch
                ' swallows the resulting exception, so at most 50001 lines are shown.
                For i = 0 To 50000
                    ListBox1.Items.Add(werte(i).Replace("ü", "ue").Replace("ä", "ae").Replace("ö", "oe"))
                Next
            Catch ex As Exception
            End Try
        Catch ex As Exception
            ListBox1.Items.Add("Lies dir die EULA Durch:")
            ListBox1.Items.Add(My.Settings.EULA)
        End Try
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If Auswahl.pingserver() = False Then
            ' Hide rather than Close keeps FormClosing and its exit prompt from firing.
            Me.Hide()
            Externdw.Show()
        Else
            Me.Hide()
            Auswahl.Show()
        End If
    End Sub

    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged
        If RadioButton1.Checked Then
            Button1.Enabled = True
        Else
            Button1.Enabled = False
        End If
    End Sub


    Private Sub Lizens_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Select Case MsgBox("Willst du das Setup wirklich abbrechen?", vbQuestion + vbYesNo, "Setup abbrechen")
            Case vbYes
                End
            Case vbNo
                e.Cancel = True
        End Select
    End Sub

End Class
