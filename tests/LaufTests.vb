Imports System.IO

' The paths through the wizard that end the program, run as the built program in a child process.
Public Class LaufTests
    ' Welcome, licence (accepted) and Auswahl, each with "Weiter".
    Private Shared Sub BisKomponenten(programm As Programm)
        ' The waits let the next page appear. The first is long because Weiter on the welcome page
        ' fetches the licence, which stores EULA.txt.
        programm.Klick(789, 560, 4000)
        ' Ticks the licence's accept button, which is what enables Weiter.
        programm.Klick(197, 490, 500)
        programm.Klick(780, 560, 3000)
        ' Auswahl pings the server before Komponenten opens, hence the longer wait.
        programm.Klick(780, 559, 3000)
    End Sub

    <Fact>
    Public Sub InstalliertProgrammOfflinepaketUndNetOptionBisFertig()
        ' 379893 is a 4.5.2 release, below 4.6, so Komponenten opens with the .NET option ticked
        ' and enabled.
        SetzeRelease(379893)
        Using programm As New Programm()
            BisKomponenten(programm)
            programm.Klick(441, 349, 500)
            programm.Klick(788, 557, 3000)
            programm.Klick(780, 559, 1500)
            ' No wait here: this click starts the install, and the dialogs that follow are each
            ' awaited for up to 60 seconds.
            programm.Klick(213, 572, 0)
            ' The key file does not match, so the key question comes up; after Ja, an error box
            ' titled exactly FEhler must be confirmed before the install finishes.
            Assert.True(Klicke("Schl.*sseldatei Falsch", "Ja", 60))
            Assert.True(Klicke("^FEhler$", "OK", 60))
            ' The pause lets the last page settle. The click on it then ends the process, as
            ' Fertig does on its button or on closing.
            Threading.Thread.Sleep(2000)
            programm.Klick(780, 559, 0)
            Assert.True(programm.Beendet(15))
            Assert.Equal("Platzhalter fuer Server_Manager.exe, Version 2" & vbLf, File.ReadAllText(programm.Datei("Server_Manager.exe")))
            Assert.Equal("Logo der Version 2" & vbLf, File.ReadAllText(programm.Datei("Setup daten/Bilder/Logo.txt")))
            ' Three version lists and seven non-empty jars agree with the zero errors that the
            ' offline check must log.
            Assert.Equal(3, Directory.GetFiles(programm.Datei("Versionen")).Length)
            Assert.Equal(7, Directory.GetFiles(programm.Datei("Server_Jar_Data")).Count(Function(jar) New FileInfo(jar).Length > 0))
            Dim log = LogText(programm.Ordner)
            Assert.Contains("Fehler gefunden 0", log)
            Assert.Contains("Installation abgeschlossen", log)
        End Using
    End Sub

    <Fact>
    Public Sub GewaehlteVersionUndNeinBeimSchluesselBeendet()
        ' 394802 is above 4.6, so the .NET option stays unticked and locked.
        SetzeRelease(394802)
        Using programm As New Programm()
            BisKomponenten(programm)
            programm.Klick(788, 557, 3000)
            ' The two clicks on the version page choose an entry other than the newest; the
            ' installed exe must then be version 1.
            programm.Klick(392, 482, 500)
            programm.Klick(400, 295, 500)
            programm.Klick(780, 559, 0)
            ' Nein at the key question ends the process without logging completion, yet the files
            ' written so far stay on disk.
            Assert.True(Klicke("Schl.*sseldatei Falsch", "Nein", 60))
            Assert.True(programm.Beendet(15))
            Assert.Equal("Platzhalter fuer Server_Manager.exe, Version 1" & vbLf, File.ReadAllText(programm.Datei("Server_Manager.exe")))
            Assert.DoesNotContain("Installation abgeschlossen", LogText(programm.Ordner))
        End Using
    End Sub

    <Fact>
    Public Sub OhneVersionZeigtFehlerUndDannExterndw()
        SetzeRelease(394802)
        ' The server is given an empty Versions.txt.
        Using programm As New Programm(Bereitgestellt(""))
            BisKomponenten(programm)
            programm.Klick(441, 310, 500)
            programm.Klick(788, 557, 0)
            ' After the update error, the click at 769,557 hits Externdw's button, whose handler
            ' name must show in the captured output.
            Assert.True(Klicke("Fehler beim Updaten", "OK", 30))
            Threading.Thread.Sleep(2000)
            programm.Klick(769, 557)
            Assert.Contains("Server_Manager_Installer.Externdw.Button1_Click", programm.Ausgabe())
            ' With no version to install, no reguierd.REQ may be written.
            Assert.False(File.Exists(programm.Datei("reguierd.REQ")))
        End Using
    End Sub

    ' A file the server lacks, and a blank line in Setup.Structur (an error raised on an install task).
    <Fact>
    Public Sub FehlgeschlagenerDownloadZeigtFehlerUndDannExterndw()
        SetzeRelease(394802)
        ' Both served folders list 1 and 2, so version 2 is the newest and the one installed. One
        ' adds a file name the server lacks to version 2's reguierd.REQ; the other puts a blank
        ' line into its Setup.Structur.
        Dim fehlt = Bereitgestellt("1" & vbLf & "2" & vbLf)
        File.AppendAllText(Path.Combine(fehlt, "2", "reguierd.REQ"), "Fehlt.txt" & vbLf)
        Dim leerzeile = Bereitgestellt("1" & vbLf & "2" & vbLf)
        File.WriteAllText(Path.Combine(leerzeile, "2", "Setup.Structur"), "Setup.ini" & vbLf & vbLf & "Bilder/Logo.txt" & vbLf)
        For Each served In {fehlt, leerzeile}
            Using programm As New Programm(served)
                BisKomponenten(programm)
                programm.Klick(788, 557, 3000)
                programm.Klick(780, 559, 0)
                ' Only the missing-file run reaches the key question before failing. The
                ' blank-line run must fail without raising it, or the wait for the update error
                ' would find the key dialog in the way.
                If served = fehlt Then Assert.True(Klicke("Schl.*sseldatei Falsch", "Ja", 60))
                Assert.True(Klicke("Fehler beim Updaten", "OK", 60), served)
                Threading.Thread.Sleep(2000)
                programm.Klick(769, 557)
                Assert.Contains("Server_Manager_Installer.Externdw.Button1_Click", programm.Ausgabe())
                Assert.DoesNotContain("Installation abgeschlossen", LogText(programm.Ordner))
            End Using
        Next
    End Sub

    <Fact>
    Public Sub UnerreichbarerServerZeigtExterndwDerDieAdresseOeffnet()
        ' A network namespace with only loopback up and ICMP echo ignored makes pings go
        ' unanswered, so Auswahl sends the user to Externdw. Creating it needs the rights of ip
        ' netns.
        Befehl("ip netns add installer-test && ip netns exec installer-test ip link set lo up && ip netns exec installer-test sysctl -q -w net.ipv4.icmp_echo_ignore_all=1")
        Try
            Using programm As New Programm(netns:="installer-test")
                programm.Klick(789, 560, 4000)
                programm.Klick(522, 355, 500)
                programm.Klick(769, 557)
                ' Externdw's button must go through Process.Start, and both names must show in the
                ' output.
                Assert.Contains("System.Diagnostics.Process.Start", programm.Ausgabe())
                Assert.Contains("Server_Manager_Installer.Externdw.Button1_Click", programm.Ausgabe())
                ' This route may create no install folder.
                Assert.False(Directory.Exists(programm.Datei("")))
            End Using
        Finally
            ' The Finally removes the namespace even when an assertion fails, so a later run can
            ' create it again.
            Befehl("ip netns delete installer-test")
        End Try
    End Sub

    <Fact>
    Public Sub LaufenderInstallerUpdaterOderServerManagerBeendet()
        ' A second installer started while the first is running must refuse with "Fehler beim
        ' Starten", exit and create no folder, while the first keeps running and can still move on
        ' to its licence page.
        Using erster As New Programm(), zweiter As New Programm()
            zweiter.Klick(789, 560, 0)
            Assert.True(Klicke("Fehler beim Starten", "OK", 20))
            Assert.True(zweiter.Beendet(10))
            Assert.False(erster.Beendet(0))
            Assert.False(Directory.Exists(zweiter.Datei("")))
            erster.Klick(789, 560, 4000)
            Assert.True(File.Exists(erster.Datei("EULA.txt")))
        End Using
        ' The same refusal must happen when a process with either name is running: /bin/sleep is
        ' copied under that name and kept alive for 60 seconds.
        For Each name In {"Server_Manager_Updater", "Server_Manager"}
            Dim ordner = NeuerOrdner()
            File.Copy("/bin/sleep", Path.Combine(ordner, name))
            Befehl("chmod +x " & Path.Combine(ordner, name))
            Dim anderes = Process.Start(New ProcessStartInfo(Path.Combine(ordner, name), "60") With {.UseShellExecute = False})
            Try
                Using programm As New Programm()
                    programm.Klick(789, 560, 0)
                    Assert.True(Klicke("Fehler beim Starten", "OK", 20), name)
                    Assert.True(programm.Beendet(10), name)
                    Assert.False(Directory.Exists(programm.Datei("")), name)
                End Using
            Finally
                ' Stops the sleeping process even when an assertion failed, so the next name is
                ' tested alone.
                Beende(anderes)
            End Try
        Next
    End Sub

    <Fact>
    Public Sub SchliessenMitJaBeendet()
        ' wmctrl -c needs a window manager to deliver the close request, so openbox runs for this
        ' test.
        Dim fensterverwaltung = Process.Start(New ProcessStartInfo("openbox") With {.UseShellExecute = False})
        Try
            Threading.Thread.Sleep(2000)
            Using programm As New Programm()
                Dim gefragt = False
                ' The request can arrive before openbox manages the window, so it is sent up to
                ' five times, each followed by up to 5 seconds of waiting for the question.
                For versuch = 1 To 5
                    Befehl("wmctrl -c 'Server_Manager Setup'")
                    gefragt = Klicke("Setup abbrechen", "Ja", 5)
                    If gefragt Then Exit For
                Next
                ' If no question came, the failure message lists the names of the visible windows.
                Assert.True(gefragt, Xdotool("search --onlyvisible --name . getwindowname %@"))
                Assert.True(programm.Beendet(10))
            End Using
        Finally
            Beende(fensterverwaltung)
        End Try
    End Sub

    <Fact>
    Public Sub DeinstallierenLoeschtVerknuepfungUndOrdner()
        ' A shortcut file on the desktop must be gone after uninstalling.
        Dim verknuepfung = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Desktop, "Server_Manager.lnk")
        Directory.CreateDirectory(Path.GetDirectoryName(verknuepfung))
        File.WriteAllText(verknuepfung, "")
        ' installiert:=True creates the install folder before the program starts, which is the
        ' state uninstalling works on.
        Using programm As New Programm(installiert:=True)
            programm.Klick(789, 560, 3000)
            programm.Klick(507, 330, 500)
            programm.Klick(772, 559, 0)
            ' Deinstallieren asks for confirmation. After Ja, a box titled
            ' Server_Manager_Installer reports the result, and confirming it ends the process.
            Assert.True(Klicke("^Deinstallieren$", "Ja"))
            Assert.True(Klicke("^Server_Manager_Installer$", "OK"))
            Assert.True(programm.Beendet(10))
            Assert.False(Directory.Exists(programm.Datei("")))
            Assert.False(File.Exists(verknuepfung))
        End Using
    End Sub

    <Fact>
    Public Sub DeinstallierenOhneOrdnerLoeschtDenUpdaterUndMeldetDenFehler()
        ' The program's own path: Mono has no Startup folder, so it is "/Server_Manager_Updater.exe".
        Dim updater = Environment.GetFolderPath(Environment.SpecialFolder.Startup) + "/Server_Manager_Updater.exe"
        ' An empty file at the updater's path must be deleted even when the install folder is
        ' already gone.
        File.WriteAllText(updater, "")
        Try
            Using programm As New Programm(installiert:=True)
                programm.Klick(789, 560, 3000)
                programm.Klick(507, 330, 500)
                ' The folder is removed after the uninstall option is chosen but before it is
                ' confirmed.
                Directory.Delete(programm.Datei(""), True)
                programm.Klick(772, 559, 0)
                Assert.True(Klicke("^Deinstallieren$", "Ja"))
                Assert.True(Klicke("^Server_Manager_Installer$", "OK"))
                Assert.True(programm.Beendet(10))
                Assert.False(File.Exists(updater))
            End Using
        Finally
            ' Removes the file in case the program left it.
            File.Delete(updater)
        End Try
    End Sub

    <Fact>
    Public Sub InstallerSchliessenBeendetOhneZuLoeschen()
        Using programm As New Programm(installiert:=True)
            programm.Klick(789, 560, 3000)
            ' This click comes with no uninstall choice made; the process must end and leave the
            ' install folder in place.
            programm.Klick(772, 559, 0)
            Assert.True(programm.Beendet(10))
            Assert.True(Directory.Exists(programm.Datei("")))
        End Using
    End Sub
End Class
