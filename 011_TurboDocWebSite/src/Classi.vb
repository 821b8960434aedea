''' <summary>
''' Plain data holders with public fields and no behavior. Societa holds a code, a description and
''' an array of DocComp, and each DocComp holds an array of StrutCampoDoc field descriptions.
''' StrutLogWeb groups the values of one logged operation. Cls_WS_Client builds a SOAP client for
''' the TurboDoc service together with the credentials header its calls carry.
''' </summary>
Public Class Societa
    Public CodiceSoc As String
    Public Descrizione As String
    Public TDocument() As DocComp
End Class
Public Class DocComp
    Public NomeDoc As String
    Public StrutDoc() As StrutCampoDoc
End Class
Public Class StrutCampoDoc
    Public CampoDB As String
    Public LabelCampo As String
    Public Identificativo As String
    Public Obbligatorio As Boolean
    Public Stampa As Boolean
    Public IDLista As Integer
    Public IDTipoCampo As Integer
    Public Value As String
    Public Parent As String
    Public TextRic As String
End Class

Public Class StrutLogWeb
    Public CodSocieta As String
    Public Tipo As String
    Public Operazione As String
    Public NomeFile As String
    Public IDDoc As Integer
    Public Utente As String
    Public DataOra As String
    Public IndIP As String

End Class


Public Class Cls_WS_Client
    Public WebService As TurboDocService.TurboDocServiceSoapClient
    Public auth As TurboDocService.MyAuthHeader
    Public Sub New(ByVal strURL As String, ByVal sUserService As String, ByVal sPasswordService As String)
        Dim objBasic As New System.ServiceModel.BasicHttpBinding
        Dim objEndPoint As System.ServiceModel.EndpointAddress

        'definiamo i parametri di interazione con la classe di connessione
        objBasic.MaxReceivedMessageSize = 65536000
        objBasic.AllowCookies = True

        objEndPoint = New System.ServiceModel.EndpointAddress(strURL)

        WebService = New TurboDocService.TurboDocServiceSoapClient(objBasic, objEndPoint)
        ' The credentials are only stored on the header object; the client itself is not given
        ' them.
        auth = New TurboDocService.MyAuthHeader
        auth.Username = sUserService
        auth.Password = sPasswordService
    End Sub
End Class
