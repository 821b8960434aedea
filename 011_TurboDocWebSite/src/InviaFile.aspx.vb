' Lets a user upload one file for a document whose number comes in the request, storing it either
' as an attachment or as the document's own file. Page_Load checks the session and fills
' IDDocumento and isAggiunta on every request. ASP.NET runs Page_Load before postback control
' events, so UFile and SalvaAllegato use values from the current request. SalvaAllegato checks the
' file, passes it to the shared service object and reports the outcome in two labels.
Imports System.Web
Imports System.Web.UI.Page
Imports ModGeneral.GenClass
Public Class InviaFile
    Inherits System.Web.UI.Page
    Private IDDocumento As Long = 0
    Private NomeTabella As String = ""
    Private isAggiunta As Boolean = False
    ''' <summary>
    ''' Gives access to the session check, the document service (ObjClsTDoc) and session data
    ''' (objSession).
    ''' </summary>
    Private iWCl As New ModGeneral.GenClass
    Private Function SalvaAllegato() As Boolean
        Dim Stringa As String = "", FileName As String = ""
        Dim FileContentType As String
        LblErr.Visible = False

        If Not FileUpload1.HasFile Then
            LblMsg.Visible = False
            LblErr.Text = "Inserire un documento!"
            LblErr.Visible = True
            Return True
        End If
        ' The controls are disabled while the upload runs and re-enabled on each failure path, so
        ' after a success they stay disabled.
        FileUpload1.Enabled = False
        btnUpload.Enabled = False

        Dim FileContent As Byte() = FileUpload1.FileBytes
        ' 3 × 1024 × 1024 = 3,145,728 bytes. The check uses >, so a file of exactly that size is
        ' accepted.
        Dim maxFileLength As Long = 1024 * 1024 * 3 ' 3 MB

        If FileContent.Length > maxFileLength Then
            LblMsg.Visible = False
            LblErr.Text = "Lunghezza massima di " & maxFileLength & " byte superata!"
            LblErr.Visible = True
            FileUpload1.Enabled = True
            btnUpload.Enabled = True
            Return False
        End If
        FileName = FileUpload1.FileName
        ' On failure the service fills Stringa through the ByRef sErr argument, and that text
        ' becomes the error message.
        If Not doAllUploadViaWebService(isAggiunta, IDDocumento, FileContent, FileName, Stringa, NomeTabella) Then
            LblMsg.Visible = False
            LblErr.Text = Stringa
            LblErr.Visible = True
            FileUpload1.Enabled = True
            btnUpload.Enabled = True
            Return False
        Else

            LblErr.Visible = False
            LblMsg.Text = "Invio Documento completato con successo!"
            LblMsg.Visible = True
        End If

        Return True
    End Function

    ''' <summary>
    ''' Stores the file on the document through the service: as an attachment when isAggiunta,
    ''' otherwise as the document's own file.
    ''' </summary>
    Private Function doAllUploadViaWebService(ByVal bAggiunta As Boolean, ByVal IdDoc As Long, ByVal FileContent As Byte(), ByVal FileName As String, ByRef sErr As String, ByVal sTabella As String) As Boolean
        ' Forwards the file bytes, name and the session's SocietaWeb value to the service; the
        ' service's error text comes back in sErr.
        Return iWCl.ObjClsTDoc.UploadFile(bAggiunta, IdDoc, FileContent, sErr, FileName, iWCl.objSession.SocietaWeb, bAggiunta)
    End Function

    Protected Sub UFile(ByVal src As Object, ByVal e As EventArgs)
        ' Upload button handler. The Boolean result is not used because the labels already show
        ' the outcome.
        SalvaAllegato()
    End Sub


    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not (iWCl.CheckSession()) Then
            Response.Redirect("SessionEnded.htm")
            Response.End()
            Exit Sub
        End If

        ' Any non-empty IsAggiunta value selects attachment mode. A missing value compares equal
        ' to an empty string in VB, so it selects the main file.
        isAggiunta = Not (Request("IsAggiunta") = "")
        IDDocumento = CLng(Request("IDDocumento"))
        ' Without a document number the response stops here, so no upload event runs.
        If IDDocumento = 0 Then
            Response.Write("Inserire IDDocumento")
            Response.End()
        End If
        ' The number is appended only on first load, because the label keeps its text in view
        ' state and would otherwise grow on each postback.
        If Not IsPostBack Then
            Label2.Text = Label2.Text + " - " + CStr(IDDocumento)
        End If
    End Sub
End Class
