Namespace DBAdoNet

Public Class ClsDBAdoNet

#Region " Enum di stato "

    ''' <summary>
    ''' Stato connessione con database
    ''' </summary>
    Public Enum TConnectionState
        ConnectionOff = 0           'Connessione con db chiusa
        ConnectionOn = 1            'Connessione con db aperto
    End Enum

#End Region

#Region " Public Enum "

    ''' <summary>
    ''' Tipologia di server database
    ''' </summary>
    Public Enum TServer
        SrvNone = 0
        SrvMsAccess = 1
        SrvMsSQL = 2
        SrvADSDSOObject = 3
        SrvMicrosoftJetOLEDB4 = 4
        SrvMSDAIPPDSO1 = 5
        SrvMSDAORA = 6
        SrvMSDAOSP = 7
        SrvMSDASQL = 8
        SrvMSDataShape = 9
        SrvMSPersist = 10
    End Enum

#End Region

#Region " Membri privati "

    ''' <summary>
    ''' This flag changes only through OpenConnection and CloseConnection. Assigning ConnectionDB
    ''' directly does not update it.
    ''' </summary>
    Private eConnectionState As TConnectionState = TConnectionState.ConnectionOff   'Stato connessione con database (conessione chiusa)
    Private eServerType As TServer                                                  '[property] Tipologia del server database
    Private sServerName As String                                                   '[property] Nome del database server a cui connettersi (solo SQL Server)
    Private sPathDatabase As String                                                 '[property] Directory in cui risiede il database
    Private sDatabase As String                                                     '[property] Nome del database
    Private sUsername As String                                                     '[property] User name di accesso al database
    Private sPassword As String                                                     '[property] Password di accesso al database

    Private oConnectionDB As OleDb.OleDbConnection                                  '[property] Oggetto connessione con il database
    Private sDescriptionError As String                                             '[property] Stringa di errore

#End Region

#Region " Proprieta "

    Public ReadOnly Property ConnectionState() As TConnectionState
        Get
            Return eConnectionState
        End Get
    End Property

    Public Property ServerType() As TServer
        Set(ByVal Value As TServer)
            eServerType = Value
        End Set
        Get
            Return eServerType
        End Get
    End Property

    Public Property ServerName() As String
        Set(ByVal Value As String)
            sServerName = Value
        End Set
        Get
            Return sServerName
        End Get
    End Property

    Public Property PathDatabase() As String
        Set(ByVal Value As String)
            sPathDatabase = Value
        End Set
        Get
            Return sPathDatabase
        End Get
    End Property

    Public Property Database() As String
        Set(ByVal Value As String)
            sDatabase = Value
        End Set
        Get
            Return sDatabase
        End Get
    End Property

    Public Property Username() As String
        Set(ByVal Value As String)
            sUsername = Value
        End Set
        Get
            Return sUsername
        End Get
    End Property

    Public Property Password() As String
        Set(ByVal Value As String)
            sPassword = Value
        End Set
        Get
            Return sPassword
        End Get
    End Property

    Public Property ConnectionDB() As OleDb.OleDbConnection
        Set(ByVal Value As OleDb.OleDbConnection)
            oConnectionDB = Value
        End Set
        Get
            Return oConnectionDB
        End Get
    End Property

    Public ReadOnly Property DescriptionError() As String
        Get
            Return sDescriptionError
        End Get
    End Property

#End Region

