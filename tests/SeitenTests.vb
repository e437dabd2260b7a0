Imports System.IO

' The wizard's pages shown in the test process, as the program joins them through their default
' instances, against the stand-in server of app.config.
Public Class SeitenTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own run folder, as working directory and log location. The first one also
    ''' starts the server, serving a list of 1, 3, 2.
    ''' </summary>
    Private ReadOnly Lauf As String = NeuerLauf()
    ' The default instances belong to the test's thread; xunit may dispose on another one.
    Private ReadOnly Formulare As Global.Server_Manager_Installer.My.MyProject.MyForms = Seiten

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Setting a default instance to Nothing disposes it, so the next test gets new pages
        ' instead of ones this test left shown or hidden.
        Formulare.Lizens = Nothing
        Formulare.Auswahl = Nothing
        Formulare.Komponenten = Nothing
        Formulare.Version = Nothing
        Formulare.Externdw = Nothing
        ' Mono sends the closed windows to the X server only when it next reads its events; until
        ' then they stay on the screen that the next tests read.
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub WillkommenOeffnetMittigMitFestemRahmen()
        Using seite As New Form1()
            seite.Show()
            Assert.Equal(FormBorderStyle.FixedSingle, seite.FormBorderStyle)
            Assert.False(seite.MaximizeBox)
            ' The ±1 range allows for the Double from / being rounded when it is assigned to the
            ' Integer position.
            Assert.InRange(seite.Left, (Screen.PrimaryScreen.WorkingArea.Width - seite.Width) \ 2 - 1, (Screen.PrimaryScreen.WorkingArea.Width - seite.Width) \ 2 + 1)
            Assert.InRange(seite.Top, (Screen.PrimaryScreen.WorkingArea.Height - seite.Height) \ 2 - 1, (Screen.PrimaryScreen.WorkingArea.Height - seite.Height) \ 2 + 1)
        End Using
    End Sub

    <Fact>
    Public Sub LizenzListetDieEulaUndGibtWeiterNurMitZustimmungFrei()
        ' The default instance is used, as the program uses it, so Weiter's switch to
        ' Seiten.Auswahl can be checked the same way.
        Dim seite = Seiten.Lizens
        seite.Show()
        Assert.Contains("Die Nutzung ist fuer Tests auf diesem Rechner erlaubt.", seite.ListBox1.Items.Cast(Of String))
        Assert.Contains("Das Programm wird ohne Gewaehr geliefert, Schaeden uebernimmt niemand.", seite.ListBox1.Items.Cast(Of String))
        ' Showing the licence page stores EULA.txt in the install folder.
        Assert.True(File.Exists(Installiert(Lauf, "EULA.txt")))
        ' Weiter stays disabled until RadioButton1 is ticked.
        Assert.False(seite.Button1.Enabled)
        seite.RadioButton1.Checked = True
        Assert.True(seite.Button1.Enabled)
        seite.Button1.PerformClick()
        Assert.False(seite.Visible)
        Assert.True(Seiten.Auswahl.Visible)
    End Sub

    <Fact>
    Public Sub LizenzOhneEulaZeigtDieZweiErsatzzeilen()
        ' The settings object is shared by every later test, so the EULA address is swapped for a
        ' missing file and restored in the Finally.
        Dim eula = Einstellungen.EULA
        Einstellungen("EULA") = Einstellungen.Downloadserver & "Fehlt.txt"
        Try
            Seiten.Lizens.Show()
            ' When the EULA cannot be fetched, the list holds exactly the prompt line and the
            ' address.
            Assert.Equal({"Lies dir die EULA Durch:", Einstellungen.Downloadserver & "Fehlt.txt"}, Seiten.Lizens.ListBox1.Items.Cast(Of String))
        Finally
            Einstellungen("EULA") = eula
        End Try
    End Sub

    <Fact>
    Public Sub AuswahlPingtDenServerUndZeigtKomponenten()
        Assert.True(Seiten.Auswahl.pingserver())
        Seiten.Auswahl.Show()
        Seiten.Auswahl.Button1.PerformClick()
        Assert.True(Seiten.Komponenten.Visible)
        Assert.False(Seiten.Auswahl.Visible)
    End Sub

    <Fact>
    Public Sub VersionListetDieVersionenUndWaehltDieNeueste()
        Dim seite = Seiten.Version
        ' The list is already disabled before Show, because CheckBox1 starts ticked.
        Assert.False(seite.ListBox1.Enabled)
        seite.Show()
        ' Items keep the file's order 1, 3, 2, and the largest, 3, is selected even though it is
        ' not last.
        Assert.Equal({"1", "3", "2"}, seite.ListBox1.Items.Cast(Of String))
        Assert.Equal("3", seite.ListBox1.SelectedItem)
        Assert.False(seite.ListBox1.Enabled)
        seite.CheckBox1.Checked = False
        Assert.True(seite.ListBox1.Enabled)
    End Sub

    <Fact>
    Public Sub VersionOhneVersionslisteZeigtExterndw()
        Dim server = Einstellungen.Downloadserver
        ' A folder that does not exist makes the Versions.txt download fail, so Load's Catch hands
        ' over to Externdw.
        Einstellungen("Downloadserver") = server & "fehlt/"
        Try
            Seiten.Version.Show()
            Assert.True(Seiten.Externdw.Visible)
        Finally
            Einstellungen("Downloadserver") = server
        End Try
    End Sub

    <Fact>
    Public Sub SchliessenFragtUndNeinBehaeltDieSeite()
        Using willkommen As New Form1()
            ' On each page the close asks first; Nein sets e.Cancel, so Close leaves the page
            ' visible.
            For Each seite As Form In {willkommen, Seiten.Lizens, Seiten.Externdw, Seiten.Auswahl, Seiten.Version}
                seite.Show()
                Dim frage = Antworte("Setup abbrechen", "Nein")
                seite.Close()
                Assert.True(frage.Result, seite.Name)
                Assert.True(seite.Visible, seite.Name)
            Next
        End Using
    End Sub
End Class
