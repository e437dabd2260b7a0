Imports System.IO
Imports System.Net

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' What the tests share: the stand-in server that app.config points at, a run folder that stands
' for drive C:, and xdotool, which answers the dialogs the pages raise as a user would.
Friend Module Umgebung
    Public ReadOnly Projekt As String = FindeProjekt()
    Private Server As Process

    Private Function FindeProjekt() As String
        Dim ordner = AppDomain.CurrentDomain.BaseDirectory
        Do Until File.Exists(Path.Combine(ordner, "stubs", "start"))
            ordner = Path.GetDirectoryName(ordner.TrimEnd("/"c))
        Loop
        Return ordner
    End Function

    Public Function NeuerOrdner() As String
        Dim ordner = Path.Combine(Path.GetTempPath(), "installer-test-" & Path.GetRandomFileName())
        Directory.CreateDirectory(Path.Combine(ordner, "C:"))
        Return ordner
    End Function

    ' Serves a copy of stubs/server whose newest version is not the last line, and makes a fresh
    ' run folder the working directory, with the installer's log inside it as on Windows.
    Public Function NeuerLauf() As String
        If Server Is Nothing Then
            ' Mono's settings provider reads the host's config, not this project's: the values of
            ' app.config are set here before any page reads them.
            Dim abschnitt = CType(Global.System.Configuration.ConfigurationManager.GetSection("applicationSettings/Server_Manager_Installer.My.MySettings"), Global.System.Configuration.ClientSettingsSection)
            For Each einstellung As Global.System.Configuration.SettingElement In abschnitt.Settings
                Einstellungen(einstellung.Name) = einstellung.Value.ValueXml.InnerText
            Next
            If Einstellungen.Server <> "127.0.0.1" Then Throw New InvalidOperationException("app.config is not read")
            Dim served = Bereitgestellt("1" & vbLf & "3" & vbLf & "2" & vbLf)
            Dim port = New Uri(Einstellungen.Downloadserver).Port
            Server = Process.Start(New ProcessStartInfo("sh", "-c 'exec python3 -m http.server --bind 127.0.0.1 " & port & " --directory " & served & " > /dev/null 2>&1'") With {.UseShellExecute = False})
            AddHandler AppDomain.CurrentDomain.DomainUnload, Sub() Beende(Server)
            For i = 1 To 50
                Try
                    Call New WebClient().DownloadString(Einstellungen.Downloadserver & "Versions.txt")
                    Exit For
                Catch ex As WebException
                    Threading.Thread.Sleep(100)
                End Try
            Next
        End If
        Dim lauf = NeuerOrdner()
        Environment.CurrentDirectory = lauf
        Dim log = Global.Server_Manager_Installer.My.MyProject.Application.Log.DefaultFileLogWriter
        log.Close()
        log.Location = Logging.LogFileLocation.Custom
        log.CustomLocation = lauf
        Return lauf
    End Function

    ' A copy of the stand-in's files with the given Versions.txt.
    Public Function Bereitgestellt(versionen As String) As String
        Dim served = NeuerOrdner()
        My.Computer.FileSystem.CopyDirectory(Path.Combine(Projekt, "stubs", "server"), served)
        File.WriteAllText(Path.Combine(served, "Versions.txt"), versionen)
        Return served
    End Function

    ' The .NET Framework release in Mono's registry, where Komponenten reads it; Nothing removes it.
    Public Sub SetzeRelease(release As Integer?)
        Using key = Microsoft.Win32.RegistryKey.OpenBaseKey(Microsoft.Win32.RegistryHive.LocalMachine, Microsoft.Win32.RegistryView.Registry32).CreateSubKey("SOFTWARE\Microsoft\NET Framework Setup\NDP\v4\Full\")
            If release.HasValue Then
                key.SetValue("Release", release.Value)
            Else
                key.DeleteValue("Release", False)
            End If
        End Using
    End Sub

    Public ReadOnly Property Einstellungen As Global.Server_Manager_Installer.My.MySettings
        Get
            Return Global.Server_Manager_Installer.My.MySettings.Default
        End Get
    End Property

    Public ReadOnly Property Seiten As Global.Server_Manager_Installer.My.MyProject.MyForms
        Get
            Return Global.Server_Manager_Installer.My.MyProject.Forms
        End Get
    End Property

    Public Function Installiert(lauf As String, datei As String) As String
        Return Path.Combine(lauf, "C:", "Server_Manager", datei)
    End Function

    Public Function LogText(lauf As String) As String
        Global.Server_Manager_Installer.My.MyProject.Application.Log.DefaultFileLogWriter.Flush()
        Return String.Concat(Directory.GetFiles(Installiert(lauf, ""), "install-log-*.log").Select(Function(f) File.ReadAllText(f)))
    End Function

    ' Stops a process this test started, by its id; a run is stopped by the group its shell noted
    ' with "kill -9 -- -GROUP" (without "--", procps kill reads "-1234" as the group -1: every process).
    Public Sub Beende(prozess As Process)
        prozess.Kill()
        prozess.WaitForExit()
    End Sub

    Public Sub Befehl(befehl As String)
        Process.Start(New ProcessStartInfo("sh", "-c """ & befehl & """") With {.UseShellExecute = False}).WaitForExit()
    End Sub

    Public Function Xdotool(argumente As String, Optional sekunden As Integer = 10) As String
        Using p = Process.Start(New ProcessStartInfo("timeout", sekunden & " xdotool " & argumente) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim ausgabe = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return ausgabe.Trim()
        End Using
    End Function

    ' Clicks a button of the dialog whose title matches titel: "OK", "Ja", "Nein", or "OK links" (OK beside Abbrechen).
    Public Function Klicke(titel As String, knopf As String, Optional sekunden As Integer = 30) As Boolean
        Dim fenster = Xdotool("search --sync --onlyvisible --name """ & titel & """", sekunden).Split(CChar(vbLf))(0)
        If fenster = "" Then Return False
        Dim masse = Xdotool("getwindowgeometry --shell " & fenster).Split(CChar(vbLf)).Select(Function(z) z.Split("="c)).ToDictionary(Function(z) z(0), Function(z) CInt(z(1)))
        Dim versatz = If(knopf = "Ja" OrElse knopf = "OK links", -43, If(knopf = "Nein", 48, 0))
        Xdotool("mousemove --window " & fenster & " " & (masse("WIDTH") \ 2 + versatz) & " " & (masse("HEIGHT") - 21) & " click 1")
        Return True
    End Function

    ' Answers a dialog that a call on this thread is about to raise.
    Public Function Antworte(titel As String, knopf As String) As Task(Of Boolean)
        Return Task.Run(Function() Klicke(titel, knopf))
    End Function
End Module
