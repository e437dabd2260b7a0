Imports System.Text
Imports System.IO
Imports System.Net
Imports System.Runtime.InteropServices

''' <summary>
''' Installer form. Load picks a version folder and then awaits a fixed sequence of pool-thread
''' tasks: count, download, count, download, check, then the optional offline and installer stages.
''' The counting tasks store line totals in fields that Load turns into ProgressBar1.Maximum. Most
''' download steps share the WebClient wx and spin on IsBusy before starting the next one.
''' Fortschritt and Fehler are the routes back to the form's thread.
''' </summary>
Public Class Herunterladen
    ''' <summary>
    ''' Passed to GetWindowLong to read a window's owner handle; EnumWinProc skips any window whose
    ''' owner is nonzero.
    ''' </summary>
    Public Const GWL_HWNDPARENT As Integer = -8

    ''' <summary>
    ''' Filled by EnumWinProc during one RefreshWindowList pass and read by Überwachhung right
    ''' afterwards; each refresh replaces it with a new list.
    ''' </summary>
    Private newwindowlist As List(Of String)

    ''' <summary>
    ''' EnumWindows calls the delegate synchronously once per top-level window until the callback
    ''' returns False; the lParam value is handed back to the callback unchanged.
    ''' </summary>
    Public Declare Function EnumWindows Lib "user32.dll" (ByVal lpEnumFunc As EnumWindowsProc, ByVal lParam As Integer) As Integer
    Public Declare Function IsWindowVisible Lib "user32.dll" (ByVal hwnd As IntPtr) As Boolean
    ''' <summary>
    ''' The ANSI variant with VBByRefStr marshals the preallocated String by reference, so the title
    ''' comes back written into sbuffer itself.
    ''' </summary>
    Public Declare Function GetWindowText Lib "user32.dll" Alias "GetWindowTextA" (ByVal hwnd As IntPtr, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpString As String, ByVal cch As Integer) As Integer
    Public Declare Function GetWindowTextLength Lib "user32.dll" Alias "GetWindowTextLengthA" (ByVal hwnd As IntPtr) As Integer
    Public Declare Function GetWindowLong Lib "user32.dll" Alias "GetWindowLongA" (ByVal hwnd As IntPtr, ByVal nIndex As Integer) As Integer
    Public Declare Function GetParent Lib "user32.dll" (ByVal intptr As IntPtr) As IntPtr

    ''' <summary>
    ''' Signature EnumWindows expects for its callback; the Boolean result decides whether
    ''' enumeration continues.
    ''' </summary>
    Public Delegate Function EnumWindowsProc(ByVal hwnd As IntPtr, ByVal lParam As Integer) As Boolean

    ''' <summary>
    ''' Collects the titles of visible windows that have no parent and no owner and whose title is
    ''' non-empty; it always returns True, so every top-level window is visited.
    ''' </summary>
    Private Function EnumWinProc(ByVal hwnd As IntPtr, ByVal lParam As Integer) As Boolean
        If IsWindowVisible(hwnd) Then
            If GetParent(hwnd) = IntPtr.Zero Then
                If GetWindowLong(hwnd, GWL_HWNDPARENT) = 0 Then
                    ' The buffer gets one extra slot for the terminating null GetWindowText
                    ' writes. For a 16-character title it is 17 spaces, and cch = 17 lets all 16
                    ' characters through.
                    Dim sbuffer As String = String.Empty.PadLeft(GetWindowTextLength(hwnd) + 1)
                    GetWindowText(hwnd, sbuffer, sbuffer.Length)
                    ' Dropping the last character removes the null slot. A window with no title
                    ' gets a 1-character buffer and an empty substring, so it is not added.
                    If Not String.IsNullOrEmpty(sbuffer.Substring(0, sbuffer.Length - 1)) Then
                        newwindowlist.Add(sbuffer.Substring(0, sbuffer.Length - 1))
                    End If
                End If
            End If
        End If
        Return True
    End Function
    Private Sub RefreshWindowList()
        ' A new list on each pass keeps titles from earlier passes from piling up; EnumWindows has
        ' returned, and the list is complete, before the caller reads it.
        newwindowlist = New List(Of String)
        EnumWindows(AddressOf EnumWinProc, -1)
    End Sub

    ''' <summary>
    ''' wx is used by most downloads and is the only client whose progress and completion events are
    ''' handled in this class. That is how ProgressBar2 and Downloadfehler follow its transfers. w1
    ''' and w2 serve only versionen.
    ''' </summary>
    Private WithEvents wx As New WebClient
    Private WithEvents wx2 As New WebClient
    Private WithEvents w1 As New WebClient
    Private WithEvents w2 As New WebClient
    ''' <summary>
    ''' Password sent, together with the FTPCBenutzer setting, as the credentials in
    ''' CheckIfFtpFileExists.
    ''' </summary>
    Public FTPCPasswort As String
    Public ZeilOrdner As String
    ''' <summary>
    ''' Sum of the line counts of the three version files, built by zähleroff. It starts at 0 and is
    ''' only ever added to, and Load uses it as ProgressBar1.Maximum for the offline stage.
    ''' </summary>
    Public zähleroffl As Integer = 0
    ''' <summary>
    ''' Server-side folder name appended to Downloadserver for the main and setup downloads. Load
    ''' sets it from the list box or from the highest number in Versions.txt.
    ''' </summary>
    Public ZielOrdner As String
    ''' <summary>
    ''' zählen1 raises this by 5 per line of reguierd.REQ, matching herunterladen's +5 step per
    ''' file. With 12 lines it becomes 60, and twelve steps of 5 bring the bar to 60, that is 100%.
    ''' </summary>
    Public Zähler As Integer
    ''' <summary>
    ''' Line count of Setup.Structur from zählen2, used as the Maximum for LadeSetupdaten's +1
    ''' steps. The Downloader subs declare a local of the same name that hides this field.
    ''' </summary>
    Public Zähler2 As Integer = 0
    ''' <summary>
    ''' Set on the form's thread whenever a wx download completes with an error, and checked once in
    ''' Load after Überprüfen. Later successes do not clear it, so any one failure in the main or
    ''' setup stage is reported.
    ''' </summary>
    Private Downloadfehler As Exception

    ''' <summary>
    ''' Text is turned into bytes with Encoding.Default, the system ANSI code page, so the hash
    ''' depends on that setting. The 16 hash bytes come back as uppercase hex pairs joined by
    ''' hyphens, 47 characters, which is the form the lines of Application.Properties must use.
    ''' </summary>
    Function GetMD5FromString(ByVal sText As String) As String
        Dim md5 As New System.Security.Cryptography.MD5CryptoServiceProvider
        md5.ComputeHash(System.Text.Encoding.Default.GetBytes(sText))
        Return BitConverter.ToString(md5.Hash)
    End Function
    ''' <summary>
    ''' The base is normalised to end in exactly one separator. That stops a sibling such as
    ''' Server_Jar_Data2 from matching Server_Jar_Data. GetFullPath also resolves ".." segments, so
    ''' a version line "/../../x" turns the target into C:\Server_Manager\x.jar and the entry is
    ''' rejected. The comparison ignores case. A path GetFullPath cannot parse throws, and the
    ''' caller's Catch handles it.
    ''' </summary>
    Private Function IstImOrdner(ByVal basis As String, ByVal ziel As String) As Boolean
        Dim basisVoll As String = Path.GetFullPath(basis).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar) & Path.DirectorySeparatorChar
        Dim zielVoll As String = Path.GetFullPath(ziel)
        Return zielVoll.StartsWith(basisVoll, StringComparison.OrdinalIgnoreCase)
    End Function
    ''' <summary>
    ''' Returns True when the first ping gets a reply. Otherwise it pings again and returns False if
    ''' that fails too. If a ping throws, the empty Catch lets the untyped function end and return
    ''' Nothing.
    ''' </summary>
    Function Internet()
        Try
            If My.Computer.Network.Ping("www.google.de") = True Then
                Return True
            End If
            If My.Computer.Network.Ping("www.google.de") = False Then
                Return False
            End If
        Catch
        End Try
    End Function
    ''' <summary>
    ''' Asks for the file size over FTP. A response means True, and a WebException carrying status
    ''' 550 (ActionNotTakenFileUnavailable) means False. Any other FTP status also ends in True.
    ''' </summary>
    Function CheckIfFtpFileExists(fileUri As String) As Boolean
        Dim request As FtpWebRequest = DirectCast(WebRequest.Create(fileUri), FtpWebRequest)
        request.Credentials = New NetworkCredential(My.Settings.FTPCBenutzer, FTPCPasswort)
        request.Method = WebRequestMethods.Ftp.GetFileSize

        Try
            Dim response As FtpWebResponse = DirectCast(request.GetResponse, FtpWebResponse)
        Catch ex As WebException
            Dim response As FtpWebResponse = DirectCast(ex.Response, FtpWebResponse)
            If (FtpStatusCode.ActionNotTakenFileUnavailable = response.StatusCode) Then
                Return False
            End If
        End Try
        Return True
    End Function
    Public Sub Überwachhung()
        ' Each task sets the log file name and AutoFlush before its first entry, so it writes to
        ' the same install-log file whichever task runs first, and every entry reaches disk at
        ' once.
        My.Application.Log.DefaultFileLogWriter.BaseFileName = "C:/Server_Manager/install-log-" & My.Settings.Format & ""
        My.Application.Log.DefaultFileLogWriter.AutoFlush = True
        My.Application.Log.WriteEntry("Starte Task: Überwachung von Installer", TraceEventType.Information, 1)
        Dim ZählerWhile2 As Integer = 0
        ' VB turns the integer 1 into True, so only the Exit While below ends the loop.
        While 1
            RefreshWindowList()
            Dim CheckVon As Boolean = False
            ' The title must equal "Extracting files" exactly, with case and spacing; a window
            ' with a different title does not count as present.
            For Each windowtitle In newwindowlist
                If windowtitle = "Extracting files" Then
                    CheckVon = True
                End If
            Next
            ' The counter only grows on passes where the window is absent and is never reset. So
            ' the loop ends after 500 such passes in total, not 500 in a row, and it keeps running
            ' while the window stays open. There is no pause between passes.
            If CheckVon = False Then
                ZählerWhile2 = ZählerWhile2 + 1
            End If
            If ZählerWhile2 = 500 Then
                My.Application.Log.WriteEntry("Fenster nicht gefunden bei 500 beende Überwachung", TraceEventType.Information, 1)
                Exit While
            End If
        End While
    End Sub
    ''' <summary>
    ''' Counts installation problems in two steps: zero-length files in Server_Jar_Data, and, for
    ''' each line of the three version files, an expected jar that is missing. A failure in the
    ''' first step shows its own message and the second step still runs. The total is logged, and a
    ''' nonzero total is shown to the user.
    ''' </summary>
    Public Sub Offlineprüfen()
        My.Application.Log.DefaultFileLogWriter.BaseFileName = "C:/Server_Manager/install-log-" & My.Settings.Format & ""
        My.Application.Log.DefaultFileLogWriter.AutoFlush = True
        My.Application.Log.WriteEntry("Starte Task: Prüfen von Fehlern im Offlinepacket", TraceEventType.Information, 1)
        Dim FehlerCounter As Integer = 0

        Try
            Dim di As New IO.DirectoryInfo("C:/Server_Manager/Server_Jar_Data")
            Dim diar1 As IO.FileInfo() = di.GetFiles

            For Each dra As IO.FileInfo In diar1
                ' The length is stored as a String. The comparison with 0 still works because VB
                ' converts the string back to a number.
                Dim FileSize As String = My.Computer.FileSystem.GetFileInfo(dra.FullName).Length
                If FileSize = 0 Then
                    FehlerCounter = FehlerCounter + 1
                End If
            Next
        Catch ex As Exception
            My.Application.Log.WriteEntry("Fehler beim prüfen 1line: " & FehlerCounter & ex.Message, TraceEventType.Critical, 1)
            MsgBox("Das Installieren des Server_Manager Offlinepackets ist fehlgeschlagen! Bei der Überprüfung ist folgender Fehler aufgetreten!: " & ex.Message & " Du kannst die Installation jederzeit auch im Server_Manager Programm wiederholen!", MsgBoxStyle.Exclamation, "Installation Fehlgeschlagen")
        End Try
        Try
            ' If any of the three files is missing, ReadAllLines throws and the outer Catch below
            ' shows the message. The count from the directory scan is still reported at the end.
            Dim RegelSpigot() As String = System.IO.File.ReadAllLines("C:/Server_Manager" & "\Versionen\" & "Spigot_Versionen.txt")
            Dim RegelForge() As String = System.IO.File.ReadAllLines("C:/Server_Manager" & "\Versionen\" & "Forge_Versionen.txt")
            Dim RegelMC() As String = System.IO.File.ReadAllLines("C:/Server_Manager" & "\Versionen\" & "MinecraftServer_Versionen.txt")
            Dim I As String
            Try
                Dim Zähler As Integer = 0
                ' Indices 0 through 5000 are allowed. A shorter file ends the loop when the index
                ' passes its end: the IndexOutOfRangeException is swallowed by the empty Catch. A
                ' 3-line file checks indices 0, 1 and 2, then index 3 throws. Lines after index
                ' 5000 are never checked.
                Do
                    I = RegelSpigot(Zähler)
                    If My.Computer.FileSystem.FileExists("C:/Server_Manager/Server_Jar_Data/" & "spigot-" & RegelSpigot(Zähler) & ".jar") = False Then
                        FehlerCounter = FehlerCounter + 1
                    End If
                    Zähler = Zähler + 1
                Loop Until Zähler > 5000
            Catch ex As Exception
            End Try
            Try
                Dim Zähler As Integer = 0
                Do
                    I = RegelForge(Zähler)

                    If My.Computer.FileSystem.FileExists("C:/Server_Manager/Server_Jar_Data/" & "forge-" & RegelForge(Zähler) & ".jar") = False Then
                        FehlerCounter = FehlerCounter + 1
                    End If
                    Zähler = Zähler + 1
                Loop Until Zähler > 5000
            Catch ex As Exception
            End Try
            Try
                Dim Zähler As Integer = 0

                Do
                    I = RegelMC(Zähler)
                    If My.Computer.FileSystem.FileExists("C:/Server_Manager/Server_Jar_Data/" & "minecraft_server." & RegelMC(Zähler) & ".jar") = False Then
                        FehlerCounter = FehlerCounter + 1
                    End If
                    Zähler = Zähler + 1
                Loop Until Zähler > 5000
            Catch ex As Exception
            End Try
            My.Application.Log.WriteEntry("Fehler gefunden " & FehlerCounter & "", TraceEventType.Information, 1)
        Catch ex As Exception
            MsgBox("Das Installieren des Server_Manager Offlinepackets ist fehlgeschlagen! Bei der Überprüfung ist folgender Fehler aufgetreten!: " & ex.Message & " Du kannst die Installation jederzeit auch im Server_Manager Programm wiederholen!", MsgBoxStyle.Exclamation, "Installation Fehlgeschlagen")
            My.Application.Log.WriteEntry("Fehler beim prüfen 2line: " & FehlerCounter & ex.Message, TraceEventType.Critical, 1)
        End Try
        If FehlerCounter > 0 Then
            MsgBox("Beim Installieren des Server_Manager Offlinepackets sind " & FehlerCounter & " beim Installieren fehlgeschlagen! Du kannst die Installation jederzeit auch im Server_Manager Programm wiederholen!", MsgBoxStyle.Exclamation, "Installation Fehlgeschlagen")
        End If
    End Sub
    ''' <summary>
    ''' Makes sure both data folders exist, then fetches the three version lists in turn, each on
    ''' its own WebClient. A download that cannot even start, for example because of a malformed
    ''' URI, reports through Fortschritt and leaves the bar value unchanged.
    ''' </summary>
    Public Sub versionen()
        My.Application.Log.DefaultFileLogWriter.BaseFileName = "C:/Server_Manager/install-log-" & My.Settings.Format & ""
        My.Application.Log.DefaultFileLogWriter.AutoFlush = True
        If My.Computer.FileSystem.DirectoryExists("C:/Server_Manager/Versionen") = False Then
            MkDir("C:/Server_Manager/Versionen")
            My.Application.Log.WriteEntry("Erstelle Ordner " & "C:/Server_Manager/Versionen", TraceEventType.Information, 1)
        End If
        If My.Computer.FileSystem.DirectoryExists("C:/Server_Manager/Server_Jar_Data/") = False Then
            MkDir("C:/Server_Manager/Server_Jar_Data/")
            My.Application.Log.WriteEntry("Erstelle Ordner " & "C:/Server_Manager/Server_Jar_Data/", TraceEventType.Information, 1)
        End If
        Try
            Dim dwnld As String = My.Settings.Datenserver & "Forge_Versionen.txt"
            Dim svdto As String = "C:/Server_Manager" & "\Versionen\" & "Forge_Versionen.txt"
            wx.DownloadFileAsync(New Uri(dwnld), svdto)
            My.Application.Log.WriteEntry("Download auftrag an: " & dwnld, TraceEventType.Information, 1)
            ' This empty loop blocks the pool thread until the transfer finishes. Without it the
            ' next step would read a half-written file, and WebClient throws NotSupportedException
            ' if a second async download is started while it is still busy.
            Do While wx.IsBusy = True
            Loop
        Catch ex As Exception
            Fortschritt(ProgressBar1.Value, "Fehler beim Installieren! Ordner")
        End Try
        Try
            Dim dwnld As String = My.Settings.Datenserver & "MinecraftServer_Versionen.txt"
            Dim svdto As String = "C:/Server_Manager" & "\Versionen\" & "MinecraftServer_Versionen.txt"
            w1.DownloadFileAsync(New Uri(dwnld), svdto)
            My.Application.Log.WriteEntry("Download auftrag an: " & dwnld, TraceEventType.Information, 1)
            Do While w1.IsBusy = True
            Loop
        Catch
            Fortschritt(ProgressBar1.Value, "Fehler beim Installieren! Ordner")
        End Try
        Try
            Dim dwnld As String = My.Settings.Datenserver & "Spigot_Versionen.txt"
            Dim svdto As String = "C:/Server_Manager" & "\Versionen\" & "Spigot_Versionen.txt"
            w2.DownloadFileAsync(New Uri(dwnld), svdto)
            My.Application.Log.WriteEntry("Download auftrag an: " & dwnld, TraceEventType.Information, 1)
            Do While w2.IsBusy = True
            Loop
        Catch
            Fortschritt(ProgressBar1.Value, "Fehler beim Installieren! Ordner")

        End Try
    End Sub
    ''' <summary>
    ''' Counts one unit per line of each version file into zähleroffl, which becomes the Maximum for
    ''' the three Downloader subs' +1 steps. With 40, 25 and 30 lines the Maximum is 95. The loops
    ''' end through the caught IndexOutOfRangeException, as in Offlineprüfen.
    ''' </summary>
    Public Sub zähleroff()
        Try
            My.Application.Log.DefaultFileLogWriter.BaseFileName = "C:/Server_Manager/install-log-" & My.Settings.Format & ""
            My.Application.Log.DefaultFileLogWriter.AutoFlush = True
            My.Application.Log.WriteEntry("Starte Task: Empfange daten von Offlinepacket", TraceEventType.Information, 1)
            Dim RegelSpigot() As String = System.IO.File.ReadAllLines("C:/Server_Manager" & "\Versionen\" & "Spigot_Versionen.txt")

            Dim RegelForge() As String = System.IO.File.ReadAllLines("C:/Server_Manager" & "\Versionen\" & "Forge_Versionen.txt")
            Dim RegelMC() As String = System.IO.File.ReadAllLines("C:/Server_Manager" & "\Versionen\" & "MinecraftServer_Versionen.txt")
            Dim I As String
            Try
                Dim Zähler As Integer = 0
                Do
                    I = RegelSpigot(Zähler)
                    zähleroffl = zähleroffl + 1
                    Zähler = Zähler + 1
                Loop Until Zähler > 5000
            Catch ex As Exception
            End Try
            Try
                Dim Zähler As Integer = 0
                Do
                    I = RegelForge(Zähler)


                    zähleroffl = zähleroffl + 1
                    Zähler = Zähler + 1
                Loop Until Zähler > 5000
            Catch ex As Exception
            End Try
            Try
                Dim Zähler As Integer = 0
                Do
                    I = RegelMC(Zähler)

                    zähleroffl = zähleroffl + 1
                    Zähler = Zähler + 1
                Loop Until Zähler > 5000
            Catch ex As Exception
            End Try
            My.Application.Log.WriteEntry(" Daten Empfangen: " & zähleroffl & "", TraceEventType.Information, 1)
        Catch ex As Exception
            ' Reached when a version file is missing. zähleroffl then keeps whatever was counted
            ' before the failure.
            Fortschritt(ProgressBar1.Value, "Fehler beim Installieren! Zähler")
            My.Application.Log.WriteEntry(" FEhler beim empfangen der daten! " & ex.Message, TraceEventType.Critical, 1)
        End Try
    End Sub
    ''' <summary>
    ''' For each line of the first version list, builds the server URL and local path, checks the
    ''' path stays inside Server_Jar_Data, advances the bar by 1 and downloads, waiting for wx each
    ''' time. Here the loop is bounded by the array length. Any exception, such as a line that makes
    ''' an invalid URI, jumps to the outer Catch and skips the rest of this list.
    ''' </summary>
    Public Sub Downloaderspigot()
        Try
            My.Application.Log.DefaultFileLogWriter.BaseFileName = "C:/Server_Manager/install-log-" & My.Settings.Format & ""
            My.Application.Log.DefaultFileLogWriter.AutoFlush = True
            My.Application.Log.WriteEntry("Starte Task: Herunterladen der Spigot daten", TraceEventType.Information, 1)
            Dim Zähler2 As Integer = 0
            Dim RegelSpigot() As String = System.IO.File.ReadAllLines("C:/Server_Manager" & "\Versionen\" & "Spigot_Versionen.txt")
            Do While Zähler2 < RegelSpigot.Length
                Dim I As String = RegelSpigot(Zähler2)
                Dim dwnld As String = My.Settings.Datenserver & "Server_Jar_Data/" & "spigot-" & I & ".jar"
                Dim svdto As String = "C:/Server_Manager" & "/Server_Jar_Data/" & "spigot-" & I & ".jar"
                If IstImOrdner("C:/Server_Manager/Server_Jar_Data", svdto) Then
                    ' Fortschritt clamps this value to the Maximum, so steps past the count from
                    ' zähleroff keep the bar full.
                    Fortschritt(ProgressBar1.Value + 1, "Installiere Off.Packet: " & "spigot-" & I & ".data")
                    My.Application.Log.WriteEntry("Erfolgreich Download auftrag in WebClient wx! ", TraceEventType.Information, 1)
                    My.Application.Log.WriteEntry("Download: " & dwnld, TraceEventType.Information, 1)
                    My.Application.Log.WriteEntry("Ziel: " & svdto, TraceEventType.Information, 1)
                    wx.DownloadFileAsync(New Uri(dwnld), svdto)
                    Do While wx.IsBusy = True
                    Loop
                Else
                    My.Application.Log.WriteEntry("Ungültiger Versionseintrag übersprungen: " & I, TraceEventType.Warning, 1)
                End If
                Zähler2 = Zähler2 + 1
            Loop
        Catch ex As Exception
            Fortschritt(ProgressBar1.Value, "Fehler beim Installieren! OfflinePacketspigot")
        End Try

    End Sub
    ''' <summary>
    ''' Same pattern as Downloaderspigot for the forge- jars. A failure here reports the same status
    ''' text as the spigot stage.
    ''' </summary>
    Public Sub Downloaderforge()
        Try
            My.Application.Log.DefaultFileLogWriter.BaseFileName = "C:/Server_Manager/install-log-" & My.Settings.Format & ""
            My.Application.Log.DefaultFileLogWriter.AutoFlush = True
            My.Application.Log.WriteEntry("Starte Task: Herunterladen der MC-Froge daten", TraceEventType.Information, 1)
            Dim Zähler2 As Integer = 0
            Dim RegelForge() As String = System.IO.File.ReadAllLines("C:/Server_Manager" & "\Versionen\" & "Forge_Versionen.txt")
            Do While Zähler2 < RegelForge.Length
                Dim I As String = RegelForge(Zähler2)
                Dim dwnld As String = My.Settings.Datenserver & "Server_Jar_Data/" & "forge-" & I & ".jar"
                Dim svdto As String = "C:/Server_Manager" & "/Server_Jar_Data/" & "forge-" & I & ".jar"
                If IstImOrdner("C:/Server_Manager/Server_Jar_Data", svdto) Then
                    Fortschritt(ProgressBar1.Value + 1, "Installiere Off.Packet: " & "Forge-" & I & ".data")
                    My.Application.Log.WriteEntry("Erfolgreich Download auftrag in WebClient wx! ", TraceEventType.Information, 1)
                    My.Application.Log.WriteEntry("Download: " & dwnld, TraceEventType.Information, 1)
                    My.Application.Log.WriteEntry("Ziel: " & svdto, TraceEventType.Information, 1)
                    wx.DownloadFileAsync(New Uri(dwnld), svdto)
                    Do While wx.IsBusy = True
                    Loop
                Else
                    My.Application.Log.WriteEntry("Ungültiger Versionseintrag übersprungen: " & I, TraceEventType.Warning, 1)
                End If
                Zähler2 = Zähler2 + 1
            Loop
        Catch ex As Exception
            Fortschritt(ProgressBar1.Value, "Fehler beim Installieren! OfflinePacketspigot")
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern for the minecraft_server. jars. Here the download is started before its log
    ''' entries are written; the wait loop still follows them.
    ''' </summary>
    Public Sub Downloadermc()
        My.Application.Log.DefaultFileLogWriter.BaseFileName = "C:/Server_Manager/install-log-" & My.Settings.Format & ""
        My.Application.Log.DefaultFileLogWriter.AutoFlush = True
        My.Application.Log.WriteEntry("Starte Task: Herunterladen der MC-Server daten", TraceEventType.Information, 1)
        Try
            Dim Zähler2 As Integer = 0
            Dim RegelMC() As String = System.IO.File.ReadAllLines("C:/Server_Manager" & "\Versionen\" & "MinecraftServer_Versionen.txt")
            Do While Zähler2 < RegelMC.Length
                Dim I As String = RegelMC(Zähler2)
                Dim dwnld As String = My.Settings.Datenserver & "Server_Jar_Data/" & "minecraft_server." & I & ".jar"
                Dim svdto As String = "C:/Server_Manager" & "/Server_Jar_Data/" & "minecraft_server." & I & ".jar"
                If IstImOrdner("C:/Server_Manager/Server_Jar_Data", svdto) Then
                    Fortschritt(ProgressBar1.Value + 1, "Installiere Off.Packet: " & "Vanilla-" & I & ".data")
                    wx.DownloadFileAsync(New Uri(dwnld), svdto)
                    My.Application.Log.WriteEntry("Erfolgreich Download auftrag in WebClient wx! ", TraceEventType.Information, 1)
                    My.Application.Log.WriteEntry("Download: " & dwnld, TraceEventType.Information, 1)
                    My.Application.Log.WriteEntry("Ziel: " & svdto, TraceEventType.Information, 1)
                    Do While wx.IsBusy = True
                    Loop
                Else
                    My.Application.Log.WriteEntry("Ungültiger Versionseintrag übersprungen: " & I, TraceEventType.Warning, 1)
                End If
                Zähler2 = Zähler2 + 1
            Loop
        Catch ex As Exception
            Fortschritt(ProgressBar1.Value, "Fehler beim Installieren! OfflinePacketspigot")
        End Try
    End Sub
    ''' <summary>
    ''' Downloads reguierd.REQ for the chosen version and adds 5 to Zähler per line. The log divides
    ''' by 5 to show the plain line count; VB's "/" gives a Double. Zähler is a field and is not
    ''' reset here, so calling this twice doubles the Maximum.
    ''' </summary>
    Public Sub zählen1()
        Try
            My.Application.Log.DefaultFileLogWriter.BaseFileName = "C:/Server_Manager/install-log-" & My.Settings.Format & ""
            My.Application.Log.DefaultFileLogWriter.AutoFlush = True
            My.Application.Log.WriteEntry("Empfange daten vom Server", TraceEventType.Information, 1)
            Dim downlad As String = My.Settings.Downloadserver & ZielOrdner & "" & "/" & "reguierd.REQ"
            Dim SaveTo As String = "C:/Server_Manager/" & "reguierd.REQ"
            wx.DownloadFileAsync(New Uri(downlad), SaveTo)
            Do While wx.IsBusy = True
            Loop
            ' If the file is absent after the wait, ReadAllLines throws and the outer Catch
            ' reports through Fehler.
            Dim RegelNummer() As String = System.IO.File.ReadAllLines("C:/Server_Manager/reguierd.REQ")
            Try
                Dim Zeilenzähler As Integer = 0
                Do
                    Dim RegelNummer1 As String = RegelNummer(Zeilenzähler)
                    Zähler = Zähler + 5
                    Zeilenzähler = Zeilenzähler + 1
                Loop Until Zeilenzähler > 50000
            Catch ex As Exception

            End Try
            Fortschritt(0, "Empfange Installations datein")
            My.Application.Log.WriteEntry("Datein Empfangen: " & Zähler / 5 & "", TraceEventType.Information, 1)
        Catch ex As Exception
            Fehler("Fehler beim empfangen der Installations datein", "Empfangen der Installationsdatein", ex.Message)
            My.Application.Log.WriteEntry("Fehler beim empfangen der datein! " & ex.Message, TraceEventType.Critical, 1)
        End Try
    End Sub
    ''' <summary>
    ''' Downloads Setup.Structur and adds 1 to Zähler2 per line.
    ''' </summary>
    Public Sub zählen2()
        Try
            My.Application.Log.DefaultFileLogWriter.BaseFileName = "C:/Server_Manager/install-log-" & My.Settings.Format & ""
            My.Application.Log.DefaultFileLogWriter.AutoFlush = True
            My.Application.Log.WriteEntry("Empfange daten aus der SetupStructur", TraceEventType.Information, 1)
            Dim downlad As String = My.Settings.Downloadserver & ZielOrdner & "" & "/" & "Setup.Structur"
            Dim SaveTo As String = "C:/Server_Manager/" & "Setup.Structur"
            wx.DownloadFileAsync(New Uri(downlad), SaveTo)
            Do While wx.IsBusy = True
            Loop
            Dim RegelNummer() As String = System.IO.File.ReadAllLines("C:/Server_Manager/Setup.Structur")
            Dim Zeile As String
            Try
                ' The bound is larger than any array can be, so this loop always ends through the
                ' caught exception once the index passes the last line.
                Dim Zähler As Long = 0
                Do
                    Zeile = RegelNummer(Zähler)
                    Zähler2 = Zähler2 + 1
                    Zähler = Zähler + 1
                Loop Until Zähler > 50000000000
            Catch ex As Exception

            End Try
            My.Application.Log.WriteEntry("Datein empfangen: " & Zähler2 & "", TraceEventType.Information, 1)
        Catch ex As Exception
            My.Application.Log.WriteEntry("Fehler beim Empfangen der Datein! " & ex.Message, TraceEventType.Critical, 1)
            Fehler("Fehler beim empfangen der Installations datein", "Empfangen der Setupdatein", ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Fetches reguierd.REQ again, then downloads each file it names from the version folder into
    ''' C:/Server_Manager. Names that would land outside that folder are logged and skipped. An
    ''' exception inside the loop, including the index running past the last line, ends the loop
    ''' through the empty inner Catch without calling Fehler.
    ''' </summary>
    Public Sub herunterladen()
        Try
            My.Application.Log.DefaultFileLogWriter.BaseFileName = "C:/Server_Manager/install-log-" & My.Settings.Format & ""
            My.Application.Log.DefaultFileLogWriter.AutoFlush = True
            My.Application.Log.WriteEntry("Starte Task= Herunterladen der Hauptkomponenten", TraceEventType.Start, 1)
            Dim downlad As String = My.Settings.Downloadserver & ZielOrdner & "" & "/" & "reguierd.REQ"
            Dim SaveTo As String = "C:/Server_Manager/" & "reguierd.REQ"
            wx.DownloadFileAsync(New Uri(downlad), SaveTo)
            Do While wx.IsBusy = True
            Loop
            Dim RegelNummer() As String = System.IO.File.ReadAllLines("C:/Server_Manager/reguierd.REQ")
            Try
                Dim Zähler As Integer = 0
                Do

                    downlad = My.Settings.Downloadserver & ZielOrdner & "" & "/" & RegelNummer(Zähler) & ""
                    SaveTo = "C:/Server_Manager/" & RegelNummer(Zähler) & ""
                    If IstImOrdner("C:/Server_Manager", SaveTo) Then
                        wx.DownloadFileAsync(New Uri(downlad), SaveTo)

                        My.Application.Log.WriteEntry("Download Auftrag an Webclient:  " & downlad, TraceEventType.Information, 1)
                        ' The +5 matches the ×5 in zählen1. With n lines the Maximum is 5n, so
                        ' after k files the bar reads k out of n.
                        Fortschritt(ProgressBar1.Value + 5, "Installiere: " & RegelNummer(Zähler))
                        Do While wx.IsBusy = True
                        Loop
                    Else
                        My.Application.Log.WriteEntry("Ungültiger Dateiname übersprungen: " & RegelNummer(Zähler), TraceEventType.Warning, 1)
                    End If
                    Zähler = Zähler + 1

                Loop Until Zähler > 50000
            Catch ex As Exception

            End Try

        Catch ex As Exception
            Fehler("Fehler beim installieren der Programm datein! View the log file!", "Installieren der Grunddatein", ex.Message)

        End Try
    End Sub
    ''' <summary>
    ''' Reads Setup.Structur, which zählen2 fetched, and downloads each listed path into "Setup
    ''' daten", keeping its subfolders. Each line advances the bar by 1 against the Maximum from
    ''' zählen2. A failing line is logged and reported through Fehler. Reading past the last line
    ''' ends the loop through the Exit Do.
    ''' </summary>
    Private Sub LadeSetupdaten()
        My.Application.Log.DefaultFileLogWriter.BaseFileName = "C:/Server_Manager/install-log-" & My.Settings.Format & ""
        My.Application.Log.DefaultFileLogWriter.AutoFlush = True
        Try
            If My.Computer.FileSystem.FileExists("C:/Server_Manager/Setup.Structur") = False Then
                My.Application.Log.WriteEntry("Setup.Structur File fehlt!", TraceEventType.Error, 2)
                Fehler("Kritischer Fehler! Setupdaten Struktur datei nicht gefunden! Benachrichte einen Administrator", "Herunterladen der Setupdaten", "Setupdaten Struktur datei nicht gefunden")
            End If

            Dim RegelNummer() As String = System.IO.File.ReadAllLines("C:/Server_Manager/Setup.Structur")
            If My.Computer.FileSystem.DirectoryExists("C:/Server_Manager/Setup daten") = False Then
                MkDir("C:/Server_Manager/Setup daten")
            End If
            Dim Zähler As Integer = 0
            Do
                Try


                    Dim Zeile As String = RegelNummer(Zähler)

                    Try
                        Dim SaveTo As String = "C:/Server_Manager/Setup daten/" & Zeile & ""
                        If IstImOrdner("C:/Server_Manager/Setup daten", SaveTo) Then
                            Dim OrdnerDatei As String
                            Try
                                OrdnerDatei = Path.GetDirectoryName(Zeile)
                                ' GetDirectoryName gives "a\b" for "a/b/c.dat" and an empty string
                                ' for a bare file name, so no folder is made for top-level files.
                                ' The spin loop waits until the new folder is reported as
                                ' existing.
                                If My.Computer.FileSystem.DirectoryExists("C:/Server_Manager/Setup daten/" & OrdnerDatei) = False And OrdnerDatei <> "" Then
                                    MkDir("C:/Server_Manager/Setup daten/" & OrdnerDatei)
                                    Do
                                    Loop Until My.Computer.FileSystem.DirectoryExists("C:/Server_Manager/Setup daten/" & OrdnerDatei)
                                End If
                            Catch ex As Exception

                            End Try

                            Dim downlad As String = My.Settings.Downloadserver & ZielOrdner & "" & "/Setup daten/" & Zeile
                            wx.DownloadFileAsync(New Uri(downlad), SaveTo)

                            My.Application.Log.WriteEntry("Download Auftrag an Weblient gegeben: " & Zeile & "", TraceEventType.Information, 2)
                            ' Removes the last four characters for the status text, so "lib/x.dll"
                            ' shows as "lib/x". A line shorter than four characters throws here,
                            ' and the inner Catch logs it and calls Fehler.
                            Fortschritt(ProgressBar1.Value + 1, "Installiere " & Zeile.Remove(Zeile.Length - 4) & "")

                            Do While wx.IsBusy = True
                            Loop
                            ' The repaint runs on the form's thread through Invoke; the short
                            ' sleep paces the loop between files.
                            Invoke(New MethodInvoker(AddressOf Refresh))
                            System.Threading.Thread.Sleep(100)
                        Else
                            My.Application.Log.WriteEntry("Ungültiger Dateiname in Zeile " & Zähler & " übersprungen: " & Zeile & "", TraceEventType.Warning, 2)
                        End If
                    Catch ex As Exception
                        My.Application.Log.WriteEntry("Download Fehlgeschlagen! Zeile " & Zähler & " bei : " & Zeile & "", TraceEventType.Error, 2)
                        System.Threading.Thread.Sleep(100)
                        Fehler("Fehler installieren der Setup daten! Probiere Es erneut!", "Herunterladen der Setupdaten", ex.Message)
                    End Try
                Catch ex As Exception
                    ' Reached when RegelNummer(Zähler) runs past the end of the array, which is
                    ' the usual way this loop ends.
                    Exit Do
                End Try
                Zähler = Zähler + 1
            Loop Until Zähler > 99999999
        Catch ex As Exception
            Fehler("Fehler installieren der Setup daten! Probiere Es erneut!", "Herunterladen der Setupdaten", ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Compares MD5 hashes, from GetMD5FromString, of the length, name and attribute text of
    ''' Server_Manager.exe with the first three lines of Application.Properties. A mismatch asks the
    ''' user: No ends the process through End, and Yes continues. Any exception, such as a missing
    ''' file or fewer than three lines, is only logged as a warning and the install goes on.
    ''' </summary>
    Private Sub Überprüfen()
        My.Application.Log.DefaultFileLogWriter.BaseFileName = "C:/Server_Manager/install-log-" & My.Settings.Format & ""
        My.Application.Log.DefaultFileLogWriter.AutoFlush = True
        Try
            Dim RegelAP() As String = IO.File.ReadAllLines("C:\Server_Manager\Application.Properties")

            Dim dateiLänge As String = My.Computer.FileSystem.GetFileInfo("C:/Server_Manager/Server_Manager.exe").Length
            Dim Erstellzeit As String = My.Computer.FileSystem.GetFileInfo("C:/Server_Manager/Server_Manager.exe").CreationTime
            Dim Dateiname As String = My.Computer.FileSystem.GetFileInfo("C:/Server_Manager/Server_Manager.exe").Name
            Dim DateiAttribute As String = My.Computer.FileSystem.GetFileInfo("C:/Server_Manager/Server_Manager.exe").Attributes
            My.Application.Log.WriteEntry("Schlüssel Zeile1 : " & RegelAP(0), TraceEventType.Information, 3)
            My.Application.Log.WriteEntry("Schlüssel Zeile2 : " & RegelAP(1), TraceEventType.Information, 3)
            My.Application.Log.WriteEntry("Schlüssel Zeile3 : " & RegelAP(2), TraceEventType.Information, 3)
            ' "Or" does not short-circuit, so all three hashes are computed before the result is
            ' decided.
            If GetMD5FromString(dateiLänge) <> RegelAP(0) Or GetMD5FromString(Dateiname) <> RegelAP(1) Or GetMD5FromString(DateiAttribute) <> RegelAP(2) Then
                My.Application.Log.WriteEntry("Falscher Schlüssel!", TraceEventType.Warning, 3)
                System.Threading.Thread.Sleep(100)
                Dim Antwort As MsgBoxResult = MsgBox("                                     Schlüsseldatei Falsch!!   " & vbNewLine & vbNewLine & "Der Programmschlüssel des Updates ist falsch! Die Schlüsseldatei dient zur absicherung des Programmes vor Veröfföffentlichung durch nicht autorisierte Herausgeber!" & vbNewLine & " Dieses Problem kann aus folgenden gründen auftreten: " & vbNewLine & " 1. Wenn dem Administrator beim richtigen freischalten des Updates ein Fehler Unterlaufen ist." & vbNewLine & "2. Ein nicht autorisierter Dritter hat ein Update hochgeladen ohne die richtige schlüsseldatei! (Das Programm könnte von der dritten person infiziert worden sein!) " & vbNewLine & "       " & vbNewLine & "                             Willst du das Update trotzdem weiter fortführen?", vbYesNo + vbCritical + vbQuestion, "Schlüsseldatei Falsch")
                If Antwort = MsgBoxResult.No Then
                    End
                    Exit Sub
                End If
            Else
                My.Application.Log.WriteEntry("Schlüssel ist Richtig", TraceEventType.Information, 3)
                Threading.Thread.Sleep(100)
            End If
        Catch ex As Exception
            My.Application.Log.WriteEntry("Fehler! " & ex.Message, TraceEventType.Warning, 3)
        End Try
    End Sub

    Public Sub Fehler(ByVal MSG As String, ByVal Sektion As String, ByVal dateilmsg As String)
        ' The install tasks call this from pool threads; the error and Externdw are shown on the page's thread.
        If InvokeRequired Then
            Invoke(New Action(Of String, String, String)(AddressOf Fehler), MSG, Sektion, dateilmsg)
            Return
        End If
        ' The log path shown is built the same way as the BaseFileName every task sets, so it
        ' names the file those entries went to.
        MsgBox("           Fehler beim Installieren!               " + vbNewLine + vbNewLine + "    Beim Installieren des Updates ist ein kritischer Fehler beim " & Sektion & " aufgetreten! " & vbNewLine & "Durch diesen Fehler kann das Installieren nicht fertigestellt werden! " & vbNewLine & vbNewLine & "Fehler Nachricht: " & MSG & vbNewLine & "Exakter Fehler: " & dateilmsg & vbNewLine & "Aufgetreten in: " & Sektion & vbNewLine & vbNewLine & "Du kannst Probieren den Installer nochmal zu starten" & vbNewLine & vbNewLine & "Oder Alternativ auch über andere hoster downloaden" & vbNewLine & "Schließe dafür einfach diese Nachricht mit ok" & vbNewLine & vbNewLine & " Zum beeserne Fehler Überblick findest du hier einen Log: (C:/Server_Manager/install-log-" & My.Settings.Format & ")", MsgBoxStyle.Critical, "Fehler beim Updaten")
        Me.Hide()
        ' Modal, so the caller waits here: Externdw ends the program whatever the user picks.
        Externdw.ShowDialog()
    End Sub
    ''' <summary>
    ''' Sets ProgressBar1, capped at its Maximum, and shows the percentage in Label5 and the title
    ''' bar. If the Maximum is 0, the value is first clamped to 0 and the Maximum raised to 1, so
    ''' the form shows 0% instead of dividing by zero.
    ''' </summary>
    Public Sub Fortschritt(ByVal Wert As Integer, Status As String)
        ' The install tasks call this from pool threads; the page is updated on its own thread.
        If InvokeRequired Then
            Invoke(New Action(Of Integer, String)(AddressOf Fortschritt), Wert, Status)
            Return
        End If

        If Wert > ProgressBar1.Maximum Then
            ProgressBar1.Value = ProgressBar1.Maximum
        Else
            ProgressBar1.Value = Wert
        End If
        If ProgressBar1.Maximum = 0 Then
            ProgressBar1.Maximum = 1
        End If
        ' Rounding to two places and then storing into an Integer rounds a second time: a value of
        ' 1 against a Maximum of 3 gives 33.33 and then 33. A value of 30 against 60 gives 50.
        Dim prozent As Integer = Math.Round((ProgressBar1.Value * 100) / ProgressBar1.Maximum, 2)
        Label5.Text = prozent & "%"
        Me.Text = "Server_Manager Setup - " & prozent & "%"
        Label4.Text = "Status:  " + Status
        Me.Refresh()
    End Sub

    Private Async Sub Herunterladen_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Lets the tasks touch controls directly from pool threads; for example, they read
        ' ProgressBar1.Value to build the next step.
        CheckForIllegalCrossThreadCalls = False
        Me.Left = Math.Round((Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2)
        Me.Top = Math.Round((Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2)
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        My.Application.Log.DefaultFileLogWriter.BaseFileName = "C:/Server_Manager/install-log-" & My.Settings.Format & ""
        My.Application.Log.DefaultFileLogWriter.AutoFlush = True
        My.Application.Log.WriteEntry("Beginne mit der Installation von Server_Manager." & "    " & My.Settings.Format, TraceEventType.Information, 1)
        ' The version comes from the selected list item when the list box is enabled. Otherwise
        ' Versions.txt is downloaded synchronously and its highest number is used.
        If Version.ListBox1.Enabled = True Then
            ZielOrdner = Version.ListBox1.SelectedItem.ToString
            My.Application.Log.WriteEntry("Setze Version auf " & Version.ListBox1.SelectedItem.ToString & "   Data source ist listbox    ", TraceEventType.Information, 1)
        Else
            ZielOrdner = "0"
            Dim dwnld As String = My.Settings.Downloadserver & "Versions.txt"
            Dim svdto As String = "C:/Server_Manager/Vs.sm_man"
            wx.DownloadFile(New Uri(dwnld), svdto)

            Do While wx.IsBusy = True
            Loop
            Dim RegelNummer() As String = System.IO.File.ReadAllLines("C:/Server_Manager/Vs.sm_man")
            Try
                Dim Zähler As Integer = 0
                Do
                    ' Each line is converted to Integer, and the comparison with ZielOrdner
                    ' converts the string to a number. Lines "3", "12" and "7" give "3", then
                    ' "12", and "7" does not beat 12. A non-numeric line throws, which stops the
                    ' scan and keeps the best so far.
                    Dim Versionsnummer As Integer = RegelNummer(Zähler)
                    If Versionsnummer > ZielOrdner Then
                        ZielOrdner = RegelNummer(Zähler)
                    End If
                    Zähler = Zähler + 1
                Loop Until Zähler > 50000
            Catch ex As Exception

            End Try

            ' Still "0" when no line is a number above 0; Fehler then shows the error and opens
            ' Externdw.
            If ZielOrdner = "0" Then
                My.Application.Log.WriteEntry("Fehler beim Ermitteln der neusten Version." & "    ", TraceEventType.Critical, 1)
                Fehler("Fehler beim Emitteln der Version", "Load", "Neueste Version konnte nicht ermittelt werden!")
            End If
            My.Application.Log.WriteEntry("Setze Version auf " & ZielOrdner & "   Data source ist Zugriff auf Serverdurchsuchung   ", TraceEventType.Information, 1)
        End If
        My.Application.Log.WriteEntry("Beginne mit Tasks zum Programm installieren   ", TraceEventType.Information, 1)
        ' Each Await runs one step on a pool thread and resumes here on the form's thread. That is
        ' why the Maximum can be set safely after each counting step and before the matching
        ' download step.
        Await Task.Run(AddressOf zählen1)
        ProgressBar1.Maximum = Zähler
        Await Task.Run(AddressOf herunterladen)
        Fortschritt(0, "Empfange Setup Installations datein")
        Await Task.Run(AddressOf zählen2)
        ProgressBar1.Maximum = Zähler2
        Await Task.Run(AddressOf LadeSetupdaten)

        Await Task.Run(AddressOf Überprüfen)
        ' Checked only here, after the main, setup and key steps have all finished.
        If Downloadfehler IsNot Nothing Then
            My.Application.Log.WriteEntry("Download fehlgeschlagen! " & Downloadfehler.Message, TraceEventType.Critical, 1)
            Fehler("Fehler beim Herunterladen der Installations datein!", "Herunterladen der Programm datein", Downloadfehler.Message)
        End If
        My.Application.Log.WriteEntry("Tasks wurden durchlaufen schließe ab   ", TraceEventType.Information, 1)


        ' Optional offline stage. It runs versionen, then zähleroff to set the Maximum, then the
        ' three Downloaders, then the check. Exceptions that escape a task end the process after
        ' Fehler's dialog.
        If Komponenten.CheckBox2.Checked = True Then
            Try
                My.Application.Log.WriteEntry("Beginne mit Tasks zum OfflineProgramm installieren   ", TraceEventType.Information, 1)
                Await Task.Run(AddressOf versionen)

                Await Task.Run(AddressOf zähleroff)
                ProgressBar1.Maximum = zähleroffl

                Await Task.Run(AddressOf Downloaderspigot)
                Await Task.Run(AddressOf Downloaderforge)
                Await Task.Run(AddressOf Downloadermc)
                Await Task.Run(AddressOf Offlineprüfen)
                My.Application.Log.WriteEntry("schließe Tasks ab  ", TraceEventType.Information, 1)
            Catch ex As Exception
                My.Application.Log.WriteEntry("FEhler beim starten der Tasks!   " & ex.Message, TraceEventType.Information, 1)
                Fehler("Fehler beim starten des Offline installers!", "Verteiler", ex.Message)
                End
            End Try
        End If
        ' Optional runtime installer stage. When the file is absent, the user is told and the code
        ' jumps straight to the finish label.
        If Komponenten.CheckBox3.Checked = True Then
            My.Application.Log.WriteEntry("Beginne mit Tasks zum Installieren des .NET installers  ", TraceEventType.Information, 1)
            If My.Computer.FileSystem.FileExists("C:/Server_Manager/NDP462-KB3151800-x86-x64-AllOS-ENU.exe") = False Then
                My.Application.Log.WriteEntry("Datei konnte nicht gefdunden werden!  ", TraceEventType.Critical, 1)
                MsgBox("Die Sytemdatei konnte nicht gefunden werden! Stellen sie sicher dass sie die neuste Version installieren", MsgBoxStyle.Exclamation, "FEhler")
                GoTo [End]
            End If
            Try


                Process.Start("C:/Server_Manager/NDP462-KB3151800-x86-x64-AllOS-ENU.exe")
                My.Application.Log.WriteEntry("Starte Process NDP462-KB3151800-x86-x64-AllOS-ENU.exe  ", TraceEventType.Information, 1)
                Fortschritt(ProgressBar1.Maximum, "Starte Installer für .NET Framework")
                ' The nearly ten-second sleep runs on the form's thread before window polling
                ' starts, so the form does not respond during it.
                System.Threading.Thread.Sleep(9999)
                Await Task.Run(AddressOf Überwachhung)
            Catch ex As Exception

            End Try

        End If
' Reached both after the optional stages and through the GoTo above; it hides this form and opens
' Fertig.
[End]:
        My.Application.Log.WriteEntry("Installation abgeschlossen Initzialisiere Ende ", TraceEventType.Information, 1)
        Me.Hide()
        Fertig.Show()

    End Sub

    Private Sub Herunterladen_FontChanged(sender As Object, e As EventArgs) Handles Me.FontChanged

    End Sub

    ''' <summary>
    ''' End stops the whole process, so closing this form at any stage also stops any task still
    ''' running.
    ''' </summary>
    Private Sub Herunterladen_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        End
    End Sub

    Private Sub wx_UploadProgressChanged(sender As Object, e As UploadProgressChangedEventArgs) Handles wx.UploadProgressChanged
    End Sub
    Private Async Sub wx_DownloadProgressChanged(ByVal sender As Object, ByVal e As DownloadProgressChangedEventArgs) Handles wx.DownloadProgressChanged
        ' The downloads run on pool threads, which raise this event; the page is updated on its own.
        If InvokeRequired Then
            BeginInvoke(New DownloadProgressChangedEventHandler(AddressOf wx_DownloadProgressChanged), sender, e)
            Return
        End If
        Label7.Text = "Installieren Status des Processes: "
        ' ProgressBar2 shows the progress of the current single file, while ProgressBar1 shows the
        ' overall step count.
        ProgressBar2.Value = e.ProgressPercentage
        Label6.Text = Me.ProgressBar2.Value.ToString + "%"
        Me.Refresh()
    End Sub

    Private Sub wx_DownloadFileCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles wx.DownloadFileCompleted
        ' Raised on a pool thread after the waiting task has gone on; a failed download is kept for Herunterladen_Load.
        If InvokeRequired Then
            BeginInvoke(New System.ComponentModel.AsyncCompletedEventHandler(AddressOf wx_DownloadFileCompleted), sender, e)
            Return
        End If
        ' ProgressBar2 goes back to 0 between files. Only a non-null error is stored, so a later
        ' success never erases an earlier failure.
        ProgressBar2.Value = 0
        If e.Error IsNot Nothing Then
            Downloadfehler = e.Error
        End If
    End Sub

    ''' <summary>
    ''' Shows Panel3.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Panel3.Visible = True
    End Sub
End Class
