Imports System.IO
Imports TurboDocService.DBAdoNet

<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A fresh TurboDoc server folder per test, made by 004's db/create-db.sh, and TURBODOC_SQLDATA pointed at it.
''' </summary>
Public Class TestDb
    Implements IDisposable

    ''' <summary>
    ''' Each instance gets its own folder under the temp path, named with a new GUID, so no two
    ''' tests share database files.
    ''' </summary>
    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "tdtest-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Read at construction, so Dispose can put the variable back as it was, including unset
    ''' (Nothing).
    ''' </summary>
    Private ReadOnly sOldFolder As String = Environment.GetEnvironmentVariable("TURBODOC_SQLDATA")

    Public Sub New()
        ' Walks up from the test binary's folder until one holds 004_TurboDocService. If no folder
        ' up to the root has it, GetDirectoryName gives Nothing and Path.Combine throws.
        Dim sRoot As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until Directory.Exists(Path.Combine(sRoot, "004_TurboDocService"))
            sRoot = Path.GetDirectoryName(sRoot.TrimEnd(Path.DirectorySeparatorChar))
        Loop
        ' Both paths are quoted, so folders with spaces reach sh as single arguments.
        Dim oStart As New ProcessStartInfo("sh", """" & Path.Combine(sRoot, "004_TurboDocService", "db", "create-db.sh") & """ """ & Folder & """")
        oStart.UseShellExecute = False
        oStart.RedirectStandardOutput = True
        Using oProc As Process = Process.Start(oStart)
            ' Standard output is read to the end before WaitForExit, so a full pipe cannot stall
            ' the script.
            oProc.StandardOutput.ReadToEnd()
            oProc.WaitForExit()
            If oProc.ExitCode <> 0 Then Throw New Exception("create-db.sh failed")
        End Using
        Environment.SetEnvironmentVariable("TURBODOC_SQLDATA", Folder)
        ' Italian culture on this thread: day-first dates and comma decimals for the conversions
        ' made here.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("it-IT")
    End Sub

    ''' <summary>An open connection to a database of the server "localhost", as the service makes it.</summary>
    Public Function Open(ByVal sDatabase As String) As ClsDBAdoNet
        ' Throws with the library's error text when the connection does not open. The caller owns
        ' the connection and must close it.
        Dim oConn As New ClsDBAdoNet()
        oConn.ServerType = ClsDBAdoNet.TServer.SrvMsSQL
        oConn.ServerName = "localhost"
        oConn.Database = sDatabase
        oConn.Username = "sa"
        oConn.Password = ""
        If Not oConn.OpenConnection() Then Throw New Exception(oConn.DescriptionError)
        Return oConn
    End Function

    ''' <summary>The first value of the query's first row.</summary>
    Public Function Scalar(ByVal sDatabase As String, ByVal sSql As String) As Object
        Dim oConn As ClsDBAdoNet = Open(sDatabase)
        Dim oTable As DataTable = Nothing
        Try
            If Not oConn.ExecuteSql(sSql, oTable) Then Throw New Exception(oConn.DescriptionError)
            ' A query with no rows gives Nothing instead of an error.
            Return If(oTable.Rows.Count = 0, Nothing, oTable.Rows(0)(0))
        Finally
            ' Closed in Finally, so a failed query does not leave the connection open.
            oConn.CloseConnection()
        End Try
    End Function

    Public Sub Execute(ByVal sDatabase As String, ByVal sSql As String)
        Dim oConn As ClsDBAdoNet = Open(sDatabase)
        Try
            If Not oConn.ExecuteSql(sSql) Then Throw New Exception(oConn.DescriptionError)
        Finally
            oConn.CloseConnection()
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The variable is restored first. An IOException while deleting, such as a file still held
        ' open, is swallowed and leaves the folder behind.
        Environment.SetEnvironmentVariable("TURBODOC_SQLDATA", sOldFolder)
        Try
            Directory.Delete(Folder, True)
        Catch ex As IOException
        End Try
    End Sub
End Class
