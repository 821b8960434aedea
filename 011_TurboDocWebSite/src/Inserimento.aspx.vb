Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Drawing
Partial Public Class Inserimento
    Inherits System.Web.UI.Page


    ''' <summary>
    ''' Key values for the insert call. CmdInserisci and CmdInsSend re-dimension it to indexes 0 to
    ''' 11 on each click. Each CAMPOKEY field goes to the index given by the rest of its label ID,
    ''' so CAMPOKEY3 lands in index 3. OGGETTO always takes index 10 and NOTEDOC index 11.
    ''' </summary>
    Private vVettKey() As String
    ''' <summary>
    ''' Additional data values, re-dimensioned to indexes 0 to 4 on each insert. They are filled
    ''' from fields whose label ID contains DATO, indexed by what remains of the ID once DATO is
    ''' removed.
    ''' </summary>
    Private vVettDatiAgg() As String
    ''' <summary>
    ''' List values, re-dimensioned to indexes 0 to 3 on each insert. They are filled from fields
    ''' whose label ID contains LISTA, indexed the same way as the other two arrays.
    ''' </summary>
    Private vVettList() As String
    ''' <summary>
    ''' Filled while the insert handlers read the form. Only NumDoc and DataDoc are passed to the
    ''' insert call. DataProt is stored already converted by GetSQLDate.
    ''' </summary>
    Private NumProt, DataProt, NumDoc, DataDoc As String
    ''' <summary>
    ''' ID returned by the insert call. A value above zero counts as success, and every later upload
    ''' of the main file and attachments is tied to it.
    ''' </summary>
    Private IdNewDoc As Integer
    ''' <summary>
    ''' Document definition taken from the session's document list in Page_Load. CaricaTab reads its
    ''' StrutDoc entries late-bound, one entry per field.
    ''' </summary>
    Private Doc
    Private tmpCol As Collection
    Private CollSoc As Collection
    Private CollStrutDoc As Collection
    ''' <summary>
    ''' Copied from the session on every request. CaricaTab only runs when both Soc and SelDoc are
    ''' non-empty.
    ''' </summary>
    Public Soc, SelDoc As String
    Public iIDDocument As Integer
    ''' <summary>
    ''' Raw FileDoc query value, which Page_Load splits on "||".
    ''' </summary>
    Public sFile As String
    Private OldFileName As String
    ''' <summary>
    ''' Text boxes built by CaricaTab. They share the counter used for the table rows, so slot n
    ''' lives in row n.
    ''' </summary>
    Private txt() As TextBox
    ''' <summary>
    ''' Set only in IM mode, and only when the file passed in the query string is found. The page
    ''' object is recreated on every request, so Page_Load must set it again before CmdInserisci
    ''' deletes that file.
    ''' </summary>
    Private sFileDoc As String
    ''' <summary>
    ''' The value "IM" comes from the query string and changes three things. The send button is
    ''' hidden. Missing mandatory fields no longer block the insert. The source file is deleted
    ''' after a successful insert.
    ''' </summary>
    Private sTipoInsert As String = ""
    ''' <summary>
    ''' Gives access to session state and the document services. A new instance is created with each
    ''' page object, so anything that must outlast a request is kept in its objSession.
    ''' </summary>
    Dim IWCL As New ModGeneral.GenClass
    Protected ReadOnly Property GetSoc()
        Get
            ' Joins the two session values with an underscore, so "A" and "B" give "A_B".
            GetSoc = IWCL.objSession.SocietaWeb & "_" & IWCL.objSession.DocumentoSelezWeb
        End Get
    End Property
    ''' <summary>
    ''' Runs on every request, postbacks included. The dynamic form is therefore rebuilt before the
    ''' click handlers, which run after Load, look up its controls.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim sArrFile(-1) As String
        If Not IWCL.CheckSession Then
            Response.Redirect("SessionEnded.htm")
            Response.End()
            Exit Sub
        End If

        Soc = IWCL.objSession.SocietaWeb
        SelDoc = IWCL.objSession.DocumentoWeb

        sFile = Request("FileDoc")
        sTipoInsert = Request("TipoInsert")

        ' Splits the FileDoc value on "||", ignoring case. The IM branch reads element 1 as the
        ' display name and element 2 as the file name, so it expects at least three parts. For
        ' example "x||Report||r.pdf" gives "Report" and "r.pdf".
        sArrFile = Split(sFile, "||", , CompareMethod.Text)

        ' The send button shows only outside IM mode, and only when the session's ConfSend flag is
        ' set.
        If sTipoInsert = "IM" Then
            CmdInsSend.Visible = False
        ElseIf Not IWCL.objSession.ConfSend Then

            CmdInsSend.Visible = False
        Else
            CmdInsSend.Visible = True
        End If


        ' On the first GET, clears the file state left in the session by an earlier visit. Without
        ' this, a previous document or attachment would be picked up by the next insert.
        If IsPostBack = False Then
            IWCL.objSession.OldFileName = ""
            IWCL.objSession.OldFileNameAllegato = ""
            IWCL.objSession.PhotoDoc = Nothing
            IWCL.objSession.PhotoTmp = Nothing
        End If

        ' When the user's daily upload flag is "1", both upload controls are disabled and a notice
        ' replaces the document label.
        If IWCL.objSession.LimitUploadUser = "1" Then
            FileUpload2.Enabled = False
            FileUpload1.Enabled = False
            LblDoc.Text = " Limite upload giornaliero raggiunto "
        End If
        If Soc <> "" And SelDoc <> "" Then
            'carica la struttura del docmento
            tmpCol = IWCL.ObjClsTDoc.LstDocumentiWeb
            ' The document structure is looked up in LstDocumentiWeb under the key "K_" followed
            ' by the selected document.
            Doc = tmpCol("K_" & SelDoc)


            ' The fields are rebuilt on every request with the same IDs. This lets posted values
            ' be restored into them and lets clicks on the "..." list buttons reach their handler.
            CaricaTab()

            If sTipoInsert = "IM" Then
                'SE E' STATO SELEZIONATO DALL'UTENTE IN VISUALIZZAZIONE
                'MEMORIZZA IL FILE NELLA SESSIONE
                If FileCaricato(sArrFile(2)) Then
                    sFileDoc = sArrFile(2)
                    LblDoc.Text = "Documento selezionato:" & sArrFile(1)
                    FramePrew.Attributes("Src") = "Preview.aspx?bParc=True&sNomeFile=" & sArrFile(2)
                    UpdatePreview.Update()
                    'Per Inserimento Immagine
                    IWCL.objSession.PhotoDoc = StreamFile(sArrFile(2))
                    IWCL.objSession.OldFileName = sArrFile(1)
                End If
            End If
        End If
        ' An attachment is added only when its name differs from the last one stored. A later
        ' postback that still carries the same file name therefore does not add it a second time.
        If FileUpload1.FileName <> "" And FileUpload1.FileName <> IWCL.objSession.OldFileNameAllegato Then
            IWCL.objSession.OldFileNameAllegato = FileUpload1.FileName
            CaricaAllegato()
        End If
        ' AndAlso means CaricaImmagine is only called for a new file name. If it returns False
        ' because the file is over the limit, the label, the view button and OldFileName stay
        ' unchanged, so the same name is tried again on the next postback.
        If FileUpload2.FileName <> "" And FileUpload2.FileName <> IWCL.objSession.OldFileName AndAlso CaricaImmagine(FileUpload2.FileName, FileUpload2.FileBytes, True, True) Then
            CmdVisDoc.Visible = True
            LblDoc.Text = "Documento selezionato:" & FileUpload2.FileName
            IWCL.objSession.OldFileName = FileUpload2.FileName

        End If
    End Sub
    ''' <summary>
    ''' Builds one table row per StrutDoc entry that has a label. Text-like types get a text box,
    ''' list codes also get a "..." button, and combo types get a drop-down. An optional NOTEDOC is
    ''' left out. Rows and controls share one counter, and the insert handlers rely on that
    ''' numbering.
    ''' </summary>
    Private Sub CaricaTab()
        'carica i campi per l'inserimento

        Dim myDoc
        Dim otbR As TableRow
        Dim otblC, oTCL As TableCell
        Dim otblT As TextBox, oTCH As TableCell
        Dim otblL As Label
        Dim Valore As String = ""
        Dim oddbC As DropDownList
        Dim IDTip As Object = 2
        Dim photo() As Byte = Nothing
        Dim sTipoDoc As String = ""
        Dim nTxt As Integer = 0
        Dim nBtn As Integer = 0
        Dim cmdList() As Button
        ' Clearing first means the second call, made from Pulisci, replaces the rows instead of
        ' appending to them.
        TableDoc.Rows.Clear()
        Try
            ' Any exception in the loop is swallowed by the outer Catch, which leaves the rows
            ' built so far in the table.
            For j As Integer = 0 To UBound(Doc.StrutDoc)
                'seleziona il tipo di campo
                If Doc.StrutDoc(j).LabelCampo <> "" Then
                    IDTip = Doc.StrutDoc(j).idTipoCampo
                    If IDTip = ClsTurboDocWeb.TipoCampoTDoc.Testo OrElse IDTip = ClsTurboDocWeb.TipoCampoTDoc.Data OrElse IDTip = ClsTurboDocWeb.TipoCampoTDoc.Numerico OrElse IDTip = ClsTurboDocWeb.TipoCampoTDoc.IntervalloNumeri OrElse _
                        IDTip = ClsTurboDocWeb.TipoCampoTDoc.IntervalloDate OrElse IDTip = ClsTurboDocWeb.TipoCampoTDoc.IntervalloCaratteri OrElse IDTip = ClsTurboDocWeb.TipoCampoTDoc.CodiceLista OrElse IDTip = ClsTurboDocWeb.TipoCampoTDoc.Null Then


                        ' The array is resized before the NOTEDOC check. When that field is
                        ' skipped, nTxt is not advanced, so the next field reuses the slot.
                        ReDim Preserve txt(nTxt)


                        otbR = New TableRow
                        otblC = New TableCell
                        oTCL = New TableCell
                        otblL = New Label
                        'se è un campo notedoc non obbligatorio
                        If UCase(Doc.StrutDoc(j).LabelCampo) = "NOTEDOC" And Not Doc.StrutDoc(j).Obbligatorio Then
                            'salta il ciclo
                            GoTo none
                        End If

                        'aggiunge una textbox
                        txt(nTxt) = New TextBox
                        Select Case UCase(Doc.StrutDoc(j).LabelCampo)

                            Case "NOTEDOC"
                                txt(nTxt).TextMode = TextBoxMode.MultiLine
                                txt(nTxt).Rows = 5

                            Case Else
                                txt(nTxt).TextMode = TextBoxMode.SingleLine

                        End Select
                        ' Sets both attribute spellings so the browser does not offer autocomplete
                        ' suggestions.
                        txt(nTxt).Attributes("AutoCompleteType") = "Disabled"
                        txt(nTxt).Attributes("autocomplete") = "off"
                        ' IDs take the form TXT_<field type>_<counter>, so a type 7 field in row 3
                        ' becomes "TXT_7_3". ValidateText reads the type from the second segment.
                        ' The insert handlers find row r by the suffix r. The list button and
                        ' ListClick build their own IDs from this one.
                        txt(nTxt).ID = "TXT_" & Doc.StrutDoc(j).idTipoCampo & "_" & nTxt
                        ' The tooltip is "Value_Parent" when a parent exists, otherwise
                        ' "Value_CampoDB". ListClick splits it at the first underscore: the left
                        ' part names the value and the right part is the key to match. When Value
                        ' is empty and there is no parent, no tooltip is set.
                        If Doc.StrutDoc(j).Parent <> "" Then
                            txt(nTxt).ToolTip = Doc.StrutDoc(j).Value & "_" & Doc.StrutDoc(j).Parent
                        Else
                            'imposta un tipToop con il nome del campo
                            If Doc.StrutDoc(j).Value <> "" Then
                                txt(nTxt).ToolTip = Doc.StrutDoc(j).Value & "_" & Doc.StrutDoc(j).CampoDB
                            End If
                        End If
                        txt(nTxt).Text = ""
                        'carica la label con il titolo
                        otblL.ID = Doc.StrutDoc(j).CampoDB
                        otblL.Text = Doc.StrutDoc(j).LabelCampo

                        'carica textbox e label
                        If UCase(Doc.StrutDoc(j).CampoDB) = "NUMPROT" Or UCase(Doc.StrutDoc(j).CampoDB) = "DATAPROT" Then
                            txt(nTxt).Visible = False
                            otblL.Visible = False
                        Else
                            'Se è obbligatorio setta la text in giallo
                            If Doc.StrutDoc(j).Obbligatorio = "True" Then
                                If UCase(Doc.StrutDoc(j).LabelCampo) <> "NOTEDOC" Then
                                    txt(nTxt).BackColor = ColorTranslator.FromHtml("#FFFFCC")
                                End If
                            End If
                        End If

                        ' Calls the page's client-side Validate function on blur, passing the form
                        ' name and the field's label text.
                        txt(nTxt).Attributes.Add("onblur", "return Validate(this,this.form.name,'" & otblL.Text & "');")


                        ' List-code fields get a key handler and a "..." button. The button ID is
                        ' "btn" plus the text box ID, and its tooltip holds the list ID. ListClick
                        ' reads both values back.
                        If Doc.StrutDoc(j).idTipoCampo = ClsTurboDocWeb.TipoCampoTDoc.CodiceLista Then
                            txt(nTxt).Attributes("onkeydown") = "javascript:return showKeyCode(event)"
                            oTCH = New TableCell

                            ReDim Preserve cmdList(nBtn)
                            cmdList(nBtn) = New Button
                            cmdList(nBtn).ID = "btn" & txt(nTxt).ID
                            cmdList(nBtn).Text = "..."
                            cmdList(nBtn).ToolTip = Doc.StrutDoc(j).idLista
                            ' The handler is attached again on every rebuild, so a postback from
                            ' this button reaches ListClick.
                            AddHandler cmdList(nBtn).Click, AddressOf ListClick

                            ' The label cell is added to the row before the input cell. That is
                            ' why the insert handlers can take Cells(0).Controls(0) as the label.
                            oTCL.Controls.Add(txt(nTxt))
                            otblC.Controls.Add(otblL)
                            otbR.Cells.Add(otblC)

                            oTCL.Controls.Add(cmdList(nBtn))
                            nBtn += 1
                        Else
                            oTCL.Controls.Add(txt(nTxt))
                            otblC.Controls.Add(otblL)
                            otbR.Cells.Add(otblC)
                        End If

                        otbR.Cells.Add(oTCL)
                        'carica la table con la textbox
                        TableDoc.Controls.Add(otbR)
                        ' The counter advances only after a row is added, which keeps each suffix
                        ' equal to its row index.
                        nTxt += 1
                    ElseIf IDTip = ClsTurboDocWeb.TipoCampoTDoc.Combo Then
                        'carica oggetto combo

                        Dim Campi() As String
                        Dim i As Integer
                        Dim tRC As TableRow
                        Dim tCC As TableCell
                        Dim tCT As TableCell
                        Dim lbl1 As Label

                        tRC = New TableRow
                        tCT = New TableCell
                        tCC = New TableCell
                        lbl1 = New Label


                        ' Options come from Value split on ";" with empty entries skipped, so
                        ' "A;;B;" yields the items A and B.
                        Campi = Split(Doc.StrutDoc(j).value, ";")

                        lbl1.ID = (Doc.StrutDoc(j).CampoDB)
                        lbl1.Text = Doc.StrutDoc(j).LabelCampo

                        tCT.Controls.Add(lbl1)
                        tRC.Cells.Add(tCT)

                        oddbC = New DropDownList
                        ' The combo shares the text box counter, so the insert handlers find it as
                        ' "Cbo_" followed by the row index.
                        oddbC.ID = "Cbo_" & nTxt
                        For i = 0 To UBound(Campi)
                            If Campi(i) <> "" Then
                                oddbC.Items.Add(Campi(i))
                            End If

                        Next
                        ' The insert handlers check only text boxes for missing values, so this
                        ' color has no effect on the mandatory check.
                        If Doc.StrutDoc(j).Obbligatorio = "True" Then
                            oddbC.BackColor = ColorTranslator.FromHtml("#FFFFCC")
                        End If
                        tCC.Controls.Add(oddbC)

                        tRC.Cells.Add(tCC)

                        TableDoc.Controls.Add(tRC)
                        nTxt += 1
                    End If


                End If
