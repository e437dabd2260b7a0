''' <summary>
''' The wizard step that picks the route by whether the configured server answers one ping within
''' 1000 ms: a reply leads to Komponenten, no reply to Externdw, and the page hides itself either
''' way. Closing the window asks first; Ja ends the whole program and Nein cancels the close.
''' </summary>
Public Class Auswahl
    Public Function pingserver()
        If My.Computer.Network.Ping(My.Settings.Server, 1000) = True Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub Auswahl_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        FormBorderStyle = FormBorderStyle.FixedSingle
        MaximizeBox = False
        ' The / gives a Double that VB rounds when it is assigned to the Integer Left, so the
        ' centre can be off by one pixel.
        Left = (Screen.PrimaryScreen.WorkingArea.Width - Width) / 2
        Top = (Screen.PrimaryScreen.WorkingArea.Height - Height) / 2
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If pingserver() = False Then
            Me.Hide()
            Externdw.Show()
        Else
            Me.Hide()
            Komponenten.Show()
        End If
    End Sub

    Private Sub Auswahl_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Select Case MsgBox("Willst du das Setup wirklich abbrechen?", vbQuestion + vbYesNo, "Setup abbrechen")
            Case vbYes
                End
            Case vbNo
                e.Cancel = True
        End Select
    End Sub
End Class
