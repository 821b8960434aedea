Imports System
Imports System.Web
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.ComponentModel
Imports System.Data
Imports System.IO
Imports TurboDocService.DBAdoNet
Imports TurboDocService.DBAdoNet.ClsDBAdoNet

''' <summary>
''' Exposes an ASMX web service that reads and writes SQL Server databases on one configured server,
''' chiefly to register documents together with their file bytes. The constructor loads settings
''' that supply the server, the database login and two credential sets. The first group of web
''' methods checks an AuthenticationKey argument through CheckAuthenticationKey, while the later
''' ones, apart from HelloWorld, check the AuthenticationClient SOAP header through
''' AuthenticationUser. Each call builds its own ClsDBAdoNet connection, opens it, runs its query or
''' helper and closes it, and reports failure through a ByRef sError. Key-checked methods reach a
''' company database by appending TDOC to the caller's code, while the header-checked methods mostly
''' use the database name as given.
''' </summary>
<ToolboxItem(False), _
 WebService(Description:="TurboDoc Service", Name:="TurboDocService", Namespace:="http://microsoft.com/webservices/"), _
 WebServiceBinding(ConformsTo:=WsiProfiles.BasicProfile1_1)> _
Public Class Service
    Inherits System.Web.Services.WebService

    ''' <summary>
    ''' Filled from the incoming SOAP header on every method marked
    ''' SoapHeader("AuthenticationClient"). Because the direction is InOut, the same object is also
    ''' written back into the response header. It stays Nothing when a caller sends no header, and
    ''' AuthenticationUser rejects that case.
    ''' </summary>
    Public AuthenticationClient As MyAuthHeader

    ''' <summary>
    ''' Expected header credentials. AuthenticationUser compares the header's Username and Password
    ''' with these two values exactly, case included.
    ''' </summary>
    Dim sUserService As String
    Dim sPasswordService As String
    ''' <summary>
    ''' Server name and login used by every ClsDBAdoNet connection opened here. The one exception is
    ''' the volume connection in InserisciDocEx, which takes its server name from the volume row but
    ''' still uses this login.
    ''' </summary>
    Dim sServerConnection As String
    Dim sUsernameConnection As String
    Dim sPasswordConnection As String
    ''' <summary>
    ''' Shared key compared by CheckAuthenticationKey. It is read through C2Str rather than ToString
    ''' like the settings above it.
    ''' </summary>
    Dim sAuthenticationKey As String

    'Debug
    Dim bDebug As Boolean
    ''' <summary>
    ''' Switch for AddEventLog. When it is on, a log file for each day is written under
    ''' sPathEventLog.
    ''' </summary>
    Dim bEventLog As Boolean
    ''' <summary>
    ''' Declared without a type, so it holds an Object. AddEventLog concatenates it as text into the
    ''' log file path.
    ''' </summary>
    Dim sPathEventLog

    ''' <summary>
    ''' Loads every setting once for each service instance. The entries read with ToString must
    ''' exist in appSettings: a missing key comes back as Nothing, ToString then throws, and the
    ''' service cannot be constructed. AuthenticationKey, Debug and EventLog are converted by C2Str
    ''' and C2Bool instead.
    ''' </summary>
    Public Sub New()
        sUserService = System.Configuration.ConfigurationSettings.AppSettings("UserService").ToString
        sPasswordService = System.Configuration.ConfigurationSettings.AppSettings("PasswordService").ToString
        sServerConnection = System.Configuration.ConfigurationSettings.AppSettings("ServerConnection").ToString
        sUsernameConnection = System.Configuration.ConfigurationSettings.AppSettings("UsernameConnection").ToString
        sPasswordConnection = System.Configuration.ConfigurationSettings.AppSettings("PasswordConnection").ToString
        sAuthenticationKey = C2Str(System.Configuration.ConfigurationSettings.AppSettings("AuthenticationKey"))

        ' Each flag is on when C2Bool's result differs from zero.
        bDebug = C2Bool(System.Configuration.ConfigurationSettings.AppSettings("Debug")) <> 0
        bEventLog = C2Bool(System.Configuration.ConfigurationSettings.AppSettings("EventLog")) <> 0
        sPathEventLog = System.Configuration.ConfigurationSettings.AppSettings("PathEventLog").ToString
    End Sub

    ''' <summary>
    ''' Returns the companies a user may work with as one string per company, read from the shared
    ''' ComuneTDoc database by joining UserSoc to LstSoc on the company ID. Each entry is the
    ''' trimmed code without its last four characters, passed through FormattaString with 5, then a
    ''' space and the trimmed description. On any failure, including no rows for the user, the
    ''' result is Nothing and the message goes to sError.
    ''' </summary>
    <WebMethod(EnableSession:=True, Description:="GetListaSoc")> _
    Function GetListaSoc(ByVal AuthenticationKey As String, ByVal Utente As String, ByRef sError As String) As String()
        Dim sConnection As ClsDBAdoNet = Nothing
        Dim oTblSoc As DataTable = Nothing
        Dim oListaSoc() As String

        Try

            'Controllo il Token di Autenticazione
            If Not CheckAuthenticationKey(AuthenticationKey) Then Throw New Exception("Autenticazione fallita")

            'Istanzio l'oggetto connessione
            sConnection = New ClsDBAdoNet()
            sConnection.ServerType = TServer.SrvMsSQL
            sConnection.ServerName = sServerConnection
            sConnection.PathDatabase = ""
            ' Company lists are always read from ComuneTDoc, never from a company database.
            sConnection.Database = "ComuneTDoc"
            sConnection.Username = sUsernameConnection
            sConnection.Password = sPasswordConnection

            'Apro la connessione
            If Not sConnection.OpenConnection() Then Throw New Exception(sConnection.DescriptionError)

            Dim i As Integer
            ' Single quotes in Utente are doubled so the name stays inside its SQL literal, so
            ' O'Neil becomes O''Neil. Rows come back ordered by company code.
            Dim sSQL As String = "SELECT Societa,Descrizione FROM UserSoc INNER JOIN LstSoc ON UserSoc.Societa=LstSoc.ID WHERE Utente='" & Replace(Utente, "'", "''") & "' ORDER BY Societa"

            'Estraggo le Società per l'Utente
            If Not sConnection.ExecuteSql(sSQL, oTblSoc) Then Throw New Exception(sConnection.DescriptionError)
            ' An empty result is raised as an error naming the user, so a successful call never
            ' returns an empty array.
            If oTblSoc.Rows.Count < 1 Then Throw New Exception("Per l'utente'" & Utente & "' non sono abilitate società")

            ' The array is sized to the row count, and i walks it in step with the rows.
            ReDim oListaSoc(oTblSoc.Rows.Count - 1)
            i = 0
            For Each MyRow As Object In oTblSoc.Rows
                ' sSQL is reused here as a scratch string for the formatted entry, not as a query.
                sSQL = Trim(MyRow("Societa"))
                ' Keeps all but the last four characters of the trimmed code, so 'AB12XYZW'
                ' becomes 'AB12' and a four-character code becomes empty. A code shorter than four
                ' characters gives Mid a negative length, which raises and ends in the Catch.
                sSQL = Mid(sSQL, 1, Len(sSQL) - 4)
                sSQL = FormattaString(sSQL, 5) & " " & Trim(MyRow("Descrizione"))
                oListaSoc(i) = sSQL
                i = i + 1
            Next


            'Restituisco l'array con la lista delle Società
            GetListaSoc = oListaSoc

        Catch ex As Exception

            ' On failure the result is Nothing, so callers tell success from failure by checking
            ' the result or sError.
            oListaSoc = Nothing
            GetListaSoc = Nothing
            sError = ex.Message

        Finally
            ' Runs on success and failure alike. CloseConnection is called whenever the object was
            ' created, including when OpenConnection returned False.
            If Not sConnection Is Nothing Then
                sConnection.CloseConnection()
                sConnection = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Returns as a DataSet the field structure of one document type, built by
    ''' GetInfoStructDocument over a connection to ComuneTDoc. When that helper fails, the text it
    ''' leaves in sDescError becomes sError and the result is Nothing.
    ''' </summary>
    <WebMethod(EnableSession:=True, Description:="GetStrutturaDocumento")> _
    Function GetStrutturaDocumento(ByVal AuthenticationKey As String, ByVal Societa As String, ByVal TipoDocumento As String, ByRef sError As String) As DataSet
        Dim sConnectionTD As ClsDBAdoNet = Nothing

        Dim sDescError As String = ""
        Dim dsStruttura As DataSet = Nothing

        Try
            'Controllo il Token di Autenticazione
            If Not CheckAuthenticationKey(AuthenticationKey) Then Throw New Exception("Autenticazione fallita")

            'Istanzio l'oggetto connessione
            sConnectionTD = New ClsDBAdoNet()
            sConnectionTD.ServerType = TServer.SrvMsSQL
            sConnectionTD.ServerName = sServerConnection
            sConnectionTD.PathDatabase = ""
            sConnectionTD.Database = "ComuneTDoc"
            sConnectionTD.Username = sUsernameConnection
            sConnectionTD.Password = sPasswordConnection

            'Apro la connessione
            If Not sConnectionTD.OpenConnection() Then Throw New Exception(sConnectionTD.DescriptionError)

            'Estraggo la struttura del documento
            If Not GetInfoStructDocument(sConnectionTD, TipoDocumento, dsStruttura, sDescError) Then Throw New Exception(sDescError)

            GetStrutturaDocumento = dsStruttura
        Catch ex As Exception
            sError = ex.Message
            GetStrutturaDocumento = Nothing
        Finally
            If Not sConnectionTD Is Nothing Then
                sConnectionTD.CloseConnection()
                sConnectionTD = Nothing
            End If
        End Try
    End Function


    ''' <summary>
    ''' Web entry point for registering a document. It forwards every argument unchanged to
    ''' InserisciDocEx with an empty TDFrom, which makes the stored document state 1. It returns 0
    ''' on success and 1 on failure, with the message in sError.
    ''' </summary>
    <WebMethod(EnableSession:=True, Description:="InserisciDoc")> _
    Function InserisciDoc(ByVal AuthenticationKey As String, ByVal Societa As String, ByVal UserTurboDoc As String, ByVal TipoDocumento As String, ByVal NumDoc As String, ByVal DataDoc As String, _
            ByVal Key1 As String, ByVal Key2 As String, ByVal Key3 As String, ByVal Key4 As String, ByVal Key5 As String, ByVal Key6 As String, ByVal Key7 As String, ByVal Key8 As String, ByVal Key9 As String, ByVal Oggetto As String, _
            ByVal Dato1 As String, ByVal Dato2 As String, ByVal Dato3 As String, ByVal Dato4 As String, ByVal Tab0 As String, ByVal Tab1 As String, ByVal Tab2 As String, _
            ByVal NomeFileDoc As String, ByVal StreamDocumento() As Byte, ByVal NoteDoc As String, _
            ByRef sError As String) As Integer

        Return InserisciDocEx(AuthenticationKey, Societa, UserTurboDoc, TipoDocumento, NumDoc, DataDoc, Key1, Key2, Key3, Key4, Key5, Key6, Key7, Key8, Key9, Oggetto, Dato1, Dato2, Dato3, Dato4, Tab0, Tab1, Tab2, NomeFileDoc, StreamDocumento, NoteDoc, sError, "")
    End Function
    ''' <summary>
    ''' Behaves like InserisciDoc, but forwards the constant 'TDClient' as TDFrom whatever value the
    ''' caller sent. The stored document state is therefore 9 instead of 1.
    ''' </summary>
    <WebMethod(EnableSession:=True, Description:="InserisciDocTD")> _
    Function InserisciDocTD(ByVal AuthenticationKey As String, ByVal Societa As String, ByVal UserTurboDoc As String, ByVal TipoDocumento As String, ByVal NumDoc As String, ByVal DataDoc As String, _
            ByVal Key1 As String, ByVal Key2 As String, ByVal Key3 As String, ByVal Key4 As String, ByVal Key5 As String, ByVal Key6 As String, ByVal Key7 As String, ByVal Key8 As String, ByVal Key9 As String, ByVal Oggetto As String, _
            ByVal Dato1 As String, ByVal Dato2 As String, ByVal Dato3 As String, ByVal Dato4 As String, ByVal Tab0 As String, ByVal Tab1 As String, ByVal Tab2 As String, _
            ByVal NomeFileDoc As String, ByVal StreamDocumento() As Byte, ByVal NoteDoc As String, _
            ByRef sError As String, ByVal TDFrom As String) As Integer

        Return InserisciDocEx(AuthenticationKey, Societa, UserTurboDoc, TipoDocumento, NumDoc, DataDoc, Key1, Key2, Key3, Key4, Key5, Key6, Key7, Key8, Key9, Oggetto, Dato1, Dato2, Dato3, Dato4, Tab0, Tab1, Tab2, NomeFileDoc, StreamDocumento, NoteDoc, sError, "TDClient")
    End Function
    ''' <summary>
    ''' Performs the document insert for both entry points; it has no WebMethod attribute, so ASMX
    ''' does not expose it as an operation. It uses the shared ComuneTDoc database for the user,
    ''' document type, field structure, protocol rules and active volume. It uses the company
    ''' database for the protocol number, the new document ID and the DOCUMENTI and DATI rows. When
    ''' the volume type is S, a third connection stores the file bytes. Every failing step throws,
    ''' so the first failure ends the run and the result is 1.
    ''' </summary>
    Function InserisciDocEx(ByVal AuthenticationKey As String, ByVal Societa As String, ByVal UserTurboDoc As String, ByVal TipoDocumento As String, ByVal NumDoc As String, ByVal DataDoc As String, _
                ByVal Key1 As String, ByVal Key2 As String, ByVal Key3 As String, ByVal Key4 As String, ByVal Key5 As String, ByVal Key6 As String, ByVal Key7 As String, ByVal Key8 As String, ByVal Key9 As String, ByVal Oggetto As String, _
                ByVal Dato1 As String, ByVal Dato2 As String, ByVal Dato3 As String, ByVal Dato4 As String, ByVal Tab0 As String, ByVal Tab1 As String, ByVal Tab2 As String, _
                ByVal NomeFileDoc As String, ByVal StreamDocumento() As Byte, ByVal sNoteDoc As String, _
                ByRef sError As String, Optional ByVal TDFrom As String = "") As Integer
        'Dichiarazione degli oggetti
        Dim sConnectionTD As ClsDBAdoNet = Nothing 'True  --> Immagine su DataBase di Comune
        Dim sConnectionImg As ClsDBAdoNet = Nothing 'False --> Immagine su DataBase Indipendente
        Dim sConnectionVol As ClsDBAdoNet = Nothing 'Se Immagine su DataBase Indipendende punta a quest'ultimo, altrimenti punta al DataBase principale

        'Dichiarazione delle variabili
        Dim bDocInArchImg As Boolean
        ' The same ID becomes DOCUMENTI.ID, DATI.IdProt and the image row's IDDocumento, which
        ' links the three records.
        Dim iIDDoc As Integer
        ' ID of the active volume, written to DOCUMENTI.Volume.
        Dim iIDVolAtt As Integer
        ' Protocol number from GetNumProtocollo, placed in structure slot 0 and written as
        ' NumProt.
        Dim iIDProtDoc As Integer
        ' Document state written to StatoDoc; it is 1 or 9 depending on TDFrom.
        Dim iStatoDoc As Integer
        ' Caller's user ID, written as owner, creator and last modifier of the new document.
        Dim iIDUtente As Integer
        ' Starts empty and is filled by GetStructDocument. The code below addresses slots 0 to 21
        ' by fixed position, so the structure needs at least 22 entries; otherwise the index error
        ' lands in the Catch and the call returns 1.
        Dim StrutturaCampi() As StrutCampoDoc = {}
        Dim dtrVolAtt As DataRow = Nothing
        Dim sErrore As String = ""
        Dim sDesErrore As String = ""
        ' Register code from GetInfoProtocollo. It is passed to GetNumProtocollo and written to
        ' DOCUMENTI.TipoProt.
        Dim sRegistro As String = ""
        ' Together with sCmps, pairs three column names with three values by index 0 to 2 for the
        ' InsertRow that stores the file.
        Dim sValueProt(2) As Object
        Dim sCmps(2) As String
        Dim sSql As String
        ' Trail of step names collected only when bDebug is on. On failure it is appended to the
        ' error message, so the last name in it shows how far the run got.
        Dim sErrDebug As String = ""


        ' Before anything else the company code becomes a database name by appending TDOC, so code
        ' 'ABC' opens database 'ABCTDOC'.
        Try

            'Aggiorno il DataBase
            Societa = Societa & "TDOC"

            ' Each bDebug block records the step about to run. With Debug off these blocks change
            ' nothing.
            If bDebug Then
                sErrDebug = "START"
            End If

            'Controllo il Token di Autenticazione
            If Not CheckAuthenticationKey(AuthenticationKey) Then Throw New Exception("Autenticazione fallita")

            If bDebug Then
                sErrDebug = sErrDebug & vbCrLf & "Connessione ComuneTDoc"
            End If


            'Apro la connessione verso ComuneTDoc
            sConnectionTD = New ClsDBAdoNet()
            sConnectionTD.ServerType = TServer.SrvMsSQL
            sConnectionTD.ServerName = sServerConnection
            sConnectionTD.PathDatabase = ""
            sConnectionTD.Database = "ComuneTDoc"
            sConnectionTD.Username = sUsernameConnection
            sConnectionTD.Password = sPasswordConnection

            ' The shared database opens first, and its failure message is prefixed with that
            ' database name.
            If Not sConnectionTD.OpenConnection() Then Throw New Exception("Connessione ComuneTDoc " + vbCrLf + sConnectionTD.DescriptionError)

            If bDebug Then
                sErrDebug = sErrDebug & vbCrLf & "Connessione " + Societa
            End If

            'Apro la connessione verso la società dell'Utente
            sConnectionImg = New ClsDBAdoNet()
            sConnectionImg.ServerType = TServer.SrvMsSQL
            sConnectionImg.ServerName = sServerConnection
            sConnectionImg.PathDatabase = ""
            ' Every DOCUMENTI and DATI write, the protocol number and the new ID go through this
            ' company connection.
            sConnectionImg.Database = Societa
            sConnectionImg.Username = sUsernameConnection
            sConnectionImg.Password = sPasswordConnection

            If Not sConnectionImg.OpenConnection() Then Throw New Exception("Connessione " & Societa & vbCrLf & sConnectionImg.DescriptionError)

            If bDebug Then
                sErrDebug = sErrDebug & vbCrLf & "Check Utente in TurboDoc"
            End If

            'Estraggo l'ID dell'utente che vuole inserire il documento
            iIDUtente = GetIDUser(sConnectionTD, UserTurboDoc)
            ' GetIDUser reports a user it cannot resolve as -1.
            If iIDUtente = -1 Then Throw New Exception("Utente non abilitato in TurboDoc")

            If bDebug Then
                sErrDebug = sErrDebug & vbCrLf & "Check Tipo Documento in TurboDoc"
            End If
            'Verifico che il tipo doc TipoDocumento sia presente nella struttura di TurboDoc
            If Not ExistTipoDocumento(sConnectionTD, TipoDocumento, sDesErrore) Then Throw New Exception(sDesErrore)


            If bDebug Then
                sErrDebug = sErrDebug & vbCrLf & "Lettura della struttura del documento"
            End If

            'Estraggo i dettagli della struttura del tipo doc TipoDocumento 
            If Not GetStructDocument(sConnectionTD, TipoDocumento, StrutturaCampi, sDesErrore) Then Throw New Exception("Errore nella lettura della struttura del documento")

            If bDebug Then
                sErrDebug = sErrDebug & vbCrLf & "Get info protocollo documento"
            End If

            ' Recupero il tipo di protocollazione 
            If Not GetInfoProtocollo(sConnectionTD, iIDUtente, TipoDocumento, bDocInArchImg, sRegistro, sErrore) Then Throw New Exception("Errore nell'assegnazione del protocollo al documento")


            ' GetInfoProtocollo has just filled bDocInArchImg, sRegistro and sErrore. The next
            ' call passes the flag and the register to draw a number from the company database.
            If bDebug Then
                sErrDebug = sErrDebug & vbCrLf & "Assegnazione Numero Protocollo documento"
            End If
            'Recupero il nuovo numero di protocollo (il tipo di protocollazione viene verificato nella subordinata)
            iIDProtDoc = GetNumProtocollo(sConnectionImg, TipoDocumento, bDocInArchImg, sRegistro)
            ' A result of -1 from GetNumProtocollo means no number could be assigned.
            If iIDProtDoc = -1 Then Throw New Exception("Impossibile assegnare il Numero Protocollo al documento")

            If bDebug Then
                sErrDebug = sErrDebug & vbCrLf & "Generazione ID Documento"
            End If

            'Recupero un nuovo ID per il documento TD
            sDesErrore = ""
            ' sDesErrore is cleared first, so any text appended to the failure message comes only
            ' from GetIDDocumento.
            iIDDoc = GetIDDocumento(sConnectionImg, sDesErrore)
            If iIDDoc = -1 Then Throw New Exception("Errore nella generazione dell'ID del Documento - " + sDesErrore)

            If bDebug Then
                sErrDebug = sErrDebug & vbCrLf & "Check File Immagine Documento"
            End If

            'Se non è passato il File Stream non caricare nessuna immagine
            If StreamDocumento Is Nothing Then Throw New Exception("File relativo al documento non presente")

            If bDebug Then
                sErrDebug = sErrDebug & vbCrLf & "Get info volume TurboDoc"
            End If

            'Estraggo le informazioni relative al volume per il salvataggio del documento
            dtrVolAtt = GetVolumeAttivo(sConnectionTD)
            ' A Nothing row ends the call. The row's ID, Tipo, NomeServer, NomeDatabase and
            ' NomeTabella decide where the file bytes are stored.
            If dtrVolAtt Is Nothing Then Throw New Exception("Impossibile reperire le informazioni relative al volume per il salvataggio del documento")

            ' The volume ID is read for DOCUMENTI.Volume whatever the volume type.
            iIDVolAtt = dtrVolAtt("ID")

            'Se il documento è salvato su DB indipendente
            If UCase(dtrVolAtt("Tipo")) = "S" Then

                ' The placeholder <SOCIETA> in NomeDatabase stands for the company database
                ' itself. The row is edited in memory, so the file goes to that database's
                ' ArchivioImg table. The UCase comparisons make Tipo and the placeholder
                ' case-insensitive.
                If UCase(dtrVolAtt("NomeDatabase")) = "<SOCIETA>" Then
                    dtrVolAtt("NomeDatabase") = Societa
                    dtrVolAtt("NomeTabella") = "ArchivioImg"
                End If

                'Apro la connessione verso il DataBase del Volume
                sConnectionVol = New ClsDBAdoNet()
                sConnectionVol.ServerType = TServer.SrvMsSQL
                ' The volume database may sit on another server, named in NomeServer, but it is
                ' opened with the same login as the other connections.
                sConnectionVol.ServerName = dtrVolAtt("NomeServer")
                sConnectionVol.PathDatabase = ""
                sConnectionVol.Database = dtrVolAtt("NomeDatabase")
                sConnectionVol.Username = sUsernameConnection
                sConnectionVol.Password = sPasswordConnection


                If Not sConnectionVol.OpenConnection() Then Throw New Exception("Connessione " & dtrVolAtt("NomeDatabase") & " (" & dtrVolAtt("NomeServer") & ")" & vbCrLf & sConnectionVol.DescriptionError)
            End If

            'Se il nome del file non è specificato lo compongo con tipo e ID del documento
            If NomeFileDoc = "" Then
                ' The default file name is the type, an underscore and the new ID, so type 'FAT'
                ' with ID 125 gives 'FAT_125'.
                NomeFileDoc = TipoDocumento & "_" & iIDDoc
            End If

            ' Set to True whatever GetInfoProtocollo returned, so the file block further down
            ' always runs.
            bDocInArchImg = True
            'Assegno i valori ai campi della struttura
            StrutturaCampi(0).ValueDocument = iIDProtDoc
            StrutturaCampi(1).ValueDocument = sErrore
            StrutturaCampi(2).ValueDocument = NumDoc
            StrutturaCampi(3).ValueDocument = DataDoc
            StrutturaCampi(4).ValueDocument = Key1
            StrutturaCampi(5).ValueDocument = Key2
            StrutturaCampi(6).ValueDocument = Key3
            StrutturaCampi(7).ValueDocument = Key4
            StrutturaCampi(8).ValueDocument = Key5
            StrutturaCampi(9).ValueDocument = Key6
            StrutturaCampi(10).ValueDocument = Key7
            StrutturaCampi(11).ValueDocument = Key8
            StrutturaCampi(12).ValueDocument = Key9
            StrutturaCampi(13).ValueDocument = Oggetto
            StrutturaCampi(14).ValueDocument = Dato1
            StrutturaCampi(15).ValueDocument = Dato2
            StrutturaCampi(16).ValueDocument = Dato3
            StrutturaCampi(17).ValueDocument = Dato4
            StrutturaCampi(18).ValueDocument = Tab0
            StrutturaCampi(19).ValueDocument = Tab1
            StrutturaCampi(20).ValueDocument = Tab2
            StrutturaCampi(21).ValueDocument = sNoteDoc

            If bDebug Then
                sErrDebug = sErrDebug & vbCrLf & "Auto Complete Fields Document"
            End If

            'Completo automaticamente gli eventuali campi specificati come save
            If Not AutoCompleteFieldsDocument(sConnectionImg, StrutturaCampi, sDesErrore) Then Throw New Exception(sDesErrore)

            ' Mandatory-field checking runs only after AutoCompleteFieldsDocument, so values it
            ' fills in on the company connection count toward the check.
            If bDebug Then
                sErrDebug = sErrDebug & vbCrLf & "Check Value Field Document"
            End If

            'Verifico i campi obbligatori
            If Not CheckValueFieldDocument(StrutturaCampi, sDesErrore) Then Throw New Exception(sDesErrore)


            'Stato del documento
            If TDFrom = "" Then
                ' Any non-empty TDFrom gives state 9. InserisciDoc passes an empty value (state
                ' 1), and InserisciDocTD passes 'TDClient' (state 9).
                iStatoDoc = 1
            Else
                iStatoDoc = 9
            End If

            If bDebug Then
                sErrDebug = sErrDebug & vbCrLf & "INSERIMENTO DOCUMENTO NELLA TABELLA DOCUMENTI"
            End If

            '-- Compongo il comando sql di inserimento del record (Comune)
            sSql = "INSERT INTO DOCUMENTI("
            sSql = sSql & "ID,"
            sSql = sSql & "TipoDoc,"
            sSql = sSql & "StatoDoc,"
            sSql = sSql & "TipoProt,"
            sSql = sSql & "NumProt,"
            sSql = sSql & "DataProt,"
            sSql = sSql & "NumDoc,"
            ' DataDoc is listed only when slot 3 parses as a date, and the VALUES part repeats the
            ' same IsDate test, so the column count and value count stay equal. With a non-date
            ' value the column is simply left out of the insert.
            If IsDate(StrutturaCampi(3).ValueDocument) Then sSql = sSql & "DataDoc,"
            sSql = sSql & "campokey1,"
            sSql = sSql & "campokey2,"
            sSql = sSql & "campokey3,"
            sSql = sSql & "campokey4,"
            sSql = sSql & "campokey5,"
            sSql = sSql & "campokey6,"
            sSql = sSql & "campokey7,"
            sSql = sSql & "campokey8,"
            sSql = sSql & "campokey9,"
            sSql = sSql & "Oggetto,"

            ' Audit columns. Owner, creator and last modifier are all the calling user, and
            ' creation and modification times both come from the web server's current time.
            sSql = sSql & "IdProprietario,"
            sSql = sSql & "DataCreaz,"
            sSql = sSql & "IdUteCreaz,"
            sSql = sSql & "DataUltMod,"
            sSql = sSql & "IdUteUltMod,"
            sSql = sSql & "Volume,"
            sSql = sSql & "Validita,"
            sSql = sSql & "Riservato,"
            sSql = sSql & "NomeFileImg,"
            sSql = sSql & "NoteDoc"
            sSql = sSql & ") "
            sSql = sSql & " VALUES ("
            ' Numeric values are concatenated bare, and text values go inside quotes after passing
            ' through Apici. Dates and booleans are formatted by the company connection's
            ' GetSQLDate and GetSQLBool.
            sSql = sSql & "" & iIDDoc & ","
            sSql = sSql & "'" & Apici(TipoDocumento) & "',"
            sSql = sSql & "" & iStatoDoc & ","
            sSql = sSql & "'" & Apici(sRegistro) & "',"
            sSql = sSql & "" & StrutturaCampi(0).ValueDocument & ","
            ' DataProt is written from slot 1 through GetSQLDate.
            sSql = sSql & "" & sConnectionImg.GetSQLDate(StrutturaCampi(1).ValueDocument) & ","
            sSql = sSql & "'" & Apici(StrutturaCampi(2).ValueDocument) & "',"
            If IsDate(StrutturaCampi(3).ValueDocument) Then sSql = sSql & "" & sConnectionImg.GetSQLDate(StrutturaCampi(3).ValueDocument) & ","
            sSql = sSql & "'" & Apici(StrutturaCampi(4).ValueDocument) & "',"
            sSql = sSql & "'" & Apici(StrutturaCampi(5).ValueDocument) & "',"
            sSql = sSql & "'" & Apici(StrutturaCampi(6).ValueDocument) & "',"
            sSql = sSql & "'" & Apici(StrutturaCampi(7).ValueDocument) & "',"
            sSql = sSql & "'" & Apici(StrutturaCampi(8).ValueDocument) & "',"
            sSql = sSql & "'" & Apici(StrutturaCampi(9).ValueDocument) & "',"
            sSql = sSql & "'" & Apici(StrutturaCampi(10).ValueDocument) & "',"
            sSql = sSql & "'" & Apici(StrutturaCampi(11).ValueDocument) & "',"
            sSql = sSql & "'" & Apici(StrutturaCampi(12).ValueDocument) & "',"
            sSql = sSql & "'" & Apici(StrutturaCampi(13).ValueDocument) & "',"

            sSql = sSql & "" & iIDUtente & ","
            sSql = sSql & "" & sConnectionImg.GetSQLDate(Now) & ","
            sSql = sSql & "" & iIDUtente & ","
            sSql = sSql & "" & sConnectionImg.GetSQLDate(Now) & ","
            sSql = sSql & "" & iIDUtente & ","
            sSql = sSql & "" & iIDVolAtt & ","
            ' Every new document gets Validita 0 and Riservato false.
            sSql = sSql & "0,"
            sSql = sSql & "" & sConnectionImg.GetSQLBool(False) & ","
            sSql = sSql & "'" & Apici(NomeFileDoc) & "',"
            sSql = sSql & "'" & Apici(StrutturaCampi(21).ValueDocument) & "'"
            sSql = sSql & ") "

            If bDebug Then
                sErrDebug = sErrDebug & vbCrLf & " Insert Documenti"
            End If
            'Scrivo il record in tabella
            If Not sConnectionImg.ExecuteSql(sSql) Then Throw New Exception(sConnectionImg.DescriptionError)



            'Inserisco nel database TurboDoc i campi della parte dinamica (solo quelli che hanno il flag SaveDinamic)
            sSql = "INSERT INTO DATI "
            ' The DATI row is keyed by iIDDoc in IdProt. It carries slots 14 to 17 as dato1 to
            ' dato4 and slots 18 to 20 as lista1 to lista3.
            sSql = sSql & "(IdProt"
            sSql = sSql & ",dato1"
            sSql = sSql & ",dato2"
            sSql = sSql & ",dato3"
            sSql = sSql & ",dato4"
            sSql = sSql & ",lista1"
            sSql = sSql & ",lista2"
            sSql = sSql & ",lista3)"
            sSql = sSql & " VALUES "
            sSql = sSql & "(" & iIDDoc & ""
            sSql = sSql & ",'" & Apici(StrutturaCampi(14).ValueDocument) & "'"
            sSql = sSql & ",'" & Apici(StrutturaCampi(15).ValueDocument) & "'"
            sSql = sSql & ",'" & Apici(StrutturaCampi(16).ValueDocument) & "'"
            sSql = sSql & ",'" & Apici(StrutturaCampi(17).ValueDocument) & "'"
            sSql = sSql & ",'" & Apici(StrutturaCampi(18).ValueDocument) & "'"
            sSql = sSql & ",'" & Apici(StrutturaCampi(19).ValueDocument) & "'"
            sSql = sSql & ",'" & Apici(StrutturaCampi(20).ValueDocument) & "')"

            If bDebug Then
                sErrDebug = sErrDebug & vbCrLf & "Insert Dati"
            End If
            'Scrivo il record in tabella
            If Not sConnectionImg.ExecuteSql(sSql) Then Throw New Exception(sConnectionImg.DescriptionError)


            'Inserisco il file Immagine
            If bDocInArchImg Then

                If bDebug Then
                    sErrDebug = sErrDebug & vbCrLf & "Insert Immagine"
                End If

                ' Only a volume of type S gets a file row from this method; other volume types
                ' store no file bytes here.
                If UCase(dtrVolAtt("Tipo")) = "S" Then
                    'Il File dell'Immagine lo devo inserire su database diverso
                    sCmps(0) = "IDDocumento"
                    sCmps(1) = "NomeFile"
                    sCmps(2) = "FileASCII"

                    ' The byte array is passed as the FileASCII value to InsertRow on the volume
                    ' connection. It goes into the table named by the volume row, which is
                    ' ArchivioImg when the placeholder was resolved.
                    sValueProt(0) = iIDDoc
                    sValueProt(1) = NomeFileDoc
                    sValueProt(2) = StreamDocumento

                    'Scrivo il file nel DB
                    If Not sConnectionVol.InsertRow(dtrVolAtt("NomeTabella"), sCmps, sValueProt) Then Throw New Exception(sConnectionVol.DescriptionError)

                ElseIf UCase(dtrVolAtt("Tipo")) = "R" Then

                End If

            End If

            If bDebug Then
                sErrDebug = sErrDebug & vbCrLf & "END"
            End If

            '*** OPERAZIONE COMPLETATA CON SUCCESSO ***
            InserisciDocEx = 0

        Catch ex As Exception
            ' On the error path sError receives the message of the step that threw.
            sError = ex.Message

            If bDebug Then
                ' With Debug on, the step trail is appended after a DEBUG marker unless it is
                ' identical to the message.
                If Not sErrDebug = sError Then sError = ex.Message & vbCrLf & "DEBUG:" & vbCrLf & sErrDebug
            End If

            InserisciDocEx = 1
        Finally
            ' All three connections are closed whichever step failed. The volume connection exists
            ' only for type S volumes, so the Nothing checks skip it otherwise.
            If Not sConnectionTD Is Nothing Then
                sConnectionTD.CloseConnection()
                sConnectionTD = Nothing
            End If
            If Not sConnectionImg Is Nothing Then
                sConnectionImg.CloseConnection()
                sConnectionImg = Nothing
            End If
            If Not sConnectionVol Is Nothing Then
                sConnectionVol.CloseConnection()
                sConnectionVol = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Returns the contents of a configured list from a company database. GetParameterList reads
    ''' the settings for list IDLista, and GetResultList runs the list into dsResult. Both helpers
    ''' report failure text through sSQLQuery, which is then thrown as the message.
    ''' </summary>
    <WebMethod(EnableSession:=True, Description:="GetItemList")> _
    Function GetItemList(ByVal AuthenticationKey As String, ByVal Societa As String, ByVal IDLista As Integer, ByRef sError As String) As DataSet
        Dim sConnectionImg As ClsDBAdoNet = Nothing
        Dim sErrDescrizione As String = ""
        Dim sNomeTab As String = "Fornitori"
        Dim dsResult As DataSet = Nothing

        Dim ParamList As StrParamListNet
        Dim sSQLQuery As String = ""

        Try
            'Controllo il Token di Autenticazione
            If Not CheckAuthenticationKey(AuthenticationKey) Then Throw New Exception("Autenticazione fallita")

            'Aggiorno il DataBase
            Societa = Societa & "TDOC"

            'Apro la connessione verso la società dell'Utente
            sConnectionImg = New ClsDBAdoNet()
            sConnectionImg.ServerType = TServer.SrvMsSQL
            sConnectionImg.ServerName = sServerConnection
            sConnectionImg.PathDatabase = ""
            sConnectionImg.Database = Societa
            sConnectionImg.Username = sUsernameConnection
            sConnectionImg.Password = sPasswordConnection

            'Apro la connessione al DataBase del cliente
            If Not sConnectionImg.OpenConnection() Then Throw New Exception(sConnectionImg.DescriptionError)

            'Configurazione della struttura per l'estrazione delle liste
            ParamList.ConnectionInfo = sConnectionImg
            ' ConnectionInfo refers to the same object as sConnectionImg, so closing one closes
            ' the connection of the other.
            ParamList.NumLista = IDLista

            'Recupero le informazioni sulla lista da estrarre
            If Not GetParameterList(ParamList, sSQLQuery) Then Throw New Exception(sSQLQuery)

            'Estraggo la lista
            If Not GetResultList(ParamList, dsResult, sSQLQuery) Then Throw New Exception(sSQLQuery)

            ' The connection is closed here and again in Finally. The ConnectionState tests close
            ' the ParamList connections only while they are still on.
            sConnectionImg.CloseConnection()

            'Chiudo gli eventuali oggetti
            If Not ParamList.ConnectionInfo Is Nothing Then
                If ParamList.ConnectionInfo.ConnectionState = TConnectionState.ConnectionOn Then ParamList.ConnectionInfo.CloseConnection()
                ParamList.ConnectionInfo = Nothing
            End If
            ' ConnectionExe is not set in this method; it is closed and released here only if the
            ' list helpers set it.
            If Not ParamList.ConnectionExe Is Nothing Then
                If ParamList.ConnectionExe.ConnectionState = TConnectionState.ConnectionOn Then ParamList.ConnectionExe.CloseConnection()
                ParamList.ConnectionExe = Nothing
            End If


            GetItemList = dsResult

        Catch ex As Exception
            sError = ex.Message
            GetItemList = Nothing
        Finally
            ' Cleanup repeats the success-path steps so connections are also released when a
            ' helper throws.
            If Not sConnectionImg Is Nothing Then
                sConnectionImg.CloseConnection()
                sConnectionImg = Nothing
            End If
            'Chiudo gli eventuali oggetti
            If Not ParamList.ConnectionInfo Is Nothing Then
                If ParamList.ConnectionInfo.ConnectionState = TConnectionState.ConnectionOn Then ParamList.ConnectionInfo.CloseConnection()
                ParamList.ConnectionInfo = Nothing
            End If
            If Not ParamList.ConnectionExe Is Nothing Then
                If ParamList.ConnectionExe.ConnectionState = TConnectionState.ConnectionOn Then ParamList.ConnectionExe.CloseConnection()
                ParamList.ConnectionExe = Nothing
            End If

        End Try
    End Function


    ''' <summary>
    ''' Lists a company database's suppliers as one column named Fornitore, each value being CodFor,
    ''' a dash and Denom, for example 'F01-Alpha'. When the Fornitori table is missing, the result
    ''' is Nothing and sError reads 'Anagrafica Fornitori non disponibile'.
    ''' </summary>
    <WebMethod(EnableSession:=True, Description:="GetFornitori")> _
    Function GetFornitori(ByVal AuthenticationKey As String, ByVal Societa As String, ByRef sError As String) As DataSet
        Dim sConnectionImg As ClsDBAdoNet = Nothing
        Dim sErrDescrizione As String = ""
        Dim sSQLQuery As String = ""
        Dim sNomeTab As String = "Fornitori"
        Dim dsResult As DataSet = Nothing

        Try
            'Controllo il Token di Autenticazione
            If Not CheckAuthenticationKey(AuthenticationKey) Then Throw New Exception("Autenticazione fallita")

            'Aggiorno il DataBase
            Societa = Societa & "TDOC"

            'Istanzio l'oggetto connessione
            sConnectionImg = New ClsDBAdoNet()
            sConnectionImg.ServerType = ClsDBAdoNet.TServer.SrvMsSQL
            sConnectionImg.ServerName = sServerConnection
            sConnectionImg.PathDatabase = ""
            sConnectionImg.Database = Societa
            sConnectionImg.Username = sUsernameConnection
            sConnectionImg.Password = sPasswordConnection

            'Apro la connessione al DataBase del cliente
            If Not sConnectionImg.OpenConnection() Then Throw New Exception(sConnectionImg.DescriptionError)

            'Verifico l'esistenza della tabella dei Fornitori
            If Not sConnectionImg.TableExist(sNomeTab) Then Throw New Exception("Anagrafica Fornitori non disponibile")

            ' With SQL Server string concatenation, a NULL code or name makes that row's value
            ' NULL.
            sSQLQuery = "SELECT CodFor + '-' + Denom AS Fornitore FROM " & sNomeTab

            'Estraggo il risultato della query
            If Not sConnectionImg.ExecuteSql(sSQLQuery, dsResult, "ExecuteSql") Then Throw New Exception(sConnectionImg.DescriptionError)

            sConnectionImg.CloseConnection()

            GetFornitori = dsResult

        Catch ex As Exception
            sError = ex.Message
            GetFornitori = Nothing
        Finally
            If Not sConnectionImg Is Nothing Then
                sConnectionImg.CloseConnection()
                sConnectionImg = Nothing
            End If
        End Try
    End Function
    ''' <summary>
    ''' Same flow as GetFornitori over the Clienti table. Each value is CodCli, a dash and Denom,
    ''' returned in a column named Cliente.
    ''' </summary>
    <WebMethod(EnableSession:=True, Description:="GetClienti")> _
    Function GetClienti(ByVal AuthenticationKey As String, ByVal Societa As String, ByRef sError As String) As DataSet
        Dim sConnectionImg As ClsDBAdoNet = Nothing
        Dim sErrDescrizione As String = ""
        Dim sSQLQuery As String = ""
        Dim sNomeTab As String = "Clienti"
        Dim dsResult As DataSet = Nothing

        Try
            'Controllo il Token di Autenticazione
            If Not CheckAuthenticationKey(AuthenticationKey) Then Throw New Exception("Autenticazione fallita")

            'Aggiorno il DataBase
            Societa = Societa & "TDOC"

            'Istanzio l'oggetto connessione
            sConnectionImg = New ClsDBAdoNet()
            sConnectionImg.ServerType = ClsDBAdoNet.TServer.SrvMsSQL
            sConnectionImg.ServerName = sServerConnection
            sConnectionImg.PathDatabase = ""
            sConnectionImg.Database = Societa
            sConnectionImg.Username = sUsernameConnection
            sConnectionImg.Password = sPasswordConnection

            'Apro la connessione al DataBase del cliente
            If Not sConnectionImg.OpenConnection() Then Throw New Exception(sConnectionImg.DescriptionError)

            'Verifico l'esistenza della tabella dei Clienti
            If Not sConnectionImg.TableExist(sNomeTab) Then Throw New Exception("Anagrafica Clienti non disponibile")

            ' As in GetFornitori, a NULL CodCli or Denom yields NULL for that row.
            sSQLQuery = "SELECT CodCli + '-' + Denom AS Cliente FROM " & sNomeTab

            'Estraggo il risultato della query
            If Not sConnectionImg.ExecuteSql(sSQLQuery, dsResult, "ExecuteSql") Then Throw New Exception(sConnectionImg.DescriptionError)

            sConnectionImg.CloseConnection()

            GetClienti = dsResult

        Catch ex As Exception
            sError = ex.Message
            GetClienti = Nothing
        Finally
            If Not sConnectionImg Is Nothing Then
                sConnectionImg.CloseConnection()
                sConnectionImg = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Runs the caller's SQL text, as given, against the company database formed by appending TDOC
    ''' to Database, and returns the result as a DataSet. The key argument is the only check made.
    ''' </summary>
    <WebMethod(EnableSession:=True, Description:="ExecuteSqlQuery")> _
    Function ExecuteSqlQuery(ByVal AuthenticationKey As String, ByVal Database As String, ByVal sSqlQuery As String, ByRef sError As String) As DataSet
        Dim sConnectionImg As ClsDBAdoNet = Nothing
        Dim dsResult As DataSet = Nothing

        Try
            'Controllo il Token di Autenticazione
            If Not CheckAuthenticationKey(AuthenticationKey) Then Throw New Exception("Autenticazione fallita")

            'Aggiorno il DataBase
            Database = Database & "TDOC"

            'Istanzio l'oggetto connessione
            sConnectionImg = New ClsDBAdoNet()
            sConnectionImg.ServerType = ClsDBAdoNet.TServer.SrvMsSQL
            sConnectionImg.ServerName = sServerConnection
            sConnectionImg.PathDatabase = ""
            sConnectionImg.Database = Database
            sConnectionImg.Username = sUsernameConnection
            sConnectionImg.Password = sPasswordConnection

            'Apro la connessione al DataBase del cliente
            If Not sConnectionImg.OpenConnection() Then Throw New Exception(sConnectionImg.DescriptionError)

            'Estraggo il risultato della query
            If Not sConnectionImg.ExecuteSql(sSqlQuery, dsResult, "ExecuteSql") Then Throw New Exception(sConnectionImg.DescriptionError)

            sConnectionImg.CloseConnection()

            ExecuteSqlQuery = dsResult

        Catch ex As Exception
            sError = ex.Message
            ExecuteSqlQuery = Nothing
        Finally
            If Not sConnectionImg Is Nothing Then
                sConnectionImg.CloseConnection()
                sConnectionImg = Nothing
            End If

        End Try
    End Function


    '-------------------------------- INIZIO - WEB SERVICE PER GESTIRE I CLIENT NEW CONNECTION --------------------------------------------
#Region "WS Standard Client New Connection"

    ''' <summary>
    ''' Fixed reply for connectivity tests; it needs neither the key nor the header.
    ''' </summary>
    <WebMethod(EnableSession:=True, Description:="Servizio di prova. Restituisce il messaggio Hello World ")> _
    Function HelloWorld() As String
        Return "Hello World"
    End Function

    ''' <summary>
    ''' Runs a query against the database named exactly by sDatabase, with no suffix added, and
    ''' returns the DataSet through oDataSet. AuthenticationUser throws on a bad header, and the
    ''' Catch turns that into False with 'Autenticazione fallita' in sError. GetFileHash and
    ''' GetFilesHash call this method directly, so its header check runs again inside them.
    ''' </summary>
    <WebMethod(EnableSession:=True, Description:="Esegue la query SQL e restituisce un DataSet"), SoapHeader("AuthenticationClient", Direction:=SoapHeaderDirection.InOut)> _
   Public Function ExecuteSqlDataSet(ByVal sDatabase As String, ByVal sSqlQuery As String, ByRef oDataSet As DataSet, ByRef sError As String) As Boolean
        'Dichiarazione degli oggetti
        Dim sConnection As ClsDBAdoNet = Nothing

        Try

            'AUTENTICAZIONE USER
            AuthenticationUser()

            'Istanzio l'oggetto connessione
            sConnection = New ClsDBAdoNet()
            sConnection.ServerType = TServer.SrvMsSQL
            sConnection.ServerName = sServerConnection
            sConnection.PathDatabase = ""
            sConnection.Database = sDatabase
            sConnection.Username = sUsernameConnection
            sConnection.Password = sPasswordConnection

            'Apro la connessione
            If Not sConnection.OpenConnection() Then Throw New Exception(sConnection.DescriptionError)

            'Eseguo la query SQL
            If Not sConnection.ExecuteSql(sSqlQuery, oDataSet, "ExecuteSql") Then Throw New Exception(sConnection.DescriptionError)

            'Chiudo la connessione
            sConnection.CloseConnection()

            '*** OPERAZIONE COMPLETATA CON SUCCESSO ***
            Return True

        Catch ex As Exception
            sError = ex.Message
            Return False
        Finally
            ' Finally only drops the reference; CloseConnection is reached inside the Try once the
            ' query has succeeded.
            sConnection = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same flow as ExecuteSqlDataSet, but uses the DataTable overload of ExecuteSql and returns
    ''' the result through oDataTable.
    ''' </summary>
    <WebMethod(EnableSession:=True, Description:="Esegue la query SQL e restituisce un DataTable"), SoapHeader("AuthenticationClient", Direction:=SoapHeaderDirection.InOut)> _
    Public Function ExecuteSqlDataTable(ByVal sDatabase As String, ByVal sSqlQuery As String, ByRef oDataTable As DataTable, ByRef sError As String) As Boolean
        'Dichiarazione degli oggetti
        Dim sConnection As ClsDBAdoNet = Nothing

        Try

            'AUTENTICAZIONE USER
            AuthenticationUser()

            'Istanzio l'oggetto connessione
            sConnection = New ClsDBAdoNet()
            sConnection.ServerType = TServer.SrvMsSQL
            sConnection.ServerName = sServerConnection
            sConnection.PathDatabase = ""
            sConnection.Database = sDatabase
            sConnection.Username = sUsernameConnection
            sConnection.Password = sPasswordConnection

            'Apro la connessione
            If Not sConnection.OpenConnection() Then Throw New Exception(sConnection.DescriptionError)

            'Eseguo la query SQL
            If Not sConnection.ExecuteSql(sSqlQuery, oDataTable) Then Throw New Exception(sConnection.DescriptionError)

            'Chiudo la connessione
            sConnection.CloseConnection()

            '*** OPERAZIONE COMPLETATA CON SUCCESSO ***
            Return True

        Catch ex As Exception
            sError = ex.Message
            Return False
        Finally
            sConnection = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Runs a statement without reading a result set. It returns True only when
    ''' ClsDBAdoNet.ExecuteSql reports success.
    ''' </summary>
    <WebMethod(EnableSession:=True, Description:="Esegue la query SQL"), SoapHeader("AuthenticationClient", Direction:=SoapHeaderDirection.InOut)> _
    Public Function ExecuteSql(ByVal sDatabase As String, ByVal sSqlQuery As String, ByRef sError As String) As Boolean
        'Dichiarazione degli oggetti
        Dim sConnection As ClsDBAdoNet

        Try

            'AUTENTICAZIONE USER
            AuthenticationUser()

            'Istanzio l'oggetto connessione
            sConnection = New ClsDBAdoNet()
            sConnection.ServerType = TServer.SrvMsSQL
            sConnection.ServerName = sServerConnection
            sConnection.PathDatabase = ""
            sConnection.Database = sDatabase
            sConnection.Username = sUsernameConnection
            sConnection.Password = sPasswordConnection

            'Apro la connessione
            If Not sConnection.OpenConnection() Then Throw New Exception(sConnection.DescriptionError)

            'Eseguo la query SQL
            If Not sConnection.ExecuteSql(sSqlQuery) Then Throw New Exception(sConnection.DescriptionError)

            'Chiudo la connessione
            sConnection.CloseConnection()

            '*** OPERAZIONE COMPLETATA CON SUCCESSO ***
            Return True

        Catch ex As Exception
            sError = ex.Message
            Return False
        Finally
            sConnection = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Inserts one row into sTable through InsertRow, pairing sFieldName and oFieldValue by
    ''' position.
    ''' </summary>
    <WebMethod(EnableSession:=True, Description:="Esegue la query SQL"), SoapHeader("AuthenticationClient", Direction:=SoapHeaderDirection.InOut)> _
    Public Function InsertRowIntoTable(ByVal sDatabase As String, ByVal sTable As String, ByVal sFieldName() As String, ByVal oFieldValue() As Object, ByRef sError As String) As Boolean
        'Dichiarazione degli oggetti
        Dim sConnection As ClsDBAdoNet

        Try

            'AUTENTICAZIONE USER
            AuthenticationUser()

            'Istanzio l'oggetto connessione
            sConnection = New ClsDBAdoNet()
            sConnection.ServerType = TServer.SrvMsSQL
            sConnection.ServerName = sServerConnection
            sConnection.PathDatabase = ""
            sConnection.Database = sDatabase
            sConnection.Username = sUsernameConnection
            sConnection.Password = sPasswordConnection

            'Apro la connessione
            If Not sConnection.OpenConnection() Then Throw New Exception(sConnection.DescriptionError)

            'Eseguo la query SQL
            If Not sConnection.InsertRow(sTable, sFieldName, oFieldValue) Then Throw New Exception(sConnection.DescriptionError)

            'Chiudo la connessione
            sConnection.CloseConnection()

            '*** OPERAZIONE COMPLETATA CON SUCCESSO ***
            Return True

        Catch ex As Exception
            sError = ex.Message
            Return False
        Finally
            sConnection = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Updates the rows of sTable selected by sWhere, passing the field and value arrays and the
    ''' condition unchanged to UpdateRow.
    ''' </summary>
    <WebMethod(EnableSession:=True, Description:="Esegue la query SQL"), SoapHeader("AuthenticationClient", Direction:=SoapHeaderDirection.InOut)> _
    Public Function UpdateRowIntoTable(ByVal sDatabase As String, ByVal sTable As String, ByVal sFieldName() As String, ByVal oFieldValue() As Object, ByVal sWhere As String, ByRef sError As String) As Boolean
        'Dichiarazione degli oggetti
        Dim sConnection As ClsDBAdoNet

        Try

            'AUTENTICAZIONE USER
            AuthenticationUser()

            'Istanzio l'oggetto connessione
            sConnection = New ClsDBAdoNet()
            sConnection.ServerType = TServer.SrvMsSQL
            sConnection.ServerName = sServerConnection
            sConnection.PathDatabase = ""
            sConnection.Database = sDatabase
            sConnection.Username = sUsernameConnection
            sConnection.Password = sPasswordConnection

            'Apro la connessione
            If Not sConnection.OpenConnection() Then Throw New Exception(sConnection.DescriptionError)

            'Eseguo la query SQL
            If Not sConnection.UpdateRow(sTable, sFieldName, oFieldValue, sWhere) Then Throw New Exception(sConnection.DescriptionError)

            'Chiudo la connessione
            sConnection.CloseConnection()

            '*** OPERAZIONE COMPLETATA CON SUCCESSO ***
            Return True

        Catch ex As Exception
            sError = ex.Message
            Return False
        Finally
            sConnection = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Copies a whole DataSet into a database. For each DataTable, SqlTableCreator creates the
    ''' table from the DataTable's schema, then every row is inserted through InsertRow with its
    ''' values turned into strings. The first failing insert throws and stops the copy at that row.
    ''' </summary>
    <WebMethod(EnableSession:=True, Description:="Esegue la query SQL"), SoapHeader("AuthenticationClient", Direction:=SoapHeaderDirection.InOut)> _
    Public Function AddTableToDatabase(ByVal sDatabase As String, ByVal oDataSet As DataSet, ByRef sError As String) As Boolean
        'Dichiarazione degli oggetti
        Dim sConnection As ClsDBAdoNet
        Dim dTable As DataTable = Nothing
        Dim dRow As DataRow = Nothing
        Dim DCol As DataColumn = Nothing

        'Dichiarazioni delle variabili
        Dim sValue() As String
        Dim sField() As String
        Dim sTable As String
        Dim sValueComposto As String = ""
        Dim i As Integer

        Try

            'AUTENTICAZIONE USER
            AuthenticationUser()

            'Istanzio l'oggetto connessione
            sConnection = New ClsDBAdoNet()
            sConnection.ServerType = TServer.SrvMsSQL
            sConnection.ServerName = sServerConnection
            sConnection.PathDatabase = ""
            sConnection.Database = sDatabase
            sConnection.Username = sUsernameConnection
            sConnection.Password = sPasswordConnection

            'Apro la connessione
            If Not sConnection.OpenConnection() Then Throw New Exception(sConnection.DescriptionError)

            Dim objTableCreator As New SqlTableCreator

            'creo tutte le tabelle e tutti i record
            For Each dTable In oDataSet.Tables

                ' One creator serves all tables; its connection is reassigned on each pass before
                ' CreateFromDataTable runs.
                objTableCreator.ConnectionDB = sConnection
                objTableCreator.CreateFromDataTable(dTable)

                sTable = dTable.TableName

                'Compongo l'array dei campi
                ReDim sField(dTable.Columns.Count - 1)
                ' sField holds the column names in column order, the same order in which each
                ' row's value array is filled below.
                i = 0
                For Each DCol In dTable.Columns
                    sField(i) = DCol.ColumnName
                    i += 1
                Next

                'scorro tutti i record
                For Each dRow In dTable.Rows
                    'compongo la list dei valori, istanziando un array di ObjType di lunghezza corretta
                    i = 0
                    ' A fresh array is made for each row, sized to the column count.
                    ReDim sValue(dTable.Columns.Count - 1)
                    For Each DCol In dTable.Columns
                        ' An empty cell, including DBNull whose ToString is empty, is replaced by
                        ' SQLGetDefaultValue. That call receives the column's type and MaxLength
                        ' plus the fixed arguments 10 and 2.
                        If dRow.Item(DCol.ColumnName).ToString = "" Then
                            sValue(i) = SQLGetDefaultValue(DCol.DataType, DCol.MaxLength, 10, 2)
                        Else
                            sValue(i) = dRow.Item(DCol.ColumnName).ToString
                        End If
                        i = i + 1
                    Next

                    If Not sConnection.InsertRow(sTable, sField, sValue) Then Throw New Exception(sConnection.DescriptionError)

                Next

            Next

            'Chiudo la connessione
            sConnection.CloseConnection()

            '*** OPERAZIONE COMPLETATA CON SUCCESSO ***
            Return True

        Catch ex As Exception
            sError = ex.Message
            Return False
        Finally
            sConnection = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Same table-by-table copy as AddTableToDatabase, except each row is written as a literal
    ''' INSERT statement. Its values are already formatted for SQL, coming from SQLGetValue or as
    ''' quoted defaults.
    ''' </summary>
    <WebMethod(EnableSession:=True, Description:="Esegue la query SQL"), SoapHeader("AuthenticationClient", Direction:=SoapHeaderDirection.InOut)> _
    Public Function AddTableToDatabaseFromLists(ByVal sDatabase As String, ByVal oDataSet As DataSet, ByRef sError As String) As Boolean
        'Dichiarazione degli oggetti
        Dim sConnection As ClsDBAdoNet
        Dim dTable As DataTable = Nothing
        Dim dRow As DataRow = Nothing
        Dim DCol As DataColumn = Nothing

        'Dichiarazioni delle variabili
        Dim sValue() As String
        Dim sField() As String
        Dim sTable As String
        Dim sValueComposto As String = ""
        Dim i As Integer

        Try

            'AUTENTICAZIONE USER
            AuthenticationUser()

            'Istanzio l'oggetto connessione
            sConnection = New ClsDBAdoNet()
            sConnection.ServerType = TServer.SrvMsSQL
            sConnection.ServerName = sServerConnection
            sConnection.PathDatabase = ""
            sConnection.Database = sDatabase
            sConnection.Username = sUsernameConnection
            sConnection.Password = sPasswordConnection

            'Apro la connessione
            If Not sConnection.OpenConnection() Then Throw New Exception(sConnection.DescriptionError)

            Dim objTableCreator As New SqlTableCreator

            'creo tutte le tabelle e tutti i record
            For Each dTable In oDataSet.Tables

                objTableCreator.ConnectionDB = sConnection
                objTableCreator.CreateFromDataTable(dTable)

                sTable = dTable.TableName

                'Compongo l'array dei campi
                ReDim sField(dTable.Columns.Count - 1)
                i = 0
                For Each DCol In dTable.Columns
                    sField(i) = DCol.ColumnName
                    i += 1
                Next

                'scorro tutti i record
                For Each dRow In dTable.Rows
                    'compongo la list dei valori, istanziando un array di ObjType di lunghezza corretta
                    i = 0
                    ReDim sValue(dTable.Columns.Count - 1)
                    For Each DCol In dTable.Columns
                        If dRow.Item(DCol.ColumnName).ToString = "" Then
                            sValue(i) = SQLGetDefaultValue(DCol.DataType, DCol.MaxLength, 10, 2)
                            ' A default of 'CONTINUE' becomes SQL NULL, and any other default is
                            ' wrapped in single quotes.
                            sValue(i) = IIf(sValue(i) = "CONTINUE", "NULL", "'" & sValue(i) & "'")
                        Else
                            ' Non-empty cells are formatted by SQLGetValue according to the
                            ' column's data type, with the open connection passed along.
                            sValue(i) = SQLGetValue(DCol.DataType, dRow.Item(DCol.ColumnName).ToString, sConnection)
                        End If
                        i = i + 1
                    Next

                    ' For example, columns Cod and Nome with values 'A1' and NULL produce INSERT
                    ' INTO T(Cod,Nome) VALUES ('A1',NULL) .
                    sValueComposto = "INSERT INTO " & sTable & "(" & Join(sField, ",") & ") VALUES (" & Join(sValue, ",") & ") "

                    If Not sConnection.ExecuteSql(sValueComposto) Then Throw New Exception(sConnection.DescriptionError)

                Next

            Next

            'Chiudo la connessione
            sConnection.CloseConnection()

            '*** OPERAZIONE COMPLETATA CON SUCCESSO ***
            Return True

        Catch ex As Exception
            sError = ex.Message
            Return False
        Finally
            sConnection = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Looks up list iIDList in the Lists table to find its table name, then returns every row of
    ''' that table through oDataSet and sets DataSetName to the same name. When no Lists row has
    ''' that ID, Rows(0) throws and the method returns False with that exception's message.
    ''' </summary>
    <WebMethod(EnableSession:=True, Description:="Esegue la query SQL"), SoapHeader("AuthenticationClient", Direction:=SoapHeaderDirection.InOut)> _
    Public Function SyncDataList(ByVal sDatabase As String, ByVal iIDList As Integer, ByRef oDataSet As DataSet, ByRef sError As String) As Boolean
        'Definizione degli Oggetti
        Dim sConnection As ClsDBAdoNet

        Dim sSql As String
        Dim dtbList As DataTable = Nothing

        Try
            'AUTENTICAZIONE USER
            AuthenticationUser()

            'Istanzio l'oggetto connessione
            sConnection = New ClsDBAdoNet()
            sConnection.ServerType = TServer.SrvMsSQL
            sConnection.ServerName = sServerConnection
            sConnection.PathDatabase = ""
            sConnection.Database = sDatabase
            sConnection.Username = sUsernameConnection
            sConnection.Password = sPasswordConnection

            'Apro la connessione
            If Not sConnection.OpenConnection() Then Throw New Exception(sConnection.DescriptionError)

            'Estraggo le info della lista
            sSql = "SELECT SQL,NomeTab FROM Lists WHERE ID = " & iIDList

            'Estraggo il Dataset
            If Not sConnection.ExecuteSql(sSql, dtbList) Then Throw New Exception(sConnection.DescriptionError)

            ' Only the first Lists row is used, and its NomeTab is concatenated straight into the
            ' query.
            sSql = "SELECT * FROM " & dtbList.Rows(0).Item("NomeTab")

            If Not sConnection.ExecuteSql(sSql, oDataSet, dtbList.Rows(0).Item("NomeTab")) Then Throw New Exception(sConnection.DescriptionError)

            oDataSet.DataSetName = dtbList.Rows(0).Item("NomeTab")

            'Chiudo la connessione
            sConnection.CloseConnection()

            '*** OPERAZIONE COMPLETATA CON SUCCESSO ***
            Return True

        Catch ex As Exception
            sError = ex.Message
            Return False
        Finally
            sConnection = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Reports whether sDatabase can be opened with the configured login. It opens and closes a
    ''' connection and runs no query.
    ''' </summary>
    <WebMethod(EnableSession:=True, Description:="Controlla la presenza dell'archivio"), SoapHeader("AuthenticationClient", Direction:=SoapHeaderDirection.InOut)> _
    Public Function CheckDatabase(ByVal sDatabase As String, ByRef sError As String) As Boolean
        'Dichiarazione degli oggetti
        Dim sConnection As ClsDBAdoNet

        Try

            'AUTENTICAZIONE USER
            AuthenticationUser()

            'Istanzio l'oggetto connessione
            sConnection = New ClsDBAdoNet()
            sConnection.ServerType = TServer.SrvMsSQL
            sConnection.ServerName = sServerConnection
            sConnection.PathDatabase = ""
            sConnection.Database = sDatabase
            sConnection.Username = sUsernameConnection
            sConnection.Password = sPasswordConnection

            'Apro la connessione
            If Not sConnection.OpenConnection() Then Throw New Exception(sConnection.DescriptionError)

            'Chiudo la connessione
            sConnection.CloseConnection()

            '*** OPERAZIONE COMPLETATA CON SUCCESSO ***
            Return True

        Catch ex As Exception
            sError = ex.Message
            Return False
        Finally
            sConnection = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Runs a query, then turns the first result table into file bytes through ExportToExcel and
    ''' returns them in oFileSql. ExportToExcel drives a COM object created late-bound from the
    ''' ProgID Excel.Application. The database connection is closed before that object is created.
    ''' </summary>
    <WebMethod(EnableSession:=True, Description:="Esegue la query SQL e restituisce un DataSet"), SoapHeader("AuthenticationClient", Direction:=SoapHeaderDirection.InOut)> _
    Public Function ExportSqlDataSetToFile(ByVal sDatabase As String, ByVal sSqlQuery As String, ByRef oFileSql() As Byte, ByRef sError As String) As Boolean
        'Dichiarazione degli oggetti
        Dim sConnection As ClsDBAdoNet = Nothing
        Dim oDataSet As DataSet = Nothing
        Dim oApp As Object = Nothing
        Dim sErrDescription As String = ""

        Try

            'AUTENTICAZIONE USER
            AuthenticationUser()

            'Istanzio l'oggetto connessione
            sConnection = New ClsDBAdoNet()
            sConnection.ServerType = TServer.SrvMsSQL
            sConnection.ServerName = sServerConnection
            sConnection.PathDatabase = ""
            sConnection.Database = sDatabase
            sConnection.Username = sUsernameConnection
            sConnection.Password = sPasswordConnection

            'Apro la connessione
            If Not sConnection.OpenConnection() Then Throw New Exception(sConnection.DescriptionError)

            'Eseguo la query SQL
            If Not sConnection.ExecuteSql(sSqlQuery, oDataSet, "ExecuteSql") Then Throw New Exception(sConnection.DescriptionError)

            'Chiudo la connessione
            sConnection.CloseConnection()

            'Creo l'istanza di EXCEL
            Try
                ' CreateObject failures are caught here, so the next line can raise a readable
                ' message instead of the COM error.
                oApp = CreateObject("Excel.Application")
            Catch ex As Exception
                oApp = Nothing
            End Try

            If oApp Is Nothing Then Throw New Exception("Attenzione il programma Excel non è installato o non si dispone delle autorizzazioni necessarie.")

            ' Only Tables(0) of the result is exported; the error text from ExportToExcel becomes
            ' the thrown message.
            If Not ExportToExcel(oApp, oDataSet.Tables(0), oFileSql, sErrDescription) Then Throw New Exception(sErrDescription)

            '*** OPERAZIONE COMPLETATA CON SUCCESSO ***
            Return True

        Catch ex As Exception
            ' oFileSql is cleared on any failure, so no partial bytes come back.
            oFileSql = Nothing
            sError = ex.Message
            Return False
        Finally
            oApp = Nothing
            sConnection = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Funzione per verificare la possibilità di connessione al servizio, restituisce TRUE se il servizio è raggiungibile FALSE se non lo è.
    ''' </summary>
    ''' <param name="sError">Parametro di ritorno contenente il messaggio di errore (valido solo in caso di valore False)</param>
    ''' <returns>Restituisce TRUE se il servizio è disponibile FALSE se non lo è</returns>
    ''' <remarks></remarks>
    <WebMethod(EnableSession:=True, Description:="Esegue un test sulla connessione del servizio"), SoapHeader("AuthenticationClient", Direction:=SoapHeaderDirection.InOut)> _
    Public Function TestService(ByRef sError As String) As Boolean


        ' True means only that the header passed; no database is touched.
        Try
            'AUTENTICAZIONE USER
            AuthenticationUser()
            'Restituisce TRUE

            '*** OPERAZIONE COMPLETATA CON SUCCESSO ***
            Return True

        Catch ex As Exception
            sError = ex.Message
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Funzione per verificare la versione del Web Service
    ''' </summary>
    ''' <param name="sError">Parametro di ritorno contenente il messaggio di errore</param>
    ''' <returns>Restituisce la versione del serverizio e Vuoto in caso di errore</returns>
    ''' <remarks></remarks>
    <WebMethod(EnableSession:=True, Description:="Restituisce la versione del servizio"), SoapHeader("AuthenticationClient", Direction:=SoapHeaderDirection.InOut)> _
    Public Function GetVersionService(ByRef sError As String) As String

        Try
            'AUTENTICAZIONE USER
            AuthenticationUser()

            ' Returns the version of the assembly that contains this service, as text.
            Return Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString()
        Catch ex As Exception
            sError = ex.Message
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Funzione che verifica se l'utenza che sta chiamado il servizio è autorizzata ad utilizzarlo
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub AuthenticationUser()
        ' Access is granted only when a header is present and both its Username and Password equal
        ' the configured values.
        Dim bAuth As Boolean = True

        If AuthenticationClient Is Nothing Then
            bAuth = False
        ElseIf AuthenticationClient.Username <> sUserService Or AuthenticationClient.Password <> sPasswordService Then
            bAuth = False
        End If

        ' It throws rather than returning, so each caller's Catch turns a failed check into that
        ' caller's own error return.
        If Not bAuth Then Throw New Exception("Autenticazione fallita")

    End Sub

