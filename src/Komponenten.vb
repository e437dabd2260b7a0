''' <summary>
''' Reads the installed .NET Framework 4.x release number from the 32-bit view of the local machine
''' registry, turns it into a version label and shows it when the form loads. The load handler calls
''' the lookup three times and compares each result with the exact text "Version: 4.6 or later" to
''' decide whether CheckBox3 is locked or ticked. Button1 hides this form and opens either Version
''' or Herunterladen depending on CheckBox1. Clicking Label4 or Label5 shows a German info box.
''' </summary>
Public Class Komponenten
    Private Shared Function Get45or451FromRegistry() As Object
        ' OpenSubKey returns Nothing when the key is missing, and Using disposes only the subkey.
        Using ndpKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.RegistryKey.OpenBaseKey(Microsoft.Win32.RegistryHive.LocalMachine, Microsoft.Win32.RegistryView.Registry32).OpenSubKey("SOFTWARE\Microsoft\NET Framework Setup\NDP\v4\Full\")
            ' A missing key and a missing Release value both fall through to the German text, so
            ' callers always get a string.
            If ndpKey IsNot Nothing AndAlso ndpKey.GetValue("Release") IsNot Nothing Then
                ' For example, a Release value of 379893 gives "Version: 4.5.2 or later".
                Return "Version: " + CheckFor45DotVersion(CInt(ndpKey.GetValue("Release")))
            Else
                Return "keine oder unter Version 4.5." ' No 4.5 or later version detected
            End If
        End Using
    End Function
    ' Checking the version using >= will enable forward compatibility.
    Private Shared Function CheckFor45DotVersion(releaseKey As Integer) As String
        ' Thresholds are tested from highest to lowest, so the first match wins; 394802 passes the
        ' first test and yields "4.6 or later".
        If releaseKey >= 393295 Then
            Return "4.6 or later"
        End If
        If releaseKey >= 379893 Then
            Return "4.5.2 or later"
        End If
        If releaseKey >= 378675 Then
            Return "4.5.1 or later"
        End If
        If releaseKey >= 378389 Then
            Return "4.5 or later"
        End If
        ' This line should never execute. A non-null release key should mean
        ' that 4.5 or later is installed.
        Return "No 4.5 or later version detected"
    End Function
    Private Sub Komponenten_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Centres the form in the primary screen's working area; the division yields a Double that
        ' VB converts back to Integer.
        Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
        Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2
        Me.FormBorderStyle = FormBorderStyle.FixedSingle ' keine veränderung des Frameworks
        Me.MaximizeBox = False
        Label3.Text = "Du besitzt:" & Komponenten.Get45or451FromRegistry() & ""
        ' Only the exact 4.6 label disables CheckBox3; any other result, including the fallback
        ' text, leaves it enabled and ticks it.
        If Get45or451FromRegistry() = "Version: 4.6 or later" Then
            CheckBox3.Enabled = False
        End If
        If Not Get45or451FromRegistry() = "Version: 4.6 or later" Then
            CheckBox3.Checked = True
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Only CheckBox1 decides the next form; CheckBox3 is not read here.
        If CheckBox1.Checked = True Then

            Me.Hide()
            Version.Show()
        Else
            Me.Hide()
            Herunterladen.Show()
        End If
    End Sub

    Private Sub Label4_Click(sender As Object, e As EventArgs) Handles Label4.Click
        Dim help As String
        help = "                   Server_Manager Offlinepacket       "
        Dim beschreibung As String
        beschreibung = "Das Offlinepacket ermöglicht es ihnen nach der Installation"

        Dim bescheibung2 As String
        bescheibung2 = "auch ohne Internet oder Serverdownload einen Server zu erstellen"
        ' The OkCancel result is discarded, so both buttons just close the box.
        MsgBox(help & vbNewLine & beschreibung & vbNewLine & bescheibung2, MsgBoxStyle.OkCancel, "Informationen Offlinepacket")
    End Sub

    Private Sub Label5_Click(sender As Object, e As EventArgs) Handles Label5.Click
        Dim help As String
        help = "                          .NET Framework-Version      "
        Dim beschreibung As String
        beschreibung = "Das Programm ist in der .NET Framework-Version 4.6 programmiert "

        Dim bescheibung2 As String
        bescheibung2 = "bei einer zu alten .NET Framework-Version können sie das Programm nicht starten"

        Dim help2 As String
        help2 = " Sie können deshalb hier die Version 4.6.2 automatisch installieren lassen"
        ' Uses the same title as the Label4 box.
        MsgBox(help & vbNewLine & beschreibung & vbNewLine & bescheibung2 & vbNewLine & help2, MsgBoxStyle.OkCancel, "Informationen Offlinepacket")
    End Sub
End Class
