' STAND-IN for the SQL Server browser that SqlDataSourceEnumerator asks over the network (Mono throws
' NotImplementedException). Part of the SQL Server stand-in (OleDb.vb): the servers it holds are the
' folders of $TURBODOC_SQLDATA, each a default instance. Friend: it binds only in the project that
' compiles it (010 lists the servers with it).
Namespace Global.System.Data.Sql

    Friend NotInheritable Class SqlDataSourceEnumerator

        Public Shared ReadOnly Property Instance() As SqlDataSourceEnumerator
            Get
                Return New SqlDataSourceEnumerator()
            End Get
        End Property

        ''' <summary>ServerName, InstanceName, IsClustered and Version of each server, as SQL Server's browser gives them.</summary>
        Public Function GetDataSources() As DataTable
            Dim oTable As New DataTable("SqlDataSources")
            For Each sCol As String In {"ServerName", "InstanceName", "IsClustered", "Version"}
                oTable.Columns.Add(sCol, GetType(String))
            Next
            Dim sRoot As String = Environment.GetEnvironmentVariable(OleDb.OleDbConnection.DataFolderVariable)
            If Not String.IsNullOrEmpty(sRoot) AndAlso IO.Directory.Exists(sRoot) Then
                For Each sServer As String In IO.Directory.GetDirectories(sRoot)
                    oTable.Rows.Add(IO.Path.GetFileName(sServer), "", "No", "")
                Next
            End If
            Return oTable
        End Function

    End Class

End Namespace
