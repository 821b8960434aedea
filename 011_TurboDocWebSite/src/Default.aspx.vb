Imports System.Web.UI

Partial Public Class _Default
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Lets requests on this page run this many seconds before ASP.NET stops them.
        Server.ScriptTimeout = 3600 '1 ORA
    End Sub

End Class
