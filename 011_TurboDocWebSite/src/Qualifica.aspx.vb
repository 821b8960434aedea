' Uploads files through the CuteWebUI attachment control, lists them in a table of image buttons
' built in code, and files the checked ones as new records of the session's document type with
' state DocumentoParcheggiatoWeb. Bulk filing (ParcheggiaTutto) inserts and uploads each checked
' item straight from its stream. Single filing previews one file at a time: CaricaImmagine keeps
' the file's bytes and name in the session, and Parcheggia later uploads them together with the
' typed values. LoadTab rebuilds the table on each request, and Page_Load detects its button
' clicks by scanning the posted form keys. A second table lists the rows GetCliFor returns for the
' search text.
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports CuteWebUI
Imports System.Drawing
Imports System.Drawing.Drawing2D

Imports System
Imports System.Data


Public Class Qualifica
    Inherits System.Web.UI.Page
    'Dichiarazione unica variabile per utilizzo web
    Dim IWCL As New ModGeneral.GenClass
    ''' <summary>
    ''' Read from the session in every Page_Load, before any click handler runs; it is passed to
    ''' Inserimento as the document type and builds the "K_" key of the field list lookup.
    ''' </summary>
    Dim SelDoc As String
    Dim SelSoc As String
    ''' <summary>
    ''' LoadTab names its buttons with these prefixes plus the row index, and Page_Load reads the
    ''' index back from the posted key, so both sides must use the same values.
    ''' </summary>
    Const PrefixDel As String = "DEL_"      ' prefisso immagine cancella
    Const PrefixChk As String = "CHK_"      ' prefisso immagine abilita

    ''' <summary>
    ''' Joins two session values with an underscore, e.g. "S1" and "D2" give "S1_D2".
    ''' </summary>
    Protected ReadOnly Property GetSoc() As Object
        Get
            Return IWCL.objSession.SocietaWeb & "_" & IWCL.objSession.DocumentoSelezWeb
        End Get
    End Property

    ''' <summary>
    ''' An ImageButton posts its name with ".x" and ".y" suffixes, so a key such as "DEL_3.x" makes
    ''' LoadTab remove item 3 and "CHK_3.x" makes it flip item 3's check. Only the first matching
    ''' key is handled. When no table button was clicked, the table is still rebuilt, because
    ''' controls added in code exist only for the request that adds them.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim bChDel As Boolean = False
        Dim b As Boolean = False
        Dim sIndex As String
        Dim sSel As String
        Dim sfield As String


        Try
            If Not IWCL.CheckSession() Then
                Response.Redirect("SessionEnded.htm")
                Response.End()
                Return
            End If

            If IsPostBack Then
                ' A value posted in Codice moves into txtb, the search text LoadTabRic uses, and
                ' is then emptied so the next postback does not apply it again.
                If Codice.Value <> "" Then
                    txtb.Text = Codice.Value
                    Codice.Value = ""
                End If
            End If

            lblMsg.Text = ""

            SelDoc = IWCL.objSession.DocumentoWeb
            SelSoc = IWCL.objSession.SocietaWeb

            For Each sfield In Request.Form.AllKeys
                If Not sfield Is Nothing Then
                    If sfield.StartsWith(PrefixDel) AndAlso sfield.EndsWith("x") Then
                        ' Removing the prefix and splitting on the dot drop the coordinate suffix:
                        ' "CHK_12.x" becomes "12.x" and then "12".
                        sSel = sfield.Replace(PrefixDel, "")
                        sIndex = sSel.Split("."c)(0)
                        LoadTab("", sIndex)
                        bChDel = True
                        Exit For
                    Else
                        If sfield.StartsWith(PrefixChk) AndAlso sfield.EndsWith("x") Then
                            sSel = sfield.Replace(PrefixChk, "")
                            sIndex = sSel.Split("."c)(0)
                            LoadTab(sIndex, "")
                            bChDel = True
                            Exit For
                        End If
                    End If
                End If
            Next

            ' With no items the table is left empty, since its rows are not kept between requests.
            If Attachments1.Items.Count > 0 And Not bChDel Then
                LoadTab()
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The button caption doubles as the state: "Seleziona Tutto" checks every item and switches
    ''' the caption to "Deseleziona Tutto"; any other caption unchecks them all. LoadTab then
    ''' redraws the check icons from the new Checked values.
    ''' </summary>
    Protected Sub SelDesel(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdSelDesel.Click
        Dim Item As AttachmentItem
        Dim Sel As Boolean = False

        Try
            If CmdSelDesel.Text = "Seleziona Tutto" Then
                Sel = True
                CmdSelDesel.Text = "Deseleziona Tutto"
            Else
                Sel = False
                CmdSelDesel.Text = "Seleziona Tutto"
            End If

            For Each Item In Attachments1.Items
                Item.Checked = Sel
            Next
            LoadTab()
            UpdateUpload.Update()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Walks the items from the last index down, so that Remove() on a filed item does not shift
    ''' the indexes still to be visited. Each checked item gets its own Inserimento call with an
    ''' empty number, empty text and empty reference arrays. Its stream is then read into a FileSize
    ''' buffer and uploaded. A filed item leaves the list. A failed item stays checked and its error
    ''' is appended to lblMsg, so pressing the button again retries only the failed ones.
    ''' </summary>
    Protected Sub ParcheggiaTutto(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnQualifica.Click
        Dim i As Integer
        Dim lngIdPref As Long
        Dim Item As CuteWebUI.AttachmentItem
        Dim Stream As Object
        Dim FileData As Byte()
        Dim strMsgErr As String = ""
        Dim bErrore As Boolean = False

        Try
            ' Disabled while the loop runs; the Finally block enables it again whatever happens.
            PnlUpload.Enabled = False

            ' VB sizes arrays by their upper bound, so strRefCom has 12 slots (0 to 11),
            ' strRefForn 4 and strRif 5; Parcheggia fills the same layout.
            Dim strRefCom(11) As String
            Dim strRefForn(3) As String
            Dim strRif(4) As String

            lblMsg.Text = ""

            For i = Attachments1.Items.Count - 1 To 0 Step -1
                Item = Attachments1.Items.Item(i)

                If Item.Checked Then
                    lngIdPref = IWCL.ObjClsTDoc.Inserimento(SelDoc, ClsTurboDocWeb.StatoDocumento.DocumentoParcheggiatoWeb, _
                                                        String.Empty, String.Empty, _
                                                        strRefCom, strRif, strRefForn, strMsgErr, False)

                    If lngIdPref > 0 Then
                        Stream = Item.OpenStream()
                        ' The item is unchecked before the upload; a failed upload checks it again.
                        Item.Checked = False
                        ' A 1,000-byte file gives a buffer with indexes 0 to 999. A zero-byte file
                        ' gives an empty array, which is not Nothing and so still goes to
                        ' UploadFile.
                        ReDim FileData(Item.FileSize - 1)
                        Stream.Read(FileData, 0, Convert.ToInt32(Item.FileSize))

                        If Not FileData Is Nothing Then
                            If IWCL.ObjClsTDoc.UploadFile(True, lngIdPref, FileData, strMsgErr, Item.FileName, IWCL.objSession.SocietaWeb, False) Then
                                lblMsg.Text = lblMsg.Text & "Documento " & Server.HtmlEncode(Item.FileName) & " parcheggiato. </br>"
                                UpdatePreview.Update()
                                Attachments1.Items.Item(i).Remove()
                            Else
                                ' The record without its file is removed, so filing the file again makes no second one.
                                IWCL.ObjClsTDoc.EliminaDocumento(lngIdPref)
                                Item.Checked = True
                                bErrore = True
                                lblMsg.Text = lblMsg.Text & "Errore nel parcheggio del documento " & Server.HtmlEncode(Item.FileName) & ": " & strMsgErr & " </br>"
                            End If
                        End If
                    Else
                        bErrore = True
                        lblMsg.Text = lblMsg.Text & "Errore nel parcheggio del documento " & Server.HtmlEncode(Item.FileName) & ": " & strMsgErr & " </br>"
                    End If
                End If
            Next

            ' The success line is added only when no insert or upload failed.
            If Not bErrore Then lblMsg.Text = lblMsg.Text & "Parcheggio avvenuto correttamente."
            LoadTab()
        Catch ex As Exception
            ' This replaces the accumulated text, so the per-file lines written before the
            ' exception no longer show.
            lblMsg.Text = "Riscontrato errore durante l'operazione di parcheggio:" & strMsgErr
        Finally
            PnlUpload.Enabled = True
            UpdatePreview.Update()
            UpdateUpload.Update()
        End Try
    End Sub


    ''' <summary>
    ''' Starts one-by-one filing. The bulk button stays disabled while a preview is open, and
    ''' CaricaPrimo(True) loads the checked item with the highest index. With nothing checked it
    ''' returns False, so the panel is hidden and the bulk button is enabled again at once.
    ''' </summary>
    Protected Sub ParcheggiaSingolo(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnQualSing.Click
        Try
            lblMsg.Text = ""
            BtnQualifica.Enabled = False

            If Not CaricaPrimo(True) Then

                PnlParc.Visible = False
                BtnQualifica.Enabled = True
                UpdatePreview.Update()
            End If
            PnlMain.Visible = True
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' With bPrimo True, previews the first checked item met going down from the last index. With
    ''' bPrimo False, as after a successful Parcheggia, the first checked item met is the one just
    ''' filed: it is removed, bPrimo turns True and the next checked item is previewed. Example:
    ''' items 0 to 3 with 1 and 3 checked and bPrimo False: item 3 is removed, item 2 is skipped,
    ''' and item 1 is loaded and its row highlighted. The last assignment returns True only when a
    ''' file was loaded.
    ''' </summary>
    Function CaricaPrimo(ByVal bPrimo As Boolean) As Boolean
        Dim i As Integer
        Dim Item As AttachmentItem
        Dim Stream As Object
        Dim FileData As Byte()
        Dim Carica As Boolean = False

        Try
            ' Registered on each call; ASP.NET emits a startup script with a given type and key
            ' only once per response.
            ScriptManager.RegisterStartupScript(Page, Me.GetType(), "xxx", " EnterToTab.init(document.forms.form1, true);", True)
            CaricaPrimo = True
            PnlParc.Visible = True

            For i = Attachments1.Items.Count - 1 To 0 Step -1
                Item = Attachments1.Items.Item(i)

                If Item.Checked And bPrimo Then
                    Carica = True
                    Stream = Item.OpenStream()
                    ReDim FileData(Item.FileSize - 1)
                    Stream.Read(FileData, 0, Convert.ToInt32(Item.FileSize))

                    ' mostra immagine
                    CaricaImmagine(Item.FileName, FileData)

                    Exit For
                Else
                    If Item.Checked Then
                        bPrimo = True
                        Attachments1.Items.Item(i).Remove()
                    End If
                End If

            Next
            ' After a loop that loads nothing, i ends at -1, which matches no row, so no row is
            ' highlighted. Only rowSel is passed, so LoadTab does not call back into CaricaPrimo.
            LoadTab(, , i)
            CaricaPrimo = Carica
            UpdatePreview.Update()
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' An empty name changes nothing, so the session keeps the file stored before.
    ''' </summary>
    Public Sub CaricaImmagine(ByVal sNomeFile As String, ByVal Photo As Byte())
        Dim sBtnVis As String = ""
        Dim oImg As Object = Nothing

        Try

            If sNomeFile <> "" Then
                Dim newPhoto() As Byte = Photo
                ' 3 * 1024 * 1024 = 3,145,728 bytes. A larger file gets no preview and is not kept
                ' for filing: the session no longer holds the file before it.
                Dim MaxSize As Long = 3 * 1024 * 1024

                ' Controllo che non superi la dimensione massima
                If Photo.Length > MaxSize Then
                    IWCL.objSession.PhotoDoc = Nothing
                    IWCL.objSession.NomeFile = ""
                    FramePrew.Attributes("Src") = ""
                    lblMsg.Text = "Dimensione massima del file superata"
                    Return
                End If

                ' The name is URL-encoded so that spaces, ampersands and similar characters
                ' survive in the query. The browser requests the frame only after this response,
                ' by which time the session values below are set.
                FramePrew.Attributes("Src") = "Preview.aspx?sNomeFile=" & Server.UrlEncode(sNomeFile) & "&bVisDoc=True"

                ' Memorizza il documento da importare
                IWCL.objSession.PhotoDoc = Photo

                IWCL.objSession.NomeFile = sNomeFile
                UpdatePreview.Update()
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Files the previewed document. It looks up the field list stored under "K_" &amp; SelDoc and
    ''' finds the field labelled IMPORTO, then writes txtImp into the matching reference slot. It
    ''' inserts the record with txtNumDoc and txt_1_1, then uploads the bytes held in the session.
    ''' On success the inputs are cleared and CaricaPrimo(False) moves on to the next checked file;
    ''' when none remains, the preview panel closes.
    ''' </summary>
    Protected Sub Parcheggia(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdParcheggia.Click
        Dim ls As Object
        Dim i As Integer
        Dim j As Integer = 0
        Dim lngIdPref As Long
        Dim FileData As Byte()
        Dim strMsgErr As String = ""

        Dim listtmp As Collection

        Try

            listtmp = IWCL.ObjClsTDoc.LstDocumentiWeb

            ls = listtmp.Item("K_" & SelDoc)

            For i = 0 To UBound(ls.strutdoc)
                ' The match ignores case and surrounding spaces. j stays 0 when no label matches,
                ' and the test below treats a match at index 0 the same way, so the amount is
                ' written only for a field at index 1 or later.
                If Trim(UCase(ls.StrutDoc(i).LabelCampo)) = "IMPORTO" Then
                    j = i
                    Exit For
                End If
            Next

            Dim strRefCom(11) As String
            Dim strRefForn(3) As String
            Dim strRif(4) As String

            ' Inserisce il riferimento documento
            If j > 0 Then
                ' The field's column names its array and slot: campokeyN goes to strRefCom(N),
                ' datoN to strRif(N), listaN to strRefForn(N).
                Dim sCampoImp As String = LCase(ls.StrutDoc(j).CampoDB)
                ' Example: CampoDB "CampoKey3" becomes "campokey3", and Mid from character 9 gives
                ' "3", so txtImp goes to strRefCom(3). A slot number beyond 11, 3 or 4 for the
                ' three arrays throws and lands in the Catch.
                If sCampoImp.StartsWith("campokey") Then
                    strRefCom(CInt(Mid(sCampoImp, 9))) = txtImp.Text
                ElseIf sCampoImp.StartsWith("lista") Then
                    strRefForn(CInt(Mid(sCampoImp, 6))) = txtImp.Text
                ElseIf sCampoImp.StartsWith("dato") Then
                    strRif(CInt(Mid(sCampoImp, 5))) = txtImp.Text
                End If
            End If

            lngIdPref = IWCL.ObjClsTDoc.Inserimento(SelDoc, ClsTurboDocWeb.StatoDocumento.DocumentoParcheggiatoWeb, _
                                                    txtNumDoc.Text, txt_1_1.Text, _
                                                    strRefCom, strRif, strRefForn, strMsgErr, False)

            If lngIdPref > 0 Then
                ' The bytes and name come from the session, set by the last CaricaImmagine call;
                ' a file over the size limit left none.
                FileData = IWCL.objSession.PhotoDoc

                If Not FileData Is Nothing AndAlso IWCL.ObjClsTDoc.UploadFile(True, lngIdPref, FileData, strMsgErr, IWCL.objSession.NomeFile, IWCL.objSession.SocietaWeb, False) Then
                    txt_1_1.Text = ""
                    txtNumDoc.Text = ""
                    txtImp.Text = ""
                    txtb.Text = ""

                    If Not CaricaPrimo(False) Then

                        PnlParc.Visible = False
                        BtnQualifica.Enabled = True
                        UpdatePreview.Update()
                    End If
                Else
                    ' The record without its file is removed, so filing the file again makes no second one.
                    IWCL.ObjClsTDoc.EliminaDocumento(lngIdPref)
                    ' Err.Raise throws, so control passes to the Catch, which shows strMsgErr.
                    Err.Raise(1000, , strMsgErr)
                End If
            End If

            UpdatePreview.Update()
            UpdateUpload.Update()
        Catch ex As Exception
            ' When the exception came from another step, strMsgErr may still be empty and only the
            ' prefix is shown.
            lblMsg.Text = "Riscontrato errore: " & strMsgErr
        End Try
    End Sub

    Sub Attachments1_AttachmentAdded(ByVal sender As Object, ByVal args As CuteWebUI.AttachmentItemEventArgs) _
     Handles Attachments1.AttachmentAdded
    End Sub

    ''' <summary>
    ''' Rebuilds TblAlleg from scratch. sSel names the row whose check is flipped, sDel the row
    ''' whose item is removed without being drawn, and rowSel the row painted as the one on preview.
    ''' All three are index strings compared with CStr(i). Rows are drawn from the highest index
    ''' down, so removing item sDel leaves the indexes of the rows still to be drawn unchanged.
    ''' </summary>
    Private Sub LoadTab(Optional ByVal sSel As String = "", Optional ByVal sDel As String = "", Optional ByVal rowSel As String = "")
        Dim row As TableRow
        Dim cel As TableCell
        Dim Item As AttachmentItem
        Dim Butt As ImageButton
        Dim i As Integer = 0

        TblAlleg.Rows.Clear()

        row = New TableRow
        cel = New TableCell()
        Butt = New ImageButton

        row.CssClass = "Bottone"

        cel = New TableCell()
        cel.HorizontalAlign = HorizontalAlign.Center
        cel.Controls.Add(New LiteralControl("<nobr><b>&nbsp;Sel.</font>"))
        row.Cells.Add(cel)
        cel = Nothing
        cel = New TableCell()
        cel.Controls.Add(New LiteralControl("<nobr><b>&nbsp;Documento</font>"))
        row.Cells.Add(cel)
        cel = Nothing
        cel = New TableCell()
        cel.HorizontalAlign = HorizontalAlign.Center
        cel.Controls.Add(New LiteralControl("<nobr><b>&nbsp;Rimuovi</font>"))
        row.Cells.Add(cel)

        TblAlleg.Rows.Add(row)

        For i = Attachments1.Items.Count - 1 To 0 Step -1
            Item = Attachments1.Items.Item(i)

            row = Nothing
            row = New TableRow
            cel = Nothing
            cel = New TableCell
            'non cancella
            If CStr(i) <> sDel Then
                Butt = New ImageButton()
                Butt.Height = 16
                Butt.Width = 16
                Butt.ImageAlign = ImageAlign.AbsMiddle

                ' Only the row named by sSel flips: a checked item gets the Chk.Ico icon and is
                ' unchecked, and an unchecked one gets ChkTrue.Ico and is checked. Every other row
                ' just mirrors its Checked value.
                If sSel <> "" Then
                    If CStr(i) = sSel Then 'flag nuovo
                        If Item.Checked Then 'controllo se non selezionato
                            Butt.ImageUrl = "Immagini/Chk.Ico"
                            Butt.ID = PrefixChk & i
                            Item.Checked = False
                        Else
                            Butt.ImageUrl = "Immagini/ChkTrue.Ico"
                            Butt.ID = PrefixChk & i
                            Item.Checked = True
                        End If

                    Else
                        If Not Item.Checked Then
                            Butt.ImageUrl = "Immagini/Chk.Ico"
                            Butt.ID = PrefixChk & i
                            Item.Checked = False
                        Else
                            Butt.ImageUrl = "Immagini/ChkTrue.Ico"
                            Butt.ID = PrefixChk & i
                            Item.Checked = True
                        End If
                    End If
                Else
                    If Not Item.Checked Then
                        Butt.ImageUrl = "Immagini/Chk.Ico"
                        Butt.ID = PrefixChk & i
                        Item.Checked = False
                    Else
                        Butt.ImageUrl = "Immagini/ChkTrue.Ico"
                        Butt.ID = PrefixChk & i
                        Item.Checked = True
                    End If
                End If

                Butt.Visible = True
                cel.HorizontalAlign = HorizontalAlign.Center
                cel.Width = Unit.Pixel("30")
                cel.Height = Unit.Pixel("3")
                cel.Controls.Add(Butt)
                row.Cells.Add(cel)

                cel = Nothing
                cel = New TableCell
                cel.Height = Unit.Pixel("3")
                cel.Controls.Add(New LiteralControl("<nobr><b>&nbsp;" + Server.HtmlEncode(Item.FileName) + "</font>"))
                row.Cells.Add(cel)

                cel = Nothing
                cel = New TableCell()

                Butt = New ImageButton()
                Butt.Height = 16
                Butt.Width = 16
                Butt.ImageAlign = ImageAlign.AbsMiddle

                Butt.ToolTip = "Rimuovi Documento"
                Butt.ImageUrl = "Immagini/Error.Ico"
                Butt.ID = PrefixDel & i
                Butt.Visible = True

                cel.HorizontalAlign = HorizontalAlign.Center
                cel.Width = Unit.Pixel("50")
                cel.Height = Unit.Pixel("3")
                cel.Controls.Add(Butt)
                row.Cells.Add(cel)
                row.Attributes("onmouseover") = "highlight(this, true);"
                row.Attributes("onmouseout") = "highlight(this, false);"

                'evidenzia la riga documento riferito all'indice utilizzato per la preview
                If rowSel <> "" Then
                    If rowSel = CStr(i) Then
                        row.BackColor = System.Drawing.ColorTranslator.FromHtml("#5B77CC")
                        row.ForeColor = Color.White
                    End If
                End If

                TblAlleg.Rows.Add(row)

            Else
                If CStr(i) = sDel Then
                    Attachments1.Items.Item(i).Remove()
                End If
            End If
        Next

        ' After a removal, the preview is reloaded from the highest checked item, since the
        ' removed file may have been the one on show; with none checked, the preview panel closes.
        If sDel <> "" Then
            If Not CaricaPrimo(True) Then
                PnlParc.Visible = False
                BtnQualifica.Enabled = True
                UpdatePreview.Update()
            End If
        End If

        PnlMain.Width = TblAlleg.Width
        UpdateUpload.Update()

    End Sub


    Private Sub UpdateUpload_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles UpdateUpload.Load
    End Sub

    Private Sub UpdateUpload_PreRender(ByVal sender As Object, ByVal e As System.EventArgs) Handles UpdateUpload.PreRender
    End Sub

    ''' <summary>
    ''' Switches the page to upload mode: the uploader, PnlMain2 and CmdAnnulla appear, while the
    ''' list and the three action buttons are hidden.
    ''' </summary>
    Protected Sub CmdCaricaDoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdCaricaDoc.Click
        Attachments1.Visible = True
        PnlMain2.Visible = True
        CmdAnnulla.Visible = True
        PnlMain.Visible = False
        CmdSelDesel.Visible = False
        BtnQualifica.Visible = False
        BtnQualSing.Visible = False
        CmdCaricaDoc.Text = "Seleziona Documenti"
        UpdateUpload.Update()
    End Sub

    ''' <summary>
    ''' Leaves upload mode. The action buttons come back only if at least one file is listed;
    ''' otherwise they stay hidden from CmdCaricaDoc_Click.
    ''' </summary>
    Protected Sub CmdAnnulla_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdAnnulla.Click
        Attachments1.Visible = False
        PnlMain2.Visible = False
        PnlMain.Visible = True
        CmdAnnulla.Visible = False
        If Attachments1.Items.Count > 0 Then
            CmdSelDesel.Visible = True
            BtnQualifica.Visible = True
            BtnQualSing.Visible = True
        End If
        CmdCaricaDoc.Text = "Aggiungi Documenti"
        UpdateUpload.Update()
    End Sub

    Private Sub Attachments1_DataBinding(ByVal sender As Object, ByVal e As EventArgs) Handles Attachments1.DataBinding
    End Sub

    ''' <summary>
    ''' Draws the table with the newly uploaded items, then returns to list mode the same way
    ''' CmdAnnulla_Click does.
    ''' </summary>
    Private Sub Attachments1_UploadCompleted(ByVal sender As Object, ByVal args() As CuteWebUI.UploaderEventArgs) Handles Attachments1.UploadCompleted

        LoadTab()
        Attachments1.Visible = False
        PnlMain2.Visible = False
        PnlMain.Visible = True
        CmdAnnulla.Visible = False
        If Attachments1.Items.Count > 0 Then
            CmdSelDesel.Visible = True
            BtnQualifica.Visible = True
            BtnQualSing.Visible = True
        End If
        CmdCaricaDoc.Text = "Aggiungi Documenti"
        UpdateUpload.Update()
    End Sub

    ''' <summary>
    ''' Skips the file on preview: going down from the last index, it unchecks the first checked
    ''' item and previews the second. Example: with items 4 and 2 checked, item 4 is unchecked and
    ''' item 2 is loaded and highlighted. With a single checked item, that item is only unchecked;
    ''' CaricaImmagine is not called, so the session keeps the previous file.
    ''' </summary>
    Protected Sub SuccDoc(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdSucc.Click
        Dim Carica As Boolean = False
        Dim Item As CuteWebUI.AttachmentItem
        Dim Stream As Object
        Dim FileData As Byte()
        Dim i As Integer
        Dim j As Integer = 0

        Try
            PnlParc.Visible = True

            For i = Attachments1.Items.Count - 1 To 0 Step -1
                Item = Attachments1.Items.Item(i)
                If Item.Checked Then
                    j += 1
                    If j = 1 Then
                        Attachments1.Items.Item(i).Checked = False
                    Else
                        Carica = True
                        Stream = Item.OpenStream()
                        ReDim FileData(Item.FileSize - 1)
                        Stream.Read(FileData, 0, Convert.ToInt32(Item.FileSize))

                        ' mostra immagine
                        CaricaImmagine(Item.FileName, FileData)

                        Exit For
                    End If
                End If
            Next
            LoadTab(, , i)
            UpdatePreview.Update()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Closes one-by-one filing without filing anything and enables the bulk button again; the
    ''' checks are left as they are.
    ''' </summary>
    Protected Sub Termina(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdFine.Click
        lblMsg.Text = ""
        BtnQualifica.Enabled = True
        PnlParc.Visible = False
        UpdatePreview.Update()
    End Sub

    ''' <summary>
    ''' Fills TblCod with the Codice and Denominazione values of the rows GetCliFor returns for the
    ''' text in txtb. Each row gets the ID ROW_n and its code as tooltip. The row whose position
    ''' equals HF.Value gets a beige background, and an empty HF.Value is set to "0" so that the
    ''' first row is marked.
    ''' </summary>
    Private Sub LoadTabRic()
        Dim i As Integer
        Dim objDataSet As DataSet
        Dim strErrore As String = ""
        Dim DR As DataTableReader = Nothing

        Try
            Dim row As TableRow
            Dim cel As TableCell

            objDataSet = Nothing
            DR = Nothing
            i = 0

            IWCL.ObjClsTDoc.GetCliFor("C", objDataSet, strErrore, txtb.Text)


            ' A Nothing result leaves the table empty instead of drawing a header with no rows.
            If objDataSet Is Nothing Then
                TblCod.Rows.Clear()
                Return
            End If

            DR = objDataSet.CreateDataReader()
            TblCod.Rows.Clear()

            row = New TableRow()
            cel = New TableCell()
            ' Header
            row.CssClass = "Bottone"

            cel = New TableCell()
            cel.Controls.Add(New LiteralControl("<b>&nbsp;Codice</font>"))
            row.Cells.Add(cel)
            cel = Nothing

            cel = New TableCell()
            cel.HorizontalAlign = HorizontalAlign.Center
            cel.Controls.Add(New LiteralControl("<b>&nbsp;Descrizione</font>"))
            row.Cells.Add(cel)

            TblCod.Rows.Add(row)

            '28/05/08 correzione bug
            If HF.Value = "" Then
                HF.Value = "0"
            End If

            While DR.Read
                row = New TableRow()

                cel = New TableCell()
                cel = New TableCell()
                cel.HorizontalAlign = HorizontalAlign.Right
                cel.Controls.Add(New LiteralControl("<b>&nbsp;" & Server.HtmlEncode(Convert.ToString(DR.Item("Codice"))) & "</font>"))
                row.Cells.Add(cel)
                cel = Nothing

                cel = New TableCell()
                cel.HorizontalAlign = HorizontalAlign.Right
                cel.Controls.Add(New LiteralControl("<b>&nbsp;" & Server.HtmlEncode(Convert.ToString(DR.Item("Denominazione"))) & "</font>"))
                row.Cells.Add(cel)

                If HF.Value = i.ToString Then
                    row.BackColor = Color.Beige
                End If

                row.ID = "ROW_" & i.ToString
                row.ToolTip = DR.Item("Codice")
                TblCod.Rows.Add(row)

                i += 1
            End While
        Catch ex As Exception
        End Try

        ' When no row was read, including after an exception before the first, the header is
        ' removed too, so no empty table is shown.
        If i = 0 Then
            TblCod.Rows.Clear()
        End If

    End Sub

    ''' <summary>
    ''' Runs the search on each click, using the current txtb text.
    ''' </summary>
    Private Sub button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles button.Click
        LoadTabRic()
    End Sub

End Class
