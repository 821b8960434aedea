Imports System.Web.UI
Imports System.Web
Imports System.Web.HttpContext
Imports System.Web.Security
Imports System.Web.UI.Control
Imports System.Data.SqlClient
Imports System
Imports System.Data
Imports System.Xml.XPath
Imports System.IO


Partial Public Class ClsTurboDoc


    Private Const TC_TD_STORICO As Integer = 23
    Private Const TC_TD_FLAGDUPKEY As Integer = 11

#Region "Parte comune"
    ''' <summary>
    ''' Carica tutte le informazioni su un documento indipendentemente dal tipo di documento.
    ''' </summary>
    ''' <param name="iIDDocumento">ID del Documento</param>
    ''' <param name="DsRis">Dataset con le informazioni generali del documento.</param>
    Public Function GetInfoDocumento(ByVal iIDDocumento As Integer, ByRef DsRis As DataSet, SelDoc As String) As Boolean
        Dim Cls As Cls_WS_Client = Nothing
        Dim SQL, Sel As String
        Dim sErr As String = ""

        Try

            Sel = " D.id=" & CStr(iIDDocumento) & " "
            Dim bFattura As Boolean = True
            ' bFattura stays True only if every "|"-separated entry is one of the two invoice
            ' types. An empty SelDoc splits into one "" entry and selects the standard column
            ' list.
            For i As Integer = 0 To SelDoc.Split("|").GetUpperBound(0)
                If SelDoc.Split("|").GetValue(i) <> FATTURA_ACQUISTO And SelDoc.Split("|").GetValue(i) <> FATTURA_VENDITA Then
                    bFattura = False
                    Exit For
                End If
            Next
            Dim CONST_SCAMPI_ As String
            ' Both lists select the same columns in a different order. Code reading the result by
            ' position must allow for whichever list was used.
            If bFattura Then CONST_SCAMPI_ = CONST_SCAMPI_F Else CONST_SCAMPI_ = CONST_SCAMPI

            SQL = "SELECT DISTINCT " & CONST_SCAMPI_ _
                & " FROM Documenti D LEFT JOIN Dati ON D.id = Dati.idProt "
            'per modifica numerazione personalizzata
            SQL += "INNER JOIN ComuneTDOC.dbo.TDocumenti as TD on TD.TipoDoc= D.TipoDoc "
            'introdotta tabella Allegati
            SQL += "LEFT JOIN Allegati_New AS A ON D.id = A.IdDocumento "
            SQL += "LEFT JOIN ArchivioImg AS I ON D.id = I.IdDocumento "
            SQL += "LEFT JOIN Dati AS DA ON D.id = DA.IdProt"
            SQL &= IIf(Len(Sel) > 0, " WHERE " & Sel, "")

            SQL &= " Group By D.id, D.TipoDoc, D.StatoDoc, D.NumProt, D.DataProt, D.NumDoc "
            SQL &= " ,D.DataDoc, " _
            & " D.campokey1,D.campokey2,D.campokey3,D.campokey4,D.campokey5, " _
            & " D.campokey6, D.campokey7, D.campokey8, D.campokey9, D.Oggetto, " _
            & " DA.dato1, DA.dato2, DA.dato3, DA.dato4, DA.lista1, DA.lista2, DA.lista3,D.NomeFileImg,cast(D.NoteDoc AS nvarchar(MAX)) "


            'apro il Web Service Turbodoc
            Cls = New Cls_WS_Client(sUrlService, sUserService, sPasswordService)


            'eseguo la query
            If Not Cls.WebService.ExecuteSqlDataSet(Cls.auth, sDatabase, SQL, DsRis, sErr) Then
                ' The service error text is raised only to reach the Catch. The caller receives
                ' just False, without the message.
                Err.Raise(1000, , sErr)
            End If

            GetInfoDocumento = True

        Catch ex As Exception

            GetInfoDocumento = False

        Finally
            Cls = Nothing
        End Try


    End Function

    Private Function CUserDate(ByVal vEspr As Object) As Date
        If IsDate(vEspr) Then
            Return CDate(vEspr)
        Else
            ' A value that is not a date gives the current time instead of an error.
            Return Now
        End If
    End Function

    ''' <summary>
    ''' Verifica che il numero di upload non sia già stato raggiunto.
    ''' Genera un eccezione nel caso in cui, durante l'esecuzione della verifica, si siano verificati degli errori 
    ''' </summary>
    ''' <param name="sUser">Utente Web</param>
    ''' <param name="sDError">Descrizione errore</param>
    ''' <returns>Esito della verifica</returns>
    Public Function LimiteSuperato(ByVal sUser As String, ByRef sDError As String) As Boolean
        Dim Cls As Cls_WS_Client
        Dim SQL As String
        Dim dsRis As DataSet = Nothing
        Dim dsOra As DataSet = Nothing
        Dim dtRighe As DataTable = Nothing
        Dim dtOra As DataTable = Nothing
        Dim sErr As String = ""

        SQL = ""



        Try
            LimiteSuperato = False

            'apro il Web Service Turbodoc
            Cls = New Cls_WS_Client(sUrlService, sUserService, sPasswordService)


            '********************************'
            '   Verifico il limite Massimo
            '********************************'
            SQL = " SELECT MaxUpload, LimitaUpload FROM DirittiWeb WHERE Utente = '" & Replace(sUser, "'", "''") & "' AND LimitaUpload <> 0"

            'eseguo la query
            If Not Cls.WebService.ExecuteSqlDataSet(Cls.auth, "ComuneTDoc", SQL, dsRis, sErr) Then
                Err.Raise(1000, , sErr)
            End If

            'prendo la tabella contenente i dati sull'upload degli utenti
            dtRighe = dsRis.Tables(0)

            'eseguo un' iterazione per ogni utente con limitazione dell'upload
            For Each rowRighe1 As Object In dtRighe.Rows

                ' Column 1 is LimitaUpload and column 0 is MaxUpload, matching the SELECT order
                ' above.
                If C2Bool(rowRighe1(1)) <> 0 Then

                    '********************************'
                    '  Verifico il progressivo uplod
                    '********************************'
                    SQL = " SELECT DISTINCT REPLACE(CONVERT(VARCHAR,DataOra,3),'/','/') AS Date, Count(IdDoc) as NumUpload"
                    SQL &= " FROM LogWeb "

                    SQL &= " WHERE Utente = '" & Replace(sUser, "'", "''") & "' AND Tipo ='UPLOAD' AND " _
                    & " REPLACE(CONVERT(VARCHAR,DataOra,3),'/','/') = '" & Now.ToString("dd'/'MM'/'yy") & "' "
                    SQL &= " GROUP BY REPLACE(CONVERT(VARCHAR,DataOra,3),'/','/')"

                    'eseguo la query
                    If Not Cls.WebService.ExecuteSqlDataSet(Cls.auth, "ComuneTDoc", SQL, dsOra, sErr) Then
                        Err.Raise(1000, , sErr)
                    End If

                    dtOra = dsOra.Tables(0)
                    For Each rowOra2 As Object In dtOra.Rows
                        ' Reaching the limit counts as exceeded. With MaxUpload 10, the tenth
                        ' upload of the day blocks the next one. Once set to True, a later row
                        ' never resets the result.
                        If rowOra2(1) >= rowRighe1(0) Then
                            LimiteSuperato = True
                        End If
                    Next rowOra2

                End If

            Next rowRighe1

        Catch ex As Exception

            ' Errors are not passed to the caller. The result is False (not exceeded) and the
            ' message goes into sDError.
            LimiteSuperato = False
            sDError = "Riscontrato errore: " & ex.Message
        Finally
            Cls = Nothing
        End Try
    End Function

