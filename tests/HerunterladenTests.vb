Imports System.IO
Imports System.Reflection

' The rules the install page rests on, through Herunterladen's own members (the page is not shown,
' so its install does not start).
Public Class HerunterladenTests
    ''' <summary>
    ''' xunit builds a new instance for every test, so each test gets its own run folder as working
    ''' directory and log location.
    ''' </summary>
    Private ReadOnly Lauf As String = NeuerLauf()

    ''' <summary>
    ''' GetMethod returns Nothing for a name that is not a private instance method, so a renamed
    ''' method shows up here as a NullReferenceException rather than as a failed assertion.
    ''' </summary>
    Private Shared Function Rufe(seite As Herunterladen, name As String, ParamArray argumente As Object()) As Object
        Return GetType(Herunterladen).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(seite, argumente)
    End Function

    <Fact>
    Public Sub IstImOrdnerLaesstNurNamenImOrdnerZu()
        Using seite As New Herunterladen()
            ' A path below the folder, one that climbs out with "..", a sibling whose name shares
            ' the prefix, and an absolute path elsewhere: only the first may pass.
            Assert.True(Rufe(seite, "IstImOrdner", "C:/Server_Manager", "C:/Server_Manager/Setup daten/Bilder/Logo.txt"))
            Assert.False(Rufe(seite, "IstImOrdner", "C:/Server_Manager", "C:/Server_Manager/../Fremd.exe"))
            Assert.False(Rufe(seite, "IstImOrdner", "C:/Server_Manager", "C:/Server_Manager2/Fremd.exe"))
            Assert.False(Rufe(seite, "IstImOrdner", "C:/Server_Manager/Server_Jar_Data", "/etc/passwd"))
        End Using
    End Sub

    <Fact>
    Public Sub FortschrittZeigtProzentUndBegrenztAufsMaximum()
        Using seite As New Herunterladen()
            ' With Maximum 200, a value of 50 is 25%. The 500 passed below is above the maximum,
            ' so the bar must hold 200 and show 100%.
            seite.ProgressBar1.Maximum = 200
            seite.Fortschritt(50, "Installiere: Liesmich.txt")
            Assert.Equal("25%", seite.Label5.Text)
            Assert.Equal("Server_Manager Setup - 25%", seite.Text)
            Assert.Equal("Status:  Installiere: Liesmich.txt", seite.Label4.Text)
            seite.Fortschritt(500, "x")
            Assert.Equal(200, seite.ProgressBar1.Value)
            Assert.Equal("100%", seite.Label5.Text)
        End Using
    End Sub

    <Fact>
    Public Sub OfflinepruefenZaehltFehlendeUndLeereJars()
        Dim versionen = Installiert(Lauf, "Versionen")
        Dim jars = Installiert(Lauf, "Server_Jar_Data")
        Directory.CreateDirectory(versionen)
        Directory.CreateDirectory(jars)
        File.WriteAllText(Path.Combine(versionen, "Spigot_Versionen.txt"), "1.16.5" & vbLf)
        File.WriteAllText(Path.Combine(versionen, "Forge_Versionen.txt"), "1.16.5" & vbLf)
        File.WriteAllText(Path.Combine(versionen, "MinecraftServer_Versionen.txt"), "1.16.5" & vbLf)
        ' Spigot has content, forge is empty and no third jar is written, so the check must log
        ' two errors for the three listed versions.
        File.WriteAllText(Path.Combine(jars, "spigot-1.16.5.jar"), "jar")
        File.WriteAllText(Path.Combine(jars, "forge-1.16.5.jar"), "")
        Using seite As New Herunterladen()
            ' The answering task starts before the call, because the modal box blocks this thread
            ' until someone clicks it.
            Dim meldung = Antworte("Installation Fehlgeschlagen", "OK")
            seite.Offlineprüfen()
            Assert.True(meldung.Result)
        End Using
        Assert.Contains("Fehler gefunden 2", LogText(Lauf))
    End Sub

    <Fact>
    Public Sub FalscherSchluesselFragtUndJaFuehrtFort()
        Directory.CreateDirectory(Installiert(Lauf, ""))
        ' Three arbitrary lines make a key file that does not match. Answering Ja must let the
        ' check go on and log the wrong key.
        File.WriteAllLines(Installiert(Lauf, "Application.Properties"), {"a", "b", "c"})
        File.WriteAllText(Installiert(Lauf, "Server_Manager.exe"), "Programm")
        Using seite As New Herunterladen()
            Dim frage = Antworte("Schl.*sseldatei Falsch", "Ja")
            Rufe(seite, "Überprüfen")
            Assert.True(frage.Result)
        End Using
        Assert.Contains("Falscher Schlüssel!", LogText(Lauf))
    End Sub
End Class
