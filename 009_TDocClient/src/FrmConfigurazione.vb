''' <summary>
''' Edits the client's saved configuration: the web service address and credentials, the base PDF
''' folder, the document type, the company, the user and three option flags, all held in ConfigExe.
''' On load, the combos first receive the saved values, then every control is filled from ConfigExe.
''' Choosing a user asks the web service for that user's companies. Confirming checks the service
''' connection and the PDF folder, copies the controls back into ConfigExe, creates the DocSendTo
''' subfolder and writes the file. ResultForm becomes True only after a successful save, so a caller
''' can tell a confirm from a plain close.
''' </summary>
Public Class FrmConfigurazione

    Private bResultForm As Boolean

    Private oDataSetList As DataSet = Nothing

    Public ReadOnly Property ResultForm() As Boolean
        Get
            Return bResultForm
        End Get
    End Property

    Private Sub cmdEsci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEsci.Click
        Me.Close()
    End Sub

    Private Sub cmdOpenFld1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOpenFld1.Click
        Dim sPAth As String = ""
        Dim sStartFld As String = ""

        ' Browsing starts at the current path, or at the application folder when the box is empty
        ' or blank. The box changes only when the dialog returns OK.
        If txtPathDoc.Text.Trim <> "" Then
            sStartFld = txtPathDoc.Text
        Else
            sStartFld = Application.StartupPath
        End If

        If OpenFolder(sStartFld, txtPathDoc.Text, sPAth, "Selezionare il percorso base per la ricerca files .PDF") = Windows.Forms.DialogResult.OK Then
            txtPathDoc.Text = sPAth
        End If

    End Sub

    Private Sub FrmConfigurazione_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Reset on every load, so closing with cmdEsci or the window button reports False.
        bResultForm = False

        LoadDatiForm()

        LoadSettingForm()

    End Sub

    ''' <summary>
    ''' Each list keeps its choices and gets the saved value when it is not among them. This runs
    ''' before LoadSettingForm because the combos are DropDownList, where setting Text only selects
    ''' an item already in the list.
    ''' </summary>
    Private Sub LoadDatiForm()
        If ConfigExe.TipoDocumento <> "" And Not CboDocumenti.Items.Contains(ConfigExe.TipoDocumento) Then
            CboDocumenti.Items.Add(ConfigExe.TipoDocumento)
        End If

        If ConfigExe.Societa <> "" And Not CboSoc.Items.Contains(ConfigExe.Societa) Then
            CboSoc.Items.Add(ConfigExe.Societa)
        End If

        If ConfigExe.Utente <> "" And Not CboUtenti.Items.Contains(ConfigExe.Utente) Then
            CboUtenti.Items.Add(ConfigExe.Utente)

        End If

    End Sub

    ''' <summary>
    ''' The companies offered are those of the user chosen, as the service lists them ("code
    ''' description", the code in the first five characters); the saved company stays chosen when the
    ''' user has it. A service that does not answer leaves the list as it is.
    ''' </summary>
    Private Sub CboUtenti_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CboUtenti.SelectedIndexChanged
        Dim sError As String = ""
        Dim sSocieta As String = CboSoc.Text
        Dim oListaSoc() As String

        Try
            Me.Cursor = Cursors.WaitCursor
            oListaSoc = New Cls_WS_Client(txtURLService.Text, txtUserService.Text, txtPasswordService.Text).WebService.GetListaSoc(WORKFLOW_KEY, CboUtenti.Text, sError)
            ' Exit Sub inside the Try still runs the Finally, so the cursor is restored.
            If oListaSoc Is Nothing Then Exit Sub
            CboSoc.Items.Clear()
            For Each sSoc As String In oListaSoc
                ' Only the trimmed first five characters are kept; for example "01   Head office"
                ' becomes "01".
                CboSoc.Items.Add(Trim(Mid(sSoc, 1, 5)))
            Next
            ' When the new list lacks the previous company, the combo is left with no selection.
            If CboSoc.Items.Contains(sSocieta) Then CboSoc.Text = sSocieta
        Catch ex As Exception
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub LoadSettingForm()

        Try

            txtURLService.Text = ConfigExe.URLService

            txtUserService.Text = ConfigExe.ServiceUser
            txtPasswordService.Text = ConfigExe.ServicePwd

            txtPathDoc.Text = ConfigExe.PathPDF

            CboDocumenti.Text = ConfigExe.TipoDocumento
            CboSoc.Text = ConfigExe.Societa
            ' The user is set last, after the service fields and the company. If this selects an
            ' item, CboUtenti_SelectedIndexChanged queries the service with the fields just loaded
            ' and reselects the company just set when the user has it.
            CboUtenti.Text = ConfigExe.Utente
            cbCC.Checked = ConfigExe.CfgCC
            cbCM.Checked = ConfigExe.CfgCM
            cbSC.Checked = ConfigExe.CfgSC

        Catch ex As Exception

        End Try

    End Sub

    Private Sub cmdConferma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConferma.Click
        Dim sError As String = ""

        Try

            Me.Cursor = Cursors.WaitCursor

            ' A failed check becomes an exception so that one Catch shows it. Nothing is saved and
            ' the form stays open.
            If CheckSettingForm(sError) = False Then
                Throw New Exception(sError)
            End If

            SaveSettingForm()

            MsgBox("Impostazioni salvate correttamente.", MsgBoxStyle.Information)

            bResultForm = True
            Me.Close()

        Catch ex As Exception
            ' The message is the text CheckSettingForm returned, or the error raised while saving.
            MsgBox(ex.Message, MsgBoxStyle.Information)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Function CheckSettingForm(ByRef sError As String) As Boolean
        Dim sErrore1 As String = ""

        Try

            ' The service must answer with these credentials before the folder is checked; the
            ' first failure's message is the one returned.
            If CheckService(txtURLService.Text, txtUserService.Text, txtPasswordService.Text, sErrore1) = False Then
                Throw New Exception(sErrore1)
            End If

            ' The folder is tested in the same formatted form that SaveSettingForm stores.
            If DirExist(FormattaDirectory(txtPathDoc.Text)) = False Then
                Throw New Exception("Cartella file PDF non valida.")
            End If

            Return True

        Catch ex As Exception
            sError = ex.Message
            Return False
        End Try

    End Function

    Private Sub SaveSettingForm()

        Try

            ConfigExe.URLService = txtURLService.Text

            ConfigExe.ServiceUser = txtUserService.Text
            ConfigExe.ServicePwd = txtPasswordService.Text

            ConfigExe.PathPDF = FormattaDirectory(txtPathDoc.Text)
            ' Every save derives the send-to folder from the PDF folder and creates it when
            ' missing.
            ConfigExe.PathPDFSendTo = ConfigExe.PathPDF & "DocSendTo\"
            If Not DirExist(ConfigExe.PathPDFSendTo) Then
                MkDir(ConfigExe.PathPDFSendTo)
            End If

            ConfigExe.Societa = CboSoc.Text
            ConfigExe.TipoDocumento = CboDocumenti.Text
            ConfigExe.Utente = CboUtenti.Text
            ConfigExe.CfgCC = cbCC.Checked
            ConfigExe.CfgCM = cbCM.Checked
            ConfigExe.CfgSC = cbSC.Checked
            ' SaveSetting writes only the nodes the file has: the flags of a new invoice type are added first.
            ModConfig.UpgradeSetting()
            ModConfig.SaveSetting()

        Catch ex As Exception
            ' Errors from saving or MkDir go back to cmdConferma_Click, which shows them and keeps
            ' the form open with ResultForm still False.
            Throw
        End Try

    End Sub

    Private Sub CmdCheckService_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdCheckService.Click
        Dim sError As String = ""

        Try

            Me.Cursor = Cursors.WaitCursor

            ' Only tests the connection with the values typed; nothing is written to ConfigExe.
            If CheckService(txtURLService.Text, txtUserService.Text, txtPasswordService.Text, sError) Then
                MsgBox("Servizio configurato correttamente.", MsgBoxStyle.Information)
            Else
                MsgBox(sError, MsgBoxStyle.Information)
            End If

        Catch ex As Exception
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

End Class