#End Region

#Region " Gestione Immagini "
    Public Function GetDocumentDB(ByRef IDDocumento As Long, ByRef sNomeFile As String, ByRef Photo() As Byte, ByRef bIsAllegato As Boolean, ByRef lErr As String, Optional ByRef IDAllegato As Integer = 0) As Boolean
        'Ritorna lo stream dell'immagine del documento 
        'individuato da un ID del Documento, oppure da IDDocumento e IDAllegato
        '-----------------------------------
        'IN
        ' IDDocumento: ID del documento
        'OUT
        ' Photo: Ritorna l'array contenente 
        '        lo stream dell'immagine del documento.
        'IN
        ' bIsAllegato: se True ricerca in Allegati_New, se False in ArchivioImg
        '------------------------------------
        ' GESTIONE ALLEGATI
        'RET
        ' GetDocumentDB: True se l'immagine è stata recuperata con successo.
        '----------------------------------------
        Dim Cls As Cls_WS_Client
        Dim SQL As String
        Dim dtb As DataTable = Nothing
        Dim drw As DataRow = Nothing
        Dim sErr As String = ""
        Dim sWhere As String = ""


        'Nome della tabella
        Dim sTable As String = ""

        Try
            GetDocumentDB = False

            If bIsAllegato Then 'recupero in base al file allegato
                sTable = "Allegati_New"
                sWhere = " AND ID = " & IDAllegato
            Else 'recupero in base all'ID
                ' For the main image the name is cleared, so the caller receives the name stored
                ' in the row.
                sNomeFile = ""
                sTable = "ArchivioImg"
                sWhere = ""
            End If

            ' For an attachment, the row is matched by document ID and file name.
            SQL = "SELECT NomeFile,FileASCII FROM  " & sTable & " WHERE IDDocumento=" & IDDocumento & IIf(bIsAllegato, " AND NomeFile = '" & Replace(sNomeFile, "'", "''") & "'", "")

            'apro il Web Service Turbodoc
            Cls = New Cls_WS_Client(sUrlService, sUserService, sPasswordService)



            'eseguo la query per ottenere lo stream binario dell'immagine
            If Not Cls.WebService.ExecuteSqlDataTable(Cls.auth, sDatabase, SQL, dtb, sErr) Then
                Err.Raise(1000, , sErr)
            End If

            ' Only the first matching row is used.
            If dtb.Rows.Count > 0 Then
                drw = dtb.Rows(0)
                sNomeFile = drw("NomeFile")
                Photo = drw("FileASCII")
            End If
            ' If no row is found, Photo keeps the value the caller passed in.
            If Photo Is Nothing Then
                lErr = "Documento non trovato in " & sTable
                ' Exit Try skips setting True, and the Finally block still runs.
                Exit Try
            End If

            GetDocumentDB = True
        Catch ex As Exception
            lErr = ex.Message
        Finally
            Cls = Nothing
        End Try
    End Function

