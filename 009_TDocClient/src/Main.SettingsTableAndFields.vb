Imports System.IO

Partial Public Class Main
    Inherits System.Windows.Forms.Form

#Region " Avvio e impostazioni "

    ''' <summary>
    ''' Runs once at the end of start-up: checks the settings and the service behind the wait form, and
    ''' opens the configuration when settings are missing. Sending is enabled only with the service up.
    ''' </summary>
    Private Sub TimerCheckSetting_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerCheckSetting.Tick
        Dim sError As String = ""
        Dim bMancanti As Boolean

        TimerCheckSetting.Enabled = False
        ' In "Send To" mode the window is never shown: the program ends after registering the files.
        If bExecuteInBackground Then Exit Sub
        objFrmWait = New FrmWait
        objFrmWait.OperazioneForm = FrmWait.Operazione.CheckSetting
        objFrmWait.MessageWaiting = "Verifica impostazioni in corso ..."
        objFrmWait.Show(Me)
        Application.DoEvents()

        bMancanti = ConfigExe.URLService = "" Or ConfigExe.ServiceUser = "" Or ConfigExe.Societa = "" Or ConfigExe.Utente = "" Or ConfigExe.TipoDocumento = ""
        If bMancanti Then
            bTurboDocIsConnected = False
            sError = "Impostazioni mancanti: configurare il servizio, la società, l'utente e il tipo documento."
        Else
            bTurboDocIsConnected = CheckService(ConfigExe.URLService, ConfigExe.ServiceUser, ConfigExe.ServicePwd, sError)
        End If

        objFrmWait.Close()
        objFrmWait = Nothing
        If Not bTurboDocIsConnected Then
            MsgBox(sError, MsgBoxStyle.Exclamation)
            If bMancanti Then CmdConfigura_Click(CmdConfigura, EventArgs.Empty)
        End If
    End Sub

    ''' <summary>
    ''' Applies the settings just saved: reloads them, builds the field boxes and the empty list of the
    ''' document type anew, and checks the service again.
    ''' </summary>
    Private Sub StartSetting()
        Dim sError As String = ""

        CaricaSettaggiDati()
        For Each oCtl As Control In BoxDocument.Controls.Cast(Of Control)().ToList()
            If IndiceCampoTextBox(oCtl) >= 0 Or oCtl.Name Like "lbl#*" Then
                BoxDocument.Controls.Remove(oCtl)
                oCtl.Dispose()
            End If
        Next
        CmdLst.Visible = False
        LoadControlTextBox(BoxDocument)
        LoadEventTextBox(BoxDocument.Controls)
        PulisciForm()
        LoadStrutturaTabella()
        txtPath.Text = ConfigExe.PathPDF
        ConfigExe.PathPDFSendTo = sPathRoot & ConfigExe.Societa & "\DocSendTo\"
        bTurboDocIsConnected = CheckService(ConfigExe.URLService, ConfigExe.ServiceUser, ConfigExe.ServicePwd, sError)
    End Sub

#End Region