#End Region

    ''' <summary>
    ''' Accepts sKey only when a key is configured and sKey matches it ignoring case, so a
    ''' configured 'AbC1' accepts 'abc1'. An empty configured key rejects every call. The exception
    ''' only routes to False; callers raise their own 'Autenticazione fallita'.
    ''' </summary>
    Private Function CheckAuthenticationKey(ByVal sKey As String) As Boolean
        Try
            If sAuthenticationKey = "" Or UCase(sKey) <> UCase(sAuthenticationKey) Then Throw New Exception("Autenticazione fallita")
            CheckAuthenticationKey = True
        Catch ex As Exception
            CheckAuthenticationKey = False
        End Try
    End Function

    ''' <summary>
    ''' Writes one event through WriteEventLog, only when EventLog is on, to one file per day under
    ''' sPathEventLog. The name joins year, month and day without zero padding, so single-digit
    ''' months and days yield shorter file names.
    ''' </summary>
    Private Sub AddEventLog(ByVal iLivello As Integer, ByVal sProgetto As String, ByVal sFunzione As String, ByVal sEvent As String)
        Dim sFile As String

        If bEventLog Then
            sFile = sPathEventLog & "\EventLog_" & Now.Year & "-" & Now.Month & "-" & Now.Day & ".log"
            WriteEventLog(sFile, iLivello, sProgetto, sFunzione, sEvent)
        End If
    End Sub

    ''' <summary>
    ''' Returns the text GetHash computes over the stored bytes of one document, read from
    ''' ARCHIVIOIMG in the database Soc plus TDOC. A missing row gives an empty string with no
    ''' error. A GetHash failure also gives an empty string, with its message in sError.
    ''' </summary>
    <WebMethod(EnableSession:=True, Description:="Restituisce l'HASH esadecimale del file"), SoapHeader("AuthenticationClient", Direction:=SoapHeaderDirection.InOut)> _
    Public Function GetFileHash(ByVal Soc As String, ByVal IDDoc As Integer, ByRef sError As String) As String
        Dim rdrResult As DataTableReader
        Dim dstResult As DataSet

        Dim sSQL As String

        Dim BufferBites() As Byte
        Dim sHeshCode As String

        Try
            ' The header is checked here and again inside ExecuteSqlDataSet.
            AuthenticationUser()

            sSQL = "SELECT FileASCII FROM ARCHIVIOIMG WHERE IDDocumento=" & IDDoc
            sError = ""
            dstResult = Nothing
            ' sError is cleared first, so text left over from before cannot be mistaken for this
            ' query's failure.
            If Not ExecuteSqlDataSet(Soc & "TDOC", sSQL, dstResult, sError) Then Throw New Exception(sError)
            rdrResult = dstResult.CreateDataReader()
            If rdrResult.Read() Then
                ' Item(0) is the FileASCII column, assigned to a byte array. If the column value
                ' cannot convert to bytes, the call ends in the Catch.
                BufferBites = rdrResult.Item(0)
                sHeshCode = GetHash(BufferBites, sError)
                If sHeshCode = "" Then Throw New Exception(sError)
                GetFileHash = sHeshCode
            Else
                GetFileHash = ""
            End If
        Catch ex As Exception
            sError = ex.Message
            GetFileHash = ""
        End Try
    End Function

    ''' <summary>
    ''' Returns the hashes of the stored files for the documents matching WhereClause, and through
    ''' lData the latest DataUltMod among those documents. An empty WhereClause selects every
    ''' document. Files whose hash comes back empty are skipped, and when no hash is collected the
    ''' result is Nothing rather than an empty array.
    ''' </summary>
    <WebMethod(EnableSession:=True, Description:="Restituisce l'Elenco degli HASH esadecimali dei File"), SoapHeader("AuthenticationClient", Direction:=SoapHeaderDirection.InOut)> _
        Public Function GetFilesHash(ByVal Soc As String, ByVal WhereClause As String, ByRef lData As Date, ByRef sError As String) As String()
        Dim rdrResult As DataTableReader
        Dim dstResult As DataSet
        Dim sSQL, sWhere As String

        Dim BufferBites() As Byte
        Dim sHeshCode As String

        Dim iCont As Integer
        Dim vtCodici As Collection
        Dim sArrCodici() As String

        Try
            AuthenticationUser()

            dstResult = Nothing
            rdrResult = Nothing
            lData = Nothing

            'Estraggo la data dell'ultimo aggiornamento
            sWhere = "select MAX(IsNull(DataUltMod,0)) from DOCUMENTI "
            If WhereClause <> "" Then
                sWhere = sWhere & " WHERE " & WhereClause
            End If
            If Not ExecuteSqlDataSet(Soc & "TDOC", sWhere, dstResult, sError) Then Throw New Exception(sError)
            rdrResult = dstResult.CreateDataReader()
            If rdrResult.Read() Then
                lData = rdrResult.Item(0)
            End If
            ' The reader is closed before the DataSet is reused for the second query.
            rdrResult.Close()

            dstResult = Nothing

            'Costruzione clausula where
            sSQL = "SELECT FileASCII FROM ARCHIVIOIMG "
            If WhereClause <> "" Then
                ' The same clause is embedded inside an EXISTS subquery on DOCUMENTI, linked by
                ' Documenti.ID = ARCHIVIOIMG.IDDocumento, so its column names resolve against
                ' DOCUMENTI.
                sSQL = sSQL & " WHERE EXISTS (SELECT Documenti.ID FROM DOCUMENTI WHERE " & WhereClause & " AND Documenti.ID=ARCHIVIOIMG.IDDocumento)"
            End If

            sError = ""
            If Not ExecuteSqlDataSet(Soc & "TDOC", sSQL, dstResult, sError) Then Throw New Exception(sError)
            rdrResult = dstResult.CreateDataReader()
            vtCodici = New Collection
            Do While rdrResult.Read()
                BufferBites = rdrResult.Item(0)
                sHeshCode = GetHash(BufferBites, sError)
                If sHeshCode <> "" Then
                    ' When GetHash fails it leaves its message in sError and that file is skipped,
                    ' so sError can be non-empty even when the call succeeds.
                    vtCodici.Add(sHeshCode)
                End If
            Loop
            sArrCodici = Nothing
            If vtCodici.Count > 0 Then
                ReDim sArrCodici(vtCodici.Count - 1)
                ' Collection indexes start at 1, so item iCont goes to array slot iCont - 1.
                For iCont = 1 To vtCodici.Count
                    sArrCodici(iCont - 1) = vtCodici.Item(iCont)
                Next
            End If
            GetFilesHash = sArrCodici
        Catch ex As Exception
            sError = ex.Message
            GetFilesHash = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Opens sDatabase and returns through oTblDocument the table that EstraiFatture_Extended_New
    ''' builds for sTipoDoc and iIndexStorico. The helper's error text becomes sError.
    ''' </summary>
    <WebMethod(EnableSession:=True, Description:="Restituisce i documenti da qualificare"), SoapHeader("AuthenticationClient", Direction:=SoapHeaderDirection.InOut)> _
    Public Function GetDocumentiQualifica(ByVal sDatabase As String, ByVal sTipoDoc As String, ByVal iIndexStorico As Integer, ByRef oTblDocument As DataTable, ByRef sError As String) As Boolean

        'Definizione degli Oggetti
        Dim sConnection As ClsDBAdoNet

        'Dichiarazione delle variabili
        Dim sDescError As String = ""

        Try
            'AUTENTICAZIONE USER
            AuthenticationUser()

            'Istanzio l'oggetto connessione
            sConnection = New ClsDBAdoNet()
            sConnection.ServerType = TServer.SrvMsSQL
            sConnection.ServerName = sServerConnection
            sConnection.PathDatabase = ""
            sConnection.Database = sDatabase
            sConnection.Username = sUsernameConnection
            sConnection.Password = sPasswordConnection

            'Apro la connessione
            If Not sConnection.OpenConnection() Then Throw New Exception(sConnection.DescriptionError)

            If Not EstraiFatture_Extended_New(sConnection, sTipoDoc, iIndexStorico, oTblDocument, sDescError) Then Throw New Exception(sDescError)

            'Chiudo la connessione
            sConnection.CloseConnection()

            '*** OPERAZIONE COMPLETATA CON SUCCESSO ***
            Return True

        Catch ex As Exception
            sError = ex.Message
            Return False
        Finally
            sConnection = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Opens sDatabase and hands the user, document type, history type, comment and the caller's
    ''' document table to SalvaStoricoQualifica. It returns True only when that call succeeds.
    ''' </summary>
    <WebMethod(EnableSession:=True, Description:="Restituisce i documenti da qualificare"), SoapHeader("AuthenticationClient", Direction:=SoapHeaderDirection.InOut)> _
    Public Function SaveStoricoQualifica(ByVal sDatabase As String, ByVal UserTurboDoc As String, ByVal sTipoDoc As String, ByVal sTipoStorico As String, ByVal sCommentoQ As String, ByVal oTblDocument As DataTable, ByRef sError As String) As Boolean

        'Definizione degli Oggetti
        Dim sConnection As ClsDBAdoNet

        'Dichiarazione delle variabili
        Dim sDescError As String = ""

        Try
            'AUTENTICAZIONE USER
            AuthenticationUser()

            'Istanzio l'oggetto connessione
            sConnection = New ClsDBAdoNet()
            sConnection.ServerType = TServer.SrvMsSQL
            sConnection.ServerName = sServerConnection
            sConnection.PathDatabase = ""
            sConnection.Database = sDatabase
            sConnection.Username = sUsernameConnection
            sConnection.Password = sPasswordConnection

            'Apro la connessione
            If Not sConnection.OpenConnection() Then Throw New Exception(sConnection.DescriptionError)

            If Not SalvaStoricoQualifica(sConnection, UserTurboDoc, sTipoDoc, sTipoStorico, sCommentoQ, oTblDocument, sDescError) Then Throw New Exception(sDescError)

            'Chiudo la connessione
            sConnection.CloseConnection()

            '*** OPERAZIONE COMPLETATA CON SUCCESSO ***
            Return True

        Catch ex As Exception
            sError = ex.Message
            Return False
        Finally
            sConnection = Nothing
        End Try
    End Function

End Class
