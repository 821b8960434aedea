Imports System.Data
Imports System.Data.OleDb
Imports TurboDocWebSite.ModUtility
Imports TurboDocWebSite.Sistema
Imports Microsoft.VisualBasic.FileIO.FileSystem


Partial Public Class ClsTurboDoc
#Region "Variabili Private"
#End Region
#Region "Proprieta"
#End Region
#Region "Enumeratori"


    ''' <summary>
    ''' Values are not contiguous and include negatives (DocumentoFascicolato -2, DocumentoWeb -1).
    ''' CANCELLATO shares 4 with DocumentoEliminato, so a document soft-deleted by EliminaDocumento
    ''' carries the same stored number as DocumentoEliminato. VariaDocumento writes the chosen
    ''' member's number straight into DOCUMENTI.StatoDoc.
    ''' </summary>
    Public Enum StatoDocumento
        DocumentoNuovo = 0
        DocumentoParcheggiato = 1
        DocumentoFascicolato = -2
        DocumentoArchiviato = 3
        DocumentoEliminato = 4
        DocumentoSospeso = 5
        DocumentoQualificato = 6
        DocumentoArchiviatoKing = 7
        DocumentoImportato = 8
        DocumentoParcheggiatoWeb = 9
        DocumentoParcheggiatoWebInc = 2
        DocumentoWeb = -1
        CANCELLATO = 4
    End Enum

    ''' <summary>AggiornaStorico's form state (2: edit) and AddStorico's operation (2: update).</summary>
    Public Enum StatoDoc
        VARIAZIONE = 2
        IMPOSTATO = 2
    End Enum

    Public Enum StatoDocUffUteTab
        StatoAttivo = 1
        StatoSospeso = 2
        StatoEliminato = 3
    End Enum

    Public Enum TipoCampoTDoc As Integer
        Null = -1
        Testo = 0
        Data = 1
        Numerico = 2
        Combo = 3
        IntervalloNumeri = 4
        IntervalloDate = 5
        IntervalloCaratteri = 6
        CodiceTabella = 7
        CodiceLista = 8
    End Enum
#End Region
#Region "Funzioni/Sub Pubbliche"
    ''' <summary>
    ''' Searches customers ('C': table Clienti, code CodCli) or suppliers ('F': table Fornito, code
    ''' CodFor). It returns at most 15 non-annulled rows ordered by name, aliased to Codice,
    ''' Denominazione and Piva so both cases have the same shape. A non-empty sTrova must occur
    ''' anywhere in Denom. Any other sCliFor leaves the query text empty and still sends it to the
    ''' service.
    ''' </summary>
    Public Function GetCliFor(ByVal sCliFor As String, ByVal sTrova As String, ByRef Risultato As DataSet, ByRef sErr As String) As Boolean
        Dim cWIP As Cls_WS_Client
        Dim sSql As String = ""
        Dim sMsgErrore As String = ""
        Dim ds As DataSet = Nothing
        Try
            cWIP = New Cls_WS_Client(sUrlService, sUserService, sPasswordService)

            If sCliFor = "C" Then
                sSql = "SELECT TOP 15 CodCli AS Codice,Denom AS Denominazione, Piva"
                sSql = sSql & " FROM Clienti "
                sSql = sSql & " WHERE " & "FlagAnnullo=0 "
                If sTrova <> "" Then
                    sSql = sSql & " AND Denom LIKE '%" & ModUtility.Apici(sTrova) & "%'"
                End If
                sSql = sSql & " ORDER BY Denom"
            ElseIf sCliFor = "F" Then
                sSql = "SELECT TOP 15 CodFor AS Codice,Denom AS Denominazione, Piva "
                sSql = sSql & " FROM Fornito "
                sSql = sSql & " WHERE " & "FlagAnnullo=0"
                If sTrova <> "" Then
                    sSql = sSql & " AND Denom LIKE '%" & ModUtility.Apici(sTrova) & "%'"
                End If
                sSql = sSql & " ORDER BY Denom"
            End If

            If Not cWIP.WebService.ExecuteSqlDataSet(cWIP.auth, sDatabase, sSql, ds, sMsgErrore) Then
                Err.Raise(1000, , sMsgErrore)
            End If

            Risultato = ds
            Return True
        Catch ex As Exception
            Risultato = Nothing
            sErr = ex.Message
            Return False
        Finally
            cWIP = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Loads a list's definition, turns its query into a top-15 search and runs it against the
    ''' database where the list lives. The definition row is read by column position: 3 is the
    ''' stored SQL, 5 is TipoList and 7 is InComune, which selects ComuneTDoc instead of sDatabase.
    ''' Because of the INNER JOIN, a list with no ListOrders row yields no rows and fails. sOrdine
    ''' is inserted as the column searched.
    ''' </summary>
    Public Function GetList(ByVal nLista As Long, ByVal sTrova As String, ByVal sOrdine As String, ByRef Risultato As DataSet, ByRef sErr As String) As Boolean

        'TESTATA
        Dim cWIP As Cls_WS_Client
        Dim sSql As String = ""
        Dim sMsgErrore As String = ""
        Dim dtQuery As DataTable = Nothing
        Dim rsQuery As DataRow = Nothing
        Dim dsDati As DataSet = Nothing
        Dim bTabellaComune As Boolean
        Dim bInComune As Boolean
        Dim sClausolaFROM As String = ""
        Try
            cWIP = New Cls_WS_Client(sUrlService, sUserService, sPasswordService)
            'prelevo query per numero lista passato
            sSql = "SELECT Lists.ID,Lists.Caption,Lists.RetNumber,Lists.SQL,Lists.StatoList,Lists.TipoList, Lists.IsSQL,Lists.InComune,"
            sSql = sSql & " Lists.Type,Lists.Standard,Lists.LayoutID,"
            sSql = sSql & "ListOrders.ListID,ListOrders.Caption AS CaptionListOrders ,ListOrders.Type,ListOrders.SQLOrder,"
            sSql = sSql & " Lists.AttivaWeb, Lists.NomeTab "
            sSql = sSql & " FROM Lists INNER JOIN ListOrders ON Lists.ID=ListOrders.ListID "
            sSql = sSql & " WHERE Lists.ID=" & nLista
            sSql = sSql & " ORDER BY Lists.Caption"
            'recupero query di selezione dati 
            If Not cWIP.WebService.ExecuteSqlDataTable(cWIP.auth, sDatabase, sSql, dtQuery, sMsgErrore) Then
                Err.Raise(1000, , sMsgErrore)
            End If
            If dtQuery.Rows.Count < 1 Then
                Err.Raise(1000, , "")
            End If
            rsQuery = dtQuery.Rows(0)
            ' 'K' in TipoList, in any case, switches to reading the table named in the definition
            ' column at TC_TD_TAB0 directly. The search filter is then added with a plain WHERE.
            bTabellaComune = IIf(UCase(rsQuery(5)) = "K", True, False)
            'Verifico se la lista si trova nel database comune
            bInComune = C2Bool(rsQuery(7))
            sClausolaFROM = GetClausolaFROMQuery(rsQuery(3))
            sSql = rsQuery(3)
            If bTabellaComune Then
                sSql = "SELECT TOP 15 * FROM " & rsQuery(TC_TD_TAB0).ToString
                If sTrova <> "" Then
                    sSql = sSql & " WHERE " & sOrdine & " LIKE '%" & ModUtility.Apici(sTrova) & "%' "
                End If
            Else
                ' The stored query is rewritten from its first SELECT onward; for example 'select
                ' Codice, Descr FROM T' becomes 'SELECT TOP 15  Codice, Descr FROM T'. Any text
                ' before that SELECT is dropped.
                sSql = "SELECT TOP 15 " & Mid(sSql, InStr(sSql, "SELECT", vbTextCompare) + 6)
                If sTrova <> "" Then
                    ' AggiungiFiltroQuery ANDs the search onto any existing WHERE instead of
                    ' appending a second WHERE.
                    sSql = AggiungiFiltroQuery(sSql, sOrdine & " LIKE '%" & ModUtility.Apici(sTrova) & "%'")
                End If
            End If
            If bInComune Then
                If Not cWIP.WebService.ExecuteSqlDataSet(cWIP.auth, "ComuneTDoc", sSql, dsDati, sMsgErrore) Then
                    Err.Raise(1000, , sMsgErrore)
                End If
            Else
                If Not cWIP.WebService.ExecuteSqlDataSet(cWIP.auth, sDatabase, sSql, dsDati, sMsgErrore) Then
                    Err.Raise(1000, , sMsgErrore)
                End If
            End If

            Risultato = dsDati
            Return True
        Catch ex As Exception
            Risultato = Nothing
            sErr = ex.Message
            Return False
        Finally
            cWIP = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the trimmed text after the first FROM up to the end of the FROM clause, e.g. 'SELECT
    ''' a FROM T1 WHERE x=1' gives 'T1'. The end is picked by priority, not by position: WHERE if
    ''' present, else GROUP BY, else HAVING, else ORDER BY, else the end of the string. Keywords are
    ''' case-insensitive substring matches, and a missing SELECT or FROM returns an empty string.
    ''' </summary>
    Private Function GetClausolaFROMQuery(ByVal sSql As String) As String
        Dim iSelect As Integer
        Dim iFROM As Integer
        Dim iWHERE As Integer
        Dim iGroupBy As Integer
        Dim iHaving As Integer
        Dim iOrderBy As Integer
        Dim inizio As Integer
        Dim Fine As Integer
        Try
            iSelect = InStr(sSql, "SELECT", vbTextCompare)
            iFROM = InStr(sSql, "FROM", vbTextCompare)
            iWHERE = InStr(sSql, "WHERE", vbTextCompare)
            iGroupBy = InStr(sSql, "GROUP BY", vbTextCompare)
            iHaving = InStr(sSql, "HAVING", vbTextCompare)
            iOrderBy = InStr(sSql, "ORDER BY", vbTextCompare)
            If iSelect = 0 Then
                Err.Raise(1000)
            End If
            If iFROM = 0 Then
                Err.Raise(1000)
            End If
            inizio = iFROM
            If iWHERE > 0 Then
                Fine = iWHERE
            ElseIf iGroupBy > 0 Then
                Fine = iGroupBy
            ElseIf iHaving > 0 Then
                Fine = iHaving
            ElseIf iOrderBy > 0 Then
                Fine = iOrderBy
            Else
                Fine = Len(sSql) + 1
            End If
            ' Starting at inizio + 5 skips 'FROM' and the character after it. With FROM at 10 and
            ' WHERE at 18, Mid reads 3 characters from 15.
            Return Trim(Mid(sSql, inizio + 5, Fine - inizio - 5))
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Inserts sFiltro as a condition before the first GROUP BY, HAVING or ORDER BY, or at the end.
    ''' An existing WHERE ahead of that point is kept and its condition parenthesized, so an OR
    ''' inside it cannot absorb the new filter. For example, 'SELECT a FROM T WHERE x=1 ORDER BY a'
    ''' with 'b=2' gives 'SELECT a FROM T WHERE ( x=1 ) AND b=2 ORDER BY a'. Without a WHERE, '
    ''' WHERE b=2 ' is inserted at that point instead.
    ''' </summary>
    Private Function AggiungiFiltroQuery(ByVal sSql As String, ByVal sFiltro As String) As String
        Dim iWHERE As Integer = InStr(sSql, "WHERE", vbTextCompare)
        Dim Fine As Integer = Len(sSql) + 1
        For Each sChiave As String In New String() {"GROUP BY", "HAVING", "ORDER BY"}
            Dim iPos As Integer = InStr(sSql, sChiave, vbTextCompare)
            If iPos > 0 AndAlso iPos < Fine Then Fine = iPos
        Next
        If iWHERE > 0 AndAlso iWHERE < Fine Then
            Return Left(sSql, iWHERE + 4) & " (" & Mid(sSql, iWHERE + 5, Fine - iWHERE - 5) & ") AND " & sFiltro & " " & Mid(sSql, Fine)
        End If
        Return Left(sSql, Fine - 1) & " WHERE " & sFiltro & " " & Mid(sSql, Fine)
    End Function

    ''' <summary>
    ''' Returns the list number stored in TDocumenti.Lista1 of the ComuneTDOC database, for
    ''' FATTURA_VENDITA and FATTURA_ACQUISTO only. Every other type, a missing row or any service
    ''' error gives 0.
    ''' </summary>
    Public Function GetIDList(ByVal sTipoDocumento As String) As Integer
        Dim cWIP As Cls_WS_Client
        Dim sSql As String = ""
        Dim sMsgErrore As String = ""
        Dim nomeCampo As String
        Dim dt As DataTable = Nothing
        Try
            cWIP = New Cls_WS_Client(sUrlService, sUserService, sPasswordService)
            Select Case sTipoDocumento
                Case FATTURA_VENDITA
                    nomeCampo = "Lista1"
                Case FATTURA_ACQUISTO
                    nomeCampo = "Lista1"
                Case Else
                    Return 0
            End Select

            sSql = "SELECT " & nomeCampo
            sSql = sSql & " FROM TDocumenti "
            sSql = sSql & " WHERE " & "TipoDoc = '" & sTipoDocumento & "'"

            If Not cWIP.WebService.ExecuteSqlDataTable(cWIP.auth, "ComuneTDOC", sSql, dt, sMsgErrore) Then
                Err.Raise(1000, , sMsgErrore)
            End If

            Return dt.Rows(0)(nomeCampo)
        Catch ex As Exception
            Return 0
        Finally
            cWIP = Nothing
        End Try
    End Function

    Public Function GetRigheTabScadPerWeb(ByRef idDoc As String) As String
        Dim cWIP As Cls_WS_Client
        Dim dt As DataTable = Nothing
        Dim Risultato As String = ""
        Dim i As Integer
        Dim sSql, sMsgErrore As String
        sSql = ""
        sMsgErrore = ""

        cWIP = New Cls_WS_Client(sUrlService, sUserService, sPasswordService)

        Try

            sSql = "SELECT TipoScad, DataScad, Importo FROM " & "TmpScadFromWeb WHERE idDoc='" & ModUtility.Apici(idDoc) & "' ORDER BY DataScad"
            If Not cWIP.WebService.ExecuteSqlDataTable(cWIP.auth, sDatabase, sSql, dt, sMsgErrore) Then
                Err.Raise(1000, , sMsgErrore)
            End If
            If dt.Rows.Count > 0 Then
                Risultato = Risultato & "@SC"
                For i = 0 To dt.Rows.Count - 1
                    Risultato = Risultato & dt.Rows(i)("TipoScad")
                    Risultato = Risultato & dt.Rows(i)("DataScad")
                    Risultato = Risultato & dt.Rows(i)("Importo") & "|"
                Next
            End If
        Catch ex As Exception
            Throw

        Finally
            cWIP = Nothing
        End Try
        Return Risultato
    End Function

    ''' <summary>
    ''' Works on the TmpScadFromWeb staging table according to CodiceOperazione. 0 empties the whole
    ''' table for all documents, 1 adds a row keyed by sNumDoc, 2 deletes the rows of sNumDoc, and 3
    ''' only reads them into ScadOut. Any other code sends the default SELECT to ExecuteSql. Returns
    ''' 0 on success and -1 with sDescErr set on failure.
    ''' </summary>
    Public Function WorkTmpScadWeb(ByRef sTipoDocumento As String, ByRef sNumDoc As String, ByRef TipoSc As String, ByRef sDataSca As String, ByRef Importo As String, ByRef CodiceOperazione As Integer, ByRef ScadOut As String, ByRef sDescErr As String) As Integer


        Dim cWIP As Cls_WS_Client
        Dim sSql As String = ""
        Dim sMsgErrore As String = ""

        Dim nvolume As Integer

        Dim data As System.DateTime


        Dim nNumProtocollo As Integer
        Dim sSuffisso As String = ""
        Dim PrimaSerie As Boolean = False
        Dim sProtocollo As String = ""
        Dim sQuery As String = ""
        data = Nothing

        Try
            cWIP = New Cls_WS_Client(sUrlService, sUserService, sPasswordService)
            WorkTmpScadWeb = -1


            If IsDate(sDataSca) Then
                data = CDate(sDataSca)
            End If
            nNumProtocollo = GetNumProtocollo(sTipoDocumento)
            GetInfoProtocollo(sTipoDocumento, PrimaSerie, sSuffisso, sProtocollo)

            sSql = ""

            nvolume = GetVolumeAttivo("", False)
            sQuery = "SELECT * FROM TmpScadFromWeb"
            If CodiceOperazione = 0 Then 'cancella tutte le righe della tabella intermedia
                sQuery = "TRUNCATE TABLE TmpScadFromWeb"


            ElseIf CodiceOperazione = 1 Then
                sQuery = "INSERT INTO TmpScadFromWeb("
                sQuery = sQuery & "idDoc, "
                sQuery = sQuery & "TipoScad, "
                ' When sDataSca is not a date, DataScad is left out of both the column list and
                ' the values, so the two IsDate checks must stay in step. Importo is stored as a
                ' quoted text value.
                If IsDate(sDataSca) Then
                    sQuery = sQuery & "DataScad,"
                End If

                sQuery = sQuery & "Importo) "
                sQuery = sQuery & " VALUES ("
                sQuery = sQuery & "'" & Apici(sNumDoc) & "', "
                sQuery = sQuery & "'" & Apici(TipoSc) & "', "

                If IsDate(sDataSca) Then
                    sQuery = sQuery & "" & GetSQLDate(sDataSca) & ", "
                End If
                sQuery = sQuery & "'" & Apici(Importo) & "'"
                sQuery = sQuery & ") "



            ElseIf CodiceOperazione = 2 Then

                sQuery = "DELETE FROM TmpScadFromWeb WHERE idDoc ='" & ModUtility.Apici(sNumDoc) & "'"
            ElseIf CodiceOperazione = 3 Then
                ' Errors rethrown by GetRigheTabScadPerWeb land in this Catch and give -1.
                ScadOut = GetRigheTabScadPerWeb(sNumDoc)

            End If

            If CodiceOperazione <> 3 Then
                If Not cWIP.WebService.ExecuteSql(cWIP.auth, sDatabase, sQuery, sMsgErrore) Then
                    Err.Raise(1000, , sMsgErrore)
                End If
            End If

            WorkTmpScadWeb = 0 'no error
            sDescErr = Err.Description
            WorkTmpScadWeb = 0
        Catch ex As Exception
            sDescErr = ex.Message
            WorkTmpScadWeb = -1
        Finally
            cWIP = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Looks up the description of code Cod in the per-list table named 'LSTTMP' followed by
    ''' idLista; list 12, for example, reads LSTTMP12. Returns an empty string both when the code is
    ''' absent and when the query fails, since the Catch discards the error.
    ''' </summary>
    Public Function GetDescrPerCodLista(ByVal idLista As Integer, ByVal Cod As String) As String


        Dim cWIP As Cls_WS_Client
        Dim sSql As String = ""
        Dim sMsgErrore As String = ""
        Dim dt As DataTable = Nothing
        Dim sRisultato As String = ""

        cWIP = New Cls_WS_Client(sUrlService, sUserService, sPasswordService)
        Try

            sSql = "SELECT Codice, Descrizione FROM " & "LSTTMP" & ModUtility.C2Str(idLista) & " WHERE Codice='" & ModUtility.Apici(Cod) & "'"
            If Not cWIP.WebService.ExecuteSqlDataTable(cWIP.auth, sDatabase, sSql, dt, sMsgErrore) Then
                Err.Raise(1000, , sMsgErrore)
            End If
            If dt.Rows.Count > 0 Then
                sRisultato = dt.Rows(0)("Descrizione")
            End If
        Catch ex As Exception

        Finally
            cWIP = Nothing
        End Try
        Return sRisultato
    End Function

#End Region
End Class
