' Module-level helpers check and use the TurboDoc web service and a SQL Server instance.
' CheckService and CheckConnection test settings passed in as arguments and report failures
' through a ByRef message, without touching shared state. OpenConnectionToTurbDoc builds a client
' from the ConfigExe settings and stores it in oConnService. TransferDocument needs that field to
' be set, so it must be called after a successful open. It maps parallel name/value arrays onto
' the fixed argument list of InserisciDocTD. CloseConnectionToTurbDoc clears the shared client.
Imports Microsoft.VisualBasic

Friend Module ModConnectionTD

    Public bTurboDocIsConnected As Boolean = False
    ''' <summary>
    ''' Shared by the connection routines: OpenConnectionToTurbDoc assigns it,
    ''' CloseConnectionToTurbDoc sets it to Nothing, and TransferDocument refuses to send while it
    ''' is Nothing.
    ''' </summary>
    Public oConnService As Cls_WS_Client = Nothing ' Connessione al servizio
    Public oConnSqlServer As ClsDBAdoNet = Nothing ' Connessione SqlServer client

#Region " Funzioni/Sub Pubbliche per Servizio e Connessioni a TurboDoc "
    '**************************************************************************************************
    ' Funzione pubblica    : CheckService
    ' Descrizione          : Verifica l'effettiva esistenza del servizio TurboDoc
    '                         a partire dalle impostazioni passate come ingresso
    '--------------------------------------------------------------------------------------------------
    ' Parametri d'ingresso : sURLService = URL per raggiungere il Web Service
    '                        sUserService = Utente abilitato per l'accesso al servizio
    '                        sPasswordService = Password dell'utente
    ' Parametri di uscita  : sDescErr = Messaggio d'errore
    ' Valore di ritorno    : True = il servizio esiste e connesso
    '                        False = impossibile raggiungere il Servizio
    '--------------------------------------------------------------------------------------------------
    '
    Public Function CheckService(ByVal sURLService As String, _
                                 ByVal sUserService As String, _
                                 ByVal sPasswordService As String, _
                                 ByRef sDescErr As String) As Boolean
        ' Receives the reason from CheckURL or TestService, which is then raised so that a single
        ' Catch block formats every failure.
        Dim sError As String = ""
        Dim oConnServicePrv As Cls_WS_Client
        '
        Try
            '
            If sURLService = "" Then
                ' Err.Raise inside the Try is caught below like any exception; Err.Description
                ' then holds this text for sDescErr.
                Err.Raise(1000, , "Attenzione: nessun URL inserito.")
            Else
                ' The URL is tested for an HTTP answer before a service client is built, so an
                ' unreachable address fails with the network message rather than a service error.
                If Not CheckURL(sURLService, sError) Then
                    Err.Raise(1000, , sError)
                End If
            End If
            '
            If sUserService = "" Then
                ' The user is checked only after the URL; an empty password is accepted and passed
                ' through unchanged.
                Err.Raise(1000, , "Attenzione: nessun Utente inserito.")
            End If
            '
            oConnServicePrv = New Cls_WS_Client(sURLService, sUserService, sPasswordService)
            ' Uses a local client, so a successful check leaves oConnService unchanged; the caller
            ' must still call OpenConnectionToTurbDoc to get a shared connection.
            If Not oConnServicePrv.WebService.TestService(oConnServicePrv.auth, sError) Then
                Throw New Exception(sError)
            End If
            '
            Return True
            '
        Catch Ex As Exception
            ' Every failure path ends here with the fixed prefix and a newline before the message,
            ' e.g. "TurboDoc Service:" then "Attenzione: nessun Utente inserito.".
            sDescErr = "TurboDoc Service:" & vbNewLine & Err.Description
            Return False
        End Try
        '
    End Function

    ''' <summary>
    ''' True when the address answers an HTTP request; otherwise False with the reason in sError. The
    ''' configurator has the same check in its own ModUtility, which cannot be linked here: its other
    ''' members carry the names of 006's ModUtility that the client calls.
    ''' </summary>
    Private Function CheckURL(ByVal URL As String, ByRef sError As String) As Boolean
        Try
            Dim Request As System.Net.HttpWebRequest = CType(System.Net.WebRequest.Create(URL), System.Net.HttpWebRequest)
            ' The response is closed at once because only success matters; the connection is
            ' released without reading the body.
            Request.GetResponse().Close()
            Return True
        Catch ex As Exception
            sError = ex.Message
            ' HttpWebRequest raises WebException for error status codes too, so a server answering
            ' 404 or 500 also yields False; the attached response is closed here to free the
            ' connection.
            If TypeOf ex Is System.Net.WebException AndAlso CType(ex, System.Net.WebException).Response IsNot Nothing Then CType(ex, System.Net.WebException).Response.Close()
            Return False
        End Try
    End Function

    '**************************************************************************************************
    ' Funzione pubblica    : CheckConnection
    ' Descrizione          : Verifica che sia possibile effettuare la connessione a SQLServer
    '                         a partire dalle impostazioni passate come ingresso
    '--------------------------------------------------------------------------------------------------
    ' Parametri d'ingresso : sServer = nome dell'istanza SQLServer
    '                        sUser = nome utente SQLServer
    '                        sPwdUser = password utente SQLServer
    ' Parametri di uscita  : sDescErr = messaggio d'errore
    ' Valore di ritorno    : True = connesso in modo corretto
    '                        False = Non connesso
    '--------------------------------------------------------------------------------------------------
    '
    Public Function CheckConnection(ByVal sServer As String, _
                                ByVal sUser As String, _
                                ByVal sPwdUser As String, _
                                ByRef sDescErr As String) As Boolean
        ' Kept outside the Try so Finally can close it whether Open succeeded or threw.
        Dim oConn As System.Data.OleDb.OleDbConnection = Nothing
        Dim sConnString As String
        '
        Try
            '
            sConnString = "Provider=SQLOLEDB.1" & ";User ID=" & sUser & ";" & _
                          "Password=" & sPwdUser & ";Initial Catalog=master;" & _
                          "Data Source=" & sServer & ";" & _
                          "Use Procedure for Prepare=1;Auto Translate=True;" & _
                          "Packet Size=4096;Use Encryption for Data=False;" & _
                          "Tag with column collation when possible=False"
            '
            oConn = New System.Data.OleDb.OleDbConnection
            ' Connects to the master catalog, so the test proves only that the server can be
            ' reached and the login is valid, not access to any particular database.
            oConn.ConnectionString = sConnString
            ' Open throws on an unreachable server or a rejected login; that exception becomes the
            ' False result.
            oConn.Open()
            Return True
        Catch ex As Exception
            ' Err.Description here carries the message of the exception caught by this block.
            sDescErr = Err.Description
            Return False
        Finally
            ' Runs on both outcomes, so a successful test never leaves the connection open.
            If oConn IsNot Nothing Then
                oConn.Close()
                oConn.Dispose()
                oConn = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Unlike CheckService, reads its settings from ConfigExe and keeps the client in oConnService,
    ''' which TransferDocument later depends on.
    ''' </summary>
    Public Function OpenConnectionToTurbDoc(ByRef sError As String) As Boolean
        Dim bOutput As Boolean
        '
        Try
            '
            bOutput = False
            '
            oConnService = New Cls_WS_Client(ConfigExe.URLService, _
                                                 ConfigExe.ServiceUser, _
                                                 ConfigExe.ServicePwd)
            ' oConnService is assigned before the test, so it keeps the new client even when
            ' TestService fails and this function returns False.
            bOutput = oConnService.WebService.TestService(oConnService.auth, sError)
            If Not bOutput Then Throw New Exception(sError)
            bOutput = True
            If Not bOutput Then Throw New Exception("Errore non definito nella connesione a TurboDoc.")
            '
            OpenConnectionToTurbDoc = True
            '
        Catch Ex As Exception
            ' sError becomes either TestService's own message, rethrown above, or the message of
            ' any exception raised while building the client.
            sError = Ex.Message
            OpenConnectionToTurbDoc = False
        End Try
        '
    End Function
    '
    Public Function CloseConnectionToTurbDoc() As Boolean
        Try
            '
            If Not oConnService Is Nothing Then
                ' Only drops the reference; no close or dispose is called on the client.
                oConnService = Nothing
            End If
            CloseConnectionToTurbDoc = True
            '
        Catch ex As Exception
            CloseConnectionToTurbDoc = False
        End Try
    End Function
    '
    ' Trasferimento  del documento
    Public Function TransferDocument(ByVal sFieldName() As String, ByVal oFieldValue() As Object, ByRef sError As String) As Boolean
        ' sFieldName and oFieldValue are parallel arrays: the name at index i describes the value
        ' at index i, and nI tracks that index through the For Each.
        Dim sName As String
        Dim nI As Integer = -1
        Dim sValue As String = ""
        ' 22 slots, indices 0 to 21, one for each document argument of InserisciDocTD in call
        ' order.
        Dim oParams(21) As Object
        '
        Try
            '
            If Not oConnService Is Nothing Then
                ' The existing client only acts as the "connected" flag; a fresh client is built
                ' from ConfigExe for each transfer and replaces it.
                oConnService = New Cls_WS_Client(ConfigExe.URLService, _
                                                 ConfigExe.ServiceUser, _
                                                 ConfigExe.ServicePwd)

                For Each sName In sFieldName
                    nI += 1
                    ' Names match case-insensitively and unknown names are ignored. If a name
                    ' repeats, the later value wins. Slots never named stay Nothing. Example:
                    ' {"numdoc","StreamFile"} with {"12", bytes} fills slot 0 and slot 20 only. A
                    ' value array shorter than the name array throws IndexOutOfRangeException,
                    ' which returns False.
                    Select Case UCase(sName)
                        Case "NUMDOC"
                            oParams(0) = oFieldValue(nI)
                        Case "DATADOC"
                            oParams(1) = oFieldValue(nI)
                        Case "CAMPOKEY1"
                            oParams(2) = oFieldValue(nI)
                        Case "CAMPOKEY2"
                            oParams(3) = oFieldValue(nI)
                        Case "CAMPOKEY3"
                            oParams(4) = oFieldValue(nI)
                        Case "CAMPOKEY4"
                            oParams(5) = oFieldValue(nI)
                        Case "CAMPOKEY5"
                            oParams(6) = oFieldValue(nI)
                        Case "CAMPOKEY6"
                            oParams(7) = oFieldValue(nI)
                        Case "CAMPOKEY7"
                            oParams(8) = oFieldValue(nI)
                        Case "CAMPOKEY8"
                            oParams(9) = oFieldValue(nI)
                        Case "CAMPOKEY9"
                            oParams(10) = oFieldValue(nI)
                        Case "OGGETTO"
                            oParams(11) = oFieldValue(nI)
                        Case "DATO1"
                            oParams(12) = oFieldValue(nI)
                        Case "DATO2"
                            oParams(13) = oFieldValue(nI)
                        Case "DATO3"
                            oParams(14) = oFieldValue(nI)
                        Case "DATO4"
                            oParams(15) = oFieldValue(nI)
                        Case "TAB0"
                            oParams(16) = oFieldValue(nI)
                        Case "TAB1"
                            oParams(17) = oFieldValue(nI)
                        Case "TAB2"
                            oParams(18) = oFieldValue(nI)
                        Case "NOMEFILE"
                            oParams(19) = oFieldValue(nI)
                        Case "STREAMFILE"
                            ' Slot 20 is passed as Byte(), so a value that is neither Nothing nor
                            ' a byte array raises InvalidCastException at the call below and the
                            ' transfer returns False.
                            oParams(20) = oFieldValue(nI)
                        Case "NOTEDOC"
                            oParams(21) = oFieldValue(nI)
                    End Select
                Next

                ' A non-zero return means the service refused the document; its reason, written
                ' into sError, is rethrown so that it reaches the caller through the Catch block.
                If oConnService.WebService.InserisciDocTD(WORKFLOW_KEY, _
                       ConfigExe.Societa, _
                       ConfigExe.Utente, _
                       ConfigExe.TipoDocumento, _
                       CStr(oParams(0)), _
                       CStr(oParams(1)), _
                       CStr(oParams(2)), _
                       CStr(oParams(3)), _
                       CStr(oParams(4)), _
                       CStr(oParams(5)), _
                       CStr(oParams(6)), _
                       CStr(oParams(7)), _
                       CStr(oParams(8)), _
                       CStr(oParams(9)), _
                       CStr(oParams(10)), _
                       CStr(oParams(11)), _
                       CStr(oParams(12)), _
                       CStr(oParams(13)), _
                       CStr(oParams(14)), _
                       CStr(oParams(15)), _
                       CStr(oParams(16)), _
                       CStr(oParams(17)), _
                       CStr(oParams(18)), _
                       CStr(oParams(19)), _
                       CType(oParams(20), Byte()), _
                       CStr(oParams(21)), _
                       sError, _
                       "TDClient") <> 0 Then
                    Throw New Exception(sError)
                End If
            Else
                ' Raised when OpenConnectionToTurbDoc has not run or CloseConnectionToTurbDoc has
                ' cleared the client.
                Throw New Exception("Attenzione: nessuna connessione a TurboDoc.")
            End If
            '
            TransferDocument = True
            '
        Catch ex As Exception
            sError = ex.Message
            TransferDocument = False
        End Try
        '
    End Function
#End Region

End Module
