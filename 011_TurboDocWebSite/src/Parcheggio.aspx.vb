' Lets a user upload files and park them as documents of the selected type, either one at a time
' or all checked files at once. Each uploaded file is kept in ListaFile as "name||temporary path".
' CaricaGriglia rebuilds the GrdFile table from that list on every request, giving each file a
' checkbox, a select button and a remove button whose IDs carry its list index. Page_Load reads
' those IDs back from the posted form keys to decide whether to toggle, remove or highlight a row,
' so the grid and the list must share the same index order. Selection state lives in the items'
' Selected flags and in the hidden fields HRowSel and HIdRowSel.
Imports System.Web.UI.Page
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports TurboDocWebSite.ModGeneral
Imports TurboDocWebSite.ModUtility
Imports System.Drawing
Imports CuteWebUI

''' <summary>
''' Commands from the grid rebuilt in code are not wired to handlers, so Page_Load decodes them from
''' the form; the fixed buttons and the uploader use Handles.
''' </summary>
Public Class Parcheggio
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Document type and company, copied from the session in Page_Load on every request;
    ''' ParcheggiaTutto relies on them being filled there before click events run.
    ''' </summary>
    Private SelDoc As String
    Private SelSoc As String

    ''' <summary>
    ''' ID prefixes of the per-row controls built in CaricaGriglia; the number after the prefix is
    ''' the row's index in ListaFile.
    ''' </summary>
    Private Const PrefixDel As String = "DEL_"
    Private Const PrefixChk As String = "CHK_"
    Private Const PrefixSel As String = "SEL_"

    ''' <summary>
    ''' Gives access to session state and the document service; a new one is made with each page
    ''' instance, so with each request.
    ''' </summary>
    Private IWCL As New GenClass

    ''' <summary>
    ''' Joins company and selected document with an underscore, e.g. "S1" and "D2" give "S1_D2".
    ''' </summary>
    Protected ReadOnly Property GetSoc() As Object
        Get
            Return IWCL.objSession.SocietaWeb & "_" & IWCL.objSession.DocumentoSelezWeb
        End Get
    End Property

    ''' <summary>
    ''' Checks the session, the document type and the upload limit, prunes a vanished temporary
    ''' file, then either runs the grid command found in the posted keys or just rebuilds the grid.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim FlagEndUploadFTP As Boolean = False
        Dim Controllo As Boolean = False
        Dim IdxItem As Integer
        Dim i As Integer
        Dim KeyName As String
        Dim appo As String
        Dim key As String = ""
        Dim Key2 As String
        Dim FlagSel As Boolean

        FlagSel = False

        If IWCL.CheckSession() = False Then
            Response.Redirect("SessionEnded.htm")
            Response.End()
            Exit Sub
        End If

        ' Only purchase and sale invoices may be parked; ToUpper makes the comparison ignore case.
        If IWCL.objSession.DocumentoWeb.ToUpper <> "FATTURA DI ACQUISTO" And _
            IWCL.objSession.DocumentoWeb.ToUpper <> "FATTURA DI VENDITA" Then

            Response.Redirect("ErrorPage.aspx?Error=Qualifica non disponibile per il tipo di documento selezionato")
            Response.End()
            Exit Sub

        End If

        ' CmdTermina is shown again below only when a single-file view is reopened.
        CmdTermina.Visible = False

        ' Walking backwards lets an item be removed without shifting the indices still to visit.
        ' Because of the Exit For, only the first missing file found is handled per request.
        For IdxItem = Me.ListaFile.Items.Count - 1 To 0 Step -1

            ' The text after the first "||" is the temporary path: for "a.pdf||C:\t\x", InStr
            ' gives 6 and Mid starts at 8, returning "C:\t\x".
            If FileExists(Mid(Me.ListaFile.Items(IdxItem).Text, InStr(Me.ListaFile.Items(IdxItem).Text, "||", CompareMethod.Text) + 2)) = False Then

                Me.ListaFile.Items.Remove(CStr(Me.ListaFile.Items(IdxItem).Text))

                If FlagSel = False Then
                    HRowSel.Value = ""
                    HIdRowSel.Value = ""
                    ' Picks the first checked item left after the removal as the row to show,
                    ' stores its text and index in the hidden fields and redraws the grid with it
                    ' highlighted.
                    For i = 0 To Me.ListaFile.Items.Count - 1
                        If Me.ListaFile.Items(i).Selected = True Then
                            key = Me.ListaFile.Items(i).Text
                            HRowSel.Value = key
                            HIdRowSel.Value = CStr(i)
                            CaricaGriglia("", "", CStr(i))
                            Exit For
                        End If
                    Next
                End If

                ' If a checked item is left, the single-file page opens on it in the frame;
                ' otherwise the bulk controls are enabled again and the frame is blanked.
                If key <> "" Then
                    Frame.Attributes("Src") = "ParcSing.aspx?File=" & key
                    Me.CmdTermina.Visible = True
                    UpdParcSing.Update()
                Else
                    Me.CmdParcSing.Enabled = True
                    Me.CmdSelDesel.Enabled = True
                    Me.CmdParcheggia.Enabled = True
                    GrdFile.Enabled = True
                    Me.CmdTermina.Visible = False
                    Frame.Attributes("Src") = "ABOUT:BLANK"
                    UpdParcSing.Update()
                End If

                Exit For

            End If
        Next

        ' Once the session flags the daily limit, no grid command or redraw below is reached.
        If IWCL.objSession.LimitUploadUser = True Then
            Response.Redirect("ErrorPage.aspx?Error=Limite upload giornaliero superato impossibile proseguire con la qualifica")
            Response.End()
            Exit Sub
        End If

        Me.CmdParcheggia.Enabled = True
        Me.CmdParcSing.Enabled = True
        Me.CmdSelDesel.Enabled = True

        ' Refreshed on every request so the click handlers, which run after Load, see the current
        ' session choice.
        SelDoc = IWCL.objSession.DocumentoWeb
        SelSoc = IWCL.objSession.SocietaWeb

        ' The command is recovered from the posted field names, and only the first matching key is
        ' acted on.
        For Each Key2 In Request.Form.AllKeys

            ' AllKeys can hold Nothing for a posted value that has no name.
            If Key2 Is Nothing Then
                Continue For
            End If

            ' An image button posts its click point as two fields, e.g. "DEL_2.x" and "DEL_2.y";
            ' matching only the ".x" one takes each click once. Removing the prefix gives "2.x",
            ' and the split gives the index "2".
            If Key2.StartsWith(PrefixDel) AndAlso Key2.EndsWith("x") Then
                KeyName = Key2.Replace(PrefixDel, "")
                appo = KeyName.Split(".")(0)
                CaricaGriglia(, appo)
                Controllo = True
                Exit For
            ElseIf Key2.StartsWith(PrefixChk) AndAlso Key2.EndsWith("x") Then
                KeyName = Key2.Replace(PrefixChk, "")
                appo = KeyName.Split(".")(0)
                ' Passing the index as sSel makes CaricaGriglia toggle that item's check.
                CaricaGriglia(appo)
                Controllo = True
                Exit For
            ElseIf Key2.StartsWith(PrefixSel) Then
                KeyName = Key2.Replace(PrefixSel, "")
                appo = KeyName.Split(".")(0)
                HIdRowSel.Value = appo
                CaricaGriglia(, , appo)
                Controllo = True
                Exit For
            End If
        Next

        ' Table rows added in code are not kept in view state, so the grid is rebuilt on every
        ' postback that carried no grid command, keeping the last highlighted row.
        If Me.ListaFile.Items.Count > 0 And Controllo = False Then
            If HIdRowSel.Value <> "" Then
                CaricaGriglia(, , HIdRowSel.Value)
            Else
                CaricaGriglia(, , "")
            End If
        End If

    End Sub

    ''' <summary>
    ''' The button caption is the only record of the toggle: "Seleziona Tutto" checks every item and
    ''' switches the caption, and any other caption unchecks them all. Errors are swallowed.
    ''' </summary>
    Protected Sub SelDesel(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdSelDesel.Click

        Dim TCk As Boolean = False
        Dim idx As Integer

        Try
            If CmdSelDesel.Text = "Seleziona Tutto" Then
                TCk = True
                Me.CmdSelDesel.Text = "Deseleziona Tutto"
            Else
                TCk = False
                Me.CmdSelDesel.Text = "Seleziona Tutto"
            End If

            For idx = 0 To Me.ListaFile.Items.Count - 1
                Me.ListaFile.Items(idx).Selected = TCk
            Next

            ' Redraws so the check icons match the new Selected flags.
            CaricaGriglia()

            Me.UpdateUpload.Update()

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Parks every checked file: it reads the file, inserts a record in the parked state, uploads
    ''' the bytes under that record and, on success, drops the list item and deletes the temporary
    ''' file. The message for each file is appended to LblMsg.
    ''' </summary>
    Protected Sub ParcheggiaTutto(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdParcheggia.Click

        Dim i As Integer
        Dim idDocumento As Long
        Dim Img() As Byte
        Dim ErrMsg As String = ""
        Dim Errore As Boolean = False

        Try

            ' Blocco (12 slots), CliFor (4) and TabTesEstesa (5) are passed to Inserimento without
            ' being filled.
            Dim Blocco(11) As String
            Dim CliFor(3) As String
            Dim TabTesEstesa(4) As String
            Dim NomeFile As String
            Dim PathFile As String

            LblMsg.Text = ""

            ' Backward loop, because files that succeed are removed from ListaFile during it.
            For i = Me.ListaFile.Items.Count - 1 To 0 Step -1

                If Me.ListaFile.Items(i).Selected = True Then

                    Img = Nothing

                    ' For "a.pdf||C:\t\x", InStr returns 6, so Left takes 5 characters: "a.pdf".
                    NomeFile = Left(Me.ListaFile.Items(i).Text, InStr(Me.ListaFile.Items(i).Text, "||", CompareMethod.Text) - 1)
                    PathFile = Mid(Me.ListaFile.Items(i).Text, InStr(Me.ListaFile.Items(i).Text, "||", CompareMethod.Text) + 2)

                    ' The file is read first: a file that cannot be read makes no record.
                    CaricaImmagine(Img, PathFile)
                    ' Reset for each file so a failed read cannot reuse the previous file's id.
                    idDocumento = 0
                    If Not Img Is Nothing Then idDocumento = IWCL.ObjClsTDoc.Inserimento(SelDoc, ClsTurboDocWeb.StatoDocumento.DocumentoParcheggiatoWeb, "", "", Blocco, TabTesEstesa, CliFor, ErrMsg)

                    If idDocumento > 0 Then

                        ' Unchecked before the upload, so a failed upload leaves the file listed
                        ' but unchecked.
                        Me.ListaFile.Items(i).Selected = False

                        'UPLOAD
                        If IWCL.ObjClsTDoc.UploadFile(True, idDocumento, Img, ErrMsg, NomeFile, SelSoc) = True Then
                            LblMsg.Text &= "Documento " & NomeFile & " parcheggiato. </br>"
                            ' Removed by text; the backward loop leaves the lower indices still to
                            ' visit unchanged.
                            Me.ListaFile.Items.Remove(CStr(Me.ListaFile.Items(i).Text))
                            DeleteFile(PathFile)
                        Else
                            Errore = True
                            LblMsg.Text &= "Errore nel parcheggio del documento " & NomeFile & ": " & ErrMsg & " </br>"
                            ' The record without its file is removed, so parking the file again makes no second one.
                            IWCL.ObjClsTDoc.EliminaDocumento(idDocumento)
                        End If
                    Else
                        Errore = True
                        LblMsg.Text &= "Errore nel parcheggio del documento " & NomeFile & ": " & ErrMsg & " </br>"
                    End If

                End If
            Next

            ' Closes any single-file view, whose file may just have been parked.
            Frame.Attributes("Src") = "ABOUT:BLANK"

            If Errore = False Then
                LblMsg.Text &= "Parcheggio avvenuto correttamente."
            End If

            If Me.ListaFile.Items.Count = 0 Then
                Me.CmdParcheggia.Visible = False
                Me.CmdParcSing.Visible = False
                Me.CmdSelDesel.Visible = False
                Me.CmdTermina.Visible = False
            Else
                CaricaGriglia()
                Me.CmdParcheggia.Visible = True
                Me.CmdParcSing.Visible = True
                Me.CmdSelDesel.Visible = True
            End If

        Catch ex As Exception
            ' Replaces the per-file messages gathered so far with a generic one plus the last
            ' ErrMsg.
            LblMsg.Text = "Riscontrato errore durante l'operazione di parcheggio:" & ErrMsg
        Finally
            ' Runs even after an error so the panels match the number of files that remain.
            If Me.ListaFile.Items.Count > 0 Then
                Me.Lbl1.Visible = True
                Me.PnlMain.Visible = True
            Else
                Me.Lbl1.Visible = False
                Me.PnlMain.Visible = False
            End If

            If LblMsg.Text <> "" Then
                LblMsg.Visible = True
            End If

            Me.UpdateUpload.Update()
        End Try

    End Sub
    ''' <summary>
    ''' Opens ParcSing.aspx in the frame for one file: the row last highlighted (HRowSel) if it is
    ''' still listed, otherwise the first checked item. While it is open, the bulk commands and the
    ''' grid are disabled. A CmdTermina click is handled both here and by Termina.
    ''' </summary>
    Protected Sub ParcheggiaSingolo(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdParcSing.Click, CmdTermina.Click

        Dim i As Integer
        Dim key As String = ""
        Dim FlagTrovato As Boolean = False

        Try
            If HRowSel.Value <> "" Then

                ' Exact match on the whole "name||path" text; the loop does not stop, so with
                ' duplicates the last match wins.
                For i = 0 To Me.ListaFile.Items.Count - 1

                    If Me.ListaFile.Items(i).Text = HRowSel.Value Then
                        key = Me.ListaFile.Items(i).Text
                        FlagTrovato = True
                    End If
                Next
            End If

            ' With no remembered row, falls back to the first checked item, stores it in the
            ' hidden fields and redraws the grid with it highlighted.
            If FlagTrovato = False Then
                HRowSel.Value = ""

                For i = 0 To Me.ListaFile.Items.Count - 1
                    If Me.ListaFile.Items(i).Selected = True Then
                        key = Me.ListaFile.Items(i).Text
                        HRowSel.Value = key
                        HIdRowSel.Value = CStr(i)
                        CaricaGriglia("", "", CStr(i))
                        Exit For
                    End If
                Next
            End If

            If key <> "" Then

                Me.CmdParcSing.Enabled = False
                Me.CmdSelDesel.Enabled = False
                Me.CmdParcheggia.Enabled = False
                GrdFile.Enabled = False
                Me.CmdTermina.Visible = True
                ' The query carries the whole item text, temporary path included.
                Frame.Attributes("Src") = "ParcSing.aspx?File=" & key
                UpdParcSing.Update()
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds GrdFile from ListaFile: a header row, then one row per item from the last index to
    ''' the first. sSel is the index whose check is toggled, sDel is the index to remove (its row is
    ''' skipped and its file deleted after the loop), and rowSel is the index to highlight. All
    ''' three are compared as strings such as "2".
    ''' </summary>
    Private Sub CaricaGriglia(Optional ByVal sSel As String = "", Optional ByVal sDel As String = "", Optional ByVal rowSel As String = "")

        Dim row As System.Web.UI.WebControls.TableRow = New System.Web.UI.WebControls.TableRow()
        Dim cell As New System.Web.UI.WebControls.TableCell()
        Dim img As New System.Web.UI.WebControls.ImageButton()
        Dim cmdSel As New System.Web.UI.WebControls.Button
        Dim I As Integer
        Dim vIdx As Object
        Dim PathDel As String = ""

        Try

            ' Clearing first keeps repeated calls in one request from stacking rows.
            Me.GrdFile.Rows.Clear()

            'Intestazione
            row.CssClass = "Bottone"

            cell = New System.Web.UI.WebControls.TableCell()
            cell.HorizontalAlign = HorizontalAlign.Center
            cell.Controls.Add(New LiteralControl("<nobr><b>&nbsp;Sel.</font>"))
            row.Cells.Add(cell)
            cell = Nothing

            cell = New System.Web.UI.WebControls.TableCell()
            cell.Controls.Add(New LiteralControl("<nobr><b>&nbsp;Documento</font>"))
            row.Cells.Add(cell)
            cell = Nothing

            cell = New System.Web.UI.WebControls.TableCell()
            cell.HorizontalAlign = HorizontalAlign.Center
            cell.Controls.Add(New LiteralControl("<nobr><b>&nbsp;Rimuovi</font>"))
            row.Cells.Add(cell)

            I = 0

            Me.GrdFile.Rows.Add(row)

            ' Going from last to first puts the newest upload at the top and lets the sDel item be
            ' removed without disturbing the lower indices still to draw.
            For I = Me.ListaFile.Items.Count - 1 To 0 Step -1

                vIdx = Me.ListaFile.Items(I)
                row = Nothing

                row = New System.Web.UI.WebControls.TableRow()
                cell = Nothing

                cell = New System.Web.UI.WebControls.TableCell()

                If CStr(I) <> sDel Then

                    img = New System.Web.UI.WebControls.ImageButton()
                    img.Height = Unit.Pixel(16)
                    img.Width = Unit.Pixel(16)
                    img.ImageAlign = ImageAlign.AbsMiddle

                    ' For the toggled item the icon shows the new state: a checked item becomes
                    ' unchecked with Chk.Ico, and an unchecked one becomes checked with
                    ' ChkTrue.Ico. Every other item keeps its flag and shows it.
                    If sSel <> "" Then
                        If CStr(I) = sSel Then
                            If Me.ListaFile.Items(I).Selected = True Then
                                img.ImageUrl = "Immagini/Chk.Ico"
                                ' The ID becomes the posted field name that Page_Load parses back
                                ' into this index.
                                img.ID = PrefixChk & I
                                Me.ListaFile.Items(I).Selected = False
                            Else
                                img.ImageUrl = "Immagini/ChkTrue.Ico"
                                img.ID = PrefixChk & I
                                Me.ListaFile.Items(I).Selected = True
                            End If
                        Else
                            If Me.ListaFile.Items(I).Selected = False Then
                                img.ImageUrl = "Immagini/Chk.Ico"
                                img.ID = PrefixChk & I
                                Me.ListaFile.Items(I).Selected = False
                            Else
                                img.ImageUrl = "Immagini/ChkTrue.Ico"
                                img.ID = PrefixChk & I
                                Me.ListaFile.Items(I).Selected = True
                            End If
                        End If
                    Else
                        If Me.ListaFile.Items(I).Selected = False Then
                            img.ImageUrl = "Immagini/Chk.Ico"
                            img.ID = PrefixChk & I
                            Me.ListaFile.Items(I).Selected = False
                        Else
                            img.ImageUrl = "Immagini/ChkTrue.Ico"
                            img.ID = PrefixChk & I
                            Me.ListaFile.Items(I).Selected = True
                        End If
                    End If

                    img.Visible = True

                    cell.HorizontalAlign = HorizontalAlign.Center
                    cell.Width = "30"
                    cell.Height = "3"
                    cell.Controls.Add(img)

                    row.Cells.Add(cell)
                    cell = Nothing

                    cell = New System.Web.UI.WebControls.TableCell()

                    cmdSel = New System.Web.UI.WebControls.Button

                    ' Highlighting needs both rowSel and HIdRowSel set, and then a match on either
                    ' marks the row and stores its text in HRowSel for ParcheggiaSingolo. So
                    ' CaricaGriglia(, , "") draws no highlight even when HIdRowSel holds "1".
                    If (rowSel <> "" And HIdRowSel.Value <> "") Then
                        If rowSel = CStr(I) Or HIdRowSel.Value = CStr(I) Then
                            HRowSel.Value = Me.ListaFile.Items(I).Text
                            cmdSel.BackColor = ColorTranslator.FromHtml("#5B77CC")
                            cmdSel.ForeColor = Color.White
                        Else
                            cmdSel.BackColor = ColorTranslator.FromHtml("#fff")
                        End If
                    Else
                        cmdSel.BackColor = ColorTranslator.FromHtml("#fff")
                    End If

                    cmdSel.ID = PrefixSel & I
                    cmdSel.BorderStyle = BorderStyle.None
                    cmdSel.Width = Unit.Percentage(100)
                    ' Shows only the file name, the part before "||".
                    cmdSel.Text = Left(Me.ListaFile.Items(I).Text, InStr(Me.ListaFile.Items(I).Text, "||", CompareMethod.Text) - 1)
                    cmdSel.Attributes("onmouseover") = "highlight(this, true);"
                    cmdSel.Attributes("onmouseout") = "highlight(this, false);"
                    cell.Controls.Add(cmdSel)
                    row.Cells.Add(cell)
                    cell = Nothing

                    cell = New System.Web.UI.WebControls.TableCell()
                    img = New System.Web.UI.WebControls.ImageButton()
                    img.Height = Unit.Pixel(16)
                    img.Width = Unit.Pixel(16)
                    img.ImageAlign = ImageAlign.AbsMiddle
                    img.ToolTip = "Rimuovi Documento"
                    img.ImageUrl = "Immagini/Error.Ico"
                    img.ID = PrefixDel & I
                    img.Visible = True
                    cell.HorizontalAlign = HorizontalAlign.Center
                    cell.Width = "50"
                    cell.Height = "3"
                    cell.Controls.Add(img)
                    row.Cells.Add(cell)

                    row.Attributes("onmouseover") = "highlight(this, true);"
                    row.Attributes("onmouseout") = "highlight(this, false);"

                    ' Same test as for the select button, so the whole row and its button are
                    ' highlighted together.
                    If (rowSel <> "" And HIdRowSel.Value <> "") Then
                        If rowSel = CStr(I) Or HIdRowSel.Value = CStr(I) Then
                            HRowSel.Value = Me.ListaFile.Items(I).Text
                            row.BackColor = ColorTranslator.FromHtml("#5B77CC")
                            row.ForeColor = Color.White
                        End If
                    End If

                    Me.GrdFile.Rows.Add(row)

                Else
                    If CStr(I) = sDel Then
                        ' The path is read before the item is removed, since its text is gone
                        ' afterwards.
                        PathDel = Mid(Me.ListaFile.Items(I).Text, InStr(Me.ListaFile.Items(I).Text, "||", CompareMethod.Text) + 2)
                        Me.ListaFile.Items.Remove(CStr(Me.ListaFile.Items(I).Text))
                    End If
                End If

            Next

            ' The file is deleted only after the loop, once its item is out of the list.
            If sDel <> "" AndAlso PathDel <> "" Then
                DeleteFile(PathDel)
            End If

        Catch ex As Exception

        Finally

            ' Runs even if building failed, so visibility follows the remaining item count; with
            ' none left, the select-all caption is reset for the next batch.
            If Me.ListaFile.Items.Count > 0 Then
                Me.Lbl1.Visible = True
                Me.PnlMain.Visible = True
                Me.GrdFile.Visible = True
                Me.CmdParcheggia.Visible = True
                Me.CmdParcSing.Visible = True
                Me.CmdSelDesel.Visible = True
            Else
                Me.CmdParcheggia.Visible = False
                Me.CmdParcSing.Visible = False
                Me.CmdSelDesel.Visible = False
                Me.CmdTermina.Visible = False
                Me.CmdSelDesel.Text = "Seleziona Tutto"
                Me.GrdFile.Visible = False
                Me.Lbl1.Visible = False
                Me.PnlMain.Visible = False
            End If

            Me.UpdateUpload.Update()
        End Try

    End Sub

    ''' <summary>
    ''' Raised when the uploader finishes; FileUpload2_FileUploaded has already added each file, so
    ''' all items start unchecked and the grid is redrawn to include them.
    ''' </summary>
    Private Sub FileUpload2_UploadCompleted(ByVal sender As Object, ByVal args() As CuteWebUI.UploaderEventArgs) Handles FileUpload2.UploadCompleted

        Dim i As Integer

        Try
            For i = 0 To Me.ListaFile.Items.Count - 1
                Me.ListaFile.Items(i).Selected = False
            Next

            LblMsg.Text = ""

            CaricaGriglia()

            Me.GrdFile.Visible = True
            Me.Lbl1.Visible = True
            Me.PnlCmd.Visible = True
            Me.PnlMain.Visible = True

            Me.UpdateUpload.Update()

        Catch ex As Exception

        End Try

    End Sub
    Public Sub FileUpload2_FileUploaded(ByVal sender As Object, ByVal args As CuteWebUI.UploaderEventArgs) Handles FileUpload2.FileUploaded

        Try
            ' Stores each file as "name||temporary path", the format the other methods split at
            ' the first "||".
            Me.ListaFile.Items.Add(args.FileName & "||" & args.GetTempFilePath())

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Closes the single-file view and gives back the bulk commands and the grid.
    ''' </summary>
    Protected Sub Termina(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdTermina.Click, CmdTermina.Click
        Me.CmdParcSing.Enabled = True
        Me.CmdSelDesel.Enabled = True
        Me.CmdParcheggia.Enabled = True
        GrdFile.Enabled = True
        Me.CmdTermina.Visible = False
        Frame.Attributes("Src") = "ABOUT:BLANK"
        UpdParcSing.Update()
    End Sub

End Class
