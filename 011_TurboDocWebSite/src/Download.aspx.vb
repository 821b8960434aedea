Imports System
Imports System.Web.UI.WebControls
Imports System.IO
Imports System.Web
Imports Microsoft.VisualBasic
Imports ModGeneral

Public Class Download
    Inherits System.Web.UI.Page

    Dim IWCL As New GenClass

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim Inline As Boolean = False
        ' Any non-empty ForzaDownload value sends the file as application/octet-stream and skips
        ' the extension-based content type.
        Dim Forza_download As Boolean = Not (Request("ForzaDownload") = "")
        Dim idDocumento As Integer
        Dim NomeFile As String = ""
        Dim Manuale As Boolean = False
        Dim Msg As String = "", Tabella As String = ""
        Dim NomeTabella As String = ""
        Dim Boot3 As Boolean = False
        ' A non-empty Show value selects an inline Content-Disposition; otherwise the file is sent
        ' as an attachment.
        Dim Show As Boolean = (Request("Show") <> "")

        Dim IDContr As Integer = 0

        ' The session is checked before any document parameter is read; without one the client
        ' goes to SessionEnded.htm.
        If Not IWCL.CheckSession Then
            Response.Redirect("SessionEnded.htm")
            Response.End()
            Exit Sub
        End If

        If Request("NomeTabella") = "" Then
        End If

        ' With no IDDocumento the response ends empty.
        If Request("IDDocumento") = "" Then
            Response.End()
            Exit Sub
        End If

        ' For an attachment the file name comes from the request, and Manuale = True is passed on
        ' to GetDocumentDB.
        If Request("Allegato") <> "" Then
            NomeFile = Request("NomeFile")
            Manuale = True
        End If

        ' 3600 seconds lets a large document keep streaming for up to an hour.
        Server.ScriptTimeout = 3600

        ' DownloadInCorso is set before the fetch and cleared at the id-zero exit, after the
        ' write, and in the Catch.
        IWCL.objSession.DownloadInCorso = True
        idDocumento = CInt(Request("IDDocumento"))

        If idDocumento = 0 Then
            IWCL.objSession.DownloadInCorso = False
            Response.End()
            Exit Sub
        End If

        Try

            Dim cntDBBinary() As Byte = Nothing
            Dim sSoc As String

            sSoc = IWCL.objSession.SocietaWeb

            ' GetDocumentDB fills cntDBBinary for company sSoc; on False, Msg holds the reason and
            ' is rethrown so the Catch reports it.
            If Not IWCL.ObjClsTDoc.GetDocumentDB(idDocumento, cntDBBinary, NomeFile, sSoc, Msg, Manuale, 0) Then

                Throw New Exception(Msg)
            End If

            ' Clears any pending output and headers so the response holds only the document bytes.
            Response.Clear()
            Response.ClearContent()
            Response.ClearHeaders()

            ' Unbuffered output sends the bytes as they are written rather than holding the whole
            ' file in memory.
            Response.BufferOutput = False
            Response.Buffer = False


            ' Picks the type from the lowercased extension: "Scan.TIFF" misses ".tif" and matches
            ' ".tiff". Other extensions keep the default content type.
            If Forza_download = False Then
                If NomeFile.ToLower.EndsWith(".pdf") Then
                    Response.ContentType = "application/pdf"
                ElseIf NomeFile.ToLower.EndsWith(".jpg") Then
                    Response.ContentType = "image/jpeg"
                ElseIf NomeFile.ToLower.EndsWith(".bmp") Then
                    Response.ContentType = "image/bmp"
                ElseIf NomeFile.ToLower.EndsWith(".gif") Then
                    Response.ContentType = "image/gif"
                ElseIf NomeFile.ToLower.EndsWith(".tif") Then
                    Response.ContentType = "image/tiff"
                ElseIf NomeFile.ToLower.EndsWith(".tiff") Then
                    Response.ContentType = "image/tiff"
                ElseIf NomeFile.ToLower.EndsWith(".png") Then
                    Response.ContentType = "image/x-png"
                ElseIf NomeFile.ToLower.EndsWith(".doc") Then
                    Response.ContentType = "application/msword"
                End If

            Else
                Response.ContentType = "application/octet-stream"

            End If

            Response.AddHeader("Accept-Ranges", "bytes")
            ' The length of the fetched byte array is sent as Content-Length.
            Response.AddHeader("Content-Length", cntDBBinary.Length.ToString)
            If Show Then
                Response.AddHeader("Content-Disposition", IntestazioneDisposition("inline", NomeFile))
            Else
                Response.AddHeader("Content-Disposition", IntestazioneDisposition("attachment", NomeFile))
            End If

            ' Writes the whole document in one call, then clears the flag before the final flush.
            Response.BinaryWrite(cntDBBinary)

            IWCL.objSession.DownloadInCorso = False

            Response.Flush()

        Catch ex As Exception

            ' A failure at any step above becomes a small HTML error page in the same response.
            InviaMessaggio("Errore:" & ex.Message)

            IWCL.objSession.DownloadInCorso = False

        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Wraps the message in a minimal HTML page that links css/StyleSheet.css and uses the Errore
    ''' class.
    ''' </summary>
    Private Sub InviaMessaggio(ByVal Msg As String)
        Dim sRet As String = "<html><head>" & _
                             "<link href=" & Chr(34) & "css/StyleSheet.css" & Chr(34) & " rel=" & Chr(34) & "stylesheet" & _
                             Chr(34) & " type=" & Chr(34) & "text/css" & Chr(34) & " />" & _
                             "</head><body>" & _
                             "<div class=" & Chr(34) & "Errore" & Chr(34) & "><font size=" & Chr(34) & "small" & Chr(34) & ">" & Msg & "</font>" & _
                             "</div></body></html>"
        Response.Write(sRet)
    End Sub

End Class
