Imports TurboDocConfigurator

''' <summary>The error paths the jobs rest on.</summary>
<Collection("010 forms")>
Public Class ErrorTests

    <Fact>
    Public Sub NewSite_MissingBaseFolder_FailsAndRegistersNothing()
        ' NewRoot gives fresh folders and environment variables for this test, and CreateRootSite
        ' makes the root site that job 1 makes.
        Dim sRoot As String = NewRoot()
        CreateRootSite()
        ' The base folder is set to a path that was never created.
        sPathSitoBase = FormattaDirectory(Path.Combine(sRoot, "manca"))
        Dim frm As FrmWebSite = NewSiteForm("Docs")
        ' Messages answers each box with OK and returns its text; exactly one message is expected,
        ' naming the missing folder.
        Dim lMsg = Messages(frm, Sub() Click(frm.cmdConferma))

        Assert.Contains("manca", Assert.Single(lMsg))
        Assert.False(frm.ResultForm)
        ' No metabase key is written for the alias under site 1's root.
        Assert.False(Metabase().ContainsKey("W3SVC/1/Root/Docs"))
    End Sub

    <Fact>
    Public Sub NewSite_VirtualFolderFails_ReportsItAndRemovesTheCopy()
        Dim sRoot As String = NewRoot()
        ' No root site is created here, so creating the virtual folder fails.
        Dim frm As FrmWebSite = NewSiteForm("Docs")
        Dim lMsg = Messages(frm, Sub() Click(frm.cmdConferma))

        Assert.Equal("Errore nella creazione della cartella virtuale 'Docs'", lMsg.Last())
        Assert.False(frm.ResultForm)
        ' The copy made under www is removed again.
        Assert.False(Directory.Exists(Path.Combine(sRoot, "www", "Docs")))
    End Sub

    <Fact>
    Public Sub NewSite_FolderNotMadeOrConfigNotWritten_IsAnError()
        Dim sRoot As String = NewRoot()
        CreateRootSite()
        ' A file stands where the site's folder goes, so the copy cannot make it.
        File.WriteAllText(Path.Combine(sRoot, "www", "Docs"), "")
        Dim frm As FrmWebSite = NewSiteForm("Docs")
        Dim lMsg = Messages(frm, Sub() Click(frm.cmdConferma))
        Assert.EndsWith("non creata", lMsg.Last())
        Assert.False(frm.ResultForm)

        ' A comment among the site's settings: its Web.config is not written.
        Dim sConfig As String = Path.Combine(sRoot, "base", "site", "Web.config")
        File.WriteAllText(sConfig, File.ReadAllText(sConfig).Replace("<appSettings>", "<appSettings><!-- servizio -->"))
        ' A second alias is used, so the file standing at www/Docs plays no part.
        frm = NewSiteForm("Docs2")
        lMsg = Messages(frm, Sub() Click(frm.cmdConferma))
        Assert.StartsWith("Errore nella scrittura di", lMsg.Last())
        Assert.False(frm.ResultForm)
    End Sub

    <Fact>
    Public Sub TestService_WrongPassword_IsRefused()
        Dim sMsg As String = Assert.Single(JobTests.TestService("sbagliata"))
        Assert.StartsWith("TurboDoc Service:", sMsg)
        ' The reply carries the service's prefix, but not the success text.
        Assert.NotEqual("Servizio configurato correttamente.", sMsg)
    End Sub

    <Fact>
    Public Sub TestDatabase_ServerThatDoesNotExist_IsRefused()
        NewRoot()
        Dim frm As FrmWebSite = NewSiteForm("Docs")
        ' NewRoot creates only the sql/localhost folder, so a server with this name has no folder.
        frm.cboServer.Text = "nessuno"
        Dim sMsg As String = Assert.Single(Messages(frm, Sub() Click(frm.CmdTestConnection)))
        Assert.StartsWith("Attenzione connessione SqlServer non valida.", sMsg)
        Assert.Contains("nessuno", sMsg)
    End Sub

End Class
