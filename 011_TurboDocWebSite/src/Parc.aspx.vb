''' <summary>
''' Parks a file that was received by upload as a document record in the parked state, after showing
''' its preview. Page_Load runs on every request and sets the shared fields SelDoc and SelSoc from
''' the session, and sFile from the "File" request value, which has the form "name||path". Because
''' of this, Parcheggia can rely on those fields, since the Load event comes before the button's
''' click event. Parcheggia first inserts the header record and then uploads the file's bytes. When
''' the upload succeeds, it deletes the local file, clears the form and refreshes the grid.
''' </summary>
Public Class ParcSing
    Inherits System.Web.UI.Page

    Private SelDoc As String
    Private SelSoc As String
    Dim sFile As String
    Private IWCL As New ModGeneral.GenClass

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim sRet As String
        Dim nLista As Integer

        ' Without a valid session the page sends the user to SessionEnded.htm and builds nothing.
        If Not IWCL.CheckSession Then
            Response.Redirect("SessionEnded.htm")
            Response.End()
            Exit Sub
        End If

        SelDoc = IWCL.objSession.DocumentoWeb
        SelSoc = IWCL.objSession.SocietaWeb
        sFile = Request("File")

        'IMPOSTO IL CAMPO PER LA RICERCA SUL DOCUMENTO ATTIVO
        If UCase(Trim(SelDoc)) = "FATTURA DI VENDITA" Then
            LblCod.Text = "Cliente"
            sRet = "CodCli||txtcod"
        Else
            LblCod.Text = "Fornitore"
            sRet = "CodFor||txtcod"
        End If

        nLista = IWCL.ObjClsTDoc.GetIDList(SelDoc)
        ' The list frame receives the list ID for the active document and the field pair chosen
        ' above.
        FrameLista.Attributes("Src") = "List.aspx?nLista=" & nLista & "&Ret=" & sRet
        UpdateLista.Update()

        ' Only on the first load: when lblMsg is empty and the file exists, the parked file is
        ' previewed, and when lblMsg has text the preview is blanked.
        If Not IsPostBack Then
            If lblMsg.Text = "" Then
                ' Takes the part after "||", so "a.pdf||C:\tmp\a.pdf" gives "C:\tmp\a.pdf".
                If FileCaricato(Mid(sFile, InStr(sFile, "||", CompareMethod.Text) + 2)) Then
                    'VISUALIZZO IMMAGINE PARCHEGGIATO
                    FramePrew.Attributes("Src") = "Preview.aspx?bParc=True&sNomeFile=" & sFile
                    UpdateParcSing.Update()
                End If
            Else
                FramePrew.Attributes("Src") = "ABOUT:BLANK"
                UpdateParcSing.Update()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Any exception raised while clearing the fields is ignored.
    ''' </summary>
    Private Sub Pulisci()
        Try
            txt_1_1.Text = ""
            txtdesc.Text = ""
            txtImp.Text = ""
            txtNumDoc.Text = ""
            txtcod.Text = ""
            txtcod2.Text = ""
            UpdateParcSing.Update()
        Catch ex As Exception
        End Try
    End Sub

    Protected Sub Parcheggia(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdParcheggia.Click

        Dim sRisultato As String = ""
        Dim nReturn As Integer = 0
        Dim NomeFile As String
        Dim fullpathFile As String
        Dim CurFile As Object
        Dim aCampiDocTestaWeb(11) As String
        Dim aCampiDocRigheWeb(3) As String
        Dim aValoriRigheWeb(4) As String

        Try
            lblMsg.Text = ""

            ' If sFile has no "||", InStr returns 0 and Left gets -1. The exception this raises
            ' lands in the Catch below.
            NomeFile = Left(sFile, InStr(sFile, "||", CompareMethod.Text) - 1)
            fullpathFile = Mid(sFile, InStr(sFile, "||", CompareMethod.Text) + 2)
            ' Only a file received by the upload control is parked, and then deleted.
            If Not FileCaricato(fullpathFile) Then sRisultato = "File non trovato" : Throw New IO.FileNotFoundException(sRisultato)

            Dim aByteFile As Byte() = Nothing

            Dim Lista As Collection = IWCL.ObjClsTDoc.LstDocumentiWeb

            ' A key that is missing from the collection throws, and the error is shown through the
            ' Catch.
            CurFile = Lista.Item("K_" & SelDoc)

            Dim lngIDDocumentoTestata As Long

            aCampiDocTestaWeb(1) = txtcod.Text
            aCampiDocTestaWeb(2) = txtdesc.Text
            aValoriRigheWeb(1) = txt_1_1.Text
            aValoriRigheWeb(2) = txtImp.Text
            lngIDDocumentoTestata = IWCL.ObjClsTDoc.Inserimento(SelDoc, ClsTurboDocWeb.StatoDocumento.DocumentoParcheggiatoWeb, txtNumDoc.Text, txt_1_1.Text, aCampiDocTestaWeb, aValoriRigheWeb, aCampiDocRigheWeb, sRisultato, False)

            ' An ID greater than zero means the header was inserted, and only then is the file
            ' read and uploaded.
            If lngIDDocumentoTestata > 0 Then
                CaricaImmagine(aByteFile, fullpathFile)
                If Not aByteFile Is Nothing Then

                    If IWCL.ObjClsTDoc.UploadFile(True, lngIDDocumentoTestata, aByteFile, sRisultato, NomeFile, SelSoc, False) Then
                        lblMsg.Text = lblMsg.Text & "Documento " & NomeFile & " parcheggiato. </br>"
                        DeleteFile(fullpathFile)
                        FramePrew.Attributes("Src") = "ABOUT:BLANK"
                        Pulisci()
                        ScriptManager.RegisterStartupScript(Page, Me.GetType, "xxx", "RefreshGrd();", True)
                    Else
                        ' The record without its file is removed, so parking the file again makes no second one.
                        IWCL.ObjClsTDoc.EliminaDocumento(lngIDDocumentoTestata)
                    End If
                End If
            End If

        Catch ex As Exception
            ' Shows whatever sRisultato held when the exception arose, for example "File non
            ' trovato" from the check above.
            lblMsg.Text = "Riscontrato errore: " & sRisultato
        End Try

    End Sub

End Class