#Region " Metodi Publici "

    ''' <summary>
    ''' Esegue un tentativo di connessione al server database con le informazioni impostate
    ''' </summary>
    ''' <param name="iNumErr">Numero dell'errore generato nel tentativo di connessione</param>
    ''' <param name="sDescErr">Messaggio di errore</param>
    ''' <returns>True o False</returns>
    Public Function CheckConnection(ByRef iNumErr As Integer, ByRef sDescErr As String) As Boolean

        Dim sConnStr As String
        Dim oConn As OleDb.OleDbConnection

        ' Starting from Nothing lets Finally tell whether a connection was created. A connection
        ' that opened is always closed again, because this method only tests the settings.
        oConn = Nothing

        Try
            ' If GetConnection returned "", Open fails, and the error number and text go back
            ' through iNumErr and sDescErr.
            sConnStr = GetConnection()
            oConn = New OleDb.OleDbConnection()
            oConn.ConnectionString = sConnStr
            oConn.Open()

            Return True
        Catch ex As Exception
            ' Inside this Catch, Err reflects the exception that was caught.
            iNumErr = Err.Number
            sDescErr = Err.Description
            Return False
        Finally
            If Not oConn Is Nothing Then
                oConn.Close()
                oConn.Dispose()
                oConn = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Apre la connessione con il server del database
    ''' </summary>
    ''' <returns>True o False</returns>
    Public Function OpenConnection() As Boolean

        Dim sConnStr As String

        Try
            sConnStr = GetConnection()
            oConnectionDB = New OleDb.OleDbConnection()
            oConnectionDB.ConnectionString = sConnStr
            oConnectionDB.Open()

            ' The state becomes ConnectionOn only after Open succeeds. On failure it keeps its
            ' earlier value.
            eConnectionState = TConnectionState.ConnectionOn

            Return True
        Catch ex As Exception
            sDescriptionError = Err.Description

            Return False
        End Try
    End Function

    ''' <summary>
    ''' Chiude la connessione con il database
    ''' </summary>
    ''' <returns>True o False</returns>
    Public Function CloseConnection() As Boolean
        Try
            ' If oConnectionDB is Nothing or Close throws, the method returns False and the state
            ' is left as it was.
            Me.oConnectionDB.Close()
            eConnectionState = TConnectionState.ConnectionOff

            oConnectionDB.Dispose()
            oConnectionDB = Nothing

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Controlla la presenza in memoria del database
    ''' </summary>
    ''' <param name="iNumErr">Numero dell'errore generato nel tentativo di connessione</param>
    ''' <param name="sDescErr">Messaggio di errore</param>
    ''' <returns>True o False</returns>
    Public Function DatabaseExist(ByRef iNumErr As Integer, ByRef sDescErr As String) As Boolean

        Dim sConnStr As String
        Dim oConn As OleDb.OleDbConnection

        oConn = Nothing

        Try
            sConnStr = GetConnection()
            oConn = New OleDb.OleDbConnection()
            oConn.ConnectionString = sConnStr
            oConn.Open()

            Return True
        Catch ex As Exception
            iNumErr = Err.Number
            sDescErr = Err.Description
            Return False
        Finally
            If Not oConn Is Nothing Then
                oConn.Close()
                oConn.Dispose()
                oConn = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Controlla la presenza della tabella nel database
    ''' </summary>
    ''' <param name="tblName">Nome tabella da controllare</param>
    ''' <returns>True o False</returns>
    Public Function TableExist(ByVal tblName As String) As Boolean

        ' For the "Tables" collection the restrictions are catalog, schema, table name and table
        ' type. Only index 2 is set. The others stay Nothing and do not filter.
        Dim restrictions(3) As String   'To hold restrictions for GetSchema method.

        ' An exception also gives False, for example when oConnectionDB is Nothing. False can
        ' therefore mean "could not check" as well as "not found".
        Try
            'Get schema information only for table specified by tblName.
            restrictions(2) = tblName

            'Get schema information.
            Dim tbls As DataTable = oConnectionDB.GetSchema("Tables", restrictions)

            'Check whether table exists.
            If tbls.Rows.Count = 0 Then
                'Table does not exist.
                Return False
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Esegue la SqlQuery. Il metodo dovrà essere utilizzato per eseguire le clausole Insert, Update o Delete
    ''' </summary>
    ''' <param name="sQuerySql">Query da eseguire su database</param>
    ''' <param name="iRowsAffected">Numero di righe coinvolte dalla query SQL</param>
    ''' <returns>True o False</returns>
    Public Function ExecuteSql(ByVal sQuerySql As String, Optional ByRef iRowsAffected As Integer = 0) As Boolean
        Try

            Dim oCommand As New OleDb.OleDbCommand()
            oCommand.Connection = oConnectionDB
            oCommand.CommandText = sQuerySql
            ' The count is what ExecuteNonQuery reports. On failure it is reset to 0.
            iRowsAffected = oCommand.ExecuteNonQuery()

            Return True
        Catch ex As Exception
            sDescriptionError = Err.Description
            iRowsAffected = 0

            Return False
        End Try
    End Function

    ''' <summary>
    ''' Ritorna un datatable con il risultato della query passata
    ''' </summary>
    ''' <param name="sSqlQuery">Query da eseguire su database</param>
    ''' <param name="oDataTable">Datatbase in cui inserire il risultato della query</param>
    ''' <returns>True o False</returns>
    Public Function ExecuteSql(ByVal sSqlQuery As String, ByRef oDataTable As DataTable) As Boolean
        Try

            ' This raise sends control to Catch, so callers must call OpenConnection first. The
            ' state flag is checked, not the connection itself.
            If eConnectionState = TConnectionState.ConnectionOff Then Err.Raise(1000)

            Dim oDataAdapter As New OleDb.OleDbDataAdapter(sSqlQuery, oConnectionDB)
            Dim oDataSet As New DataSet()

            oDataAdapter.Fill(oDataSet, "ExecuteSql")
            ' The result is read back under the same name that was passed to Fill.
            oDataTable = oDataSet.Tables("ExecuteSql")

            Return True
        Catch ex As Exception
            sDescriptionError = Err.Description

            Return False
        End Try
    End Function

    ''' <summary>
    ''' Ritorna un dataset con il risultato della query passata
    ''' </summary>
    ''' <param name="sSqlQuery">Query da eseguire su database</param>
    ''' <param name="oDataSet">DataSet in cui inserire il risultato della query</param>
    ''' <returns>True o False</returns>
    Public Function ExecuteSql(ByVal sSqlQuery As String, ByRef oDataSet As DataSet, Optional ByVal sNomeDataSet As String = "ExecuteSql") As Boolean
        Try

            ' Same requirement as the other query overload: OpenConnection must have set the state
            ' to ConnectionOn.
            If eConnectionState = TConnectionState.ConnectionOff Then Err.Raise(1000)

            Dim oDataAdapter As New OleDb.OleDbDataAdapter(sSqlQuery, oConnectionDB)
            ' Each call gives the caller a new DataSet and replaces whatever it passed in.
            oDataSet = New DataSet()

            oDataAdapter.Fill(oDataSet, sNomeDataSet)

            Return True
        Catch ex As Exception
            sDescriptionError = Err.Description

            Return False
        End Try
    End Function

    ''' <summary>
    ''' Ritorna il numero di record presenti nel database
    ''' </summary>
    ''' <param name="oDatTable">Datatable database</param>
    ''' <returns>Intero o -1 in caso di errore</returns>
    Public Function RecordCount(ByVal oDatTable As DataTable) As Integer
        Try
            ' A table that is Nothing gives -1 and not 0.
            Return oDatTable.Rows.Count
        Catch ex As Exception
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Inserisce un record di una determinata tabella
    ''' </summary>
    ''' <param name="sTableName">Nome della tabella</param>
    ''' <param name="sFieldName">Vettore contenente il nome dei campi della tabella da valorizzare</param>
    ''' <param name="oFieldValue">Vettore contenenti il valore dei campi da valorizzare (esiste il valore speciale "CONTINUE" => il rispettivo campo non verrà valorizzato)</param>
    ''' <returns>True se il dato viene inserito correttamente</returns>
    Public Function InsertRow(ByVal sTableName As String, ByVal sFieldName() As String, ByVal oFieldValue() As Object) As Boolean

        Dim oDataAdapter As OleDb.OleDbDataAdapter
        Dim oCmdBuilder As OleDb.OleDbCommandBuilder
        Dim oDataSet As DataSet = Nothing
        Dim oTable As DataRow = Nothing

        Dim iCont As Integer
        Dim sFldName As String
        Dim sStrSql As String

        Try

            ' The condition 1=0 returns no rows, only the column layout the adapter needs.
            ' sTableName is joined into the SQL text as it is.
            sStrSql = "SELECT * FROM " & sTableName & " WHERE 1=0"

            oDataAdapter = New OleDb.OleDbDataAdapter(sStrSql, oConnectionDB)
            ' The command builder supplies the INSERT command that Update runs. It has to exist
            ' before Update is called.
            oCmdBuilder = New OleDb.OleDbCommandBuilder(oDataAdapter)

            oDataSet = New DataSet()

            ' AddWithKey also loads the key and the column constraints. An assignment that breaks
            ' them fails before anything is sent to the database.
            oDataAdapter.MissingSchemaAction = MissingSchemaAction.AddWithKey
            oDataAdapter.Fill(oDataSet, sTableName)

            oTable = oDataSet.Tables(sTableName).NewRow

            For iCont = 0 To UBound(sFieldName)
                ' A value that converts to "CONTINUE" leaves its column unassigned in the new row,
                ' so the column keeps the default of the new row. The loop runs over sFieldName,
                ' so oFieldValue needs at least as many elements. Fewer elements throw, and the
                ' method returns False.
                If C2Str(oFieldValue(iCont)) = "CONTINUE" Then Continue For
                sFldName = sFieldName(iCont)

                oTable.Item(sFldName) = oFieldValue(iCont)
            Next

            oDataSet.Tables(sTableName).Rows.Add(oTable)
            ' Only the row added above is in the Added state, so Update sends a single INSERT.
            oDataAdapter.Update(oDataSet, sTableName)

            Return True
        Catch ex As Exception
            sDescriptionError = Err.Description

            Return False
        End Try
    End Function

    ''' <summary>
    ''' Aggiorna i record di una determinata tabella che soddisfano la condizione sWhere
    ''' </summary>
    ''' <param name="sTableName">Nome della tabella</param>
    ''' <param name="sFieldName">Vettore contenente il nome dei campi della tabella da valorizzare</param>
    ''' <param name="oFieldValue">Vettore contenenti il valore dei campi da valorizzare (esiste il valore speciale "CONTINUE" => il rispettivo campo non verrà valorizzato)</param>
    ''' <param name="sWhere">Condizione dei record da aggiornare (senza WHERE)</param>
    ''' <returns>True se il dato viene aggiornato correttamente</returns>
    Public Function UpdateRow(ByVal sTableName As String, ByVal sFieldName() As String, ByVal oFieldValue() As Object, ByVal sWhere As String) As Boolean

        Dim oCommand As OleDb.OleDbCommand
        Dim iCont As Integer
        Dim sStrSql As String = ""

        Try

            oCommand = New OleDb.OleDbCommand()
            oCommand.Connection = oConnectionDB

            For iCont = 0 To UBound(sFieldName)
                If C2Str(oFieldValue(iCont)) = "CONTINUE" Then Continue For

                ' Each value goes as a positional parameter, in the order of the SET list.
                sStrSql = sStrSql & IIf(sStrSql <> "", ",", "") & sFieldName(iCont) & "=?"
                oCommand.Parameters.AddWithValue(sFieldName(iCont), oFieldValue(iCont))
            Next

            oCommand.CommandText = "UPDATE " & sTableName & " SET " & sStrSql & IIf(C2Str(sWhere) <> "", " WHERE " & sWhere, "")
            oCommand.ExecuteNonQuery()

            Return True
        Catch ex As Exception
            sDescriptionError = Err.Description

            Return False
        End Try
    End Function

    ''' <summary>
    ''' La funzione converte un vaolore float in formato SQL asseg. al database in uso
    ''' </summary>
    ''' <param name="vValue">Valore da formattare di tipo float</param>
    ''' <returns>Il valore formattato o "0" in caso di errore</returns>
    Public Function GetSQLFloat(ByVal vValue As Object) As String
        Dim vStrValue As Object

        vStrValue = vValue
        ' A non-numeric value, or a server type other than Access or SQL Server, gives "0".
        If IsNumeric(vValue) Then
            Select Case ServerType
                Case TServer.SrvMsAccess
                    vStrValue = Replace(CStr(vValue), Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberGroupSeparator, "", 1, -1, CompareMethod.Text)
                    ' This turns a culture-formatted string into a SQL literal: every group separator
                    ' is dropped first, then the decimal separator becomes ".". For example, with a
                    ' comma-decimal culture "1.234,5" becomes "1234,5" and then "1234.5". Swapping
                    ' the two steps could delete the decimal point that was just created.
                    Return Replace(CStr(vStrValue), Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator, ".", 1, -1, CompareMethod.Text)
                Case TServer.SrvMsSQL
                    vStrValue = Replace(CStr(vValue), Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberGroupSeparator, "", 1, -1, CompareMethod.Text)
                    Return Replace(CStr(vStrValue), Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator, ".", 1, -1, CompareMethod.Text)
                Case Else
                    Return "0"
            End Select
        Else
            Return "0"
        End If

    End Function

    ''' <summary>
    ''' La funzione converte un vaolore date/time in formato SQL asseg. al database in uso
    ''' </summary>
    ''' <param name="vValue">Valore da formattare in formato data/orario</param>
    ''' <returns>Il valore formattato o "NULL" in caso di errore</returns>
    Public Function GetSQLDateTime(ByVal vValue As Object) As String

        If IsDate(vValue) Then
            Select Case ServerType
                Case TServer.SrvMsAccess
                    ' Access date literals are enclosed in "#" and written month first.
                    Return "#" & Format(vValue, "MM-dd-yyyy H:mm:ss") & "#"
                Case TServer.SrvMsSQL
                    GetSQLDateTime = "'" & Format(CDate(vValue), "MM-dd-yyyy HH:mm:ss") & "'"
                    ' The ":" in a custom format string is the culture's time separator. Where
                    ' that separator is ".", this replace restores the colons, so "14.07.09"
                    ' becomes "14:07:09".
                    Return Replace(GetSQLDateTime, ".", ":", 1, -1, CompareMethod.Text)
                Case Else
                    Return "NULL"
            End Select
        Else
            Return "NULL"
        End If

    End Function

    ''' <summary>
    ''' La funzione converte un vaolore date in formato SQL asseg. al database in uso
    ''' </summary>
    ''' <param name="vValue">Valore da formattare in formato data</param>
    ''' <returns>Il valore formattato o "NULL" in caso di errore</returns>
    Public Function GetSQLDate(ByVal vValue As Object) As String
        If IsDate(vValue) Then
            Select Case ServerType
                Case TServer.SrvMsAccess
                    Return "#" & Format(vValue, "MM-dd-yyyy") & "#"
                Case TServer.SrvMsSQL
                    ' This assigns the function's return value without leaving the function. The
                    ' value comes back at End Function.
                    GetSQLDate = "'" & Format(CDate(vValue), "MM-dd-yyyy") & "'"
                Case Else
                    Return "NULL"
            End Select
        Else
            Return "NULL"
        End If
    End Function

    ''' <summary>
    ''' La funzione converte un vaolore time in formato SQL asseg. al database in uso
    ''' </summary>
    ''' <param name="vValue">Valore da formattare in formato time</param>
    ''' <returns>Il valore formattato o "NULL" in caso di errore</returns>
    Public Function GetSQLTime(ByVal vValue As Object) As String

        If IsDate(vValue) Then
            vValue = CDate(vValue)
            Select Case ServerType
                Case TServer.SrvMsAccess
                    Return "#" & Format(vValue, "HH:mm:ss") & "#"
                Case TServer.SrvMsSQL
                    Return Replace("'" & Format(vValue, "HH:mm:ss") & "'", ".", ":", 1, -1, CompareMethod.Text)
                Case Else
                    Return "NULL"
            End Select
        Else
            Return "NULL"
        End If
    End Function

    ''' <summary>
    ''' La funzione converte un vaolore booleano in formato SQL asseg. al database in uso
    ''' </summary>
    ''' <param name="bValue">Valore da formattare in formato booleano</param>
    ''' <returns>Il valore formattato</returns>
    Public Function GetSQLBool(ByVal bValue As Object) As String

        ' The Italian words "VERO" and "FALSO" are accepted in any letter case. Any other value
        ' goes to CBool, which throws on a non-boolean string, and this method has no Try to catch
        ' it.
        If UCase(C2Str(bValue)) = "FALSO" Then
            bValue = False
        ElseIf UCase(C2Str(bValue)) = "VERO" Then
            bValue = True
        End If

        Select Case ServerType
            Case TServer.SrvMsAccess
                ' Access stores True as -1, so this branch returns "-1" and not "1".
                If CBool(bValue) Then Return "-1" Else Return "0"
            Case TServer.SrvMsSQL
                If CBool(bValue) Then Return "1" Else Return "0"
            Case Else
                If CBool(bValue) Then Return "1" Else Return "0"
        End Select

    End Function

