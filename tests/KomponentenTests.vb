Imports Microsoft.Win32

' Komponenten reads the .NET Framework release from the registry (Mono keeps its own registry files).
Public Class KomponentenTests
    Private Shared Function Zeige(release As Integer) As Komponenten
        Using key = RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry32).CreateSubKey("SOFTWARE\Microsoft\NET Framework Setup\NDP\v4\Full\")
            key.SetValue("Release", release)
        End Using
        Dim seite As New Komponenten()
        seite.Show()
        Return seite
    End Function

    <Fact>
    Public Sub Ab46BleibtDieOptionAusUndGesperrt()
        Using seite = Zeige(394802)
            Assert.Equal("Du besitzt:Version: 4.6 or later", seite.Label3.Text)
            Assert.False(seite.CheckBox3.Checked)
            Assert.False(seite.CheckBox3.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Unter46IstDieOptionVorgewaehlt()
        Using seite = Zeige(379893)
            Assert.Equal("Du besitzt:Version: 4.5.2 or later", seite.Label3.Text)
            Assert.True(seite.CheckBox3.Checked)
            Assert.True(seite.CheckBox3.Enabled)
        End Using
    End Sub
End Class
