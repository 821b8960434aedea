' STAND-IN for the OLE DB providers (SQLOLEDB.1, Microsoft.Jet.OLEDB.4.0) and the SQL Server behind them.
' Mono does not implement System.Data.OleDb, and there is no SQL Server here. This file, compiled into
' each project that opens a connection, holds only the members the TurboDoc code calls, and hands the
' work to SQLite through Mono.Data.Sqlite:
'   "Data Source=<server>;Initial Catalog=<db>" opens $TURBODOC_SQLDATA/<server>/<db>.sqlite (names
'   lower-cased); a missing server folder or database fails to open; "master" is the server itself.
'   Jet's "Data Source='<file>'" opens that file.
' The T-SQL the jobs send is carried over to SQLite by TSqlTranslator (TSql.vb).
Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbSchemaGuid
        Public Shared ReadOnly Tables As New Guid("c8b52229-5cf3-11ce-ade5-00aa0044773d")
        Public Shared ReadOnly Columns As New Guid("c8b52214-5cf3-11ce-ade5-00aa0044773d")
    End Class

    Public Class OleDbConnection
        Implements IDisposable

        Public Const DataFolderVariable As String = "TURBODOC_SQLDATA"

        Private sConnectionString As String = ""
        Private sServerFolder As String = ""
        Private ReadOnly lAttached As New List(Of String)
        Friend Inner As Mono.Data.Sqlite.SqliteConnection

        Shared Sub New()
            TSqlFunctions.Register()
        End Sub

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            sConnectionString = connectionString
        End Sub

        Public Property ConnectionString() As String
            Get
                Return sConnectionString
            End Get
            Set(ByVal value As String)
                sConnectionString = value
            End Set
        End Property

        Public ReadOnly Property State() As ConnectionState
            Get
                If Inner Is Nothing Then Return ConnectionState.Closed
                Return Inner.State
            End Get
        End Property

        Public Sub Open()
            Dim oKeys As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each sPart As String In Split(sConnectionString, ";")
                Dim iEq As Integer = InStr(sPart, "=")
                ' Values are split at every semicolon, even inside quotes, and quotes are trimmed
                ' from both ends; OLE DB keeps a quoted value whole.
                If iEq > 0 Then oKeys(Trim(Left(sPart, iEq - 1))) = Trim(Mid(sPart, iEq + 1)).Trim("'"c, """"c)
            Next
            Dim sProvider As String = "", sSource As String = "", sCatalog As String = "", sFile As String
            oKeys.TryGetValue("Provider", sProvider)
            oKeys.TryGetValue("Data Source", sSource)
            oKeys.TryGetValue("Initial Catalog", sCatalog)
            If sSource = "" Then Throw New InvalidOperationException("The ConnectionString property has not been initialized.")

            ' Any provider other than Jet, or no Provider at all, is treated as SQL Server; the
            ' framework's OleDbConnection refuses a connection string without a Provider keyword.
            If InStr(sProvider, "Jet", CompareMethod.Text) > 0 Then
                sFile = sSource
                If Not IO.File.Exists(sFile) Then Throw New Exception("Could not find file '" & sSource & "'.")
                sServerFolder = IO.Path.GetDirectoryName(IO.Path.GetFullPath(sFile))
            Else
                Dim sRoot As String = Environment.GetEnvironmentVariable(DataFolderVariable)
                sServerFolder = IO.Path.Combine(If(sRoot, ""), sSource.ToLowerInvariant())
                If String.IsNullOrEmpty(sRoot) OrElse Not IO.Directory.Exists(sServerFolder) Then
                    ' Failures here are plain Exception rather than OleDbException, so a Catch
                    ' written for OleDbException does not see them.
                    Throw New Exception("[DBNETLIB][ConnectionOpen (Connect()).]SQL Server '" & sSource & "' does not exist or access denied.")
                End If
                If sCatalog = "" OrElse String.Equals(sCatalog, "master", StringComparison.OrdinalIgnoreCase) Then
                    sFile = ":memory:"
                Else
                    sFile = IO.Path.Combine(sServerFolder, sCatalog.ToLowerInvariant() & ".sqlite")
                    If Not IO.File.Exists(sFile) Then
                        Throw New Exception("Cannot open database """ & sCatalog & """ requested by the login. The login failed.")
                    End If
                End If
            End If

            ' There is no check that the connection is already open, where the framework's Open
            ' throws InvalidOperationException.
            Inner = New Mono.Data.Sqlite.SqliteConnection("Data Source=" & sFile & ";Version=3")
            Inner.Open()
            lAttached.Clear()
        End Sub

        Public Sub Close()
            If Inner IsNot Nothing Then
                Inner.Close()
                Inner.Dispose()
                Inner = Nothing
            End If
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        ''' <summary>Makes "db.dbo.table" work: the database of the same server is attached under its own name.</summary>
        Friend Sub Attach(ByVal sDatabase As String)
            If lAttached.Contains(sDatabase.ToLowerInvariant()) Then Return
            Using oCmd As New Mono.Data.Sqlite.SqliteCommand("ATTACH DATABASE @f AS [" & sDatabase.Replace("]", "]]") & "]", Inner)
                oCmd.Parameters.AddWithValue("@f", IO.Path.Combine(sServerFolder, sDatabase.ToLowerInvariant() & ".sqlite"))
                oCmd.ExecuteNonQuery()
            End Using
            lAttached.Add(sDatabase.ToLowerInvariant())
        End Sub

        ''' <summary>The "Tables" collection: restrictions are catalog, schema, table name and table type.</summary>
        Public Function GetSchema(ByVal collectionName As String, ByVal restrictionValues() As String) As DataTable
            If Not String.Equals(collectionName, "Tables", StringComparison.OrdinalIgnoreCase) Then Throw New NotSupportedException(collectionName)
            Return GetOleDbSchemaTable(OleDbSchemaGuid.Tables, restrictionValues)
        End Function

        ''' <summary>The Tables and Columns rowsets: TABLE_CATALOG, TABLE_SCHEMA, TABLE_NAME, then TABLE_TYPE or COLUMN_NAME.</summary>
        Public Function GetOleDbSchemaTable(ByVal schema As Guid, ByVal restrictions() As Object) As DataTable
            If Inner Is Nothing Then Throw New InvalidOperationException("The connection is closed.")
            Dim bColumns As Boolean = (schema = OleDbSchemaGuid.Columns)
            Dim oResult As New DataTable(If(bColumns, "Columns", "Tables"))
            For Each sCol As String In {"TABLE_CATALOG", "TABLE_SCHEMA", "TABLE_NAME", If(bColumns, "COLUMN_NAME", "TABLE_TYPE")}
                oResult.Columns.Add(sCol, GetType(String))
            Next
            If bColumns Then oResult.Columns.Add("ORDINAL_POSITION", GetType(Long))
            Dim sTable As String = Nothing, sLast As String = Nothing
            ' Only the table name and the fourth restriction are applied; the catalog and schema
            ' restrictions are ignored here, while the framework filters on them too.
            If restrictions IsNot Nothing AndAlso restrictions.Length > 2 Then sTable = If(restrictions(2), "").ToString()
            If restrictions IsNot Nothing AndAlso restrictions.Length > 3 Then sLast = If(restrictions(3), "").ToString()

            Dim lTables As New List(Of String())
            Using oCmd As New Mono.Data.Sqlite.SqliteCommand("SELECT name, type FROM sqlite_master WHERE type IN ('table','view') AND name NOT LIKE 'sqlite_%' ORDER BY name", Inner)
                Using oRdr = oCmd.ExecuteReader()
                    While oRdr.Read()
                        Dim sName As String = oRdr.GetString(0)
                        Dim sType As String = If(oRdr.GetString(1) = "view", "VIEW", "TABLE")
                        If Not String.IsNullOrEmpty(sTable) AndAlso Not String.Equals(sTable, sName, StringComparison.OrdinalIgnoreCase) Then Continue While
                        If Not bColumns AndAlso Not String.IsNullOrEmpty(sLast) AndAlso Not String.Equals(sLast, sType, StringComparison.OrdinalIgnoreCase) Then Continue While
                        lTables.Add(New String() {sName, sType})
                    End While
                End Using
            End Using

            For Each oTable As String() In lTables
                If Not bColumns Then
                    ' TABLE_CATALOG is the SQLite connection's database name, not the Initial
                    ' Catalog, and every table is reported under schema dbo.
                    oResult.Rows.Add(Inner.Database, "dbo", oTable(0), oTable(1))
                    Continue For
                End If
                Using oCmd As New Mono.Data.Sqlite.SqliteCommand("PRAGMA table_info([" & oTable(0).Replace("]", "]]") & "])", Inner)
                    Using oRdr = oCmd.ExecuteReader()
                        While oRdr.Read()
                            Dim sColumn As String = oRdr.GetString(1)
                            If Not String.IsNullOrEmpty(sLast) AndAlso Not String.Equals(sLast, sColumn, StringComparison.OrdinalIgnoreCase) Then Continue While
                            oResult.Rows.Add(Inner.Database, "dbo", oTable(0), sColumn, oRdr.GetInt64(0) + 1)
                        End While
                    End Using
                End Using
            Next
            Return oResult
        End Function
    End Class

    Public Class OleDbCommand
        Implements IDisposable

        Private oConnection As OleDbConnection
        Private sCommandText As String = ""
        Friend ReadOnly Inner As New Mono.Data.Sqlite.SqliteCommand()

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            sCommandText = cmdText
            oConnection = connection
        End Sub

        Public Property Connection() As OleDbConnection
            Get
                Return oConnection
            End Get
            Set(ByVal value As OleDbConnection)
                oConnection = value
            End Set
        End Property

        Public Property CommandText() As String
            Get
                Return sCommandText
            End Get
            Set(ByVal value As String)
                sCommandText = value
            End Set
        End Property

        ''' <summary>Positional "?" parameters, as OLE DB takes them.</summary>
        Public ReadOnly Property Parameters() As Mono.Data.Sqlite.SqliteParameterCollection
            Get
                Return Inner.Parameters
            End Get
        End Property

        Public Function ExecuteNonQuery() As Integer
            Prepare()
            Return Inner.ExecuteNonQuery()
        End Function

        ''' <summary>Binds the open SQLite connection and carries the T-SQL text over.</summary>
        Friend Sub Prepare()
            If oConnection Is Nothing OrElse oConnection.State <> ConnectionState.Open Then
                Throw New InvalidOperationException("The command requires an open and available Connection.")
            End If
            Dim lDatabases As New List(Of String)
            Inner.Connection = oConnection.Inner
            Inner.CommandText = TSqlTranslator.Translate(sCommandText, lDatabases)
            ' OLE DB binds "?" by position and ignores the names; SQLite binds "?" to unnamed parameters.
            For Each oParam As Mono.Data.Sqlite.SqliteParameter In Inner.Parameters
                oParam.ParameterName = Nothing
            Next
            For Each sDb As String In lDatabases
                oConnection.Attach(sDb)
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Implements IDisposable

        Private ReadOnly oSelect As OleDbCommand
        Friend ReadOnly Inner As Mono.Data.Sqlite.SqliteDataAdapter

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            oSelect = New OleDbCommand(selectCommandText, selectConnection)
            Inner = New Mono.Data.Sqlite.SqliteDataAdapter(oSelect.Inner)
        End Sub

        Public ReadOnly Property SelectCommand() As OleDbCommand
            Get
                Return oSelect
            End Get
        End Property

        Public Property MissingSchemaAction() As MissingSchemaAction
            Get
                Return Inner.MissingSchemaAction
            End Get
            Set(ByVal value As MissingSchemaAction)
                Inner.MissingSchemaAction = value
            End Set
        End Property

        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            oSelect.Prepare()
            Return Inner.Fill(dataSet, srcTable)
        End Function

        Public Function Update(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            oSelect.Prepare()
            Return Inner.Update(dataSet, srcTable)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub
    End Class

    ''' <summary>Gives the adapter the INSERT/UPDATE/DELETE commands for the table of its SELECT.</summary>
    Public Class OleDbCommandBuilder
        Private ReadOnly oInner As Mono.Data.Sqlite.SqliteCommandBuilder

        Public Sub New(ByVal adapter As OleDbDataAdapter)
            oInner = New Mono.Data.Sqlite.SqliteCommandBuilder(adapter.Inner)
        End Sub
    End Class

    ''' <summary>Mono's own builder throws NotImplementedException; the framework's base class quotes the values.</summary>
    Public Class OleDbConnectionStringBuilder
        Inherits System.Data.Common.DbConnectionStringBuilder

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub
    End Class

End Namespace
