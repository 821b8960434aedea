Public Class FrmSyncData

    Private Sub cmdAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAnnulla.Click
        Me.Close()
    End Sub

    Private Sub FrmSyncData_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '***************************************************************
        '| Commento  : In fase di apertura della form avvio il timer
        '|             che carica le liste da sincronizzare.
        '***************************************************************
        Me.TimerLoadDati.Enabled = True
    End Sub

    Private Sub TimerLoadDati_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerLoadDati.Tick
        '***************************************************************
        '| Commento  : Timer per evitare che l'utente resti bloccato
        '|             durante il caricamento dei dati; nella data grid di
        '|             visualizzazione verranno caricate le liste che
        '|             devono essere sincronizzate.
        '***************************************************************
        Me.TimerLoadDati.Enabled = False
        LoadListDatiSync()
    End Sub

    Private Function LoadListDatiSync() As Boolean
        '***************************************************************
        '| Commento  : Funzione che carica dal file di configurazione la
        '|             lista degli oggetti di cui è richiesta la
        '|             sincronizzazione web.
        '| Ritorna   : Di funzione rilascio valore booleano secondo la corretta
        '|             esecuzione del codice. 
        Dim ListDatiSync As Microsoft.VisualBasic.Collection
        Dim ListId As Integer
        Dim CnfID As Integer = 0
        Dim xmlDoc As Xml.XmlDocument
        Dim xmlNode As Xml.XmlNode
        Dim XmlNodeList As Xml.XmlNodeList
        Dim row(3) As String
        Dim ListName As String

        '******************************************************************************
        '****** 1° Passo: Controllo che dei dati devono essere sincronizzati **********
        ListDatiSync = New Collection
        '---------------- Carico il file xml di Configurazione ----------------------
        xmlDoc = New Xml.XmlDocument
        xmlNode = Nothing
        XmlNodeList = Nothing

        Try
            xmlDoc.Load(sFileConfigGeneral)

            '- Leggo le informazioni sul nome del documento che andrò trattare per lo sviluppo
            '  del client
            xmlNode = xmlDoc.SelectSingleNode("TDocClient/Documento")
            ' A missing Documento node or TipoDocumento attribute throws here, and the outer Catch
            ' returns False with an empty grid.
            ConfigExe.TipoDocumento = C2Str(xmlNode.Attributes.ItemOf("TipoDocumento").Value)

            ' Leggo Le informazioni contenute su file che devono essere sincronizzate
            XmlNodeList = xmlDoc.SelectNodes("TDocClient/Documento")
            ' Item(0) needs at least one Documento node. Only the first one's children are read.
            For Each xmlNode In XmlNodeList.Item(0).ChildNodes
                If UCase(xmlNode.Name) = "FIELD" Then
                    If C2Str(xmlNode.Attributes.ItemOf("LstName").Value) <> "" Then
                        ' The key is "K_" plus the list name. A second FIELD with the same LstName
                        ' raises on the duplicate key, lands in the outer Catch and leaves the
                        ' grid without the rows that would have followed.
                        ListDatiSync.Add(C2Str(xmlNode.Attributes("LstName").Value), "K_" & C2Str(xmlNode.Attributes("LstName").Value))
                    End If
                End If
            Next
            XmlNodeList = xmlDoc.SelectNodes("TDocClient/Setting")
            For Each xmlNode In XmlNodeList.Item(0).ChildNodes
                Select Case xmlNode.Name
                    Case "FlgCC"
                        '----------------------------------------------------------------------------------------
                        'Costo comprato abilitato la possibilità d'inserimento di prezzi nelle righe di ordine
                        '-----------------------------------------------------------------------------------------
                        If C2Bool(xmlNode.Attributes.ItemOf("Value").Value) = True Then
                            Try
                                ' The inner Try absorbs the duplicate-key error, so when FlgCC and
                                ' FlgCM name the same list it is added only once and reading
                                ' carries on.
                                ListDatiSync.Add("LSTTMP" & C2Str(xmlNode.Attributes("List").Value), _
                                             "K_LSTTMP" & C2Str(xmlNode.Attributes("List").Value))
                            Catch ex As Exception
                                '!Questa lista potrebbe essere duplicata
                            End Try
                        End If
                    Case "FlgCM"
                        '------------------------------------------------------------------
                        'Modalità visualizzazione costo
                        '   - 0 senza controllo, 1 anagrafica , 2 standard , 3 commessa
                        '------------------------------------------------------------------
                        If C2Bool(xmlNode.Attributes.ItemOf("Value").Value) <> False Then
                            Try
                                ListDatiSync.Add("LSTTMP" & C2Str(xmlNode.Attributes("List").Value), _
                                             "K_LSTTMP" & C2Str(xmlNode.Attributes("List").Value))
                            Catch ex As Exception

                            End Try
                        End If
                End Select
            Next
            xmlDoc = Nothing
            '---------------------------------------------------------------------------

            '******************************************************************************
            '************* 2° Passo: Adduzione degli elementi nella data grid *************
            For Each ListName In ListDatiSync
                ' The list ID is whatever is left once "LSTTMP" is removed, matched
                ' case-insensitively, and it is converted implicitly to Integer. "LSTTMP12" and
                ' "lsttmp12" both give 12. A FIELD name that is not numeric after stripping throws
                ' here and ends the whole load.
                ListId = Replace(ListName, "LSTTMP", "", , , CompareMethod.Text)
                ' The array order must match the grid columns: ColListID, Sel, Nome, Stato.
                ' ColError, at index 4, stays empty until a sync.
                row(0) = ListId
                row(1) = True
                row(2) = ListName
                row(3) = "Da sincronizzare"
                Me.GrdDati.Rows.Add(row)
            Next
            Me.GrdDati.Refresh()

            '******************************************************************************
            '************* 4° Passo: Ritorno valore ************
            '******************************************************************************
            LoadListDatiSync = True
        Catch ex As Exception
            LoadListDatiSync = False
        End Try
    End Function

    Private Sub cmdSincronizzaDati_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSincronizzaDati.Click
        '****************************************************
        '| Commento  : Solleva Evento di tipo Click sul button
        '|             della form attraverso il quale richiedo
        '|             la sincronizzazione dei dati.
        '****************************************************
        Dim sError As String
        sError = ""
        ' The window stays open on failure so the row colours and statuses remain visible.
        If Not SyncDati(sError) Then
            MsgBox(sError, MsgBoxStyle.Exclamation)
        Else
            MsgBox("Sincronizzazione dati conclusa con successo.", MsgBoxStyle.Information)
            Me.Close()
        End If
    End Sub

    Private Function SyncDati(ByRef sError As String) As Boolean
        '****************************************************
        '| Commento  : Main della sub di sincronizzazione
        '|             della form attraverso il quale richiedo
        '|             la sincronizzazione dei dati.
        '| input:
        '|             sError, parametro in cui viene 
        '|                     memorizzata la descrizione
        '|                     dell'errore.
        '| output:
        '|             True se tutto è andato bene, se 
        '|             vengono riscontrati degli errori
        '|             viene gestito il ritorno del parametro
        '|             sError
        '****************************************************
        Dim bError As Boolean
        Dim iPos As Integer
        Dim iListId As Integer
        Dim oDs As DataSet
        Dim oRow As DataGridViewRow
        Dim o_WS_Cli As Cls_WS_Client
        Dim sTmp As String = ""

        bError = False
        oDs = Nothing
        Try
            o_WS_Cli = New Cls_WS_Client(ConfigExe.URLService, ConfigExe.ServiceUser, ConfigExe.ServicePwd)

            ' Calcolo il numero di righe che hanno come flg Sinc = True
            iPos = 0
            ' The first pass counts the checked rows so the progress bar maximum equals the number
            ' of lists synced. The second pass then ends exactly at the maximum, including zero
            ' when nothing is checked.
            For Each oRow In Me.GrdDati.Rows
                ' Cells(1) is the Sel checkbox column. Each row's value is set to True on load and
                ' can then be changed by the user.
                If C2Bool(oRow.Cells(1).Value) <> False Then
                    iPos = iPos + 1
                End If
            Next

            Me.PrgBarSync.Maximum = iPos
            iPos = 0
            For Each oRow In Me.GrdDati.Rows
                If C2Bool(oRow.Cells(1).Value) <> False Then
                    oRow.Cells(3).Value = "Sincronizzazione in corso ..."
                    iListId = oRow.Cells(0).Value
                    '- Cerco dati attraverso il WS
                    If o_WS_Cli.WebService.SyncDataList(o_WS_Cli.auth, ConfigExe.Societa & "TDOC", iListId, oDs, sError) Then
                        ' The file is named from the returned DataSetName, not from the list ID.
                        ' Two lists returning the same DataSetName write to the same file, and
                        ' WriteXml replaces any existing file.
                        oDs.WriteXml(Application.StartupPath & "\" & oDs.DataSetName & ".xml")
                        If FileExists(Application.StartupPath & "\" & oDs.DataSetName & ".xml") Then
                            oRow.Cells(3).Value = "Sincronizzata"
                            oRow.Cells(4).Value = sTmp
                            oRow.DefaultCellStyle.BackColor = Color.PaleGreen
                        Else
                            oRow.Cells(3).Value = "Non Sincronizzata"
                            oRow.Cells(4).Value = "Errore nel salvataggio dei dati su file XML"
                            oRow.DefaultCellStyle.BackColor = Color.PaleVioletRed
                        End If
                    Else
                        ' Only a failed service call sets bError. The loop still continues, so
                        ' every selected row gets a status and colour before the error is raised.
                        bError = True
                        oRow.Cells(3).Value = "Non Sincronizzata"
                        oRow.Cells(4).Value = sError
                        oRow.DefaultCellStyle.BackColor = Color.PaleVioletRed
                    End If
                    iPos = iPos + 1
                    Me.PrgBarSync.Value = iPos
                End If
            Next
            If bError Then
                ' Raising here routes the accumulated failure through the Catch below. That
                ' replaces any text the service call wrote into sError with this message.
                Err.Raise(1000, , "Attenzione si è verificato un errore nella sincronizzazione dei dati.")
            End If
            SyncDati = True
        Catch ex As Exception
            sError = Err.Description
            SyncDati = False
        Finally
            o_WS_Cli = Nothing
        End Try
    End Function
End Class
