''' <summary>Log in, main page, administration, log out, error pages.</summary>
Public Class AccessTests

    ''' <summary>
    ''' Counts LogWeb rows for one user and one operation text. The log keeps rows from earlier
    ''' tests, so the tests compare counts taken before and after.
    ''' </summary>
    Private Shared Function Logins(ByVal sUser As String, ByVal sOp As String) As Long
        Return CLng(Db.Value("ComuneTDoc", "SELECT COUNT(*) FROM LogWeb WHERE Utente=? AND Operazione=?", sUser, sOp))
    End Function

    <Fact>
    Public Sub LoginOpensTheMainPageWithTheUsersCompaniesAndTypes()
        ' Read before the session, so the final check needs a new row and not just one left by an
        ' earlier run.
        Dim nBefore = Logins("admin", "LogIn Effettuato")
        Using s As New Site()
            s.GetPage("Main.aspx")
            ' Without a login, Main.aspx redirects. The client follows the redirect, and Page
            ' holds the path where it ended.
            Assert.Equal("/Login.aspx", s.Page)
            s.Post("CmdLogin", Site.Values("txtUser", "admin", "TxtPwd", "admin"))
            s.GetPage("Main.aspx")
            ' After the login post, Main.aspx shows the user in bold capitals, the company entry
            ' and the document types.
            Assert.Contains("<b>ADMIN", s.Html)
            Assert.Contains("DEMOTDOC-Societ", s.Html)
            Assert.Contains(">Fattura di Acquisto</option>", s.Html)
            ' CmdAdmin is rendered for this administrator; the non-administrator test checks that
            ' it is absent.
            Assert.Contains("id=""CmdAdmin""", s.Html)
            ' A second request to the login page keeps the same user (the ticket is issued anew for him).
            s.GetPage("Login.aspx")
            s.GetPage("Main.aspx")
            Assert.Contains("<b>ADMIN", s.Html)
        End Using
        Assert.True(Logins("admin", "LogIn Effettuato") > nBefore)
    End Sub

    <Theory>
    <InlineData("admin", "sbagliata", "Password Errata", "LogIn Fallito Pwd Errata")>
    <InlineData("nessuno", "admin", "UserName Errato", "")>
    Public Sub WrongPasswordOrUnknownUserStaysOnTheLoginPage(ByVal sUser As String, ByVal sPwd As String, ByVal sMsg As String, ByVal sLog As String)
        ' For the unknown user sLog is empty, so this count is read but never compared.
        Dim nBefore = Logins(sUser, sLog)
        Using s As New Site()
            s.GetPage("Login.aspx")
            s.Post("CmdLogin", Site.Values("txtUser", sUser, "TxtPwd", sPwd))
            Assert.Contains(sMsg, s.Html)
            s.GetPage("Main.aspx")
            Assert.Equal("/Login.aspx", s.Page)
        End Using
        ' Only the wrong-password case writes a log row, and exactly one more is expected.
        If sLog <> "" Then Assert.Equal(nBefore + 1, Logins(sUser, sLog))
    End Sub

    <Fact>
    Public Sub MainPageOpensEachPageInTheContentFrame()
        Using s = Site.Open()
            ' Each RiaproSu code is paired with the page that the content frame must load for it.
            For Each kv In Site.Values("INS", "Inserimento.aspx", "RIC", "RicercaAvanzata.aspx", "VIS", "Visualizza.aspx", "QUA", "Parcheggio.aspx", "ADM", "AdminPage.aspx")
                s.GetPage("Main.aspx?RiaproSu=" & kv.Key)
                ' The match ignores case on the iframe tag, but the src must name the page
                ' exactly.
                Assert.Matches("(?i)<iframe id=""FrameContenuto""[^>]*src=""" & kv.Value & """", s.Html)
            Next
            ' The chosen company and type are kept: the selectors are locked and "Cambia" unlocks them.
            Assert.Matches("<select name=""CboSoc""[^>]*disabled", s.Html)
            ' CboLock 0 posted through CmdSelSoc releases the lock that Site.Open set with 1.
            s.Post("CmdSelSoc", Site.Values("CboLock", "0"))
            s.GetPage("Main.aspx")
            Assert.DoesNotMatch("<select name=""CboSoc""[^>]*disabled", s.Html)
        End Using
    End Sub

    ''' <summary>A web user who is no administrator, with no rights row.</summary>
    Private Shared Sub AddUserMario()
        ' INSERT OR IGNORE lets several tests call this on the same database without a
        ' duplicate-key failure; the fixed ID and name make the row identical each time.
        Db.Execute("ComuneTDoc", "INSERT OR IGNORE INTO UTENTI (ID, Utente, PassWord, NomeCognome, Supervisore, Protocollo, WebAttivo) VALUES (901, 'mario', 'mario', 'Mario Rossi', 0, 0, 1)")
        Db.Execute("ComuneTDoc", "INSERT OR IGNORE INTO UserSoc (Utente, Societa) VALUES ('mario', 'DEMOTDOC')")
    End Sub

    <Fact>
    Public Sub AdminSavesWebRightsAndFiltersTheAccessLog()
        AddUserMario()
        Using s = Site.Open()
            s.GetPage("AdminPage.aspx")
            ' Setting __EVENTTARGET to cboUser imitates the list's automatic postback, which must
            ' show the rights panel for that user.
            s.Post("", Site.Values("cboUser", "mario", "__EVENTTARGET", "cboUser"))
            Assert.Contains("id=""PnlParam""", s.Html)
            ' Checked boxes are sent as "on". The save must write MaxUpload 50 and a non-zero
            ' DistTest.
            s.Post("CmdSave", Site.Values("ChkLimite", "on", "txtLimit", "50", "ChkDistintaTestuale", "on"))
            Assert.Contains("Salvataggio avvenuto correttamente", s.Html)
            Assert.Equal(50L, CLng(Db.Value("ComuneTDoc", "SELECT MaxUpload FROM DirittiWeb WHERE Utente='mario'")))
            Assert.NotEqual(0L, CLng(Db.Value("ComuneTDoc", "SELECT DistTest FROM DirittiWeb WHERE Utente='mario'")))
            ' The log viewer with a date range (the dates reach the SQL once quoted).
            s.Post("CmdLog", Site.Values("cboOp", "LOGIN", "txtDaData", Now.AddDays(-1).ToString("dd/MM/yyyy"), "txtAData", Now.AddDays(1).ToString("dd/MM/yyyy"), "cboUserParam", "admin"))
            Assert.Contains("Tipo Operazione", s.Html)
            Assert.Contains("LogIn Effettuato", s.Html)
            ' A range starting tomorrow with no end date can match nothing logged today.
            s.Post("CmdLog", Site.Values("cboOp", "LOGIN", "txtDaData", Now.AddDays(1).ToString("dd/MM/yyyy"), "txtAData", ""))
            Assert.DoesNotContain("LogIn Effettuato", s.Html)
        End Using
    End Sub

    <Fact>
    Public Sub NonAdminIsSentToTheErrorPage()
        AddUserMario()
        Using s = Site.Open(sUser:="mario", sPwd:="mario")
            s.GetPage("Main.aspx")
            Assert.Contains("<b>MARIO", s.Html)
            Assert.DoesNotContain("id=""CmdAdmin""", s.Html)
            s.GetPage("AdminPage.aspx")
            ' Page is the path after redirects, so this checks where the site sent the request.
            Assert.Equal("/ErrorPage.aspx", s.Page)
            Assert.Contains("Utente non Amministratore", s.Html)
        End Using
    End Sub

    <Fact>
    Public Sub LogoutEndsTheSessionAndAnEndedSessionIsTold()
        Dim nBefore = Logins("admin", "LogOut Effettuato")
        Using s = Site.Open()
            ' A session that ended while the login ticket is still valid.
            Dim oOther As New Site()
            ' Copies every cookie except the session one, so the login ticket stays valid while
            ' the server finds no session.
            For Each c As Net.Cookie In s.Cookies.GetCookies(New Uri(Site.Url))
                If c.Name <> "ASP.NET_SessionId" Then oOther.Cookies.Add(c)
            Next
            oOther.GetPage("Visualizza.aspx")
            Assert.Equal("/SessionEnded.htm", oOther.Page)
            ' The login page that forms login opens for another page tells it too.
            oOther.GetPage("Login.aspx?ReturnUrl=%2fRicerca.aspx")
            Assert.Equal("/SessionEnded.htm", oOther.Page)
            ' DoLogout ends the session; after it, Main.aspx leads back to the login page.
            s.GetPage("DoLogout.aspx")
            s.GetPage("Main.aspx")
            Assert.Equal("/Login.aspx", s.Page)
        End Using
        Assert.True(Logins("admin", "LogOut Effettuato") > nBefore)
    End Sub

    <Fact>
    Public Sub ErrorPageShowsItsMessageEncoded()
        Using s = Site.Open()
            ' The message holds quotes and an ampersand, and the page must show them HTML-encoded.
            s.GetPage("ErrorPage.aspx?Error=" & Uri.EscapeDataString("Prova ""errore"" & co"))
            Assert.Contains("Prova &quot;errore&quot; &amp; co", s.Html)
        End Using
    End Sub
End Class
