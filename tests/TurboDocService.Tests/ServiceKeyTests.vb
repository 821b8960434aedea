Imports Xunit

''' <summary>The key-checked web methods of TurboDocService.Service, on a database made for each test.</summary>
Public Class ServiceKeyTests
    Implements IDisposable

    ''' <summary>
    ''' Passed as the first argument of each call; this Service gets no header.
    ''' </summary>
    Private Const KEY As String = "WFLOWTDOC"
    Private ReadOnly oDb As New TestDb()
    Private ReadOnly oService As New Service()

    Public Sub Dispose() Implements IDisposable.Dispose
        oDb.Dispose()
    End Sub

    ''' <summary>
    ''' Sends the same file with fixed fields, varying only type, date and supplier; bTD switches to
    ''' InserisciDocTD, which takes the client name last and always uses F001 as supplier. The
    ''' amount "120,50" is text with a comma and reads back unchanged in dato2.
    ''' </summary>
    Private Function Insert(ByVal sTipoDoc As String, ByVal sDataDoc As String, ByRef sError As String, Optional ByVal bTD As Boolean = False, Optional ByVal sFornitore As String = "F001") As Integer
        Dim aFile() As Byte = Text.Encoding.ASCII.GetBytes("%PDF-1.4 prova")
        If bTD Then
            Return oService.InserisciDocTD(KEY, "DEMO", "admin", sTipoDoc, "A/12", sDataDoc, "F001", "", "", "", "ACQ", "", "", "", "", "Carta", "", "120,50", "", "", "", "", "", "f12.pdf", aFile, "nota", sError, "TDClient")
        End If
        Return oService.InserisciDoc(KEY, "DEMO", "admin", sTipoDoc, "A/12", sDataDoc, sFornitore, "", "", "", "ACQ", "", "", "", "", "Carta", "", "120,50", "", "", "", "", "", "f12.pdf", aFile, "nota", sError)
    End Function

    <Fact>
    Public Sub GetListaSocListsTheUsersCompanies()
        Dim sError As String = ""
        ' Each entry joins company code and name with two spaces; a user with no company gives
        ' Nothing and the reason.
        Assert.Equal({"DEMO  Società Demo"}, oService.GetListaSoc(KEY, "admin", sError))
        Assert.Null(oService.GetListaSoc(KEY, "nessuno", sError))
        Assert.Contains("non sono abilitate società", sError)
    End Sub

    <Fact>
    Public Sub GetStrutturaDocumentoReadsTheDocumentType()
        Dim sError As String = ""
        Dim oStruttura As DataSet = oService.GetStrutturaDocumento(KEY, "DEMO", "Fattura di Acquisto", sError)
        ' Row 0 of the first table holds the field labels, here campokey1's; a type that is not
        ' managed gives Nothing, with its name in sError.
        Assert.Equal("Codice Fornitore", oStruttura.Tables(0).Rows(0)("campokey1"))
        Assert.Null(oService.GetStrutturaDocumento(KEY, "DEMO", "Ordine", sError))
        Assert.Contains("Ordine", sError)
    End Sub

    <Fact>
    Public Sub InserisciDocStoresDocumentDataAndFile()
        Dim sError As String = ""
        ' The two inserts take IDs and protocol numbers 1 and 2; the second is checked below.
        Assert.Equal(0, Insert("Fattura di Acquisto", "15/01/2024", sError))
        Assert.Equal(0, Insert("Fattura di Acquisto", "16/01/2024", sError))
        Assert.Equal("", sError)

        Dim oConn = oDb.Open("DEMOTDOC")
        Dim oRows As DataTable = Nothing
        oConn.ExecuteSql("SELECT D.ID, NumProt, StatoDoc, TipoProt, DataDoc, campokey1, campokey2, dato2, NomeFile, FileASCII" &
                         " FROM DOCUMENTI D INNER JOIN DATI ON D.ID = DATI.IdProt INNER JOIN ArchivioImg ON D.ID = ArchivioImg.IDDocumento ORDER BY D.ID", oRows)
        oConn.CloseConnection()
        Assert.Equal(2, oRows.Rows.Count)
        Dim oRow As DataRow = oRows.Rows(1)
        ' StatoDoc is 1 for a plain insert, against 9 for InserisciDocTD.
        Assert.Equal({2, 2, 1}, {oRow("ID"), oRow("NumProt"), oRow("StatoDoc")})
        ' TipoProt holds the year of insertion, not the document's 2024.
        Assert.Equal(CStr(Year(Now)), oRow("TipoProt"))
        ' The day/month text "16/01/2024" becomes 16 January.
        Assert.Equal(#1/16/2024#, oRow("DataDoc"))
        ' The supplier's name is completed from list 1, the parent field's list.
        Assert.Equal({"F001", "Cartiera Rossi S.r.l.", "120,50", "f12.pdf"}, {oRow("campokey1"), oRow("campokey2"), oRow("dato2"), oRow("NomeFile")})
        Assert.Equal("%PDF-1.4 prova", Text.Encoding.ASCII.GetString(oRow("FileASCII")))
        ' A code with an apostrophe matches no supplier: the document is stored with no name.
        Assert.Equal(0, Insert("Fattura di Acquisto", "17/01/2024", sError, sFornitore:="F'01"))
        ' The query doubles the quote; campokey2 holds an empty string, not NULL.
        Assert.Equal("", oDb.Scalar("DEMOTDOC", "SELECT campokey2 FROM DOCUMENTI WHERE campokey1 = 'F''01'"))
    End Sub

    <Fact>
    Public Sub InserisciDocTDParksTheDocumentForTheClient()
        Dim sError As String = ""
        Assert.Equal(0, Insert("Fattura di Acquisto", "15/01/2024", sError, True))
        Assert.Equal(9L, oDb.Scalar("DEMOTDOC", "SELECT StatoDoc FROM DOCUMENTI"))
    End Sub

    <Theory>
    <InlineData("", "Ordine", "15/01/2024", "non è gestito in TurboDoc")>
    <InlineData("UPDATE TDocumenti SET WebAttivo=0", "Fattura di Acquisto", "15/01/2024", "non è attivo per il Web")>
    <InlineData("UPDATE Volumi_New SET VolumeCorrente=0", "Fattura di Acquisto", "15/01/2024", "Impossibile reperire le informazioni relative al volume")>
    <InlineData("", "Fattura di Acquisto", "31/02/2024", "Il campo 'Data Documento' deve contenere una data.")>
    <InlineData("DELETE FROM UTENTI", "Fattura di Acquisto", "15/01/2024", "Utente non abilitato in TurboDoc")>
    Public Sub InserisciDocRefusesAndSaysWhy(ByVal sSetup As String, ByVal sTipoDoc As String, ByVal sDataDoc As String, ByVal sExpected As String)
        ' Each case first alters the common database, then requires return code 1, the reason in
        ' sError and no document stored; "31/02/2024" fails because no such day exists.
        If sSetup <> "" Then oDb.Execute("ComuneTDoc", sSetup)
        Dim sError As String = ""
        Assert.Equal(1, Insert(sTipoDoc, sDataDoc, sError))
        Assert.Contains(sExpected, sError)
        Assert.Equal(0L, oDb.Scalar("DEMOTDOC", "SELECT COUNT(*) FROM DOCUMENTI"))
    End Sub

    <Fact>
    Public Sub WrongKeyIsRefused()
        Dim sError As String = ""
        ' A wrong key and an empty key both give Nothing with the same text.
        Assert.Null(oService.GetFornitori("YOUR_AUTHENTICATION_KEY", "DEMO", sError))
        Assert.Equal("Autenticazione fallita", sError)
        sError = ""
        Assert.Null(oService.ExecuteSqlQuery("", "DEMO", "SELECT * FROM Fornito", sError))
        Assert.Equal("Autenticazione fallita", sError)
    End Sub

    <Fact>
    Public Sub GetItemListReadsAListActiveForTheWeb()
        Dim sError As String = ""
        Dim oList As DataSet = oService.GetItemList(KEY, "DEMO", 1, sError)
        Assert.Equal(2, oList.Tables(0).Rows.Count)
        Assert.Equal("Cartiera Rossi S.r.l.", oList.Tables(0).Rows(0)("Denominazione"))
        Assert.Equal("Servizi", oService.GetItemList(KEY, "DEMO", 2, sError).Tables(0).Rows(1)("Descrizione"))

        oDb.Execute("DEMOTDOC", "UPDATE Lists SET AttivaWeb=0 WHERE ID=1")
        ' Clearing AttivaWeb on list 1 makes the same call return Nothing with a fixed message.
        Assert.Null(oService.GetItemList(KEY, "DEMO", 1, sError))
        Assert.Equal("Lista non attiva per il WEB", sError)
    End Sub

    <Fact>
    Public Sub GetFornitoriAndGetClientiJoinCodeAndName()
        Dim sError As String = ""
        ' Code and name are joined with a hyphen in one column; once Clienti is dropped,
        ' GetClienti returns Nothing with a message.
        Assert.Equal("F002-Tipografia Bianchi S.p.A.", oService.GetFornitori(KEY, "DEMO", sError).Tables(0).Rows(1)("Fornitore"))
        Assert.Equal("C001-Libreria Verdi S.n.c.", oService.GetClienti(KEY, "DEMO", sError).Tables(0).Rows(0)("Cliente"))
        oDb.Execute("DEMOTDOC", "DROP TABLE Clienti")
        Assert.Null(oService.GetClienti(KEY, "DEMO", sError))
        Assert.Equal("Anagrafica Clienti non disponibile", sError)
    End Sub

    <Fact>
    Public Sub ExecuteSqlQueryRunsOnTheCompanyDatabase()
        Dim sError As String = ""
        ' The company code maps to its database by appending TDOC, as the error for ALTRA names
        ' ALTRATDOC.
        Assert.Equal("ACQ", oService.ExecuteSqlQuery(KEY, "DEMO", "SELECT Codice FROM LSTTMP2 ORDER BY Codice", sError).Tables(0).Rows(0)(0))
        Assert.Null(oService.ExecuteSqlQuery(KEY, "ALTRA", "SELECT 1", sError))
        Assert.Contains("ALTRATDOC", sError)
    End Sub
End Class
