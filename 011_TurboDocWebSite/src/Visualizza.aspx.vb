' Shows the results of a document search kept in session as a paged table built in code, and loads
' the document picked in a row into a frame: the viewer, a download, the variation form,
' attachments or the deadline page. Page_Load reads the posted form keys of the row ImageButtons,
' whose IDs are a prefix plus the row ID, acts on the prefix, then rebuilds the table from
' DataSetRicerca through CaricaTabella. Sorting and the refresh button rerun the search through
' ObjClsTDoc.Ricerca with ParamRic and OrderBy, and store the new DataSet back in session. Paging
' state lives in session as PagCorr, RecordInizio and TotPagine, and CaricaTabella draws at most
' nMaxRecord rows, starting at RecordInizio. The hidden fields IDDOC and ExIDDOC carry the
' selected and last shown document between postbacks, so the same document is not loaded twice in
' a row.
Imports ModUtility
Imports System.Web.UI.WebControls
Imports System.Web.UI
Imports System.Web.HttpContext

Imports System.Drawing
Imports System.Web.Configuration

Public Class Visualizza
    Inherits System.Web.UI.Page

    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm
    Protected WithEvents scriptManager As Global.System.Web.UI.ScriptManager
    Protected WithEvents PannelloTabella As Global.System.Web.UI.UpdatePanel
    Protected WithEvents Titolo As Global.System.Web.UI.WebControls.Label
    Protected WithEvents CmdExportGriglia As Global.System.Web.UI.WebControls.Button
    Protected WithEvents CmdRefreshGriglia As Global.System.Web.UI.WebControls.Button
    Protected WithEvents lblOrder As Global.System.Web.UI.WebControls.Label
    Protected WithEvents PnlMain As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents Table1 As Global.System.Web.UI.WebControls.Table
    Protected WithEvents CmdPrima As Global.System.Web.UI.WebControls.Button
    Protected WithEvents CmdPrec As Global.System.Web.UI.WebControls.Button
    Protected WithEvents CmdUltima As Global.System.Web.UI.WebControls.Button
    Protected WithEvents CmdSucc As Global.System.Web.UI.WebControls.Button
    Protected WithEvents TxtPag As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents LblTotPag As Global.System.Web.UI.WebControls.Label
    Protected WithEvents UpdateProgress1 As Global.System.Web.UI.UpdateProgress
    Protected WithEvents LblErr As Global.System.Web.UI.WebControls.Label
    Protected WithEvents upDownload As Global.System.Web.UI.UpdatePanel
    Protected WithEvents lblDown2 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblDown As Global.System.Web.UI.WebControls.Image
    ''' <summary>
    ''' Enabled whenever a frame request starts. On each tick tmr_Tick checks DownloadInCorso and,
    ''' once it is False, stops the timer and refreshes the results panel.
    ''' </summary>
    Protected WithEvents tmr As Global.System.Web.UI.Timer
    Protected WithEvents PannelloDoc As Global.System.Web.UI.UpdatePanel
    Protected WithEvents PnlDoc As Global.System.Web.UI.WebControls.Panel
    ''' <summary>
    ''' Frame whose src attribute gets each target page: viewer, download, variation, attachments,
    ''' deadlines or export. Setting src to ABOUT:BLANK empties it.
    ''' </summary>
    Protected WithEvents FrameDoc As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    ''' <summary>
    ''' ID of the document selected in the grid. It is posted back with the form, compared with
    ''' ExIDDOC before the frame is reloaded, and matched by CaricaTabella to highlight the row.
    ''' </summary>
    Protected WithEvents IDDOC As Global.System.Web.UI.WebControls.HiddenField
    ''' <summary>
    ''' ID last opened for viewing or deadlines. A later click whose ID equals it leaves the frame
    ''' as it is. Download, variation and attachment clicks clear it, so the next click on that same
    ''' row is handled again.
    ''' </summary>
    Protected WithEvents ExIDDOC As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents YearX As Global.System.Web.UI.WebControls.HiddenField

    ''' <summary>
    ''' Prefixes of the IDs of the grid's ImageButtons. Each button gets a prefix plus the row's ID
    ''' value, and Page_Load finds the clicked button by the posted key that starts with the same
    ''' prefix. For example, the view button of row 42 is VIS_42, while ORD_ is followed by a column
    ''' name instead of an ID.
    ''' </summary>
    Protected PrefixVis As String = "VIS_"
    Private PrefixDown As String = "DWN_"
    Private PrefixVar As String = "VAR_"
    Private PrefixAll As String = "ALL_"   'Allegati
    Private PrefixOrd As String = "ORD_"   'Ordinamenti
    Private PrefixBtnSca As String = "SCA_"
    ''' <summary>
    ''' Rows per page. Every RecordInizio value steps by it, so page 3 starts at record 201.
    ''' </summary>
    Private Const nMaxRecord As Integer = 100
    ''' <summary>
    ''' Set in Page_Load when the session holds StrutRic. Column headers are then resolved through
    ''' TrovaTestataColonna, and columns with no resolved header are dropped.
    ''' </summary>
    Private bRicHead As Boolean
    ''' <summary>
    ''' True when DocumentoWeb contains a pipe. It keeps columns whose names contain campokey, dato
    ''' or lista visible even when they have no resolved header.
    ''' </summary>
    Private bMulti As Boolean

    ''' <summary>
    ''' Separates the visible text of a note from its deadline part, as in "text||code".
    ''' </summary>
    Private Const SCAD_SEPARATOR As String = "||"
    ''' <summary>
    ''' Every session value and the search call used by this page go through this instance.
    ''' </summary>
    Dim IWCL As New ModGeneral.GenClass
    ''' <summary>
    ''' Joins the session's SocietaWeb and DocumentoSelezWeb with an underscore: "A" and "B" give
    ''' "A_B".
    ''' </summary>
    Protected ReadOnly Property GetSoc() As Object
        Get
            Return IWCL.objSession.SocietaWeb & "_" & IWCL.objSession.DocumentoSelezWeb
        End Get
    End Property


    ''' <summary>
    ''' Checks the session, handles at most one row or sort button click from the posted form, then
    ''' rebuilds the grid from the session DataSet. The dispatch reads raw form keys instead of
    ''' control events, because the buttons exist only after CaricaTabella has rebuilt the table.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim strHiddSel As String
        Dim dSet As New DataSet

        ' Allows up to 3600 seconds per request, since searches and table builds run inside the
        ' page request.
        Server.ScriptTimeout = 3600

        ' Without a valid session none of the session values used below exist, so the user is sent
        ' to the session-ended page and the request stops.
        If Not IWCL.CheckSession() Then
            Response.Redirect("SessionEnded.htm")
            Response.End()
            Exit Sub
        End If
        ' While an export is in progress the flag is consumed and this load returns at once, so
        ' the table is not built in this request. The next load runs normally.
        If IWCL.objSession.ExportGrd = True Then
            IWCL.objSession.ExportGrd = False
            Exit Sub
        End If

        bMulti = InStr(IWCL.objSession.DocumentoWeb, "|", CompareMethod.Text) > 0
        If Not IWCL.objSession.StrutRic Is Nothing Then
            bRicHead = True
        End If

        ' Starts from the selection stored in session, so the highlight survives postbacks that
        ' click no row button.
        IDDOC.Value = IWCL.objSession.IDSel
        dSet = IWCL.objSession.DataSetRicerca

        ' An ImageButton posts its click as two keys, name.x and name.y, so matching only the key
        ' ending in x handles each click once. The prefix is stripped and the text before the
        ' first dot is the row ID: VIS_42.x gives 42. Only the first matching key is handled.
        For Each strName As String In Request.Form.AllKeys
            If strName Is Nothing Then Continue For
            If strName.StartsWith(PrefixBtnSca) AndAlso strName.EndsWith("x") Then
                strHiddSel = strName.Replace(PrefixBtnSca, "")
                IDDOC.Value = strHiddSel.Split(".")(0)
                IWCL.objSession.IDSel = IDDOC.Value
                ' The deadline page, like the viewer, leaves ExIDDOC equal to the ID, so a second
                ' click on the same row does not reload the frame.
                ChiamaPaginaScadenziario()
                ExIDDOC.Value = IDDOC.Value
                Exit For
            ElseIf strName.StartsWith(PrefixVis) AndAlso strName.EndsWith("x") Then
                strHiddSel = strName.Replace(PrefixVis, "")
                IDDOC.Value = strHiddSel.Split(".")(0)
                IWCL.objSession.IDSel = IDDOC.Value
                CaricaDocumento()
                ExIDDOC.Value = IDDOC.Value
                Exit For
            ElseIf strName.StartsWith(PrefixDown) AndAlso strName.EndsWith("x") Then
                strHiddSel = strName.Replace(PrefixDown, "")
                IDDOC.Value = strHiddSel.Split(".")(0)
                IWCL.objSession.IDSel = IDDOC.Value
                ' Download reloads the frame even for the ID already shown. ExIDDOC is cleared, so
                ' a later view of that ID loads again.
                CaricaDocumento(True)
                ExIDDOC.Value = ""
                Exit For
            ElseIf strName.StartsWith(PrefixVar) AndAlso strName.EndsWith("x") Then
                strHiddSel = strName.Replace(PrefixVar, "")
                IDDOC.Value = strHiddSel.Split(".")(0)
                IWCL.objSession.IDSel = IDDOC.Value
                VariaDocumento()
                ExIDDOC.Value = ""
                Exit For
            ElseIf strName.StartsWith(PrefixAll) AndAlso strName.EndsWith("x") Then
                strHiddSel = strName.Replace(PrefixAll, "")
                IDDOC.Value = strHiddSel.Split(".")(0)
                IWCL.objSession.IDSel = IDDOC.Value
                VisualizzaAllegati()
                ExIDDOC.Value = ""
                Exit For
            ElseIf strName.StartsWith(PrefixOrd) AndAlso strName.EndsWith("x") Then
                ' For sort buttons the text after the prefix is a column name: ORD_DataDoc.x gives
                ' DataDoc.
                strHiddSel = strName.Replace(PrefixOrd, "").Split(".")(0)
                ExIDDOC.Value = ""
                ' Only real columns, or the Img pseudo-column, reach OrderBy. The direction
                ' toggles on the previous order of any column: after "NumProt DESC " a click on
                ' DataDoc sorts DataDoc ascending, and otherwise the clicked column is sorted
                ' descending.
                If ColonnaOrdinabile(dSet, strHiddSel) Then
                    If InStr(IWCL.objSession.OrderBy, "DESC") > 0 Then
                        IWCL.objSession.OrderBy = strHiddSel
                    Else
                        IWCL.objSession.OrderBy = strHiddSel & " DESC "
                    End If
                    ' Ordina replaces DataSetRicerca, so the local reference is reloaded before
                    ' the table is rebuilt.
                    Ordina()
                    dSet = IWCL.objSession.DataSetRicerca
                End If
                Exit For
            End If
        Next

        ' The label shows the default order only on the first load; after that Ordina sets it.
        If Not IsPostBack Then
            lblOrder.Text = "Ordinamento per Numero Protocollo Crescente"
        End If

        ' The table is rebuilt on every request, because its rows and buttons are created in code
        ' and are not kept between postbacks. With no DataSet in session nothing is drawn.
        If Not dSet Is Nothing Then
            Call CaricaTabella(dSet)
            PannelloTabella.Update()
        End If

    End Sub

    ''' <summary>
    ''' Accepts a sort column only if it is not empty and is either Img, which belongs to the Leggi
    ''' header button, or a column found in any table of the DataSet. When the DataSet is Nothing
    ''' only Img passes.
    ''' </summary>
    Private Function ColonnaOrdinabile(ByVal dSet As DataSet, ByVal sColonna As String) As Boolean
        If String.IsNullOrEmpty(sColonna) Then Return False
        If String.Equals(sColonna, "Img", StringComparison.OrdinalIgnoreCase) Then Return True
        If dSet Is Nothing Then Return False
        For Each dTab As DataTable In dSet.Tables
            If dTab.Columns.Contains(sColonna) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Reruns the stored search with the current OrderBy, rewrites the sort label and stores the
    ''' result as DataSetRicerca. It does not redraw the grid, so the caller must call
    ''' CaricaTabella. ParamRic needs at least seven fields, or the array indexing throws.
    ''' </summary>
    Private Sub Ordina()
        Dim Cmd As String
        Dim ArrParam() As String
        Dim sCampo1 As String
        Dim sCondizione1 As String
        Dim sCampo2 As String
        Dim sCondizione2 As String
        Dim DaPresentare As Collection = New Collection
        Dim dSet As New DataSet

        Cmd = IWCL.objSession.ParamRic
        ' ParamRic holds fields joined by "|#|". Indexes 0 to 4 are the search arguments, 5 and 6
        ' the free text and its mode.
        ArrParam = Split(Cmd, "|#|", -1, CompareMethod.Text)
        sCampo1 = ArrParam(1)
        sCondizione1 = ArrParam(2)
        sCampo2 = ArrParam(3)
        sCondizione2 = ArrParam(4)
        DaPresentare = IWCL.objSession.StrutColl

        ' A new empty DataSet goes to Ricerca, and that same object is what gets stored in session
        ' below.
        IWCL.ObjClsTDoc.Ricerca(DaPresentare, ArrParam(0), sCampo1, sCondizione1, sCampo2, sCondizione2, dSet, Cmd, IWCL.objSession.OrderBy, ArrParam(5), ArrParam(6))

        'CAMBIA LABEL
        If InStr(IWCL.objSession.OrderBy, "DESC", CompareMethod.Text) > 0 Then
            lblOrder.Text = "Ordinamento per " & Replace(IWCL.objSession.OrderBy, "DESC", "") & " Decrescente"
        Else
            lblOrder.Text = "Ordinamento per " & IWCL.objSession.OrderBy & " Crescente"
        End If

        IWCL.objSession.DataSetRicerca = dSet

    End Sub
    ''' <summary>
    ''' Fills Table1 from the DataSet: a header row from the column names of the first record, then
    ''' one row per record inside the current page window. Only on a first load does it count the
    ''' records to set the title and the page total; on postbacks the title and pager keep their
    ''' values. Each row gets deadline and variation buttons, view and download buttons where IMG is
    ''' positive, an attachments button where ALLEGATI is positive, and text cells for the other
    ''' columns. Any error is shown in LblErr and ends the build.
    ''' </summary>
    Protected Function CaricaTabella(ByVal myDataSet As DataSet) As Boolean
        Dim dReader As DataTableReader
        Dim I As Integer
        Dim bCreaTestata As Boolean = False
        Dim TestataCampo As String = ""
        Dim bOutput As Boolean = True
        Dim strCampo2 As String = ""
        Dim StrOut1 As String = ""
        Dim StrOut2 As String = ""
        Dim imgBtn As System.Web.UI.WebControls.ImageButton
        Dim tcImg As TableCell
        Dim tcVis As TableCell

        Try

            ' A DataTableReader reads forward only, so counting uses it up and a new reader is
            ' created once the count is done.
            dReader = myDataSet.CreateDataReader
            'INFO
            If Not IsPostBack Then
                Dim nNumRecord As Integer = 0

                While dReader.Read()
                    nNumRecord += 1
                End While

                Dim PasArr() As String = Split(IWCL.objSession.ParamRic, "|#|", -1, CompareMethod.Text)
                ' The user name is the third field of ParamRic.
                Dim NomeUt As String = PasArr(2)
                If NomeUt <> "Tutti" Then
                    Titolo.Text = "Documenti Trovati per utente " & NomeUt & ": " & nNumRecord
                Else
                    Titolo.Text = "Documenti Trovati per tutti gli utenti: " & nNumRecord
                End If

                ' A first load always starts again at page 1, record 1.
                IWCL.objSession.PagCorr = 1
                IWCL.objSession.RecordInizio = 1
                ' Rounds the page count up. 250 records give 2.5, CInt(2.5) is 2 under banker's
                ' rounding, and 2.5 > 2, so 3 pages. 260 records give CInt(2.6) = 3, so 3 pages.
                ' No records give 0 pages, handled next.
                IWCL.objSession.TotPagine = IIf(nNumRecord / nMaxRecord > CInt(nNumRecord / nMaxRecord), CInt(nNumRecord / nMaxRecord) + 1, CInt(nNumRecord / nMaxRecord))
                ' With no records the pager shows page 1 of 1 and all its controls are disabled.
                If IWCL.objSession.TotPagine = 0 Then
                    TxtPag.Text = 1
                    TxtPag.Enabled = False
                    CmdPrec.Enabled = False
                    CmdPrima.Enabled = False
                    CmdSucc.Enabled = False
                    CmdUltima.Enabled = False
                    LblTotPag.Text = 1
                Else
                    TxtPag.Text = IWCL.objSession.PagCorr
                    TxtPag.Enabled = True
                    CmdPrec.Enabled = True
                    CmdPrima.Enabled = True
                    CmdSucc.Enabled = True
                    CmdUltima.Enabled = True
                    LblTotPag.Text = IWCL.objSession.TotPagine
                End If

                dReader = myDataSet.CreateDataReader
            End If
            myDataSet = Nothing

            ' One-based position of the current record in the whole result, used both for the
            ' header and for the page window.
            Dim RecCount As Integer = 1

            'CREA TABELLA
            Table1.Rows.Clear()
            Dim trGrd As TableRow = New TableRow
            Dim tbGrnd As TableCell = New TableCell
            Dim tbGrndCodSca As TableCell = New TableCell

            While dReader.Read()
                'TESTATA RECORD
                If RecCount = 1 Then
                    'COLONNE GESTIONE RECORD
                    trGrd.CssClass = "Bottone"
                    ' The header is built from the first record whatever page is shown, so an
                    ' empty result has no header row. Four fixed cells come first, Sca, Varia,
                    ' Leggi and Scarica, standing for the deadline, variation, view and download
                    ' cells of each row.
                    tbGrnd = New TableCell
                    tbGrnd.HorizontalAlign = HorizontalAlign.Center
                    tbGrnd.Width = Unit.Percentage(CDbl("8"))
                    tbGrnd.Height = Unit.Pixel(CInt("3"))
                    tbGrnd.ID = "BtScad"
                    tbGrnd.Controls.Add(New LiteralControl("<nobr><b>&nbsp;Sca</font>"))
                    trGrd.Cells.Add(tbGrnd)
                    tbGrnd = Nothing

                    tbGrnd = New TableCell
                    tbGrnd.HorizontalAlign = HorizontalAlign.Center
                    tbGrnd.Width = Unit.Percentage(CDbl("8"))
                    tbGrnd.Height = Unit.Pixel(CInt("3"))
                    tbGrnd.Controls.Add(New LiteralControl("<nobr><b>&nbsp;Varia</font>"))
                    trGrd.Cells.Add(tbGrnd)
                    tbGrnd = Nothing

                    tbGrnd = New TableCell
                    tbGrnd.HorizontalAlign = HorizontalAlign.Center
                    tbGrnd.Width = Unit.Percentage(CDbl("8"))
                    tbGrnd.Height = Unit.Pixel(CInt("3"))
                    tbGrnd.Controls.Add(New LiteralControl("<nobr><b>&nbsp;Leggi</font>"))
                    imgBtn = New System.Web.UI.WebControls.ImageButton
                    imgBtn.Height = 8
                    imgBtn.Width = 8
                    imgBtn.ImageUrl = "Immagini/OrdoCresc.Gif"
                    ' ORD_Img is the sort button for the Img column, which ColonnaOrdinabile
                    ' accepts by name.
                    imgBtn.ID = PrefixOrd & "Img"
                    imgBtn.Visible = True
                    tbGrnd.Controls.Add(imgBtn)
                    trGrd.Cells.Add(tbGrnd)
                    tbGrnd = Nothing

                    'GALLERIA COLONNE TABELLA
                    tbGrnd = New TableCell
                    tbGrnd.HorizontalAlign = HorizontalAlign.Center
                    tbGrnd.Width = Unit.Percentage(CDbl("8"))
                    tbGrnd.Height = Unit.Pixel(CInt("3"))
                    tbGrnd.Controls.Add(New LiteralControl("<nobr><b>&nbsp;Scarica</font>"))
                    trGrd.Cells.Add(tbGrnd)
                    tbGrnd = Nothing

                    ' One header cell per column. IMG is skipped because the fixed Leggi and
                    ' Scarica cells stand for it, while ID, NUMPROT and DATAPROT get cells that
                    ' are present but invisible.
                    For I = 0 To dReader.FieldCount - 1
                        bOutput = True
                        If UCase(dReader.GetName(I)) <> "IMG" Then
                            tbGrnd = New TableCell
                            tbGrnd.Width = Unit.Percentage(CDbl("8"))
                            tbGrnd.Height = Unit.Pixel(CInt("3"))
                            If UCase(dReader.GetName(I)) = "ID" Then
                                tbGrnd.Visible = False
                            End If
                            If UCase(dReader.GetName(I)) = "NUMPROT" Then
                                tbGrnd.Visible = False
                            End If
                            If UCase(dReader.GetName(I)) = "DATAPROT" Then
                                tbGrnd.Visible = False
                            End If
                            ' TIPODOC always gets its fixed title, before any header lookup.
                            If UCase(dReader.GetName(I)) = "TIPODOC" Then
                                tbGrnd.Controls.Add(New LiteralControl("<nobr><b>&nbsp;Tipo Documento</font>"))
                            Else
                                ' With search headers, a column with no resolved label gets no
                                ' header cell. The data loop applies the same test, so header and
                                ' data cells stay aligned.
                                If bRicHead Then
                                    TestataCampo = TrovaTestataColonna(dReader.GetName(I))
                                    If TestataCampo = "" Then
                                        bOutput = False
                                        ' Applies only when bMulti is set and the name contains
                                        ' "campokey", "dato" or "lista", ignoring case.
                                        If bMulti And Not (InStr(dReader.GetName(I), "campokey", CompareMethod.Text) = 0 And InStr(dReader.GetName(I), "dato", CompareMethod.Text) = 0 And InStr(dReader.GetName(I), "lista", CompareMethod.Text) = 0) Then
                                            tbGrnd.Controls.Add(New LiteralControl("<nobr><b>&nbsp;" & dReader.GetName(I) & "</font>"))
                                            bOutput = True
                                        End If
                                    Else
                                        tbGrnd.Controls.Add(New LiteralControl("<nobr><b>&nbsp;" & TestataCampo & "</font>"))
                                    End If
                                Else
                                    tbGrnd.Controls.Add(New LiteralControl("<nobr><b>&nbsp;" & dReader.GetName(I) & "</font>"))
                                End If
                            End If

                            ' Each header cell that is output also carries a sort button whose ID
                            ' is ORD_ plus the column name.
                            If bOutput Then
                                imgBtn = New System.Web.UI.WebControls.ImageButton
                                imgBtn.Height = 8
                                imgBtn.Width = 8
                                imgBtn.ImageUrl = "Immagini/OrdoCresc.Gif"
                                imgBtn.ID = PrefixOrd & dReader.GetName(I)
                                imgBtn.Visible = True
                                tbGrnd.Controls.Add(imgBtn)
                                trGrd.Cells.Add(tbGrnd)
                            End If
                            tbGrnd = Nothing
                        End If

                    Next
                    Table1.Rows.Add(trGrd)
                End If

                'RIGHE RECORD
                If RecCount >= IWCL.objSession.RecordInizio Then
                    If RecCount >= IWCL.objSession.RecordInizio + nMaxRecord Then
                        Exit While
                    End If
                    trGrd = New TableRow
                    bCreaTestata = False

                    'COLONNE GESTIONE RECORD
                    tbGrnd = New TableCell
                    tbGrnd.Height = Unit.Pixel(CInt("3"))
                    tbGrnd.Width = Unit.Percentage(CDbl("22"))
                    trGrd.Height = Unit.Pixel(CInt("3"))
                    tbGrnd.HorizontalAlign = HorizontalAlign.Center
                    tbGrnd.Font.Bold = True
                    tbGrnd.ForeColor = System.Drawing.Color.Red
                    imgBtn = New System.Web.UI.WebControls.ImageButton
                    imgBtn.Height = 16
                    imgBtn.Width = 16
                    imgBtn.ImageUrl = "Immagini/Calendar.ico"
                    imgBtn.ToolTip = "Accedi allo scadenziario"
                    imgBtn.ID = PrefixBtnSca & dReader("ID") 'SERVE PER RICUPERARE CLICK EVENT
                    imgBtn.Visible = True
                    tbGrnd.Controls.Add(imgBtn)
                    trGrd.Cells.Add(tbGrnd)

                    ' Hidden cell for the deadline part of the note. It is added to the row only
                    ' when the NOTEDOC column is reached, just before that column's visible cell.
                    tbGrndCodSca = New TableCell
                    tbGrndCodSca.Height = Unit.Pixel(CInt("3"))
                    tbGrndCodSca.Width = Unit.Percentage(CDbl("22"))
                    trGrd.Height = Unit.Pixel(CInt("3"))
                    tbGrndCodSca.HorizontalAlign = HorizontalAlign.Center
                    tbGrndCodSca.Font.Bold = True
                    tbGrndCodSca.ForeColor = System.Drawing.Color.Red
                    tbGrndCodSca.Visible = False
                    tbGrndCodSca.ID = "CAMPOSCAD_" & dReader("ID") 'SERVE PER RICUPERARE CLICK EVENT

                    ' Variation button, read back by Page_Load through the VAR_ prefix.
                    tbGrnd = New TableCell
                    tbGrnd.Height = Unit.Pixel(CInt("3"))
                    tbGrnd.Width = Unit.Percentage(CDbl("22"))
                    trGrd.Height = Unit.Pixel(CInt("3"))
                    tbGrnd.HorizontalAlign = HorizontalAlign.Center
                    tbGrnd.Font.Bold = True
                    tbGrnd.ForeColor = System.Drawing.Color.Red
                    imgBtn = New System.Web.UI.WebControls.ImageButton
                    imgBtn.Height = 16
                    imgBtn.Width = 16
                    imgBtn.ImageUrl = "Immagini/Edit_Yes.ico"
                    imgBtn.ToolTip = "Varia il Documento"
                    imgBtn.ID = PrefixVar & dReader("ID") 'SERVE PER RICUPERARE CLICK EVENT
                    imgBtn.Visible = True
                    tbGrnd.Controls.Add(imgBtn)
                    trGrd.Cells.Add(tbGrnd)
                    tbGrnd = Nothing

                    'GALLERIA COLONNE TABELLA
                    For I = 0 To dReader.FieldCount - 1
                        bOutput = True
                        If UCase(dReader.GetName(I)) = "IMG" Then

                            'BOTTONE X DOWNLOAD DOCUMENTI
                            If dReader(I) > 0 Then
                                imgBtn = Nothing
                                'VISUALIZZA
                                tcVis = New TableCell
                                tcVis.Width = Unit.Percentage(CDbl("8"))
                                tcVis.Height = Unit.Pixel(CInt("3"))
                                tcVis.HorizontalAlign = HorizontalAlign.Center
                                imgBtn = New System.Web.UI.WebControls.ImageButton
                                imgBtn.Height = 16
                                imgBtn.Width = 16
                                imgBtn.ImageUrl = "Immagini/Document.ico"
                                imgBtn.ToolTip = "Visualizza il Documento"
                                imgBtn.ID = PrefixVis & dReader("ID") 'SERVE PER RICUPERARE CLICK EVENT
                                imgBtn.Visible = True
                                tcVis.Controls.Add(imgBtn)
                                imgBtn = Nothing
                                trGrd.Cells.Add(tcVis)
                                tcVis = Nothing

                                'DOWNLOAD
                                tcImg = New TableCell
                                tcImg.Width = Unit.Percentage(CDbl("8"))
                                tcImg.Height = Unit.Pixel(CInt("3"))
                                tcImg.HorizontalAlign = HorizontalAlign.Center
                                imgBtn = New System.Web.UI.WebControls.ImageButton
                                imgBtn.Height = 16
                                imgBtn.Width = 16
                                imgBtn.ImageUrl = "Immagini/Download.ico"
                                imgBtn.ToolTip = "Scarica il Documento"
                                imgBtn.ID = PrefixDown & dReader("ID") 'SERVE PER RICUPERARE CLICK EVENT
                                imgBtn.Visible = True
                                tcImg.Controls.Add(imgBtn)
                                imgBtn = Nothing
                                trGrd.Cells.Add(tcImg)
                                tcImg = Nothing
                            Else
                                tcImg = New TableCell
                                tcImg.Width = Unit.Percentage(CDbl("8"))
                                tcImg.Height = Unit.Pixel(CInt("3"))
                                tcImg.Controls.Add(New LiteralControl("<b>&nbsp; </font></b>"))
                                If UCase(dReader.GetName(I)) = "ID" Then
                                    tcImg.Visible = False
                                End If
                                If UCase(dReader.GetName(I)) = "NUMPROT" Then
                                    tcImg.Visible = False
                                End If
                                If UCase(dReader.GetName(I)) = "DATAPROT" Then
                                    tcImg.Visible = False
                                End If
                                trGrd.Cells.Add(tcImg)
                                tcImg = Nothing

                                tcImg = New TableCell
                                tcImg.Width = Unit.Percentage(CDbl("8"))
                                tcImg.Height = Unit.Pixel(CInt("3"))
                                tcImg.Controls.Add(New LiteralControl("<b>&nbsp; </font></b>"))
                                If UCase(dReader.GetName(I)) = "ID" Then
                                    tcImg.Visible = False
                                End If
                                If UCase(dReader.GetName(I)) = "NUMPROT" Then
                                    tcImg.Visible = False
                                End If
                                If UCase(dReader.GetName(I)) = "DATAPROT" Then
                                    tcImg.Visible = False
                                End If
                                trGrd.Cells.Add(tcImg)
                                tcImg = Nothing
                            End If
                        End If

                        'BOTTONE X ALLEGATI
                        If UCase(dReader.GetName(I)) = "ALLEGATI" Then
                            If dReader(I) > 0 Then
                                imgBtn = Nothing
                                tcVis = New TableCell
                                tcVis.Width = Unit.Percentage(CDbl("8"))
                                tcVis.Height = Unit.Pixel(CInt("3"))
                                tcVis.HorizontalAlign = HorizontalAlign.Center
                                imgBtn = New System.Web.UI.WebControls.ImageButton
                                imgBtn.Height = 16
                                imgBtn.Width = 16
                                imgBtn.ImageUrl = "Immagini/Document.ico"
                                imgBtn.ToolTip = "Visualizza Allegati"
                                imgBtn.ID = PrefixAll & dReader("ID") 'SERVE PER RICUPERARE CLICK EVENT
                                imgBtn.Visible = True
                                tcVis.Controls.Add(imgBtn)
                                imgBtn = Nothing
                                trGrd.Cells.Add(tcVis)
                                tcVis = Nothing
                            Else
                                tcVis = New TableCell
                                tcVis.Width = Unit.Percentage(CDbl("8"))
                                tcVis.Height = Unit.Pixel(CInt("3"))
                                tcVis.Controls.Add(New LiteralControl("<b>&nbsp; </font></b>"))
                                If UCase(dReader.GetName(I)) = "ID" Then
                                    tcVis.Visible = False
                                End If
                                If UCase(dReader.GetName(I)) = "NUMPROT" Then
                                    tcVis.Visible = False
                                End If
                                If UCase(dReader.GetName(I)) = "DATAPROT" Then
                                    tcVis.Visible = False
                                End If
                                trGrd.Cells.Add(tcVis)
                                tcVis = Nothing
                            End If
                        Else
                            If UCase(dReader.GetName(I)) <> "IMG" Then
                                tcVis = New TableCell
                                tcVis.Width = Unit.Percentage(CDbl("8"))
                                tcVis.Height = Unit.Pixel(CInt("3"))
                                bOutput = True
                                ' Same rule as the header: with search headers, a column with no
                                ' label is output only under the bMulti name test, or when it is
                                ' TIPODOC.
                                If bRicHead Then
                                    TestataCampo = TrovaTestataColonna(dReader.GetName(I))

                                    If TestataCampo = "" Then
                                        If bMulti And Not (InStr(dReader.GetName(I), "campokey", CompareMethod.Text) = 0 And InStr(dReader.GetName(I), "dato", CompareMethod.Text) = 0 And InStr(dReader.GetName(I), "lista", CompareMethod.Text) = 0) Then
                                            tcVis.Controls.Add(New LiteralControl("<b>&nbsp;" & AnalizzaTesto(dReader(I).ToString) & "</font></b>"))
                                        Else
                                            If UCase(dReader.GetName(I)) = "TIPODOC" Then
                                                tcVis.Controls.Add(New LiteralControl("<b>&nbsp;" & dReader.Item(I) & "</font></b>"))
                                            Else
                                                bOutput = False
                                            End If
                                        End If
                                    Else
                                        ' STATODOC numbers are turned into text by TrovaStato.
                                        If UCase(dReader.GetName(I)) = "STATODOC" Then
                                            tcVis.Controls.Add(New LiteralControl("<nobr><b>&nbsp;" & TrovaStato(dReader(I)) & "</font></b>"))
                                        ElseIf UCase(TestataCampo) = "NOTEDOC" Then
                                            SeparaScadenziario(dReader(I).ToString, StrOut1, StrOut2, False)
                                            tcVis.Controls.Add(New LiteralControl("<b>&nbsp;" & AnalizzaTesto(StrOut1) & "</font></b>"))
                                            tbGrndCodSca.Controls.Add(New LiteralControl("<b>&nbsp;" & AnalizzaTesto(StrOut2) & "</font></b>"))
                                            trGrd.Cells.Add(tbGrndCodSca)
                                        Else
                                            tcVis.Controls.Add(New LiteralControl("<b>&nbsp;" & AnalizzaTesto((dReader(I).ToString)) & "</font></b>"))
                                        End If
                                    End If
                                Else
                                    If UCase(dReader.GetName(I)) = "STATODOC" Then
                                        tcVis.Controls.Add(New LiteralControl("<nobr><b>&nbsp;" & TrovaStato(dReader(I)) & "</font></b>"))
                                    ElseIf UCase(dReader.GetName(I)) = "NOTEDOC" Then
                                        SeparaScadenziario(dReader(I).ToString, StrOut1, StrOut2, False)
                                        tcVis.Controls.Add(New LiteralControl("<b>&nbsp;" & AnalizzaTesto(StrOut1) & "</font></b>"))
                                        tbGrndCodSca.Controls.Add(New LiteralControl("<b>&nbsp;" & AnalizzaTesto(StrOut2) & "</font></b>"))
                                        trGrd.Cells.Add(tbGrndCodSca)
                                    Else
                                        tcVis.Controls.Add(New LiteralControl("<b>&nbsp;" & AnalizzaTesto((dReader(I).ToString)) & "</font></b>"))
                                    End If
                                End If

                                ' These columns are added but hidden, matching the invisible
                                ' header cells, so the cells keep their positions.
                                If UCase(dReader.GetName(I)) = "ID" Then
                                    tcVis.Visible = False
                                End If
                                If UCase(dReader.GetName(I)) = "NUMPROT" Then
                                    tcVis.Visible = False
                                End If
                                If UCase(dReader.GetName(I)) = "DATAPROT" Then
                                    tcVis.Visible = False
                                End If
                                If bOutput Then
                                    trGrd.Cells.Add(tcVis)
                                End If

                                tcVis = Nothing
                            End If
                        End If

                    Next
                    ' Calls a client-side highlight function on mouse hover.
                    trGrd.Attributes("onmouseover") = "highlight(this, true);"
                    trGrd.Attributes("onmouseout") = "highlight(this, false);"

                    ' The row whose ID equals IDDOC is coloured to mark the selection. When IDDOC
                    ' is not empty it must parse as an integer.
                    If IDDOC.Value <> "" AndAlso CInt(IDDOC.Value) = dReader("ID") Then
                        trGrd.BackColor = ColorTranslator.FromHtml("#5B77CC")
                        trGrd.ForeColor = Color.White
                        bCreaTestata = True
                    End If
                    Table1.Rows.Add(trGrd)
                End If
                RecCount += 1
            End While

            Table1.Visible = True
        Catch exErr As Exception
            LblErr.Text = "Caricamento Documenti:" & exErr.Message
            LblErr.Visible = True
        End Try
        dReader = Nothing

    End Function

    ''' <summary>
    ''' Maps a document state code to its label. Unknown codes and conversion errors give an empty
    ''' string. Code 7 is also the state that ChiamaPaginaScadenziario and VariaDocumento treat as
    ''' locked.
    ''' </summary>
    Private Function TrovaStato(ByVal nStato As Integer) As String
        Try
            TrovaStato = ""
            Select Case nStato
                Case 3
                    TrovaStato = "Documento Archiviato"
                Case 7
                    TrovaStato = "Documento Archiviato King"
                Case 4
                    TrovaStato = "Documento Eliminato"
                Case -2
                    TrovaStato = "Documento Fascicolato"
                Case 8
                    TrovaStato = "Documento Importato"
                Case 0
                    TrovaStato = "Documento Nuovo"
                Case 1
                    TrovaStato = "Documento Parcheggiato"
                Case 6
                    TrovaStato = "Documento Qualificato"
                Case 5
                    TrovaStato = "Documento Sospeso"
                Case 9
                    TrovaStato = "Documento Parcheggiato Web"
                Case 2
                    TrovaStato = "Documento Parcheggiato Web da completare"
                Case Else
            End Select
        Catch ex As Exception
            TrovaStato = ""
        End Try
    End Function

    ''' <summary>
    ''' Points the frame at the viewer page, or at Download.aspx with ForzaDownload=1 when Download
    ''' is set. Viewing runs only for a non-empty ID that differs from ExIDDOC, while a download
    ''' runs on every call. DownloadInCorso is reset and tmr is enabled, so tmr_Tick starts polling
    ''' that flag.
    ''' </summary>
    Private Sub CaricaDocumento(Optional ByVal Download As Boolean = False)

        If (IDDOC.Value <> "" And IDDOC.Value <> ExIDDOC.Value) Or Download Then
            tmr.Enabled = True
            IWCL.objSession.DownloadInCorso = False
            FrameDoc.Visible = True
            If Download Then
                FrameDoc.Attributes("src") = "Download.aspx?IDDocumento=" & IDDOC.Value & "&ForzaDownload=1"
            Else
                ' Now in the query string gives each request a distinct URL.
                FrameDoc.Attributes("src") = "PDFDown2.aspx?IDDocumento=" & IDDOC.Value & "&Now=" & Now
            End If
            PannelloDoc.Update()

        ElseIf IDDOC.Value = "" Then
            FrameDoc.Visible = False
            PannelloDoc.Update()
        End If
        upDownload.Update()
    End Sub
    ''' <summary>
    ''' Opens the deadline page for the selected row in the frame. RowSel gets the row's values, and
    ''' Edit is set from the locked state. The frame is blanked first and keeps that blank page when
    ''' the ID equals ExIDDOC.
    ''' </summary>
    Private Sub ChiamaPaginaScadenziario()
        Dim bDocBlocked As Boolean = False
        Dim indTipo As String = ""
        Dim dReader As DataTableReader
        Dim dSet As DataSet
        Dim SocCorr As String
        Dim i As Integer
        Dim strRetUrl As String = ""
        Dim ValCampi() As Object

        dSet = IWCL.objSession.DataSetRicerca
        dReader = dSet.CreateDataReader
        ID = IDDOC.Value
        ' RefreshGrd makes PannelloTabella_PreRender rerun the search later in this same request.
        IWCL.objSession.RefreshGrd = True
        FrameDoc.Attributes("Src") = "ABOUT:BLANK"
        PannelloDoc.Update()
        For i = 0 To dReader.FieldCount - 1
            If UCase(dReader.GetName(i)) = "IMPORTO" Then
                Exit For
            End If
        Next

        SocCorr = IWCL.objSession.SocietaWeb
        If (IDDOC.Value <> "" And IDDOC.Value <> ExIDDOC.Value) Then
            tmr.Enabled = True
            ' Linear scan for the record with the selected ID. It keeps the record's type, whether
            ' StatoDoc is 7, and all its values in RowSel.
            While dReader.Read()
                If dReader("ID") = ID Then
                    indTipo = dReader("TipoDoc")
                    bDocBlocked = IIf(dReader("StatoDoc") = 7, True, False)
                    ' ReDim with FieldCount gives FieldCount + 1 slots, and GetValues fills the
                    ' first FieldCount of them.
                    ReDim ValCampi(dReader.FieldCount)
                    dReader.GetValues(ValCampi)
                    IWCL.objSession.RowSel = ValCampi
                    Exit While
                End If
            End While
        End If

        If (IDDOC.Value <> "" And IDDOC.Value <> ExIDDOC.Value) Then
            tmr.Enabled = True
            IWCL.objSession.DownloadInCorso = False
            FrameDoc.Visible = True

            ' A locked document opens with Edit=False and any other with Edit=True; Ret is empty
            ' here.
            If bDocBlocked Then
                FrameDoc.Attributes("src") = "Scadenziario.aspx?Soc=" & SocCorr & "&SelDoc=" & indTipo & "&IDDocumento=" & IDDOC.Value & "&Edit=False&Ret=" & strRetUrl
            Else
                FrameDoc.Attributes("src") = "Scadenziario.aspx?Soc=" & SocCorr & "&SelDoc=" & indTipo & "&IDDocumento=" & IDDOC.Value & "&Edit=True&Ret=" & strRetUrl
            End If
            PannelloDoc.Update()

        ElseIf IDDOC.Value = "" Then
            FrameDoc.Visible = False
            PannelloDoc.Update()
        End If
    End Sub
    ''' <summary>
    ''' Gives the display title of a result column. Known fixed columns get fixed titles, and ID
    ''' gets none. For other columns it collects the field labels from the search structures in
    ''' StrutRic. A column that matches nothing, or any error, gives an empty string.
    ''' </summary>
    Private Function TrovaTestataColonna(ByVal sColonna As String) As String

        Dim dataReaderX As Object
        Dim idx As Integer
        Dim I As Integer
        Dim DaPresentare As Collection = New Collection

        idx = 0 ' documenti in sessione
        Dim ValCampi() As Object
        I = 0 ' campi

        Try
            TrovaTestataColonna = ""

            Select Case UCase(sColonna)
                Case "ALLEGATI"
                    TrovaTestataColonna = "Allegati"
                    Exit Function
                ' With no label, the ID column produces neither header nor data cells when search
                ' headers are on.
                Case "ID"
                    TrovaTestataColonna = ""
                    Exit Function
                Case "DATAPROT"
                    TrovaTestataColonna = "Data Protocollo"
                    Exit Function
                Case "NUMPROT"
                    TrovaTestataColonna = "N° Protocollo"
                    Exit Function
                Case "TIPODOC"
                    TrovaTestataColonna = "Tipo Documento"
                    Exit Function
                Case "STATODOC"
                    TrovaTestataColonna = "Stato Documento"
                    Exit Function
                Case "NUMDOC"
                    TrovaTestataColonna = "N° Documento"
                    Exit Function
                Case "DATADOC"
                    TrovaTestataColonna = "Data Documento"
                    Exit Function
            End Select

            If Not IWCL.objSession.StrutRic Is Nothing Then
                ValCampi = IWCL.objSession.StrutRic
                For idx = 0 To UBound(ValCampi)
                    dataReaderX = ValCampi(idx).strutdoc

                    ' Searches only fields 4 to five before the last of each structure. CampoDB is
                    ' matched ignoring case, and the first match in each structure with a label
                    ' not already in the result is appended with a backslash. "Cliente" in one
                    ' type and "Fornitore" in another give "Cliente\Fornitore", while the same
                    ' label in two types appears once.
                    For I = 4 To UBound(dataReaderX) - 5
                        If UCase(dataReaderX(I).CampoDB) = UCase(sColonna) Then
                            If dataReaderX(I).labelcampo <> "" Then
                                If InStr(TrovaTestataColonna, dataReaderX(I).labelcampo, CompareMethod.Text) = 0 Then
                                    TrovaTestataColonna = TrovaTestataColonna & dataReaderX(I).labelcampo & "\"
                                    Exit For
                                End If
                            End If
                        End If
                    Next I
                Next idx

                ' Removes the trailing backslash left by the last label appended.
                If TrovaTestataColonna <> "" Then
                    TrovaTestataColonna = Left(TrovaTestataColonna, Len(TrovaTestataColonna) - 1)
                End If

            End If
        Catch ex As Exception
            TrovaTestataColonna = ""
        End Try
    End Function
    ''' <summary>
    ''' Finds the selected row in the session DataSet, stores its values in RowSel and loads the
    ''' variation page into the frame, passing whether StatoDoc is 7. Nothing is loaded when the ID
    ''' equals ExIDDOC, and any error is ignored, leaving the frame as it was.
    ''' </summary>
    Private Sub VariaDocumento()
        Dim bDocBlocked As Boolean = False
        Dim indTipo As String = ""
        Dim dReader As DataTableReader
        Dim dSet As DataSet
        Dim ID As String
        Dim SocCorr As String
        Dim ValCampi() As Object


        Try
            dSet = IWCL.objSession.DataSetRicerca
            dReader = dSet.CreateDataReader
            ID = IDDOC.Value

            SocCorr = IWCL.objSession.SocietaWeb
            If (IDDOC.Value <> "" And IDDOC.Value <> ExIDDOC.Value) Then
                tmr.Enabled = True
                While dReader.Read()
                    If dReader("ID") = ID Then
                        indTipo = dReader("TipoDoc")
                        bDocBlocked = IIf(dReader("StatoDoc") = 7, True, False)
                        ReDim ValCampi(dReader.FieldCount)
                        dReader.GetValues(ValCampi)
                        IWCL.objSession.RowSel = ValCampi
                        ' DocumentIsLocked is written into the URL as True or False from the
                        ' Boolean.
                        FrameDoc.Attributes("src") = "Variazione.aspx?SelDoc=" & indTipo & "&Variazione=1&IDDOC=" & IDDOC.Value & "&DocumentIsLocked=" & bDocBlocked
                        Exit While
                    End If
                End While
            End If
            PannelloDoc.Update()
            If IDDOC.Value = "" Then
                FrameDoc.Visible = False
                PannelloDoc.Update()
            End If
            upDownload.Update()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Reruns the search only when RefreshGrd is set, by the refresh button or a deadline click.
    ''' PreRender runs after Page_Load and the click handlers, so the flag set there is seen in the
    ''' same request. It needs a non-empty ParamRic and a StrutColl. It clears the flag, stores the
    ''' new DataSet and builds the table again over the one Page_Load drew. Being a postback, the
    ''' record count and pager are not recomputed.
    ''' </summary>
    Private Sub PannelloTabella_PreRender(sender As Object, e As EventArgs) Handles PannelloTabella.PreRender
        Dim Cmd As String
        Dim ArrParam() As String
        Dim DaPresentare As Collection = New Collection
        Dim dSet As New DataSet

        If (Not (IWCL.objSession.RefreshGrd)) Then
            Exit Sub
        End If

        Cmd = IWCL.objSession.ParamRic
        If Not (Cmd = "") And Not (IWCL.objSession.StrutColl Is Nothing) Then
            ArrParam = Split(Cmd, "|#|", -1, CompareMethod.Text)
            DaPresentare = IWCL.objSession.StrutColl

            ' Unlike Ordina, the ParamRic fields are passed to Ricerca directly in their stored
            ' order.
            IWCL.ObjClsTDoc.Ricerca(DaPresentare, ArrParam(0), ArrParam(1), ArrParam(2), ArrParam(3), ArrParam(4), dSet, Cmd, IWCL.objSession.OrderBy, ArrParam(5), ArrParam(6))

            IWCL.objSession.RefreshGrd = False
            IWCL.objSession.DataSetRicerca = dSet
            CaricaTabella(dSet)

        End If

    End Sub

    ''' <summary>
    ''' Once DownloadInCorso is False the polling stops, and the results panel is redrawn so the
    ''' grid reflects the finished request.
    ''' </summary>
    Protected Sub tmr_Tick(sender As Object, e As EventArgs) Handles tmr.Tick
        If IWCL.objSession.DownloadInCorso = False Then
            tmr.Enabled = False
            PannelloTabella.Update()
        End If
    End Sub

    ''' <summary>
    ''' Loads the attachments page of the selected document unless its ID equals ExIDDOC, and hides
    ''' the frame when nothing is selected.
    ''' </summary>
    Private Sub VisualizzaAllegati()

        If (IDDOC.Value <> "" And IDDOC.Value <> ExIDDOC.Value) Then
            FrameDoc.Attributes("src") = "Allegati.aspx?IdDocumento=" & IDDOC.Value
        End If
        PannelloDoc.Update()
        If IDDOC.Value = "" Then
            FrameDoc.Visible = False
            PannelloDoc.Update()
        End If
        upDownload.Update()

    End Sub
    ''' <summary>
    ''' Moves to the next page only while below the total in LblTotPag. RecordInizio moves by
    ''' nMaxRecord: from 101 to 201 when going from page 2 to page 3.
    ''' </summary>
    Protected Sub CmdSucc_Click(sender As Object, e As EventArgs) Handles CmdSucc.Click
        If IWCL.objSession.PagCorr < CInt(LblTotPag.Text) Then
            IWCL.objSession.PagCorr = IWCL.objSession.PagCorr + 1
            IWCL.objSession.RecordInizio = IWCL.objSession.RecordInizio + nMaxRecord
            TxtPag.Text = (TxtPag.Text) + 1
            IWCL.objSession.PagCorr = TxtPag.Text
            CaricaTabella(IWCL.objSession.DataSetRicerca)
            PannelloTabella.Update()
        End If
    End Sub

    ''' <summary>
    ''' Moves to the previous page down to page 1, pulling RecordInizio back by nMaxRecord.
    ''' </summary>
    Protected Sub CmdPrec_Click(sender As Object, e As EventArgs) Handles CmdPrec.Click
        If IWCL.objSession.PagCorr > 1 Then
            IWCL.objSession.PagCorr = IWCL.objSession.PagCorr - 1
            IWCL.objSession.RecordInizio = IWCL.objSession.RecordInizio - nMaxRecord
            TxtPag.Text = (TxtPag.Text) - 1
            CaricaTabella(IWCL.objSession.DataSetRicerca)
            PannelloTabella.Update()
        End If
    End Sub

    ''' <summary>
    ''' The last page starts at nMaxRecord * (total - 1) + 1, so with 3 pages it starts at record
    ''' 201. Nothing happens when that page is already shown.
    ''' </summary>
    Protected Sub CmdUltima_Click(sender As Object, e As EventArgs) Handles CmdUltima.Click
        If LblTotPag.Text <> TxtPag.Text And LblTotPag.Text > 0 Then
            IWCL.objSession.PagCorr = LblTotPag.Text
            IWCL.objSession.RecordInizio = nMaxRecord * (CInt(LblTotPag.Text) - 1) + 1
            TxtPag.Text = LblTotPag.Text
            CaricaTabella(IWCL.objSession.DataSetRicerca)
            PannelloTabella.Update()
        End If
    End Sub

    ''' <summary>
    ''' Returns to page 1 and record 1 with no checks.
    ''' </summary>
    Protected Sub CmdPrima_Click(sender As Object, e As EventArgs) Handles CmdPrima.Click
        IWCL.objSession.PagCorr = 1
        IWCL.objSession.RecordInizio = 1
        TxtPag.Text = 1
        CaricaTabella(IWCL.objSession.DataSetRicerca)
        PannelloTabella.Update()
    End Sub

    ''' <summary>
    ''' Text that is not a number falls back to the current page. Values above the total are clamped
    ''' to the last page, and values below 1 to page 1. Any other page starts at 100 * page - 99, so
    ''' page 4 starts at record 301.
    ''' </summary>
    Protected Sub TxtPag_TextChanged(sender As Object, e As EventArgs) Handles TxtPag.TextChanged
        Dim nPag As Integer
        If Not Integer.TryParse(TxtPag.Text, nPag) Then nPag = IWCL.objSession.PagCorr
        TxtPag.Text = nPag
        If TxtPag.Text = "1" Then
            IWCL.objSession.RecordInizio = 1
        ElseIf TxtPag.Text = LblTotPag.Text Then
            IWCL.objSession.RecordInizio = nMaxRecord * (CInt(LblTotPag.Text) - 1) + 1
        ElseIf CInt(TxtPag.Text) > CInt(LblTotPag.Text) Then
            TxtPag.Text = LblTotPag.Text
            IWCL.objSession.RecordInizio = nMaxRecord * (CInt(LblTotPag.Text) - 1) + 1
        ElseIf CInt(TxtPag.Text) < 1 Then
            TxtPag.Text = "1"
            IWCL.objSession.RecordInizio = 1
        Else
            IWCL.objSession.RecordInizio = (nMaxRecord * TxtPag.Text) - 99
        End If
        IWCL.objSession.PagCorr = CInt(TxtPag.Text)
        CaricaTabella(IWCL.objSession.DataSetRicerca)
        PannelloTabella.Update()
    End Sub

    ''' <summary>
    ''' Exports the results as CSV in the frame. ExportGrd stays set while ExportToFile runs, and a
    ''' load of this page meanwhile does nothing.
    ''' </summary>
    Protected Sub CmdExportGriglia_Click(sender As Object, e As EventArgs) Handles CmdExportGriglia.Click
        IWCL.objSession.ExportGrd = True
        FrameDoc.Visible = True
        ' Now makes the export URL differ on each click.
        FrameDoc.Attributes("src") = "ExportToFile.aspx?Now=" & Now
        PannelloDoc.Update()
    End Sub

    ''' <summary>
    ''' Only sets the flag and blanks the frame. The search itself reruns in
    ''' PannelloTabella_PreRender later in the same request.
    ''' </summary>
    Protected Sub CmdRefreshGriglia_Click(sender As Object, e As EventArgs) Handles CmdRefreshGriglia.Click
        IWCL.objSession.RefreshGrd = True
        FrameDoc.Attributes("Src") = "ABOUT:BLANK"
        PannelloDoc.Update()
    End Sub

    ''' <summary>
    ''' With unisci False, splits StrIn at the first || into StrOut1 and StrOut2, or puts all of it
    ''' in StrOut1 and leaves StrOut2 empty. With unisci True, joins the parts back into StrIn,
    ''' cutting StrOut1 so the result fits in 255 characters. Returns False when an exception
    ''' occurs.
    ''' </summary>
    Private Function SeparaScadenziario(ByRef StrIn As String, ByRef StrOut1 As String, ByRef StrOut2 As String, ByRef unisci As Boolean) As Boolean
        Try
            If unisci = False Then
                If StrIn.Contains(SCAD_SEPARATOR) Then
                    ' InStr is 1-based: for "abc||de" it returns 4, so StrOut1 is Substring(0, 3)
                    ' = "abc" and StrOut2 is Substring(5, 7 - 3 - 2) = "de".
                    StrOut1 = StrIn.Substring(0, InStr(StrIn, SCAD_SEPARATOR) - 1)
                    StrOut2 = StrIn.Substring(InStr(StrIn, SCAD_SEPARATOR) + 1, StrIn.Length - StrOut1.Length - 2)
                Else
                    StrOut1 = StrIn
                    StrOut2 = ""
                End If
            Else
                Dim strtmp As String = ""
                strtmp = StrOut1 & SCAD_SEPARATOR & StrOut2
                ' A 300-character StrOut1 with a 10-character StrOut2 is cut to 255 - 10 - 2 = 243
                ' characters, so the joined text is exactly 255.
                If strtmp.Length > 255 Then
                    strtmp = StrOut1.Substring(0, 255 - StrOut2.Length - 2) & SCAD_SEPARATOR & StrOut2
                    StrIn = strtmp
                Else
                    StrIn = StrOut1 & SCAD_SEPARATOR & StrOut2
                End If
            End If
            SeparaScadenziario = True
        Catch ex As Exception
            SeparaScadenziario = False
        End Try
    End Function

End Class
