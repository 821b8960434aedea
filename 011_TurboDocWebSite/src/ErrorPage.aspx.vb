''' <summary>
''' Shows the Error request value in lblError, HTML-encoded so that it renders as plain text.
''' </summary>
Public Class ErrorPage
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        lblError.Text = Server.HtmlEncode(Request("Error"))

    End Sub
End Class
