' Setup window that opens one of two download pages, picked by a radio button, and then ends the
' program; closing the window first asks and either ends the program or keeps the window open.
Imports System.Windows.Forms
Imports Ionic.Zip
Imports Microsoft.Win32


Public Class Externdw

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' The End after the page opens stops the program at once, so the closing prompt below is
        ' not shown.
        If RadioButton1.Checked = True Then
            Process.Start("http://server-manager-aktversion.download-host.example")
        Else
            Process.Start("http://server-manager-aktversionmf.download-host.example")
        End If

        End
    End Sub

    Private Sub Externdw_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Fenster mittig platzieren
        Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
        ' With a working width of 1920 and a form width of 800, Left is (1920 - 800) / 2 = 560.
        Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2
        'Maximize Deaktivierung
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
    End Sub

    Private Sub Externdw_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dim result As MsgBoxResult = MsgBox("Willst du das Setup wirklich abbrechen?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Setup abbrechen")

        If result = MsgBoxResult.Yes Then
            End
        ElseIf result = MsgBoxResult.No Then
            e.Cancel = True
        End If

    End Sub

End Class
