Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic
Imports System
Imports System.Data

Partial Public Class ClsTurboDoc

#Region "Variabili"

    'dati per connessione a TurboDoc (tramite webservice)


    'costanti CAMPI AGGIUNTIVI, STORICO e ANAGRAFICA


    'oggetto che registra i dati sul documento corrente e/o su una sua copia
    'dati sull'utente corrente

#End Region

#Region "Property"

#End Region

#Region "Funzioni per il recupero del numero di protocollo"


    ''' <summary>
    ''' Returns the next protocol number. It first gets the protocol year and the numbering mode
    ''' from GetInfoProtocollo. It then takes MAX(NumProt) + 1 among documents with that year as
    ''' TipoProt, limited to sTipoDoc unless numbering is general. Errors are re-thrown to the
    ''' caller, not turned into a return value.
    ''' </summary>
    Public Function GetNumProtocollo(ByVal sTipoDoc As String) As Integer
        Dim sErrore As String = ""

        Dim dt As DataTable = Nothing
        Dim iProt As Integer
        Dim ws As Cls_WS_Client
        Dim sSQL As String
        Dim bTipoProtGen As Boolean
        Dim sTipoProt As String = ""
        Dim sData As String = ""

        Try

            '1) carico le informazione relative al protocollo
            If Not GetInfoProtocollo(sTipoDoc, bTipoProtGen, sTipoProt, sData) Then Err.Raise(1000, Description:="Errore nel caricamento delle informazioni sul protocollo")

            'ottengo l'ultimo o il primo numero di protocollo dal database
            ws = New Cls_WS_Client(sUrlService, sUserService, sPasswordService)
            sSQL = "SELECT MAX(NumProt) AS NUMPROTOCOLLO FROM DOCUMENTI"
            ' sTipoProt is the four-digit year string set by GetInfoProtocollo, so numbering
            ' restarts for each year.
            sSQL = sSQL & " WHERE TipoProt='" & sTipoProt & "'"
            If Not bTipoProtGen Then sSQL = sSQL & " AND TipoDoc='" & Apici(sTipoDoc) & "'"
            If Not ws.WebService.ExecuteSqlDataTable(ws.auth, sDatabase, sSQL, dt, sErrore) Then Err.Raise(1000, Description:=sErrore)
            ' MAX over no matching rows yields one row holding NULL, so this is the path that
            ' starts a new series at 1. Otherwise a stored maximum of 41 gives 42.
            If dt.Rows.Count > 0 AndAlso Not IsDBNull(dt.Rows(0)("NUMPROTOCOLLO")) Then
                'ho trovato un protocollo, lo aumento di 1
                iProt = dt.Rows(0)("NUMPROTOCOLLO") + 1
            Else
                iProt = 1
            End If

            Return iProt

        Catch ex As Exception
            ' The original exception and its stack reach the caller.
            Throw

        Finally
            ws = Nothing
        End Try

    End Function


    ''' <summary>
    ''' Carica le informazioni sul protocollo dell'utente corrente
    ''' </summary>
    Public Function GetInfoProtocollo(ByVal sTipoDoc As String, ByRef bTipoProtGen As Boolean, ByRef sProtocollo As String, ByRef sDataProtocollo As String) As Boolean

        ' Results come back only through the ByRef parameters: the protocol year, its formatted
        ' date and the general-numbering flag. A False return means a query or conversion failed,
        ' and the parameters keep whatever was set before the failure.
        Dim sErrore As String = ""
        Dim dt As DataTable = Nothing
        Dim dr As DataRow = Nothing
        Dim ws As Cls_WS_Client
        Dim sSQL As String
        Dim iProtocollo As Integer
        Dim dData As Date = Now

        Try

            ' Defaults are set first, so a failed query still leaves False, the current year and
            ' an empty date in the outputs.
            bTipoProtGen = False
            iProtocollo = 0
            dData = Now
            sProtocollo = Year(dData)
            sDataProtocollo = ""

            'leggo le impostazioni del protocollo dell'utente
            ws = New Cls_WS_Client(sUrlService, sUserService, sPasswordService)
            ' iUserWebID is the class-level ID of the current web user.
            sSQL = "SELECT Protocollo,[Data Sistema] AS DataSistema FROM Utenti WHERE ID = " & iUserWebID
            If Not ws.WebService.ExecuteSqlDataTable(ws.auth, "ComuneTDOC", sSQL, dt, sErrore) Then Err.Raise(1000, Description:=sErrore)
            If dt.Rows.Count > 0 Then
                dr = dt.Rows(0)
                ' A Protocollo of 0 means the current date is used. Any other value makes the
                ' user's stored DataSistema the protocol date, and a NULL there fails the
                ' conversion, so the function returns False.
                iProtocollo = C2Int(dr("Protocollo"))
                If iProtocollo = 0 Then
                    dData = Now
                Else
                    dData = dr("DataSistema")
                End If
            End If

            'leggo il tipo di protocollo
            sSQL = "SELECT TipoProtocollo FROM Impostazioni"
            ' dt is replaced by the settings query. Only its first row is read.
            If Not ws.WebService.ExecuteSqlDataTable(ws.auth, "ComuneTDOC", sSQL, dt, sErrore) Then Err.Raise(1000, Description:=sErrore)
            If dt.Rows.Count > 0 Then
                dr = dt.Rows(0)
                ' The setting is converted implicitly to Boolean, which is allowed because Option
                ' Strict is Off.
                bTipoProtGen = dr("TipoProtocollo")
            End If

            sProtocollo = Year(dData)
            sDataProtocollo = FormattaData(dData.ToString(), Date.MinValue)

            Return True

        Catch ex As Exception
            Return False

        Finally
            If Not dr Is Nothing Then dr = Nothing
            If Not dt Is Nothing Then dt = Nothing
        End Try

    End Function

#End Region


#Region "Funzioni per lo storico"

    ''' <summary>
    ''' With iStatoForm 1, only a creation entry (operation 1) is written, and its result is
    ''' ignored. With iStatoForm 2, the operation is logged, its new Storico key is read, and the
    ''' current document is copied under that key. Any other value does nothing and returns True.
    ''' The order matters: the key is read as the highest PK_Storico for the document, so it must
    ''' come after the AddStorico insert.
    ''' </summary>
    Public Function AggiornaStorico(ByVal iStatoForm As Integer, ByVal iIdDoc As Integer, Optional ByVal iTipoOperazione As Integer = -1) As Boolean

        Dim iIDStorico As Integer      'progressivo storico da aggiungere alla chiave primaria della vesione corrente del documento
        Try

            If iStatoForm = 1 Then


                'In caso di inserimento, creo comunque uno storico iniziale:
                'questo ci permette ad esempio, di capire chi inserisce il documento e a che ora viene inserito
                Call AddStorico(1, iIdDoc, 0)


            ElseIf iStatoForm = 2 Then

                ' -1 is the "not supplied" value. It means a plain update, operation 2.
                If iTipoOperazione = -1 Then iTipoOperazione = 2

                'inserisco nello storico
                If Not AddStorico(iTipoOperazione, iIdDoc, 0) Then Err.Raise(1000, Description:="Errore in fase di Inserimento nello Storico")

                'recupero la chiave primaria per la versione da salvare
                iIDStorico = GetLastIDStoricoDoc(iIdDoc)
                ' GetLastIDStoricoDoc returns 0 only when it failed, so 0 stops the copy.
                If iIDStorico = 0 Then Err.Raise(1000, Description:="Errore nel recupero della chiave dello Storico")

                'copio la vecchia versione
                If Not ClonaRecordDocumento(iIdDoc, iIDStorico) Then Err.Raise(1000, Description:="Errore nel salvataggio del vecchio documento")

            End If

            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Aggiunge uno record nella tabella storico
    ''' </summary>
    Public Function AddStorico(ByVal nOper As Integer, ByVal iIDDocument As Long, ByVal IDDest As Long) As Boolean

        ' Adds one Storico row with the next version number for the document. IDSource is always
        ' the current user. IDDest is the current user unless a nonzero IDDest is passed. The
        ' timestamp comes from the server's getdate().
        Dim sErrore As String = ""

        Dim dt As DataTable = Nothing
        Dim iVersione As Integer
        Dim ws As Cls_WS_Client
        Dim sSQL As String

        Try

            '1) trovo il nuovo numero di versione
            ws = New Cls_WS_Client(sUrlService, sUserService, sPasswordService)
            sSQL = "SELECT MAX(Versione) AS MAX_VERS FROM Storico WHERE ID=" & iIDDocument
            If Not ws.WebService.ExecuteSqlDataTable(ws.auth, sDatabase, sSQL, dt, sErrore) Then Err.Raise(1000, Description:=sErrore)
            ' The first history row of a document gets version 1, because MAX returns NULL. If
            ' versions 1 to 3 exist, the new row gets 4.
            If dt.Rows.Count > 0 AndAlso Not IsDBNull(dt.Rows(0)("MAX_VERS")) Then
                iVersione = dt.Rows(0)("MAX_VERS") + 1
            Else
                iVersione = 1
            End If


            '2) inserisco il record
            Dim sNoteAggiuntive As String = ""

            ' Only operations 1 and 2 get a note naming the current user. Operations 3, 4 and any
            ' other value store an empty note.
            Select Case nOper
                Case 1 'INSERIMENTO
                    sNoteAggiuntive = "Creato da " & sUserWebName
                Case 2 'AGGIORNAMENTO
                    sNoteAggiuntive = "Modificato da " & sUserWebName
                Case 3 'ASSEGNAZIONE
                Case 4 'SMISTAMENTO
            End Select

            sSQL = "INSERT INTO Storico(Versione,ID,Data,Operazione,IDSource,IDDest,NoteAggiuntive) VALUES "
            sSQL = sSQL & "(" & iVersione & "," & iIDDocument & ",getdate()," & nOper & "," & iUserWebID & ","
            ' For example, IDDest 0 stores iUserWebID as the destination, while IDDest 15 stores
            ' 15.
            sSQL = sSQL & IIf(IDDest = 0, iUserWebID, IDDest) & ",'" & Apici(sNoteAggiuntive) & "')"


            If Not ws.WebService.ExecuteSql(ws.auth, sDatabase, sSQL, sErrore) Then Err.Raise(1000, Description:=sErrore)

            Return True

        Catch ex As Exception
            Return False

        Finally
            ws = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Ritorna l'ultima chiave primaria dello storico per un determinato documento
    ''' </summary>
    Public Function GetLastIDStoricoDoc(ByVal iIDDoc As Integer) As Integer

        ' Returns the highest PK_Storico recorded for the document, or 0 on any error. Callers
        ' treat 0 as failure.
        Dim sErrore As String = ""
        Dim dt As DataTable = Nothing
        Dim ws As Cls_WS_Client
        Dim sSQL As String

        Try

            'ottengo il progressivo specifico per quell'ID
            ws = New Cls_WS_Client(sUrlService, sUserService, sPasswordService)
            sSQL = "SELECT MAX(PK_Storico) AS MAX_PK FROM Storico WHERE ID=" & iIDDoc
            If Not ws.WebService.ExecuteSqlDataTable(ws.auth, sDatabase, sSQL, dt, sErrore) Then Err.Raise(1000, Description:=sErrore)
            ' MAX always yields one row. When the document has no history, that value is DBNull,
            ' which cannot convert to Integer, so the method returns 0 through the Catch.
            If dt.Rows.Count > 0 Then
                Return dt.Rows(0)("MAX_PK")
            Else
                Return 1
            End If

        Catch ex As Exception
            Return 0
        Finally
            ws = Nothing
        End Try

    End Function


    ''' <summary>
    ''' Crea un clone di un documento da salvare nello Storico
    ''' </summary>
    ''' <param name="iIdDoc"></param>
    ''' <param name="iIDStorico"></param>
    Public Function ClonaRecordDocumento(ByVal iIdDoc As Integer, ByVal iIDStorico As Integer) As Boolean

        ' Copies the document's current state into the history tables, all keyed by iIDStorico.
        ' The Documenti row goes to Storico_DOCUMENTI and the first Dati row to Storico_DATI.
        ' Images and attachments are copied too when the document's settings ask for it. Each copy
        ' is a separate service call, so a failure part way leaves the earlier copies in place and
        ' returns False.
        Dim sErrore As String = ""
        Dim bAllegatiStorico As Boolean
        Dim bImagesStorico As Boolean
        Dim dt As DataTable = Nothing
        Dim dr As DataRow = Nothing
        Dim ws As Cls_WS_Client
        Dim sSQL As String


        Try

            '1) recupero i dati dalla tabella originale
            ws = New Cls_WS_Client(sUrlService, sUserService, sPasswordService)
            sSQL = "SELECT * FROM DOCUMENTI WHERE ID=" & iIdDoc
            If Not ws.WebService.ExecuteSqlDataTable(ws.auth, sDatabase, sSQL, dt, sErrore) Then Err.Raise(1000, Description:=sErrore)
            ' A missing document raises error 1000 with no description, which ends as False.
            If dt.Rows.Count < 1 Then Err.Raise(1000)
            dr = dt.Rows(0)
            ' oInfoDocument holds the current document's settings. These two entries decide
            ' whether images and attachments are kept in history.
            bImagesStorico = oInfoDocument(TC_TD_STORICOIMMAGINI)
            bAllegatiStorico = oInfoDocument(TC_TD_STORICOALLEGATI)

            '2) Inserisco la nuova copia di questa versione dello storico
            sSQL = "INSERT INTO Storico_DOCUMENTI("
            sSQL = sSQL & "IDStorico,"
            sSQL = sSQL & "TipoDoc,"
            sSQL = sSQL & "TipoProt,"
            sSQL = sSQL & "NumProt,"
            sSQL = sSQL & "DataProt,"
            sSQL = sSQL & "NumDoc,"
            ' DataDoc is added to both the column list and the values under the same IsDate test,
            ' so the two stay aligned. A non-date DataDoc, such as NULL, is simply left out.
            If IsDate(dr("DataDoc")) Then sSQL = sSQL & "DataDoc,"
            sSQL = sSQL & "campokey1,"
            sSQL = sSQL & "campokey2,"
            sSQL = sSQL & "campokey3,"
            sSQL = sSQL & "campokey4,"
            sSQL = sSQL & "campokey5,"
            sSQL = sSQL & "campokey6,"
            sSQL = sSQL & "campokey7,"
            sSQL = sSQL & "campokey8,"
            sSQL = sSQL & "campokey9,"
            sSQL = sSQL & "Oggetto,"
            sSQL = sSQL & "StatoDoc,"
            sSQL = sSQL & "Fascicolato,"
            sSQL = sSQL & "IdProprietario,"
            sSQL = sSQL & "Volume,"
            sSQL = sSQL & "Validita,"
            sSQL = sSQL & "Riservato,"
            sSQL = sSQL & "DataCreaz,"
            sSQL = sSQL & "IdUteCreaz,"
            sSQL = sSQL & "DataUltMod,"
            sSQL = sSQL & "IdUteUltMod,"
            sSQL = sSQL & "NomeFileImg"
            sSQL = sSQL & ") "
            sSQL = sSQL & " VALUES ("
            sSQL = sSQL & "" & iIDStorico & ","
            sSQL = sSQL & "'" & Apici(dr("TipoDoc")) & "',"
            sSQL = sSQL & "'" & Apici(dr("TipoProt")) & "',"
            sSQL = sSQL & dr("NumProt") & ","
            sSQL = sSQL & GetSQLDate(dr("DataProt")) & ","
            sSQL = sSQL & "'" & Apici(dr("NumDoc")) & "',"
            If IsDate(dr("DataDoc")) Then sSQL = sSQL & GetSQLDate(dr("DataDoc")) & ","
            sSQL = sSQL & "'" & Apici(dr("campokey1")) & "',"
            sSQL = sSQL & "'" & Apici(dr("campokey2")) & "',"
            sSQL = sSQL & "'" & Apici(dr("campokey3")) & "',"
            sSQL = sSQL & "'" & Apici(dr("campokey4")) & "',"
            sSQL = sSQL & "'" & Apici(dr("campokey5")) & "',"
            sSQL = sSQL & "'" & Apici(dr("campokey6")) & "',"
            sSQL = sSQL & "'" & Apici(dr("campokey7")) & "',"
            sSQL = sSQL & "'" & Apici(dr("campokey8")) & "',"
            sSQL = sSQL & "'" & Apici(dr("campokey9")) & "',"
            sSQL = sSQL & "'" & Apici(dr("Oggetto")) & "',"
            sSQL = sSQL & "" & dr("StatoDoc") & ","
            sSQL = sSQL & "" & GetSQLBool(dr("Fascicolato")) & ","
            sSQL = sSQL & "" & dr("IdProprietario") & ","
            sSQL = sSQL & "" & dr("Volume") & ","
            sSQL = sSQL & "" & dr("Validita") & ","
            sSQL = sSQL & "" & GetSQLBool(dr("Riservato")) & ","
            sSQL = sSQL & "" & GetSQLDate(dr("DataCreaz")) & ","
            sSQL = sSQL & "" & dr("IdUteCreaz") & ","
            sSQL = sSQL & "" & GetSQLDate(dr("DataUltMod")) & ","
            sSQL = sSQL & "" & dr("IdUteUltMod") & ","
            sSQL = sSQL & "'" & Apici(dr("NomeFileImg")) & "'"
            sSQL = sSQL & ") "

            If Not ws.WebService.ExecuteSql(ws.auth, sDatabase, sSQL, sErrore) Then Err.Raise(1000, Description:=sErrore)

            '2) copio anche i dati
            sSQL = "SELECT * FROM DATI WHERE IdProt=" & iIdDoc
            If Not ws.WebService.ExecuteSqlDataTable(ws.auth, sDatabase, sSQL, dt, sErrore) Then Err.Raise(1000, Description:=sErrore)
            ' A document with no Dati row fails here, after its Storico_DOCUMENTI copy has already
            ' been inserted.
            If dt.Rows.Count < 1 Then Err.Raise(1000)
            ' Only the first Dati row is copied.
            dr = dt.Rows(0)

            sSQL = "INSERT INTO Storico_DATI "
            sSQL = sSQL & "(IDStorico"
            sSQL = sSQL & ",dato1"
            sSQL = sSQL & ",dato2"
            sSQL = sSQL & ",dato3"
            sSQL = sSQL & ",dato4"
            sSQL = sSQL & ",lista1"
            sSQL = sSQL & ",lista2"
            sSQL = sSQL & ",lista3)"
            sSQL = sSQL & " VALUES "
            sSQL = sSQL & "(" & iIDStorico & ""
            sSQL = sSQL & ",'" & Apici(dr("dato1")) & "'"
            sSQL = sSQL & ",'" & Apici(dr("dato2")) & "'"
            sSQL = sSQL & ",'" & Apici(dr("dato3")) & "'"
            sSQL = sSQL & ",'" & Apici(dr("dato4")) & "'"
            sSQL = sSQL & ",'" & Apici(dr("lista1")) & "'"
            sSQL = sSQL & ",'" & Apici(dr("lista2")) & "'"
            sSQL = sSQL & ",'" & Apici(dr("lista3")) & "')"

            If Not ws.WebService.ExecuteSql(ws.auth, sDatabase, sSQL, sErrore) Then Err.Raise(1000, Description:=sErrore)

            '3) copio le immagini (salvo l'ultima)
            If bImagesStorico Then
                ' The SELECT only checks that images exist. The copy itself is an INSERT … SELECT
                ' run on the database side.
                sSQL = "SELECT * FROM ArchivioImg WHERE IDDocumento=" & iIdDoc
                If Not ws.WebService.ExecuteSqlDataTable(ws.auth, sDatabase, sSQL, dt, sErrore) Then Err.Raise(1000, Description:=sErrore)
                If dt.Rows.Count > 0 Then

                    sSQL = "INSERT INTO Storico_ArchivioImg(IDStorico, IDDocumento, [NomeFile], [FileASCII]) SELECT " & iIDStorico & ", [IDDocumento]"
                    sSQL = sSQL & " ,[NomeFile],[FileASCII] FROM ArchivioImg WHERE [IDDocumento] = " & iIdDoc & ""

                    If Not ws.WebService.ExecuteSql(ws.auth, sDatabase, sSQL, sErrore) Then Err.Raise(1000, Description:=sErrore)
                End If
            End If

            '4) copio gli allegati (salvo l'ultimo)
            If bAllegatiStorico Then
                sSQL = "SELECT * FROM Allegati_New WHERE IDDocumento=" & iIdDoc
                If Not ws.WebService.ExecuteSqlDataTable(ws.auth, sDatabase, sSQL, dt, sErrore) Then Err.Raise(1000, Description:=sErrore)
                If dt.Rows.Count > 0 Then
                    ' Each attachment is copied with its own statement, matched by its ID. dr is
                    ' reused as the loop variable.
                    For Each dr In dt.Rows
                        sSQL = "INSERT INTO Storico_Allegati_New(IDStorico,[NomeFile], [FileASCII]) SELECT " & iIDStorico & ""
                        sSQL = sSQL & " ,[NomeFile],[FileASCII] FROM Allegati_New WHERE [IDDocumento] = " & iIdDoc & " AND ID =" & dr("ID")
                        If Not ws.WebService.ExecuteSql(ws.auth, sDatabase, sSQL, sErrore) Then Err.Raise(1000, Description:=sErrore)
                    Next
                End If
            End If


            Return True

        Catch ex As Exception
            Return False

        Finally
            ws = Nothing
        End Try

    End Function


#End Region

End Class
