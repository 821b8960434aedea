Imports System.Security
Imports Microsoft.VisualBasic
Imports System.Net.Mail

Partial Class Pdfdown2
    Inherits System.Web.UI.Page

    Private IWCL As New ModGeneral.GenClass

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Server.ScriptTimeout = 3600

        ' The current time, URL-encoded, makes each frame address differ from the last one, so the
        ' browser does not reuse a cached copy of the download.
        Dim sValue As String = "Download.aspx?IDDocumento=" & Request("IDDocumento") & "&Now=" & Server.UrlEncode(CStr(Now)) & "&Show=1"

        FramePrew.Attributes("Src") = sValue

    End Sub

    Protected ReadOnly Property GetSoc() As Object
        Get
            ' Joins the company and the selected document with an underscore, so "S1" and "FV"
            ' give "S1_FV".
            Return IWCL.objSession.SocietaWeb & "_" & IWCL.objSession.DocumentoSelezWeb
        End Get
    End Property

End Class
