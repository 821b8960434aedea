' Drives the main page of the document site. On the first authenticated load it checks the
' session, fills the company and document-type drop-downs from the choices saved in the session,
' reads the user's web rights into the session, and may reopen a section named in the query
' string. Each *_CambiaFrame method copies the session's selected company and document into the
' hidden fields HSocSel and HDocSel, shows one marker image, points the FrameContenuto iframe at a
' section page and updates PannelloContenuto. CmdSelSoc_Click goes the other way, writing the
' hidden fields back into the session, which is the state all these steps share.
Imports System.Web.UI.WebControls.DropDownList
Imports System.Web.UI.WebControls


Public Class Main
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Company list that LoadSoc takes from ObjClsTDoc.LstSocieta; each item has CodiceSoc and
    ''' descrizione.
    ''' </summary>
    Private CollSoc As Collection
    ''' <summary>
    ''' Document-type list that LoadSoc takes from ObjClsTDoc.LstDocumentiWeb after GetUtentiWebSoc
    ''' has run for the chosen company.
    ''' </summary>
    Private CollTipi As Collection
    Private IWCL As New ModGeneral.GenClass
    ''' <summary>
    ''' Leaves the page for DoLogout.aspx when the session check fails, ObjClsTDoc is missing or
    ''' UserWebName is empty. An unauthenticated request with a user name only skips the body. The
    ''' labels and the admin button are set on every request, while the drop-downs and rights are
    ''' loaded only on the first request.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Response.End stops the request here, so nothing below runs for an invalid session.
        If Not (IWCL.CheckSession()) Then
            Response.Redirect("DoLogout.aspx")
            Response.End()
            Exit Sub
        End If

        If Not (IWCL.ObjClsTDoc Is Nothing) Then
            If IWCL.objSession Is Nothing Then IWCL.objSession = New ClsSession

            If (IWCL.objSession.UserWebName.ToString <> "") Then
                If (Me.Page.User.Identity.IsAuthenticated) Then
                    ' Pads the name with spaces up to 10 characters, then turns every space into
                    ' &nbsp; so the padding is not collapsed in HTML. For "abc":
                    ' "Utente:&nbsp;<b>ABC" followed by 7 &nbsp; and "</b>". Names of 10 or more
                    ' characters get no padding.
                    outMessagge.InnerHtml = Replace("Utente: <b>" & UCase(Me.Page.User.Identity.Name) & Space(Math.Max(0, 10 - Len(Me.Page.User.Identity.Name))) & "</b>", " ", "&nbsp;", 1, -1, CompareMethod.Text)
                    ' Filled only while the label is still empty, so the log query runs only when
                    ' the label has no text yet.
                    If (lastAccess.InnerHtml = "") Then lastAccess.InnerHtml = "Ultimo Accesso :" & UltimoAccesso(Me.Page.User.Identity.Name)
                    If Not IWCL.ObjClsTDoc.isAdmin(Me.Page.User.Identity.Name) Then
                        Me.CmdAdmin.Visible = False
                    End If
                    ' Postbacks skip this block, so the drop-downs, markers and session rights
                    ' stay as they were.
                    If Not (Me.IsPostBack) Then
                        LoadSoc()
                        Me.ImgIns.Visible = False
                        Me.ImginsMulti.Visible = False
                        Me.ImgQual.Visible = False
                        Me.ImgQualT.Visible = False
                        Me.ImgRic.Visible = False
                        IWCL.ObjClsTDoc.GetDirittiUtentiWeb()
                        With IWCL.ObjClsTDoc.DirittiUtenti
                            Dim Count As Object = .Count
                            ' The user name is compared without regard to case. The first matching
                            ' row supplies columns 2, 3 and 6, and the loop stops there. If no row
                            ' matches, the session keeps its earlier flags.
                            For Each Inserimento In IWCL.ObjClsTDoc.DirittiUtenti
                                If UCase(IWCL.objSession.UserWebName) = UCase(Inserimento(1)) Then
                                    IWCL.objSession.ConfSend = Inserimento(2)
                                    IWCL.objSession.DistTest = Inserimento(3)
                                    IWCL.objSession.InsertMulti = Inserimento(6)
                                    Exit For
                                End If
                            Next Inserimento
                        End With
                        ' Test qualification and multiple insertion buttons appear only when the
                        ' rights just read allow them.
                        Me.CmdQualTest.Visible = IWCL.objSession.DistTest
                        Me.CmdInserimentoMulti.Visible = IWCL.objSession.InsertMulti
                        If (IWCL.ObjClsTDoc.LimitUpLoad(IWCL.objSession.UserWebName)) Then
                            IWCL.objSession.LimitUploadUser = True
                        Else
                            IWCL.objSession.LimitUploadUser = False
                        End If
                        ' Runs last, after the drop-downs and rights are in place, because the
                        ' reopened section reads the session values set above.
                        CheckRiapertura()
                    End If
                End If
            Else
                ' Passing False does not end the response, so the rest of the page lifecycle still
                ' runs after the redirect is queued.
                Response.Redirect("Dologout.aspx", False)
            End If
        Else
            Response.Redirect("Dologout.aspx", False)
        End If
    End Sub

    ''' <summary>
    ''' Reopens a section from the RiaproSu query value. A missing parameter or an unlisted value
    ''' changes nothing, and both RIC and RICAVA open the search page.
    ''' </summary>
    Private Sub CheckRiapertura()

        If (Me.Request.Item("RiaproSu")) Is Nothing Then Exit Sub

        Dim ValoreRiaprisci As String = Me.Request.Item("RiaproSu")

        Select Case ValoreRiaprisci
            Case "INS" : CmdInserimento_CambiaFrame()
            Case "INSMULTI" : CmdInserimentoMulti_CambiaFrame()
            Case "VIS" : CambiaFRame()
            Case "ADM" : CmdAdmin_CambiaFrame()
            Case "QUA" : CmdQualifica_CambiaFrame()
            Case "QUAT" : CmdQualTest_CambiaFrame()
            Case "RIC", "RICAVA" : CmdRicerca_CambiaFrame()
        End Select

    End Sub

    ''' <summary>
    ''' Returns the DataOra of the second newest LOGIN row for the user in LOGWEB, skipping the
    ''' newest. Fewer than two rows, a failed GetLog or any exception give an empty string. The
    ''' quotes in the name are doubled before it goes into the SQL text.
    ''' </summary>
    Private Function UltimoAccesso(ByVal User As String) As String
        Dim StrSql As String = ""
        Dim strMsgErr As String = ""
        Dim objRS As New DataSet
        Dim objRSDr As DataTableReader = Nothing
        Dim count As Integer = 0

        Try
            UltimoAccesso = ""

            StrSql = "SELECT DataOra AS LastAccess "
            StrSql += " FROM LOGWEB "
            StrSql += " WHERE Utente = '" & Replace(User, "'", "''") & "' AND TIPO = 'LOGIN' "
            StrSql += " ORDER BY Id DESC "

            If Not IWCL.ObjClsTDoc.GetLog(StrSql, objRS, strMsgErr) Then GoTo ErrRead
            If Not (objRS Is Nothing) Then
                objRSDr = objRS.CreateDataReader
                count = 0
                While objRSDr.Read

                    ' Row 0 is passed over, so with three logins ordered by Id descending the
                    ' middle one is returned.
                    If count = 1 Then
                        Return (objRSDr("LastAccess"))
                    End If
                    count = count + 1
                End While
            End If

        Catch ex As Exception
            Return ("")
        Finally
            objRS = Nothing
            objRSDr = Nothing
        End Try
