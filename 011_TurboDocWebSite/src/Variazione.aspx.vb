Imports TurboDocWeb
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Partial Public Class Variazione
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Key field values sent to Variazione. The save handlers resize it to indices 0..11 and fill
    ''' the numbered slots from CampoKey labels. Slot 10 holds OGGETTO and slot 11 holds NOTEDOC.
    ''' </summary>
    Private vVettKey() As String
    ''' <summary>
    ''' Extra data values at indices 0..4. The index is the digits left in a label ID after the word
    ''' DATO is removed.
    ''' </summary>
    Private vVettDatiAgg() As String
    ''' <summary>
    ''' List field values at indices 0..3, filled from labels containing LISTA in the same way.
    ''' </summary>
    Private vVettList() As String

    ''' <summary>
    ''' Header values that the save handlers pick out of the table before calling Variazione.
    ''' </summary>
    Private NumProt As String
    Private DataProt As String
    Private NumDoc As String
    Private DataDoc As String
    ''' <summary>
    ''' Id returned by Variazione. A positive value means the save worked, and it is then used for
    ''' the uploads that follow.
    ''' </summary>
    Private IdNewDoc As Integer
    ''' <summary>
    ''' Late-bound document definition taken from LstDocumentiWeb under the key "K_" plus SelDoc.
    ''' Its StrutDoc array decides which rows CaricaTab builds.
    ''' </summary>
    Private Doc As Object
    Private tmpCol As Collection
    Private CollSoc As Collection
    Private CollStrutDoc As Collection

    Public IdDocVar As String
    Public Soc As String
    Public SelDoc As String

    Private IdNumVaria As Integer
    Private OldFileName As String
    ''' <summary>
    ''' Text boxes created by CaricaTab. The array grows by one per row, so the index equals the row
    ''' counter used in the control IDs.
    ''' </summary>
    Private txt() As TextBox
    ''' <summary>
    ''' Request value TipoVar. "VM" hides the send button and lets a save go through with empty
    ''' mandatory fields, with the document stored in the incomplete state.
    ''' </summary>
    Private sTipoVar As String
    ''' <summary>
    ''' Splits a notes value into the visible notes and the hidden part kept in HFStrScad. It also
    ''' separates each name from its control ID in the return string that ListClick builds.
    ''' </summary>
    Private Const SCAD_SEPARATOR As String = "||"
    ''' <summary>
    ''' Gives access to the session state (objSession) and to the document service (ObjClsTDoc) used
    ''' throughout the page.
    ''' </summary>
    Private iWCl As New GenClass

    ''' <summary>
    ''' Company and selected document joined by an underscore, so company "S1" and document "D2"
    ''' give "S1_D2".
    ''' </summary>
    Protected ReadOnly Property GetSoc()
        Get
            Return iWCl.objSession.SocietaWeb & "_" & iWCl.objSession.DocumentoSelezWeb
        End Get
    End Property

    ''' <summary>
    ''' The rows are rebuilt on every request, postbacks included. Dynamically added controls must
    ''' exist again with the same IDs before ASP.NET can restore their posted values and raise the
    ''' list button clicks.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim DocIsLocked As Boolean

        ' An expired session sends the user to a static page and ends the response, so nothing
        ' below runs without session data.
        If Not iWCl.CheckSession() Then
            Response.Redirect("SessionEnded.htm")
            Response.End()
            Exit Sub
        End If
        Soc = iWCl.objSession.SocietaWeb
        SelDoc = Request("SelDoc")
        DocIsLocked = Request("DocumentIsLocked")

        sTipoVar = Request("TipoVar")
        ' CaricaTab needs both the company and the document type. Without them the table stays
        ' empty and the save handlers find no rows to collect.
        If Soc <> "" And SelDoc <> "" Then
            tmpCol = iWCl.ObjClsTDoc.LstDocumentiWeb
            Doc = tmpCol.Item("K_" & SelDoc)
            CaricaTab()
        End If
        ' Upload controls are disabled once the daily limit is reached. The label then shows the
        ' notice instead of a file name, so the save handlers take the name from the session.
        If iWCl.objSession.LimitUploadUser Then
            FileUpload2.Enabled = False
            FileUpload1.Enabled = False
            LblDoc.Text = " Limite upload giornaliero raggiunto "
        End If
        ' Send is always hidden in VM mode; otherwise it follows the ConfSend session setting.
        If sTipoVar = "VM" Then
            CmdInsSend.Visible = False
        Else
            If Not iWCl.objSession.ConfSend Then
                CmdInsSend.Visible = False
            Else
                CmdInsSend.Visible = True
            End If
        End If

        ' Comparing with the last attachment name kept in session stops the same posted file from
        ' being added again on later postbacks.
        If FileUpload1.FileName <> "" And FileUpload1.FileName <> iWCl.objSession.OldFileNameAllegato Then
            iWCl.objSession.OldFileNameAllegato = FileUpload1.FileName
            CaricaAllegato()
        End If

        ' And binds tighter than AndAlso, so CaricaImmagine runs only when a new file name is
        ' posted. When it returns False for an oversized file, the label and the stored name stay
        ' as they were.
        If FileUpload2.FileName <> "" And FileUpload2.FileName <> iWCl.objSession.OldFileName AndAlso CaricaImmagine(FileUpload2.FileName, FileUpload2.FileBytes, True) Then
            CmdVisDoc.Visible = True
            LblDoc.Text = "Documento selezionato:" & Server.HtmlEncode(FileUpload2.FileName)
            iWCl.objSession.OldFileName = FileUpload2.FileName
        End If

        ' Checked last, so a locked document loses save, send and attachment upload whatever the
        ' earlier steps set.
        If DocIsLocked Then
            CmdInsSend.Visible = False
            CmdVaria.Visible = False
            FileUpload1.Visible = False
        End If

    End Sub
    ''' <summary>
    ''' Maps a column name to its position in the search result reader. An unknown name makes
    ''' GetOrdinal throw, and the fallback column 5 is used, the same as CaricaTab's starting value.
    ''' </summary>
    Private Function GetPositionInGrd(ByRef DataRed As Object, ByVal sNomeCampo As String) As Integer
        Try
            Return DataRed.GetOrdinal(sNomeCampo)
        Catch ex As Exception
            Return 5
        End Try

    End Function

    ''' <summary>
    ''' Builds one table row per labelled field of Doc.StrutDoc, with a label in the first cell and
    ''' a text box or drop-down in the second, filled from the selected search row. The row counter
    ''' a ends every control ID ("TXT_&lt;type&gt;_&lt;a&gt;", "Cbo_&lt;a&gt;") and equals the row
    ''' index, which is how the save handlers find each control.
    ''' </summary>
    Private Sub CaricaTab()
        Dim ddlList As DropDownList
        Dim i, a As Integer
        Dim str As String = ""
        Dim Nriga As Integer = 2
        Dim posColStatoDoc As Integer = 5
        Dim a1() As Button
        Dim Data As Object = Nothing
        Dim Schema() As Byte = Nothing
        Dim NomeFile As String = ""
        Dim TmpSet As DataSet = Nothing
        Dim TmpReader As Object = Nothing
        Dim Cell1, Cell2 As TableCell
        Dim Lbl As Label
        Dim myTr As TableRow
        Dim CellCmp1, CellCmp2 As TableCell
        Dim LblScad As Label
        Dim myTrScad As TableRow
        Dim vArray() As String
        Dim StrScad As String = ""
        Dim strLine As String = ""
        Dim j As Integer
        Dim hid As HiddenField
        Dim pos As Integer
        Dim bAddHid As Boolean

        ' Values come from the session row selected in the search grid. The dataset reader serves
        ' only to look up column positions by name.
        If iWCl.objSession.RowSelcted <= 0 Then
            Data = iWCl.objSession.RowSel
            TmpSet = iWCl.objSession.DataSetRicerca
            TmpReader = TmpSet.CreateDataReader()
            ' Called on every load, but it reads attachments only on the first one.
            CaricaAllegati(Request("IDDOC"))

            ' On the first load the stored document is fetched and previewed. On postbacks the
            ' session copy and HIdDoc already hold it.
            If Not IsPostBack Then

                iWCl.ObjClsTDoc.GetDocumentDB(Request("IDDOC"), Schema, NomeFile, iWCl.objSession.SocietaWeb, "", False, 0)
                CaricaImmagine(NomeFile, Schema, True)
                ' Stored again here because CaricaImmagine does not keep a file over its size
                ' limit, so the fetched document still reaches the session for the save.
                iWCl.objSession.PhotoDoc = Schema
                UpdatePreview.Update()
                LblDoc.Text = Server.HtmlEncode(NomeFile)
                ' Kept for the save: under the daily upload limit the label shows the notice instead.
                iWCl.objSession.NomeFile = NomeFile
                ' HIdDoc carries the document id across postbacks and is the id passed to
                ' Variazione.
                HIdDoc.Value = Request("IDDOC")
            End If
        Else

        End If
        a = 0
        j = 0
        hid = New HiddenField
        hid.ID = "PB"
        hid.Value = "1"
        bAddHid = False
        Try

            ' A hidden field with ID "PB" and value 1 is added to the update panel on each load,
            ' before any rows are built.
            UpdateInserimento.ContentTemplateContainer.Controls.Add(hid)
            'Controllo la struttura del documento, dovrò permettere l'inserimento  per tutti i tipi definiti 
            'solo se non si tratta di una riga vuota....
            For i = 0 To UBound(Doc.StrutDoc)
                If Doc.StrutDoc(i).LabelCampo <> "" Then

                    ' Finds the column of this field in the search result. For example, a field
                    ' whose CampoDB is the third column gives index 2, and Data(2) fills its
                    ' control.
                    posColStatoDoc = GetPositionInGrd(TmpReader, Doc.StrutDoc(i).CampoDB)

                    '2)Calcolo se il campo è obbligatorio
                    If UCase(Doc.StrutDoc(i).LabelCampo) = "NOTEDOC" And Not Doc.StrutDoc(i).Obbligatorio Then
                        Continue For
                    End If


                    '3)Se ha solo il valore di stringa attivo il controllo dati altrimenti solo il function  e nel caso di Callculator lo includiamo  
                    Select Case Doc.StrutDoc(i).idTipoCampo
                        ' All these types share a text box. The type code becomes part of the
                        ' control ID so that ValidateText can read it back.
                        Case ClsTurboDocWeb.TipoCampoTDoc.Testo, _
                            ClsTurboDocWeb.TipoCampoTDoc.Data, _
                            ClsTurboDocWeb.TipoCampoTDoc.Numerico, _
                            ClsTurboDocWeb.TipoCampoTDoc.IntervalloNumeri, _
                            ClsTurboDocWeb.TipoCampoTDoc.IntervalloDate, _
                            ClsTurboDocWeb.TipoCampoTDoc.IntervalloCaratteri, _
                            ClsTurboDocWeb.TipoCampoTDoc.CodiceLista, _
                            ClsTurboDocWeb.TipoCampoTDoc.Null

                            ReDim Preserve txt(a)
                            myTr = New TableRow
                            Cell1 = New TableCell
                            Cell2 = New TableCell
                            Lbl = New Label

                            txt(a) = New TextBox
                            txt(a).ID = "TXT_" & Doc.StrutDoc(i).idTipoCampo & "_" & a

                            ' Only the notes field is multi-line. bAddHid marks it so that its
                            ' value is split below instead of copied.
                            If UCase(Doc.StrutDoc(i).LabelCampo) = "NOTEDOC" Then

                                txt(a).TextMode = TextBoxMode.MultiLine

                                txt(a).Rows = 5
                                bAddHid = True
                            Else
                                txt(a).TextMode = TextBoxMode.SingleLine
                            End If

                            ' The tooltip is Value plus "_" plus Parent, or else Value plus "_"
                            ' plus CampoDB. ListClick reads the part before the first underscore
                            ' as the return name and the part after it as the key group.
                            If Doc.StrutDoc(i).Parent <> "" Then
                                txt(a).ToolTip = Doc.StrutDoc(i).Value & "_" & Doc.StrutDoc(i).Parent
                            Else

                                If Doc.StrutDoc(i).Value <> "" Then
                                    txt(a).ToolTip = Doc.StrutDoc(i).Value & "_" & Doc.StrutDoc(i).CampoDB
                                End If
                            End If

                            If bAddHid Then
                                bAddHid = False

                                ' A stored notes value such as "abc||def" shows "abc" in the box
                                ' and keeps "def" in HFStrScad, so the save handlers can join the
                                ' two again.
                                SeparaScadenziario(AnalizzaTesto(Data(posColStatoDoc)), StrScad, strLine, False)
                                HFStrScad.Value = strLine
                                txt(a).Text = StrScad


                            Else
                                If Data(posColStatoDoc) Is DBNull.Value Then
                                    txt(a).Text = ""
                                Else
                                    txt(a).Text = AnalizzaTesto(Data(posColStatoDoc))
                                End If
                            End If





                            ' Protocol number and date are shown but cannot be edited.
                            If UCase(Doc.StrutDoc(i).CampoDB) = "NUMPROT" Or UCase(Doc.StrutDoc(i).CampoDB) = "DATAPROT" Then
                                txt(a).Enabled = False
                            Else
                                ' The pale yellow background is the mandatory marker the save
                                ' handlers read back: they compare BackColor to decide whether an
                                ' empty box blocks the save.
                                If Doc.StrutDoc(i).Obbligatorio = "True" Then
                                    If UCase(Doc.StrutDoc(i).LabelCampo) <> "NOTEDOC" Then

                                        txt(a).BackColor = System.Drawing.ColorTranslator.FromHtml("#FFFFCC")
                                    End If
                                End If
                            End If
                            ' An archived state hides the save button, so such a document can be
                            ' viewed but not varied.
                            If UCase(Doc.StrutDoc(i).CampoDB) = "STATODOC" Then
                                If Data(posColStatoDoc) = ClsTurboDocWeb.StatoDocumento.DocumentoArchiviatoKing Then
                                    CmdVaria.Visible = False
                                End If
                            End If
                            ' Client-side check when the box loses focus, given the form name and
                            ' the field label.
                            txt(a).Attributes.Add("onblur", "return Validate(this,this.form.name,'" & Doc.StrutDoc(i).LabelCampo & "');")
                            Cell2.Controls.Add(txt(a))
                            ' List-coded fields get a "..." button. Its ID is "btn" plus the text
                            ' box ID and its tooltip is the list number; ListClick relies on both
                            ' to find the box and open the list.
                            If Doc.StrutDoc(i).idTipoCampo = ClsTurboDocWeb.TipoCampoTDoc.CodiceLista Then
                                Dim CellBtnGrid As TableCell
                                CellBtnGrid = New TableCell

                                ReDim Preserve a1(j)
                                a1(j) = New Button
                                a1(j).ID = "btn" & txt(a).ID
                                a1(j).Text = "..."
                                a1(j).ToolTip = Doc.StrutDoc(i).idLista


                                ' The handler must be attached on every load, since the button is
                                ' recreated each time.
                                AddHandler a1(j).Click, AddressOf Me.ListClick
                                txt(a).Attributes("onkeydown") = "javascript:return showKeyCode(event)"

                                ' The label ID is the database column name. The save handlers
                                ' match parts of it to decide where the value goes.
                                Lbl.ID = Doc.StrutDoc(i).CampoDB
                                Lbl.Text = Doc.StrutDoc(i).LabelCampo

                                Cell1.Controls.Add(Lbl)
                                myTr.Cells.Add(Cell1)
                                Cell2.Controls.Add(a1(j))
                                j = j + 1
                            Else
                                Lbl.ID = Doc.StrutDoc(i).CampoDB
                                Lbl.Text = Doc.StrutDoc(i).LabelCampo
                                Cell1.Controls.Add(Lbl)
                                myTr.Cells.Add(Cell1)
                            End If

                            myTr.Cells.Add(Cell2)
                            TableDoc.Controls.Add(myTr)
                            a = a + 1
                        ' Combo fields get a drop-down whose options come from the field's Value
                        ' split on semicolons, with empty entries skipped. For example, "A;B;;C"
                        ' gives three options.
                        Case ClsTurboDocWeb.TipoCampoTDoc.Combo

                            myTrScad = New TableRow
                            CellCmp1 = New TableCell
                            CellCmp2 = New TableCell
                            LblScad = New Label
                            vArray = Split(Doc.StrutDoc(i).value, ";")
                            LblScad.ID = Doc.StrutDoc(i).CampoDB
                            LblScad.Text = Doc.StrutDoc(i).LabelCampo
                            CellCmp1.Controls.Add(LblScad)
                            myTrScad.Cells.Add(CellCmp1)
                            ddlList = New DropDownList
                            ' Uses the row counter alone, so the save handlers can find it as
                            ' "Cbo_" plus the row index when that row has no text box.
                            ddlList.ID = "Cbo_" & a
                            For pos = 0 To UBound(vArray, 1)
                                If vArray(pos) <> "" Then
                                    ddlList.Items.Add(vArray(pos))
                                End If
                            Next
                            ' The stored value selects the option with exactly the same text. If
                            ' none matches, no option is marked and the list shows its first
                            ' entry.
                            If Not Data(posColStatoDoc) Is DBNull.Value Then
                                For pos = 0 To ddlList.Items.Count - 1
                                    If ddlList.Items(pos).Text = Data(posColStatoDoc) Then
                                        ddlList.Items(pos).Selected = True
                                        Exit For
                                    End If
                                Next

                            End If

                            If Doc.StrutDoc(i).Obbligatorio = "True" Then
                                ddlList.BackColor = System.Drawing.ColorTranslator.FromHtml("#FFFFCC")
                            End If

                            CellCmp2.Controls.Add(ddlList)
                            myTrScad.Cells.Add(CellCmp2)
                            TableDoc.Controls.Add(myTrScad)
                            a = a + 1
                    End Select
                End If
            Next
        Catch ex As Exception
            ' Any failure stops the build silently and leaves the rows created so far.
            Exit Sub
        Finally

            TmpSet = Nothing

            TmpReader = Nothing

        End Try
    End Sub

    ''' <summary>
    ''' Checks a text box by the type code taken from its ID: for "TXT_4_3" the code is 4. Code 1 is
    ''' reformatted as a date and code 2 must be numeric. Code 4 needs two numeric parts around a
    ''' dash, and code 5 has both ends of a dash pair reformatted as dates. A value that fails its
    ''' check is cleared.
    ''' </summary>
    Public Sub ValidateText(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim idC As TextBox
        Dim tx() As String
        Try
            idC = CType(TableDoc.FindControl(sender.id), TextBox)
            tx = idC.ID.Split("_")
            Select Case tx(1)
                Case 1
                    idC.Text = FormattaData(idC.Text, DateTime.MinValue)

                Case 2
                    If Not IsNumeric(idC.Text) Then
                        idC.Text = ""
                    End If
                Case 4
                    ' For example, "10-20" is kept, while "10-x" or a value with no dash is
                    ' cleared.
                    If InStr(1, idC.Text, "-", vbTextCompare) > 0 Then
                        tx = idC.Text.Split("-")
                        If Not IsNumeric(tx(0)) Or Not IsNumeric(tx(1)) Then
                            idC.Text = ""

                        End If
                    Else
                        idC.Text = ""
                    End If
                Case 5
                    If InStr(1, idC.Text, "-", vbTextCompare) > 0 Then
                        tx = idC.Text.Split("-")
                        ' Each end goes through FormattaData before IsDate, and the box is
                        ' rewritten with the formatted ends.
                        tx(0) = FormattaData(tx(0), DateTime.MinValue)
                        tx(1) = FormattaData(tx(1), DateTime.MinValue)

                        If Not IsDate(tx(0)) Or Not IsDate(tx(1)) Then
                            idC.Text = ""
                            Exit Sub
                        Else
                            idC.Text = tx(0) & "-" & tx(1)
                        End If

                    Else
                        idC.Text = ""
                    End If

                Case 6
                    If InStr(1, idC.Text, "-", vbTextCompare) > 0 Then
                        If tx(0) = "" Or tx(1) = "" Then
                            idC.Text = ""
                        End If

                    Else
                        idC.Text = ""

                    End If

                Case 7

                Case 8

            End Select

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Collects every row's value into the header fields and the three arrays, and stops on an
    ''' empty mandatory field unless in VM mode. It then calls Variazione and, on success, uploads
    ''' the main file and each attachment against the returned id.
    ''' </summary>
    Protected Sub CmdVaria_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdVaria.Click
        Dim Righe As Integer
        Dim txtTmp As TextBox = Nothing
        Dim ddlList As DropDownList = Nothing
        Dim LblTmp As Label = Nothing
        Dim vettAllegati As Collection
        Dim idAllegato As Object
        Dim sError As String = ""
        Dim Schema() As Byte
        Dim j As Integer
        Dim ChiaveLogica As String = ""
        Dim bri As Boolean = True
        Dim strNomeFile As String
        Try
            ' The arrays are rebuilt on each click because the page object and its fields last
            ' only for one request.
            ReDim vVettKey(11)
            ReDim vVettList(3)
            ReDim vVettDatiAgg(4)


            ' Row index Righe is the same counter CaricaTab put at the end of each control ID.
            For Righe = 0 To TableDoc.Rows.Count - 1
                j = -1

                ' Tries "TXT_<code>_<row>" for codes -1 through 9. Each miss also checks
                ' "Cbo_<row>", so a drop-down row ends the search at once.
                Do
                    txtTmp = CType(TableDoc.FindControl("TXT_" & j & "_" & Righe), TextBox)
                    If txtTmp Is Nothing Then
                        ddlList = CType(TableDoc.FindControl("Cbo_" & Righe), DropDownList)
                    End If
                    If Not txtTmp Is Nothing Or j = 9 Or Not ddlList Is Nothing Then
                        Exit Do
                    Else
                        j = j + 1
                    End If
                Loop While j <= 9

                If Not txtTmp Is Nothing Or Not ddlList Is Nothing Then
                    If Not txtTmp Is Nothing Then
                        If txtTmp.Text = "" Then
                            ' The yellow background set by CaricaTab marks the field as mandatory.
                            If txtTmp.BackColor = System.Drawing.ColorTranslator.FromHtml("#FFFFCC") Then
                                ' In VM mode the save still goes ahead. bri becomes False, and the
                                ' document is stored with DocumentoParcheggiatoWebInc instead of
                                ' DocumentoParcheggiatoWeb.
                                If sTipoVar = "VM" Then
                                    bri = False

                                Else

                                    sError = "Campi obbligatori non completati"
                                    ' Err.Raise jumps to the Catch block, which shows sError as a
                                    ' warning.
                                    Err.Raise(1001)
                                    Exit Sub
                                End If
                            End If
                        End If
                    End If
                    ' The first control of the first cell is the label whose ID is the CampoDB
                    ' name.
                    LblTmp = CType(TableDoc.Rows(Righe).Cells(0).Controls(0), Label)
                    ' Branch order matters because the first name found inside the label ID wins.
                    If InStr(LblTmp.ID, "NumProt", vbTextCompare) > 0 Then
                        NumProt = txtTmp.Text
                    ElseIf InStr(UCase(LblTmp.ID), "DATAPROT", vbTextCompare) > 0 Then
                        DataProt = txtTmp.Text
                    ElseIf InStr(UCase(LblTmp.ID), "NUMDOC", vbTextCompare) > 0 Then
                        NumDoc = txtTmp.Text
                    ElseIf InStr(UCase(LblTmp.ID), "DATADOC", vbTextCompare) > 0 Then
                        DataDoc = txtTmp.Text
                    ElseIf InStr(UCase(LblTmp.ID), "CAMPOKEY", vbTextCompare) > 0 Then
                        ' The digits left after removing CAMPOKEY become the array index through
                        ' implicit conversion, so "CAMPOKEY3" fills vVettKey(3).
                        ChiaveLogica = Replace(UCase(LblTmp.ID), "CAMPOKEY", "", 1, -1, vbBinaryCompare)
                        If txtTmp Is Nothing Then
                            vVettKey(ChiaveLogica) = ddlList.Text
                        Else
                            ' When the key column's caption is NOTEDOC, the visible notes and the
                            ' hidden part in HFStrScad go to SeparaScadenziario in join mode, the
                            ' reverse of the split done in CaricaTab.
                            If UCase(Me.TrovaTestataColonna(LblTmp.ID)) = "NOTEDOC" Then
                                SeparaScadenziario(txtTmp.Text, txtTmp.Text, Me.HFStrScad.Value, True)
                                vVettKey(ChiaveLogica) = txtTmp.Text
                            Else
                                vVettKey(ChiaveLogica) = txtTmp.Text
                            End If
                        End If
                    ElseIf InStr(UCase(LblTmp.ID), "DATO", vbTextCompare) > 0 Then
                        ChiaveLogica = Replace(UCase(LblTmp.ID), "DATO", "", 1, -1, vbBinaryCompare)
                        vVettDatiAgg(ChiaveLogica) = txtTmp.Text
                    ElseIf InStr(UCase(LblTmp.ID), "LISTA", vbTextCompare) > 0 Then
                        ChiaveLogica = Replace(UCase(LblTmp.ID), "LISTA", "", 1, -1, vbBinaryCompare)
                        vVettList(ChiaveLogica) = txtTmp.Text
                    ElseIf InStr(UCase(LblTmp.ID), "OGGETTO", vbTextCompare) > 0 Then
                        vVettKey(10) = txtTmp.Text
                    ElseIf InStr(UCase(LblTmp.ID), "NOTEDOC", vbTextCompare) > 0 Then
                        SeparaScadenziario(txtTmp.Text, txtTmp.Text, Me.HFStrScad.Value, True)
                        vVettKey(11) = txtTmp.Text
                    End If
                End If
            Next
            strNomeFile = ""
            ' After an upload the label holds "Documento selezionato:" plus the encoded name.
            ' Decoding it and removing the prefix leaves the file name.
            strNomeFile = Server.HtmlDecode(Me.LblDoc.Text).Replace("Documento selezionato:", "")
            If iWCl.objSession.LimitUploadUser Then strNomeFile = iWCl.objSession.NomeFile
            ' Variazione returns the new document id; a value not above zero sends control to the
            ' error message.
            If bri Then
                IdNewDoc = iWCl.ObjClsTDoc.Variazione(SelDoc, ClsTurboDocWeb.StatoDocumento.DocumentoParcheggiatoWeb, HIdDoc.Value, NumProt, NumDoc, DataDoc, vVettKey, vVettDatiAgg, vVettList, sError, strNomeFile, False)
            Else
                IdNewDoc = iWCl.ObjClsTDoc.Variazione(SelDoc, ClsTurboDocWeb.StatoDocumento.DocumentoParcheggiatoWebInc, HIdDoc.Value, NumProt, NumDoc, DataDoc, vVettKey, vVettDatiAgg, vVettList, sError, strNomeFile, False)
            End If

            If IdNewDoc > 0 Then
                ' The main document bytes come from the session, set either on the first load or
                ' by a new upload.
                Schema = iWCl.objSession.PhotoDoc
                If Not Schema Is Nothing Then
                    iWCl.ObjClsTDoc.UploadFile(True, IdNewDoc, Schema, sError, strNomeFile, iWCl.objSession.SocietaWeb, False)
                End If
                'allegati
                vettAllegati = iWCl.objSession.Allegati
                If Not vettAllegati Is Nothing Then
                    ' Attachments are uploaded in list order, each one's bytes found in the
                    ' session collection by its name.
                    For Righe = 0 To ListAllegati.Items.Count - 1
                        idAllegato = vettAllegati(ListAllegati.Items(Righe).Text)
                        iWCl.ObjClsTDoc.UploadFile(True, IdNewDoc, idAllegato, sError, ListAllegati.Items(Righe).Text, iWCl.objSession.SocietaWeb, True)
                    Next
                End If
                ' Later saves from this page work on the new id.
                HIdDoc.Value = IdNewDoc
                lblMessage.Text = ShowMsgBox("Variazione avvenuta correttamente", Request.Browser.VBScript, vbInformation + vbOKOnly)
                UpdateInserimento.Update()
                ' Asks the browser to refresh its grid after the partial update.
                ScriptManager.RegisterStartupScript(Page, Me.GetType(), "xxx", "RefreshGrd();", True)
            Else
                Err.Raise(1001)
            End If
        Catch ex As Exception
            ' Compares with the fixed text to tell an empty mandatory field apart from a failed
            ' save.
            If sError = "Campi obbligatori non completati" Then
                lblMessage.Text = ShowMsgBox(sError, Request.Browser.VBScript, vbExclamation)
            Else
                lblMessage.Text = ShowMsgBox("Riscontrato errore durante la variazione:" & sError, Request.Browser.VBScript, vbExclamation)
            End If
        End Try

    End Sub
    ''' <summary>Returns False when the file is over 3 MB and was not taken.</summary>
    Public Function CaricaImmagine(ByVal sNomeFile As String, ByVal Photo() As Byte, Optional ByVal bDocumento As Boolean = False) As Boolean
        Dim tmpStr As String = ""
        Dim objId As Object = Nothing
        Try
            ' An empty name skips everything and still returns True. A file over the limit returns
            ' the default False.
            If sNomeFile <> "" Then
                If Photo.Length > 3145728L Then
                    Exit Function
                End If

                ' Points the preview frame at Preview.aspx, passing the name and whether this is
                ' the main document.
                FramePrew.Attributes("Src") = "Preview.aspx?sNomeFile=" & sNomeFile & "&bVisDoc=" & bDocumento
                ' The main document goes to PhotoDoc, which the save uploads. Other files go to
                ' PhotoTmp and are used only for the preview.
                If bDocumento Then
                    iWCl.objSession.PhotoDoc = Photo

                Else
                    iWCl.objSession.PhotoTmp = Photo
                End If
                UpdatePreview.Update()
            End If
            CaricaImmagine = True

        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Adds the file just posted in FileUpload1 to the list and to the session collection, keyed by
    ''' file name. The save handlers and RimuoviAllegato use that name to find the bytes.
    ''' </summary>
    Public Sub CaricaAllegato()
        Dim allegati As New Collection
        If Not iWCl.objSession.Allegati Is Nothing Then
            allegati = iWCl.objSession.Allegati
        End If

        Try
            If FileUpload1.FileName <> "" Then
                ListAllegati.Items.Add(FileUpload1.FileName)
                allegati.Add(FileUpload1.FileBytes, FileUpload1.FileName)

                CmdDel.Visible = True
                CmdVisAll.Visible = True
            End If
            iWCl.objSession.Allegati = allegati

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' On the first load, reads the document's attachment names as a "|"-separated string and
    ''' fetches each file's bytes into a new collection keyed by name. For example, "a.pdf|b.pdf"
    ''' gives two list items; an empty result or "FALSE" leaves the list empty.
    ''' </summary>
    Public Sub CaricaAllegati(ByVal idDoc As String)
        Dim curr As Integer
        Dim NomeFile As String
        Dim msgError As String = ""
        Dim vetAllegato As Collection = New Collection
        Dim Schema() As Byte = Nothing
        Try
            ' The new collection replaces any attachments already in session, so files from an
            ' earlier document are dropped.
            If Not IsPostBack Then
                NomeFile = iWCl.ObjClsTDoc.GetAllegati(CLng(idDoc), msgError)

                If Not NomeFile = "" And Not UCase(NomeFile) = "FALSE" Then
                    Dim str() As String = NomeFile.Split("|")
                    For curr = 0 To UBound(str)
                        If str(curr) <> "" Then
                            ListAllegati.Items.Add(str(curr))
                            iWCl.ObjClsTDoc.GetDocumentDB(CLng(idDoc), Schema, str(curr), iWCl.objSession.SocietaWeb, msgError, True, 0)
                            vetAllegato.Add(Schema, str(curr))
                            CmdDel.Visible = True
                            CmdVisAll.Visible = True
                        End If
                    Next
                End If
                'Da mantenere in sessione
                iWCl.objSession.Allegati = vetAllegato
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Previews the selected attachment. bDocumento stays False, so the bytes go to PhotoTmp and
    ''' the main document in PhotoDoc is untouched.
    ''' </summary>
    Public Sub VisualizzaAllegato()
        Dim vettAllegati As New Collection
        Dim idAllegato As Object
        vettAllegati = iWCl.objSession.Allegati
        Dim nomeFile As String
        Try
            nomeFile = ListAllegati.SelectedItem.Text
            If nomeFile <> "" And Not vettAllegati Is Nothing Then
                idAllegato = vettAllegati(nomeFile)
                If Not idAllegato Is Nothing Then
                    CaricaImmagine(nomeFile, CType(idAllegato, Byte()))
                    ' The button back to the main document appears only when the label holds a
                    ' document name.
                    CmdVisDoc.Visible = LblDoc.Text <> ""
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Shows a newly posted main file if its name differs from the last one. Otherwise it
    ''' redisplays the session copy of the main document under the label text.
    ''' </summary>
    Public Sub VisualizzaDocumento()
        Try
            If FileUpload2.FileName <> "" And FileUpload2.FileName <> iWCl.objSession.OldFileName AndAlso CaricaImmagine(FileUpload2.FileName, FileUpload2.FileBytes, True) Then
                LblDoc.Text = "Documento selezionato:" & Server.HtmlEncode(FileUpload2.FileName)
                iWCl.objSession.OldFileName = FileUpload2.FileName
            Else
                Dim Photo() As Byte = iWCl.objSession.PhotoDoc
                If Not Photo Is Nothing Then
                    CaricaImmagine(LblDoc.Text, Photo, True)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Removes the selected attachment from both the list and the session collection by name. The
    ''' delete and view buttons are hidden once the list is empty.
    ''' </summary>
    Protected Sub RimuoviAllegato(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdDel.Click
        Dim vettAllegato As New Collection
        Try
            If ListAllegati.Items.Count > 0 Then
                Dim sNomeAllegato As String = ListAllegati.SelectedItem.Text
                ListAllegati.Items.Remove(sNomeAllegato)
                vettAllegato = iWCl.objSession.Allegati
                vettAllegato.Remove(sNomeAllegato)
                iWCl.objSession.Allegati = vettAllegato
                If ListAllegati.Items.Count = 0 Then
                    CmdDel.Visible = False
                    CmdVisAll.Visible = False
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same steps as the public VisualizzaDocumento, run by the view-document button.
    ''' </summary>
    Protected Sub VisualizzaDocumento(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdVisDoc.Click
        Try
            If FileUpload2.FileName <> "" And FileUpload2.FileName <> iWCl.objSession.OldFileName AndAlso CaricaImmagine(FileUpload2.FileName, FileUpload2.FileBytes, True) Then
                LblDoc.Text = "Documento selezionato:" & Server.HtmlEncode(FileUpload2.FileName)
                iWCl.objSession.OldFileName = FileUpload2.FileName
            Else
                Dim Photo() As Byte = iWCl.objSession.PhotoDoc
                If Not Photo Is Nothing Then
                    CaricaImmagine(LblDoc.Text, Photo, True)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same collection and save as CmdVaria_Click. On success it records the new id for sending and
    ''' moves to the send page instead of showing a message.
    ''' </summary>
    Protected Sub CmdInsSend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdInsSend.Click
        Dim Righe As Integer
        Dim txtTmp As TextBox = Nothing
        Dim ddlList As DropDownList = Nothing
        Dim LblTmp As Label = Nothing
        Dim vettAllegati As Collection
        Dim idAllegato As Object
        Dim sError As String = ""
        Dim Schema() As Byte
        Dim j As Integer
        Dim ChiaveLogica As String = ""
        Dim bri As Boolean = True
        Dim strNomeFile As String
        Try
            ReDim vVettKey(11)
            ReDim vVettList(3)
            ReDim vVettDatiAgg(4)


            For Righe = 0 To TableDoc.Rows.Count - 1
                j = -1

                Do
                    txtTmp = CType(TableDoc.FindControl("TXT_" & j & "_" & Righe), TextBox)
                    If txtTmp Is Nothing Then
                        ddlList = CType(TableDoc.FindControl("Cbo_" & Righe), DropDownList)
                    End If

                    If Not txtTmp Is Nothing Or j = 9 Or Not ddlList Is Nothing Then
                        Exit Do
                    Else
                        j = j + 1
                    End If
                Loop While j <= 9

                If Not txtTmp Is Nothing Or Not ddlList Is Nothing Then
                    If Not txtTmp Is Nothing Then
                        If txtTmp.Text = "" Then
                            If txtTmp.BackColor = System.Drawing.ColorTranslator.FromHtml("#FFFFCC") Then

                                If sTipoVar = "VM" Then
                                    bri = False

                                Else

                                    sError = "Campi obbligatori non completati"
                                    Err.Raise(1001)
                                    Exit Sub
                                End If


                            End If
                        End If
                    End If
                    LblTmp = CType(TableDoc.Rows(Righe).Cells(0).Controls(0), Label)

                    If InStr(LblTmp.ID, "NumProt", vbTextCompare) > 0 Then
                        NumProt = txtTmp.Text
                    ElseIf InStr(UCase(LblTmp.ID), "DATAPROT", vbTextCompare) > 0 Then
                        DataProt = txtTmp.Text
                    ElseIf InStr(UCase(LblTmp.ID), "NUMDOC", vbTextCompare) > 0 Then
                        NumDoc = txtTmp.Text
                    ElseIf InStr(UCase(LblTmp.ID), "DATADOC", vbTextCompare) > 0 Then
                        DataDoc = txtTmp.Text
                    ElseIf InStr(UCase(LblTmp.ID), "CAMPOKEY", vbTextCompare) > 0 Then

                        ChiaveLogica = Replace(UCase(LblTmp.ID), "CAMPOKEY", "", 1, -1, vbBinaryCompare)
                        If txtTmp Is Nothing Then
                            vVettKey(ChiaveLogica) = ddlList.Text
                        Else
                            If UCase(Me.TrovaTestataColonna(LblTmp.ID)) = "NOTEDOC" Then SeparaScadenziario(txtTmp.Text, txtTmp.Text, Me.HFStrScad.Value, True)
                            vVettKey(ChiaveLogica) = txtTmp.Text
                        End If
                    ElseIf InStr(UCase(LblTmp.ID), "DATO", vbTextCompare) > 0 Then
                        ChiaveLogica = Replace(UCase(LblTmp.ID), "DATO", "", 1, -1, vbBinaryCompare)
                        vVettDatiAgg(ChiaveLogica) = txtTmp.Text
                    ElseIf InStr(UCase(LblTmp.ID), "LISTA", vbTextCompare) > 0 Then
                        ChiaveLogica = Replace(UCase(LblTmp.ID), "LISTA", "", 1, -1, vbBinaryCompare)
                        vVettList(ChiaveLogica) = txtTmp.Text
                    ElseIf InStr(UCase(LblTmp.ID), "OGGETTO", vbTextCompare) > 0 Then
                        vVettKey(10) = txtTmp.Text
                    ElseIf InStr(UCase(LblTmp.ID), "NOTEDOC", vbTextCompare) > 0 Then
                        SeparaScadenziario(txtTmp.Text, txtTmp.Text, Me.HFStrScad.Value, True)
                        vVettKey(11) = txtTmp.Text
                    End If

                End If
            Next
            strNomeFile = ""
            strNomeFile = Server.HtmlDecode(Me.LblDoc.Text).Replace("Documento selezionato:", "")
            If iWCl.objSession.LimitUploadUser Then strNomeFile = iWCl.objSession.NomeFile
            If bri Then
                IdNewDoc = iWCl.ObjClsTDoc.Variazione(SelDoc, ClsTurboDocWeb.StatoDocumento.DocumentoParcheggiatoWeb, HIdDoc.Value, NumProt, NumDoc, DataDoc, vVettKey, vVettDatiAgg, vVettList, sError, strNomeFile, False)
            Else
                IdNewDoc = iWCl.ObjClsTDoc.Variazione(SelDoc, ClsTurboDocWeb.StatoDocumento.DocumentoParcheggiatoWebInc, HIdDoc.Value, NumProt, NumDoc, DataDoc, vVettKey, vVettDatiAgg, vVettList, sError, strNomeFile, False)
            End If


            If IdNewDoc > 0 Then
                Schema = iWCl.objSession.PhotoDoc
                If Not Schema Is Nothing Then
                    iWCl.ObjClsTDoc.UploadFile(True, IdNewDoc, Schema, sError, strNomeFile, iWCl.objSession.SocietaWeb, False)
                End If
                'allegati
                vettAllegati = iWCl.objSession.Allegati
                If Not vettAllegati Is Nothing Then
                    For Righe = 0 To ListAllegati.Items.Count - 1
                        idAllegato = vettAllegati(ListAllegati.Items(Righe).Text)
                        iWCl.ObjClsTDoc.UploadFile(True, IdNewDoc, idAllegato, sError, ListAllegati.Items(Righe).Text, iWCl.objSession.SocietaWeb, True)
                    Next
                End If
                HIdDoc.Value = IdNewDoc
                ' The new id and the Variazione flag are left in session for the send page.
                iWCl.objSession.IDDocDaSend = IdNewDoc
                ' The preview is blanked before leaving the page.
                FramePrew.Attributes("Src") = "ABOUT:BLANK"
                UpdatePreview.Update()
                iWCl.objSession.Variazione = True
                Response.Redirect("ContSend.aspx")
            Else
                Err.Raise(1001)
            End If

        Catch ex As Exception
            If sError = "Campi obbligatori non completati" Then
                lblMessage.Text = ShowMsgBox(sError, Request.Browser.VBScript, vbExclamation)
            Else
                lblMessage.Text = ShowMsgBox("Riscontrato errore durante la variazione:" & sError, Request.Browser.VBScript, vbExclamation)
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Resets the preview, attachment list, session files, stored names, document id and table to
    ''' an empty state.
    ''' </summary>
    Private Sub Pulisci()

        Try
            FramePrew.Attributes("src") = ""
            ListAllegati.Items.Clear()
            LblDoc.Text = ""
            iWCl.objSession.Allegati = Nothing
            iWCl.objSession.PhotoTmp = Nothing
            iWCl.objSession.OldFileName = ""
            iWCl.objSession.OldFileNameAllegato = ""
            HIdDoc.Value = ""
            TableDoc.Rows.Clear()
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Opens the list popup for a "..." button. The return string starts with the pressed box's
    ''' tooltip name and ID, then adds the name and ID of every text box whose key group matches the
    ''' pressed box's. Each pair is written as name, "||", ID and ";", so boxes with tooltips "A_K"
    ''' and "B_K" give "A||TXT_7_0;B||TXT_0_2;".
    ''' </summary>
    Public Sub ListClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim t, i As Integer
        Dim chiave As String
        Dim tmpLbl As Object
        Dim idbutton As Object
        Dim tmpStr As String
        Dim tip As Integer
        Dim ret As String
        Dim tx() As String
        Try
            tmpLbl = Nothing
            idbutton = Nothing

            tmpStr = ""
            chiave = ""
            tip = 0
            ret = ""
            tx = sender.id.split("_")
            tmpStr = Replace(sender.id, "btn", "")
            idbutton = TableDoc.FindControl(tmpStr)
            tmpStr = idbutton.tooltip
            ' The key group is the tooltip text after the first underscore, with "campokey"
            ' removed.
            chiave = Replace(Mid(tmpStr, InStr(tmpStr, "_", vbTextCompare) + 1), "campokey", "", 1, -1, vbBinaryCompare)

            ret = ret & Left(tmpStr, InStr(tmpStr, "_", vbTextCompare) - 1) & SCAD_SEPARATOR & Replace(sender.id, "btn", "") & ";"
            For t = 1 To TableDoc.Rows.Count
                For i = -1 To 9
                    tmpLbl = TableDoc.FindControl("TXT_" & i & "_" & t)
                    If Not tmpLbl Is Nothing Then
                        tmpStr = tmpLbl.ToolTip
                        ' Other boxes drop "° Chiave" from their key group before the comparison.
                        tmpStr = Replace(Mid(tmpStr, InStr(tmpStr, "_", vbTextCompare) + 1), "° Chiave", "", 1, -1, vbBinaryCompare)

                        If tmpStr = chiave Then
                            If Left(tmpLbl.ToolTip, InStr(tmpLbl.ToolTip, "_", vbTextCompare) - 1) <> "" Then
                                ret = ret & Left(tmpLbl.ToolTip, InStr(tmpLbl.ToolTip, "_", vbTextCompare) - 1) & SCAD_SEPARATOR & tmpLbl.id & ";"
                            End If

                        End If

                    End If
                Next

            Next

            ScriptManager.RegisterStartupScript(Page, Me.GetType(), "xxx", " GetCordinates(""" & Replace(sender.id, "btn", "") & """);", True)
            ScriptManager.RegisterStartupScript(Page, Me.GetType(), "yyy", " EnterToTab.init(document.forms.FrmInserimento, false);", True)

            ' The button tooltip holds the list number set in CaricaTab.
            tip = sender.tooltip

            ' List.aspx gets the list number and the return string.
            FrmList.Attributes("Src") = "List.aspx?nLista=" & tip & "&Ret=" & ret
            UpdatePanelList.Update()
            PopUpList.Show()
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Runs during the load phase. When ListClick fires later in the same request, its frame source
    ''' replaces this default.
    ''' </summary>
    Private Sub PopUpList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles PopUpList.Load


        FrmList.Attributes("Src") = "List.aspx?Tipo=C"

    End Sub

    ''' <summary>
    ''' Closes the list popup.
    ''' </summary>
    Protected Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click
        PopUpList.Hide()
    End Sub

    ''' <summary>
    ''' With unisci False, splits StrIn at the first "||": "abc||def" gives StrOut1 "abc" and
    ''' StrOut2 "def". A value without the separator goes whole to StrOut1, leaving StrOut2 empty.
    ''' With unisci True, joins them back and adds the separator only when StrOut2 is not empty.
    ''' Returns False only when an exception is caught.
    ''' </summary>
    Public Function SeparaScadenziario(ByRef StrIn As String, ByRef StrOut1 As String, ByRef StrOut2 As String, ByRef unisci As Boolean) As Boolean
        Try
            If Not unisci Then
                If StrIn.Contains(SCAD_SEPARATOR) Then
                    StrOut1 = StrIn.Substring(0, InStr(StrIn, SCAD_SEPARATOR) - 1)
                    ' InStr is 1-based, so in "abc||def" it returns 4. The second part then starts
                    ' at index 5, with length 8 - 3 - 2 = 3.
                    StrOut2 = StrIn.Substring(InStr(StrIn, SCAD_SEPARATOR) + 1, StrIn.Length - StrOut1.Length - 2)
                Else
                    StrOut1 = StrIn
                    StrOut2 = ""
                End If
            Else
                StrIn = StrOut1 & IIf(StrOut2 <> "", SCAD_SEPARATOR & StrOut2, "")

            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Returns a column caption: fixed captions for the standard columns, otherwise the distinct
    ''' labels the search structures give that column, joined with a backslash. For example, two
    ''' structures labelling it "X" and "Y" give "X\Y". An empty string comes back when nothing
    ''' matches or an error occurs.
    ''' </summary>
    Private Function TrovaTestataColonna(ByVal sColonna As String) As String
        Dim tmpVal As Object
        Dim strRet As String
        Dim Koll As New Collection
        Dim pos As Integer = 0
        Dim vettStrut() As Object = Nothing
        Dim i As Integer = 0

        Try
            strRet = ""
            Select Case UCase(sColonna)
                Case "ALLEGATI"
                    strRet = "Allegati"
                    Return strRet
                Case "ID"
                    strRet = ""
                    Return strRet
                Case "DATAPROT"
                    strRet = "Data Protocollo"
                    Return strRet
                Case "NUMPROT"
                    strRet = "N° Protocollo"
                    Return strRet
                Case "TIPODOC"
                    strRet = "Tipo Documento"
                    Return strRet
                Case "STATODOC"
                    strRet = "Stato Documento"
                    Return strRet
                Case "NUMDOC"
                    strRet = "N° Documento"
                    Return strRet
                Case "DATADOC"
                    strRet = "Data Documento"
                    Return strRet
                Case Else

            End Select
            ' Without search structures in session, a non-standard column gets an empty caption.
            If Not iWCl.objSession.StrutRic Is Nothing Then
                vettStrut = iWCl.objSession.StrutRic
                For i = 0 To UBound(vettStrut)
                    tmpVal = vettStrut(i).strutdoc
                    ' Only positions 4 through the fifth from last are checked, and the first
                    ' match in a structure ends its scan.
                    For pos = 4 To UBound(tmpVal) - 5
                        If UCase(tmpVal(pos).CampoDB) = UCase(sColonna) Then
                            If tmpVal(pos).labelcampo <> "" Then
                                ' Labels already collected are skipped, ignoring case.
                                If InStr(strRet, tmpVal(pos).labelcampo, vbTextCompare) = 0 Then
                                    strRet = strRet & tmpVal(pos).labelcampo & "\"
                                    Exit For
                                End If
                            End If
                        End If
                    Next
                Next
                If strRet <> "" Then
                    ' Removes the trailing backslash.
                    strRet = Left(strRet, Len(strRet) - 1)
                End If

            End If


        Catch ex As Exception
            strRet = ""
        End Try
        Return strRet
    End Function

End Class
