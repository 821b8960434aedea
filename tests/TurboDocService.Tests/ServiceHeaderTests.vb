Imports Xunit

''' <summary>The MyAuthHeader-checked web methods of TurboDocService.Service, on a database made for each test.</summary>
Public Class ServiceHeaderTests
    Implements IDisposable

    Private ReadOnly oDb As New TestDb()
    ''' <summary>
    ''' The service reads its caller from AuthenticationClient; each test starts with a header whose
    ''' user and password both pass.
    ''' </summary>
    Private ReadOnly oService As New Service() With {.AuthenticationClient = New MyAuthHeader() With {.Username = "turbodoc", .Password = "turbodoc"}}

    Public Sub Dispose() Implements IDisposable.Dispose
        oDb.Dispose()
    End Sub

    <Fact>
    Public Sub WrongOrMissingHeaderIsRefused()
        Dim sError As String = ""
        ' Changing the password alone is enough to refuse the call, and a missing header is
        ' refused with the same text.
        oService.AuthenticationClient.Password = "x"
        Assert.False(oService.TestService(sError))
        Assert.Equal("Autenticazione fallita", sError)
        oService.AuthenticationClient = Nothing
        sError = ""
        Assert.False(oService.ExecuteSql("DEMOTDOC", "DELETE FROM Fornito", sError))
        Assert.Equal("Autenticazione fallita", sError)
        ' The count of 2 shows that the refused DELETE never ran.
        Assert.Equal(2L, oDb.Scalar("DEMOTDOC", "SELECT COUNT(*) FROM Fornito"))
    End Sub

    <Fact>
    Public Sub TestServiceAndGetVersionService()
        Dim sError As String = ""
        Assert.True(oService.TestService(sError))
        ' GetVersionService returns the version as text and leaves sError empty.
        Assert.Equal("1.0.0.0", oService.GetVersionService(sError))
        Assert.Equal("", sError)
    End Sub

    <Fact>
    Public Sub ExecuteSqlDataSetDataTableAndSql()
        Dim sError As String = ""
        ' GETDATE is accepted inside the INSERT; the read-back then matches 'ADMIN' and the table
        ' written as LOGWEB despite the different case.
        Assert.True(oService.ExecuteSql("ComuneTDOC", "INSERT INTO LogWeb (CodSocieta, Tipo, Utente, DataOra) VALUES ('DEMO', 'LOGIN', 'admin', GETDATE())", sError))
        Dim oTable As DataTable = Nothing
        Assert.True(oService.ExecuteSqlDataTable("ComuneTDOC", "SELECT TOP 1 Tipo FROM LOGWEB WHERE Utente = 'ADMIN' ORDER BY Id DESC", oTable, sError))
        Assert.Equal("LOGIN", oTable.Rows(0)("Tipo"))
        Dim oDataSet As DataSet = Nothing
        Assert.True(oService.ExecuteSqlDataSet("DEMOTDOC", "SELECT * FROM Conti", oDataSet, sError))
        ' ExecuteSqlDataSet names its table "ExecuteSql", not after the table queried.
        Assert.Equal(2, oDataSet.Tables("ExecuteSql").Rows.Count)
        Assert.False(oService.ExecuteSqlDataSet("DEMOTDOC", "SELECT * FROM Nessuna", oDataSet, sError))
        ' A failed query returns False and sends the message naming the missing table back in
        ' sError.
        Assert.Contains("Nessuna", sError)
    End Sub

    <Fact>
    Public Sub InsertRowIntoTableAndUpdateRowIntoTable()
        Dim sError As String = ""
        ' Piva is given "CONTINUE", which is not stored as text: the check below finds it empty
        ' through ISNULL.
        Assert.True(oService.InsertRowIntoTable("DEMOTDOC", "Clienti", {"CodCli", "Denom", "Piva"}, New Object() {"C002", "Edicola Neri", "CONTINUE"}, sError))
        Assert.True(oService.UpdateRowIntoTable("DEMOTDOC", "Clienti", {"Denom", "FlagAnnullo"}, New Object() {"Edicola Neri & C.", True}, "CodCli='C002'", sError))
        ' Denom, the flag True and the empty Piva are joined with '|' and read back with a
        ' lower-case code, giving "…& C.|1|".
        Assert.Equal("Edicola Neri & C.|1|", oDb.Scalar("DEMOTDOC", "SELECT Denom + '|' + FlagAnnullo + '|' + ISNULL(Piva, '') FROM Clienti WHERE CodCli='c002'"))
        ' Inserting C002 again fails on the code already present.
        Assert.False(oService.InsertRowIntoTable("DEMOTDOC", "Clienti", {"CodCli"}, New Object() {"C002"}, sError))
    End Sub

    <Fact>
    Public Sub AddTableToDatabaseCreatesTablesWithTheirRows()
        Dim sError As String = ""
        Dim oSet As New DataSet()
        ' Row A carries an apostrophe that must survive quoting; row B holds Nothing in two
        ' columns, which must be accepted.
        Dim oTable As DataTable = oSet.Tables.Add("LSTTMP7")
        oTable.Columns.Add("Codice", GetType(String))
        oTable.Columns.Add("Descrizione", GetType(String))
        oTable.Columns.Add("Valore", GetType(Double))
        oTable.Rows.Add("A", "Dell'anno", 1.5)
        oTable.Rows.Add("B", Nothing, Nothing)
        Assert.True(oService.AddTableToDatabase("DEMOTDOC", oSet, sError), sError)
        Assert.Equal("Dell'anno", oDb.Scalar("DEMOTDOC", "SELECT Descrizione FROM LSTTMP7 WHERE Codice='A'"))

        ' Renaming the table lets the same DataSet create LSTTMP8 through
        ' AddTableToDatabaseFromLists.
        oTable.TableName = "LSTTMP8"
        Assert.True(oService.AddTableToDatabaseFromLists("DEMOTDOC", oSet, sError), sError)
        Assert.Equal("Dell'anno", oDb.Scalar("DEMOTDOC", "SELECT Descrizione FROM LSTTMP8 WHERE Codice='A'"))
        ' Row B must read back so that only the separator remains, its missing values adding no
        ' text.
        Assert.Equal("|", oDb.Scalar("DEMOTDOC", "SELECT Descrizione + '|' + ISNULL(Valore, '') FROM LSTTMP8 WHERE Codice='B'"))
    End Sub

    <Fact>
    Public Sub SyncDataListSendsTheListTable()
        Dim sError As String = ""
        Dim oSet As DataSet = Nothing
        ' List 2 comes back as a DataSet and a table both named LSTTMP followed by the list
        ' number.
        Assert.True(oService.SyncDataList("DEMOTDOC", 2, oSet, sError))
        Assert.Equal("LSTTMP2", oSet.DataSetName)
        Assert.Equal(2, oSet.Tables("LSTTMP2").Rows.Count)
    End Sub

    <Fact>
    Public Sub CheckDatabaseTellsWhetherTheArchiveExists()
        Dim sError As String = ""
        Assert.True(oService.CheckDatabase("DEMOTDOC", sError))
        Assert.False(oService.CheckDatabase("ALTRATDOC", sError))
        ' An absent database returns False and is named in sError.
        Assert.Contains("ALTRATDOC", sError)
    End Sub

    <Fact>
    Public Sub GetFileHashAndGetFilesHash()
        Dim sError As String = ""
        Dim aFile() As Byte = Text.Encoding.ASCII.GetBytes("%PDF-1.4 prova")
        ' InserisciDoc returns 0 on success; the empty strings are the positional arguments left
        ' blank for this document.
        Assert.Equal(0, oService.InserisciDoc("WFLOWTDOC", "DEMO", "admin", "Fattura di Acquisto", "7", "15/01/2024", "F002", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "f.pdf", aFile, "", sError))
        ' BitConverter.ToString gives dash-separated hex; removing the dashes yields the uppercase
        ' MD5 form that GetFileHash must return for document 1.
        Dim sHash As String = BitConverter.ToString(Security.Cryptography.MD5.Create().ComputeHash(aFile)).Replace("-", "")
        Assert.Equal(sHash, oService.GetFileHash("DEMO", 1, sError))
        Dim dLast As Date
        ' GetFilesHash takes a WHERE fragment and also returns a date through dLast, expected to
        ' be today for a document inserted now.
        Assert.Equal({sHash}, oService.GetFilesHash("DEMO", "campokey1='F002'", dLast, sError))
        Assert.Equal(Today, dLast)
        ' A condition on an unknown column gives Nothing, with the column named in sError.
        Assert.Null(oService.GetFilesHash("DEMO", "Nessuna=1", dLast, sError))
        Assert.Contains("Nessuna", sError)
    End Sub

    <Fact>
    Public Sub QualificaRoundTripStoresTheHistory()
        Dim sError As String = ""
        Dim aFile() As Byte = Text.Encoding.ASCII.GetBytes("%PDF-1.4 prova")
        Assert.Equal(0, oService.InserisciDoc("WFLOWTDOC", "DEMO", "admin", "Fattura di Acquisto", "7", "15/01/2024", "F002", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "f.pdf", aFile, "", sError))

        Dim oDocs As DataTable = Nothing
        Assert.True(oService.GetDocumentiQualifica("DEMOTDOC", "Fattura di Acquisto", 0, oDocs, sError), sError)
        Assert.Equal(1, oDocs.Rows.Count)
        Assert.Equal("Tipografia Bianchi S.p.A.", oDocs.Rows(0)("Denominazione"))
        ' Marking the row suspended before saving is what the second read checks.
        oDocs.Rows(0)("Sospeso") = True

        ' The note "prima" is not what is stored: NoteStorico holds a fixed automatic-save text,
        ' alongside the type code and a count of 1 detail row.
        Assert.True(oService.SaveStoricoQualifica("DEMOTDOC", "admin", "FTA", "U", "prima", oDocs, sError), sError)
        Assert.Equal("Salvataggio Automatico - Prequalifica|FTA|1", oDb.Scalar("DEMOTDOC", "SELECT NoteStorico + '|' + T.TipoDoc + '|' + COUNT(D.IDDoc) FROM Storico_Qualifica_Test T INNER JOIN Storico_Qualifica_Dett D ON D.IDStorico = T.IDStorico WHERE T.IDStorico = 1"))
        ' The image row keeps the document's file name under history 1.
        Assert.Equal("f.pdf", oDb.Scalar("DEMOTDOC", "SELECT NomeFileImg FROM Storico_Qualifica_Img WHERE IDStorico = 1 AND IDDocumento = 1"))

        ' The next call reads the saved history back, the suspended state and the image's hash with it.
        Assert.True(oService.GetDocumentiQualifica("DEMOTDOC", "Fattura di Acquisto", 0, oDocs, sError), sError)
        Assert.Equal(1, oDocs.Rows.Count)
        ' Read back, the row is suspended, points to history 1 and carries the same hash that
        ' GetFileHash gives for document 1.
        Assert.Equal({True, 1, oDocs.Rows(0)("HashKey")}, {oDocs.Rows(0)("Sospeso"), oDocs.Rows(0)("IndexStorico"), oService.GetFileHash("DEMO", 1, sError)})

        ' A row that the history or the work table refuses is a failure; the history's refusal keeps the work table.
        oDb.Execute("DEMOTDOC", "CREATE TRIGGER rifiuta_dett BEFORE INSERT ON Storico_Qualifica_Dett BEGIN SELECT RAISE(ABORT, 'rifiutato'); END")
        ' With each detail insert aborted, the save fails and TmpQualifica still holds its one
        ' row.
        Assert.False(oService.SaveStoricoQualifica("DEMOTDOC", "admin", "FTA", "U", "seconda", oDocs, sError))
        Assert.Equal(1L, oDb.Scalar("DEMOTDOC", "SELECT COUNT(*) FROM TmpQualifica"))
        oDb.Execute("DEMOTDOC", "DROP TRIGGER rifiuta_dett")
        oDb.Execute("DEMOTDOC", "CREATE TRIGGER rifiuta_tmp BEFORE INSERT ON TmpQualifica BEGIN SELECT RAISE(ABORT, 'rifiutato'); END")
        Assert.False(oService.SaveStoricoQualifica("DEMOTDOC", "admin", "FTA", "U", "terza", oDocs, sError))
        ' The trigger's message reaches sError.
        Assert.Contains("rifiutato", sError)
    End Sub
End Class
