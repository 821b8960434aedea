Imports TurboDocConfigurator

''' <summary>One test a job of 010, through its forms' handlers as the main form opens them.</summary>
<Collection("010 forms")>
Public Class JobTests

    ''' <summary>
    ''' The site path and port are typed into the settings form and confirmed. The test then checks
    ''' the metabase entry and the created folder, and that the port survives a reload of the saved
    ''' settings.
    ''' </summary>
    <Fact>
    Public Sub RootSettings_CreatesTheSiteOnTheNewPortAndSavesConfig()
        Dim sRoot As String = NewRoot()
        Dim frm As New FrmImpostazioni
        ' The fields are filled and the click is made inside the action handed to Messages, so
        ' lMsg holds what the confirm handler reported, and the assertion below requires exactly
        ' one entry.
        Dim lMsg = Messages(frm, Sub()
                                     frm.txtPathSito.Text = FormattaDirectory(Path.Combine(sRoot, "root"))
                                     frm.txtPorta.Text = "8123"
                                     Click(frm.cmdConferma)
                                 End Sub)

        Assert.Equal({"Impostazioni salvate correttamente"}, lMsg)
        Dim oIIS = Metabase()
        Assert.Equal("IIsWebServer", oIIS("W3SVC/1")("Class"))
        Assert.Equal("TurboDocWeb", oIIS("W3SVC/1")("ServerComment"))
        ' The binding follows the IIS form IP:port:host with the IP and host left empty, so port
        ' 8123 gives ":8123:".
        Assert.Equal(":8123:", oIIS("W3SVC/1")("ServerBindings"))
        Assert.Equal(FormattaDirectory(Path.Combine(sRoot, "root")), oIIS("W3SVC/1/Root")("Path"))
        Assert.True(Directory.Exists(Path.Combine(sRoot, "root")))
        ' Porta is cleared before ReadImpostazioni, so the last assertion passes only if 8123 was
        ' read back from the saved settings rather than left in memory.
        RootSite.Porta = ""
        ReadImpostazioni()
        Assert.Equal("8123", RootSite.Porta)
    End Sub

    ''' <summary>
    ''' With a server already at number 70000, the root site must take 70001, one above the highest
    ''' number present, even past 32767.
    ''' </summary>
    <Fact>
    Public Sub RootSettings_BesideASiteNumberedAbove32767_TakesTheNextNumber()
        NewRoot()
        ' The ADSI calls go through late binding; Put sets the comment and SetInfo commits the new
        ' server, without which the metabase would not hold it when CreateRootSite runs.
        Dim oOther As Object = New DirectoryServices.DirectoryEntry("IIS://localhost/W3SVC").Invoke("Create", "IIsWebServer", 70000)
        oOther.Invoke("Put", "ServerComment", "Altro")
        oOther.Invoke("SetInfo", New Object() {})
        CreateRootSite()
        Assert.Equal("TurboDocWeb", Metabase()("W3SVC/70001")("ServerComment"))
    End Sub

    <Fact>
    Public Sub NewSite_CopiesTheBasesRegistersTheirFoldersAndWritesTheKeys()
        Dim sRoot As String = NewRoot()
        Assert.Equal({"Sito Web 'Docs' installato correttamente."}, InstallSite("Docs"))
        ' The three files lie under the site folder, under the separate folder named with the
        ' alias plus "Service", and two levels deep, so both base trees must be copied with their
        ' subfolders.
        Assert.True(File.Exists(Path.Combine(sRoot, "www", "Docs", "bin", "App.dll")))
        Assert.True(File.Exists(Path.Combine(sRoot, "www", "DocsService", "Service.asmx")))
        Assert.True(File.Exists(Path.Combine(sRoot, "www", "Docs", "My", "Resources", "Logo.gif")))
        Dim oIIS = Metabase()
        Assert.Equal("IIsWebVirtualDir", oIIS("W3SVC/1/Root/Docs")("Class"))
        ' AppRoot on the service folder, in the /LM/W3SVC/<site>/Root/<path> form, shows that it
        ' is registered as an application of its own.
        Assert.Equal("/LM/W3SVC/1/Root/DocsService", oIIS("W3SVC/1/Root/DocsService")("AppRoot"))
        Dim oSite = Settings(Path.Combine(sRoot, "www", "Docs", "Web.config"))
        ' UrlService is built from localhost, the root port PORTA and the service folder: alias
        ' Docs gives DocsService/Service.asmx.
        Assert.Equal("http://localhost:" & PORTA & "/DocsService/Service.asmx", oSite("UrlService"))
        Assert.Equal("segreta", oSite("PasswordService"))
        Dim oService = Settings(Path.Combine(sRoot, "www", "DocsService", "Web.config"))
        Assert.Equal({"turbodoc", "segreta", "localhost", "sa", "pwd"}, {oService("UserService"), oService("PasswordService"), oService("ServerConnection"), oService("UsernameConnection"), oService("PasswordConnection")})
    End Sub

    <Fact>
    Public Sub MainForm_ListsTheSitesOfTheRootSite()
        NewRoot()
        InstallSite("Docs")

        Dim frm As New FrmMain
        frm.Show()
        Assert.Equal({"Docs"}, frm.lstSiti.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))
        frm.Close()
    End Sub

    <Fact>
    Public Sub EditSite_ReadsTheServiceConfigAndInstallsAgain()
        Dim sRoot As String = NewRoot()
        InstallSite("Docs")

        ' StatoForm "V" with SitoWeb set opens an installed site: the fields must come from the
        ' service Web.config, and the alias box must be locked.
        Dim frm As New FrmWebSite With {.StatoForm = "V", .SitoWeb = "Docs"}
        frm.Show()
        Assert.Equal({"turbodoc", "segreta", "localhost", "sa", "pwd"}, {frm.txtServiceUser.Text, frm.txtServicePwd.Text, frm.cboServer.Text, frm.txtMasterUser.Text, frm.txtMasterPassword.Text})
        Assert.True(frm.TxtAliasSito.ReadOnly)
        ' Only the service password changes, and the reinstall must write it into both configs,
        ' the service's and the site's.
        frm.txtServicePwd.Text = "nuova"
        Dim lMsg = Messages(frm, Sub() Click(frm.cmdConferma))

        Assert.Equal({"Sito Web 'Docs' installato correttamente."}, lMsg)
        Assert.Equal("nuova", Settings(Path.Combine(sRoot, "www", "DocsService", "Web.config"))("PasswordService"))
        Assert.Equal("nuova", Settings(Path.Combine(sRoot, "www", "Docs", "Web.config"))("PasswordService"))
    End Sub

    <Fact>
    Public Sub HiddenButton_InstallsTheServiceOnly()
        Dim sRoot As String = NewRoot()
        ' Only the root site exists, so the later checks can show that the click made the service
        ' folder and its virtual directory, and nothing for the site itself.
        CreateRootSite()
        Dim frm As FrmWebSite = NewSiteForm("Docs")
        ' OnKeyDown is protected on Control, so it is called through reflection with the NonPublic
        ' and Instance flags; the test sends Ctrl+Alt+F12 before clicking CmdInstallWebService.
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, {New KeyEventArgs(Keys.F12 Or Keys.Control Or Keys.Alt)})
        Dim lMsg = Messages(frm, Sub() Click(frm.CmdInstallWebService))

        Assert.Equal({"Web Service installato correttamente."}, lMsg)
        Assert.Equal("localhost", Settings(Path.Combine(sRoot, "www", "DocsService", "Web.config"))("ServerConnection"))
        Assert.False(Directory.Exists(Path.Combine(sRoot, "www", "Docs")))
        Assert.True(Metabase().ContainsKey("W3SVC/1/Root/DocsService"))
        Assert.False(Metabase().ContainsKey("W3SVC/1/Root/Docs"))
    End Sub

    <Fact>
    Public Sub TestService_AnswersWithTheRunningService()
        ' Passes only while the service at the address TestService resolves is running and accepts
        ' this password.
        Assert.Equal({"Servizio configurato correttamente."}, TestService("turbodoc"))
    End Sub

    <Fact>
    Public Sub TestDatabase_LogsIntoTheServer()
        NewRoot()
        Dim frm As FrmWebSite = NewSiteForm("Docs")
        Assert.Equal({"Connessione SqlServer configurata correttamente."}, Messages(frm, Sub() Click(frm.CmdTestConnection)))
    End Sub

    <Fact>
    Public Sub ListServers_GivesTheServersHeld()
        Dim sRoot As String = NewRoot()
        ' A folder under sql adds a second server: the list must then hold both, localhost first,
        ' while the box keeps localhost as its text.
        Directory.CreateDirectory(Path.Combine(sRoot, "sql", "srv2"))
        Dim frm As FrmWebSite = NewSiteForm("Docs")
        Click(frm.cmdAggSever)
        Assert.Equal({"localhost", "srv2"}, frm.cboServer.Items.Cast(Of String)())
        Assert.Equal("localhost", frm.cboServer.Text)
    End Sub

    <Fact>
    Public Sub ChooseFolder_GivesTheChosenFolder()
        Dim sRoot As String = NewRoot()
        Dim frm As New FrmImpostazioni
        frm.Show()
        frm.txtPathServizioBase.Text = Path.Combine(sRoot, "base", "site")
        ' The chooser is driven inside Messages; the box must come back holding the typed folder
        ' as FormattaDirectory formats it.
        Messages(frm, Sub() Click(frm.cmdOpenFld2))
        Assert.Equal(FormattaDirectory(Path.Combine(sRoot, "base", "site")), frm.txtPathServizioBase.Text)
    End Sub

    ''' <summary>Job 5 on the service that tests/run hosts ($TURBODOC_URL), as the site alias "TurboDoc".</summary>
    Friend Shared Function TestService(ByVal sPassword As String) As List(Of String)
        NewRoot()
        ' TURBODOC_URL, when set, replaces the default written here; host and port are split from
        ' the URI into RootSite, so the form's test call goes to that service.
        Dim oUrl As New Uri(If(Environment.GetEnvironmentVariable("TURBODOC_URL"), "http://127.0.0.1:8088"))
        RootSite.Server = oUrl.Host
        RootSite.Porta = oUrl.Port
        Dim frm As FrmWebSite = NewSiteForm("TurboDoc")
        frm.txtServicePwd.Text = sPassword
        ' The typed password is the one the service must accept for the test button to report
        ' success.
        Return Messages(frm, Sub() Click(frm.CmdTestService))
    End Function

End Class
