Imports System.Xml

''' <summary>
''' The jobs that reach the service, the value lists, the due dates and "Send To", against the
''' service at TURBODOC_URL on a database made by 004's create-db.sh (company DEMO, user admin).
''' </summary>
<Collection("TDocClient")>
Public Class ServiceJobTests

    ''' <summary>
    ''' Built the same way as ClientHarness.Conf's default, so the proxy and the client reach the
    ''' same service.
    ''' </summary>
    Private Shared ReadOnly Url As String = If(Environment.GetEnvironmentVariable("TURBODOC_URL"), "http://127.0.0.1:8088") & "/TurboDocService/Service.asmx"

    ''' <summary>The documents of DEMO, read back through the client's own proxy.</summary>
    Private Shared Function Documenti() As DataTable
        Dim sError As String = ""
        ' Queries DEMO's DOCUMENTI table through the client's own web-service proxy. sError is
        ' filled when no DataSet comes back, and becomes the assertion's message.
        Dim oDs As DataSet = New TDocClient.Cls_WS_Client(Url, "turbodoc", "turbodoc").WebService.ExecuteSqlQuery("WFLOWTDOC", "DEMO", "SELECT NumDoc, DataDoc, campokey1, NoteDoc, NomeFileImg FROM DOCUMENTI", sError)
        Assert.True(oDs IsNot Nothing, sError)
        Return oDs.Tables(0)
    End Function

    Private Shared Function Numero(ByVal sPrefix As String) As String
        ' Uses the ticks modulo 100000000 to make a number unlikely to repeat between runs, for
        ' example "T-12345678_1", since sent documents stay in the database.
        Return sPrefix & "-" & (DateTime.Now.Ticks Mod 100000000).ToString() & "_1"
    End Function

    Private Shared Function Send(ByVal h As ClientHarness, ByVal iRow As Integer) As DataRow
        Dim oRow As DataRow = h.Table.Rows(iRow)
        ' Only the given row is marked. iNumDocSel is set by hand to 1 because setting Sel in the
        ' table does not update the client's count.
        oRow("Sel") = "True"
        ' The transmit button is then clicked. The returned row is used to check Stato and
        ' DescrizioneStato.
        h.SetValue("iNumDocSel", 1)
        h.Click("cmdTrasmetti_Click")
        Return oRow
    End Function

    <Fact>
    Public Sub Configure_PicksUserCompanyAndType_AndSavesThePasswordEncrypted()
        If RunInChild() Then Return
        ' A first configuration: the program made TDocClientConf.xml itself.
        Dim sSocieta() As String = {}
        Using h As New ClientHarness()
            h.OnDialog = Sub(f)
                             ClientHarness.Part(Of Control)(f, "txtURLService").Text = Url
                             ClientHarness.Part(Of Control)(f, "txtUserService").Text = "turbodoc"
                             ClientHarness.Part(Of Control)(f, "txtPasswordService").Text = "turbodoc"
                             ClientHarness.Part(Of Control)(f, "txtPathDoc").Text = ClientHarness.Docs.TrimEnd("/"c)
                             ' The user and company lists are expected to be filled by the time
                             ' the dialog is answered, since the items are picked by value.
                             ClientHarness.Part(Of ComboBox)(f, "CboUtenti").SelectedItem = "ADMIN"
                             Dim oSoc As ComboBox = ClientHarness.Part(Of ComboBox)(f, "CboSoc")
                             sSocieta = oSoc.Items.Cast(Of String).ToArray()
                             oSoc.SelectedItem = "DEMO"
                             ClientHarness.Part(Of ComboBox)(f, "CboDocumenti").SelectedItem = "Fattura di Acquisto"
                             For Each sFlag As String In {"cbCC", "cbCM", "cbSC"}
                                 ClientHarness.Part(Of CheckBox)(f, sFlag).Checked = True
                             Next
                             ' The confirm click is posted with BeginInvoke, so it runs from the
                             ' dialog's message loop after the timer's tick handler has returned.
                             f.BeginInvoke(New Action(Sub() ClientHarness.CallOn(f, "cmdConferma_Click", f, EventArgs.Empty)))
                         End Sub
            ' Ctrl+Alt+F12 shows "Configura" where "Esci" stands, in front of it.
            h.Invoke("Main_KeyDown", h.Client, New KeyEventArgs(Keys.F12 Or Keys.Control Or Keys.Alt))
            Dim oConfigura As Button = h.GetValue(Of Button)("CmdConfigura")
            ' GetChildAtPoint returns the topmost child at a point inside the button, so
            ' "Configura" must lie in front of "Esci".
            Assert.Same(oConfigura, h.Client.GetChildAtPoint(oConfigura.Location + New Drawing.Size(5, 5)))
            h.Click("CmdConfigura_Click")
            ' DEMO is expected to be the only company offered.
            Assert.Equal({"DEMO"}, sSocieta)
            Assert.Contains("Impostazioni salvate correttamente.", h.Messages)
            Assert.True(CBool(ClientHarness.ModuleValue("ModConnectionTD", "bTurboDocIsConnected")))
            Dim oXml As New XmlDocument
            oXml.Load(ClientHarness.Root & "TDocClientConf.xml")
            Assert.Equal("DEMO", oXml.SelectSingleNode("TDocClient/Setting/Societa/@Value").Value)
            Assert.Equal("ADMIN", oXml.SelectSingleNode("TDocClient/Setting/Utente/@Value").Value)
            Assert.Equal("Fattura di Acquisto", oXml.SelectSingleNode("TDocClient/Documento/@TipoDocumento").Value)
            For Each sFlag As String In {"FlgCC", "FlgCM", "FlgSC"}
                Assert.Equal("True", oXml.SelectSingleNode("TDocClient/Setting/" & sFlag & "/@Value").Value)
            Next
            Dim sPwd As String = oXml.SelectSingleNode("TDocClient/Connection/PasswordService/@Value").Value
            Assert.NotEqual("turbodoc", sPwd)
            ' The stored password must differ from the plain one and decrypt back to it with the
            ' client's KEY_ENCRYPT.
            Assert.Equal("turbodoc", TDocClient.Cryptography.ClsCryptography.Decrypt(sPwd, CStr(ClientHarness.ModuleValue("ModConfig", "KEY_ENCRYPT"))))
        End Using
    End Sub

    <Fact>
    Public Sub Service_DownOrWrongPassword_IsRefused()
        If RunInChild() Then Return
        Using h As New ClientHarness(ClientHarness.Conf())
            Dim oCheck As Reflection.MethodInfo = GetType(TDocClient.Main).Assembly.GetType("TDocClient.ModConnectionTD").GetMethod("CheckService")
            ' Invoke writes the ByRef error text back into args(3), which is why an array is kept
            ' and read after the call.
            Dim args() As Object = {Url, "turbodoc", "sbagliata", ""}
            Assert.False(CBool(oCheck.Invoke(Nothing, args)))
            Assert.Contains("Autenticazione fallita", CStr(args(3)))
            ' A port where no service is expected to answer. The error then starts with the
            ' service prefix instead of the authentication message.
            args = New Object() {"http://127.0.0.1:9/TurboDocService/Service.asmx", "turbodoc", "turbodoc", ""}
            Assert.False(CBool(oCheck.Invoke(Nothing, args)))
            Assert.StartsWith("TurboDoc Service:", CStr(args(3)))
        End Using
    End Sub

    <Fact>
    Public Sub Send_ADocument_ReachesTheCompanyDatabase_AndIsFiledLocally()
        If RunInChild() Then Return
        Using h As New ClientHarness(ClientHarness.Conf())
            LocalJobTests.LoadTwo(h)
            Dim sNum As String = Numero("T")
            LocalJobTests.SetRow(h, 0, sNum, "01/02/2024", "F001")
            h.Table.Rows(0)("Note") = "nota"
            ' A due-dates value in the format the due-dates dialog produces. The service is
            ' expected to store it in NoteDoc after the note, joined by "||".
            h.Table.Rows(0)("Scadenziario") = "@SCRB28/02/2024100,00|"
            Dim sFile As String = CStr(h.Table.Rows(0)("NomeFile"))
            Dim oRow As DataRow = Send(h, 0)

            Assert.True(CStr(oRow("Stato")) = "2", CStr(oRow("DescrizioneStato")))
            Dim oDoc As DataRow = Documenti().Select("NumDoc = '" & sNum & "'").Single()
            Assert.Equal("F001", CStr(oDoc("campokey1")))
            Assert.Equal("nota||@SCRB28/02/2024100,00|", CStr(oDoc("NoteDoc")))
            Assert.Equal(sFile, CStr(oDoc("NomeFileImg")))
            ' After a successful send, the PDF is expected to leave Docs and appear once under
            ' DEMO/Trasferiti, in any subfolder.
            Assert.False(File.Exists(ClientHarness.Docs & sFile))
            Assert.Single(Directory.GetFiles(ClientHarness.Root & "DEMO/Trasferiti", sFile, SearchOption.AllDirectories))
            Assert.Contains(sNum, File.ReadAllText(ClientHarness.Root & "DEMO/Trasferiti_Generale/Trasferiti_Generale.xml"))
            Assert.Contains("Documento Trasferito", File.ReadAllText(ClientHarness.Root & "TDocClientDB.xml"))
            ' A second document sent in the same minute joins the same local catalog.
            Dim sNum2 As String = Numero("T")
            LocalJobTests.SetRow(h, 1, sNum2, "02/02/2024", "F001")
            Dim oRow2 As DataRow = Send(h, 1)
            Assert.True(CStr(oRow2("Stato")) = "2", CStr(oRow2("DescrizioneStato")) & String.Join("|", h.Messages))
            Assert.Contains(sNum2, File.ReadAllText(ClientHarness.Root & "DEMO/Trasferiti_Generale/Trasferiti_Generale.xml"))
            Dim lNomi As New List(Of String)
            ' Only the XML catalogs at the top of Trasferiti are read. Together they must list
            ' exactly the two sent files.
            For Each sXml As String In Directory.GetFiles(ClientHarness.Root & "DEMO/Trasferiti", "*.xml")
                Dim oLocal As New DataSet
                oLocal.ReadXml(sXml)
                lNomi.AddRange(oLocal.Tables(0).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("NomeFile"))))
            Next
            Assert.Equal({sFile, CStr(oRow2("NomeFile"))}.OrderBy(Function(s) s), lNomi.OrderBy(Function(s) s))

            ' The history view shows the sent document in the boxes, the title and the preview.
            h.GetValue(Of ComboBox)("cbFiltri").SelectedIndex = 4
            ClientHarness.Pump()
            Assert.Equal(sNum, h.FieldBox("N° Documento").Text)
            Assert.Equal("Dati Documento (" & sFile & ")", h.GetValue(Of GroupBox)("BoxDocument").Text)
            Assert.EndsWith(sFile, h.GetValue(Of PDFView.PDFViewer)("PdfViewer").FileName)
        End Using
    End Sub

    <Fact>
    Public Sub Send_MandatoryFieldEmpty_OrAlreadySent_LeavesTheRowInError()
        If RunInChild() Then Return
        Using h As New ClientHarness(ClientHarness.Conf())
            LocalJobTests.LoadTwo(h)
            ' Asked to go on with a mandatory field empty, and then after the service's refusal.
            h.Answers.Enqueue(DialogResult.Yes)
            h.Answers.Enqueue(DialogResult.Yes)
            Dim oRow As DataRow = Send(h, 0)
            Assert.Equal("-1", CStr(oRow("Stato")))
            Assert.Contains("obbligatorio", CStr(oRow("DescrizioneStato")))

            ' The same number (one with an apostrophe), date and supplier as a document already sent
            ' is not sent again.
            Dim sNum As String = Numero("D'")
            LocalJobTests.SetRow(h, 1, sNum, "01/02/2024", "F001")
            Assert.Equal("2", CStr(Send(h, 1)("Stato")))
            h.Invoke("LoadDocumentiPDF", ClientHarness.MakePdf("c3.pdf"))
            ' The row's index is looked up, because the order of rows after loading c3.pdf is not
            ' assumed.
            Dim iNew As Integer = h.Table.Rows.IndexOf(h.Table.Select("NomeFile = 'c3.pdf'")(0))
            LocalJobTests.SetRow(h, iNew, sNum, "01/02/2024", "F001")
            Assert.Equal("-1", CStr(Send(h, iNew)("Stato")))
            Assert.Contains("già stato storicizzato", File.ReadAllText(ClientHarness.Root & "LogTrasf.log"))
            ' The quote is doubled for the DataTable filter expression, and the database must
            ' still hold only one document with that number.
            Assert.Single(Documenti().Select("NumDoc = '" & sNum.Replace("'", "''") & "'"))
        End Using
    End Sub

    <Fact>
    Public Sub Normalize_RebuildsADamagedPdf_AndSendsASoundOneAsItIs()
        ' Runs in the host with no RunInChild, since it calls only a module function and opens no
        ' form. The overload is chosen by its parameter types, two of them ByRef.
        Dim oNorm As Reflection.MethodInfo = GetType(TDocClient.Main).Assembly.GetType("TDocClient.ModO2Solution").GetMethod("NormalizePDFDocument", {GetType(Stream), GetType(Byte()).MakeByRefType(), GetType(Boolean), GetType(String).MakeByRefType()})
        Dim oSound() As Byte = File.ReadAllBytes(ClientHarness.Here & "Immagine non  presente.pdf")
        ' The same file with its cross-reference offset moved: the reader has to rebuild the table.
        Dim sText As String = Text.Encoding.ASCII.GetString(oSound)
        ' Adds 9 for "startxref" and 1 for the line break after it, to reach the first digit of
        ' the offset.
        Dim iPos As Integer = sText.LastIndexOf("startxref") + 10
        Dim sOffset As String = sText.Substring(iPos).Split(ControlChars.Lf)(0)
        ' The offset is lowered by 7, for example "1234" becomes "1227", so it no longer points at
        ' the cross-reference table.
        Dim oDamaged() As Byte = Text.Encoding.ASCII.GetBytes(sText.Substring(0, iPos) & (CInt(sOffset) - 7) & sText.Substring(iPos + sOffset.Length))

        Dim args() As Object = {New MemoryStream(oSound), oSound, True, ""}
        Assert.True(CBool(oNorm.Invoke(Nothing, args)), CStr(args(3)))
        ' A sound file is expected back unchanged, as the same array.
        Assert.Same(oSound, args(1))
        args = New Object() {New MemoryStream(oDamaged), oDamaged, True, ""}
        Assert.True(CBool(oNorm.Invoke(Nothing, args)), CStr(args(3)))
        Dim oNew As O2S.Components.PDF4NET.PDFFile.PDFFile = O2S.Components.PDF4NET.PDFFile.PDFFile.FromStream(New MemoryStream(CType(args(1), Byte())))
        ' The rewritten bytes must open without repair and keep the single page.
        Assert.False(oNew.IsRepaired)
        Assert.Equal(1, oNew.PagesCount)
    End Sub

    <Fact>
    Public Sub SyncLists_SavesEachConfiguredListBesideTheProgram()
        If RunInChild() Then Return
        Using h As New ClientHarness(ClientHarness.Conf())
            ' The form is created but never shown. Its list is loaded and the sync is called
            ' directly, and the ByRef error comes back in args(0).
            Dim oSync As New TDocClient.FrmSyncData
            ClientHarness.CallOn(oSync, "LoadListDatiSync")
            Dim args() As Object = {""}
            Assert.True(CBool(ClientHarness.CallOn(oSync, "SyncDati", args)), CStr(args(0)))
            Dim oList As New DataSet
            oList.ReadXml(ClientHarness.Root & "LSTTMP2.xml")
            Assert.Contains(oList.Tables(0).Rows.Cast(Of DataRow), Function(r) CStr(r("Codice")) = "ACQ")
        End Using
    End Sub

    <Fact>
    Public Sub ValueList_FillsTheFieldAndItsChild_FromTheBoxOrTheGrid()
        If RunInChild() Then Return
        Using h As New ClientHarness(ClientHarness.Conf())
            ' A local value list named LSTTMP2 with one row, ACQ, written where the client reads
            ' its lists.
            Dim oList As New DataSet("LSTTMP2")
            oList.Tables.Add("LSTTMP2").Columns.AddRange({New DataColumn("Codice"), New DataColumn("Descrizione")})
            oList.Tables(0).Rows.Add("ACQ", "Acquisto merci")
            oList.WriteXml(ClientHarness.Root & "LSTTMP2.xml")
            LocalJobTests.LoadTwo(h)
            h.Grid.Row = 0
            Dim oBox As TextBox = h.FieldBox("Causale")
            h.Invoke("HandleTextBoxGotFocus", oBox, EventArgs.Empty)
            Assert.True(h.GetValue(Of Button)("CmdLst").Visible)
            h.Click("CmdLst_Click")
            Assert.True(h.GetValue(Of Panel)("BoxList").Visible)
            ' Taking the current list row is expected to fill Causale, its child field
            ' Descrizione-Causale and the box.
            h.Invoke("ImpostaValueList")
            Assert.Equal("ACQ", CStr(h.Table.Rows(0)("Causale")))
            Assert.Equal("Acquisto merci", CStr(h.Table.Rows(0)("Descrizione-Causale")))
            Assert.Equal("ACQ", oBox.Text)

            ' F5 on the grid's Causale column opens the list as well, and Escape in the list hides
            ' it.
            h.Grid.Col = CInt(oBox.Name.Substring(3))
            h.Invoke("GrdFiles_KeyDown", h.Grid, New KeyEventArgs(Keys.F5))
            Assert.True(h.GetValue(Of Panel)("BoxList").Visible)
            h.Invoke("GrdList_KeyDown", h.GetValue(Of Object)("GrdList"), New KeyEventArgs(Keys.Escape))
            Assert.False(h.GetValue(Of Panel)("BoxList").Visible)
        End Using
    End Sub

    <Fact>
    Public Sub DueDates_AreGenerated_AndWrittenToTheRowAndTheRegister()
        If RunInChild() Then Return
        Using h As New ClientHarness(ClientHarness.Conf())
            LocalJobTests.LoadTwo(h)
            LocalJobTests.SetRow(h, 0, "S1", "01/02/2024", "F001")
            h.Table.Rows(0)("Importo") = "100"
            h.Grid.Row = 0
            h.OnDialog = Sub(f)
                             ClientHarness.Part(Of TextBox)(f, "txtCC").Text = "ACQ"
                             ClientHarness.Part(Of ComboBox)(f, "cbTipoScad").SelectedItem = "RB"
                             ' 100 split over two due dates starting on 28/02/2024 gives
                             ' "RB28/02/202450,00" and "RB31/03/202450,00", after the cost centre
                             ' "ACQ" with three trailing spaces.
                             ClientHarness.Part(Of NumericUpDown)(f, "NumScads").Value = 2
                             ClientHarness.Part(Of TextBox)(f, "txtDataPrimaScad").Text = "28/02/2024"
                             ClientHarness.CallOn(f, "cmdGenera_Click", f, EventArgs.Empty)
                             f.BeginInvoke(New Action(Sub() ClientHarness.CallOn(f, "cmdConferma_Click", f, EventArgs.Empty)))
                         End Sub
            h.Invoke("ChiamaFormScadenziario")
            Dim sScad As String = CStr(h.Table.Rows(0)("Scadenziario"))
            Assert.Equal("@CCACQ   @SCRB28/02/202450,00|RB31/03/202450,00|", sScad)
            ' The new due dates are expected to be saved to TDocClientDB.xml as well.
            Assert.Contains(sScad, File.ReadAllText(ClientHarness.Root & "TDocClientDB.xml"))
        End Using
    End Sub

    <Fact>
    Public Sub DueDates_Off_TheCostCentreIsSavedAlone()
        If RunInChild() Then Return
        ' With FlgSC False, the dialog only takes the cost centre, and the row gets just that
        ' part.
        Using h As New ClientHarness(ClientHarness.Conf().Replace("<FlgSC Value=""True"" />", "<FlgSC Value=""False"" />"))
            LocalJobTests.LoadTwo(h)
            LocalJobTests.SetRow(h, 0, "S2", "01/02/2024", "F001")
            h.Grid.Row = 0
            h.OnDialog = Sub(f)
                             ClientHarness.Part(Of TextBox)(f, "txtCC").Text = "ACQ"
                             f.BeginInvoke(New Action(Sub() ClientHarness.CallOn(f, "cmdConferma_Click", f, EventArgs.Empty)))
                         End Sub
            h.Invoke("ChiamaFormScadenziario")
            Assert.Equal("@CCACQ   ", CStr(h.Table.Rows(0)("Scadenziario")))
        End Using
    End Sub

    <Fact>
    Public Sub SendTo_RegistersTheFiles_AndCopiesThemForTheCompany()
        If RunInChild() Then Return
        ClientHarness.Clean()
        File.WriteAllText(ClientHarness.Root & "TDocClientConf.xml", ClientHarness.Conf())
        ' Each path is quoted, since the client takes any argument as files for "Send To" mode.
        Dim sFiles As String = """" & ClientHarness.MakePdf("s1.pdf") & """ """ & ClientHarness.MakePdf("s2.pdf") & """"
        ' The real executable runs on its own, with no harness, so the closing message box is
        ' never answered.
        Dim oInfo As New ProcessStartInfo("mono", """" & ClientHarness.Root & "TDocClient.exe"" " & sFiles) With {.UseShellExecute = False}
        Dim oDb As New DataSet
        Using p As Process = Process.Start(oInfo)
            ' The program ends on its closing message; the files are there before it.
            For i As Integer = 1 To 600
                Threading.Thread.Sleep(100)
                If File.Exists(ClientHarness.Root & "DEMO/DocSendTo/s2.pdf") AndAlso File.Exists(ClientHarness.Root & "TDocClientDB.xml") Then Exit For
            Next
            Threading.Thread.Sleep(500)
            If Not p.HasExited Then p.Kill()
        End Using
        oDb.ReadXml(ClientHarness.Root & "TDocClientDB.xml")
        ' Both files are expected in the saved list, in the order given on the command line.
        Assert.Equal({"s1.pdf", "s2.pdf"}, oDb.Tables(0).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("NomeFile"))).ToArray())
        Assert.True(File.Exists(ClientHarness.Root & "DEMO/DocSendTo/s1.pdf"))
        ' Clean is called by hand, because no harness was disposed in this test.
        ClientHarness.Clean()
    End Sub

End Class