ErrRead:
    End Function

    ''' <summary>
    ''' Rebuilds both drop-downs from the session's SocietaWeb and DocumentoWeb. A saved choice is
    ''' preselected and the combo is locked, showing a white background. With no choice the
    ''' placeholder stays selected and the combo stays editable with a yellow background.
    ''' </summary>
    Private Sub LoadSoc()

        Dim SocSel As String
        Dim TipoSel As String
        Dim Soc As Object = Nothing
        Dim SocSelected As Boolean = False
        Dim TipoSelected As Boolean = False

        Try
            Dim StrSoc As String()
            Dim Index As Integer
            Dim Count As Integer
            SocSel = ""
            TipoSel = ""
            SocSel = IWCL.objSession.SocietaWeb
            TipoSel = IWCL.objSession.DocumentoWeb
            ' The placeholder text is treated like an empty value, so it never counts as a
            ' selection.
            SocSelected = SocSel <> "" And SocSel <> "- Selezionare Società -"
            TipoSelected = TipoSel <> "" And TipoSel <> "- Selezionare Documento -"

            If SocSelected Then Me.HSocSel.Value = SocSel
            ' CboLock carries to CmdSelSoc_Click whether the company was already fixed when the
            ' page loaded.
            Me.CboLock.Value = IIf(SocSelected, "1", "0")

            If TipoSelected Then Me.HDocSel.Value = TipoSel

            IWCL.ObjClsTDoc.CaricaStruttSoc()
            CollSoc = IWCL.ObjClsTDoc.LstSocieta

            Me.CboSoc.Items.Clear()
            Me.CboSoc.Items.Add("- Selezionare Società -")
            Me.CboSoc.BackColor = IIf(SocSelected = False, System.Drawing.ColorTranslator.FromHtml("#FFFFCC"), System.Drawing.ColorTranslator.FromHtml("#FFFFFF"))

            ' Count starts at 1 because the placeholder occupies item 0, so the first company is
            ' item 1.
            Count = 1
            Index = 0
            For Each Soc In CollSoc
                Me.CboSoc.Items.Add(Soc.CodiceSoc & "-" & Soc.descrizione)
                If Soc.codiceSoc = SocSel Then
                    Index = Count
                End If
                Count = Count + 1
            Next

            ' Index stays 0 when no code matches SocSel, which selects the placeholder.
            Me.CboSoc.Items(Index).Selected = True

            Me.CboSoc.Enabled = Not (SocSelected)
            If Me.CboSoc.Enabled = False Then
                Me.CmdSelSoc.Text = "Cambia"
                Me.CboSoc.BackColor = System.Drawing.ColorTranslator.FromHtml("#FFFFFF")
            End If
            ' Only the text before the first "-" is kept as the company code. For the placeholder,
            ' the text starts with "-", so StrSoc(0) is "" and the session company becomes empty.
            StrSoc = Split(Me.CboSoc.SelectedValue, "-")

            IWCL.objSession.SocietaWeb = StrSoc(0)

            IWCL.ObjClsTDoc.GetUtentiWebSoc(StrSoc(0))

            CollTipi = IWCL.ObjClsTDoc.LstDocumentiWeb
            Me.CboDoc.Items.Clear()
            Me.CboDoc.Items.Add("- Selezionare Documento -")
            Me.CboDoc.BackColor = IIf(TipoSelected = False, System.Drawing.ColorTranslator.FromHtml("#FFFFCC"), System.Drawing.ColorTranslator.FromHtml("#FFFFFF"))
            For Each Soc In Me.CollTipi
                ' Entries named TUTTI, in any case, are left out of the document list.
                If UCase(Soc.NomeDoc) <> "TUTTI" Then Me.CboDoc.Items.Add(Soc.NomeDoc)
            Next
            Index = 0
            ' Finds the saved document by its visible text; if none matches, Index 0 keeps the
            ' placeholder.
            For Count = 0 To (Me.CboDoc.Items.Count - 1)
                If Me.CboDoc.Items(Count).Text = TipoSel Then
                    Index = Count
                    Exit For
                End If
            Next
            Me.CboDoc.Enabled = Not (TipoSelected)
            If Me.CboDoc.Enabled = False Then Me.CboDoc.BackColor = System.Drawing.ColorTranslator.FromHtml("#FFFFFF")
            Me.CboDoc.Items(Index).Selected = True

        Catch ex As Exception
            ' Rethrows unchanged, so any failure here reaches Page_Load's caller.
            Throw


        Finally


        End Try
    End Sub

    ''' <summary>
    ''' Opens the view page with the session company and document copied into the hidden fields
    ''' first.
    ''' </summary>
    Public Sub CambiaFRame()
        Me.HSocSel.Value = IWCL.objSession.SocietaWeb
        Me.HDocSel.Value = IWCL.objSession.DocumentoWeb
        FrameContenuto.Attributes("Src") = "Visualizza.aspx"
        PannelloContenuto.Update()
    End Sub

    ''' <summary>
    ''' Removes any query string from the iframe source and appends Now= with the current time, so
    ''' each call yields a different URL. For example, Inserimento.aspx?Now=x becomes
    ''' Inserimento.aspx?Now= followed by the current time.
    ''' </summary>
    Private Sub ForceReload()
        Dim SRC As String = Me.FrameContenuto.Attributes("Src")
        If SRC.Contains("?") Then
            SRC = SRC.Split("?"c)(0)
        End If
        SRC &= "?Now=" & Now()
        Me.FrameContenuto.Attributes.Item("Src") = SRC

    End Sub

    ''' <summary>
    ''' Promotes DocumentoSelezWeb to DocumentoWeb, clears the stored search structure StrutRic and
    ''' keeps the current HttpContext in the session before loading the search page.
    ''' </summary>
    Public Sub CmdRicerca_CambiaFrame()

        IWCL.objSession.DocumentoWeb = IWCL.objSession.DocumentoSelezWeb
        Me.HSocSel.Value = IWCL.objSession.SocietaWeb
        Me.HDocSel.Value = IWCL.objSession.DocumentoWeb
        IWCL.objSession.StrutRic = Nothing
        IWCL.objSession.Context = System.Web.HttpContext.Current

        Me.ImgRic.Visible = True
        Me.ImgIns.Visible = False
        Me.ImgAdmin.Visible = False
        Me.ImgQual.Visible = False
        Me.ImgQualT.Visible = False
        FrameContenuto.Attributes("Src") = "RicercaAvanzata.aspx"
        PannelloContenuto.Update()
    End Sub


    Public Sub CmdQualTest_CambiaFrame()
        IWCL.objSession.DocumentoWeb = IWCL.objSession.DocumentoSelezWeb
        Me.HSocSel.Value = IWCL.objSession.SocietaWeb
        Me.HDocSel.Value = IWCL.objSession.DocumentoWeb
        IWCL.objSession.StrutRic = Nothing
        Me.ImgQualT.Visible = True
        Me.ImgRic.Visible = False
        Me.ImgIns.Visible = False
        Me.ImgAdmin.Visible = False
        Me.ImgQual.Visible = False
        FrameContenuto.Attributes("Src") = "PreQualTest.aspx"
        PannelloContenuto.Update()

    End Sub

    Public Sub CmdInserimento_CambiaFrame()
        IWCL.objSession.DocumentoWeb = IWCL.objSession.DocumentoSelezWeb
        Me.HSocSel.Value = IWCL.objSession.SocietaWeb
        Me.HDocSel.Value = IWCL.objSession.DocumentoWeb
        Me.ImgIns.Visible = True
        Me.ImginsMulti.Visible = False
        Me.ImgQual.Visible = False
        Me.ImgQualT.Visible = False
        Me.ImgAdmin.Visible = False
        Me.ImgRic.Visible = False
        FrameContenuto.Attributes("Src") = "Inserimento.aspx"
        PannelloContenuto.Update()
    End Sub

    Public Sub CmdInserimentoMulti_CambiaFrame()
        IWCL.objSession.DocumentoWeb = IWCL.objSession.DocumentoSelezWeb
        Me.HSocSel.Value = IWCL.objSession.SocietaWeb
        Me.HDocSel.Value = IWCL.objSession.DocumentoWeb
        Me.ImgIns.Visible = False
        Me.ImginsMulti.Visible = True
        Me.ImgQual.Visible = False
        Me.ImgQualT.Visible = False
        Me.ImgAdmin.Visible = False
        Me.ImgRic.Visible = False
        FrameContenuto.Attributes("Src") = "InserimentoMulti.aspx"
        PannelloContenuto.Update()
    End Sub


    ''' <summary>
    ''' Loads the same search page as CmdRicerca_CambiaFrame but hides every marker, keeps StrutRic
    ''' and does not store the HttpContext.
    ''' </summary>
    Public Sub CmdRicAva_CambiaFrame()
        IWCL.objSession.DocumentoWeb = IWCL.objSession.DocumentoSelezWeb
        Me.HSocSel.Value = IWCL.objSession.SocietaWeb
        Me.HDocSel.Value = IWCL.objSession.DocumentoWeb
        Me.ImgIns.Visible = False
        Me.ImginsMulti.Visible = False
        Me.ImgQual.Visible = False
        Me.ImgAdmin.Visible = False
        Me.ImgQualT.Visible = False
        Me.ImgRic.Visible = False
        FrameContenuto.Attributes("Src") = "RicercaAvanzata.aspx"
        PannelloContenuto.Update()
    End Sub

    Public Sub CmdQualifica_CambiaFrame()
        IWCL.objSession.DocumentoWeb = IWCL.objSession.DocumentoSelezWeb
        Me.HSocSel.Value = IWCL.objSession.SocietaWeb
        Me.HDocSel.Value = IWCL.objSession.DocumentoWeb
        Me.ImgIns.Visible = False
        Me.ImginsMulti.Visible = False
        Me.ImgQual.Visible = True
        Me.ImgQualT.Visible = False
        Me.ImgAdmin.Visible = False
        Me.ImgRic.Visible = False
        FrameContenuto.Attributes("Src") = "Parcheggio.aspx"
        PannelloContenuto.Update()
    End Sub

    ''' <summary>
    ''' Unlike the other section switches, this one leaves HSocSel and HDocSel untouched.
    ''' </summary>
    Public Sub CmdAdmin_CambiaFrame()
        Me.ImgIns.Visible = False
        Me.ImginsMulti.Visible = False
        Me.ImgQual.Visible = False
        Me.ImgQualT.Visible = False
        Me.ImgRic.Visible = False
        Me.ImgAdmin.Visible = True
        IWCL.objSession.DocumentoWeb = IWCL.objSession.DocumentoSelezWeb
        FrameContenuto.Attributes("Src") = "AdminPage.aspx"
        PannelloContenuto.Update()
    End Sub

    ''' <summary>
    ''' Reloads the insertion page through the same path as choosing it from the menu.
    ''' </summary>
    Protected Sub CmdRefreshIns_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CmdRefreshIns.Click
        CmdInserimento_CambiaFrame()
    End Sub
    Private Sub Page_Unload(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Unload
    End Sub

    ''' <summary>
    ''' When CboLock is "0", both hidden fields are emptied and the markers hidden before anything
    ''' is stored. Otherwise the current hidden-field values are used as they are. Either way the
    ''' document list is reloaded for that company, and the value is written to SocietaWeb,
    ''' DocumentoWeb and DocumentoSelezWeb.
    ''' </summary>
    Protected Sub CmdSelSoc_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CmdSelSoc.Click

        If Me.CboLock.Value = "0" Then
            Me.HSocSel.Value = ""
            Me.HDocSel.Value = ""
            Me.ImgIns.Visible = False
            Me.ImginsMulti.Visible = False
            Me.ImgQual.Visible = False
            Me.ImgQualT.Visible = False
            Me.ImgAdmin.Visible = False
            Me.ImgRic.Visible = False
        End If
        IWCL.ObjClsTDoc.GetUtentiWebSoc(Me.HSocSel.Value)
        IWCL.objSession.SocietaWeb = Me.HSocSel.Value
        IWCL.objSession.DocumentoWeb = Me.HDocSel.Value
        IWCL.objSession.DocumentoSelezWeb = Me.HDocSel.Value
    End Sub


End Class
