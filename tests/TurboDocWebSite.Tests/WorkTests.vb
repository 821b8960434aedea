''' <summary>Edit, due dates, insert and notify, lookup lists, upload to a document, parking and qualifica of invoices.</summary>
Public Class WorkTests

    <Fact>
    Public Sub EditFromTheResultsPageSavesTheFieldsKeepsTheFileAndTheHistory()
        ' A unique number, so every lookup by NumDoc finds only this document.
        Dim sNum = Site.NewNum("VAR")
        ' The type keeps a history of its documents for this test.
        Db.Execute("ComuneTDoc", "UPDATE TDocumenti SET Storico=1 WHERE TipoDoc='Fattura di Acquisto'")
        ' Everything after the Storico switch runs inside Try, so the Finally restores Storico and
        ' the admin's upload limits even when an assertion fails.
        Try
        Using s = Site.Open()
            Dim id = s.Insert(sNum, Site.Pdf(sNum))
            ' The stored file name has markup in it: shown as text, and kept as it is.
            Dim sNome = "<b>" & sNum & "</b>.pdf"
            ' The name is changed directly in the database after the insert, so the page must
            ' escape a name the site never received.
            Db.Execute("DEMOTDOC", "UPDATE ArchivioImg SET NomeFile=? WHERE IDDocumento=?", sNome, id)
            ' Notes and schedule that the edit form does not show (the type has no notes box).
            Db.Execute("DEMOTDOC", "UPDATE DOCUMENTI SET NoteDoc=? WHERE ID=?", "Da pagare||@SCRB31/01/2027300,00|", id)
            s.Search(Site.Values("Tabs$TabGrd$TXT_0_2", sNum))
            ' VAR_id.x is the edit image button on the result row. Its reply holds the edit link,
            ' and the test then opens that page itself.
            s.Post("VAR_" & id & ".x")
            ' The ampersands appear as &amp; because the link sits inside HTML.
            Assert.Contains("Variazione.aspx?SelDoc=Fattura di Acquisto&amp;Variazione=1&amp;IDDOC=" & id, s.Html)
            s.GetPage("Variazione.aspx?SelDoc=Fattura%20di%20Acquisto&Variazione=1&IDDOC=" & id & "&DocumentIsLocked=False")
            Assert.Contains("value=""" & sNum & """", s.Html)
            ' The markup in the file name must be shown escaped, and the raw tag must not appear
            ' at all.
            Assert.Contains("&lt;b&gt;" & sNum, s.Html)
            Assert.DoesNotContain("<b>" & sNum, s.Html)
            ' The save's upload reaches a daily limit of one: the next edit form shows the notice.
            Db.Execute("ComuneTDoc", "UPDATE DirittiWeb SET LimitaUpload=1, MaxUpload=1 WHERE Utente='admin'")
            ' A file over 3 MB chosen on the form is not taken: the stored file keeps its name.
            s.Post("CmdVaria", Site.Values("TXT_0_6", "Causale variata"), Site.Files("FileUpload2", "grande.pdf", New Byte(3 * 1024 * 1024 + 10) {}))
            Assert.Contains("Variazione avvenuta correttamente", s.Html)
            ' campokey5 is the column that TXT_0_6 fills for this type.
            Assert.Equal("Causale variata", CStr(Db.Value("DEMOTDOC", "SELECT campokey5 FROM DOCUMENTI WHERE ID=?", id)))
            ' NoteDoc is not on the form, and it must come through the save unchanged.
            Assert.Equal("Da pagare||@SCRB31/01/2027300,00|", CStr(Db.Value("DEMOTDOC", "SELECT NoteDoc FROM DOCUMENTI WHERE ID=?", id)))
            ' The oversized file was refused, so the stored name, markup included, stays.
            Assert.Equal(sNome, CStr(Db.Value("DEMOTDOC", "SELECT NomeFileImg FROM DOCUMENTI WHERE ID=?", id)))
            ' The stored bytes are still the original PDF.
            Assert.Equal(Site.Pdf(sNum), s.GetBytes("Download.aspx?IDDocumento=" & id & "&ForzaDownload=1"))
            ' The version before the edit is in the history, under the document's own id.
            Assert.Equal(1L, CLng(Db.Value("DEMOTDOC", "SELECT COUNT(*) FROM Storico WHERE ID=? AND Operazione=2", id)))
            Assert.Equal("Causale di prova", CStr(Db.Value("DEMOTDOC", "SELECT campokey5 FROM Storico_DOCUMENTI WHERE NumDoc=?", sNum)))
            Assert.Equal(CLng(Db.Value("DEMOTDOC", "SELECT PK_Storico FROM Storico WHERE ID=? AND Operazione=2", id)), CLng(Db.Value("DEMOTDOC", "SELECT IDStorico FROM Storico_DOCUMENTI WHERE NumDoc=?", sNum)))
            s.GetPage("Variazione.aspx?SelDoc=Fattura%20di%20Acquisto&Variazione=1&IDDOC=" & id & "&DocumentIsLocked=False")
            ' With the limit of one reached, the reopened edit form carries the notice.
            Assert.Contains("Limite upload giornaliero raggiunto", s.Html)
            ' Saving again with no file still succeeds under the reached limit, and the name
            ' stays.
            s.Post("CmdVaria", Site.Values("TXT_0_6", "Causale variata ancora"))
            Assert.Contains("Variazione avvenuta correttamente", s.Html)
            Assert.Equal(sNome, CStr(Db.Value("DEMOTDOC", "SELECT NomeFileImg FROM DOCUMENTI WHERE ID=?", id)))
        End Using
        Finally
            ' Both switches go back to 0 whatever happened, so later tests see the type without
            ' history and the admin without a limit.
            Db.Execute("ComuneTDoc", "UPDATE TDocumenti SET Storico=0 WHERE TipoDoc='Fattura di Acquisto'")
            Db.Execute("ComuneTDoc", "UPDATE DirittiWeb SET LimitaUpload=0, MaxUpload=0 WHERE Utente='admin'")
        End Try
    End Sub

    <Fact>
    Public Sub DueDatesAreGeneratedFromTheAmountAndSavedInTheNotes()
        Dim sNum = Site.NewNum("SCA")
        Using s = Site.Open()
            ' 300,00 is the total that the schedule splits.
            Dim id = s.Insert(sNum, Site.Pdf(sNum), sImporto:="300,00")
            s.Search(Site.Values("Tabs$TabGrd$TXT_0_2", sNum))
            ' SCA_id.x is the schedule button on the result row; the test then opens
            ' Scadenziario.aspx with Edit=True directly.
            s.Post("SCA_" & id & ".x")
            s.GetPage("Scadenziario.aspx?Soc=DEMOTDOC&SelDoc=Fattura%20di%20Acquisto&IDDocumento=" & id & "&Edit=True")
            ' Three RB instalments from 31/01/2027: 300,00 / 3 = 100,00 each, with the later dates
            ' a month apart (28/02/2027 and 28/03/2027).
            s.Post("BtnCalRate", Site.Values("TipoScad", "RB", "DtPriScad", "31/01/2027", "TxtNScad", "3"))
            Assert.Contains("28/02/2027", s.Html)
            s.Post("BtnConfAll")
            Assert.Contains("Variazione avvenuta correttamente", s.Html)
            ' The notes hold "||@SC", then for each instalment the type, the dd/MM/yyyy date and
            ' the amount with comma decimals, closed by "|". The first is RB + 31/01/2027 + 100,00
            ' + "|".
            Assert.Equal("||@SCRB31/01/2027100,00|RB28/02/2027100,00|RB28/03/2027100,00|", CStr(Db.Value("DEMOTDOC", "SELECT NoteDoc FROM DOCUMENTI WHERE ID=?", id)))
            ' Reopened, the instalments are boxes: a total that differs is refused and the boxes stay;
            ' a date and two amounts changed, keeping the total, are saved.
            s.Search(Site.Values("Tabs$TabGrd$TXT_0_2", sNum))
            s.Post("SCA_" & id & ".x")
            s.GetPage("Scadenziario.aspx?Soc=DEMOTDOC&SelDoc=Fattura%20di%20Acquisto&IDDocumento=" & id & "&Edit=True")
            Assert.Contains("value=""28/03/2027"" name=""ScadDt_3""", s.Html)
            ' 50,00 + 100,00 + 100,00 = 250,00, which is not 300,00. The save is refused, and the
            ' typed 50,00 stays in its box.
            s.Post("BtnConfAll", Site.Values("ScadImp_1", "50,00"))
            Assert.Contains("Importo totale non corrispondente", s.Html)
            Assert.Contains("value=""50,00"" name=""ScadImp_1""", s.Html)
            ' ScadImp_1 keeps 50,00 from the page's fields, and instalment 2 rises to 150,00: 50 +
            ' 150 + 100 = 300,00, so the save goes through with the moved date.
            s.Post("BtnConfAll", Site.Values("ScadDt_1", "15/02/2027", "ScadImp_2", "150,00"))
            Assert.Contains("Variazione avvenuta correttamente", s.Html)
            Assert.Equal("||@SCRB15/02/202750,00|RB28/02/2027150,00|RB28/03/2027100,00|", CStr(Db.Value("DEMOTDOC", "SELECT NoteDoc FROM DOCUMENTI WHERE ID=?", id)))
            ' A row typed by hand on a document with no schedule: "Salva riga" parks what its script puts
            ' in HFManualSca (type, date, amount), the grid shows it, "Conferma" saves it.
            Dim sNum2 = Site.NewNum("SCM")
            ' A second document with no schedule yet.
            Dim id2 = s.Insert(sNum2, Site.Pdf(sNum2), sImporto:="300,00")
            s.Search(Site.Values("Tabs$TabGrd$TXT_0_2", sNum2))
            s.Post("SCA_" & id2 & ".x")
            s.GetPage("Scadenziario.aspx?Soc=DEMOTDOC&SelDoc=Fattura%20di%20Acquisto&IDDocumento=" & id2 & "&Edit=True")
            ' BtnAddRow adds an empty manual row. Its save button runs a script, and its amount
            ' box validates on blur.
            s.Post("BtnAddRow")
            Assert.Contains("onclick=""return SalvaRigaManuale();""", s.Html)
            ' The apostrophes in the script call arrive encoded as &#39; inside the attribute.
            Assert.Matches("name=""TxtImp_1""[^>]*onblur=""return Validate\(this,this.form.name,&#39;Importo&#39;\);""", s.Html)
            ' No script runs in this client, so the test fills HFManualSca itself: type RD, date
            ' 05/03/2027 and amount 300,00 run together.
            s.Post("cmdSalvaRiga", Site.Values("cb_1", "RD", "TxtDt_1", "05/03/2027", "TxtImp_1", "300,00", "HFManualSca", "RD05/03/2027300,00"))
            ' The saved row waits in TmpScadFromWeb, keyed by the document id as text.
            Assert.Equal(1L, CLng(Db.Value("DEMOTDOC", "SELECT COUNT(*) FROM TmpScadFromWeb WHERE idDoc=?", CStr(id2))))
            Assert.Contains("value=""05/03/2027"" name=""ScadDt_1""", s.Html)
            s.Post("BtnConfAll")
            Assert.Contains("Variazione avvenuta correttamente", s.Html)
            ' Confirming moves the row into the notes as ||@SC + RD05/03/2027300,00|.
            Assert.Equal("||@SCRD05/03/2027300,00|", CStr(Db.Value("DEMOTDOC", "SELECT NoteDoc FROM DOCUMENTI WHERE ID=?", id2)))
        End Using
    End Sub

    <Fact>
    Public Sub InsertAndSendWritesTheMailForTheChosenUsers()
        Dim sNum = Site.NewNum("SND")
        Using s = Site.Open()
            s.GetPage("Inserimento.aspx")
            ' CmdInsSend inserts the document and moves to ContSend.aspx, which holds the mail
            ' steps.
            s.Post("CmdInsSend", Site.Values("TXT_0_2", sNum, "TXT_1_3", "11/12/2026", "TXT_0_6", "Da inviare"))
            Assert.Equal("/ContSend.aspx", s.Page)
            ' The id is looked up by the unique number, because the page does not show it.
            Dim id = CInt(Db.Value("DEMOTDOC", "SELECT ID FROM DOCUMENTI WHERE NumDoc=?", sNum))
            s.GetPage("ListaUtenti.aspx")
            ' CheckUser$0 is the first user box in the list; once confirmed, the chosen names
            ' reach SendMail.aspx as "admin;".
            s.Post("CmdOk", Site.Values("CheckUser$0", "on"))
            Assert.Contains("SelezioneEffettuata();", s.Html)
            s.GetPage("SendMail.aspx")
            Assert.Contains("value=""admin;""", s.Html)
            s.Post("BtnSend", Site.Values("TxtTesto", "Controllare " & sNum))
            Assert.Contains("InserimentoAvvenuto();", s.Html)
            ' Exactly one Posta row must exist for this document with the exact note text.
            Assert.Equal(1L, CLng(Db.Value("DEMOTDOC", "SELECT COUNT(*) FROM Posta WHERE Documento=? AND Nota=?", id, "Controllare " & sNum)))
            ' Back on the page that held the mail form: a new insertion form is asked for.
            s.GetPage("ContSend.aspx")
            Assert.Contains("RefreshIns();", s.Html)
        End Using
    End Sub

    <Fact>
    Public Sub MandatoryFieldEmptyIsRefusedAndAWrongDateIsNotStored()
        Using s = Site.Open()
            ' The total count of documents, so the refused insert is shown to add no row at all.
            Dim nBefore = CLng(Db.Value("DEMOTDOC", "SELECT COUNT(*) FROM DOCUMENTI"))
            s.GetPage("Inserimento.aspx")
            s.Post("CmdInserisci", Site.Values("TXT_0_2", "", "TXT_1_3", "10/12/2026"))
            Assert.Contains("Campi obbligatori non completati", s.Html)
            Assert.Equal(nBefore, CLng(Db.Value("DEMOTDOC", "SELECT COUNT(*) FROM DOCUMENTI")))
            ' A date that does not exist is not stored as one.
            Dim sNum = Site.NewNum("DATA")
            ' 31/02/2026 is not a real date: the document is still inserted, but its DataDoc stays
            ' NULL.
            s.Post("CmdInserisci", Site.Values("TXT_0_2", sNum, "TXT_1_3", "31/02/2026"))
            Assert.True(IsDBNull(Db.Value("DEMOTDOC", "SELECT DataDoc FROM DOCUMENTI WHERE NumDoc=?", sNum)))
            ' With no current volume a document is neither inserted nor varied.
            Dim id = CInt(Db.Value("DEMOTDOC", "SELECT ID FROM DOCUMENTI WHERE NumDoc=?", sNum))
            s.Search(Site.Values("Tabs$TabGrd$TXT_0_2", sNum))
            ' No volume is current after this. The Finally makes only the row with ID 1 current
            ' again.
            Db.Execute("ComuneTDoc", "UPDATE Volumi_New SET VolumeCorrente=0")
            Try
                s.GetPage("Inserimento.aspx")
                s.Post("CmdInserisci", Site.Values("TXT_0_2", sNum & "-V", "TXT_1_3", "10/12/2026", "TXT_0_4", "F001"))
                Assert.Contains("Impossibile reperire le informazioni relative al volume", s.Html)
                ' No document was stored under the new number.
                Assert.Equal(0L, CLng(Db.Value("DEMOTDOC", "SELECT COUNT(*) FROM DOCUMENTI WHERE NumDoc=?", sNum & "-V")))
                s.GetPage("Variazione.aspx?SelDoc=Fattura%20di%20Acquisto&Variazione=1&IDDOC=" & id & "&DocumentIsLocked=False")
                s.Post("CmdVaria", Site.Values("TXT_1_3", "10/12/2026"))
                Assert.Contains("Impossibile reperire le informazioni relative al volume", s.Html)
                ' The refused edit leaves the document on volume 1.
                Assert.Equal(1L, CLng(Db.Value("DEMOTDOC", "SELECT Volume FROM DOCUMENTI WHERE ID=?", id)))
            Finally
                Db.Execute("ComuneTDoc", "UPDATE Volumi_New SET VolumeCorrente=1 WHERE ID=1")
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub LookupListsShowTheirRowsFiltered()
        Using s = Site.Open()
            ' Ret names the column to return and the target box, and it must come back in the page
            ' unchanged.
            s.GetPage("List.aspx?nLista=1&Ret=Codice||TXT_0_4;")
            Assert.Contains("Cartiera Rossi S.r.l.", s.Html)
            Assert.Contains("Tipografia Bianchi S.p.A.", s.Html)
            Assert.Contains("Codice||TXT_0_4;", s.Html)
            ' The filter text narrows the rows to those that match.
            s.Post("button", Site.Values("txtb", "Tipografia"))
            Assert.DoesNotContain("Cartiera Rossi S.r.l.", s.Html)
            Assert.Contains("Tipografia Bianchi S.p.A.", s.Html)
            ' A stored query with its own WHERE and ORDER BY takes the search into its WHERE.
            Db.Execute("DEMOTDOC", "DELETE FROM Lists WHERE ID=?", 3)
            ' List 3 is deleted and then rebuilt with a query that has its own WHERE and ORDER BY.
            ' The filter then has to go into that WHERE for the search to narrow the rows.
            Db.Execute("DEMOTDOC", "INSERT INTO Lists (ID, LayoutID, Caption, SQL, TipoList, Standard, AttivaWeb, NomeTab) VALUES (?, 0, ?, ?, 'T', 1, 1, ?)",
                       3, "Fornitori attivi", "SELECT CodFor AS Codice, Denom AS Denominazione FROM Fornito WHERE FlagAnnullo=0 ORDER BY Denom", "Fornito")
            ' Copies list 1's sort options to list 3 only while list 3 has none, so repeated runs
            ' add no duplicates.
            Db.Execute("DEMOTDOC", "INSERT INTO ListOrders (ListID, Caption, SQLOrder) SELECT ?, Caption, SQLOrder FROM ListOrders WHERE ListID=1 AND NOT EXISTS (SELECT 1 FROM ListOrders WHERE ListID=?)", 3, 3)
            s.GetPage("List.aspx?nLista=3&Ret=Codice||TXT_0_4;")
            s.Post("button", Site.Values("txtb", "Tipografia"))
            Assert.DoesNotContain("Cartiera Rossi S.r.l.", s.Html)
            Assert.Contains("Tipografia Bianchi S.p.A.", s.Html)
            ' Customers (or suppliers) for the invoice pages.
            s.GetPage("Lista.aspx?Tipo=C&Chiamante=Qualifica&sRet=txtb")
            Assert.Contains(">Cliente<", s.Html)
            s.Post("button", Site.Values("txtb", ""))
            Assert.Contains("Libreria Verdi S.n.c.", s.Html)
        End Using
    End Sub

    <Fact>
    Public Sub UploadToADocumentAndAFileOver3MB()
        Dim sNum = Site.NewNum("UPL")
        Using s = Site.Open()
            Dim id = s.Insert(sNum, Site.Pdf(sNum))
            s.GetPage("InviaFile.aspx?IDDocumento=" & id & "&IsAggiunta=1")
            ' With IsAggiunta=1, the uploaded file becomes an attachment row of the existing
            ' document.
            s.Post("btnUpload", Nothing, Site.Files("FileUpload1", "secondo.txt", Text.Encoding.ASCII.GetBytes("secondo allegato")))
            Assert.Contains("Invio Documento completato con successo!", s.Html)
            Assert.Equal(1L, CLng(Db.Value("DEMOTDOC", "SELECT COUNT(*) FROM Allegati_New WHERE IDDocumento=? AND NomeFile='secondo.txt'", id)))
            ' 3145739 bytes, 11 over the 3145728 in the message: it is refused, and no attachment
            ' row is written.
            s.Post("btnUpload", Nothing, Site.Files("FileUpload1", "grande.pdf", New Byte(3 * 1024 * 1024 + 10) {}))
            Assert.Contains("Lunghezza massima di 3145728 byte superata!", s.Html)
            Assert.Equal(0L, CLng(Db.Value("DEMOTDOC", "SELECT COUNT(*) FROM Allegati_New WHERE IDDocumento=? AND NomeFile='grande.pdf'", id)))
        End Using
    End Sub

    <Fact>
    Public Sub UploadedInvoicesAreParkedAllAtOnce()
        Using s = Site.Open()
            ' Counted first because the file name is fixed, not unique, and earlier runs may have
            ' parked parc1.pdf already.
            Dim nBefore = CLng(Db.Value("DEMOTDOC", "SELECT COUNT(*) FROM DOCUMENTI WHERE StatoDoc=9 AND NomeFileImg='parc1.pdf'"))
            s.GetPage("Parcheggio.aspx")
            ' An empty button name posts the form only to carry the file into the upload list.
            s.Post("", Nothing, Site.Files("FileUpload2", "parc1.pdf", Site.Pdf("parc1")))
            Assert.Contains("parc1.pdf", s.Html)
            ' The list's select button is pressed before parking.
            s.Post("CmdSelDesel")
            s.Post("CmdParcheggia")
            Assert.Contains("Documento parc1.pdf parcheggiato.", s.Html)
            ' Exactly one more document in state 9 holds this file name.
            Assert.Equal(nBefore + 1, CLng(Db.Value("DEMOTDOC", "SELECT COUNT(*) FROM DOCUMENTI WHERE StatoDoc=9 AND NomeFileImg='parc1.pdf'")))
            ' The newest such document must give back the uploaded bytes.
            Dim id = CInt(Db.Value("DEMOTDOC", "SELECT MAX(ID) FROM DOCUMENTI WHERE NomeFileImg='parc1.pdf'"))
            Assert.Equal(Site.Pdf("parc1"), s.GetBytes("Download.aspx?IDDocumento=" & id & "&ForzaDownload=1"))
        End Using
    End Sub

    <Fact>
    Public Sub TextListOfInvoicesIsParkedWithoutImage()
        Dim sNum = Site.NewNum("PQT")
        Using s = Site.Open()
            s.GetPage("PreQualTest.aspx")
            ' The description that the supplier list fills in is posted by the browser: the box is not disabled.
            Assert.DoesNotMatch("<input[^>]*name=""TXT_DESCFORN_0""[^>]*disabled", s.Html)
            ' One row with index 0: date, number, amount, supplier code and description. It is
            ' stored in state 9 with campokey1 equal to the code.
            s.Post("CmdConferma", Site.Values("TXT_DATA_0", "05/12/2026", "TXT_NDOC_0", sNum, "TXT_IMPORTO_0", "45,00", "TXT_CODFORN_0", "F002", "TXT_DESCFORN_0", "Tipografia Bianchi S.p.A."))
            Assert.Equal(1L, CLng(Db.Value("DEMOTDOC", "SELECT COUNT(*) FROM DOCUMENTI WHERE NumDoc=? AND StatoDoc=9 AND campokey1='F002'", sNum)))
            ' A row with a field missing is refused.
            s.GetPage("PreQualTest.aspx")
            ' An empty amount makes the row incomplete, so it is refused.
            s.Post("CmdConferma", Site.Values("TXT_DATA_0", "05/12/2026", "TXT_NDOC_0", Site.NewNum("PQT"), "TXT_IMPORTO_0", "", "TXT_CODFORN_0", "F002", "TXT_DESCFORN_0", "x"))
            Assert.Contains("Campi non completati!", s.Html)
            ' A row that the archive refuses is told, not reported as inserted.
            Dim sNo = Site.NewNum("PQT")
            ' A temporary SQLite trigger aborts the insert of just this number, so the archive
            ' fails on demand. The Finally drops it, so later inserts work.
            Db.Execute("DEMOTDOC", "CREATE TRIGGER rifiuta_pqt BEFORE INSERT ON DOCUMENTI WHEN NEW.NumDoc = '" & sNo & "' BEGIN SELECT RAISE(ABORT, 'rifiutato'); END")
            Try
                s.GetPage("PreQualTest.aspx")
                s.Post("CmdConferma", Site.Values("TXT_DATA_0", "05/12/2026", "TXT_NDOC_0", sNo, "TXT_IMPORTO_0", "45,00", "TXT_CODFORN_0", "F002", "TXT_DESCFORN_0", "Tipografia Bianchi S.p.A."))
                Assert.Contains("Riscontrato errore", s.Html)
                ' The failure must not be reported as a success as well.
                Assert.DoesNotContain("Documenti inseriti correttamente.", s.Html)
            Finally
                Db.Execute("DEMOTDOC", "DROP TRIGGER rifiuta_pqt")
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub QualificaPagesRefuseOtherTypesAndAReachedUploadLimit()
        ' Contratto is a type the qualifica pages refuse.
        Using s = Site.Open(sDoc:="Contratto")
            For Each sPage In {"Parcheggio.aspx", "PreQualTest.aspx"}
                s.GetPage(sPage)
                Assert.Equal("/ErrorPage.aspx", s.Page)
                Assert.Contains("Qualifica non disponibile per il tipo di documento selezionato", s.Html)
            Next
        End Using
        ' A new user each run: the limit counts today's uploads.
        Dim sUser = Site.NewNum("lim")
        ' MAX(ID) + 1 gives an ID no row has yet. The user name and password are both the
        ' generated name.
        Db.Execute("ComuneTDoc", "INSERT INTO UTENTI (ID, Utente, PassWord, NomeCognome, Supervisore, Protocollo, WebAttivo) SELECT MAX(ID) + 1, ?, ?, 'Utente Limitato', 0, 0, 1 FROM UTENTI", sUser, sUser)
        Db.Execute("ComuneTDoc", "INSERT INTO UserSoc (Utente, Societa) VALUES (?, 'DEMOTDOC')", sUser)
        ' The limit is switched on with at most one upload.
        Db.Execute("ComuneTDoc", "INSERT INTO DirittiWeb (Utente, LimitaUpload, MaxUpload) VALUES (?, 1, 1)", sUser)
        Using s = Site.Open(sUser:=sUser, sPwd:=sUser)
            s.GetPage("Parcheggio.aspx")
            Assert.Equal("/Parcheggio.aspx", s.Page)
            s.Post("", Nothing, Site.Files("FileUpload2", "limite.pdf", Site.Pdf("limite")))
            s.Post("CmdSelDesel")
            s.Post("CmdParcheggia")
            Assert.Contains("Documento limite.pdf parcheggiato.", s.Html)
            ' One upload today reaches the limit of one: the next visit is refused.
            s.GetPage("Main.aspx")
            ' The next visit, made after the main page, is refused with the exceeded-limit
            ' message.
            s.GetPage("Parcheggio.aspx")
            Assert.Equal("/ErrorPage.aspx", s.Page)
            Assert.Contains("Limite upload giornaliero superato", s.Html)
        End Using
    End Sub
    <Fact>
    Public Sub MultiInsertParksFilesThenCompletesThemOneByOne()
        ' A unique file name, used by the trigger, by RowCheckBox and by the lookups.
        Dim sFile = Site.NewNum("multi") & ".pdf"
        Dim sNum = Site.NewNum("IM")
        Using s = Site.Open()
            s.GetPage("InserimentoMulti.aspx")
            ' CmdCaricaDocumenti switches the page to loading; the next post, with no button,
            ' carries the file.
            s.Post("CmdCaricaDocumenti")
            s.Post("", Nothing, Site.Files("FileUpload2", sFile, Site.Pdf(sFile)))
            s.Post("CmdSelDesel")
            ' A file that the archive does not store leaves no record; parked again, it makes one.
            Dim nBefore = CLng(Db.Value("DEMOTDOC", "SELECT COUNT(*) FROM DOCUMENTI"))
            ' The trigger makes only the image insert fail. The DOCUMENTI count must not grow, so
            ' no document is left without its image.
            Db.Execute("DEMOTDOC", "CREATE TRIGGER rifiuta_img BEFORE INSERT ON ArchivioImg WHEN NEW.NomeFile = '" & sFile & "' BEGIN SELECT RAISE(ABORT, 'rifiutato'); END")
            Try
                s.Post("CmdParcheggia")
                Assert.Contains("Riscontrato errore", s.Html)
                Assert.Equal(nBefore, CLng(Db.Value("DEMOTDOC", "SELECT COUNT(*) FROM DOCUMENTI")))
            Finally
                Db.Execute("DEMOTDOC", "DROP TRIGGER rifiuta_img")
            End Try
            ' The file's row box is clicked as an image button (name.x), found by RowCheckBox on
            ' the current list.
            s.Post(s.RowCheckBox(sFile) & ".x")
            s.Post("CmdParcheggia")
            Assert.Contains("Documento " & sFile & " inserito.", s.Html)
            ' At this point the document holds the file in state 2.
            Dim id = CInt(Db.Value("DEMOTDOC", "SELECT ID FROM DOCUMENTI WHERE NomeFileImg=? AND StatoDoc=2", sFile))
            ' The parked document is completed in the frame, through the edit page.
            s.Post("CmdCompilaDocumenti")
            ' In completion mode the row is checked again, and CmdParcSing opens it for editing.
            s.Post(s.RowCheckBox(sFile) & ".x")
            s.Post("CmdParcSing")
            ' The edit page address is read from the frame's src and HTML-decoded; it must carry
            ' this document's IDDOC.
            Dim sUrl = Net.WebUtility.HtmlDecode(Regex.Match(s.Html, "(?i)src=""(Variazione\.aspx\?[^""]*IDDOC=" & id & "[^""]*)""").Groups(1).Value)
            Assert.Contains("TipoVar=VM", sUrl)
            ' Spaces in the type name are escaped by hand before the GET.
            s.GetPage(sUrl.Replace(" ", "%20"))
            s.Post("CmdVaria", Site.Values("TXT_0_2", sNum, "TXT_1_3", "09/12/2026"))
            Assert.Contains("Variazione avvenuta correttamente", s.Html)
            ' After the edit, the document has the new number and is in state 9.
            Assert.Equal(9L, CLng(Db.Value("DEMOTDOC", "SELECT StatoDoc FROM DOCUMENTI WHERE ID=? AND NumDoc=?", id, sNum)))
        End Using
    End Sub
    <Fact>
    Public Sub OneUploadedInvoiceIsParkedWithItsDateNumberAmountAndSupplier()
        Dim sFile = Site.NewNum("sing") & ".pdf"
        Dim sNum = Site.NewNum("PS")
        Using s = Site.Open()
            s.GetPage("Parcheggio.aspx")
            s.Post("", Nothing, Site.Files("FileUpload2", sFile, Site.Pdf(sFile)))
            s.Post(s.RowCheckBox(sFile) & ".x")
            s.Post("CmdParcSing")
            ' The frame's src points to ParcSing.aspx, and its File parameter must name the
            ' uploaded file.
            Dim sUrl = Net.WebUtility.HtmlDecode(Regex.Match(s.Html, "(?i)src=""(ParcSing\.aspx\?File=[^""]*)""").Groups(1).Value)
            Assert.Contains(sFile, sUrl)
            s.GetPage(sUrl.Replace(" ", "%20"))
            ' The supplier lookup is set to return CodFor into txtcod.
            Assert.Contains("nLista=1&amp;Ret=CodFor||txtcod", s.Html)
            s.Post("CmdParcheggia", Site.Values("txt_1_1", "03/12/2026", "txtNumDoc", sNum, "txtImp", "77,00", "txtcod", "F002", "txtdesc", "Tipografia Bianchi S.p.A."))
            Assert.Contains("Documento " & sFile & " parcheggiato.", s.Html)
            Dim id = CInt(Db.Value("DEMOTDOC", "SELECT ID FROM DOCUMENTI WHERE NumDoc=? AND StatoDoc=9 AND campokey1='F002' AND NomeFileImg=?", sNum, sFile))
            ' The amount 77,00 is stored in DATI as dato2 of the new document.
            Assert.Equal("77,00", CStr(Db.Value("DEMOTDOC", "SELECT dato2 FROM DATI WHERE IdProt=?", id)))
            Assert.Equal(Site.Pdf(sFile), s.GetBytes("Download.aspx?IDDocumento=" & id & "&ForzaDownload=1"))
            ' A file that the upload did not receive is not shown, parked, deleted or offered for insertion.
            Dim sFuori = IO.Path.Combine(IO.Path.GetTempPath(), sFile)
            ' A file with the same name, written straight to the temp folder and never uploaded,
            ' is used to probe each page that takes a path from the query string.
            IO.File.WriteAllBytes(sFuori, Site.Pdf("fuori"))
            Try
                ' Preview must not return that file's bytes.
                Assert.NotEqual(Site.Pdf("fuori"), s.GetBytes("Preview.aspx?bParc=True&sNomeFile=" & Uri.EscapeDataString(sFuori)))
                ' File holds "name||path". With a path that was never uploaded, parking fails, the
                ' file is not deleted, and no document is stored.
                s.GetPage("ParcSing.aspx?File=" & Uri.EscapeDataString("fuori.pdf||" & sFuori))
                s.Post("CmdParcheggia", Site.Values("txt_1_1", "03/12/2026", "txtNumDoc", sNum & "-F", "txtImp", "1,00", "txtcod", "F002", "txtdesc", "x"))
                Assert.Contains("Riscontrato errore", s.Html)
                Assert.True(IO.File.Exists(sFuori))
                Assert.Equal(0L, CLng(Db.Value("DEMOTDOC", "SELECT COUNT(*) FROM DOCUMENTI WHERE NumDoc=?", sNum & "-F")))
                ' Inserimento takes "0||name||path" in FileDoc, and that outside file must not be
                ' offered either.
                s.GetPage("Inserimento.aspx?TipoInsert=IM&FileDoc=" & Uri.EscapeDataString("0||fuori.pdf||" & sFuori))
                Assert.DoesNotContain("Documento selezionato:fuori.pdf", s.Html)
            Finally
                IO.File.Delete(sFuori)
            End Try
        End Using
    End Sub
    <Fact>
    Public Sub QualificaParksTheCheckedUploadsOneByOne()
        Dim sFile = Site.NewNum("qual") & ".pdf"
        Dim sNum = Site.NewNum("QU")
        Using s = Site.Open()
            s.GetPage("Qualifica.aspx")
            s.Post("CmdCaricaDoc")
            ' On this page, Attachments1 is the upload field.
            s.Post("", Nothing, Site.Files("Attachments1", sFile, Site.Pdf(sFile)))
            Assert.Contains(sFile, s.Html)
            ' BtnQualSing opens an upload for filing one by one, with a preview link.
            s.Post("BtnQualSing")
            Assert.Contains("Preview.aspx?sNomeFile=" & sFile, s.Html)
            ' With bVisDoc=True, Preview returns the stored bytes of the uploaded file.
            Assert.Equal(Site.Pdf(sFile), s.GetBytes("Preview.aspx?sNomeFile=" & sFile & "&bVisDoc=True"))
            ' No supplier is posted here, only the date, number and amount.
            s.Post("CmdParcheggia", Site.Values("txt_1_1", "04/12/2026", "txtNumDoc", sNum, "txtImp", "88,00"))
            Dim id = CInt(Db.Value("DEMOTDOC", "SELECT ID FROM DOCUMENTI WHERE NumDoc=? AND StatoDoc=9 AND NomeFileImg=?", sNum, sFile))
            ' The amount goes to the field labelled Importo (dato2), whatever its place in the structure.
            Assert.Equal("88,00", CStr(Db.Value("DEMOTDOC", "SELECT dato2 FROM DATI WHERE IdProt=?", id)))
            Assert.Equal(Site.Pdf(sFile), s.GetBytes("Download.aspx?IDDocumento=" & id & "&ForzaDownload=1"))
            ' Filing all at once tells a file that the archive does not store, and no success; the file stays checked.
            Dim sGrande = Site.NewNum("grande") & ".pdf", sPiccolo = Site.NewNum("piccolo") & ".pdf"
            ' The large file is 3145739 bytes, and the trigger also blocks its image insert.
            s.Post("", Nothing, Site.Files("Attachments1", sGrande, New Byte(3 * 1024 * 1024 + 10) {}))
            Db.Execute("DEMOTDOC", "CREATE TRIGGER rifiuta_qual BEFORE INSERT ON ArchivioImg WHEN NEW.NomeFile = '" & sGrande & "' BEGIN SELECT RAISE(ABORT, 'rifiutato'); END")
            Try
                ' BtnQualifica files every checked upload at once.
                s.Post("BtnQualifica")
                Assert.Contains("Errore nel parcheggio del documento " & sGrande, s.Html)
                Assert.DoesNotContain("Parcheggio avvenuto correttamente.", s.Html)
            Finally
                Db.Execute("DEMOTDOC", "DROP TRIGGER rifiuta_qual")
            End Try
            ' One by one, the next checked file is over 3 MB: it is not previewed, and filing it stores no other file.
            s.Post("", Nothing, Site.Files("Attachments1", sPiccolo, Site.Pdf(sPiccolo)))
            ' The small file is shown in the preview link.
            s.Post("BtnQualSing")
            Assert.Contains("Preview.aspx?sNomeFile=" & sPiccolo, s.Html)
            s.Post("CmdParcheggia", Site.Values("txt_1_1", "04/12/2026", "txtNumDoc", sNum & "-P", "txtImp", "1,00"))
            ' The first filing post is refused with the size message.
            Assert.Contains("Dimensione massima del file superata", s.Html)
            s.Post("CmdParcheggia", Site.Values("txt_1_1", "04/12/2026", "txtNumDoc", sNum & "-G", "txtImp", "2,00"))
            ' In the end exactly one document holds the small file, and none has the -G number.
            Assert.Equal(1L, CLng(Db.Value("DEMOTDOC", "SELECT COUNT(*) FROM DOCUMENTI WHERE NomeFileImg=?", sPiccolo)))
            Assert.Equal(0L, CLng(Db.Value("DEMOTDOC", "SELECT COUNT(*) FROM DOCUMENTI WHERE NumDoc=?", sNum & "-G")))
        End Using
    End Sub
End Class
