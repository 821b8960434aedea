Imports TurboDocWebSite.it.solnofen.tdp
Partial Public Class ClsTurboDoc

    ''' <summary>
    ''' Rewrites an existing document in place. It optionally snapshots the current version through
    ''' AggiornaStorico, overwrites the DOCUMENTI row and replaces its single DATI row. Unless
    ''' bScadeziario is set, it also removes the document's attachment and image rows, which can
    ''' then be stored again with UploadFile. Every database step goes through ExecuteSql on the
    ''' web-service client. The first step that fails raises error 1000, which the Catch turns into
    ''' a return of 0 with sDescErr filled; steps already executed stay in place.
    ''' </summary>
    Public Function VariaDocumento(ByVal IdProt As Integer, ByRef sTipoDocumento As String, ByVal iStatoDocumento As StatoDocumento, ByRef sNumDoc As String, ByRef sDataDoc As String, ByRef vVettKey() As String, ByRef vVettDatiAgg() As String, ByRef vVettList() As String, ByRef sDescErr As String, ByVal sNomeFile As String, Optional ByVal bScadeziario As Boolean = False) As Integer
        'Funzione Variazione del Documento
        'Par IN:
        '       Idprot = ID del documento da variare
        '      sTipoDocumento = indica il Codice del Tipo di documento
        '                       da variare
        '      sNumDoc =     Numero di  Protocollo
        '      sDataDoc =   Data di Registrazione del Documento
        '      vVettKey   = Vettore delle chiave e oggetto del documento
        '              vVettKey(1) .. vVettKey(9) = CampoKey1 .. CampoKey9
        '              vVettKey(10)= Oggetto
        '              vVettKey(11) = Note
        '      vVettDatiAgg= Dati Aggiuntivi
        '              vVettDatiAgg(1)= DatoAggiuntivo1
        '              vVettDatiAgg(2)= datoAggiuntivo2
        '              vVettDatiAgg(3)= datoAggiuntivo3
        '              vVettDatiAgg(4)= datoAggiuntivo4
        '      vVettList  = Liste
        '              vVettList(1) .. vVettList(3) = Lista1 .. Lista3
        'Par OUT:
        '        sDescErr =   memorizza la desc dell'errore 
        '              Errori: 1000 di errore
        '                        1002 errore nel calcolo dell'ID
        '  Return --> ID del Documento modificato o zero  in caso di errore       	
        Dim bStorico As Boolean
        Dim dData As Date
        Dim IndexCampoKey As Integer
        Dim IDDocumento As Integer
        Dim sNameGruppo As String
        Dim IDVolume As Integer
        Dim IDGruppo As Integer
        Dim oDatabase As Object
        Dim sErr As String = ""
        Dim sError As String = ""
        Dim sAuth As String = ""
        Dim sUrl As String
        Dim sVersion As String
        Dim iNumProt As Integer
        Dim sSql As String
        Dim sProprieta As String = ""
        Dim objfile As Object = Nothing

        Dim sDesc As String = ""
        Dim sDescAoo As String = ""
        Dim sGruppoAoo As String = ""
        sSql = ""

        Dim bProtocollo As Boolean
        Dim oWsTurboDocs As Cls_WS_Client
        Dim sSqlLog As String
        Try
            '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            'Gestione dello Storico
            bStorico = oInfoDocument(TC_TD_STORICO)
            IDGruppo = -1
            ' A new web-service client is built from sUrlService, sUserService and
            ' sPasswordService for this call alone; every method in this class does the same
            ' rather than sharing one.
            oWsTurboDocs = New Cls_WS_Client(sUrlService, sUserService, sPasswordService)

            If IsDate(sDataDoc) Then
                dData = sDataDoc
            End If
            ' Any key value that parses as a date is rewritten in place to GetSQLDate form before
            ' the UPDATE is built, and the caller's array holds the converted values afterwards.
            ' Index 0 is converted too, though the statement only reads the key array from index 1
            ' on.
            For IndexCampoKey = 0 To UBound(vVettKey)
                If IsDate(vVettKey(IndexCampoKey)) Then
                    vVettKey(IndexCampoKey) = ModUtility.GetSQLDate(vVettKey(IndexCampoKey))
                End If
            Next
            '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++=
            iNumProt = GetNumProtocollo(sTipoDocumento)
            '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            'Lettura delle Proprieta del Documento
            GetInfoProtocollo(sTipoDocumento, bProtocollo, sDesc, sProprieta)


            IDVolume = GetVolumeAttivo()
            ' GetVolumeAttivo answers -1 unless exactly one current volume exists. Raising here
            ' stops the edit before the history snapshot or any row is touched.
            If IDVolume = -1 Then Err.Raise(1000, , "Impossibile reperire le informazioni relative al volume per il salvataggio del documento")
            'La versione precedente va nello storico prima dell'aggiornamento
            If bStorico Then
                AggiornaStorico(StatoDoc.VARIAZIONE, IdProt, StatoDoc.IMPOSTATO)
            End If
            ''************************************************************************************************************
            'Aggiornamento del record
            sSql = "UPDATE DOCUMENTI SET "
            ' Each edit also sets Validita to 0 and Riservato to false. It sets the owner and the
            ' last-modified user to iUserWebID and the volume to the active one, so the row ends
            ' up owned by whoever made the edit.
            sSql = sSql & "StatoDoc =" & iStatoDocumento & ","
            sSql = sSql & "TipoProt ='" & Apici(sDesc) & "',"
            sSql = sSql & "DataDoc=" & GetSQLDate(sDataDoc) & ","
            ' Key texts pass through C2Str, Apici and FormattaText before being placed between
            ' single quotes. The array must reach index 9 and the indexes named by TC_TD_KEY5 and
            ' TC_TD_FLAGDUPKEY; otherwise the index error is caught and the function returns 0.
            sSql = sSql & "campokey1='" & FormattaText(Apici(C2Str(vVettKey(1)))) & "',"
            sSql = sSql & "campokey2='" & FormattaText(Apici(C2Str(vVettKey(2)))) & "',"
            sSql = sSql & "campokey3='" & FormattaText(Apici(C2Str(vVettKey(3)))) & "',"
            sSql = sSql & "campokey4='" & FormattaText(Apici(C2Str(vVettKey(4)))) & "',"
            sSql = sSql & "campokey5='" & FormattaText(Apici(C2Str(vVettKey(5)))) & "',"

            sSql = sSql & "IdProprietario=" & iUserWebID & ","
            sSql = sSql & "Volume=" & IDVolume & ","
            sSql = sSql & "Validita=" & 0 & ","
            sSql = sSql & "NumDoc='" & Apici(sNumDoc) & "',"
            sSql = sSql & "Riservato=" & GetSQLBool(False) & ","

            sSql = sSql & "campokey6='" & FormattaText(Apici(C2Str(vVettKey(6)))) & "',"
            sSql = sSql & "campokey7='" & FormattaText(Apici(C2Str(vVettKey(7)))) & "',"
            sSql = sSql & "campokey8='" & FormattaText(Apici(C2Str(vVettKey(8)))) & "',"
            sSql = sSql & "campokey9='" & FormattaText(Apici(C2Str(vVettKey(9)))) & "',"
            sSql = sSql & "Oggetto='" & FormattaText(Apici(C2Str(vVettKey(TC_TD_KEY5)))) & "',"
            sSql = sSql & "DataUltMod=" & GetSQLDate(Now) & ","
            sSql = sSql & "IdUteUltMod=" & iUserWebID
            ' Notes handed in as Nothing (a form without a notes box) leave the stored notes and schedule as they are.
            If vVettKey(TC_TD_FLAGDUPKEY) IsNot Nothing Then sSql = sSql & ",NoteDoc='" & Apici(C2Str(vVettKey(TC_TD_FLAGDUPKEY))) & "'"
            ' The WHERE clause limits the update to document IdProt, which is also the value
            ' returned on success.
            sSql = sSql & " WHERE ID = " & IdProt

            If Not oWsTurboDocs.WebService.ExecuteSql(oWsTurboDocs.auth, sDatabase, sSql, sErr) Then
                Err.Raise(1000, , sErr)
            End If

            'Elimino le chiavi Aaggiuntive
            sSql = "DELETE FROM DATI WHERE IdProt=" & IdProt
            ' DATI holds one row per document, and it is deleted and inserted again rather than
            ' updated, so a row exists afterwards even if none did before. The two statements are
            ' separate calls, so if the insert below fails the document is left with no DATI row.
            If Not oWsTurboDocs.WebService.ExecuteSql(oWsTurboDocs.auth, sDatabase, sSql, sErr) Then
                Err.Raise(1000, , sErr)
            End If
            sSql = "INSERT INTO DATI "
            sSql = sSql & "(IdProt"
            sSql = sSql & ",dato1"
            sSql = sSql & ",dato2"
            sSql = sSql & ",dato3"
            sSql = sSql & ",dato4"
            sSql = sSql & ",lista1"
            sSql = sSql & ",lista2"
            sSql = sSql & ",lista3)"
            sSql = sSql & " VALUES "

            sSql = sSql & "(" & IdProt & ""
            ' Only slots 1 to 4 of vVettDatiAgg and 1 to 3 of vVettList are read, and slot 0 of
            ' each is ignored. The arrays therefore need at least five and four elements
            ' respectively.
            sSql = sSql & ",'" & Apici(C2Str(vVettDatiAgg(1))) & "'"
            sSql = sSql & ",'" & Apici(C2Str(vVettDatiAgg(2))) & "'"
            sSql = sSql & ",'" & Apici(C2Str(vVettDatiAgg(3))) & "'"
            sSql = sSql & ",'" & Apici(C2Str(vVettDatiAgg(4))) & "'"
            sSql = sSql & ",'" & Apici(C2Str(vVettList(1))) & "'"
            sSql = sSql & ",'" & Apici(C2Str(vVettList(2))) & "'"
            sSql = sSql & ",'" & Apici(C2Str(vVettList(3))) & "')"
            If Not oWsTurboDocs.WebService.ExecuteSql(oWsTurboDocs.auth, sDatabase, sSql, sErr) Then
                Err.Raise(1000, , sErr)
            End If


            ' With bScadeziario True the stored files are kept. Otherwise both the attachment rows
            ' and the image row of the document are dropped.
            If Not bScadeziario Then
                sSql = "DELETE FROM Allegati_New WHERE IdDocumento=" & IdProt
                If Not oWsTurboDocs.WebService.ExecuteSql(oWsTurboDocs.auth, sDatabase, sSql, sErr) Then
                    Err.Raise(1000, , sErr)
                End If
                sSql = "DELETE FROM ArchivioImg WHERE IdDocumento=" & IdProt
                If Not oWsTurboDocs.WebService.ExecuteSql(oWsTurboDocs.auth, sDatabase, sSql, sErr) Then
                    Err.Raise(1000, , sErr)
                End If
            End If

            VariaDocumento = IdProt
            '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        Catch ex As Exception
            ' Errors raised with Err.Raise carry the service message in Err.Description, which is
            ' preferred. The exception message is used when that description is empty.
            If Err.Description <> "" Then
                sDescErr = Err.Description
            Else
                sDescErr = ex.Message
            End If
            VariaDocumento = 0
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Returns the ID of exactly one open volume (StatoVolume=0). With no type it asks for the
    ''' current volume, and with a type and bAttivo for the current volume of that type. With a type
    ''' and no bAttivo, any open volume of that type is accepted. Any service error yields -1.
    ''' </summary>
    Public Function GetVolumeAttivo(Optional ByVal sTipoVolume As String = "", Optional ByVal bAttivo As Boolean = False) As Integer
        Dim sError As String = ""
        Dim dttResult As DataTable = Nothing

        Dim oWsTurboDocs As Cls_WS_Client
        Try
            oWsTurboDocs = New Cls_WS_Client(sUrlService, sUserService, sPasswordService)
            Dim sSql As String = "SELECT ID FROM Volumi_New WHERE StatoVolume=0"
            If sTipoVolume <> "" Then
                If bAttivo Then
                    sSql += (" AND VolumeCorrente=" & GetSQLBool(True) & " AND  Tipo='" & Apici(sTipoVolume) & "'")
                Else
                    sSql += " AND  Tipo='" & Apici(sTipoVolume) & "'"
                End If
            Else
                sSql = sSql & " AND VolumeCorrente=" & GetSQLBool(True)
            End If
            ' Volumes are read from the ComuneTDOC database, not from sDatabase where the document
            ' tables live.
            If Not oWsTurboDocs.WebService.ExecuteSqlDataTable(oWsTurboDocs.auth, "ComuneTDOC", sSql, dttResult, sError) Then Err.Raise(1000, , sError)
            ' Zero matches and several matches both raise, and the Catch turns this into -1. For
            ' example, two open volumes of type X queried with bAttivo False give -1.
            If dttResult.Rows.Count <> 1 Then Err.Raise(1000, , sError)
            ' The ID column is converted implicitly to the Integer return type.
            Return dttResult.Rows(0).Item("ID")
        Catch Err As Exception
            Return -1
        Finally
            oWsTurboDocs = Nothing
        End Try

    End Function

    ''' <summary>
    ''' With bEliminaDaDb, the DOCUMENTI row is physically deleted first and the dependent rows are
    ''' then removed through EliminaDatiDocCollegati. Otherwise the row is only marked by setting
    ''' StatoDoc to CANCELLATO, and nothing else changes. Any raised step returns False; sDescErr is
    ''' not filled here.
    ''' </summary>
    Public Function EliminaDocumento(ByVal IdDoc As Integer, ByRef sUtenteWeb As String, ByRef sDescErr As String, Optional ByVal bEliminaDaDb As Boolean = False) As Boolean
        Dim sErr As String = ""
        Dim sSql As String
        Dim oWsTurboDocs As Cls_WS_Client
        Try

            oWsTurboDocs = New Cls_WS_Client(sUrlService, sUserService, sPasswordService)
            If bEliminaDaDb Then
                ' IdDoc is an Integer, so the IN list here holds a single ID.
                sSql = "DELETE FROM DOCUMENTI WHERE ID IN(" & IdDoc & ")"
                If Not oWsTurboDocs.WebService.ExecuteSql(oWsTurboDocs.auth, sDatabase, sSql, sErr) Then Err.Raise(1000, , sErr)
                EliminaDatiDocCollegati(IdDoc)
            Else
                ' CANCELLATO has the value 4, the same stored number as DocumentoEliminato.
                sSql = "UPDATE DOCUMENTI SET StatoDoc=" & StatoDocumento.CANCELLATO & " WHERE ID IN (" & IdDoc & ")"
                If Not oWsTurboDocs.WebService.ExecuteSql(oWsTurboDocs.auth, sDatabase, sSql, sErr) Then Err.Raise(1000, , sErr)
            End If

            Return True
        Catch Err As Exception
            Return False
        Finally
            oWsTurboDocs = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Removes the rows linked to one or more documents, given as a comma-separated ID list, from
    ''' DATI, ArchivioImg, Allegati_New and the TmpQualifica and Storico_Qualifica tables. Deletes
    ''' run one at a time. The first failure stops the rest, leaves the earlier deletions done and
    ''' returns False.
    ''' </summary>
    Public Function EliminaDatiDocCollegati(ByVal strIDInclude As String) As Boolean
        Dim sErr As String = ""
        Dim sSql As String
        Dim oWsTurboDocs As Cls_WS_Client
        Try
            ' Normalizing first means a malformed element raises before any delete runs. Only
            ' digits, signs and commas then reach the IN lists below.
            strIDInclude = NormalizzaListaID(strIDInclude)
            oWsTurboDocs = New Cls_WS_Client(sUrlService, sUserService, sPasswordService)
            'DAti
            sSql = "DELETE FROM DATI WHERE IDProt IN(" & strIDInclude & ")"
            If Not oWsTurboDocs.WebService.ExecuteSql(oWsTurboDocs.auth, sDatabase, sSql, sErr) Then Err.Raise(1000, , sErr)
            'ArchivioImg
            sSql = "DELETE FROM ArchivioImg WHERE IDDocumento IN(" & strIDInclude & ")"
            If Not oWsTurboDocs.WebService.ExecuteSql(oWsTurboDocs.auth, sDatabase, sSql, sErr) Then Err.Raise(1000, , sErr)
            'Allegati
            sSql = "DELETE FROM Allegati_New WHERE IDDocumento IN(" & strIDInclude & ")"
            If Not oWsTurboDocs.WebService.ExecuteSql(oWsTurboDocs.auth, sDatabase, sSql, sErr) Then Err.Raise(1000, , sErr)
            'Tabelle Descrittore
            'TmpQualifica
            sSql = "DELETE FROM TmpQualifica WHERE IDDoc IN(" & strIDInclude & ")"
            If Not oWsTurboDocs.WebService.ExecuteSql(oWsTurboDocs.auth, sDatabase, sSql, sErr) Then Err.Raise(1000, , sErr)
            sSql = "DELETE FROM TmpQualifica WHERE IDDoc IN(" & strIDInclude & ")"
            If Not oWsTurboDocs.WebService.ExecuteSql(oWsTurboDocs.auth, sDatabase, sSql, sErr) Then Err.Raise(1000, , sErr)

            'Storico_Qualifica_Dett
            sSql = "DELETE FROM Storico_Qualifica_Dett WHERE IDDoc IN(" & strIDInclude & ")"
            If Not oWsTurboDocs.WebService.ExecuteSql(oWsTurboDocs.auth, sDatabase, sSql, sErr) Then Err.Raise(1000, , sErr)
            'Storico_Qualifica_Img
            sSql = "DELETE FROM Storico_Qualifica_Img WHERE IDDocumento IN(" & strIDInclude & ")"
            If Not oWsTurboDocs.WebService.ExecuteSql(oWsTurboDocs.auth, sDatabase, sSql, sErr) Then Err.Raise(1000, , sErr)

            Return True
        Catch Err As Exception
            Return False
        Finally
            oWsTurboDocs = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Splits on commas, trims each part and parses it as a signed Long with invariant culture,
    ''' then joins the canonical forms back; for example ' 12, +7 ,003' becomes '12,7,3'. Nothing is
    ''' treated as an empty string. That, an empty part as in '1,,2', or any non-numeric part raises
    ''' error 1000, which the callers catch.
    ''' </summary>
    Private Function NormalizzaListaID(ByVal sLista As String) As String
        'Restituisce l'elenco di ID numerici separati da virgola
        Dim aParti() As String = If(sLista, "").Split(","c)
        Dim lId As Long
        For i As Integer = 0 To aParti.Length - 1
            If Not Long.TryParse(aParti(i).Trim(), Globalization.NumberStyles.AllowLeadingSign, Globalization.CultureInfo.InvariantCulture, lId) Then
                Err.Raise(1000, , "Elenco ID non valido")
            End If
            aParti(i) = lId.ToString(Globalization.CultureInfo.InvariantCulture)
        Next
        Return String.Join(",", aParti)
    End Function

    '---------------------------------------------------------------
    Private Function AddProtocolloIva(ByVal iIdCurDoc As Integer, ByVal sProtocollo As String) As Boolean
        Dim sErr As String = ""
        Dim sSql As String

        Dim oWsTurboDocs As Cls_WS_Client
        Try
            oWsTurboDocs = New Cls_WS_Client(sUrlService, sUserService, sPasswordService)

            If Not ExistProtocolloIVA(iIdCurDoc) Then
                sSql = " INSERT INTO Annotazioni(IDDoc,PaginaDoc,Tipo,Stato,Nome,Testo,"
                sSql += "PosTop,PosLeft,PosHeight,PosWidth"
                sSql += ",IDCategoria,Carattere,"
                sSql += "Allarm, DataAllarm, OraAllarm"
                sSql += ",Lock,PasswordLock"
                sSql += ",IdUteUltMod,DataUltMod) "

                sSql += " VALUES("
                sSql += iIdCurDoc & ","
                sSql += "1,'PROTOCOLLO IVA',"
                sSql += "0,'" & Apici(sProtocollo) & "','',"
                sSql += "25,25,60,150,"
                sSql += "0,'',"
                sSql += GetSQLBool(False) & ",'','',"
                sSql += GetSQLBool(False) & ",'',"
                sSql += iUserWebID & "," & GetSQLDate(Now) & ")"
                ' Values follow the column list above one for one, so adding a column means adding
                ' its value at the same position.
                If Not oWsTurboDocs.WebService.ExecuteSql(oWsTurboDocs.auth, sDatabase, sSql, sErr) Then Err.Raise(1000, , sErr)

            End If

            Return True
            '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        Catch Err As Exception
            Return False
        Finally
            oWsTurboDocs = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Counts the document's 'PROTOCOLLO IVA' annotations and returns True only for a count of at
    ''' least one. A count of zero, an empty result or a service error all raise inside the Try and
    ''' return False, so False does not tell an absent annotation from a failed check.
    ''' </summary>
    Public Function ExistProtocolloIVA(ByVal iIdCurDoc As Integer) As Boolean
        Dim objData As DataTable = Nothing
        Dim objRow As DataRow = Nothing
        Dim sError As String = ""
        Dim oWsTurboDocs As Cls_WS_Client
        Try
            oWsTurboDocs = New Cls_WS_Client(sUrlService, sUserService, sPasswordService)

            Dim sSql As String = "SELECT COUNT(ID) AS NUMANNOTAZIONI FROM Annotazioni WHERE IDDoc=" & iIdCurDoc & " AND Tipo='PROTOCOLLO IVA'"
            If Not oWsTurboDocs.WebService.ExecuteSqlDataTable(oWsTurboDocs.auth, sDatabase, sSql, objData, sError) Then
                Err.Raise(1000, , sError)
            End If
            If objData.Rows.Count > 0 Then
                If objData.Rows(0)("NUMANNOTAZIONI") < 1 Then
                    Err.Raise(1000)
                End If
            Else
                Err.Raise(1000)
            End If
            Return True
        Catch ex As Exception
            Return False
        Finally
            oWsTurboDocs = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the document's attachment file names joined with '|', e.g. rows 'a.pdf', '' and
    ''' 'b.doc' give 'a.pdf|b.doc'. An empty string means either no attachments or an error, and
    ''' only the error case sets sErr.
    ''' </summary>
    Public Function GetAllegati(ByVal IdDoc As Long, ByRef sErr As String) As String
        Dim objData As DataTable = Nothing
        Dim objRow As DataRow = Nothing

        Dim strReturn As String
        Dim sError As String = ""
        Dim oWsTurboDocs As Cls_WS_Client
        Try
            strReturn = ""
            oWsTurboDocs = New Cls_WS_Client(sUrlService, sUserService, sPasswordService)

            Dim sSql As String = "SELECT NomeFile FROM Allegati_New WHERE IDDocumento=" & IdDoc
            If Not oWsTurboDocs.WebService.ExecuteSqlDataTable(oWsTurboDocs.auth, sDatabase, sSql, objData, sError) Then
                Err.Raise(1000, , sError)
            End If

            For Each objRow In objData.Rows
                ' Empty names are skipped, so no empty segment appears between separators.
                If objRow("NomeFile") <> "" Then
                    strReturn = strReturn & objRow("NomeFile") & "|"
                End If
            Next
            'Elimino lultimo delimtaore
            If strReturn.Length > 0 Then
                strReturn = Left(strReturn, Len(strReturn) - 1)
            End If
        Catch ex As Exception
            sErr = ex.Message
            strReturn = ""
        Finally
            oWsTurboDocs = Nothing
        End Try
        Return strReturn
    End Function

    ''' <summary>
    ''' Proposes the next document ID as the current MAX(ID) plus one, 1 when the query returns no
    ''' row, and -1 on any failure. The value is only computed; no row is reserved for it.
    ''' </summary>
    Private Function GetIDDocumento() As Integer
        Dim bRet As Boolean
        Dim sError As String = ""
        Dim objData As DataTable = Nothing
        Dim oWsTurboDocs As Cls_WS_Client
        Dim dblCodNotaCar As Double
        Try
            oWsTurboDocs = New Cls_WS_Client(sUrlService, sUserService, sPasswordService)
            Dim sSql As String = "SELECT MAX(ID) AS MAXID FROM DOCUMENTI"
            If Not oWsTurboDocs.WebService.ExecuteSqlDataTable(oWsTurboDocs.auth, sDatabase, sSql, objData, sError) Then
                Err.Raise(1000, , sError)
            End If
            If objData.Rows.Count > 0 Then
                GetIDDocumento = C2Lng(objData.Rows(0)("MAXID")) + 1
            Else
                GetIDDocumento = 1
            End If
        Catch Err As Exception
            GetIDDocumento = -1
        Finally
            oWsTurboDocs = Nothing
        End Try
    End Function

    '---------------------------------------------------------------------------------
    Public Function UploadFile(ByVal sNomeFile As String, ByRef IDDocumento As Long, ByRef objFile() As Byte, ByRef bIsAllegato As Boolean, ByRef sDescError As String) As Boolean
        Dim sError As String = ""
        Dim sDirectoryDest As String
        Dim sSql As String
        Dim sAllegato As String
        Dim objStreamFile As IO.Stream
        Dim chrFile As Char()
        Dim oWsTurboDocs As Cls_WS_Client
        Dim aValori(2) As Object
        Dim aCampi(2) As String

        Try

            oWsTurboDocs = New Cls_WS_Client(sUrlService, sUserService, sPasswordService)
            'Tabella di destinazione
            If bIsAllegato Then
                sDirectoryDest = "Allegati_New"
            Else
                sDirectoryDest = "ArchivioImg"
            End If

            'Cancello l'immagine gia' associata al documento
            If Not bIsAllegato Then
                sSql = "DELETE " & sDirectoryDest & " WHERE IDDocumento=" & IDDocumento
                If Not oWsTurboDocs.WebService.ExecuteSql(oWsTurboDocs.auth, sDatabase, sSql, sError) Then Err.Raise(1000, , sError)
            End If


            'oggetto da inserire in DB 
            aCampi(0) = "IDDocumento"
            aCampi(1) = "NomeFile"
            aCampi(2) = "FileASCII"

            aValori(0) = IDDocumento
            aValori(1) = sNomeFile
            aValori(2) = objFile

            If Not oWsTurboDocs.WebService.InsertRowIntoTable(oWsTurboDocs.auth, sDatabase, sDirectoryDest, aCampi, aValori, sError) Then Err.Raise(1000, , sError)

            'Aggiorno la Tavola dei Documenti
            If Not bIsAllegato Then
                ' This runs only after the insert succeeded, since a failed insert raises first
                ' and skips it.
                sSql = "UPDATE Documenti SET NomeFileImg='" & Apici(sNomeFile) & "' WHERE ID=" & IDDocumento
                If Not oWsTurboDocs.WebService.ExecuteSql(oWsTurboDocs.auth, sDatabase, sSql, sError) Then Err.Raise(1000, , sError)
            End If
            Return True
        Catch ex2 As UnauthorizedAccessException
            ' Permission errors get a prefixed message; every other exception passes its message
            ' unchanged.
            sDescError = "Errore impossibile creare il file. Error: " & ex2.Message.ToString
            Return False
        Catch ex As Exception
            sDescError = ex.Message.ToString
            Return False
        Finally
            oWsTurboDocs = Nothing
        End Try
    End Function

End Class