#Region " Tabella documenti "

    ''' <summary>
    ''' Makes the empty Documenti table: one text column per field of CollFieldDocument, named by its
    ''' encoded label, in FldIndex order, so that grid column i is field i.
    ''' </summary>
    Private Function LoadStrutturaTabella() As Boolean
        Try
            oTblDocument = New DataTable("Documenti")
            For Each oFld As ModConfig.StrField In CollFieldDocument
                oTblDocument.Columns.Add(TrattaTextField(oFld.FldLabel, True)).DefaultValue = ""
            Next
            COL_Frist = IndiceCampi + 1
            COL_Last = CollFieldDocument.Count - 1
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Sub DeallocateTable()
        oDataView = Nothing
        oTblDocument = Nothing
    End Sub

    ''' <summary>The grid on the register TDocClientDB.xml, or on an empty list when there is none.</summary>
    Private Sub InterfaceDBStandard()
        Dim oDs As DataSet = Nothing
        If OpenDatabase_XML(sPathRoot & XMLCLIENTDB, oDs, "") AndAlso oDs.Tables.Contains("Documenti") Then
            oTblDocument = oDs.Tables("Documenti")
        Else
            LoadStrutturaTabella()
        End If
    End Sub

    ''' <summary>The grid on the history of the documents sent, Trasferiti_Generale.xml of the company.</summary>
    Private Sub InterfaceDBStorico()
        Dim oDs As DataSet = Nothing
        If OpenDatabase_XML(sPathRoot & ConfigExe.Societa & "\Trasferiti_Generale\" & XMLDBSTORICO, oDs, "") AndAlso oDs.Tables.Contains("Documenti") Then
            oTblDocument = oDs.Tables("Documenti")
        Else
            oTblDocument = New DataTable("Documenti")
        End If
    End Sub

    ''' <summary>
    ''' Shows a Documenti table in the grid through the view chosen (the documents to send when none
    ''' is), with its count of selected rows. False when there is no table.
    ''' </summary>
    Private Function LoadDocumentiDaFile(ByVal oTbl As DataTable) As Boolean
        If oTbl Is Nothing Then Return False
        oTblDocument = oTbl
        iNumDocSel = oTblDocument.Select("Sel = 'True'").Length
        cmdSelDesel.Enabled = True
        If cbFiltri.SelectedIndex < 0 Or cbFiltri.SelectedIndex = Filtri.HISTORY_DOC Then
            cbFiltri.SelectedIndex = Filtri.TO_TRASF_DOC
        Else
            cbFiltri_SelectedIndexChanged(cbFiltri, EventArgs.Empty)
        End If
        Return True
    End Function

    ''' <summary>
    ''' Adds each PDF of a folder, or the one PDF given, as a new document to send; a file already in
    ''' the list (same folder and name) is not added twice. After Pulisci the list starts anew.
    ''' </summary>
    Private Sub LoadDocumentiPDF(ByVal sPath As String)
        Dim sFiles As New List(Of String)
        Dim oRow As DataRow
        Dim iPrg As Integer

        Try
            Me.Cursor = Cursors.WaitCursor
            ' The program writes its paths with "\"; a path from a Linux dialog comes with "/".
            sPath = Replace(sPath, "/", "\")
            If Directory.Exists(sPath) Then
                For Each sFile As String In Directory.GetFiles(sPath)
                    sFiles.Add(FormattaDirectory(sPath) & Path.GetFileName(sFile))
                Next
            Else
                sFiles.Add(sPath)
            End If
            If InHistory Then cbFiltri.SelectedIndex = Filtri.TO_TRASF_DOC
            If oTblDocument Is Nothing OrElse GrdFiles.DataSource Is Nothing Then LoadStrutturaTabella()

            iPrg = GetMaxProgressivo(oTblDocument)
            For Each sFile As String In sFiles
                If UCase(GetExtFile(sFile)) = ".PDF" And FileExists(sFile) Then
                    If oTblDocument.Select("PathFile = '" & Replace(GetPathFile(sFile, False), "'", "''") & "' AND NomeFile = '" & Replace(GetNomeFile(sFile, False), "'", "''") & "'").Length = 0 Then
                        iPrg = iPrg + 1
                        oRow = oTblDocument.NewRow()
                        For Each oCol As DataColumn In oTblDocument.Columns
                            oRow(oCol) = ""
                        Next
                        oRow(COL_SEL) = "False"
                        oRow(COL_PROGDOC) = iPrg
                        oRow(COL_PATHFILE) = GetPathFile(sFile, False)
                        oRow(COL_NOMEFILE) = GetNomeFile(sFile, False)
                        oRow(COL_STATO) = CInt(StatoDocumento.DocumentoInserito)
                        oTblDocument.Rows.Add(oRow)
                    End If
                End If
            Next
            LoadDocumentiDaFile(oTblDocument)
        Catch ex As Exception
            MsgBox("Errore nel caricamento dei documenti: " & ex.Message, MsgBoxStyle.Exclamation)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub cmdSelPath_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSelPath.Click
        Dim sPath As String = ""
        If OpenFolder(ConfigExe.PathPDF, txtPath.Text, sPath, "Selezionare la cartella dei documenti PDF") = Windows.Forms.DialogResult.OK Then
            LoadDocumentiPDF(sPath)
        End If
    End Sub

    Private Sub cmdSelFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSelFile.Click
        Dim sFile As String = OpenFile(ConfigExe.PathPDF, "", "Selezionare il documento PDF", "Documenti PDF (*.pdf)|*.pdf")
        If sFile <> "" Then LoadDocumentiPDF(sFile)
    End Sub

    ''' <summary>Keeps the count of selected documents when a row's selection box changes.</summary>
    Private Sub GrdFiles_AfterColUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.ColEventArgs) Handles GrdFiles.AfterColUpdate
        If e.ColIndex = COL_SEL Then AggiornaCntSelDoc()
    End Sub

#End Region

#Region " Liste valori "

    ''' <summary>Shows the first table of a value list in GrdList; the list becomes Nothing when it has no table.</summary>
    Private Sub LoadListToGrid(ByRef oDs As DataSet)
        If oDs.Tables.Count = 0 Then
            oDs = Nothing
        Else
            GrdList.DataSource = oDs.Tables(0)
            GrdList.Caption = oDs.DataSetName
        End If
    End Sub

    ''' <summary>Enter takes the value of the current row of the list, Esc closes it.</summary>
    Private Sub GrdList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GrdList.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ImpostaValueList()
        ElseIf e.KeyCode = Keys.Escape Then
            cmdCloseLst_Click(cmdCloseLst, EventArgs.Empty)
        End If
    End Sub

    ''' <summary>F5 in the grid opens the value list of the current column, when its field has one.</summary>
    Private Sub GrdFiles_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GrdFiles.KeyDown
        Dim oFld As ModConfig.StrField
        If e.KeyCode <> Keys.F5 Or GrdFiles.RowCount < 1 Or InHistory Then Exit Sub
        Try
            oFld = CollFieldDocument(GrdFiles.Columns(GrdFiles.Col).Caption)
        Catch ex As Exception
            Exit Sub
        End Try
        If oFld.ListName = "" Then Exit Sub
        oListFld.oFldList = oFld
        oListFld.bCallFromGrid = True
        ShowListFiled(oFld, True)
    End Sub

#End Region

#Region " Campi del documento "

    ''' <summary>The FldIndex, and grid column, of a field box ("txt" plus FldIndex); -1 for any other control.</summary>
    Private Function IndiceCampoTextBox(ByVal oCtl As Control) As Integer
        If TypeOf oCtl Is TextBox And oCtl.Name Like "txt#*" Then Return CInt(Mid(oCtl.Name, 4))
        Return -1
    End Function

    Private Function CampoTextBox(ByVal oTxt As TextBox) As ModConfig.StrField
        For Each oFld As ModConfig.StrField In CollFieldDocument
            If oFld.FldIndex = IndiceCampoTextBox(oTxt) Then Return oFld
        Next
        Return Nothing
    End Function

    ''' <summary>Writes a field box into its column of the current row; sent documents and the history stay as they are.</summary>
    Private Sub ScriviCampoInGriglia(ByVal oTxt As TextBox)
        Dim iCol As Integer = IndiceCampoTextBox(oTxt)
        If iCol < 0 Or InHistory Or GrdFiles.RowCount < 1 Then Exit Sub
        If C2Int(GrdFiles(GrdFiles.Row, COL_STATO)) = StatoDocumento.DocumentoTrasferito Then Exit Sub
        If C2Str(GrdFiles(GrdFiles.Row, iCol)) <> oTxt.Text Then GrdFiles(GrdFiles.Row, iCol) = oTxt.Text
    End Sub

    Private Sub HandleTextBoxKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Select Case e.KeyCode
            Case Keys.Enter
                ' Enter moves to the next field, as Tab does, but in a box of several lines.
                If Not CType(sender, TextBox).Multiline Then BoxDocument.SelectNextControl(CType(sender, Control), True, True, False, True)
            Case Keys.F5
                ' F5 opens the value list of the field, as its "..." button does.
                If CmdLst.Visible And CmdLst.Tag IsNot Nothing Then CmdLst_Click(CmdLst, EventArgs.Empty)
        End Select
    End Sub

    ''' <summary>A field fed by a list gets the "..." button at its right, carrying the field.</summary>
    Private Sub HandleTextBoxGotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim oTxt As TextBox = CType(sender, TextBox)
        Dim oFld As ModConfig.StrField = CampoTextBox(oTxt)
        If oFld.ListName <> "" And Not InHistory Then
            CmdLst.Tag = oFld
            CmdLst.Top = oTxt.Top
            CmdLst.Left = oTxt.Left + oTxt.Width + 2
            CmdLst.Visible = True
            CmdLst.BringToFront()
        Else
            CmdLst.Visible = False
        End If
    End Sub

    ''' <summary>Remembers the field, so that TimerFocus can give the focus back to it.</summary>
    Private Sub HandleTextBoxLostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        oLastControlFocus = sender
    End Sub

    Private Sub HandleTextBoxTextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Only what the user types: LoadDocument fills the boxes from the row itself.
        If CType(sender, TextBox).Focused Then ScriviCampoInGriglia(CType(sender, TextBox))
    End Sub

    ''' <summary>Dates and amounts are checked as in the grid (BeforeColUpdate) when the field is left.</summary>
    Private Sub HandleTextBoxValidated(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim oTxt As TextBox = CType(sender, TextBox)
        Dim sData As String = Trim(oTxt.Text)
        If sData = "" Or InHistory Then Exit Sub
        Select Case GetTipoCampo(CampoTextBox(oTxt).FldLabel)
            Case "Date"
                sData = FormattaData(sData, Date.MinValue)
                If IsDate(sData) Then
                    oTxt.Text = sData
                Else
                    MsgBox("Il Campo deve contenere una data. Inserire una data valida.", MsgBoxStyle.Critical)
                    oTxt.Text = ""
                End If
            Case "Numerico"
                If Not IsNumeric(sData) Then
                    MsgBox("Il Campo deve contenere un numero.", MsgBoxStyle.Critical)
                    oTxt.Text = ""
                End If
        End Select
        ScriviCampoInGriglia(oTxt)
    End Sub

#End Region

End Class
