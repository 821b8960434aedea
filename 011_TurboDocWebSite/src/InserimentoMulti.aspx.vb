Imports ClsTurboDocWeb
Imports ModUtility

''' <summary>
''' Page for collecting documents and then parking or completing them one at a time. ListaFile holds
''' one entry per document as text "ID||file name||path", and the hidden fields carry the open entry
''' between requests. HRowSel holds that entry's text and HIdRowSel holds its index. HFieldDel holds
''' an entry to drop on the next load.
''' </summary>
Public Class InserimentoMulti
    Inherits System.Web.UI.Page
#Region "Variabili"
    ''' <summary>
    ''' SelSoc and SelDoc are refilled from the session on every Page_Load. Page_Load runs before
    ''' the click handlers, so the handlers below can read them.
    ''' </summary>
    Dim SelDoc As String
    Dim SelSoc As String
    Dim IWCL As New ModGeneral.GenClass

    ''' <summary>
    ''' These prefixes start the IDs of the controls that CaricaGriglia builds for each row,
    ''' followed by the row index. Page_Load finds the clicked row by matching posted form keys
    ''' against them.
    ''' </summary>
    Const PrefixDel As String = "DEL_"
    Const PrefixChk As String = "CHK_"
    Const PrefixSel As String = "SEL_"
#End Region

#Region "Properties"

    ''' <summary>
    ''' Joins two session values with an underscore. For example, SocietaWeb "A" and
    ''' DocumentoSelezWeb "B" give "A_B".
    ''' </summary>
    Protected ReadOnly Property GetSoc() As Object
        Get
            Return IWCL.objSession.SocietaWeb & "_" & IWCL.objSession.DocumentoSelezWeb
        End Get
    End Property

    ''' <summary>
    ''' The grid is built in code on each request, so a load must end by rebuilding it. Skipped
    ''' records when a step has already rebuilt it, so the closing rebuild is not done twice. First,
    ''' entries that can no longer be used are dropped. Next, the clicked grid control is handled.
    ''' Finally, the grid is rebuilt.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, _
                            ByVal e As System.EventArgs) Handles MyBase.Load

        Dim Skipped As Boolean = False
        Dim cIndex As Integer
        Dim CompilaDoc As Boolean = False
        Dim rstDoc As DataSet = Nothing
        Dim RowSelEmpty As String = ""
        Dim Skip As Boolean = False
        Dim EmptyStr() As String = {}
        Dim RowSelString() As String = {}
        'Nessuna Sessione Attiva
        If Not IWCL.CheckSession Then
            Response.Redirect("SessionEnded.htm")
            Response.End()
            Exit Sub
        End If

        SelSoc = IWCL.objSession.SocietaWeb
        SelDoc = IWCL.objSession.DocumentoWeb

        ' The loop runs backwards so that removing an entry does not shift the indexes still to be
        ' visited. It ends after the first removal, so each request drops at most one entry.
        For cIndex = ListaFile.Items.Count - 1 To 0 Step -1
            EmptyStr = Split(ListaFile.Items(cIndex).Text, "||")
            Skip = False

            ' An uploaded entry whose temporary file is gone from disk is dropped. Database
            ' entries have no file, so they are exempt from this check.
            If Not ModUtility.FileExists(EmptyStr(2)) And Not Trim(EmptyStr(2)) = "DB_FILE" Then
                Skip = True
            End If

            ' HFieldDel is filled by CmdRefreshGriglia_Click and posted back with the next
            ' request. While it is set, a database entry causes the removal.
            If Trim(EmptyStr(2)) = "DB_FILE" And HFieldDel.Value <> "" Then
                Skip = True
            End If

            If Skip Then
                ' A pending HFieldDel removes the entry with that text, which need not be the
                ' entry at cIndex. The field is then cleared, so the same entry is not targeted
                ' again on a later load.
                If Trim(HFieldDel.Value) <> "" Then
                    ListaFile.Items.Remove(HFieldDel.Value)
                    HFieldDel.Value = ""
                Else
                    ListaFile.Items.Remove(ListaFile.Items(cIndex).Text)
                End If
                RowSelEmpty = ""

                ' After a removal, the first entry that is still selected becomes the open one.
                ' Its text and index go into the hidden fields, and the grid is rebuilt with that
                ' row highlighted.
                If ListaFile.Items.Count > 0 Then
                    If Not CompilaDoc Then
                        HRowSel.Value = ""
                        HIdRowSel.Value = ""

                        For iRowEmpty As Integer = 0 To ListaFile.Items.Count - 1
                            If ListaFile.Items(iRowEmpty).Selected Then
                                RowSelEmpty = ListaFile.Items(iRowEmpty).Text
                                HRowSel.Value = RowSelEmpty
                                HIdRowSel.Value = iRowEmpty
                                CaricaGriglia(, , iRowEmpty)
                                Exit For
                            End If
                        Next
                    End If
                End If

                ' RowSelEmpty is only filled where CaricaGriglia has also run, so setting Skipped
                ' below correctly avoids a second rebuild.
                If RowSelEmpty <> "" Then
                    RowSelString = Split(RowSelEmpty, "||", -1, CompareMethod.Text)

                    'Disabilito i comandi della lista
                    CmdParcSing.Enabled = False
                    CmdSelDesel.Enabled = False
                    CmdParcheggia.Enabled = False
                    GrdFile.Enabled = False
                    CmdTermina.Visible = True
                    PnlDocumeto.Visible = True
                    Frame.Visible = True

                    ' The string ID is compared to 0 numerically. An uploaded file carries ID "0"
                    ' and opens in Inserimento. A database entry such as "57||a.pdf||DB_FILE"
                    ' opens Variazione with IDDOC=57.
                    If RowSelString(0) > 0 Then
                        'Il file è da caricare
                        If IWCL.ObjClsTDoc.GetInfoDocumento(SelSoc, RowSelString(0), rstDoc, SelDoc) Then
                            Dim readerDocFile As DataTableReader

                            readerDocFile = rstDoc.CreateDataReader
                            While readerDocFile.Read
                                If (readerDocFile.Item("ID") = RowSelString(0)) Then
                                    Dim numColumn As Integer
                                    Dim values() As Object

                                    numColumn = readerDocFile.FieldCount
                                    ReDim values(numColumn)
                                    readerDocFile.GetValues(values)
                                    IWCL.objSession.RowSel = values
                                    ' Variazione finds the row's columns in the session's result set.
                                    IWCL.objSession.DataSetRicerca = rstDoc

                                    Frame.Attributes("src") = "Variazione.aspx?Soc=" & SelSoc & "&SelDoc=" & SelDoc & "&Variazione=1&IDDOC=" & RowSelString(0) & "&DocumentIsLocked=False&TipoVar=VM"

                                    Exit While
                                End If
                            End While
                        Else
                            IWCL.objSession.RowSel = Nothing
                            Frame.Attributes("src") = "Variazione.aspx?Soc=" & SelSoc & "&SelDoc=" & SelDoc & "&Variazione=1&IDDOC=" & RowSelString(0) & "&DocumentIsLocked=False&TipoVar=VM"
                        End If
                    Else
                        ' The whole entry text is URL-encoded into FileDoc, so Inserimento
                        ' receives the ID, the name and the temporary path together, with "||"
                        ' sent as %7C%7C.
                        Frame.Attributes("Src") = "Inserimento.aspx?Soc=" & SelSoc & "&SelDoc=" & SelDoc & "&TipoInsert=IM&FileDoc=" & Server.UrlEncode(RowSelEmpty)
                    End If

                    ' Both panels are refreshed explicitly so that the changed controls reach the
                    ' browser in the partial postback.
                    UpdatePanel.Update()
                    PnlDocumeto.Update()

                    Skipped = True
                    Exit For
                Else
                    ' No selected entry is left to open. The document panel is hidden, the frame
                    ' is blanked and the grid is unlocked.
                    CmdTermina.Visible = False
                    GrdFile.Enabled = True
                    PnlElabDoc.Visible = False
                    PnlDocumeto.Visible = False
                    Frame.Attributes("Src") = "ABOUT:BLANK"
                    UpdatePanel.Update()
                    Exit For
                End If
            End If
        Next

        If ListaFile.Items.Count > 0 Then

            ' The session's daily upload limit flag decides whether the three list commands work.
            ' When the limit is reached, the error page is shown in the frame instead.
            If IWCL.objSession.LimitUploadUser Then
                Frame.Attributes("Src") = "ErrorPage.aspx?Error=Limite upload giornaliero superato impossibile proseguire con la qualifica"
                CmdParcheggia.Enabled = False
                CmdParcSing.Enabled = False
                CmdSelDesel.Enabled = False
            Else
                CmdParcheggia.Enabled = True
                CmdParcSing.Enabled = True
                CmdSelDesel.Enabled = True
            End If

            ' An ImageButton posts its position as two keys, "ID.x" and "ID.y". Checking for the
            ' "x" ending and taking the text before the first dot gives the row index: for
            ' example, "DEL_3.x" gives "3". A plain Button posts only its own name, so SEL_ keys
            ' need no suffix check. Only the first matching key is handled.
            For Each keyStr In Page.Request.Form.AllKeys
                ' Unnamed form fields give a key of Nothing, and calling StartsWith on it would
                ' throw.
                If keyStr Is Nothing Then
                    Continue For
                End If

                If keyStr.StartsWith(PrefixDel) AndAlso keyStr.EndsWith("x") Then
                    Dim reqStr = keyStr.Replace(PrefixDel, "")
                    Dim iDel = reqStr.Split(".")(0)

                    ' Passing the index as sDel makes CaricaGriglia leave that row out, remove it
                    ' from ListaFile and delete its file.
                    CaricaGriglia(, iDel)
                    Skipped = True
                    Exit For
                ElseIf keyStr.StartsWith(PrefixChk) AndAlso keyStr.EndsWith("x") Then
                    Dim reqStr = keyStr.Replace(PrefixChk, "")
                    Dim iSel = reqStr.Split(".")(0)
                    ' Passing the index as sSel flips that row's selection while the grid is
                    ' rebuilt.
                    CaricaGriglia(iSel)
                    Skipped = True
                    Exit For
                ElseIf keyStr.StartsWith(PrefixSel) Then
                    Dim reqStr = keyStr.Replace(PrefixSel, "")

                    Dim iSel = reqStr.Split(".")(0)
                    ' The index is stored in the hidden field, so later loads keep highlighting
                    ' this row through the fallback below.
                    HIdRowSel.Value = iSel
                    CaricaGriglia(, , iSel)
                    Skipped = True
                    Exit For
                End If
            Next

            ' Fallback rebuild when no step above has rebuilt the grid. It keeps the stored
            ' highlight if there is one.
            If ListaFile.Items.Count > 0 And Not Skipped Then
                If HIdRowSel.Value <> "" Then
                    CaricaGriglia(, , HIdRowSel.Value)
                Else
                    CaricaGriglia()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Switches to upload mode. The list is emptied, and all list commands are shown and enabled.
    ''' CmdSelDesel's text is reset, because SelDesel reads that text as its state.
    ''' </summary>
    Protected Sub CmdCaricaDocumenti_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CmdCaricaDocumenti.Click
        PanelUpload.Visible = True
        PnlElabDoc.Visible = False
        ListaFile.Items.Clear()
        PnlDocumeto.Visible = False
        CmdParcheggia.Visible = True
        CmdParcheggia.Enabled = True
        CmdParcSing.Visible = True
        CmdParcSing.Enabled = True
        CmdSelDesel.Visible = True
        CmdSelDesel.Enabled = True
        CmdTermina.Visible = False
        CmdTermina.Enabled = True
        CmdSelDesel.Text = "Seleziona Tutto"
        LblMsg.Visible = False
    End Sub

    ''' <summary>
    ''' Fills the list from the database instead of from uploads, using the records found by the
    ''' search below. CmdParcheggia is hidden here, while single-document completion stays
    ''' available.
    ''' </summary>
    Protected Sub CmdCompilaDocumenti_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CmdCompilaDocumenti.Click
        Dim sFilter As String = ""
        Dim Filtro As New Collection
        Dim Strutture As Collection
        Dim rstDoc As DataSet = Nothing

        LblMsg.Visible = False

        PanelUpload.Visible = True
        PnlElabDoc.Visible = False
        ListaFile.Items.Clear()
        PnlDocumeto.Visible = False
        CmdParcheggia.Visible = False
        CmdParcSing.Visible = True
        CmdSelDesel.Visible = True
        CmdParcSing.Enabled = True
        CmdSelDesel.Enabled = True
        CmdTermina.Visible = False
        CmdTermina.Enabled = True
        CmdSelDesel.Text = "Seleziona Tutto"
        LblMsg.Visible = False
        GrdFile.Enabled = True

        Strutture = IWCL.ObjClsTDoc.LstDocumentiWeb
        ' The filter is keyed "K_" & SelDoc and takes StrutDoc from the matching entry of
        ' LstDocumentiWeb. A VB Collection throws when asked for a key it does not hold.
        Filtro.Add(Strutture.Item("K_" & SelDoc).StrutDoc, "K_" & SelDoc)

        Dim row

        ' Each record found becomes "ID||NomeFileImg||DB_FILE". If the search fails, the list
        ' stays empty, and CaricaGriglia then hides the panels.
        If IWCL.ObjClsTDoc.Ricerca(Filtro, "Parcheggiato Web da completare", SelDoc, IWCL.objSession.UserWebName, "", "", rstDoc, sFilter, "", "", 0) Then
            For Each row In rstDoc.Tables(0).Rows
                ListaFile.Items.Add(row("ID") & "||" & row("NomeFileImg") & "||" & "DB_FILE")
            Next
        End If

        CaricaGriglia()
    End Sub

    Public Sub FileUpload2_FileUploaded(ByVal sender As Object, ByVal args As CuteWebUI.UploaderEventArgs) Handles FileUpload2.FileUploaded
        Try
            ' The ID "0" marks a file that has no database record yet. Page_Load and
            ' ParcheggiaSingolo test this ID to choose between Inserimento and Variazione.
            ListaFile.Items.Add("0" & "||" & args.FileName & "||" & args.GetTempFilePath)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs once a batch of uploads ends. Every entry is cleared of selection, so no new file
    ''' starts out selected.
    ''' </summary>
    Private Sub FileUpload2_UploadCompleted(ByVal sender As Object, ByVal args() As CuteWebUI.UploaderEventArgs) Handles FileUpload2.UploadCompleted
        Dim i As Integer

        For i = 0 To ListaFile.Items.Count - 1
            ListaFile.Items(i).Selected = False
        Next

        CaricaGriglia()
    End Sub

    ''' <summary>
    ''' Rebuilds the header and file grid from ListaFile. All three arguments are row indexes held
    ''' as strings and compared with CStr(i), so an empty string matches no row. sSel flips one
    ''' row's selection, sDel drops one row and its file, and rowSel asks for one row to be
    ''' highlighted. Rows are emitted last entry first.
    ''' </summary>
    Private Sub CaricaGriglia(Optional ByVal sSel As String = "", _
                              Optional ByVal sDel As String = "", _
                              Optional ByVal rowSel As String = "")

        Dim oRow As New TableRow
        Dim oCel As New TableCell
        Dim oImg As New ImageButton
        Dim oCmd As New Button
        Dim i As Integer
        Dim tmp As Object
        Dim EmptyStr() As String = {}
        Dim DelFile As String = ""

        Try

            ' Both tables are cleared first, because one request can call this method several
            ' times.
            TblHeader.Rows.Clear()
            GrdFile.Rows.Clear()

            'Crea la testata
            oRow.CssClass = "Bottone"
            oCel = New TableCell
            oCel.HorizontalAlign = HorizontalAlign.Center
            oCel.Width = 25
            ' The first column holds the ID and is never shown.
            oCel.Visible = False
            oCel.Controls.Add( _
            New LiteralControl("<nobr><b>IDDocument</font>"))
            oRow.Cells.Add(oCel)
            oCel = Nothing

            oCel = New TableCell
            oCel.HorizontalAlign = HorizontalAlign.Center
            oCel.Width = 30
            oCel.Controls.Add( _
            New LiteralControl("<nobr><b>&nbsp;Sel.</font>"))
            oRow.Cells.Add(oCel)
            oCel = Nothing

            oCel = New TableCell
            oCel.HorizontalAlign = HorizontalAlign.Left
            oCel.Controls.Add( _
            New LiteralControl("<nobr><b>&nbsp;Documento</font>"))
            oRow.Cells.Add(oCel)
            oCel = Nothing

            oCel = New TableCell
            oCel.HorizontalAlign = HorizontalAlign.Center
            oCel.Width = 100
            oCel.Controls.Add( _
            New LiteralControl("<nobr><b>&nbsp;Rimuovi</font>"))
            oRow.Cells.Add(oCel)
            oCel = Nothing

            i = 0

            'aggiunge la testata
            TblHeader.Rows.Add(oRow)

            'Aggiunge le righe:
            For i = ListaFile.Items.Count - 1 To 0 Step -1
                tmp = ListaFile.Items(i)
                EmptyStr = Split(ListaFile.Items(i).Text, "||", -1, CompareMethod.Text)
                oRow = Nothing
                oRow = New TableRow
                oCel = Nothing
                'NON AGGIUNGE LA RIGA SE DA CANCELLARE
                oCel = New TableCell
                ' The row whose index equals sDel gets no cells and is not added to the grid.
                If CStr(i) <> sDel Then
                    oCel = New TableCell
                    oCel.HorizontalAlign = HorizontalAlign.Center
                    oCel.Width = 35
                    oCel.Visible = False
                    oCel.Controls.Add(New LiteralControl(EmptyStr(0)))
                    oRow.Cells.Add(oCel)
                    oCel = Nothing

                    oCel = New TableCell
                    oImg = New ImageButton
                    oImg.Height = 16
                    oImg.Width = 16
                    oImg.ImageAlign = ImageAlign.AbsMiddle

                    ' The checkbox image always mirrors the entry's Selected flag, and only the
                    ' sSel row flips. For example, with sSel "2" and entry 2 selected, that entry
                    ' is deselected and drawn with Chk.Ico.
                    If Not sSel = "" Then
                        If CStr(i) = sSel Then
                            If ListaFile.Items(i).Selected = True Then
                                oImg.ImageUrl = "Immagini/Chk.Ico"
                                oImg.ID = PrefixChk & i
                                ListaFile.Items(i).Selected = False
                            Else
                                oImg.ImageUrl = "Immagini/ChkTrue.Ico"
                                oImg.ID = PrefixChk & i
                                ListaFile.Items(i).Selected = True
                            End If
                        Else
                            If ListaFile.Items(i).Selected = False Then
                                oImg.ImageUrl = "Immagini/Chk.Ico"
                                oImg.ID = PrefixChk & i
                                ListaFile.Items(i).Selected = False
                            Else
                                oImg.ImageUrl = "Immagini/ChkTrue.Ico"
                                oImg.ID = PrefixChk & i
                                ListaFile.Items(i).Selected = True
                            End If
                        End If
                    Else
                        If ListaFile.Items(i).Selected = False Then
                            oImg.ImageUrl = "Immagini/Chk.Ico"
                            oImg.ID = PrefixChk & i
                            ListaFile.Items(i).Selected = False
                        Else
                            oImg.ImageUrl = "Immagini/ChkTrue.Ico"
                            oImg.ID = PrefixChk & i
                            ListaFile.Items(i).Selected = True
                        End If
                    End If

                    oImg.Visible = True
                    oCel.HorizontalAlign = HorizontalAlign.Center
                    oCel.Width = "30"
                    oCel.Height = "3"
                    oCel.Controls.Add(oImg)
                    oRow.Cells.Add(oCel)
                    oCel = Nothing

                    oCel = New TableCell
                    oCmd = New Button
                    ' A highlight needs both rowSel and HIdRowSel to be non-empty, and then a row
                    ' matching either one is highlighted. HRowSel is refreshed with that row's
                    ' text, so ParcheggiaSingolo can find it again.
                    If Not rowSel = "" And Not HIdRowSel.Value = "" Then
                        If rowSel = CStr(i) Or HIdRowSel.Value = CStr(i) Then
                            HRowSel.Value = ListaFile.Items(i).Text
                            oCmd.BackColor = System.Drawing.ColorTranslator.FromHtml("#5B77CC")
                            oCmd.ForeColor = System.Drawing.Color.White
                        Else
                            oCmd.BackColor = System.Drawing.ColorTranslator.FromHtml("#fff")
                        End If
                    Else
                        oCmd.BackColor = System.Drawing.ColorTranslator.FromHtml("#fff")
                    End If

                    ' The SEL_ ID makes a click on the file name come back to Page_Load as a SEL_
                    ' form key.
                    oCmd.ID = PrefixSel & i
                    oCmd.BorderStyle = BorderStyle.None
                    oCmd.Width = Unit.Percentage("100")
                    oCmd.Text = EmptyStr(1)

                    oCmd.Attributes("onmouseover") = "highlight(this, true);"
                    oCmd.Attributes("onmouseout") = "highlight(this, false);"

                    oCel.Controls.Add(oCmd)
                    oCel.HorizontalAlign = HorizontalAlign.Left
                    oRow.Cells.Add(oCel)
                    oCel = Nothing

                    oCel = New TableCell
                    oImg = New ImageButton
                    oImg.Height = 16
                    oImg.Width = 16
                    oImg.ImageAlign = ImageAlign.AbsMiddle
                    oImg.ToolTip = "Rimuovi Documento"
                    oImg.ImageUrl = "Immagini/Error.Ico"
                    ' The DEL_ ID is what Page_Load matches to remove this row.
                    oImg.ID = PrefixDel & i
                    oImg.Visible = True

                    oCel.HorizontalAlign = HorizontalAlign.Center
                    oCel.Width = "100"
                    oCel.Height = "3"
                    oCel.Controls.Add(oImg)
                    oRow.Cells.Add(oCel)

                    oRow.Attributes("onmouseover") = "highlight(this, true);"
                    oRow.Attributes("onmouseout") = "highlight(this, false);"

                    If Not rowSel = "" And Not HIdRowSel.Value = "" Then
                        If rowSel = CStr(i) Or HIdRowSel.Value = CStr(i) Then
                            HRowSel.Value = ListaFile.Items(i).Text
                            oRow.BackColor = System.Drawing.ColorTranslator.FromHtml("#5B77CC")
                            oRow.ForeColor = System.Drawing.Color.White
                        End If
                    End If

                    oRow.Height = 20
                    GrdFile.Rows.Add(oRow)
                Else
                    ' The path is kept so the file can be deleted after the loop. Removing the
                    ' entry during the backward loop leaves the lower indexes still to be visited
                    ' unchanged.
                    If CStr(i) = sDel Then
                        DelFile = EmptyStr(2)
                        ListaFile.Items.Remove(ListaFile.Items(i).Text)
                    End If
                End If
            Next
            ' The deletion is done only when a row was actually dropped, and only once, after the
            ' grid is complete.
            If Not sDel = "" And DelFile <> "" Then
                ModUtility.DeleteFile(DelFile)
            End If
        Catch ex As Exception
        Finally
            ' This runs even after an error, so panel visibility always follows whether the list
            ' still has entries.
            If ListaFile.Items.Count > 0 Then
                PnlElabDoc.Visible = True
                PanelUpload.Visible = False
                PanelHeaderTbl.Visible = True
                PnlMain.Visible = True
            Else
                PnlElabDoc.Visible = False
                PanelUpload.Visible = False
                PanelHeaderTbl.Visible = False
                PnlMain.Visible = False
            End If

            UpdatePanel.Update()
        End Try
    End Sub

    ''' <summary>
    ''' The button's own text holds the toggle state. "Seleziona Tutto" selects every entry and
    ''' switches the text. Any other text deselects every entry and switches it back.
    ''' </summary>
    Protected Sub SelDesel(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdSelDesel.Click
        Dim sel As Boolean = False
        Dim cIndex As Integer

        Try
            If CmdSelDesel.Text = "Seleziona Tutto" Then
                sel = True
                CmdSelDesel.Text = "Deseleziona Tutto"
            Else
                sel = False
                CmdSelDesel.Text = "Seleziona Tutto"
            End If
            For cIndex = 0 To ListaFile.Items.Count - 1
                ListaFile.Items(cIndex).Selected = sel
            Next

            CaricaGriglia()
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Parks every selected entry. For each one, the file is read into bytes, a record is created
    ''' in the web-parked state with empty field arrays, and the bytes are stored against that
    ''' record. When an entry succeeds, it leaves the list and its temporary file is deleted. The
    ''' Selezionati and Inseriti counts choose the closing message. For example, with 3 selected and
    ''' 2 inserted, the error text with the last Msg is added.
    ''' </summary>
    Protected Sub ParcheggiaTutto(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdParcheggia.Click
        Dim cIndex As Integer
        Dim Parcheggiato As Long
        Dim ImgFile() As Byte
        Dim Msg As String = ""
        Dim rowSplitted() As String = {}
        Dim rowFile As String
        Dim filePath As String
        Dim Selezionati As Integer = 0
        Dim Inseriti As Integer = 0

        Try

            ' The commands are disabled and shown as disabled before the slow work, so a second
            ' click cannot start another run.
            UpdateProgress1.Visible = True
            CmdParcheggia.Enabled = False
            CmdParcSing.Enabled = False
            CmdSelDesel.Enabled = False
            CmdTermina.Enabled = False
            UpdatePanel.Update()

            Dim oCampiVar(11) As String
            Dim oCampiVal(3) As String
            Dim oCampiVarSel(4) As String

            LblMsg.Text = ""

            ' The loop runs backwards because a successful entry is removed from ListaFile inside
            ' it.
            For cIndex = ListaFile.Items.Count - 1 To 0 Step -1
                If ListaFile.Items(cIndex).Selected = True Then
                    rowSplitted = Split(ListaFile.Items(cIndex).Text, "||", -1, CompareMethod.Text)
                    Selezionati += 1

                    ImgFile = Nothing

                    rowFile = rowSplitted(1)
                    filePath = rowSplitted(2)

                    ' The file is read first: a file that cannot be read makes no record.
                    CaricaImmagine(ImgFile, filePath)
                    ' Parcheggiato is reset for each entry, so an unreadable file is not uploaded
                    ' against the previous entry's record.
                    Parcheggiato = 0
                    If ImgFile IsNot Nothing Then
                        Parcheggiato = IWCL.ObjClsTDoc.Inserimento(SelDoc, StatoDocumento.DocumentoParcheggiatoWebInc, _
                                                          "", "", oCampiVar, _
                                                          oCampiVarSel, _
                                                          oCampiVal, Msg, False)
                    End If
                    If Parcheggiato > 0 Then
                        ' The entry is deselected once its record exists. If the upload then
                        ' fails, the entry stays in the list but unselected.
                        ListaFile.Items(cIndex).Selected = False
                        If IWCL.ObjClsTDoc.UploadFile(True, Parcheggiato, ImgFile, Msg, rowFile, SelSoc, False) Then
                            ' The file name is HTML-encoded because the label text is rendered as
                            ' HTML.
                            LblMsg.Text = LblMsg.Text & "Documento " & Server.HtmlEncode(rowFile) & " inserito. </br>"
                            ListaFile.Items.Remove(ListaFile.Items(cIndex).Text)
                            ModUtility.DeleteFile(filePath)
                            Inseriti += 1
                        Else
                            ' A record whose file was not stored is removed, so parking the file again makes no second one.
                            IWCL.ObjClsTDoc.EliminaDocumento(Parcheggiato)
                        End If
                    End If
                End If
            Next

            Frame.Attributes("Src") = "ABOUT:BLANK"
            If Selezionati = 0 Then
                LblMsg.Text = LblMsg.Text & "</br>Nessun documento selezionato."
            ElseIf Inseriti < Selezionati Then
                LblMsg.Text = LblMsg.Text & "</br>Riscontrato errore durante l'operazione di inserimento:" & Server.HtmlEncode(Msg)
            Else
                LblMsg.Text = LblMsg.Text & "</br>Documenti inseriti correttamente."
            End If

            ' The grid is rebuilt only while entries remain. Otherwise the list commands are
            ' hidden.
            If ListaFile.Items.Count <> 0 Then
                CaricaGriglia()
                CmdParcheggia.Visible = True
                CmdParcSing.Visible = True
                CmdSelDesel.Visible = True
            Else
                CmdParcheggia.Visible = False
                CmdParcSing.Visible = False
                CmdSelDesel.Visible = False
                CmdTermina.Visible = False
            End If
        Catch ex As Exception
            ' An exception replaces the whole message, including the lines for files already
            ' inserted.
            LblMsg.Text = "Riscontrato errore durante l'operazione di inserimento:" & Msg
        Finally
            UpdateProgress1.Visible = False

            If ListaFile.Items.Count > 0 Then
                Lbl1.Visible = True
                PnlMain.Visible = True
                PanelHeaderTbl.Visible = True
            Else
                Lbl1.Visible = False
                PnlMain.Visible = False
                PanelHeaderTbl.Visible = False
            End If

            ' The label is made visible only when there is something to say. It is not hidden
            ' here.
            If LblMsg.Text <> "" Then
                LblMsg.Visible = True
            End If
            UpdatePanel.Update()
        End Try
    End Sub

    ''' <summary>
    ''' Opens one entry in the frame. The entry whose text matches HRowSel, the current highlight,
    ''' is preferred. Otherwise the first selected entry is used, and it becomes the highlight. The
    ''' choice between Variazione and Inserimento follows the same ID rule as Page_Load.
    ''' </summary>
    Protected Sub ParcheggiaSingolo(ByVal sender As Object, ByVal e As EventArgs) Handles CmdParcSing.Click
        Dim iRowSel As Integer
        Dim rowSel As String = ""
        Dim IsRowSel As Boolean = False
        Dim EmptyStr() As String = {}
        Dim rstDoc As DataSet = Nothing

        Try
            If HRowSel.Value <> "" Then
                For i As Integer = 0 To ListaFile.Items.Count - 1
                    ' Matching is done by full text, so the stored highlight is found even if the
                    ' entry's index has changed since it was stored.
                    If ListaFile.Items(i).Text = HRowSel.Value Then
                        rowSel = ListaFile.Items(i).Text
                        IsRowSel = True
                        Exit For
                    End If
                Next
            End If

            If Not IsRowSel Then
                HRowSel.Value = ""

                For iRowSel = 0 To ListaFile.Items.Count - 1
                    If ListaFile.Items(iRowSel).Selected Then
                        rowSel = ListaFile.Items(iRowSel).Text
                        HRowSel.Value = rowSel
                        HIdRowSel.Value = iRowSel
                        CaricaGriglia(, , iRowSel)
                        Exit For
                    End If
                Next
            End If

            If rowSel <> "" Then
                CmdParcSing.Enabled = False
                CmdSelDesel.Enabled = False
                CmdParcheggia.Enabled = False
                GrdFile.Enabled = False
                CmdTermina.Visible = True
                PnlDocumeto.Visible = True

                EmptyStr = Split(rowSel, "||", -1, CompareMethod.Text)

                ' "0" means an uploaded file, so Inserimento is used. Any larger ID is an existing
                ' record, which opens in Variazione.
                If EmptyStr(0) > 0 Then
                    'Il file è da caricare
                    If IWCL.ObjClsTDoc.GetInfoDocumento(SelSoc, EmptyStr(0), rstDoc, SelDoc) Then
                        Dim readerDocFile As DataTableReader

                        readerDocFile = rstDoc.CreateDataReader
                        While readerDocFile.Read
                            If (readerDocFile.Item("ID") = EmptyStr(0)) Then
                                Dim numColumn As Integer
                                Dim values() As Object

                                numColumn = readerDocFile.FieldCount
                                ReDim values(numColumn)
                                readerDocFile.GetValues(values)
                                IWCL.objSession.RowSel = values
                                ' Variazione finds the row's columns in the session's result set.
                                IWCL.objSession.DataSetRicerca = rstDoc

                                Frame.Attributes("src") = "Variazione.aspx?Soc=" & SelSoc & "&SelDoc=" & SelDoc & "&Variazione=1&IDDOC=" & EmptyStr(0) & "&DocumentIsLocked=False&TipoVar=VM"

                                Exit While
                            End If
                        End While
                    Else
                        IWCL.objSession.RowSel = Nothing
                        Frame.Attributes("src") = "Variazione.aspx?Soc=" & SelSoc & "&SelDoc=" & SelDoc & "&Variazione=1&IDDOC=" & EmptyStr(0) & "&DocumentIsLocked=False&TipoVar=VM"
                    End If
                Else
                    Frame.Attributes("Src") = "Inserimento.aspx?Soc=" & SelSoc & "&SelDoc=" & SelDoc & "&TipoInsert=IM&FileDoc=" & Server.UrlEncode(rowSel)
                End If
            Else
                ' With nothing to open, the frame is blanked and the document panel is hidden.
                PnlElabDoc.Visible = True
                Frame.Attributes("Src") = "ABOUT:BLANK"
                PnlDocumeto.Visible = False
            End If

            UpdatePanel.Update()
            PnlDocumeto.Update()

        Catch ex As Exception
            ' On error, the commands are restored, but they stay disabled while the daily upload
            ' limit flag is set.
            CmdParcSing.Enabled = Not IWCL.objSession.LimitUploadUser
            CmdSelDesel.Enabled = Not IWCL.objSession.LimitUploadUser
            CmdParcheggia.Enabled = Not IWCL.objSession.LimitUploadUser
            GrdFile.Enabled = True
            CmdTermina.Visible = False
            LblMsg.Text = "Riscontrato errore durante l'apertura del documento."
            LblMsg.Visible = True
            UpdatePanel.Update()
        End Try
    End Sub

    ''' <summary>
    ''' Closes the open document. The commands are re-enabled and the frame is blanked. ListaFile
    ''' and the hidden fields are left as they are.
    ''' </summary>
    Protected Sub Termina(ByVal sender As Object, ByVal e As EventArgs) Handles CmdTermina.Click
        CmdParcSing.Enabled = True
        CmdSelDesel.Enabled = True
        CmdParcheggia.Enabled = True
        PnlElabDoc.Enabled = True
        GrdFile.Enabled = True
        CmdTermina.Visible = False
        Frame.Attributes("Src") = "ABOUT:BLANK"
        UpdatePanel.Update()
        PnlDocumeto.Update()
    End Sub

    ''' <summary>
    ''' HFieldDel is filled here, but the removal happens in Page_Load on the next request. This is
    ''' because Page_Load runs before this handler within the same request.
    ''' </summary>
    Protected Sub CmdRefreshGriglia_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CmdRefreshGriglia.Click
        Dim sel As Boolean = False
        Dim cIndex As Integer
        Dim EmptyStr() As String = {}

        Try
            HFieldDel.Value = ""

            ' The bound check keeps EmptyStr(2) from being read when HRowSel has fewer than three
            ' parts, as when it is empty.
            EmptyStr = Split(HRowSel.Value, "||")

            If UBound(EmptyStr) >= 2 AndAlso Trim(EmptyStr(2)) = "DB_FILE" Then
                For cIndex = ListaFile.Items.Count - 1 To 0 Step -1
                    ' When several entries share the text, the backward loop leaves the lowest
                    ' index's text in HFieldDel. The text is the same either way.
                    If ListaFile.Items(cIndex).Text = HRowSel.Value Then
                        HFieldDel.Value = ListaFile.Items(cIndex).Text
                    End If
                Next
            End If

            If ListaFile.Items.Count > 0 Then
                For cIndex = 0 To ListaFile.Items.Count - 1
                    If ListaFile.Items(cIndex).Selected = True Then
                        sel = True
                        Exit For
                    End If
                Next
                ' With no entry selected, the session's RefreshGrd flag is set, the document panel
                ' and frame are cleared, and the list commands are disabled.
                If Not sel Then
                    IWCL.objSession.RefreshGrd = True
                    PnlDocumeto.Visible = False
                    CmdParcSing.Enabled = False
                    CmdSelDesel.Enabled = False
                    CmdParcheggia.Enabled = False
                    PnlElabDoc.Enabled = False
                    CmdTermina.Visible = False
                    Frame.Attributes("Src") = "ABOUT:BLANK"
                Else
                    PnlDocumeto.Visible = True
                End If
                UpdatePanel.Update()
                PnlDocumeto.Update()
            Else
                LblMsg.Visible = True
                LblMsg.Text = "Documenti inseriti correttamente."
                PnlElabDoc.Visible = False
                Frame.Attributes("Src") = "ABOUT:BLANK"
                PnlDocumeto.Visible = False
                UpdatePanel.Update()
                PnlDocumeto.Update()
            End If

        Catch ex As Exception
        End Try
    End Sub


#End Region
End Class
