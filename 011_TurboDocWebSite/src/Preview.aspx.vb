Imports Microsoft.VisualBasic
Imports System.IO
Partial Public Class Preview
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Shared helper instance whose CheckSession result gates the page and whose objSession
    ''' supplies the stored document bytes and holds the DownloadInCorso flag.
    ''' </summary>
    Dim IWCL As New ModGeneral.GenClass
    ''' <summary>
    ''' Joins SocietaWeb and DocumentoSelezWeb with an underscore, so values "A" and "12" give
    ''' "A_12".
    ''' </summary>
    Protected ReadOnly Property GetSoc() As Object
        Get
            Return IWCL.objSession.SocietaWeb & "_" & IWCL.objSession.DocumentoSelezWeb
        End Get
    End Property

    ''' <summary>
    ''' Picks the byte source from the query string: with bParc set to True the bytes are read from
    ''' a server file, otherwise they come from session (PhotoDoc when bVisDoc is True, else
    ''' PhotoTmp); an empty sNomeFile or a Nothing byte array writes nothing.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim Foto() As Byte
        Try

            '*** Verifico il proseguimento della sessione con il server
            If Not IWCL.CheckSession() Then
                '*** Se la sessione è terminata, carico la pagina di fine sessione
                Response.Redirect("SessionEnded.htm")
                ' Stops the response so nothing from the rest of the handler reaches the client
                ' after the redirect.
                Response.End()
                Exit Sub
            End If

            ' Only the exact value True selects reading from disk; a missing or different value
            ' falls through to the session-held bytes.
            If Request("bParc") = "True" Then
                ' ********************** Apertura immagine da file ********************************
                If Request("sNomeFile") <> "" Then
                    ' sNomeFile here is a server path, optionally in the form "name||path", which
                    ' is split in CaricaImmagineDaFile.
                    Call CaricaImmagineDaFile(Request("sNomeFile"))
                End If
            Else
                '*** Caricamento immagini
                If Request("sNomeFile") <> "" Then
                    ' PhotoDoc holds the document loaded earlier, PhotoTmp the one just
                    ' downloaded; both are written the same way.
                    If Request("bVisDoc") = "True" Then
                        ' ********************** Apertura del documento precedentemente scaricato ********************************
                        Foto = IWCL.objSession.PhotoDoc
                        If Not Foto Is Nothing Then
                            ' In this path sNomeFile is used only for the content type and the
                            ' disposition file name, never as a path.
                            Call CaricaImmagine(Foto, Request("sNomeFile"))
                        End If
                    Else
                        ' ********************** Eseguo il download dei Dettagli sul Documento Selezionato ********************************
                        Foto = IWCL.objSession.PhotoTmp
                        If Not Foto Is Nothing Then
                            Call CaricaImmagine(Foto, Request("sNomeFile"))
                        End If
                    End If
                End If
            End If

        Catch ex As System.Exception
            ' Rethrows with the original stack, so errors still reach the ASP.NET error handling.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Streams the given bytes as the whole response, with a content type chosen from the extension
    ''' of sNomeFile.
    ''' </summary>
    Public Sub CaricaImmagine(ByRef photo() As Byte, ByRef sNomeFile As String)
        ' ********************************************************************************
        ' *** Carica la foto nella form
        ' *** Parametri in Input :
        ' ***           photoByte => Immagine da visualizzare
        ' ***           sNomeFile => Nome del file -> Estensione (.jpg,.bmp,...)
        ' ***
        ' *** Parametri in Output:
        ' ***
        ' ********************************************************************************
        Dim IntCounter As Integer
        Dim Response_Text As String
        Dim CacheKeyName As String
        Dim filepath As String = ""
        Dim Response_Filepath As String = ""
        Dim FileStrm As Object

        CacheKeyName = ""
        Response_Filepath = ""
        Response_Text = ""
        filepath = ""
        IntCounter = 0

        ' Allows up to 3600 seconds (one hour) for the request, so slow transfers of large files
        ' are not cut off.
        Server.ScriptTimeout = 3600

        ' Raised for the duration of the write and lowered after it, or in the Catch if anything
        ' fails.
        IWCL.objSession.DownloadInCorso = True
        Try

            ' Clears any output and headers already queued, so the body holds only the file bytes.
            Response.Clear()
            Response.ClearContent()
            Response.ClearHeaders()
            ' Buffering is turned off so the bytes go to the client as they are written.
            Response.BufferOutput = False
            Response.Buffer = False
            ' Matching is on the lower-cased name, so "SCAN.TIFF" hits the ".tiff" branch and
            ' gives image/tiff; an unlisted extension such as ".xlsx" gets
            ' application/octet-stream.
            If sNomeFile.ToLower.EndsWith(".pdf") Then
                Response.ContentType = "application/pdf"
            ElseIf sNomeFile.ToLower.EndsWith(".jpg") Then
                Response.ContentType = "image/jpeg"
            ElseIf sNomeFile.ToLower.EndsWith(".bmp") Then
                Response.ContentType = "image/bmp"
            ElseIf sNomeFile.ToLower.EndsWith(".gif") Then
                Response.ContentType = "image/gif"
            ElseIf sNomeFile.ToLower.EndsWith(".tif") Then
                Response.ContentType = "image/tiff"
            ElseIf sNomeFile.ToLower.EndsWith(".tiff") Then
                Response.ContentType = "image/tiff"
            ElseIf sNomeFile.ToLower.EndsWith(".png") Then
                Response.ContentType = "image/x-png"
            ElseIf sNomeFile.ToLower.EndsWith(".doc") Then
                Response.ContentType = "application/msword"
            Else
                Response.ContentType = "application/octet-stream"
            End If

            Response.AddHeader("Accept-Ranges", "bytes")
            ' Length comes from the array, so it matches exactly what BinaryWrite sends.
            Response.AddHeader("Content-Length", photo.Length.ToString)
            ' The inline disposition asks the browser to display the file instead of saving it.
            Response.AddHeader("Content-Disposition", IntestazioneDisposition("inline", sNomeFile))

            ' ********************* Scarico del file in locale *********************
            Response.BinaryWrite(photo)

            IWCL.objSession.DownloadInCorso = False
            Response.Flush()

        Catch ex As Exception
            ' The exception is not rethrown here; only the flag is reset, so Page_Load sees no
            ' error.
            IWCL.objSession.DownloadInCorso = False
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' sNomeFile is either a plain server path or "displayName||sourcePath", where the display name
    ''' decides the content type and header and the source path is what gets read.
    ''' </summary>
    Public Sub CaricaImmagineDaFile(ByRef sNomeFile As String)
        ' ********************************************************************************
        ' *** Carica la foto da File nella form
        ' *** Parametri in Input :
        ' ***           sNomeFile => Percorso Completo del file
        ' *** Parametri in Output:
        ' ***
        ' ********************************************************************************
        Dim IntCounter As Integer
        Dim Response_Text As String
        Dim CacheKeyName As String
        Dim filepath As String = ""
        Dim Response_Filepath As String = ""
        Dim FileStrm As Object
        Dim dimmax As Long
        Dim Foto() As Byte
        Dim NomeFileBin As String
        Dim NomeFileSrc As String

        CacheKeyName = ""
        Response_Filepath = ""
        Response_Text = ""
        filepath = ""
        IntCounter = 0
        ' 1024 * 1024 * 3 = 3,145,728 bytes.
        dimmax = 1024 * 1024 * 3 ' Dimensione massima file 3 MB
        Server.ScriptTimeout = 3600

        IWCL.objSession.DownloadInCorso = True

        Try
            ' Verifico se gli è stato passato il nome del file sorgente
            If InStr(sNomeFile, "||", CompareMethod.Text) > 0 Then

                NomeFileBin = Replace(Left(sNomeFile, InStr(sNomeFile, "||", CompareMethod.Text) - 1), ".resx", "")
                NomeFileSrc = Mid(sNomeFile, InStr(sNomeFile, "||", CompareMethod.Text) + 2)

            Else
                ' Without the separator the same string is both the path and, minus ".resx", the
                ' display name.
                NomeFileBin = Replace(sNomeFile, ".resx", "")
                NomeFileSrc = sNomeFile

            End If

            ' Carico la foto dal percorso che mi è stato passato, se è un file ricevuto dall'upload
            If Not FileCaricato(NomeFileSrc) Then Throw New System.IO.FileNotFoundException("File non trovato")
            ' Opened read-only; declared as Object, so the Length, Read and Close calls below are
            ' late-bound.
            FileStrm = New System.IO.FileStream(NomeFileSrc, FileMode.Open, FileAccess.Read)

            ' ********************* Controllo la dimensione del file *********************
            If FileStrm.Length > dimmax Then
                Throw New System.IO.IOException("Dimensione massima del file superata")
            End If

            ' VB array bounds are inclusive, so an upper bound of Length - 1 gives exactly Length
            ' elements.
            ReDim Foto(FileStrm.Length - 1)
            FileStrm.Read(Foto, 0, Convert.ToInt32(FileStrm.Length))

            Response.Clear()
            Response.ClearContent()
            Response.ClearHeaders()
            Response.BufferOutput = False
            Response.Buffer = False
            ' The type follows NomeFileBin, so "foto.jpg" gives image/jpeg even when the source
            ' path ends in ".tmp".
            If NomeFileBin.ToLower.EndsWith(".pdf") Then
                Response.ContentType = "application/pdf"
            ElseIf NomeFileBin.ToLower.EndsWith(".jpg") Then
                Response.ContentType = "image/jpeg"
            ElseIf NomeFileBin.ToLower.EndsWith(".bmp") Then
                Response.ContentType = "image/bmp"
            ElseIf NomeFileBin.ToLower.EndsWith(".gif") Then
                Response.ContentType = "image/gif"
            ElseIf NomeFileBin.ToLower.EndsWith(".tif") Then
                Response.ContentType = "image/tiff"
            ElseIf NomeFileBin.ToLower.EndsWith(".tiff") Then
                Response.ContentType = "image/tiff"
            ElseIf NomeFileBin.ToLower.EndsWith(".png") Then
                Response.ContentType = "image/x-png"
            ElseIf NomeFileBin.ToLower.EndsWith(".doc") Then
                Response.ContentType = "application/msword"
            Else
                Response.ContentType = "application/octet-stream"
            End If

            Response.AddHeader("Accept-Ranges", "bytes")

            Response.AddHeader("Content-Length", Foto.Length.ToString)
            Response.AddHeader("Content-Disposition", IntestazioneDisposition("inline", NomeFileBin))

            ' ********************* Scarico del file in locale *********************
            Response.BinaryWrite(Foto)

            IWCL.objSession.DownloadInCorso = False
            Response.Flush()

        Catch ex As Exception
            IWCL.objSession.DownloadInCorso = False
            ' Unlike CaricaImmagine, failures here are passed back to Page_Load, which rethrows
            ' them in turn.
            Throw
        Finally
            ' Runs on success and on failure; FileStrm is still Nothing if the failure came before
            ' the stream was opened.
            If FileStrm IsNot Nothing Then
                FileStrm.Close()
            End If
        End Try

    End Sub

End Class
