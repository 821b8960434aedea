' These classes define the SOAP request and response messages for two operations: a single-file
' hash lookup and a multi-file hash lookup. Each message sends an auth header object as a SOAP
' header and its remaining fields as body elements inside a wrapper element named after the
' operation. The body elements are emitted in their declared Order. Fields named sError, and lData
' for the multi-file call, appear in both request and response, so the caller sends a value and
' reads the returned value from the matching response object.
Option Strict On
Option Explicit On


Namespace TurboDocService
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetFileHash", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true)>  _
    Partial Public Class GetFileHashRequest
        
        ''' <summary>
        ''' This is serialized as a SOAP header rather than inside the body, so it travels outside
        ''' the wrapper element. Leaving it Nothing omits the header from the outgoing message.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://microsoft.com/webservices/")>  _
        Public MyAuthHeader As TurboDocWebSite.TurboDocService.MyAuthHeader
        
        ''' <summary>
        ''' Order fixes where each element sits inside the wrapper. Here that is Soc, then IDDoc,
        ''' then sError, so renumbering would change the wire format the service expects.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=0)>  _
        Public Soc As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=1)>  _
        Public IDDoc As Integer
        
        ''' <summary>
        ''' This goes out with the request and comes back as a separate field on the response.
        ''' Callers must read the response's copy to see what the service returned.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=2)>  _
        Public sError As String
        
        ''' <summary>
        ''' This parameterless constructor lets an empty message be created and then filled one
        ''' field at a time, including on the receiving side.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' This copies each argument straight into the field of the same name, with no checks. Null
        ''' strings and a zero IDDoc are passed through unchanged.
        ''' </summary>
        Public Sub New(ByVal MyAuthHeader As TurboDocWebSite.TurboDocService.MyAuthHeader, ByVal Soc As String, ByVal IDDoc As Integer, ByVal sError As String)
            MyBase.New
            Me.MyAuthHeader = MyAuthHeader
            Me.Soc = Soc
            Me.IDDoc = IDDoc
            Me.sError = sError
        End Sub
    End Class
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetFileHashResponse", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true)>  _
    Partial Public Class GetFileHashResponse
        
        ''' <summary>
        ''' This is read from the SOAP header of the reply, separately from the body members below
        ''' it.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://microsoft.com/webservices/")>  _
        Public MyAuthHeader As TurboDocWebSite.TurboDocService.MyAuthHeader
        
        ''' <summary>
        ''' This is the first body element of the GetFileHashResponse wrapper and holds the
        ''' operation's string result.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=0)>  _
        Public GetFileHashResult As String
        
        ''' <summary>
        ''' This is the second body element. It carries back the sError value that was sent in
        ''' GetFileHashRequest.sError.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=1)>  _
        Public sError As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal MyAuthHeader As TurboDocWebSite.TurboDocService.MyAuthHeader, ByVal GetFileHashResult As String, ByVal sError As String)
            MyBase.New
            Me.MyAuthHeader = MyAuthHeader
            Me.GetFileHashResult = GetFileHashResult
            Me.sError = sError
        End Sub
    End Class
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetFilesHash", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true)>  _
    Partial Public Class GetFilesHashRequest
        
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://microsoft.com/webservices/")>  _
        Public MyAuthHeader As TurboDocWebSite.TurboDocService.MyAuthHeader
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=0)>  _
        Public Soc As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=1)>  _
        Public WhereClause As String
        
        ''' <summary>
        ''' This Date is sent as the third body element, after Soc and WhereClause. The same-named
        ''' member of GetFilesHashResponse brings a Date value back.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=2)>  _
        Public lData As Date
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=3)>  _
        Public sError As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal MyAuthHeader As TurboDocWebSite.TurboDocService.MyAuthHeader, ByVal Soc As String, ByVal WhereClause As String, ByVal lData As Date, ByVal sError As String)
            MyBase.New
            Me.MyAuthHeader = MyAuthHeader
            Me.Soc = Soc
            Me.WhereClause = WhereClause
            Me.lData = lData
            Me.sError = sError
        End Sub
    End Class
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetFilesHashResponse", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true)>  _
    Partial Public Class GetFilesHashResponse
        
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://microsoft.com/webservices/")>  _
        Public MyAuthHeader As TurboDocWebSite.TurboDocService.MyAuthHeader
        
        ''' <summary>
        ''' This is an array, so the reply can carry several strings in one element. It may also be
        ''' Nothing or empty if the reply holds no items.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=0)>  _
        Public GetFilesHashResult() As String
        
        ''' <summary>
        ''' This is read from the second body element. It corresponds to the lData that was sent in
        ''' GetFilesHashRequest, letting the caller pick up the service's value for the next call.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=1)>  _
        Public lData As Date
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=2)>  _
        Public sError As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' This assigns the array reference as given, without copying it. Later changes to the
        ''' caller's array are therefore visible through this field.
        ''' </summary>
        Public Sub New(ByVal MyAuthHeader As TurboDocWebSite.TurboDocService.MyAuthHeader, ByVal GetFilesHashResult() As String, ByVal lData As Date, ByVal sError As String)
            MyBase.New
            Me.MyAuthHeader = MyAuthHeader
            Me.GetFilesHashResult = GetFilesHashResult
            Me.lData = lData
            Me.sError = sError
        End Sub
    End Class
End Namespace
