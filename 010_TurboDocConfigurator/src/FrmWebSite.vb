Imports ComDllTurboDoc
Imports System.IO
Imports System.Xml
Imports System.Data.SqlClient
Imports System.Data.Sql

Public Class FrmWebSite
    Private bResultForm As Boolean
    Private sStatoForm As String
    Private sSitoWeb As String

    Public ReadOnly Property ResultForm() As Boolean
        Get
            Return bResultForm
        End Get
    End Property
    Public Property StatoForm() As String
        Get
            ' Load compares the stored value, not this uppercased one, so callers must set "I" for
            ' a new site or "V" for editing in uppercase.
            Return UCase(sStatoForm)
        End Get
        Set(ByVal _statoForm As String)
            sStatoForm = _statoForm
        End Set
    End Property

    Public Property SitoWeb() As String
        Get
            Return UCase(sSitoWeb)
        End Get
        Set(ByVal _sitoWeb As String)
            sSitoWeb = _sitoWeb
        End Set
    End Property
#Region "Gestione Form"

    Private Sub cmdAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAnnulla.Click
        Me.Close()
    End Sub

    Private Sub FrmWebSite_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' KeyPreview lets the form see Ctrl+Alt+F12 before the focused control. The shortcut
        ' toggles the hidden button that reinstalls only the web service.
        If e.Control = True And e.Alt = True And e.KeyCode = Keys.F12 Then
            CmdInstallWebService.Visible = Not (CmdInstallWebService.Visible)
        End If

    End Sub

    Private Sub FrmWebSite_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        CmdInstallWebService.Visible = False
        bResultForm = False
        txtNomeSito.Text = RootSite.NomeSito
        txtTipo.Text = RootSite.Tipo
        txtIndirizzo.Text = RootSite.Server
        txtPorta.Text = RootSite.Porta

        lblLinkRootSite.Text = txtTipo.Text & "://" & txtIndirizzo.Text & ":" & txtPorta.Text & "/"

        If sStatoForm = "I" Then
            'Modalità Nuovo
            cmdConferma.Text = "Avvia Creazione Sito"
            lblTitleFrm.Text = "Nuovo Sito Web"
            Me.Text = "Nuovo Sito Web"

            ' Checking these boxes raises their CheckedChanged handlers, which overwrite the path
            ' boxes with RootSite.PathSito plus the alias, still empty at this point, and disable
            ' them.
            chkCopyFromSitoBase.Checked = True
            chkCopyFromServizioBase.Checked = True
            lblLinkSito.Text = lblLinkRootSite.Text
            OptServerLocale.Checked = True
            txtServiceUser.Text = ""
            txtServicePwd.Text = ""
            cboServer.Text = ""
            txtMasterUser.Text = ""
            txtMasterPassword.Text = ""


        ElseIf sStatoForm = "V" Then
            cmdConferma.Text = "Conferma Modifiche"
            lblTitleFrm.Text = "Modifica Sito Web"
            Me.Text = "Modifica Sito Web"

            LoadConfigWebSite()
        End If
    End Sub

    Private Sub LoadConfigWebSite()
        Dim xmlDoc As New XmlDocument
        Dim xmlNode As XmlNode
        xmlNode = Nothing
        Try
            ' The alias is locked in edit mode because the site and service folder names are
            ' derived from it.
            TxtAliasSito.Text = sSitoWeb
            TxtAliasSito.ReadOnly = True
            lblLinkSito.Text = (lblLinkRootSite.Text & TxtAliasSito.Text) & IIf(TxtAliasSito.Text <> "", "/", "")
            Dim rSitoDir As String = FormattaDirectory(RootSite.PathSito & TxtAliasSito.Text)
            ' The service folder is the site folder name with "Service" appended. For alias "Docs"
            ' this gives PathSito & "DocsService".
            Dim rWebDir As String = FormattaDirectory(RootSite.PathSito & TxtAliasSito.Text & "Service")
            Dim sfile As String


            txtPathSito.Text = sPathSitoBase
            txtPathSito.ReadOnly = True
            cmdSelPathSito.Enabled = False
            ' Setting Checked to False raises CheckedChanged only if the box was checked. In edit
            ' mode it starts unchecked, so the base path set above is not cleared by the handler.
            chkCopyFromSitoBase.Checked = False
            chkCopyFromSitoBase.Enabled = False

            txtPathService.Text = sPathServizioBase
            txtPathService.ReadOnly = True
            cmdSelPathServizio.Enabled = False
            chkCopyFromServizioBase.Checked = False
            chkCopyFromServizioBase.Enabled = False

            ' A missing or malformed Web.config, or no appSettings section, is caught here and
            ' leaves the service and database fields unfilled while the form still opens.
            Try

                sfile = rWebDir & "Web.config"
                xmlDoc.Load(sfile)
                Dim xmlNodeList As XmlNodeList
                xmlNodeList = xmlDoc.SelectNodes("configuration/appSettings")
                ' Every child of appSettings must carry a key attribute. The first one without it
                ' throws, and the keys read before it stay filled.
                If xmlNodeList(0).ChildNodes.Count > 0 Then
                    For Each xmlNode In xmlNodeList(0).ChildNodes
                        Dim sName As String = xmlNode.Attributes("key").Value

                        If sName = "UserService" Then
                            txtServiceUser.Text = xmlNode.Attributes("value").Value
                        ElseIf sName = "PasswordService" Then
                            txtServicePwd.Text = xmlNode.Attributes("value").Value
                        ElseIf sName = "ServerConnection" Then
                            cboServer.Text = xmlNode.Attributes("value").Value
                        ElseIf sName = "UsernameConnection" Then
                            txtMasterUser.Text = xmlNode.Attributes("value").Value
                        ElseIf sName = "PasswordConnection" Then
                            txtMasterPassword.Text = xmlNode.Attributes("value").Value
                        End If
                    Next
                End If

                xmlDoc = Nothing

            Catch ex As Exception

            End Try


        Catch ex As Exception

        End Try

    End Sub

    Private Sub cmdConferma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConferma.Click

        Dim sErrore As String = ""
        ' The form closes with ResultForm True only on success; on failure it stays open with the
        ' entered values.
        If InstallaSitoWeb(sErrore) Then

            MsgBox("Sito Web '" & TxtAliasSito.Text & "' installato correttamente.", MsgBoxStyle.Information)
            bResultForm = True
            Me.Close()
        Else
            MsgBox(sErrore, MsgBoxStyle.Exclamation)
        End If

    End Sub

    Private Function InstallaSitoWeb(ByRef sDescError As String) As Boolean

        Dim sErrore As String = ""
        Dim sSitoDir As String

        Try

            Me.Cursor = Cursors.WaitCursor

            ' Both branches write to the same target folder; only the source differs.
            If chkCopyFromSitoBase.Checked Then
                sSitoDir = FormattaDirectory(RootSite.PathSito & TxtAliasSito.Text)
                CopyDirectory(sPathSitoBase, sSitoDir)

            Else
                sSitoDir = FormattaDirectory(RootSite.PathSito & TxtAliasSito.Text)
                CopyDirectory(FormattaDirectory(txtPathSito.Text), sSitoDir)

            End If


            ' A folder that the copy did not make is an error, as is a Web.config not written.
            If Directory.Exists(sSitoDir) Then

                If CreateVirtualDir(RootSite.Server, TxtAliasSito.Text, sSitoDir) Then
                    If Not WriteConfigServiceToWebSite(sSitoDir) Then Err.Raise(1000, , "Errore nella scrittura di '" & sSitoDir & "Web.config'")
                    If Not InstallaWebService(sErrore) Then
                        ' Err.Raise turns the service error text into an exception, so the Catch
                        ' below reports it through Err.Description.
                        Err.Raise(1000, , sErrore)
                    End If
                Else
                    Err.Raise(1000, , "Errore nella creazione della cartella virtuale '" & TxtAliasSito.Text & "'")
                End If
            Else
                Err.Raise(1000, , "Cartella '" & sSitoDir & "' non creata")
            End If

            Return True

        Catch ex As Exception
            ' Inside a Catch the VB Err object holds the caught exception, so Err.Description
            ' carries its message.
            sDescError = Err.Description
            Return False
        Finally
            Me.Cursor = Cursors.Default
        End Try


    End Function

    Private Function InstallaWebService(ByRef sDescError As String) As Boolean

        Dim sErrore As String = ""
        Dim sWebDir As String

        Try
            If chkCopyFromServizioBase.Checked Then
                sWebDir = FormattaDirectory(RootSite.PathSito & TxtAliasSito.Text & "Service\")
                CopyDirectory(sPathServizioBase, sWebDir)

            Else
                sWebDir = FormattaDirectory(RootSite.PathSito & TxtAliasSito.Text & "Service\")
                CopyDirectory(FormattaDirectory(txtPathService.Text), sWebDir)

            End If


            If Directory.Exists(sWebDir) Then

                ' The virtual folder name must stay alias plus "Service", because the UrlService
                ' value and CheckService build the URL from the same name.
                If CreateVirtualDir(RootSite.Server, TxtAliasSito.Text & "Service", sWebDir) Then
                    If Not WriteConfigService(sWebDir) Then Err.Raise(1000, , "Errore nella scrittura di '" & sWebDir & "Web.config'")
                Else
                    Err.Raise(1000, , "Errore nella creazione della cartella virtuale '" & TxtAliasSito.Text & "Service'")
                End If
            Else
                Err.Raise(1000, , "Cartella '" & sWebDir & "' non creata")
            End If

            Return True

        Catch ex As Exception
            sDescError = Err.Description
            Return False
        End Try

    End Function

    Private Sub chkCopyFromSitoBase_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCopyFromSitoBase.CheckedChanged
        If chkCopyFromSitoBase.Checked Then
            ' When checked, the box only shows the target folder; InstallaSitoWeb copies from
            ' sPathSitoBase and ignores this text.
            txtPathSito.Text = FormattaDirectory(RootSite.PathSito & TxtAliasSito.Text)
            txtPathSito.Enabled = False
            cmdSelPathSito.Enabled = False
        Else
            txtPathSito.Text = ""
            txtPathSito.Enabled = True
            cmdSelPathSito.Enabled = True
        End If
    End Sub

    Private Sub cmdAggSever_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAggSever.Click
        LoadListServer()
    End Sub

    Private Sub LoadListServer()

        Dim instance As SqlDataSourceEnumerator = SqlDataSourceEnumerator.Instance
        Dim table As Data.DataTable
        Dim row As DataRow

        Try
            Me.Cursor = Cursors.WaitCursor
            cboServer.Items.Clear()


            ' Enumerating SQL Server instances over the network can take several seconds, hence
            ' the wait cursor.
            table = instance.GetDataSources()

            ' Loop through the DataTable and add each found instance of SQL Server
            ' into a ComboBox.
            For Each row In table.Rows
                ' Column 0 is the server name and column 1 the instance name. "SRV01" with
                ' "SQLEXPRESS" gives "SRV01\SQLEXPRESS"; a default instance gives "SRV01".
                cboServer.Items.Add(row.Item(0) & IIf(row.Item(1).ToString <> "", "\" & row.Item(1).ToString, ""))
            Next row

            ' Sorting after filling means index 0 below picks the first name alphabetically.
            cboServer.Sorted = True

            If cboServer.Items.Count > 0 Then
                cboServer.SelectedIndex = 0
            End If

            Me.Cursor = Cursors.Default

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)

        End Try


    End Sub

    Private Sub TxtAliasSito_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtAliasSito.Validated
        ' Validated fires only when focus leaves the box, so the link updates then and not while
        ' typing.
        lblLinkSito.Text = (lblLinkRootSite.Text & TxtAliasSito.Text) & IIf(TxtAliasSito.Text <> "", "/", "")
    End Sub

    Private Sub OptServerLocale_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptServerLocale.CheckedChanged
        If OptServerLocale.Checked Then
            BoxServerLocale.Enabled = True
            BoxServerRemoto.Enabled = False
        End If
    End Sub

    Private Sub OptServerRemoto_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptServerRemoto.CheckedChanged
        If OptServerRemoto.Checked Then
            BoxServerLocale.Enabled = False
            BoxServerRemoto.Enabled = True
        End If
    End Sub

    Private Sub cmdSelPathSito_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelPathSito.Click
        txtPathSito.Text = OpenFolder(sPathEXE, txtPathSito.Text, "Selezione percorso fisico del sito")
    End Sub

    Private Sub lblLinkSito_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblLinkSito.LinkClicked

        ' Mono hands no link to the desktop: xdg-open opens it there.
        If Environment.OSVersion.Platform = PlatformID.Unix Then Process.Start("xdg-open", lblLinkSito.Text) Else Process.Start(lblLinkSito.Text, "open")

    End Sub


    Private Function WriteConfigServiceToWebSite(ByVal sPathWeb As Object) As Boolean
        Dim xmlDoc As New XmlDocument
        Dim xmlNode As XmlNode
        xmlNode = Nothing
        Try
            ' The path is joined directly, so it must already end with a backslash.
            Dim sFile As String = sPathWeb & "Web.config"
            xmlDoc.Load(sFile)

            Dim xmlNodeList As XmlNodeList
            xmlNodeList = xmlDoc.SelectNodes("configuration/appSettings")
            ' Only keys already present are updated; none are added. If none match, the file is
            ' saved unchanged.
            If xmlNodeList(0).ChildNodes.Count > 0 Then
                For Each xmlNode In xmlNodeList(0).ChildNodes
                    Dim sName As String = xmlNode.Attributes("key").Value

                    If sName = "UrlService" Then
                        xmlNode.Attributes("value").Value = txtTipo.Text & "://" & txtIndirizzo.Text & ":" & txtPorta.Text & "/" & TxtAliasSito.Text & "Service/Service.asmx"
                    ElseIf sName = "UserService" Then
                        xmlNode.Attributes("value").Value = txtServiceUser.Text
                    ElseIf sName = "PasswordService" Then
                        xmlNode.Attributes("value").Value = txtServicePwd.Text
                    End If

                Next
            End If
            xmlDoc.Save(sFile)
            xmlDoc = Nothing
            Return True

        Catch ex As Exception
            ' Any load or save error is swallowed and only reported as False.
            Return False
        End Try

    End Function

    Private Function WriteConfigService(ByVal sPathWebService As Object) As Boolean
        Dim xmlDoc As New XmlDocument
        Dim xmlNode As XmlNode
        xmlNode = Nothing
        Try
            Dim sFile As String = sPathWebService & "Web.config"
            xmlDoc.Load(sFile)

            Dim xmlNodeList As XmlNodeList
            xmlNodeList = xmlDoc.SelectNodes("configuration/appSettings")
            If xmlNodeList(0).ChildNodes.Count > 0 Then
                For Each xmlNode In xmlNodeList(0).ChildNodes
                    Dim sName As String = xmlNode.Attributes("key").Value

                    If sName = "UserService" Then
                        xmlNode.Attributes("value").Value = txtServiceUser.Text
                    ElseIf sName = "PasswordService" Then
                        xmlNode.Attributes("value").Value = txtServicePwd.Text
                    ElseIf sName = "ServerConnection" Then
                        xmlNode.Attributes("value").Value = cboServer.Text
                    ElseIf sName = "UsernameConnection" Then
                        xmlNode.Attributes("value").Value = txtMasterUser.Text
                    ElseIf sName = "PasswordConnection" Then
                        xmlNode.Attributes("value").Value = txtMasterPassword.Text
                    End If
                Next
            End If
            xmlDoc.Save(sFile)
            xmlDoc = Nothing
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    Private Sub CmdTestService_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdTestService.Click
        Dim sErrore As String = ""
        If CheckService(sErrore) Then
            MsgBox("Servizio configurato correttamente.", MsgBoxStyle.Information)
        Else
            MsgBox(sErrore, MsgBoxStyle.Information)
        End If
    End Sub

    Private Function CheckService(ByRef sDescErr As String) As Boolean
        Dim wsTd As Cls_WS_Client
        Dim sError As String = ""
        Dim sUrlService As String = ""
        Try
            Me.Cursor = Cursors.WaitCursor

            sUrlService = txtTipo.Text & "://" & txtIndirizzo.Text & ":" & txtPorta.Text & "/" & TxtAliasSito.Text & "Service/Service.asmx"
            If sUrlService = "" Then
                Err.Raise(1000, , "Attenzione: nessun URL inserito.")
            Else
                If Not CheckURL(sUrlService, sError) Then
                    Err.Raise(1000, , sError)
                End If
            End If

            ' The user name is required, but an empty password is passed through.
            If txtServiceUser.Text = "" Then
                Err.Raise(1000, , "Attenzione: nessun Utente inserito.")
            End If


            wsTd = New Cls_WS_Client(sUrlService, txtServiceUser.Text, txtServicePwd.Text)
            If Not wsTd.WebService.TestService(wsTd.auth, sError) Then
                Throw New Exception(sError)
            End If

            Return True
        Catch ex As Exception
            sDescErr = "TurboDoc Service:" & ControlChars.NewLine & Err.Description
            Return False
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Function

    Private Sub CmdTestConnection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdTestConnection.Click
        Dim sError As String = ""

        Try
            Me.Cursor = Cursors.WaitCursor

            ' Only the local server option is tested; with the remote option checked, nothing
            ' happens.
            If OptServerLocale.Checked Then
                If CheckConnection(cboServer.Text, txtMasterUser.Text, txtMasterPassword.Text, 0, sError) Then
                    MsgBox("Connessione SqlServer configurata correttamente.", MsgBoxStyle.Information)
                Else
                    MsgBox("Attenzione connessione SqlServer non valida." & ControlChars.NewLine & sError, MsgBoxStyle.Information)
                End If
            End If

        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' This reruns only the service step, using the current alias and checkbox state.
    ''' </summary>
    Private Sub CmdInstallWebService_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdInstallWebService.Click
        Dim sErrore As String = ""
        Try
            If Not InstallaWebService(sErrore) Then
                Err.Raise(1000, , sErrore)
            End If

            MsgBox("Web Service installato correttamente.", MsgBoxStyle.Information)


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Private Sub chkCopyFromServizioBase_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCopyFromServizioBase.CheckedChanged
        If chkCopyFromServizioBase.Checked Then
            ' When checked, the box shows the site folder, not the service folder;
            ' InstallaWebService copies from sPathServizioBase and ignores this text.
            txtPathService.Text = FormattaDirectory(RootSite.PathSito & TxtAliasSito.Text)
            txtPathService.Enabled = False
            cmdSelPathServizio.Enabled = False
        Else
            txtPathService.Text = ""
            txtPathService.Enabled = True
            cmdSelPathServizio.Enabled = True
        End If
    End Sub

    Private Sub cmdSelPathServizio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelPathServizio.Click
        txtPathService.Text = OpenFolder(sPathEXE, txtPathService.Text, "Selezione percorso fisico del servizio")
    End Sub

#End Region


End Class