' Jump target for the skipped optional NOTEDOC field, placed just before Next so the loop
' continues.
none:           'salta i campi notedoc che non 
                'sono obbligatori

            Next
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Normalizes or clears a text box's value according to the type code in its ID, and leaves
    ''' blank values alone. Every error is swallowed, leaving the text as it was when the error
    ''' occurred.
    ''' </summary>
    Public Sub ValidateText(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim tF As TextBox
            Dim arrk() As String
            Dim arDate() As String
            tF = CType(TableDoc.FindControl(sender.id), TextBox)
            If Trim(tF.Text) = "" Then
                'esce dalla sub
                Exit Sub
            End If
            'estrae il tipo di campo di riferimento
            Dim f As String
            ' The second ID segment is the type code, so "TXT_2_5" gives "2", which is then
            ' matched against the numeric cases.
            arrk = tF.ID.Split("_")
            f = arrk(1)
            Select Case f
                Case 0
                    Exit Sub
                ' The date is reformatted through FormattaData, with DateTime.MinValue as the
                ' second argument.
                Case 1
                    'controllo data
                    tF.Text = FormattaData(tF.Text, DateTime.MinValue)
                    Exit Sub
                ' A value such as "12a" fails IsNumeric and is cleared.
                Case 2
                    'numerico (non permette immissione di time/caratteri/)
                    If IsNumeric(tF.Text) = False Then
                        tF.Text = ""
                        Exit Sub
                    End If
                ' A numeric range must contain a dash and have numeric parts on both sides.
                ' "10-20" is kept, while "10" or "a-20" is cleared. Only the first two parts are
                ' checked.
                Case 4
                    'range numerico
                    If InStr(1, tF.Text, "-", CompareMethod.Text) > 0 Then
                        arrk = tF.Text.Split("-")
                        If Not IsNumeric(arrk(0)) Or Not IsNumeric(arrk(1)) Then
                            tF.Text = ""
                            Exit Sub
                        End If
                    Else
                        tF.Text = ""
                    End If
                    Exit Sub
                ' Each half is reformatted separately. Both must then pass IsDate before they are
                ' joined again with a dash; otherwise the box is cleared.
                Case 5
                    'intervallo data
                    If InStr(1, tF.Text, "-", CompareMethod.Text) > 0 Then
                        arrk = tF.Text.Split("-")
                        arrk(0) = FormattaData(arrk(0), DateTime.MinValue)
                        arrk(1) = FormattaData(arrk(1), DateTime.MinValue)
                        If Not IsDate(arrk(0)) Or Not IsDate(arrk(1)) Then
                            tF.Text = ""
                            Exit Sub
                        Else
                            tF.Text = arrk(0) & "-" & arrk(1)
                            Exit Sub
                        End If
                    Else
                        tF.Text = ""
                        Exit Sub
                    End If
                ' A character range needs text on both sides of the dash, so "A-" and "-B" are
                ' cleared.
                Case 6
                    ' intervallo caretteri
                    If InStr(1, tF.Text, "-", CompareMethod.Text) > 0 Then
                        arrk = tF.Text.Split("-")
                        If arrk(0) = "" Or arrk(1) = "" Then
                            tF.Text = ""
                            Exit Sub
                        End If
                    Else
                        tF.Text = ""
                        Exit Sub
                    End If
                ' Codes 0 and 7 keep the text exactly as typed. Code 8 and any unlisted code fall
                ' through without changes.
                Case 7
                    'lista
                    Exit Sub
                Case 8
                    'null
            End Select
        Catch ex As Exception

        Finally

        End Try
    End Sub
    ''' <summary>
    ''' Reads every form row into the fields and arrays, then checks mandatory text boxes. It
    ''' inserts the document with a state of Inserito or DaModificare, uploads the main file and the
    ''' listed attachments under the new ID, and finally resets the form. Failures and missing
    ''' fields are reported by raising an error into the Catch block.
    ''' </summary>
    Protected Sub CmdInserisci_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdInserisci.Click
        Dim i As Integer
        Dim txt As TextBox = Nothing
        Dim Lbl As Label = Nothing
        Dim oddbC As DropDownList = Nothing
        Dim sCampo As String = ""
        Dim sMsg As String = ""
        Dim sRaise As String = ""
        Dim vData As Object = Nothing, tmpAllegato As Object
        Dim bCampoOK As Boolean = True
        Dim bCampoMancante As Boolean
        Dim Allegati As Collection
        Dim Photo() As Byte
        Dim NUMERO_RIPETIZIONE_MODULO As Integer = 0
        Dim iStatoDoc As Integer


        Try
            ' Resizing each time drops the values left by the previous click.
            ReDim vVettKey(11)
            ReDim vVettList(3)
            ReDim vVettDatiAgg(4)
            'carica i dati della struttura da inserire
            For r As Integer = 0 To TableDoc.Rows.Count - 1
                'ciclo per caricare tutte le possibili
                'text 9 x righe ripetibile
                For NUMERO_RIPETIZIONE_MODULO = -1 To 9

                    txt = CType(TableDoc.FindControl("TXT_" & NUMERO_RIPETIZIONE_MODULO & "_" & r), TextBox)
                    If txt Is Nothing Then oddbC = CType(TableDoc.FindControl("Cbo_" & r), DropDownList)
                    If txt Is Nothing = False Or NUMERO_RIPETIZIONE_MODULO = 9 Or oddbC Is Nothing = False Then
                        Exit For
                    End If


                Next

                If txt Is Nothing = False Or oddbC Is Nothing = False Then

                    If txt Is Nothing = False Then
                        bCampoMancante = False
                        ' A field counts as missing when it is empty and has the yellow mandatory
                        ' color. Any missing field makes the final state DaModificare.
                        If txt.Text = "" AndAlso txt.BackColor = ColorTranslator.FromHtml("#FFFFCC") Then
                            bCampoMancante = True
                            bCampoOK = False
                        End If
                    End If

                    Lbl = CType(TableDoc.Rows(r).Cells(0).Controls(0), Label)
                    sCampo = Lbl.Text
                    'Selezione proprieta textBox
                    If InStr(Lbl.ID, "NumProt", CompareMethod.Text) > 0 Then
                        NumProt = txt.Text
                    ElseIf InStr(UCase(Lbl.ID), "DATAPROT", CompareMethod.Text) > 0 Then
                        DataProt = GetSQLDate(txt.Text)
                    ElseIf InStr(UCase(Lbl.ID), "NUMDOC", CompareMethod.Text) > 0 Then
                        NumDoc = txt.Text
                    ElseIf InStr(UCase(Lbl.ID), "DATADOC", CompareMethod.Text) > 0 Then
                        DataDoc = txt.Text
                    ElseIf InStr(UCase(Lbl.ID), "CAMPOKEY", CompareMethod.Text) > 0 Then
                        Dim rp As String
                        rp = Replace(UCase(Lbl.ID), "CAMPOKEY", "")
                        If txt Is Nothing = True Then
                            vVettKey(rp) = oddbC.Text
                        Else
                            vVettKey(rp) = txt.Text
                        End If

                    ElseIf InStr(UCase(Lbl.ID), "DATO", CompareMethod.Text) > 0 Then
                        Dim rp As String
                        rp = Replace(UCase(Lbl.ID), "DATO", "")
                        vVettDatiAgg(rp) = txt.Text
                    ElseIf InStr(UCase(Lbl.ID), "LISTA", CompareMethod.Text) > 0 Then

                        Dim rp As String
                        rp = Replace(UCase(Lbl.ID), "LISTA", "")
                        vVettList(rp) = txt.Text
                    ElseIf InStr(UCase(Lbl.ID), "OGGETTO", CompareMethod.Text) > 0 Then
                        vVettKey(10) = txt.Text

                    ElseIf InStr(UCase(Lbl.ID), "NOTEDOC", CompareMethod.Text) > 0 Then
                        vVettKey(11) = txt.Text
                    End If
                    'aggiunge il campo obbligatorio mancante alla lista
                    If bCampoMancante And sCampo <> "" Then
                        ' Missing labels are joined with commas, so missing fields Alfa and Beta
                        ' give "Alfa,Beta".
                        sMsg = IIf(sMsg <> "", sMsg & ",", "") & sCampo
                    End If
                End If
            Next r

            ' Outside IM mode, missing fields stop the process here, before anything is inserted.
            ' The raised error jumps to Catch, which recognizes the warning prefix. In IM mode the
            ' insert goes ahead.
            If sTipoInsert <> "IM" Then
                If sMsg <> "" Then
                    sMsg = "Attenzione Campi obbligatori non completati" & " (Lista Campi: " & sMsg & ".)"

                    Err.Raise(1001, , )
                    Exit Sub
                End If
            End If
            If bCampoOK = True Then
                iStatoDoc = ClsTurboDocWeb.StatoDocumento.Inserito
            Else
                iStatoDoc = ClsTurboDocWeb.StatoDocumento.DaModificare
            End If

            ' sMsg is passed along with the collected values, including any list of missing fields
            ' built in IM mode.
            IdNewDoc = IWCL.ObjClsTDoc.Inserimento(IWCL.objSession.DocumentoWeb, iStatoDoc, NumDoc, DataDoc, vVettKey, vVettDatiAgg, vVettList, sMsg, False)


            If IdNewDoc > 0 Then
                HIdDoc.Value = IdNewDoc


                ' The main file is uploaded only when the session holds a byte array, and it is
                ' stored under OldFileName. The last argument is False for the main file and True
                ' for attachments.
                vData = IWCL.objSession.PhotoDoc
                If TypeOf vData Is Byte() Then
                    Photo = IWCL.objSession.PhotoDoc

                    If Photo Is Nothing = False Then
                        IWCL.ObjClsTDoc.UploadFile(True, IdNewDoc, Photo, sMsg, IWCL.objSession.OldFileName, IWCL.objSession.SocietaWeb, False)
                    End If
                End If
                Allegati = IWCL.objSession.Allegati
                If Allegati Is Nothing = False Then
                    ' The loop walks the visible list rather than the session collection, so
                    ' entries removed by RimuoviAllegato are not uploaded. Each item's text is the
                    ' collection key.
                    For i = 0 To ListAllegati.Items.Count - 1

                        tmpAllegato = Allegati(ListAllegati.Items(i).Text)
                        IWCL.ObjClsTDoc.UploadFile(True, IdNewDoc, tmpAllegato, sMsg, ListAllegati.Items(i).Text, IWCL.objSession.SocietaWeb, True)

                    Next
                End If

                'Commentare per aver il doc Senza Prews

                HIdDoc.Value = IdNewDoc
                ' Blanks the preview frame before Pulisci clears the rest of the session file
                ' state and rebuilds the empty form.
                FramePrew.Attributes("Src") = "ABOUT:BLANK"
                UpdatePreview.Update()
                'Rigenera List
                IWCL.objSession.Inserimento = True
                Pulisci()
                ' In IM mode, deletes the source file recorded by this request's Page_Load and
                ' asks the client to refresh its grid.
                If sTipoInsert = "IM" Then
                    DeleteFile(sFileDoc)
                    ScriptManager.RegisterStartupScript(Me.Page, Me.GetType(), "xxx", "RefreshGrd();", True)
                End If
                lblMessage.Text = ShowMsgBox("Inserimento Avvenuto Correttamente", Request.Browser.VBScript, MsgBoxStyle.Information)
                UpdateInserimento.Update()
            Else

                ' A returned ID of zero or less goes to Catch, which shows the generic error
                ' message followed by sMsg.
                Err.Raise(1001, , )
                Exit Sub
            End If


        Catch ex As Exception

            ' The prefix tells the mandatory-field warning apart from a failed insert.
            If InStr(1, sMsg, "Attenzione Campi obbligatori non completati", CompareMethod.Text) > 0 Then
                lblMessage.Text = ShowMsgBox(sMsg, Request.Browser.VBScript, MsgBoxStyle.Exclamation)
            Else
                lblMessage.Text = ShowMsgBox("Riscontrato errore durante l'inserimento:" & sMsg, Request.Browser.VBScript, MsgBoxStyle.Exclamation)
            End If
        End Try

    End Sub
    ''' <summary>
    ''' Clears the attachment list, the label, the preview, the hidden ID and every file value in
    ''' the session. It then rebuilds the table so all text boxes start empty. Errors are swallowed.
    ''' </summary>
    Private Sub Pulisci()

        Try
            FramePrew.Attributes("src") = ""
            ListAllegati.Items.Clear()
            LblDoc.Text = ""

            IWCL.objSession.Allegati = Nothing
            IWCL.objSession.PhotoDoc = Nothing
            IWCL.objSession.PhotoTmp = Nothing
            IWCL.objSession.OldFileName = ""
            IWCL.objSession.OldFileNameAllegato = ""

            HIdDoc.Value = ""
            CaricaTab()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>Returns False when the file is over the upload limit and was not taken.</summary>
    Public Function CaricaImmagine(ByVal sNomeFile As String, ByVal Photo() As Byte, Optional ByVal bDocumento As Boolean = False, Optional ByVal bVis As Boolean = True) As Boolean


        Dim sNote As String = ""
        Dim Img As System.Drawing.Image = Nothing
        Dim Information As Object = Nothing
        ' 3 × 1024 × 1024 bytes.
        Dim LimitLimitUpload As Long = 3145728

        Try
            ' An empty name returns True without storing anything or touching the preview.
            If sNomeFile <> "" Then
                Information = Photo
                ' Leaving before the result is assigned returns False. For example, a
                ' 4,000,000-byte file is not stored and the preview stays as it was. If Photo is
                ' Nothing, reading Length throws and the Catch also leaves the result False.
                If Photo.Length > LimitLimitUpload Then Exit Function
                If bVis Then FramePrew.Attributes("Src") = "Preview.aspx?sNomeFile=" & sNomeFile & "&bVisDoc=" & bDocumento
                ' Main-document bytes go to PhotoDoc, which the insert handlers upload. Previews
                ' of other files go to PhotoTmp.
                If bDocumento = True Then
                    IWCL.objSession.PhotoDoc = Photo

                Else
                    IWCL.objSession.PhotoTmp = Photo
                End If

                UpdatePreview.Update()

            End If
            CaricaImmagine = True

        Catch ex As Exception
            'gestione Errore
        End Try


    End Function
    ''' <summary>
    ''' Shows a newly chosen main document when one is present. Otherwise it previews again the
    ''' bytes already in PhotoDoc, using the current label text as the name. Errors are swallowed.
    ''' </summary>
    Public Sub VisualizzaDocumento()

        Try


            If FileUpload2.FileName <> "" And FileUpload2.FileName <> IWCL.objSession.OldFileName AndAlso CaricaImmagine(FileUpload2.FileName, FileUpload2.FileBytes, True, True) Then
                LblDoc.Text = "Documento selezionato:" & FileUpload2.FileName
                IWCL.objSession.OldFileName = FileUpload2.FileName
                Exit Sub
            End If

            Dim tmpPhoto() As Byte = IWCL.objSession.PhotoDoc

            If tmpPhoto Is Nothing = False Then
                CaricaImmagine(LblDoc.Text, CType(tmpPhoto, Byte()), True, True)
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Adds the chosen file to the session collection, keyed by its file name, and adds its name to
    ''' ListAllegati in the same step. The insert handlers later walk that list to fetch the bytes.
    ''' </summary>
    Public Sub CaricaAllegato()

        Dim Allegati As New Collection

        ' Reusing the session collection lets attachments build up across postbacks until Pulisci
        ' clears them.
        If IWCL.objSession.Allegati Is Nothing = False Then Allegati = IWCL.objSession.Allegati
        Try
            If FileUpload1.FileName <> "" Then
                ListAllegati.Items.Add(FileUpload1.FileName)
                Allegati.Add(FileUpload1.FileBytes, FileUpload1.FileName)
                CmdDel.Visible = True
                CmdVisAll.Visible = True
            End If

            IWCL.objSession.Allegati = Allegati

        Catch ex As Exception


        End Try

    End Sub
    ''' <summary>
    ''' Previews the selected attachment as a temporary file, so PhotoDoc is left untouched. With no
    ''' item selected, reading SelectedItem throws and the Catch ends the call.
    ''' </summary>
    Public Sub VisualizzaAllegato()

        Dim Allegati As New Collection
        Allegati = IWCL.objSession.Allegati
        Try
            Dim strKey As String = ListAllegati.SelectedItem.Text
            If strKey <> "" And Allegati Is Nothing = False Then
                Dim tmpAllegato = Allegati(strKey)
                If tmpAllegato Is Nothing = False Then
                    CaricaImmagine(strKey, CType(tmpAllegato, Byte()), False, True)
                    UpdatePreview.Update()
                End If
            End If
        Catch ex As Exception


        End Try
    End Sub
    ''' <summary>
    ''' Removes only the list entry; the bytes stay in the session collection, but uploads follow
    ''' the list, so they are not sent. The delete and view buttons hide once the list is empty.
    ''' </summary>
    Protected Sub RimuoviAllegato(ByVal sender As Object, ByVal e As EventArgs) Handles CmdDel.Click
        Try


            If ListAllegati.Items.Count > 0 Then
                ListAllegati.Items.Remove(ListAllegati.SelectedItem.Text)
                If ListAllegati.Items.Count = 0 Then
                    CmdDel.Visible = False
                    CmdVisAll.Visible = False
                End If
            End If
        Catch ex As Exception
            'gestione errore
        End Try
    End Sub
    ''' <summary>
    ''' Click handler for the view button. It applies the same new-file-first rule as the method
    ''' without arguments.
    ''' </summary>
    Protected Sub VisualizzaDocumento(ByVal sender As Object, ByVal e As EventArgs) Handles CmdVisDoc.Click
        Try


            If FileUpload2.FileName <> "" And FileUpload2.FileName <> IWCL.objSession.OldFileName AndAlso CaricaImmagine(FileUpload2.FileName, FileUpload2.FileBytes, True, True) Then
                LblDoc.Text = "Documento selezionato:" & FileUpload2.FileName
                IWCL.objSession.OldFileName = FileUpload2.FileName
                Exit Sub
            End If
            Dim tmpPhoto() As Byte = IWCL.objSession.PhotoDoc
            If tmpPhoto Is Nothing = False Then
                CaricaImmagine(LblDoc.Text, CType(tmpPhoto, Byte()), True, True)
            End If
        Catch ex As Exception
            'gestione errore
        End Try
    End Sub


    ''' <summary>
    ''' Gathers the form exactly as CmdInserisci does, but missing mandatory fields never block the
    ''' insert. They only set a fixed sMsg and the DaModificare state. After the uploads it records
    ''' the new ID in the session and redirects to ContSend.aspx instead of resetting the form.
    ''' </summary>
    Protected Sub CmdInsSend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdInsSend.Click

        Dim i As Integer
        Dim txt As TextBox = Nothing
        Dim Lbl As Label = Nothing
        Dim oddbC As DropDownList = Nothing
        Dim sCampo As String = ""
        Dim sMsg As String = ""
        Dim sRaise As String = ""
        Dim vData As Object = Nothing, tmpAllegato As Object
        Dim bCampoOK As Boolean = True
        Dim Allegati As Collection
        Dim Photo() As Byte
        Dim NUMERO_RIPETIZIONE_MODULO As Integer = 0
        Dim iStatoDoc As Integer


        Try
            ReDim vVettKey(11)
            ReDim vVettList(3)
            ReDim vVettDatiAgg(4)
            'carica i dati della struttura da inserire
            For r As Integer = 0 To TableDoc.Rows.Count - 1
                'ciclo per caricare tutte le possibili
                'text 9 x righe ripetibile
                For NUMERO_RIPETIZIONE_MODULO = -1 To 9

                    txt = CType(TableDoc.FindControl("TXT_" & NUMERO_RIPETIZIONE_MODULO & "_" & r), TextBox)
                    If txt Is Nothing Then oddbC = CType(TableDoc.FindControl("Cbo_" & r), DropDownList)
                    If txt Is Nothing = False Or NUMERO_RIPETIZIONE_MODULO = 9 Or oddbC Is Nothing = False Then
                        Exit For
                    End If

                Next


                If txt Is Nothing = False Or oddbC Is Nothing = False Then

                    If txt Is Nothing = False Then

                        If txt.Text = "" AndAlso txt.BackColor = ColorTranslator.FromHtml("#FFFFCC") Then
                            ' Only this fixed text is stored, so no list of field names is built.
                            sMsg = "Campi obbligatori non completati"

                            bCampoOK = False
                        End If
                    End If

                    Lbl = CType(TableDoc.Rows(r).Cells(0).Controls(0), Label)
                    'Selezione proprieta textBox
                    If InStr(Lbl.ID, "NumProt", CompareMethod.Text) > 0 Then
                        NumProt = txt.Text
                    ElseIf InStr(UCase(Lbl.ID), "DATAPROT", CompareMethod.Text) > 0 Then
                        DataProt = GetSQLDate(txt.Text)
                    ElseIf InStr(UCase(Lbl.ID), "NUMDOC", CompareMethod.Text) > 0 Then
                        NumDoc = txt.Text
                    ElseIf InStr(UCase(Lbl.ID), "DATADOC", CompareMethod.Text) > 0 Then
                        DataDoc = txt.Text
                    ElseIf InStr(UCase(Lbl.ID), "CAMPOKEY", CompareMethod.Text) > 0 Then
                        Dim rp As String
                        rp = Replace(UCase(Lbl.ID), "CAMPOKEY", "")
                        If txt Is Nothing = True Then
                            vVettKey(rp) = oddbC.Text
                        Else
                            vVettKey(rp) = txt.Text
                        End If

                    ElseIf InStr(UCase(Lbl.ID), "DATO", CompareMethod.Text) > 0 Then
                        Dim rp As String
                        rp = Replace(UCase(Lbl.ID), "DATO", "")
                        vVettDatiAgg(rp) = txt.Text
                    ElseIf InStr(UCase(Lbl.ID), "LISTA", CompareMethod.Text) > 0 Then

                        Dim rp As String
                        rp = Replace(UCase(Lbl.ID), "LISTA", "")
                        vVettList(rp) = txt.Text
                    ElseIf InStr(UCase(Lbl.ID), "OGGETTO", CompareMethod.Text) > 0 Then
                        vVettKey(10) = txt.Text

                    ElseIf InStr(UCase(Lbl.ID), "NOTEDOC", CompareMethod.Text) > 0 Then
                        vVettKey(11) = txt.Text
                    End If
                End If
            Next r

            If bCampoOK = True Then
                iStatoDoc = ClsTurboDocWeb.StatoDocumento.Inserito
            Else
                iStatoDoc = ClsTurboDocWeb.StatoDocumento.DaModificare
            End If

            IdNewDoc = IWCL.ObjClsTDoc.Inserimento(IWCL.objSession.DocumentoWeb, iStatoDoc, NumDoc, DataDoc, vVettKey, vVettDatiAgg, vVettList, sMsg, False)


            If IdNewDoc > 0 Then
                HIdDoc.Value = IdNewDoc


                vData = IWCL.objSession.PhotoDoc
                If TypeOf vData Is Byte() Then
                    Photo = IWCL.objSession.PhotoDoc

                    If Photo Is Nothing = False Then
                        IWCL.ObjClsTDoc.UploadFile(True, IdNewDoc, Photo, sMsg, IWCL.objSession.OldFileName, IWCL.objSession.SocietaWeb, False)
                    End If
                End If
                Allegati = IWCL.objSession.Allegati
                If Allegati Is Nothing = False Then
                    For i = 0 To ListAllegati.Items.Count - 1

                        tmpAllegato = Allegati(ListAllegati.Items(i).Text)
                        IWCL.ObjClsTDoc.UploadFile(True, IdNewDoc, tmpAllegato, sMsg, ListAllegati.Items(i).Text, IWCL.objSession.SocietaWeb, True)

                    Next
                End If

                HIdDoc.Value = IdNewDoc
                ' The new ID is kept in the session as IDDocDaSend before the redirect.
                IWCL.objSession.IDDocDaSend = IdNewDoc
                'Rigenera List
                IWCL.objSession.Inserimento = True
                Response.Redirect("ContSend.aspx")

            Else

                Err.Raise(1001, , )
                Exit Sub
            End If

        Catch ex As Exception

            ' The exact fixed text tells the missing-field case apart from an insert failure.
            If sMsg = "Campi obbligatori non completati" Then
                lblMessage.Text = ShowMsgBox(sMsg, Request.Browser.VBScript, MsgBoxStyle.Exclamation)
            Else
                lblMessage.Text = ShowMsgBox("Riscontrato errore durante l'inserimento:" & sMsg, Request.Browser.VBScript, MsgBoxStyle.Exclamation)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Opens the list popup for a "..." button. It builds the Ret parameter from "name||textboxID;"
    ''' pairs: first the clicked field, then every text box whose tooltip key matches the clicked
    ''' one. Errors are swallowed.
    ''' </summary>
    Public Sub ListClick(ByVal sender As Object, ByVal e As EventArgs)

        Try
            Dim i, j, Lookfor As Integer
            Dim sIdText, sList, sChiave, stmp As String
            Dim txtChiave As Object = Nothing, txtTMP As Object = Nothing
            sIdText = ""
            sList = ""
            Lookfor = 0
            sChiave = ""
            Dim arIDList() As String = sender.id.split("_")
            ' Removing "btn" from the button ID gives back the text box ID, so "btnTXT_7_3"
            ' becomes "TXT_7_3".
            sIdText = Replace(sender.id, "btn", "")
            txtTMP = TableDoc.FindControl(sIdText)
            sIdText = txtTMP.tooltip
            ' The tooltip "Cod_campokey2" gives "campokey2" after the first underscore, and "2"
            ' once "campokey" is removed.
            sChiave = Replace(Mid(sIdText, InStr(sIdText, "_", CompareMethod.Text) + 1), "campokey", "")
            ' With that tooltip, sList starts as "Cod||TXT_7_3;".
            sList = sList & Left(sIdText, InStr(sIdText, "_", CompareMethod.Text) - 1) & "||" & Replace(sender.id, "btn", "") & ";"
            'ciclo sulla tabella delle TextBOX
            For i = 1 To TableDoc.Rows.Count
                'ciclo sui controlli (contatore del numero di text per campo)
                For j = -1 To 9
                    txtChiave = TableDoc.FindControl("TXT_" & j & "_" & i)
                    'se il controllo esiste ed è diverso da nothing
                    If txtChiave Is Nothing = False Then
                        'legge il tooltip
                        sIdText = txtChiave.ToolTip
                        'estrazione della key
                        sIdText = Replace(Mid(sIdText, InStr(sIdText, "_", CompareMethod.Text) + 1), "° Chiave", "")
                        If sIdText = sChiave Then
                            If Left(txtChiave.ToolTip, InStr(txtChiave.ToolTip, "_", CompareMethod.Text) - 1) <> "" Then
                                sList = sList & Left(txtChiave.ToolTip, InStr(txtChiave.ToolTip, "_", CompareMethod.Text) - 1) & "||" & txtChiave.id & ";"
                            End If
                        End If
                    End If
                Next
            Next
            ' Registers two client scripts: one that positions the popup at the clicked field, and
            ' one that sets Enter-to-Tab handling on the form.
            ScriptManager.RegisterStartupScript(Me.Page, Me.GetType(), "xxx", " GetCordinates(" & Chr(34) & Replace(sender.id, "btn", "") & Chr(34) & ");", True)
            ScriptManager.RegisterStartupScript(Me.Page, Me.GetType(), "yyy", " EnterToTab.init(document.forms.FrmInserimento, false);", True)

            ' The button's tooltip holds the list ID set by CaricaTab, and it becomes the nLista
            ' parameter.
            Lookfor = sender.tooltip

            FrmList.Attributes("Src") = "List.aspx?nLista=" & Lookfor & "&Ret=" & sList
            UpdatePanelList.Update()
            PopUpList.Show()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' The popup's Load runs before postback events. On a request where a "..." button is clicked,
    ''' ListClick's URL therefore replaces this default one.
    ''' </summary>
    Private Sub PopUpList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles PopUpList.Load
        FrmList.Attributes("Src") = "List.aspx?Tipo=C"
    End Sub

    ''' <summary>
    ''' Closes the list popup on the server side.
    ''' </summary>
    Protected Sub Button3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button3.Click
        PopUpList.Hide()
    End Sub

End Class
