''' <summary>
''' SOAP header that carries a username and password as public string fields.
''' </summary>
Public Class MyAuthHeader
    Inherits System.Web.Services.Protocols.SoapHeader
    Public Username As String
    Public Password As String
End Class
