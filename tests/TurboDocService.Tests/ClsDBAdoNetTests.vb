Imports TurboDocService.DBAdoNet
Imports Xunit

''' <summary>The SQL Server stand-in (stubs/OleDb) through 004's own connection class, ClsDBAdoNet.</summary>
Public Class ClsDBAdoNetTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so each test gets its own TestDb,
    ''' and Dispose removes it afterwards.
    ''' </summary>
    Private ReadOnly oDb As New TestDb()

    Public Sub Dispose() Implements IDisposable.Dispose
        oDb.Dispose()
    End Sub

    <Fact>
    Public Sub OpenAndCloseConnection()
        Dim oConn As ClsDBAdoNet = oDb.Open("ComuneTDOC")
        Assert.Equal(ClsDBAdoNet.TConnectionState.ConnectionOn, oConn.ConnectionState)
        Assert.True(oConn.CloseConnection())
        Assert.Equal(ClsDBAdoNet.TConnectionState.ConnectionOff, oConn.ConnectionState)
    End Sub

    <Fact>
    Public Sub MissingDatabaseOrServerFailsToOpen()
        ' Only server, database and user are set; the open must fail, name the database in
        ' DescriptionError and create no file for it, so a failed open does not make an empty
        ' database.
        Dim oConn As New ClsDBAdoNet() With {.ServerType = ClsDBAdoNet.TServer.SrvMsSQL, .ServerName = "localhost", .Database = "NOPETDOC", .Username = "sa"}
        Assert.False(oConn.OpenConnection())
        Assert.Contains("NOPETDOC", oConn.DescriptionError)
        Assert.False(IO.File.Exists(IO.Path.Combine(oDb.Folder, "localhost", "nopetdoc.sqlite")))

        ' CheckConnection reports through the ByRef iErr and sErr; the same object is reused on
        ' master, refused on an unknown server and accepted on localhost.
        Dim iErr As Integer, sErr As String = ""
        oConn.ServerName = "otherhost"
        oConn.Database = "master"
        Assert.False(oConn.CheckConnection(iErr, sErr))
        oConn.ServerName = "localhost"
        Assert.True(oConn.CheckConnection(iErr, sErr))
    End Sub

    <Fact>
    Public Sub ExecuteSqlInItsThreeForms()
        Dim oConn As ClsDBAdoNet = oDb.Open("DEMOTDOC")
        Dim iRows As Integer
        ' ExecuteSql picks its form by the second argument: a ByRef Integer gets the affected
        ' rows, here the 2 codes matching 'F%'; a DataTable gets a result named "ExecuteSql"; a
        ' DataSet gets a table with the given name.
        Assert.True(oConn.ExecuteSql("UPDATE Fornito SET FlagAnnullo=1 WHERE CodFor LIKE 'F%'", iRows))
        Assert.Equal(2, iRows)

        Dim oTable As DataTable = Nothing
        Assert.True(oConn.ExecuteSql("SELECT CodFor, FlagAnnullo FROM Fornito ORDER BY CodFor", oTable))
        Assert.Equal("ExecuteSql", oTable.TableName)
        ' The second row's FlagAnnullo, set with 1, reads back as the Boolean True.
        Assert.Equal(True, oTable.Rows(1)("FlagAnnullo"))

        Dim oDataSet As DataSet = Nothing
        Assert.True(oConn.ExecuteSql("SELECT * FROM Clienti", oDataSet, "Clienti"))
        Assert.Equal("C001", oDataSet.Tables("Clienti").Rows(0)("CodCli"))

        ' A failed query returns False and leaves the driver's message, which names the table, in
        ' DescriptionError.
        Assert.False(oConn.ExecuteSql("SELECT * FROM NoSuchTable", oTable))
        Assert.Contains("NoSuchTable", oConn.DescriptionError)
        oConn.CloseConnection()
        ' Once closed, the connection refuses queries rather than reopening.
        Assert.False(oConn.ExecuteSql("SELECT * FROM Clienti", oTable))
    End Sub

    <Fact>
    Public Sub InsertRowAndUpdateRow()
        Dim oConn As ClsDBAdoNet = oDb.Open("DEMOTDOC")
        ' The bytes include 0 and 255, so a blob cut at a zero byte or stripped of its high bit
        ' would fail the round trip.
        Dim aFile() As Byte = {1, 2, 3, 0, 255}
        Assert.True(oConn.InsertRow("ArchivioImg", {"IDDocumento", "NomeFile", "FileASCII"}, New Object() {7, "a.pdf", aFile}))
        ' "CONTINUE" leaves FileASCII unchanged: the read-back below still holds the bytes from
        ' the insert, while NomeFile takes the new name.
        Assert.True(oConn.UpdateRow("ArchivioImg", {"NomeFile", "FileASCII"}, New Object() {"b.pdf", "CONTINUE"}, "IDDocumento=7"))

        Dim oTable As DataTable = Nothing
        Assert.True(oConn.ExecuteSql("SELECT ID, NomeFile, FileASCII FROM ArchivioImg WHERE IDDocumento=7", oTable))
        Assert.Equal("b.pdf", oTable.Rows(0)("NomeFile"))
        Assert.Equal(aFile, CType(oTable.Rows(0)("FileASCII"), Byte()))

        ' An unknown column makes InsertRow and UpdateRow return False rather than throw.
        Assert.False(oConn.InsertRow("ArchivioImg", {"NoSuchColumn"}, New Object() {1}))
        Assert.False(oConn.UpdateRow("ArchivioImg", {"NoSuchColumn"}, New Object() {1}, "ID=1"))
        oConn.CloseConnection()
    End Sub

    <Fact>
    Public Sub TableExistIgnoresCase()
        Dim oConn As ClsDBAdoNet = oDb.Open("DEMOTDOC")
        Assert.True(oConn.TableExist("fornitori"))
        Assert.False(oConn.TableExist("Magazzino"))
        oConn.CloseConnection()
    End Sub

    <Fact>
    Public Sub DateWrittenWithGetSQLDateReadsBack()
        Dim oConn As ClsDBAdoNet = oDb.Open("DEMOTDOC")
        ' GetSQLDate and GetSQLDateTime read day/month/year text: "05/03/2024" is stored as 5
        ' March 2024, since the #3/5/2024# literal is month/day and the '03-05-2024' filter is
        ' written month-day-year.
        Assert.True(oConn.ExecuteSql("INSERT INTO TmpScadFromWeb (idDoc, DataScad) VALUES ('1', " & oConn.GetSQLDate("05/03/2024") & ")"))
        Assert.True(oConn.ExecuteSql("INSERT INTO TmpScadFromWeb (idDoc, DataScad) VALUES ('2', " & oConn.GetSQLDateTime("05/03/2024 14:07:09") & ")"))
        Dim oTable As DataTable = Nothing
        Assert.True(oConn.ExecuteSql("SELECT DataScad FROM TmpScadFromWeb WHERE DataScad >= '03-05-2024' ORDER BY idDoc", oTable))
        Assert.Equal(#3/5/2024#, oTable.Rows(0)("DataScad"))
        Assert.Equal(#3/5/2024 2:07:09 PM#, oTable.Rows(1)("DataScad"))
        oConn.CloseConnection()
    End Sub

    <Fact>
    Public Sub TSqlFunctionsKeepTheirMeaning()
        ' Written directly through TestDb before the connection opens; TipoScad has two trailing
        ' spaces and Importo is NULL.
        oDb.Execute("DEMOTDOC", "INSERT INTO TmpScadFromWeb (idDoc, TipoScad, DataScad, Importo) VALUES ('9', 'Rata  ', '12-31-2024 08:30:00', NULL)")
        Dim oConn As ClsDBAdoNet = oDb.Open("DEMOTDOC")
        Dim oTable As DataTable = Nothing
        Assert.True(oConn.ExecuteSql("SELECT TOP 1 ISNULL(Importo, 'nessuno') AS I, LEN(TipoScad) AS L, YEAR(DataScad) AS Y, MONTH(DataScad) AS M, DAY(DataScad) AS D," &
                                     " CONVERT(VARCHAR, DataScad, 3) AS C, CAST(TipoScad AS nvarchar(MAX)) + '|' + idDoc AS S," &
                                     " PATINDEX('%a%a%', TipoScad) AS P, PATINDEX('%x%', TipoScad) AS P0, GETDATE() AS G FROM TmpScadFromWeb", oTable))
        Dim oRow As DataRow = oTable.Rows(0)
        Assert.Equal("nessuno", oRow("I"))
        ' LEN ignores trailing spaces as T-SQL does, so 'Rata  ' gives 4 while the concatenation
        ' in S keeps both spaces; numeric results come back as Long.
        Assert.Equal(4L, oRow("L"))
        Assert.Equal({2024L, 12L, 31L}, {oRow("Y"), oRow("M"), oRow("D")})
        ' CONVERT style 3 is dd/mm/yy, so 31 December 2024 gives 31/12/24.
        Assert.Equal("31/12/24", oRow("C"))
        Assert.Equal("Rata  |9", oRow("S"))
        ' PATINDEX returns the 1-based start of the first match: the leading % lets '%a%a%' start
        ' at the a in position 2 of 'Rata  '; no match gives 0.
        Assert.Equal(2L, oRow("P"))
        Assert.Equal(0L, oRow("P0"))
        Assert.Equal(Today, CDate(oRow("G")).Date)
        oConn.CloseConnection()
    End Sub

    <Fact>
    Public Sub TSqlStatementsKeepTheirMeaning()
        Dim oConn As ClsDBAdoNet = oDb.Open("DEMOTDOC")
        Dim oTable As DataTable = Nothing
        ' Text compares without case; TOP n limits the rows; db.dbo.table reads another database of the server.
        Assert.True(oConn.ExecuteSql("SELECT TOP 1 D.CodFor, TD.TipoDoc FROM Fornito D INNER JOIN ComuneTDOC.dbo.TDocumenti AS TD ON TD.TipoDoc = 'FATTURA DI ACQUISTO' WHERE D.Denom LIKE 'cartiera%' ORDER BY D.CodFor DESC", oTable))
        Assert.Equal(1, oTable.Rows.Count)
        Assert.Equal("Fattura di Acquisto", oTable.Rows(0)("TipoDoc"))

        Dim iRows As Integer
        ' DELETE without FROM, with a lower-case code, still removes exactly one row.
        Assert.True(oConn.ExecuteSql("DELETE Fornito WHERE CodFor = 'f001'", iRows))
        Assert.Equal(1, iRows)
        Assert.True(oConn.ExecuteSql("TRUNCATE TABLE Fornitori"))
        Assert.True(oConn.ExecuteSql("SELECT * FROM Fornitori", oTable))
        Assert.Equal(0, oTable.Rows.Count)

        ' The CREATE TABLE that 004's SqlTableCreator writes, key and all.
        Dim oNew As New DataTable("Magazzino")
        oNew.Columns.Add("Codice", GetType(String))
        oNew.Columns.Add("Qta", GetType(Integer))
        oNew.PrimaryKey = {oNew.Columns(0)}
        ' SqlTableCreator works through the open connection given in ConnectionDB and must carry
        ' the primary key on Codice into the table.
        Assert.True(New SqlTableCreator() With {.ConnectionDB = oConn}.CreateFromDataTable(oNew))
        Assert.True(oConn.ExecuteSql("INSERT INTO Magazzino (Codice, Qta) VALUES ('A1', 3)"))
        ' 'a1' fails as a duplicate of 'A1', so the key also compares without case.
        Assert.False(oConn.ExecuteSql("INSERT INTO Magazzino (Codice, Qta) VALUES ('a1', 4)"))
        oConn.CloseConnection()
    End Sub
End Class
