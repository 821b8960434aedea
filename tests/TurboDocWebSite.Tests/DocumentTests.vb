''' <summary>Insert, search, results, view and download, attachments, export, edit, due dates, notify.</summary>
Public Class DocumentTests

    <Fact>
    Public Sub InsertedDocumentIsFoundViewedAndDownloadedWithItsAttachment()
        Dim sNum = Site.NewNum("INS")
        Dim aPdf = Site.Pdf(sNum)
        Using s = Site.Open()
            Dim nLog = CLng(Db.Value("ComuneTDoc", "SELECT IFNULL(MAX(Id), 0) FROM LogWeb"))
            Dim id = s.Insert(sNum, aPdf)
            ' The next document on the same form, with no file chosen, gets no file; one over 3 MB is not taken.
            Dim sNum2 = Site.NewNum("INS")
            s.Post("CmdInserisci", Site.Values("TXT_0_2", sNum2, "TXT_1_3", "10/12/2026", "TXT_0_4", "F001"))
            Assert.Contains("Inserimento Avvenuto Correttamente", s.Html)
            Assert.Equal(0L, CLng(Db.Value("DEMOTDOC", "SELECT COUNT(*) FROM ArchivioImg I INNER JOIN DOCUMENTI D ON D.ID = I.IDDocumento WHERE D.NumDoc = ?", sNum2)))
            s.Post("CmdVisDoc", Nothing, Site.Files("FileUpload2", "grande.pdf", New Byte(3 * 1024 * 1024 + 10) {}))
            Assert.DoesNotContain("Documento selezionato:grande.pdf", s.Html)
            Assert.Equal(9L, CLng(Db.Value("DEMOTDOC", "SELECT StatoDoc FROM DOCUMENTI WHERE ID=?", id)))
            Assert.Equal("300,00", CStr(Db.Value("DEMOTDOC", "SELECT dato2 FROM DATI WHERE IdProt=?", id)))
            Assert.Equal(1L, CLng(Db.Value("ComuneTDoc", "SELECT COUNT(*) FROM LogWeb WHERE Tipo='INSDOC' AND IDDoc=? AND Id>?", id, nLog)))
            ' Search on the document number, results page.
            s.Search(Site.Values("Tabs$TabGrd$TXT_0_2", sNum))
            Assert.Matches("Documenti Trovati per [^:<]*: 1<", s.Html)
            Assert.Contains(sNum, s.Html)
            Assert.Contains("name=""VIS_" & id & """", s.Html)
            ' View (inline in the frame) and forced download give back the bytes stored.
            s.Post("VIS_" & id & ".x")
            Assert.Contains("PDFDown2.aspx?IDDocumento=" & id, s.Html)
            Dim sType As String = ""
            Assert.Equal(aPdf, s.GetBytes("Download.aspx?IDDocumento=" & id & "&Show=1", sType))
            Assert.Equal("application/pdf", sType)
            Assert.Equal(aPdf, s.GetBytes("Download.aspx?IDDocumento=" & id & "&ForzaDownload=1"))
            Assert.True(CLng(Db.Value("ComuneTDoc", "SELECT COUNT(*) FROM LogWeb WHERE Tipo='DOWNLOAD' AND IDDoc=?", id)) >= 2)
            ' Attachments: listed, and downloaded as stored.
            s.GetPage("Allegati.aspx?IdDocumento=" & id)
            Assert.Contains(">nota.txt</option>", s.Html)
            Assert.Equal("allegato " & sNum, Text.Encoding.ASCII.GetString(s.GetBytes("Download.aspx?IDDocumento=" & id & "&ForzaDownload=1&Allegato=True&NomeFile=nota.txt")))
        End Using
    End Sub

    <Fact>
    Public Sub ResultsSortPageAndExportAsCsv()
        Dim sTag = Site.NewNum("CSV")
        Dim sImporto = CStr(New Random().Next(100000, 999999))
        Using s = Site.Open()
            Dim idB = s.Insert(sTag & "-B", Site.Pdf("b"), sTag, sImporto)
            Dim idA = s.Insert(sTag & "-A", Site.Pdf("a"), sTag, sImporto)
            ' B gets a second image and a second attachment, A two more images.
            Db.Execute("DEMOTDOC", "INSERT INTO ArchivioImg (IDDocumento, NomeFile) VALUES (?, 'b2.pdf'), (?, 'a2.pdf'), (?, 'a3.pdf')", idB, idA, idA)
            Db.Execute("DEMOTDOC", "INSERT INTO Allegati_New (IDDocumento, NomeFile) VALUES (?, 'b2.txt')", idB)
            ' Free text as a phrase: both documents, also after a sort, which runs the search again.
            s.Search(Site.Values("Tabs$TabGrd$TxtRicFree", sTag, "Tabs$TabGrd$CboRicFree", "0"))
            Assert.Matches("Documenti Trovati per [^:<]*: 2<", s.Html)
            s.Post("ORD_NumDoc.x")
            Assert.Matches("Ordinamento per NumDoc\s+Decrescente", s.Html)
            Assert.Matches("Documenti Trovati per [^:<]*: 2<", s.Html)
            Assert.True(s.Html.IndexOf(sTag & "-B") < s.Html.IndexOf(sTag & "-A"))
            s.Post("ORD_NumDoc.x")
            Assert.True(s.Html.IndexOf(sTag & "-A") < s.Html.IndexOf(sTag & "-B"))
            ' A page past the last one shows the last.
            s.Post("", Site.Values("TxtPag", "7", "__EVENTTARGET", "TxtPag"))
            Assert.Matches("value=""1""[^>]*name=""TxtPag""", s.Html)
            ' A search on an additional-data field (Importo, a column of Dati).
            s.Search(Site.Values("Tabs$TabDati$TXT_2_7", sImporto))
            Assert.Matches("Documenti Trovati per [^:<]*: 2<", s.Html)
            ' Words with two spaces between them, a value with a trailing comma, and two values with a state.
            s.Search(Site.Values("Tabs$TabDati$TXT_2_7", "", "Tabs$TabGrd$TxtRicFree", sTag & "-A  " & sTag & "-Z", "Tabs$TabGrd$CboRicFree", "1"))
            Assert.Matches("Documenti Trovati per [^:<]*: 1<", s.Html)
            s.Search(Site.Values("Tabs$TabGrd$TXT_0_2", sTag & "-A,"))
            Assert.Matches("Documenti Trovati per [^:<]*: 1<", s.Html)
            s.Search(Site.Values("Tabs$TabGrd$TXT_0_2", sTag & "-A," & sTag & "-B", "Tabs$TabGrd$CboStatoDoc", "Archiviato"))
            Assert.Matches("Documenti Trovati per [^:<]*: 0<", s.Html)
            ' The export button sends the CSV of a date-filtered search's results, and nothing after it.
            s.Search(Site.Values("Tabs$TabDati$TXT_2_7", "", "Tabs$TabGrd$TXT_1_3", "10/12/2026"))
            s.Post("CmdExportGriglia")
            Assert.Contains("ExportToFile.aspx", s.Html)
            Dim sType As String = ""
            Dim sCsv = Text.Encoding.UTF8.GetString(s.GetBytes("ExportToFile.aspx", sType))
            Assert.Equal("text/csv", sType)
            Assert.Contains("Tipo Documento;", sCsv)
            Assert.Contains("Fattura di Acquisto;" & sTag & "-A;", sCsv)
            Assert.DoesNotContain("<html", sCsv)
            ' Sorted on the view column, by the number of images: A has 3, B 2 (each counted once).
            s.Search(Site.Values("Tabs$TabGrd$TXT_1_3", "", "Tabs$TabGrd$TxtRicFree", sTag, "Tabs$TabGrd$CboRicFree", "0"))
            s.Post("ORD_Img.x")
            Assert.Matches("Ordinamento per Img\s+Decrescente", s.Html)
            Assert.True(s.Html.IndexOf(sTag & "-A") < s.Html.IndexOf(sTag & "-B"))
        End Using
    End Sub

    <Fact>
    Public Sub SearchThatFindsNothingAndDatesTheWrongWayRound()
        Using s = Site.Open()
            s.Search(Site.Values("Tabs$TabGrd$TXT_0_2", "NON-ESISTE-" & Guid.NewGuid().ToString("N")))
            Assert.Matches("Documenti Trovati per [^:<]*: 0<", s.Html)
            s.Search(Site.Values("Tabs$TabRicAvan$TxtDaData", Now.AddDays(1).ToString("dd/MM/yyyy"), "Tabs$TabRicAvan$TxtAData", Now.AddDays(-1).ToString("dd/MM/yyyy")))
            Assert.Matches("Documenti Trovati per [^:<]*: 0<", s.Html)
        End Using
        ' A type with two choice fields shows both on the search form.
        Db.Execute("ComuneTDoc", "UPDATE TDocumenti SET TCAMPO_5=3, TCAMPO_6=3, COMBO_1='C001;C002', COMBO_2='Verdi;Neri' WHERE TipoDoc='Fattura di Vendita'")
        Try
            Using s = Site.Open(sDoc:="Fattura di Vendita")
                s.GetPage("Ricerca.aspx")
                Dim oNomi = Regex.Matches(s.Html, "<select name=""([^""]*Cbo_[^""]*)""").Cast(Of Match)().Select(Function(m) m.Groups(1).Value)
                Assert.Equal(2, oNomi.Distinct().Count())
                Assert.Contains(">Neri</option>", s.Html)
            End Using
        Finally
            Db.Execute("ComuneTDoc", "UPDATE TDocumenti SET TCAMPO_5=0, TCAMPO_6=0, COMBO_1='', COMBO_2='' WHERE TipoDoc='Fattura di Vendita'")
        End Try
    End Sub

    <Fact>
    Public Sub DocumentThatDoesNotExistGivesNoFile()
        Using s = Site.Open()
            Assert.Empty(s.GetBytes("Download.aspx?IDDocumento=999999&ForzaDownload=1").Where(Function(b) b = 37))
            s.GetPage("Allegati.aspx?IdDocumento=999999")
            Assert.DoesNotContain("<option", s.Html)
        End Using
    End Sub
End Class
