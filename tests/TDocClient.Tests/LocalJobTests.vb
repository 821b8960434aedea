Imports System.Xml

''' <summary>The jobs of the client that need no service, through Main as the program runs it.</summary>
<Collection("TDocClient")>
Public Class LocalJobTests

    ''' <summary>
    ''' Copies the sample PDF into Docs twice and adds one text file beside them, so a load of the
    ''' folder is expected to list only the two PDFs. The folder is then validated as if typed, and
    ''' the client's table is returned.
    ''' </summary>
    Friend Shared Function LoadTwo(ByVal h As ClientHarness) As DataTable
        ClientHarness.MakePdf("a1.pdf")
        ClientHarness.MakePdf("b2.pdf")
        File.WriteAllText(ClientHarness.Docs & "note.txt", "x")
        h.GetValue(Of TextBox)("txtPath").Text = ClientHarness.Docs
        h.GetValue(Of TextBox)("txtPath").Modified = True   ' typed by the user
        ' The Validated handler is called directly, with Client as sender and EventArgs.Empty, and
        ' messages are pumped afterwards so the grid catches up.
        h.Click("txtPath_Validated")
        Return h.Table
    End Function

    ''' <summary>
    ''' Writes through the table's column names ("N_-Documento", "Data-Documento",
    ''' "Codice-Fornitore"), which differ from the labels shown in the field boxes, such as "N°
    ''' Documento". Three rows with the same three values make the duplicate case.
    ''' </summary>
    Friend Shared Sub SetRow(ByVal h As ClientHarness, ByVal iRow As Integer, ByVal sNum As String, ByVal sData As String, ByVal sFornitore As String)
        h.Table.Rows(iRow)("N_-Documento") = sNum
        h.Table.Rows(iRow)("Data-Documento") = sData
        h.Table.Rows(iRow)("Codice-Fornitore") = sFornitore
    End Sub

    <Fact>
    Public Sub StartUp_CreatesTheSettingsOrUpgradesThemAndBuildsOneBoxPerField_AndSavesThemOnClosing()
        ' In the test host the test runs again in a child process and this copy returns at once.
        ' In the child, RunInChild gives False and the body runs.
        If RunInChild() Then Return
        Using h As New ClientHarness()
            Dim oXml As New XmlDocument
            oXml.Load(ClientHarness.Root & "TDocClientConf.xml")
            Assert.NotNull(oXml.SelectSingleNode("TDocClient/Documento[@TipoDocumento='']"))
            Assert.NotEqual("", oXml.SelectSingleNode("TDocClient/Connection/PasswordService/@Value").Value)
            ' Closed with a list, the new file (its Documento has no Field yet) keeps the viewer's zoom.
            LoadTwo(h)
            h.GetValue(Of Object)("PdfViewer").Zoom = 150
            ' Closing with a list open asks a question, and it is answered No. The test still
            ' expects the viewer's zoom of 150 in the settings file after the close.
            h.Answers.Enqueue(DialogResult.No)
            h.Client.Close()
            oXml.Load(ClientHarness.Root & "TDocClientConf.xml")
            Assert.Equal("150", oXml.SelectSingleNode("TDocClient/Setting/ZoomSetting/@Value").Value)
        End Using

        ' An invoice type without the invoice flags gets them at start-up, and its fields get their boxes.
        Dim sConf As String = ClientHarness.Conf()
        ' Cuts the text from the first "<FlgCC" up to "</Setting>", so the flag elements and
        ' anything between them and the end of Setting are gone. Start-up is expected to write
        ' FlgSC back as "False".
        sConf = sConf.Substring(0, sConf.IndexOf("<FlgCC")) & sConf.Substring(sConf.IndexOf("</Setting>"))
        Using h As New ClientHarness(sConf)
            Dim oXml As New XmlDocument
            oXml.Load(ClientHarness.Root & "TDocClientConf.xml")
            Assert.Equal("False", oXml.SelectSingleNode("TDocClient/Setting/FlgSC/@Value").Value)
            ' After start-up, the module's configuration is expected to hold the service password
            ' in plain text, although the file keeps it encrypted.
            Assert.Equal("turbodoc", ClientHarness.ModuleValue("ModConfig", "ConfigExe").ServicePwd)
            ' The boxes counted are the text boxes of BoxDocument, one per configured field, so
            ' eight fields give eight boxes.
            Assert.Equal(8, h.GetValue(Of GroupBox)("BoxDocument").Controls.OfType(Of TextBox).Count())
            Assert.True(h.FieldBox("Causale").ReadOnly)
            Assert.False(h.FieldBox("N° Documento").ReadOnly)
        End Using
    End Sub

    <Fact>
    Public Sub StartUp_WithSettingsMissing_SaysSoAndOpensTheConfiguration()
        If RunInChild() Then Return
        Using h As New ClientHarness(Nothing, True)
            ' bCheckSetting left TimerCheckSetting running. Pump(100) waits at least 0.5 s (100
            ' rounds of 5 ms plus DoEvents) so the timer fires.
            ClientHarness.Pump(100)
            Assert.Contains(h.Messages, Function(m) m.StartsWith("Impostazioni mancanti"))
            ' The configuration dialog is closed with Cancel, because OnDialog is unset, so the
            ' client is expected to stay unconnected.
            Assert.Equal({"FrmConfigurazione"}, h.Dialogs)
            Assert.False(CBool(ClientHarness.ModuleValue("ModConnectionTD", "bTurboDocIsConnected")))
        End Using
    End Sub

    <Fact>
    Public Sub LoadFolder_AddsEachPdfOnce_AndOneFileMore()
        If RunInChild() Then Return
        Using h As New ClientHarness(ClientHarness.Conf())
            Dim oTbl As DataTable = LoadTwo(h)
            Assert.Equal({"a1.pdf", "b2.pdf"}, oTbl.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("NomeFile"))).OrderBy(Function(s) s).ToArray())
            Assert.All(oTbl.Rows.Cast(Of DataRow), Sub(r) Assert.Equal("0", CStr(r("Stato"))))
            ' Loading the same folder again must not add the two files twice.
            LoadTwo(h)
            Assert.Equal(2, h.Table.Rows.Count)

            ' Given a single file path instead of a folder, the loader adds just that file, and
            ' the grid shows the third row too.
            h.Invoke("LoadDocumentiPDF", ClientHarness.MakePdf("c3.pdf"))
            Assert.Equal(3, h.Table.Rows.Count)
            Assert.Equal(3, h.Grid.RowCount)
        End Using
    End Sub

    <Fact>
    Public Sub Preview_ShowsTheRowsPdf_NextWithF3_AndTheFallbackForAMissingFile()
        If RunInChild() Then Return
        Using h As New ClientHarness(ClientHarness.Conf())
            LoadTwo(h)
            Dim oViewer As PDFView.PDFViewer = h.GetValue(Of PDFView.PDFViewer)("PdfViewer")
            h.Grid.Row = 0
            ClientHarness.Pump()
            Dim sFirst As String = oViewer.FileName
            ' Column 4 of the grid holds a value that ends the viewer's file path, so EndsWith
            ' compares the row's file with what is shown.
            Assert.EndsWith(CStr(h.Grid(0, 4)), sFirst)
            h.Click("CmdF3_Click")
            Assert.Equal(1, h.Grid.Row)
            Assert.EndsWith(CStr(h.Grid(1, 4)), oViewer.FileName)

            ' A file that does not exist in Docs makes the viewer show the fallback PDF. Its name
            ' has two spaces and must be kept as it is.
            h.Invoke("LoadImmagine", ClientHarness.Docs, "gone.pdf")
            Assert.EndsWith("Immagine non  presente.pdf", oViewer.FileName)
        End Using
    End Sub

    <Fact>
    Public Sub FieldBoxes_WriteTheCurrentRow_AndRejectAWrongDate()
        If RunInChild() Then Return
        Using h As New ClientHarness(ClientHarness.Conf())
            LoadTwo(h)
            h.Grid.Row = 0
            Dim oData As TextBox = h.FieldBox("Data Documento")
            ' A short date is expected to be completed: "1/2/24" becomes "01/02/2024" in the grid.
            oData.Text = "1/2/24"
            h.Invoke("HandleTextBoxValidated", oData, EventArgs.Empty)
            ' Each field box is named "txt" plus the number of its grid column, so Substring(3)
            ' gives that column.
            Dim iCol As Integer = CInt(oData.Name.Substring(3))
            Assert.Equal("01/02/2024", CStr(h.Grid(0, iCol)))

            ' 31 February does not exist, so the value is refused, a message is shown and the cell
            ' is emptied.
            oData.Text = "31/02/2024"
            h.Invoke("HandleTextBoxValidated", oData, EventArgs.Empty)
            Assert.Contains(h.Messages, Function(m) m.StartsWith("Il Campo deve contenere una data"))
            Assert.Equal("", CStr(h.Grid(0, iCol)))

            ' Typed in the grid's cell, and the cell left as Tab leaves it: the same check and completion.
            Dim oCells As DataGridView = ClientHarness.Part(Of DataGridView)(h.Grid, "InnerGrid")
            ' Two dates go through the cell. "01032025" is expected as "01/03/2025", and
            ' "32/13/2025" is refused and leaves the cell empty.
            For Each sTyped As String In {"01032025", "32/13/2025"}
                oCells.CurrentCell = oCells(iCol, 0)
                oCells.BeginEdit(True)
                oCells.EditingControl.Text = sTyped
                ' Moving the current cell to the next column ends the edit, as Tab does, and runs
                ' the cell's validation.
                oCells.CurrentCell = oCells(iCol + 1, 0)
                ClientHarness.Pump()
                If sTyped = "01032025" Then Assert.Equal("01/03/2025", CStr(h.Grid(0, iCol)))
            Next
            ' Two refusals are expected in all: one from the box earlier and one from the grid
            ' cell.
            Assert.Equal(2, h.Messages.Where(Function(m) m.StartsWith("Il Campo deve contenere una data")).Count())
            Assert.Equal("", CStr(h.Grid(0, iCol)))
        End Using
    End Sub

    <Fact>
    Public Sub SelectAll_Count_ErrorText_AndClear()
        If RunInChild() Then Return
        Using h As New ClientHarness(ClientHarness.Conf())
            LoadTwo(h)
            h.Click("cmdSelDesel_Click")
            Assert.All(h.Table.Rows.Cast(Of DataRow), Sub(r) Assert.True(CBool(r("Sel"))))
            ' iNumDocSel is the client's count of selected rows, kept beside the table's Sel
            ' column.
            Assert.Equal(2, h.GetValue(Of Integer)("iNumDocSel"))

            h.Table.Rows(0)("DescrizioneStato") = "Errore Trasferimento"
            h.Grid.Row = 0
            ' With the current cell in column 5, a double-click is expected to show the row's
            ' DescrizioneStato text as a message.
            h.Grid.Col = 5
            h.Click("GrdFiles_DoubleClick")
            Assert.Contains("Errore Trasferimento", h.Messages)

            h.Click("cmdPulisci_Click")
            Assert.Equal(0, h.Grid.RowCount)
        End Using
    End Sub

    <Fact>
    Public Sub Save_Reload_Filter_Restore_AndDelete()
        If RunInChild() Then Return
        Using h As New ClientHarness(ClientHarness.Conf())
            LoadTwo(h)
            SetRow(h, 0, "1", "01/02/2024", "F001")
            h.Click("cmdExport_Click")
            Assert.Contains("Esportazione terminata con successo", h.Messages)
            Assert.True(File.Exists(ClientHarness.Root & "TDocClientDB.xml"))

            ' Two rows with the same number, date and supplier are not saved.
            SetRow(h, 1, "1", "01/02/2024", "F001")
            h.Click("cmdExport_Click")
            Assert.Contains("Esistono documenti duplicati! Verificare e riprovare", h.Messages)
            Dim oSaved As New DataSet
            oSaved.ReadXml(ClientHarness.Root & "TDocClientDB.xml")
            ' The second export was refused, so the saved file still has the second row with an
            ' empty number.
            Assert.Equal("", CStr(oSaved.Tables(0).Select("NomeFile = '" & CStr(h.Table.Rows(1)("NomeFile")) & "'")(0)("N_-Documento")))

            h.Click("cmdPulisci_Click")
            ' After the grid is cleared, the list is read back from TDocClientDB.xml.
            h.Click("CmdCarica_Click")
            Assert.Equal(2, h.Grid.RowCount)

            h.Table.Rows(0)("Stato") = "-1"
            h.Table.Rows(0)("Sel") = "True"
            ' Filter 3 is expected to leave only the row just marked with Stato "-1". Restore then
            ' sets that row's Stato to "1".
            h.GetValue(Of ComboBox)("cbFiltri").SelectedIndex = 3
            ClientHarness.Pump()
            Assert.Equal(1, h.Grid.RowCount)
            h.Click("CmdRipristina_Click")
            Assert.Equal("1", CStr(h.Table.Rows(0)("Stato")))
            h.GetValue(Of ComboBox)("cbFiltri").SelectedIndex = 0

            ' The delete confirmation is answered Yes. The selected row is expected to leave both
            ' the table and the saved file.
            h.Answers.Enqueue(DialogResult.Yes)
            h.Click("cmdDelFiles_Click")
            Assert.Equal(1, h.Table.Rows.Count)
            oSaved = New DataSet
            oSaved.ReadXml(ClientHarness.Root & "TDocClientDB.xml")
            Assert.Equal(1, oSaved.Tables(0).Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub DeleteMenu_SentRows_TheHistory_AndAll()
        If RunInChild() Then Return
        Using h As New ClientHarness(ClientHarness.Conf())
            Dim sHistory As String = ClientHarness.Root & "DEMO/Trasferiti_Generale/Trasferiti_Generale.xml"
            Directory.CreateDirectory(Path.GetDirectoryName(sHistory))
            ' An empty history file under the company's folder gives the history deletions
            ' something to remove.
            File.WriteAllText(sHistory, "<StoricoDocumenti />")
            LoadTwo(h)
            ' Exporting first creates TDocClientDB.xml, which the delete-all step is expected to
            ' remove.
            h.Click("cmdExport_Click")
            ' Stato "2" together with Sel marks the row as sent and selected, which is the kind
            ' the first delete removes.
            h.Table.Rows(0)("Stato") = "2"
            h.Table.Rows(0)("Sel") = "True"
            h.Answers.Enqueue(DialogResult.Yes)
            h.Click("EliminaTrasf_Click")
            Assert.Equal(1, h.Table.Rows.Count)

            h.Answers.Enqueue(DialogResult.Yes)
            h.Click("Elimina_Storico_Click")
            Assert.False(File.Exists(sHistory))

            File.WriteAllText(sHistory, "<StoricoDocumenti />")
            h.Answers.Enqueue(DialogResult.Yes)
            h.Click("Elimina_all_Click")
            Assert.False(File.Exists(sHistory))
            Assert.False(File.Exists(ClientHarness.Root & "TDocClientDB.xml"))
        End Using
    End Sub

    <Fact>
    Public Sub Search_FindsTheRow_AndF8GoesToTheNext()
        If RunInChild() Then Return
        Using h As New ClientHarness(ClientHarness.Conf())
            ' c3.pdf is made before LoadTwo, so the folder load lists three rows.
            ClientHarness.MakePdf("c3.pdf")
            LoadTwo(h)
            For i As Integer = 0 To 2
                ' Numbers A0, X9 and A2. The search for "a" is expected to match rows 0 and 2
                ' only, so case is not matched.
                SetRow(h, i, If(i = 1, "X9", "A" & i), "", "")
            Next
            h.OnDialog = Sub(f)
                             Dim s As TDocClient.FrmSearch = CType(f, TDocClient.FrmSearch)
                             s.SelectedRowField = "N° Documento"
                             s.SrcTipo = "2"
                             s.SrcValue = "a"
                             f.DialogResult = DialogResult.OK
                         End Sub
            ' The search starts with row 1 current, yet row 0 is the first match expected, and F8
            ' then moves on to row 2.
            h.Grid.Row = 1
            h.Click("BtnSearch_Click")
            Assert.Equal(0, h.Grid.Row)
            h.Invoke("Main_KeyDown", h.Client, New KeyEventArgs(Keys.F8))
            Assert.Equal(2, h.Grid.Row)
        End Using
    End Sub

    <Fact>
    Public Sub Exit_ClosesWithNoList_StaysOpenOnDuplicates_AndTellsASaveThatFails()
        If RunInChild() Then Return
        Using h As New ClientHarness(ClientHarness.Conf())
            ' An empty saved list is written before the exit.
            File.WriteAllText(ClientHarness.Root & "TDocClientDB.xml", "<NewDataSet />")
            LoadTwo(h)
            SetRow(h, 0, "1", "01/02/2024", "F001")
            SetRow(h, 1, "1", "01/02/2024", "F001")
            h.Click("cmdEsci_Click")
            Assert.Contains("Esistono documenti duplicati! Verificare e riprovare", h.Messages)
            Assert.True(h.Client.Visible)

            ' With no list the window closes, and keeps the column widths for the next start.
            h.Grid.Splits(0).DisplayColumns("N° Documento").Width = 123
            ' Setting oTblDocument to Nothing leaves the form with no list, which is the case
            ' where exit closes without asking.
            h.SetValue("oTblDocument", Nothing)
            h.Click("cmdEsci_Click")
            ' The close may leave the form disposed or only hidden, and either counts as closed.
            Assert.True(h.Client.IsDisposed Or Not h.Client.Visible)
            Dim oXml As New XmlDocument
            oXml.Load(ClientHarness.Root & "TDocClientConf.xml")
            Assert.Equal("123", oXml.SelectSingleNode("TDocClient/Documento/Field[@FldLabel='N° Documento']/@FldWidth").Value)
        End Using

        ' Saving the list on closing fails (the file is a folder here): the user is told.
        Using h As New ClientHarness(ClientHarness.Conf())
            LoadTwo(h)
            ' A folder with the saved file's name makes the save on closing fail.
            Directory.CreateDirectory(ClientHarness.Root & "TDocClientDB.xml")
            Try
                h.Answers.Enqueue(DialogResult.Yes)
                h.Client.Close()
                ClientHarness.Pump()
                ' Two messages are expected, and the first begins with the warning about saving.
                Assert.Equal(2, h.Messages.Count)
                Assert.StartsWith("ATTENZIONE: Salvare", h.Messages(0))
            Finally
                ' The folder is removed before Dispose runs Clean, which deletes that name as a
                ' file.
                Directory.Delete(ClientHarness.Root & "TDocClientDB.xml")
            End Try
        End Using
    End Sub

End Class
