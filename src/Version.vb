Imports System.Net

Public Class Version
    Private Sub Version_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        FormBorderStyle = FormBorderStyle.FixedSingle
        MaximizeBox = False
        Left = (Screen.PrimaryScreen.WorkingArea.Width - Width) / 2
        Top = (Screen.PrimaryScreen.WorkingArea.Height - Height) / 2
        Try
            ' Any failure in this block (the download, or CInt on a line that is not a whole
            ' number) lands in the Catch, which shows Externdw instead of this page.
            Dim Versionen As String = New WebClient().DownloadString(My.Settings.Downloadserver & "Versions.txt")
            Dim Neueste As Integer = 0
            ' Splitting on both CR and LF and dropping empty entries reads LF and CRLF files alike
            ' and skips blank lines.
            For Each Zeile As String In Versionen.Split(New Char() {vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
                ListBox1.Items.Add(Zeile)
                ' Neueste holds the index of the largest value so far. Each new line is compared
                ' with the item at that index, so for 1, 3, 2 it goes 0, then 1, and stays 1, and
                ' "3" is selected even though it is not last.
                If CInt(Zeile) > CInt(ListBox1.Items(Neueste)) Then
                    Neueste = ListBox1.Items.Count - 1
                End If
            Next
            ' With no lines the list is empty and index 0 is out of range, so the exception goes
            ' to the Catch like a failed download.
            ListBox1.SelectedIndex = Neueste
        Catch ex As Exception
            Me.Hide()
            Externdw.Show()
        End Try
    End Sub

    ''' <summary>
    ''' While the newest version is ticked the list stays disabled and Herunterladen finds it itself.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        ListBox1.Enabled = Not CheckBox1.Checked
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Hide()
        Herunterladen.Show()
    End Sub

    Private Sub Version_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Select Case MsgBox("Willst du das Setup wirklich abbrechen?", vbQuestion + vbYesNo, "Setup abbrechen")
            Case vbYes
                End
            Case vbNo
                e.Cancel = True
        End Select
    End Sub
End Class
