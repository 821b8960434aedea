' Wraps a ClsTurboDoc back end for the web site: each public method creates a fresh ClsTurboDoc,
' points it at the company database taken from the session (or given by the caller), forwards the
' call and turns failures into a False, -1, 0 or empty result. Errors are raised with Err.Raise
' inside the Try so that the Catch can read Err.Description or a message set beforehand. The user
' and document-type collections filled by GetUtentiWeb and CaricaStruttSoc are looked up by "K_"
' keys in the later insert, change, upload and mail calls, so those loads must run first. Most
' data changes and transfers are also recorded through WriteLog.
Imports System.IO
Imports System.Web
Imports Microsoft.VisualBasic
Imports System.Drawing.Imaging

''' <summary>
''' Implements IDisposable only to release the session reference held in IWCL; there is no
''' finalizer.
''' </summary>
Public Class ClsTurboDocWeb : Implements IDisposable
    ''' <summary>
    ''' Keyed by "K_" plus the web user name; element 0 of each item is read as the numeric user ID
    ''' by SendMail, TmpScadWeb, Inserimento, Variazione and UploadFile. Filled by GetUtentiWeb or
    ''' through the Utenti property.
    ''' </summary>
    Private CollUtenti As Collection
    Private CollDirittiUtenti As Collection
    ''' <summary>
    ''' Companies the current user may select, filled by CaricaStruttSoc.
    ''' </summary>
    Private CollSocieta As Collection
    ''' <summary>
    ''' Document types and their structures, both filled together by CaricaStruttSoc; CollStrDocWeb
    ''' is keyed by "K_" plus the document type and its item is handed to ClsTurboDoc as
    ''' InfoDocument.
    ''' </summary>
    Private CollDocumentiWeb As Collection
    Private CollStrDocWeb As Collection
    ''' <summary>
    ''' Users of one company, filled by GetUtentiWebSoc.
    ''' </summary>
    Private CollUserSoc As Collection

    Private StrutDocWeb As Object
    Private selSoc As String = "", selTipo As String = "", sAddIp As String = "", NomeServer As String = "", NomeDatabase As String = ""
    ''' <summary>
    ''' Holds the session object whose SocietaWeb, UserWebName and DocumentoWeb values select the
    ''' database, user and document type for most calls.
    ''' </summary>
    Private IWCL As New ModGeneral.GenClass

    ''' <summary>
    ''' Returns the collection object itself, so callers see later reloads and any changes they make
    ''' affect this instance.
    ''' </summary>
    Public ReadOnly Property LstSocieta() As Collection
        Get
            Return CollSocieta
        End Get
    End Property
    Public ReadOnly Property LstDocumentiWeb() As Collection
        Get
            Return CollDocumentiWeb
        End Get
    End Property

    Public ReadOnly Property LstStrDocWeb() As Collection
        Get
            Return CollStrDocWeb
        End Get
    End Property

    Public ReadOnly Property LstUserSoc() As Collection
        Get
            Return CollUserSoc
        End Get
    End Property

    ''' <summary>
    ''' Set by Dispose(Boolean) so that a second call skips the cleanup.
    ''' </summary>
    Protected disposed As Boolean = False
    ''' <summary>
    ''' Dispose unmanaged/managed resources
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)

        ' Only the first call with disposing True clears the session reference; the flag is set
        ' afterwards in every case.
        If Not Me.disposed Then
            If disposing Then
                ' Free other state (managed objects).
                Me.IWCL.objSession = Nothing
            End If
            ' Free your own state (unmanaged objects).
            ' Set large fields to null.
        End If
        Me.disposed = True
    End Sub
    ''' <summary>
    ''' IDisposable
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' The parameterless form is the public entry point and always passes True, since there is
        ' no finalizer that would pass False.
        Dispose(True)
        ' this object will be cleaned up by the Dispose method.
        ' therefore, you should call GC.SupressFinalize to
        ' take this object off the finalization queue
        ' and prevent finalization code for this object
        ' from executing a second time.
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' Every instance starts with a new ClsSession, and a full garbage collection is forced on each
    ''' construction.
    ''' </summary>
    Public Sub New()
        IWCL.objSession = New ClsSession
        System.GC.Collect()
    End Sub
    ''' <summary>
    ''' Stored status codes of a document. Several names share a value: Inserito and
    ''' DocumentoParcheggiatoWeb are both 9, DaModificare and DocumentoParcheggiatoWebInc are both
    ''' 2, so converting a stored number back to a name gives only one of each pair. The codes are
    ''' not in sequence: DocumentoFascicolato is -2 and DocumentoWeb is -1.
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
        Inserito = 9
        DaModificare = 2
    End Enum

    ''' <summary>
    ''' Codes for the kinds of search or data fields, with -1 meaning no type.
    ''' </summary>
    Public Enum TipoCampoTDoc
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
    ''' <summary>
    ''' Lets a caller supply or read the user collection directly instead of loading it through
    ''' GetUtentiWeb.
    ''' </summary>
    Public Property Utenti() As Collection
        Get
            Return CollUtenti
        End Get
        Set(ByVal Value As Collection)
            CollUtenti = Value
        End Set
    End Property
    Public Property DirittiUtenti() As Collection
        Get
            Return CollDirittiUtenti
        End Get
        Set(ByVal Value As Collection)
            CollDirittiUtenti = Value
        End Set
    End Property

    ''Verifica se il webservice è attivo
    Public Function TestWebService(ByRef sError As String) As Boolean
        ' Receives the back end's error text; it is raised as the exception description so the
        ' Catch can prefix it.
        Dim TD As String = ""
        Dim oTurboDoc As New ClsTurboDoc
        Try
            If Not oTurboDoc.TestWebService(TD) Then
                Err.Raise(1001, , TD)
            End If

            Return True
        Catch ex As Exception
            ' Err.Description still holds the text passed to Err.Raise, for example a back end
            ' message X becomes "TurboDoc Service: X".
            sError = "TurboDoc Service: " & Err.Description
            Return False
        Finally
            oTurboDoc = Nothing
        End Try
    End Function

    'Scarica dati degli utenti abilitati
    Public Function GetUtentiWeb() As Boolean

        Dim sError As String = ""
        Dim oTurboDoc As New ClsTurboDoc
        Try
            ' Refills CollUtenti by reference; the later lookups by "K_" plus user name depend on
            ' this call having succeeded.
            If Not oTurboDoc.GetUtentiWeb(CollUtenti, sError) Then
                Err.Raise(1001, , sError)
            Else
                GetUtentiWeb = True
            End If
        Catch ex As Exception
            ' Failures are not returned as text: the output of ShowMsgBox is written straight into
            ' the current HTTP response, so this needs a live HttpContext.
            HttpContext.Current.Response.Write(ShowMsgBox(Err.Description))
            Return False
        Finally
            oTurboDoc = Nothing
        End Try

    End Function

    'Scarica dati degli utenti abilitati
    Public Function GetUtentiWebSoc(ByVal sCodSoc As String) As Boolean

        Dim sError As String = ""
        Dim oTurboDoc As New ClsTurboDoc
        Try
            ' Fills CollUserSoc, exposed through LstUserSoc, with the users of the given company
            ' only.
            If Not oTurboDoc.GetUtentiWebSoc(sCodSoc, CollUserSoc, sError) Then
                Err.Raise(1001, , sError)
            Else
                GetUtentiWebSoc = True
            End If
        Catch ex As Exception
            HttpContext.Current.Response.Write(ShowMsgBox(Err.Description))
            Return False
        Finally
            oTurboDoc = Nothing
        End Try

    End Function

    'Scarica dati dei diritti degli utenti
    Public Function GetDirittiUtentiWeb() As Boolean

        Dim sError As String = ""
        Dim oTurboDoc As New ClsTurboDoc
        Try
            Dim bRes As Boolean = oTurboDoc.GetDirittiUtentiWeb(CollDirittiUtenti, sError)
            If Not bRes Then
                ' Raised with no description; the Catch shows sError, the text filled by the back
                ' end, instead of Err.Description.
                Err.Raise(1001)
            Else
                GetDirittiUtentiWeb = True
            End If
        Catch ex As Exception
            HttpContext.Current.Response.Write(ShowMsgBox(sError))
            Return False
        Finally
            oTurboDoc = Nothing
        End Try

    End Function

    'Restituisce i nomi utente di TurboDoc che possono utilizzare TurboDocWeb
    Public Function GetUtentiTD() As String
        Dim oTurboDoc As New ClsTurboDoc
        Dim sError As String = ""
        Dim sUtenti As String = ""
        Try
            ' Starts empty so every failure path, including a False result from the back end,
            ' returns "" rather than a partial list.
            GetUtentiTD = ""
            If oTurboDoc.GetUtentiTurboDoc(sUtenti, sError) Then
                GetUtentiTD = sUtenti
            Else
                Err.Raise(1001)
            End If
        Catch ex As Exception
            HttpContext.Current.Response.Write(ShowMsgBox(sError))
            GetUtentiTD = ""
        Finally
            oTurboDoc = Nothing
        End Try
    End Function

    'Funzione usata per inviare la conferma delle scadenze
    Public Function SendMail(ByVal sMitt As String, ByVal sDest As String, ByVal IdDoc As Integer, _
                                    ByVal sOggetto As String, ByVal sText As String, ByRef sDescErr As String) As Boolean

        Dim Idutente As Integer
        Dim oTurboDoc As New ClsTurboDoc
        Dim sError As String = ""

        Try
            SendMail = True
            ' The mail goes through the database of the company currently selected in the session.
            oTurboDoc.Database = IWCL.objSession.SocietaWeb

            'ricavo l'ID mittente (l'utente che ha effettuato operazione autorizzata)
            Idutente = CollUtenti("K_" & sMitt)(0)

            ' invio la mail
            If Not oTurboDoc.InviaMailDaWeb(CollUtenti, CInt(Idutente), sDest, IdDoc, sOggetto, sText, sDescErr) Then
                ' sDescErr was already filled by InviaMailDaWeb; raising makes the function return
                ' False.
                Err.Raise(1001, , sDescErr)
            End If

        Catch ex As Exception
            sError = ex.Message
            SendMail = False
        Finally
            oTurboDoc = Nothing
        End Try

    End Function

    'Effettua la ricerca collegandosi al DB di Turbodoc
    Public Function Ricerca(ByVal StrutColl As Collection, ByVal oStatoDoc As String, ByVal SelDoc As String, ByVal sUserMod As String, _
                                    ByVal sDataDaMod As String, ByVal sDataAMod As String, ByRef Risultato As DataSet, _
                                    ByRef sDescErr As String, Optional ByVal sOrder As String = "", Optional ByVal sRicFree As String = "", Optional ByVal iRicMode As Integer = 0) As Boolean

        Dim sError As String = ""
        Dim oTurboDoc As New ClsTurboDoc

        Try
            Dim sUserWeb, sSocMod As String

            ' An empty user argument means "search as the logged-in user"; the same default is
            ' applied in RicercaToFile.
            If sUserMod = "" Then
                sUserMod = IWCL.objSession.UserWebName
            End If
            sUserWeb = sUserMod
            sSocMod = IWCL.objSession.SocietaWeb

            'Verifico se la sessione è valida
            If sUserWeb = "" Then
                sError = "Sessione utente scaduta. Rieffettuare il login"
                Err.Raise(1001)
            End If

            If sSocMod = "" Then
                sError = "Società non seleziona"
                Err.Raise(1003)
            End If
            oTurboDoc.Database = sSocMod

            ' Order, free-text search and search mode are forwarded unchanged; with the defaults
            ' they are "", "" and 0.
            If Not oTurboDoc.Ricerca(StrutColl, oStatoDoc, SelDoc, Risultato, sDescErr, sUserWeb, sDataDaMod, sDataAMod, sOrder, sRicFree, iRicMode) Then
                sError = "Riscontrati errori nella ricerca."
                Err.Raise(1002)
            End If

            Ricerca = True

        Catch ex As Exception
            ' Overwrites whatever the back end put into sDescErr with this method's own message,
            ' so a failed search reports only "Riscontrati errori nella ricerca.".
            sDescErr = sError
            Return False
        Finally
            oTurboDoc = Nothing
        End Try

    End Function

    'Effettua la ricerca collegandosi al DB di Turbodoc e scarica i dati in un file XLS in formato Union List
    Public Function RicercaToFile(ByVal StrutColl As Collection, ByVal oStatoDoc As String, ByVal SelDoc As String, ByVal sUserMod As String, _
                                    ByVal sDataDaMod As String, ByVal sDataAMod As String, ByRef oDataSetSql As DataSet, _
                                    ByRef sDescErr As String, Optional ByVal sOrder As String = "") As Boolean

        Dim oTurboDoc As New ClsTurboDoc
        Dim sError As String = ""
        Try
            Dim sUserWeb, sSocMod As String

            If sUserMod = "" Then
                sUserMod = IWCL.objSession.UserWebName
            End If
            sUserWeb = sUserMod
            sSocMod = IWCL.objSession.SocietaWeb

            'Verifico se la sessione è valida
            If sUserWeb = "" Then
                sError = "Sessione utente scaduta. Rieffettuare il login"
                Err.Raise(1001)
            End If

            If sSocMod = "" Then
                sError = "Società non seleziona"
                Err.Raise(1003)
            End If
            oTurboDoc.Database = sSocMod

            ' Unlike Ricerca, the back end's own error text is kept: it is copied into sError and
            ' written back to sDescErr in the Catch.
            If Not oTurboDoc.RicercaToFile(StrutColl, oStatoDoc, SelDoc, oDataSetSql, sDescErr, sUserWeb, sDataDaMod, sDataAMod, sOrder) Then
                sError = sDescErr
                Err.Raise(1002)
            End If

            Return True

        Catch ex As Exception
            sDescErr = sError
            Return False
        Finally
            oTurboDoc = Nothing
        End Try

    End Function

    'Effettua il download del documento nel DB
    'bIsAllegato verrà impostata a true se si scarica un allegato, altrimenti sarà false
    Public Function GetDocumentDB(ByVal IDDocumento As Long, _
                                    ByRef Photo As Byte(), ByRef sNomeFile As String, ByVal sNameDb As String, _
                                    ByRef lErr As String, ByVal bIsAllegato As Boolean, _
                                    Optional ByVal idAllegato As Long = 0) As Boolean

        Dim sError As String = ""
        Dim oTurboDoc As New ClsTurboDoc

        Try
            ' The database comes from the caller rather than the session, so a document can be
            ' fetched from a company other than the selected one.
            oTurboDoc.Database = sNameDb

            ' Fills the file name and bytes by reference; idAllegato picks the attachment when
            ' bIsAllegato is True and is 0 otherwise.
            If Not oTurboDoc.GetDocumentDB(IDDocumento, sNomeFile, Photo, bIsAllegato, lErr, idAllegato) Then
                Err.Raise(1001)
            Else
                GetDocumentDB = True
                ' Only successful downloads are logged, as type 2 with the file name and document
                ' ID, using the session company even though the file came from sNameDb.
                WriteLog(2, "Download File - Documento ", IWCL.objSession.UserWebName, HttpContext.Current.Request.ServerVariables("REMOTE_ADDR"), IWCL.objSession.SocietaWeb, sNomeFile, IDDocumento)
            End If
        Catch ex As Exception
            GetDocumentDB = False
        Finally
            oTurboDoc = Nothing
        End Try

    End Function

    Public Function GetInfoDocumento(ByVal sNameDb As String, ByVal IDDocumento As Long, ByRef oDataSet As DataSet, ByVal SelDoc As String) As Boolean
        Dim sError As String = ""
        Dim oTurboDoc As New ClsTurboDoc
        Try
            'inserisco le chiamate ai webservices per scarico info/anagrafica del documento in questione
            'ricavo il DB collegato
            oTurboDoc.Database = sNameDb

            If Not oTurboDoc.GetInfoDocumento(IDDocumento, oDataSet, SelDoc) Then
                Err.Raise(1001)
            Else
                GetInfoDocumento = True
            End If
        Catch ex As Exception
            ' On failure the caller gets Nothing, not a partly filled DataSet, so it must check
            ' the result before reading it.
            oDataSet = Nothing
            GetInfoDocumento = False
        Finally
            oTurboDoc = Nothing
        End Try
    End Function

    Public Function InserisciDirittiUtenti(ByVal vRights() As String, ByRef sDErr As String) As Boolean

        Dim sError As String = ""
        Dim oTurboDoc As New ClsTurboDoc

        Try
            ' Any error text from the back end travels in the raised exception and ends up in
            ' sDErr; on failure the function returns its default, False.
            If Not oTurboDoc.InserisciDiritti(vRights, sError) Then
                Err.Raise(1001, , sError)
            Else
                Return True
            End If
        Catch ex As Exception
            sDErr = Err.Description
        Finally
            oTurboDoc = Nothing
        End Try

    End Function

    ''' <summary>
    ''' True means the user has passed the upload limit; an exception gives False, which lets the
    ''' upload go on.
    ''' </summary>
    Public Function LimitUpLoad(ByVal sUser As String) As Boolean

        Dim sError As String = ""
        Dim oTurboDoc As New ClsTurboDoc

        Try
            LimitUpLoad = False
            LimitUpLoad = oTurboDoc.LimiteSuperato(sUser, sError)
        Catch ex As Exception
            LimitUpLoad = False
        Finally
            oTurboDoc = Nothing
        End Try
    End Function

    Public Function TmpScadWeb(ByVal sTipoDoc As String, ByVal NumDoc As String, ByVal Data As String, _
                                ByVal sTipo As String, ByVal sValore As String, ByVal TipoLavoro As Integer, ByRef ScadOut As String) As Integer

        Dim sError As String = ""
        Dim oTurboDoc As New ClsTurboDoc

        Try
            oTurboDoc.Database = IWCL.objSession.SocietaWeb
            ' Throws if the session user is missing from CollUtenti or the type from
            ' CollStrDocWeb, giving a result of -1.
            oTurboDoc.UserWebID = CollUtenti("K_" & IWCL.objSession.UserWebName)(0)
            oTurboDoc.UserWebName = IWCL.objSession.UserWebName
            oTurboDoc.InfoDocument = CollStrDocWeb("K_" & sTipoDoc)

            ' The number returned by the back end is passed back unchanged and also written to the
            ' log as the document ID.
            Dim lDoc As Integer = oTurboDoc.WorkTmpScadWeb(sTipoDoc, NumDoc, sTipo, Data, sValore, TipoLavoro, ScadOut, sError)

            ' The change is logged as type 3 whatever number came back, and labelled with the
            ' session's document type rather than sTipoDoc.
            WriteLog(3, "Avvenuta Variazione " + IWCL.objSession.DocumentoWeb, IWCL.objSession.UserWebName, HttpContext.Current.Request.ServerVariables("REMOTE_ADDR"), IWCL.objSession.SocietaWeb, , lDoc)
            Return lDoc

        Catch ex As Exception
            TmpScadWeb = -1
        Finally
            oTurboDoc = Nothing
        End Try
    End Function

    'inserimento di un documento
    Public Function Inserimento(ByVal sTipoDoc As String, ByVal iStatoDoc As StatoDocumento, ByVal sNumeroDoc As String, _
                                    ByVal sDataDoc As String, ByVal vVettKey() As String, _
                                    ByVal vVettDatiAgg() As String, ByVal vVettList() As String, _
                                    ByRef sDescErr As String, Optional ByVal bDistintaTestuale As Boolean = False) As Integer

        Dim IDNewDoc As Integer
        ' Session values are read before the Try, so they are taken even when the later steps
        ' fail.
        Dim sSocMod As String = IWCL.objSession.SocietaWeb
        Dim sUserWeb As String = IWCL.objSession.UserWebName
        Dim sTypeDoc As String = IWCL.objSession.DocumentoWeb
        Dim TD As String = ""
        Dim oTurboDoc As New ClsTurboDoc

        Try
            oTurboDoc.Database = sSocMod
            ' The user ID and the document-type structure come from the preloaded collections; a
            ' missing key throws and the method returns -1.
            oTurboDoc.UserWebID = CollUtenti("K_" & sUserWeb)(0)
            oTurboDoc.UserWebName = sUserWeb
            oTurboDoc.InfoDocument = CollStrDocWeb("K_" & sTipoDoc)
            'chiamata al webservice per l'inserimento dati
            IDNewDoc = oTurboDoc.InserisciDocumento(sTipoDoc, iStatoDoc, sNumeroDoc, sDataDoc, vVettKey, vVettDatiAgg, vVettList, sDescErr)
            ' The company and user are appended to the message even on success, for example ""
            ' becomes " - SOC - USER - ".
            sDescErr = sDescErr & " - " & sSocMod & " - " & sUserWeb & " - "

            ' A text-list entry is logged as type 4 (DISTDOC); every other insert as type 3
            ' (INSDOC).
            If bDistintaTestuale Then
                WriteLog(4, "Avvenuto Parcheggio " & sTypeDoc, sUserWeb, HttpContext.Current.Request.ServerVariables("REMOTE_ADDR"), sSocMod, , IDNewDoc)
            Else
                WriteLog(3, "Avvenuto Inserimento " & sTypeDoc, sUserWeb, HttpContext.Current.Request.ServerVariables("REMOTE_ADDR"), sSocMod, , IDNewDoc)
            End If
        Catch ex As Exception
            IDNewDoc = -1
            ' The raised message is used only when sDescErr is still empty, so text already set by
            ' the back end or appended above is not replaced.
            If sDescErr = "" Then sDescErr = Err.Description
        Finally
            oTurboDoc = Nothing
        End Try

        Return IDNewDoc
    End Function

    'modifica dei dati di un documento
    Public Function Variazione(ByVal sTipoDoc As String, ByVal iStatoDoc As StatoDocumento, ByVal IdDoc As String, ByVal NumProt As String, _
                                ByVal sNumeroDoc As String, ByVal sDataDoc As String, ByVal vVettKey() As String, _
                                ByVal vVettDatiAgg() As String, ByVal vVettList() As String, ByRef sDescErr As String, ByVal sNomeFile As String, Optional ByVal bScadeziario As Boolean = False) As Integer

        Dim sError As String = ""
        Dim IDNewDoc As Integer
        Dim oTurboDoc As New ClsTurboDoc

        Try
            oTurboDoc.Database = IWCL.objSession.SocietaWeb
            oTurboDoc.UserWebID = CollUtenti("K_" & IWCL.objSession.UserWebName)(0)
            oTurboDoc.UserWebName = IWCL.objSession.UserWebName
            oTurboDoc.InfoDocument = CollStrDocWeb("K_" & sTipoDoc)
            'chiamata al webservice per la modifica dei dati
            IDNewDoc = oTurboDoc.VariaDocumento(IdDoc, sTipoDoc, iStatoDoc, sNumeroDoc, sDataDoc, vVettKey, vVettDatiAgg, vVettList, sDescErr, sNomeFile, bScadeziario)

            WriteLog(3, "Avvenuta Variazione " & IWCL.objSession.DocumentoWeb, IWCL.objSession.UserWebName, HttpContext.Current.Request.ServerVariables("REMOTE_ADDR"), IWCL.objSession.SocietaWeb, , IDNewDoc)

        Catch ex As Exception
            IDNewDoc = -1
        Finally
            oTurboDoc = Nothing
        End Try

        Return IDNewDoc

    End Function

    'eliminazione dal database di un documento il cui file non è stato archiviato
    Public Function EliminaDocumento(ByVal IDDocumento As Long) As Boolean
        Dim oTurboDoc As New ClsTurboDoc
        Try
            oTurboDoc.Database = IWCL.objSession.SocietaWeb
            ' There is no Catch: exceptions reach the caller, and the Finally still runs. The
            ' document is removed on behalf of the session user, with "" and True passed as the
            ' remaining back end arguments.
            Return oTurboDoc.EliminaDocumento(IDDocumento, IWCL.objSession.UserWebName, "", True)
        Finally
            oTurboDoc = Nothing
        End Try
    End Function

    'upload dei file nella cartella interessata
    Public Function UploadFile(ByVal IsAggiunta As Boolean, ByVal IDDocumento As Long, _
                                    ByRef objFile As Byte(), ByRef sDescErr As String, ByVal NomeFile As String, _
                                    ByVal sNameDb As String, Optional ByVal bIsAllegato As Boolean = False) As Boolean

        Dim TD As String = ""
        Dim oTurboDoc As New ClsTurboDoc

        Try
            oTurboDoc.Database = IWCL.objSession.SocietaWeb
            ' The uploader's ID comes from CollUtenti, so GetUtentiWeb must have run for the
            ' session user.
            oTurboDoc.UserWebID = CollUtenti("K_" & IWCL.objSession.UserWebName)(0)

            ' The result of the back end is returned as is; sDescErr is written only if an
            ' exception is thrown.
            UploadFile = oTurboDoc.UploadFile(NomeFile, IDDocumento, objFile, bIsAllegato, TD)
            ' The upload is logged as type 1 whether or not the back end reported success.
            WriteLog(1, "Upload File - Documento ", IWCL.objSession.UserWebName, HttpContext.Current.Request.ServerVariables("REMOTE_ADDR"), IWCL.objSession.SocietaWeb, NomeFile, IDDocumento)

            'Controllo che l'utente non abbia superato il limite di Upload di file
            If LimitUpLoad(IWCL.objSession.UserWebName) Then
                IWCL.objSession.LimitUploadUser = True
            Else
                IWCL.objSession.LimitUploadUser = False
            End If

        Catch ex As Exception
            sDescErr = Err.Description
            UploadFile = False
        Finally
            oTurboDoc = Nothing
        End Try


    End Function

    'metodo per caricare i dati delle strutture e delle società dell'utente.
    Public Function CaricaStruttSoc() As Boolean
        Dim sError As String = ""
        Dim oTurboDoc As New ClsTurboDoc
        Try
            ' The companies and document types are looked up for the session user.
            oTurboDoc.UserWebName = IWCL.objSession.UserWebName
            'carico le società web che posso selezionare
            oTurboDoc.GetSocietaWeb(CollSocieta, sError)
            'carico le strutture (tipologie di documenti) rese disponibili in quella specifica società
            oTurboDoc.GetDocumentiWeb(CollDocumentiWeb, CollStrDocWeb, sError)
            Return True
        Catch ex As Exception
            HttpContext.Current.Response.Write(ShowMsgBox("Errore nel caricamento dei dati:" & ex.Message))
            Return False
        Finally
            oTurboDoc = Nothing
        End Try
    End Function

    ''GetAllegati - Costruisce la stringa dove vengono elencati gli allegati
    ''              per un dato documento
    Public Function GetAllegati(ByVal IdDoc As Long, ByRef sErr As String) As String
        Dim oTurboDoc As New ClsTurboDoc
        Try
            oTurboDoc.Database = IWCL.objSession.SocietaWeb
            ' Any error text comes back through sErr; an exception gives "" with sErr left as it
            ' was.
            Dim Stringa As String = oTurboDoc.GetAllegati(IdDoc, sErr)

            Return Stringa
        Catch ex As Exception
            Return ""
        Finally
            oTurboDoc = Nothing
        End Try
    End Function

    Public Function GetCliFor(ByVal sCliFor As String, ByRef Risultato As DataSet, ByVal sError As String, ByVal sTrova As String) As Boolean

        Dim TD As String = ""
        Dim oTurboDoc As New ClsTurboDoc

        Try
            ' Starts as True so only a raised back end failure turns the result to False.
            GetCliFor = True
            Dim sSocMod As String = IWCL.objSession.SocietaWeb
            oTurboDoc.Database = sSocMod

            If Not oTurboDoc.GetCliFor(sCliFor, sTrova, Risultato, TD) Then
                Err.Raise(1001, , TD)
            End If

        Catch ex As Exception
            GetCliFor = False
            sError = Err.Description
        Finally
            oTurboDoc = Nothing
        End Try

    End Function

    Public Function GetLog(ByVal sSql As String, ByRef ds As DataSet, ByRef sErr As String) As Boolean
        Dim oTurboDoc As New ClsTurboDoc
        Try
            'metodo in ClsTurboDoc che riempe un dataset
            If oTurboDoc.GetLogWeb(sSql, ds, sErr) Then
                Return True
            End If
        Catch ex As Exception
            GetLog = False
            sErr = ex.Message
        Finally
            oTurboDoc = Nothing
        End Try
    End Function
    Public Function GetList(ByVal nLista As Long, ByRef Risultato As DataSet, ByVal sError As String, _
                                    ByVal sTrova As String, ByVal sOrdine As String) As Boolean
        ' valori di ritorno dei webservices
        Dim oTurboDoc As New ClsTurboDoc
        Dim TD As String = ""

        Try
            Dim sSocMod As String = IWCL.objSession.SocietaWeb
            oTurboDoc.Database = sSocMod

            If Not oTurboDoc.GetList(nLista, sTrova, sOrdine, Risultato, TD) Then
                Err.Raise(1001, , TD)
            End If
            Return True
        Catch ex As Exception
            GetList = False
            sError = Err.Description
        Finally
            oTurboDoc = Nothing
        End Try
    End Function

    Public Function GetIDList(ByVal sTipoDocumento As String) As Integer
        Dim oTurboDoc As New ClsTurboDoc
        Try
            ' No database is set here, unlike most calls; 0 is returned on any exception.
            GetIDList = oTurboDoc.GetIDList(sTipoDocumento)
        Catch ex As Exception
            Return 0
        Finally
            oTurboDoc = Nothing
        End Try

    End Function

    Public Function GetDescList(ByVal idLista As Integer, ByVal Cod As String) As String

        Dim oTurboDoc As New ClsTurboDoc
        ' Set before the Try, so an exception at this point is not caught here; errors during the
        ' lookup return the string "0".
        oTurboDoc.Database = IWCL.objSession.SocietaWeb
        Try
            GetDescList = oTurboDoc.GetDescrPerCodLista(idLista, Cod)
        Catch ex As Exception
            GetDescList = CStr(0)
        Finally
            oTurboDoc = Nothing
        End Try
    End Function

    ''metodo che scrive nella tabella di servizio il log dei vari accessi/operazioni.
    Public Function WriteLog(ByVal sTipo As Integer, ByVal sOperazione As String, ByVal Utente As String, _
                                 ByVal sIp As String, ByVal sSoc As String, Optional ByVal sNomeFile As String = "", Optional ByVal IdDoc As Integer = 0) As Boolean
        Dim sError As String = ""
        Dim oTurboDoc As New ClsTurboDoc
        Dim sTxtLog As String = ""

        Try
            ' The Integer type code is matched against string cases, which Visual Basic converts:
            ' 0 login, 1 upload, 2 download, 3 insert or change, 4 text list, 5 logout. Any other
            ' code leaves sTxtLog empty, and that empty string is still passed to InsertLogWeb.
            Select Case sTipo
                Case "0"
                    ' log accesso
                    sTxtLog = sSoc & "|LOGIN|" & sOperazione & "|||" & Utente & "|" & Now & "|" & sIp
                Case "1"
                    ' log upload
                    sTxtLog = sSoc & "|UPLOAD|" & sOperazione & "|" & sNomeFile & "|" & IdDoc & "|" & Utente & "|" & Now & "|" & sIp
                Case "2"
                    ' log download
                    sTxtLog = sSoc & "|DOWNLOAD|" & sOperazione & "|" & sNomeFile & "|" & IdDoc & "|" & Utente & "|" & Now & "|" & sIp
                Case "3"
                    ' log inserimento documenti
                    sTxtLog = sSoc & "|INSDOC|" & sOperazione & "||" & IdDoc & "|" & Utente & "|" & Now & "|" & sIp
                Case "4"
                    ' log inserimento documenti DISTINTA TESTUALE
                    sTxtLog = sSoc & "|DISTDOC|" & sOperazione & "||" & IdDoc & "|" & Utente & "|" & Now & "|" & sIp
                Case "5"
                    'log per evento di LOGOUT dell'utente
                    sTxtLog = sSoc & "|LOGOUT|" & sOperazione & "|||" & Utente & "|" & Now & "|" & sIp
            End Select
            ' The log row is written through the back end's own connection, without setting a
            ' Database.
            oTurboDoc.InsertLogWeb(sTxtLog)

            ' Logging failures are only reported through the result; callers in this class ignore
            ' it, so a failed log never stops the operation being logged.
            WriteLog = True
        Catch ex As Exception
            WriteLog = False
        Finally
            oTurboDoc = Nothing
        End Try
    End Function

    'Restituisce True se l'utente corrispondente è Admin
    Public Function isAdmin(ByVal sUser As String) As Boolean
        Dim sError As String = ""
        Dim oTurboDoc As New ClsTurboDoc
        Try
            ' Any exception from the back end counts as not an administrator.
            If oTurboDoc.UserIsAdministrator(sUser) Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        Finally
            oTurboDoc = Nothing
        End Try
    End Function

End Class
