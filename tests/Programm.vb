Imports System.IO

' The built installer started as its users start it (stubs/start: the stand-in server, the settings
' pointed at it, a run folder standing for drive C:), driven with xdotool on the test's display.
' Positions are those of the centred pages on the 1024x768 screen of the README's test command.
Friend Class Programm
    Implements IDisposable

    Public ReadOnly Ordner As String = NeuerOrdner()
    Private ReadOnly Start As Process

    Public Sub New(Optional served As String = Nothing, Optional netns As String = Nothing, Optional installiert As Boolean = False)
        If installiert Then Directory.CreateDirectory(Datei(""))
        Dim befehl = "bash " & Path.Combine(Projekt, "stubs", "start") & " > " & Path.Combine(Ordner, "ausgabe.log") & " 2>&1"
        If netns IsNot Nothing Then befehl = "ip netns exec " & netns & " " & befehl
        ' The shell notes its own process group (see Befehl).
        befehl = "echo $$ > " & Path.Combine(Ordner, "gruppe") & "; exec " & befehl
        Dim info As New ProcessStartInfo("setsid", "sh -c """ & befehl & """") With {.UseShellExecute = False}
        info.EnvironmentVariables("RUN") = Ordner
        info.EnvironmentVariables("NOBUILD") = "1"
        If served IsNot Nothing Then info.EnvironmentVariables("SERVED") = served
        ' Waits for a page beside those already open (another run's).
        Dim offen = OffeneSeiten()
        Start = Process.Start(info)
        Dim bis = Date.Now.AddSeconds(60)
        Do Until OffeneSeiten() > offen
            Assert.True(Date.Now < bis, "no page opened")
            Threading.Thread.Sleep(200)
        Loop
        Threading.Thread.Sleep(1500)
    End Sub

    Private Shared Function OffeneSeiten() As Integer
        Return Xdotool("search --onlyvisible --name ""Server_Manager Setup""").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Length
    End Function

    Public Function Datei(name As String) As String
        Return Installiert(Ordner, name)
    End Function

    Public Function Ausgabe() As String
        Return File.ReadAllText(Path.Combine(Ordner, "ausgabe.log"))
    End Function

    Public Sub Klick(x As Integer, y As Integer, Optional warte As Integer = 2500)
        Xdotool("mousemove " & x & " " & y & " click 1")
        Threading.Thread.Sleep(warte)
    End Sub

    Public Function Beendet(sekunden As Integer) As Boolean
        Return Start.WaitForExit(sekunden * 1000)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Dim gruppe = CInt(File.ReadAllText(Path.Combine(Ordner, "gruppe")).Trim())
        If gruppe > 1 Then Process.Start(New ProcessStartInfo("kill", "-9 -- -" & gruppe) With {.UseShellExecute = False}).WaitForExit()
        Start.WaitForExit(5000)
    End Sub
End Class
