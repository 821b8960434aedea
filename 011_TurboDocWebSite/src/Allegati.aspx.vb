Option Explicit On

Imports System.Web.UI
Imports System.IO
Imports System.Web

''' <summary>
''' Lists the attachments of one document and shows or downloads the selected one inside the
''' FramePrew iframe, which is refreshed through the UpdatePrew panel.
''' </summary>
Public Class Allegati
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Read again from the request on every load, postbacks included, so the click handlers below,
    ''' which run after Page_Load, use the id the list was built for.
    ''' </summary>
    Dim IdDoc As Long
    Dim IWCL As New ModGeneral.GenClass


    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim iLoop As Integer
        Dim sDbAppoggio As String
        Dim sBufferAppoggio As String = ""
        Dim sArrBuffer() As String
        Dim oExcept As Exception
        Try
            If Not IWCL.CheckSession Then
                Response.Redirect("SessionEnded.htm")
                Response.End()
                Exit Sub
            End If

            IdDoc = Request("IdDocumento")

            ' The list is filled only on the first request; on postbacks it is not reloaded here.
            If IsPostBack = False Then

                'carico gli allegati
                sDbAppoggio = IWCL.ObjClsTDoc.GetAllegati(IdDoc, sBufferAppoggio)

                ' The service returns the names as one pipe-separated string: "a.pdf|b.doc|"
                ' splits into "a.pdf", "b.doc" and "", and the empty part is skipped.
                If sDbAppoggio <> "" Then
                    sArrBuffer = sDbAppoggio.Split("|")
                    For iLoop = 0 To UBound(sArrBuffer)
                        'carico un allegato nella lista
                        If sArrBuffer(iLoop) <> "" Then
                            Me.ListAllegati.Items.Add(sArrBuffer(iLoop))
                        End If
                    Next
                End If

            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Needs a selected list item; its bytes are fetched, kept in the session's PhotoTmp, and then
    ''' the frame is pointed at Preview.Aspx with the encoded name.
    ''' </summary>
    Protected Sub VisualizzaAllegato(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdVisAll.Click
        Dim FileStream As Byte() = Nothing
        Dim sErrore As String = ""
        Dim sNomeFile As String = ""
        Dim oExcept As Exception

        Try
            'se esiste l'allegato lo visuallizzo
            sNomeFile = Me.ListAllegati.SelectedItem.Text
            'viene acquisito l'allegato dal server Applicativo
            IWCL.ObjClsTDoc.GetDocumentDB(IdDoc, FileStream, sNomeFile, IWCL.objSession.SocietaWeb, sErrore, True, IdDoc)
            ' No bytes and no error text leaves the page unchanged; no bytes with error text
            ' becomes an exception.
            If Not FileStream Is Nothing Then
                'carico l'allegato nella variaiable di sessione FotoTmp
                IWCL.objSession.PhotoTmp = FileStream
                'carico l'Iframe con il file preview
                Me.FramePrew.Attributes.Item("Src") = "Preview.Aspx?sNomeFile=" & HttpUtility.UrlEncode(Me.ListAllegati.SelectedItem.Text)
                ' Re-renders the panel so that the new src reaches the browser on an asynchronous
                ' postback.
                Me.UpdatePrew.Update()
            ElseIf sErrore <> "" Then
                Throw New Exception(sErrore)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Fetches nothing itself: the frame is pointed at Download.aspx so the file arrives in a
    ''' separate request; any exception is caught into oExcept, leaving the page unchanged.
    ''' </summary>
    Protected Sub DownloadAllegato(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdDown.Click
        Dim FileStream As Byte() = Nothing
        Dim sErrore As String = ""
        Dim sNomeFile As String = ""
        Dim oExcept As Exception

        Try
            'se esiste l'allegato lo visuallizzo
            sNomeFile = Me.ListAllegati.SelectedItem.Text
            If sNomeFile <> "" Then

                'carico l'iframe del documento
                Me.FramePrew.Attributes("src") = "Download.aspx?IDDocumento=" & IdDoc & "&ForzaDownload=1&Allegato=True&NomeFile=" & HttpUtility.UrlEncode(sNomeFile)
                Me.UpdatePrew.Update()

            End If

        Catch ex As Exception
            oExcept = ex
        End Try

    End Sub
End Class
