' Komponenten reads the .NET Framework release from the registry (Mono keeps its own registry files).
Public Class KomponentenTests
    Implements IDisposable

    ' The default instances belong to the test's thread; xunit may dispose on another one.
    Private ReadOnly Formulare As Global.Server_Manager_Installer.My.MyProject.MyForms = Seiten

    ''' <summary>
    ''' Called only for its effects: the served server is started once, and a fresh run folder
    ''' becomes the working directory and log location.
    ''' </summary>
    Public Sub New()
        NeuerLauf()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Setting the default instance to Nothing disposes it, so the next test's Seiten.Version
        ' is a new form and not the one shown here.
        Formulare.Version = Nothing
        ' Hands the closed windows to the X server (see SeitenTests).
        Application.DoEvents()
    End Sub

    Private Shared Function Zeige(release As Integer?) As Komponenten
        ' The registry value is set before the page is built and shown, so anything the page reads
        ' from the registry sees it.
        SetzeRelease(release)
        Dim seite As New Komponenten()
        seite.Show()
        Return seite
    End Function

    <Fact>
    Public Sub Ab46BleibtDieOptionAusUndGesperrt()
        ' 394802 is above 393295, the lowest release that the threshold test maps to 4.6.
        Using seite = Zeige(394802)
            Assert.Equal("Du besitzt:Version: 4.6 or later", seite.Label3.Text)
            Assert.False(seite.CheckBox3.Checked)
            Assert.False(seite.CheckBox3.Enabled)
        End Using
    End Sub

    <Theory>
    <InlineData(379893, "Du besitzt:Version: 4.5.2 or later")>
    <InlineData(Nothing, "Du besitzt:keine oder unter Version 4.5.")>
    Public Sub Unter46IstDieOptionVorgewaehlt(release As Integer?, text As String)
        Using seite = Zeige(release)
            Assert.Equal(text, seite.Label3.Text)
            Assert.True(seite.CheckBox3.Checked)
            Assert.True(seite.CheckBox3.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub DieSchwellenGeltenAbIhremReleaseWert()
        Dim pruefe = GetType(Komponenten).GetMethod("CheckFor45DotVersion", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)
        ' Each threshold is checked at its own value and at one below it: 393295/393294 separate
        ' 4.6 from 4.5.2, 379893/379892 4.5.2 from 4.5.1, 378675/378674 4.5.1 from 4.5, and
        ' 378389/378388 4.5 from none.
        Dim faelle = {(393295, "4.6 or later"), (393294, "4.5.2 or later"), (379893, "4.5.2 or later"), (379892, "4.5.1 or later"),
                      (378675, "4.5.1 or later"), (378674, "4.5 or later"), (378389, "4.5 or later"), (378388, "No 4.5 or later version detected")}
        For Each fall In faelle
            Assert.Equal(fall.Item2, pruefe.Invoke(Nothing, New Object() {fall.Item1}))
        Next
    End Sub

    <Fact>
    Public Sub DieFragezeichenZeigenIhreHilfe()
        Using seite = Zeige(394802)
            For Each label In {seite.Label4, seite.Label5}
                Dim hilfe = Antworte("Informationen Offlinepacket", "OK links")
                ' Label has no PerformClick, so its protected OnClick is called through reflection
                ' to raise Click.
                label.GetType().GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(label, New Object() {EventArgs.Empty})
                Assert.True(hilfe.Result, label.Name)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub WeiterFuehrtMitProgrammZurVersionsauswahl()
        Using seite = Zeige(394802)
            seite.CheckBox1.Checked = True
            seite.Button1.PerformClick()
            Assert.True(Seiten.Version.Visible)
        End Using
    End Sub
End Class
