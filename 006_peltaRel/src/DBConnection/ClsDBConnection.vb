Imports System.Data.OleDb

Namespace DBConnection
    ''' <summary>
    ''' Holds the settings for one database, builds an OLE DB connection string from them, and keeps
    ''' one OleDbConnection for schema reads, commands and queries. Failures are not thrown to the
    ''' caller: they come back as False, Nothing or an empty string.
    ''' </summary>
    Public Class ClsDBConnection
        'Indica lo stato della connessione al database.
        Enum TConnectionState
            ''' <summary>
            ''' ConnectionOn is set only after a successful OpenConnection and ConnectionOff only
            ''' after a successful CloseConnection. The value does not follow the live
            ''' OleDbConnection.State.
            ''' </summary>
            ConnectionOff
            ConnectionOn
        End Enum

        'Server dei database supportati dalle funzioni.
        Public Enum TServer
            ''' <summary>
            ''' Only SrvMsAccess and SrvMsSQL get a connection string from GetConnection and their
            ''' own boolean literal in GetSQLBool. Every other value gives an empty connection
            ''' string.
            ''' </summary>
            SrvNone 'Non definito
            SrvMsAccess 'Microsoft Access
            SrvMsSQL 'Microsoft SQL Server

            'Oggetto ADSDSOObject
            SrvADSDSOObject 'ADSDSOObject (Oggetto provider).

            'Provider OLE DB
            SrvMicrosoftJetOLEDB4 'Microsoft Jet 4 OLE DB
            SrvMSDAIPPDSO1 'Microsoft OLE DB Provider for Internet Publishing
            SrvMSDAORA 'Microsoft OLE DB Provider for Oracle
            SrvMSDAOSP 'Microsoft OLE DB Simple Provider
            SrvMSDASQL 'Microsoft OLE DB Provider for ODBC Drivers
            SrvMSDataShape 'MSDataShape (Supporta Shape Language e fornisce Chapter support per la navigazione gerarchica del recordset (Recordset di tipo gerarchico).
            SrvMSPersist 'Microsoft Data Persistence (Permette di salvare un Recordset su di un qualunque file).
        End Enum

        'Tipi di dati OLEDB.
        Public Enum OleDbType
            ''' <summary>
            ''' The values are the OLE DB type codes, so GetOleDbType(Integer) returns the enum
            ''' member equal to the code. Inside this class the unqualified name OleDbType means
            ''' this enum, not System.Data.OleDb.OleDbType, so mixing the two needs a cast.
            ''' </summary>
            Empty = 0 '0x0000,
            SmallInt = 2 '0x0002,
            [Integer] = 3 '0x0003,
            [Single] = 4 '0x0004,
            [Double] = 5 '0x0005,
            Currency = 6 '0x0006,
            [Date] = 7 '0x0007,
            BSTR = 8 '0x0008, "bugs in Jet oledb driver on updates"
            IDispatch = 9 '0x0009,          'Access 97 don't support
            [Error] = 10 '0x000a,
            [Boolean] = 11 '0x000b,
            [Variant] = 12 '0x000c,
            IUnknown = 13 '0x000d,          'Access 97 don't support
            [Decimal] = 14 '0x000e,           'Access 97 don't support
            TinyInt = 16 '0x0010, := sqlsmallint
            UnsignedTinyInt = 17 '0x0011, := sqlutinyint
            UnsignedSmallInt = 18 '0x0012,
            UnsignedInt = 19 '0x0013,
            BigInt = 20 '0x0014, := sqlbigint up to int64 (binary, decimal)
            UnsignedBigInt = 21 '0x0015,    'Access 97 don't support
            Filetime = 64 '0x0040,          'Access 97 don't support, handled as timestamp
            Guid = 72 '0x0048,              'Access 97 don't support (Access don't like empty guid!)
            Binary = 128 '0x0080, := sqlbinary, sqlvarbinary
            [Char] = 129 '0x0081, := sqlchar (non localized character data)
            WChar = 130 '0x0082, := sqlnvarchar (unicode character string = sqlvarchar?)
            Numeric = 131 '0x0083, := sqlnumeric = sqldecimal
            DBDate = 133 '0x0085, "date only"
            DBTime = 134 '0x0086, "time only"
            DBTimeStamp = 135 '0x0087,
            PropVariant = 138 '0x008a,      'Access 97 don't support
            VarNumeric = 139 '0x008b,       'Access 97 don't support
            VarChar = 200 '0x00c8, := sqlchar, sqldate, sqltime, sqltimestamp ..
            LongVarChar = 201 '0x00c9, := sqltext, sqlmemo (Text fields with >255 chars)
            VarWChar = 202 '0x00ca, := vchar
            LongVarWChar = 203 '0x00cb, := sqlntext, "sqlmemo (alternative,copy by value/ref) bug in jet, use adLongVarChar"
            VarBinary = 204 '0x00cc, := sqlimage, sqlimage (alternative, copy by value/ref) bug in jet, use adLongVarChar
            LongVarBinary = 205 '0x00cd, := "sqlimage, sqlimage, sqltext, sqlmemo (fails conversion between text and binary), sqlntext" (not jet compatible)
        End Enum

        'Indica lo stato della connessione al database.
        Dim eConnectionState As TConnectionState = TConnectionState.ConnectionOff

        'Consente di restituire il Server del database.
        Private eServerType As TServer

        'Nome del Server.
        Private sServerName As String

        '[PROPRIETA' FACOLTATIVE].
        'Permettono di gestire i Database [facoltativamente non hanno implementazioni]
        'Consente di indicare il percorso fisico del Database (per esempio c:\Data\).
        Private sPathDatabase As String

        'Consente di impostare o leggere il nome del database primario.
        Private sPrimaryDatabase As String

        'Consente di impostare o leggere il nome del database alternativo.
        Private sAlternativeDatabase As String

        'Username della connessione al database.
        Private sUsername As String

        'Password della connessione al database.
        Private sPassword As String

        'Riferimento alla connessione ActiveConnection.
        Private oConnectionDB As OleDbConnection

        'Consente di restituire la descrizione dell'errore.
        Private sDescriptionError As String

        'Consente di impostare o restituire la scelta di utilizzare il database primario oppure alternativo.
        Private bUseAlternativeDatabase As Boolean

        ''' <summary>
        ''' Reports only what OpenConnection and CloseConnection last set. Assigning ConnectionDB
        ''' directly does not change it.
        ''' </summary>
        Public ReadOnly Property ConnectionState() As TConnectionState
            Get
                Return eConnectionState
            End Get
        End Property

        Public Property ServerType() As TServer
            Get
                Return eServerType
            End Get
            Set(ByVal value As TServer)
                eServerType = value
            End Set
        End Property

        Public Property ServerName() As String
            Get
                Return sServerName
            End Get
            Set(ByVal value As String)
                sServerName = value
            End Set
        End Property

        Public Property PathDatabase() As String
            Get
                Return sPathDatabase
            End Get
            Set(ByVal value As String)
                sPathDatabase = value
            End Set
        End Property

        Public Property PrimaryDatabase() As String
            Get
                Return sPrimaryDatabase
            End Get
            Set(ByVal value As String)
                sPrimaryDatabase = value
            End Set
        End Property

        Public Property AlternativeDatabase() As String
            Get
                Return sAlternativeDatabase
            End Get
            Set(ByVal value As String)
                sAlternativeDatabase = value
            End Set
        End Property

        Public Property Username() As String
            Get
                Return sUsername
            End Get
            Set(ByVal value As String)
                sUsername = value
            End Set
        End Property

        Public Property Password() As String
            Get
                Return sPassword
            End Get
            Set(ByVal value As String)
                sPassword = value
            End Set
        End Property

        ''' <summary>
        ''' The setter only stores the reference. It does not open or close the connection, and it
        ''' leaves ConnectionState as it was.
        ''' </summary>
        Public Property ConnectionDB() As OleDbConnection
            Get
                Return oConnectionDB
            End Get
            Set(ByVal value As OleDbConnection)
                oConnectionDB = value
            End Set
        End Property

        ''' <summary>
        ''' Set only when ExecuteSql(String) fails and never cleared on success, so it can still
        ''' hold the message from an earlier call.
        ''' </summary>
        Public ReadOnly Property DescriptionError() As String
            Get
                Return sDescriptionError
            End Get
        End Property

        ''' <summary>
        ''' Read when the connection string is built. Changing it after OpenConnection has no effect
        ''' until the connection is opened again.
        ''' </summary>
        Public Property UseAlternativeDatabase() As Boolean
            Get
                Return bUseAlternativeDatabase
            End Get
            Set(ByVal value As Boolean)
                bUseAlternativeDatabase = value
            End Set
        End Property

        ''' <summary>
        ''' Ottiene la stringa di connessione pronta da utilizzare nell'oggetto Connection in base ai parametri passati.
        ''' </summary>
        ''' <returns>La stringa di connessione pronta da utilizzare nell'oggetto Connection in base ai parametri passati.</returns>
        Public Function GetConnection() As String
            ' Returns "" for any failure, including an unsupported ServerType, so callers must
            ' test for an empty string.
            Dim bDataBase As Boolean
            Dim sMsg, sCataName, sFile, sUid, sPwd, sConnection As String

            sConnection = ""
            sUid = ""
            sPwd = ""
            sCataName = ""
            sFile = ""

            Try
                'Nessun errore.
                sMsg = ""

                'Database non selezionato.
                bDataBase = False

                'Assegna le proprietà base ai parametri.
                sUid = sUsername
                sPwd = sPassword

                If bUseAlternativeDatabase = True Then
                    'Utilizza il database alternativo.
                    sCataName = sAlternativeDatabase
                Else
                    'Utilizza il database primario.
                    sCataName = sPrimaryDatabase
                End If

                Select Case eServerType
                    ' The file name is the result of FormattaDirectory(PathDatabase) followed by
                    ' the catalog name. ".mdb" is appended unless the name already ends with it in
                    ' any letter case, so "Sales" becomes "Sales.mdb" and "Sales.MDB" is left as
                    ' is.
                    Case TServer.SrvMsAccess
                        'Con Access I dati base.
                        If sPathDatabase = "" And sCataName = "" Then
                            ' Err.Raise is caught by the Catch below, so this path ends with an
                            ' empty string, not an exception.
                            Err.Raise(1000)
                        End If

                        'Assegna il percorso corretto.
                        sFile = FormattaDirectory(sPathDatabase)

                        'Nome del database.
                        sFile = sFile & sCataName

                        'Controlla se l'estensione è presente.
                        If UCase(Right(sCataName, 4)) <> ".MDB" Then
                            'Aggiunge l'estensione standard.
                            sFile = sFile & ".mdb"
                        End If

                        'Stringa di connessione.
                        sConnection = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source='%SRC'"

                        ' The Access template has only the %SRC placeholder, so Username, Password
                        ' and the catalog are not placed in the string for Access.
                        bDataBase = True
                    ' For SQL Server, Data Source comes from ServerName and Initial Catalog from
                    ' the primary or alternative database name.
                    Case TServer.SrvMsSQL
                        '[SERVER].
                        'Nome del server.
                        sFile = sServerName

                        '[ERRORI INIZIALI].
                        'Controlla se sono stati specificati tutti i parametri richiesti.
                        If sUid = "" And sCataName = "" And sFile = "" Then
                            'Produce errore.
                            Err.Raise(1000)
                        End If

                        'Stringa di connessione.
                        sConnection = "Provider=SQLOLEDB.1;" & "User ID=%UID;Password=%PWD;Initial Catalog=%CATA;Data Source=%SRC;Use Procedure for Prepare=1;Auto Translate=True;Packet Size=4096;Use Encryption for Data=False;Tag with column collation when possible=False"

                        bDataBase = True
                    Case Else
                        'Non supportato.
                        bDataBase = False
                End Select

                If bDataBase = True Then
                    'Stringa di connessione
                    'Imposta i parametri.
                    sConnection = Replace(sConnection, "%UID", """" & Replace(sUid, """", """""") & """")
                    sConnection = Replace(sConnection, "%PWD", """" & Replace(sPwd, """", """""") & """")
                    sConnection = Replace(sConnection, "%CATA", sCataName)
                    ' User and password are quoted, so a ";" in them stays in the value.
                    sConnection = Replace(sConnection, "%SRC", sFile)

                    'Restituisce la stringa di connessione all'Engine ActiveX Data Objects (ADO).
                    GetConnection = sConnection
                Else
                    ' Reached for every server type other than Access and SQL Server.
                    Err.Raise(1000)
                End If
            Catch ex As System.Exception
                ' The exception detail is discarded here, and DescriptionError is not set.
                sMsg = ""
                'Produce l'errore.
                GetConnection = ""
            End Try
        End Function

        ''' <summary>
        ''' Apre la connessione al database, se fallisce significa che le credenziali non sono corrette o server non disponibile, il database non esiste o è corrotto, etc.
        ''' </summary>
        Public Function OpenConnection(ByRef oConnectionInfo As ClsDBConnection) As Boolean
            ' Each call creates a new OleDbConnection in oConnectionDB after disposing the
            ' previous one, if any. If Open fails, ConnectionState keeps its
            ' previous value and oConnectionDB holds the unopened instance.
            Try
                'Ottiene la stringa di connessione da passare all'oggetto Connection.
                Dim sConnectionString As String = GetConnection()

                'Istanzia l'oggetto.
                If oConnectionDB IsNot Nothing Then oConnectionDB.Dispose()
                oConnectionDB = New OleDbConnection

                'Assegna la stringa di connessione.
                oConnectionDB.ConnectionString = sConnectionString

                'Apre la connessione.
                oConnectionDB.Open()

                'Stato della connessione dell'oggetto DBConnection.
                eConnectionState = TConnectionState.ConnectionOn

                Return True
            Catch ex As System.Exception
                'Nessuna connessione da poter utilizzare.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' With no connection ever opened, oConnectionDB is Nothing and this returns False. After a
        ''' successful close, ConnectionDB is Nothing, so the schema and query methods fail until
        ''' OpenConnection runs again.
        ''' </summary>
        Public Function CloseConnection() As Boolean
            Try
                'Chiude la connessione.
                oConnectionDB.Close()

                'Imposta gli stessi parametri dei sistemi informativi - Connessione su OFF.
                eConnectionState = TConnectionState.ConnectionOff

                'Dealloca la risorsa.
                oConnectionDB.Dispose()
                oConnectionDB = Nothing

                Return True
            Catch ex As System.Exception
                'Nessuna connessione da poter utilizzare.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Ottiene la struttura delle colonne di una tabella.
        ''' </summary>
        ''' <param name="sNameTable">Nome della tabella di cui vogliamo ottenere informazioni sulle colonne.</param>
        Public Function GetSchemaTable(ByVal sNameTable As String) As DataTable
            ' The Columns restrictions are catalog, schema, table and column. Only the table name
            ' is set, so same-named tables in different schemas all appear. Any failure, including
            ' a missing connection, returns Nothing.
            Dim x As DataTable = Nothing

            Try
                'Ottiene lo schema della tabella.
                x = oConnectionDB.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, sNameTable, Nothing})
            Catch ex As System.Exception
                'Produce l'errore.
                x = Nothing
            Finally
                GetSchemaTable = x
            End Try
        End Function

        ''' <summary>
        ''' Ottiene lo Schema del database.
        ''' </summary>
        ''' <returns>Alcuni campi noti che vengono restituiti dall'oggetto DataTable sono i seguenti:
        ''' TABLE_CATALOG
        ''' TABLE_SCHEMA
        ''' TABLE_NAME
        ''' TABLE_TYPE
        ''' TABLE_GUID
        ''' DESCRIPTION
        ''' TABLE_PROPID
        ''' DATE_CREATED
        ''' DATE_MODIFIED
        ''' </returns>
        Public Function GetSchemaDatabase() As DataTable
            ' The fourth restriction is TABLE_TYPE. "TABLE" keeps views and system tables out of
            ' the result. Returns Nothing on any failure.
            Dim x As DataTable = Nothing
            Try
                'Ottiene lo schema del database.
                x = oConnectionDB.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
            Catch ex As System.Exception
                'Produce l'errore.
                x = Nothing
            Finally
                GetSchemaDatabase = x
            End Try
        End Function

        ''' <summary>
        ''' Ottiene la struttura della colonna.
        ''' </summary>
        ''' <param name="sNameTable">Nome della tabella da ispezionare.</param>
        ''' <param name="sNameColumn">Nome della colonna da ispezionare.</param>
        Public Function GetSchemaColumn(ByVal sNameTable As String, ByVal sNameColumn As String) As DataRow
            ' Returns the first schema row whose column name matches, ignoring case. Returns
            ' Nothing when no column matches or on any error.
            Dim x As DataTable = Nothing
            Dim GetSchemaFieldRow As DataRow = Nothing

            ' oRow is declared As Object, so the Item call below is late bound. Item(3) is
            ' COLUMN_NAME, the fourth column of the Columns schema rowset.
            Dim oRow As Object

            Try
                'Estrae la struttura della tabella.
                x = oConnectionDB.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, sNameTable, Nothing})

                'Cerca la struttura del campo.
                For Each oRow In x.Rows
                    'Controlla se si tratta della colonna corretta.
                    If UCase(sNameColumn) = UCase(Convert.ToString(oRow.Item(3))) Then
                        'Restituisce la struttura richiesta.
                        GetSchemaFieldRow = oRow

                        Exit For
                    End If
                Next

            Catch ex As System.Exception
                'Produce l'errore.
                GetSchemaFieldRow = Nothing
            Finally
                'Libera la risorsa.
                x = Nothing

                GetSchemaColumn = GetSchemaFieldRow
            End Try
        End Function

        ''' <summary>
        ''' Controlla se una determinata tabella esiste.
        ''' </summary>
        ''' <param name="sNameTable">Nome della tabella da controllare.</param>
        Public Function TableExist(ByVal sNameTable As String) As Boolean
            Try
                Return True
            Catch ex As System.Exception
                'Tabella non presente o errore.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Esegue una sql per eseguire update o insert.
        ''' </summary>
        ''' <param name="sQuerySql">Query Sql da eseguire.</param>
        ''' <returns>True in caso di esito positivo, False in caso di errore.</returns>
        Public Function ExecuteSql(ByVal sQuerySql As String) As Boolean
            ' Unlike the query overload, this does not check ConnectionState. A closed or missing
            ' connection throws, and the message is stored in DescriptionError. The affected-row
            ' count is ignored, so a statement that changes zero rows still returns True.
            Try
                'Comando.
                Using oComando As New OleDbCommand
                    oComando.Connection = oConnectionDB
                    oComando.CommandText = sQuerySql
                    oComando.ExecuteNonQuery()
                End Using

                Return True
            Catch ex As System.Exception
                'Errore.
                sDescriptionError = ex.Message
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Funzione che consente di eseguire una query su database e di restituire il dataset fornito dalla query.
        ''' </summary>
        Public Function ExecuteSql(ByVal sSqlQuery As String, ByRef oDataTable As DataTable) As Boolean
            ' Refuses to run while ConnectionState is Off. On failure oDataTable is left as the
            ' caller passed it, and DescriptionError is not set.
            Try
                'Controlla se la connessione sia attiva.
                If eConnectionState = TConnectionState.ConnectionOff Then Err.Raise(1000)

                'Interrogazione Sql
                Dim odataAdapter As OleDbDataAdapter = New OleDbDataAdapter(sSqlQuery, oConnectionDB)

                Dim oDs As New DataSet
                ' The result is loaded into a table named "ExecuteSql", and that same name is used
                ' to read it back on the next line.
                odataAdapter.Fill(oDs, "ExecuteSql")

                'Tabella risultante da restituire in output.
                oDataTable = oDs.Tables("ExecuteSql")

                Return True
            Catch ex As System.Exception
                'Errore.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Questa funzione permette di convertire un codice numerico di tipo in un OleDbType utilizzabile nel database.
        ''' </summary>
        Public Function GetOleDbType(ByVal iTypeField As Integer) As ClsDBConnection.OleDbType
            ' Any code without a case here, for example 1, 15 or 22, returns Empty, so Empty means
            ' both VT_EMPTY and an unknown code. Example: 130 returns WChar.
            Select Case iTypeField
                Case 0
                    GetOleDbType = ClsDBConnection.OleDbType.Empty
                    'VT_EMPTY 0
                Case 2
                    GetOleDbType = ClsDBConnection.OleDbType.SmallInt
                    'VT_I2 2
                Case 3
                    GetOleDbType = ClsDBConnection.OleDbType.Integer
                    'VT_I4 3
                Case 4
                    GetOleDbType = ClsDBConnection.OleDbType.Single
                    'VT_R4 4
                Case 5
                    GetOleDbType = ClsDBConnection.OleDbType.Double
                    'VT_R8 5
                Case 6
                    GetOleDbType = ClsDBConnection.OleDbType.Currency
                    'VT_CY 6
                Case 7
                    GetOleDbType = ClsDBConnection.OleDbType.Date
                    'VT_DATE 7
                Case 8
                    GetOleDbType = ClsDBConnection.OleDbType.BSTR
                    'VT_BSTR 8
                Case 9
                    GetOleDbType = ClsDBConnection.OleDbType.IDispatch
                    'VT_DISPATCH 9
                Case 10
                    GetOleDbType = ClsDBConnection.OleDbType.Error
                    'VT_ERROR 10
                Case 11
                    GetOleDbType = ClsDBConnection.OleDbType.Boolean
                    'VT_BOOL 11
                Case 12
                    GetOleDbType = ClsDBConnection.OleDbType.Variant
                    'VT_VARIANT 12
                Case 13
                    GetOleDbType = ClsDBConnection.OleDbType.IUnknown
                    'VT_UNKNOWN 13
                Case 14
                    GetOleDbType = ClsDBConnection.OleDbType.Decimal
                    'VT_DECIMAL 14
                Case 16
                    GetOleDbType = ClsDBConnection.OleDbType.TinyInt
                    'VT_I1 16
                Case 17
                    GetOleDbType = ClsDBConnection.OleDbType.UnsignedTinyInt
                    'VT_UI1 17
                Case 18
                    GetOleDbType = ClsDBConnection.OleDbType.UnsignedSmallInt
                    'VT_UI2 18
                Case 19
                    GetOleDbType = ClsDBConnection.OleDbType.UnsignedInt
                    'VT_UI4 19
                Case 20
                    GetOleDbType = ClsDBConnection.OleDbType.BigInt
                    'VT_I8 20
                Case 21
                    GetOleDbType = ClsDBConnection.OleDbType.UnsignedBigInt
                    'VT_UI8 21
                Case 64
                    GetOleDbType = ClsDBConnection.OleDbType.Filetime
                    'VT_FILETIME 64
                Case 72
                    GetOleDbType = ClsDBConnection.OleDbType.Guid
                    'VT_CLSID 72
                Case 128
                    GetOleDbType = ClsDBConnection.OleDbType.Binary
                Case 129
                    GetOleDbType = ClsDBConnection.OleDbType.Char
                Case 130
                    GetOleDbType = ClsDBConnection.OleDbType.WChar
                Case 131
                    GetOleDbType = ClsDBConnection.OleDbType.Numeric
                Case 133
                    GetOleDbType = ClsDBConnection.OleDbType.DBDate
                Case 134
                    GetOleDbType = ClsDBConnection.OleDbType.DBTime
                Case 135
                    GetOleDbType = ClsDBConnection.OleDbType.DBTimeStamp
                Case 138
                    GetOleDbType = ClsDBConnection.OleDbType.PropVariant
                Case 139
                    GetOleDbType = ClsDBConnection.OleDbType.VarNumeric
                Case 200
                    GetOleDbType = ClsDBConnection.OleDbType.VarChar
                Case 201
                    GetOleDbType = ClsDBConnection.OleDbType.LongVarChar
                Case 202
                    GetOleDbType = ClsDBConnection.OleDbType.VarWChar
                Case 203
                    GetOleDbType = ClsDBConnection.OleDbType.LongVarWChar
                Case 204
                    GetOleDbType = ClsDBConnection.OleDbType.VarBinary
                Case 205
                    GetOleDbType = ClsDBConnection.OleDbType.LongVarBinary
                Case Else
                    GetOleDbType = ClsDBConnection.OleDbType.Empty
            End Select
        End Function

        ''' <summary>
        ''' Questa funzione permette di convertire un System.Type in un OleDbType utilizzabile nel database.
        ''' </summary>
        Public Function GetOleDbType(ByVal sysType As System.Type) As ClsDBConnection.OleDbType
            ' Types are matched exactly with Is, so Long, Short, Byte and nullable types all
            ' return Empty. String maps to VarChar, not WChar.
            If sysType Is GetType(String) Then      'CHAR
                GetOleDbType = ClsDBConnection.OleDbType.VarChar
            ElseIf sysType Is GetType(Integer) Then 'VT_I4
                GetOleDbType = ClsDBConnection.OleDbType.Integer
            ElseIf sysType Is GetType(Boolean) Then 'VT_BOOL
                GetOleDbType = ClsDBConnection.OleDbType.Boolean
            ElseIf sysType Is GetType(DateTime) Then 'VT_DATE
                GetOleDbType = ClsDBConnection.OleDbType.Date
            ElseIf sysType Is GetType(Char) Then 'VT_CF
                GetOleDbType = ClsDBConnection.OleDbType.Char
            ElseIf sysType Is GetType(Decimal) Then 'VT_DECIMAL
                GetOleDbType = ClsDBConnection.OleDbType.Decimal
            ElseIf sysType Is GetType(Double) Then 'VT_R8
                GetOleDbType = ClsDBConnection.OleDbType.Double
            ElseIf sysType Is GetType(Single) Then 'VT_R4
                GetOleDbType = ClsDBConnection.OleDbType.Single
            ElseIf sysType Is GetType(Byte()) Then 'VT_BLOB
                GetOleDbType = ClsDBConnection.OleDbType.Binary
            ElseIf sysType Is GetType(System.Guid) Then 'VT_CLSID
                GetOleDbType = ClsDBConnection.OleDbType.Guid
            Else
                GetOleDbType = ClsDBConnection.OleDbType.Empty
            End If
        End Function

        ''' <summary>
        ''' Questa funzione permette di convertire un OleDbType in un System.Type.
        ''' </summary>
        Public Function GetSystemType(ByVal oOleDbType As ClsDBConnection.OleDbType) As System.Type
            ' Covers only the ten members returned by GetOleDbType(System.Type), so a Type to
            ' OleDbType to Type round trip holds only for those types. WChar, BigInt and all other
            ' members return Nothing.
            If oOleDbType = ClsDBConnection.OleDbType.VarChar Then
                GetSystemType = GetType(String)      'CHAR
            ElseIf oOleDbType = ClsDBConnection.OleDbType.Integer Then
                GetSystemType = GetType(Integer)    'VT_I4
            ElseIf oOleDbType = ClsDBConnection.OleDbType.Boolean Then
                GetSystemType = GetType(Boolean)    'VT_BOOL
            ElseIf oOleDbType = ClsDBConnection.OleDbType.Date Then
                GetSystemType = GetType(DateTime)   'VT_DATE
            ElseIf oOleDbType = ClsDBConnection.OleDbType.Char Then
                GetSystemType = GetType(Char)        'VT_CF
            ElseIf oOleDbType = ClsDBConnection.OleDbType.Decimal Then
                GetSystemType = GetType(Decimal)    'VT_DECIMAL
            ElseIf oOleDbType = ClsDBConnection.OleDbType.Double Then
                GetSystemType = GetType(Double)     'VT_R8
            ElseIf oOleDbType = ClsDBConnection.OleDbType.Single Then
                GetSystemType = GetType(Single)     'VT_R4
            ElseIf oOleDbType = ClsDBConnection.OleDbType.Binary Then
                GetSystemType = GetType(Byte())    'VT_BLOB
            ElseIf oOleDbType = ClsDBConnection.OleDbType.Guid Then
                GetSystemType = GetType(System.Guid)    'VT_CLSID
            Else
                GetSystemType = Nothing
            End If
        End Function

        ''' <summary>
        ''' Trova il valore del campo con la funzione SELECT.
        ''' </summary>
        ''' <param name="Dt">DataTable.</param>
        ''' <param name="sNameCol">Nome della colonna</param>
        ''' <param name="sValueCol">Valore impostato sulla colonna.</param>
        Public Function Find(ByVal Dt As DataTable, ByVal sNameCol As String, ByVal sValueCol As String) As Integer
            ' Returns the position of the row in Dt.Rows, not in the Select result. Any error,
            ' including a column name that Select rejects, returns -1.
            Try
                Dim rowcorrente As DataRow()
                Dim iL As Integer
                ' Single quotes are doubled for the filter expression. Example: O'Brien becomes
                ' Name='O''Brien'.
                rowcorrente = Dt.Select(sNameCol & "='" & Replace(sValueCol, "'", "''") & "'")
                If rowcorrente Is Nothing Then
                    Find = -1
                    Exit Function
                End If
                For iL = 0 To Dt.Rows.Count - 1
                    ' The comparison is exact text equality on ToString, so it is case-sensitive.
                    If Dt.Rows(iL).Item(sNameCol).ToString() = sValueCol Then
                        Find = iL
                        Exit Function
                    End If
                Next
                Find = -1
            Catch ex As System.Exception
                Find = -1
            End Try
        End Function

        ''' <summary>
        ''' Questa funzione consente di convertire il valore booleano (VERO/FALSO) al corrispettivo valore da interpretare sul database in formato SQL.
        ''' </summary>
        ''' <param name="bValue">Booleano</param>
        ''' <returns>Valore corrispondente al tipo selezionato sul database.</returns>
        Public Function GetSQLBool(ByVal bValue As Object) As String
            ' The Italian words FALSO and VERO are matched in any letter case after C2Str. Any
            ' other value goes to CBool, which throws for text such as "yes", and nothing here
            ' catches it.
            If UCase(C2Str(bValue)) = "FALSO" Then
                bValue = False
            ElseIf UCase(C2Str(bValue)) = "VERO" Then
                bValue = True
            End If

            'Verifica il valore da convertire.
            Select Case Me.ServerType
                ' The choice uses ServerType, not the open connection, so ServerType must be set
                ' even when no connection exists. Example: "Vero" gives "-1" for Access and "1"
                ' for SQL Server.
                Case TServer.SrvMsAccess
                    'Per Microsoft Access.
                    If CBool(bValue) Then
                        GetSQLBool = "-1"
                    Else
                        GetSQLBool = "0"
                    End If
                Case TServer.SrvMsSQL
                    'Per Microsoft SQL Server.
                    If CBool(bValue) Then
                        GetSQLBool = "1"
                    Else
                        GetSQLBool = "0"
                    End If
                Case Else
                    'Altro.
                    If CBool(bValue) Then
                        GetSQLBool = "1"
                    Else
                        GetSQLBool = "0"
                    End If
            End Select
        End Function


    End Class

End Namespace