#End Region

#Region " Metodi privati "

    ''' <summary>
    ''' Ritorna la stringa di connessione al server del database
    ''' </summary>
    ''' <returns>Stringa di connessione</returns>
    Private Function GetConnection() As String

        Dim sConnectionString As String = ""    'Stringa di connessione al db

        Dim sUID As String = ""                 'User Name per tutte le tipologie di connessione tranne per quella Access
        Dim sPWD As String = ""                 'Password per tutte le tipologie di connessione tranne per quella Access
        Dim sCATA As String = ""                'Nome del database per tutte le tipologie di connessione tranne quella Access
        Dim sSRC As String = ""                 'Nome del server database a cui connettersi per connessioni SqlOLEDB o nome del file per database Access

        Try
            Dim sReturnValue As String = ""     'Stringa di connessione da ritornare
            Dim bCheck As Boolean = False       'Controllo generico per vedere se il risultato dei controlli è andato a buon fine

            sUID = Username     'Assegno il valore del'usarname alla stringa usata per la connessione
            sPWD = Password     'Assegno il valore della password alla stringa usata per la connessione
            sCATA = Database    'Assegno il valore del database da usare alla stringa di connessione

            Select Case eServerType
                Case TServer.SrvMsAccess
                    '   Microsoft Access Definizione della stringa di connessione
                    If sPathDatabase = "" And sCATA = "" Then
                        Err.Raise(1000)
                    End If

                    sSRC = FormattaDirectory(sPathDatabase)
                    sSRC &= sCATA

                    'Nel caso in cui l'utente non abbia messo 
                    'l'estensione MDB aggiungilo al nome del database
                    If UCase(Right(sCATA, 4)) <> ".MDB" Then
                        sSRC = sSRC & ".mdb"
                    End If

                    ' The %SRC placeholder is filled in further down. The single quotes keep a
                    ' path that contains spaces as one value.
                    sConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source='%SRC'"
                    bCheck = True

                Case TServer.SrvMsSQL
                    '   Microsoft SQL Server Definizione della stringa di connessione
                    sSRC = sServerName

                    ' The error is raised only when the user, the database and the server are all
                    ' empty.
                    If sUID = "" And sCATA = "" And sSRC = "" Then
                        Err.Raise(1000)
                    End If

                    'Microsoft OLE DB Provider per SQL Server
                    sConnectionString = "Provider=SQLOLEDB.1;User ID=%UID;Password=%PWD;Initial Catalog=%CATA;Data Source=%SRC;Use Procedure for Prepare=1;Auto Translate=True;Packet Size=4096;Use Encryption for Data=False;Tag with column collation when possible=False"
                    bCheck = True
            End Select

            ' bCheck stays False for every server type other than Access and SQL Server. Those
            ' types raise here, so the method returns "".
            If bCheck = True Then
                sConnectionString = Replace(sConnectionString, "%UID", """" & Replace(sUID, """", """""") & """")
                sConnectionString = Replace(sConnectionString, "%PWD", """" & Replace(sPWD, """", """""") & """")
                sConnectionString = Replace(sConnectionString, "%CATA", sCATA)
                sConnectionString = Replace(sConnectionString, "%SRC", sSRC)

                sReturnValue = sConnectionString
            Else
                Err.Raise(1000)
            End If

            Return sReturnValue
        Catch ex As Exception
            ' On any failure the connection string is empty. Callers find the problem only when
            ' Open fails.
            Return ""
        End Try
    End Function

#End Region

End Class

End Namespace