#End Region


#Region "INSERIMENTO DELL'OGGETTO SU DATABASE"


    ''' <summary>inserisce un nuovo Documento</summary>
    ''' <param name="sTipoDocumento">string</param>
    ''' <param name="iStatoDocumento">Integer</param>
    ''' <param name="sNumDoc">String</param>
    ''' <param name="sDataDoc">String</param>
    ''' <param name="vVettKey">String()</param>
    ''' <param name="vVettDatiAgg">String()</param>
    ''' <param name="vVettList">String()</param>
    ''' <param name="sDescErr">String</param>
    ''' <returns>Integer</returns>
    Public Function InserisciDocumento(ByRef sTipoDocumento As String, _
                            ByVal iStatoDocumento As StatoDocumento, ByRef sNumDoc As String, _
                            ByRef sDataDoc As String, ByRef vVettKey() As String, _
                            ByRef vVettDatiAgg() As String, ByRef vVettList() As String, _
                            ByRef sDescErr As String) As Integer
        Dim Cls As Cls_WS_Client
        Dim IDDocumento As Integer
        Dim SQL As String
        Dim i As Integer
        Dim sErr As String = ""
        Dim vero_ente As String = ""
        Dim DataProtocollo As String = ""
        Dim bSaveStorico As Boolean
        'controllo se bisogna chiamare wnd_AddProtocolloIva dopo l'inserimento
        Dim sTipoDocAllegato As String, sNumero As String = "", sProtocollo As String = ""
        Dim NumProtocollo As Object = Nothing
        Dim sProtoIVA As String = ""
        Dim vero_analogico As Boolean
        Dim dtmAllegato As Date = Nothing
        Dim Volume As Integer, NumProt As Integer

        Try
            ' Position TC_TD_STORICO of oInfoDocument decides whether the insert is logged with
            ' AggiornaStorico.
            bSaveStorico = oInfoDocument(TC_TD_STORICO)
            'apro il Web Service Turbodoc
            Cls = New Cls_WS_Client(sUrlService, sUserService, sPasswordService)
            InserisciDocumento = -1
            If IsDate(sDataDoc) Then dtmAllegato = CDate(sDataDoc)
            'conversione dei campi chiave in date per evitare ambiguità
            For i = 0 To UBound(vVettKey)
                If IsDate(vVettKey(i)) Then
                    vVettKey(i) = GetSQLDate(vVettKey(i))
                End If
            Next
            'recupero il numero di protocollo
            NumProt = GetNumProtocollo(sTipoDocumento)


            'Recupero la data di protocollazione
            GetInfoProtocollo(sTipoDocumento, vero_analogico, sProtoIVA, DataProtocollo)


            'recupero l'ID del documento
            IDDocumento = GetIDDocumento()
            ' Err.Raise jumps to the Catch, so a missing ID makes the function return 0.
            If IDDocumento = -1 Then
                'se non è possibile ottenere un ID, c'è qualcosa 
                'd'anomale, abortisco!!!
                Err.Raise(1002, vbNullString, "Errore nell'assegnazione dell'ID del Documento")

            End If

            'nome file del documento
            Dim sGUID As String = ""

            'recupero il volume
            Volume = GetVolumeAttivo("", False)
            If Volume = -1 Then Err.Raise(1000, , "Impossibile reperire le informazioni relative al volume per il salvataggio del documento")


            ' The column list and the VALUES list below must stay in the same order and the same
            ' count. DataDoc is the only optional pair: its column and its value are both added
            ' only when sDataDoc is a date.
            SQL = "INSERT INTO DOCUMENTI("

            SQL &= "ID,"

            SQL &= "TipoDoc,"

            SQL &= "StatoDoc,"

            SQL &= "TipoProt,"
            SQL &= "NumProt,"
            SQL &= "DataProt,"

            If IsDate(sDataDoc) Then
                SQL &= "DataDoc,"
            End If

            SQL &= "campokey1,"

            SQL &= "campokey2,"

            SQL &= "campokey3,"

            SQL &= "campokey4,"

            SQL &= "campokey5,"

            SQL &= "IdProprietario,"

            SQL &= "Volume,"

            SQL &= "Validita,"

            SQL &= "NumDoc,"

            SQL &= "Riservato,"

            SQL &= "campokey6,"

            SQL &= "campokey7,"

            SQL &= "campokey8,"

            SQL &= "campokey9,"

            SQL &= "Oggetto,"

            SQL &= "DataCreaz,"

            SQL &= "IdUteCreaz,"

            SQL &= "DataUltMod,"

            SQL &= "IdUteUltMod,"

            SQL &= "NomeFileImg,"

            SQL &= "NoteDoc"

            SQL &= ") "

            SQL &= " VALUES ("

            'id documento

            SQL &= "" & IDDocumento & ","

            'tipodocumento

            SQL &= "'" & Apici(sTipoDocumento) & "',"

            'statodocumento

            SQL &= "" & iStatoDocumento & ","

            'tipo protocollo ("" per documenti non protocollati)
            SQL &= "'" & Apici(sProtoIVA) & "',"

            'numero protocollo (0 per documenti non protocollati)
            SQL &= NumProt & ","

            'data protocollo (null per documenti non protocollati)
            SQL &= GetSQLDate(DataProtocollo) & ","

            'data allegato
            If IsDate(sDataDoc) Then
                SQL &= GetSQLDate(sDataDoc) & ","
            End If

            'campo chiave 1
            SQL &= "'" & FormattaText(Apici(C2Str(vVettKey(1)))) & "',"

            'campo chiave 2
            SQL &= "'" & FormattaText(Apici(C2Str(vVettKey(2)))) & "',"

            'campo chiave 3
            SQL &= "'" & FormattaText(Apici(C2Str(vVettKey(3)))) & "',"

            'campo chiave 4
            SQL &= "'" & FormattaText(Apici(C2Str(vVettKey(4)))) & "',"

            'campo chiave 5
            SQL &= "'" & FormattaText(Apici(C2Str(vVettKey(5)))) & "',"

            'Proprietario ??
            SQL &= "" & iUserWebID & ","

            'Volume di appartenenza
            SQL &= "" & Volume & ","

            'Validita
            SQL &= "0,"

            'numero allegato
            SQL &= "'" & Apici(sNumDoc) & "',"

            'Riservato ??
            SQL &= "" & GetSQLBool(False) & ","

            'campo chiave 6
            SQL &= "'" & FormattaText(Apici(C2Str(vVettKey(6)))) & "',"

            'campo chiave 7
            SQL &= "'" & FormattaText(Apici(C2Str(vVettKey(7)))) & "',"

            'campo chiave 8
            SQL &= "'" & FormattaText(Apici(C2Str(vVettKey(8)))) & "',"

            'campo chiave 9
            SQL &= "'" & FormattaText(Apici(C2Str(vVettKey(9)))) & "',"

            'oggetto
            SQL &= "'" & FormattaText(Apici(C2Str(vVettKey(TC_TD_KEY5)))) & "',"

            'data di creazione del documento
            SQL &= "" & GetSQLDate(Now) & ","

            'ID utente di creazione del documento
            SQL &= "" & iUserWebID & ","

            'data ultima modifica
            SQL &= "" & GetSQLDate(Now) & ","

            'utente di ultima modifica
            SQL &= "" & iUserWebID & ","

            'nome file del documento
            SQL &= "'" & Apici(sGUID) & "',"

            'note del documento
            SQL &= "'" & FormattaText(Apici(C2Str(vVettKey(TC_TD_FLAGDUPKEY)))) & "'"
            SQL &= ") "

            'eseguo la query
            If Not Cls.WebService.ExecuteSql(Cls.auth, sDatabase, SQL, sErr) Then
                Err.Raise(1000, , sErr)
            End If
            ' The history entry is written only after the DOCUMENTI insert has succeeded.
            If bSaveStorico Then
                'registro gli eventi svolti nella tabella Storico
                AggiornaStorico(1, IDDocumento, -1)
            End If


            ' Any existing DATI row for this ID is removed first, so the document ends up with
            ' exactly one row of extra data.
            SQL = "DELETE FROM DATI WHERE IdProt=" & IDDocumento

            'eseguo la query
            If Not Cls.WebService.ExecuteSql(Cls.auth, sDatabase, SQL, sErr) Then
                Err.Raise(1000, , sErr)
            End If

            SQL = "INSERT INTO DATI "
            SQL &= "(IdProt"
            SQL &= ",dato1"
            SQL &= ",dato2"
            SQL &= ",dato3"
            SQL &= ",dato4"
            SQL &= ",lista1"
            SQL &= ",lista2"
            SQL &= ",lista3)"
            SQL &= " VALUES "
            SQL &= "(" & IDDocumento & ""
            ' The extra data arrays are read from index 1: vVettDatiAgg needs indexes 1 to 4 and
            ' vVettList needs 1 to 3. Index 0 is ignored.
            SQL &= ",'" & Apici(C2Str(vVettDatiAgg(1))) & "'"
            SQL &= ",'" & Apici(C2Str(vVettDatiAgg(2))) & "'"
            SQL &= ",'" & Apici(C2Str(vVettDatiAgg(3))) & "'"
            SQL &= ",'" & Apici(C2Str(vVettDatiAgg(4))) & "'"
            SQL &= ",'" & Apici(C2Str(vVettList(1))) & "'"
            SQL &= ",'" & Apici(C2Str(vVettList(2))) & "'"
            SQL &= ",'" & Apici(C2Str(vVettList(3))) & "')"
            'eseguo la query
            If Not Cls.WebService.ExecuteSql(Cls.auth, sDatabase, SQL, sErr) Then
                Err.Raise(1000, , sErr)
            End If




            'inserimento su database ok, proseguo..

            If UCase(sTipoDocumento) = UCase(FATTURA_VENDITA) Or UCase(sTipoDocumento) = UCase(FATTURA_ACQUISTO) Then
                'Caricamento in automatico del protocollo IVA
                sProtocollo = ""
                sNumero = C2Str(vVettKey(3))
                ' The VAT protocol is key field 3 from its fifth character on. For example,
                ' "ABCD123" gives "123". A value of four characters or fewer gives "", and then no
                ' protocol is added.
                If sNumero <> "" Then sProtocollo = Mid(sNumero, 5)

                If sProtocollo <> "" Then
                    'aggiungo il protocollo IVA
                    AddProtocolloIva(IDDocumento, sProtocollo)
                End If
            End If
            '-----------------------------
            'Ritorno l'ID del Documento
            '-----------------------------
            InserisciDocumento = IDDocumento

        Catch ex As Exception
            sDescErr = Err.Description
            ' On any error the result is 0. On success it is the new document ID.
            InserisciDocumento = 0
        Finally
            Cls = Nothing
        End Try



    End Function

#End Region

  
End Class
