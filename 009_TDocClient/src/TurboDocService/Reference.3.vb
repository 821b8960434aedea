' Client-side proxy for a SOAP document service. It holds wrapped message contracts for the
' GetDocumentiQualifica and SaveStoricoQualifica operations, plus a client class built on
' ClientBase that implements the TurboDocServiceSoap contract. Some operations hand their
' arguments straight to the underlying channel. Others use two overloads: a hidden one that takes
' a request message, and a public one that packs its arguments into that message, calls the hidden
' overload through the contract interface and copies the reply fields back into the caller's ByRef
' arguments. The authentication header travels as a SOAP header in both directions, and all calls
' share the one channel that ClientBase owns.
Option Strict On
Option Explicit On


Namespace TurboDocService
    
    ''' <summary>
    ''' Request message for GetDocumentiQualifica. IsWrapped makes the body members travel inside
    ''' one wrapper element named after the operation, while the header travels outside the body, so
    ''' the service sees the same wire layout as a plain wrapped call.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetDocumentiQualifica", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true)>  _
    Public Class GetDocumentiQualificaRequest
        
        ''' <summary>
        ''' Authentication data sent as a SOAP header rather than inside the wrapper; the public
        ''' GetDocumentiQualifica wrapper fills it from the caller's ByRef header before sending.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://microsoft.com/webservices/")>  _
        Public MyAuthHeader As MyAuthHeader
        
        ''' <summary>
        ''' The Order values fix the element sequence inside the wrapper: sDatabase (0), sTipoDoc
        ''' (1), iIndexStorico (2), oTblDocument (3), sError (4). Renumbering or reordering them
        ''' changes the XML the service receives.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=0)>  _
        Public sDatabase As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=1)>  _
        Public sTipoDoc As String
        
        ''' <summary>
        ''' An Integer is a value type, so a request built with the parameterless constructor and
        ''' never assigned sends 0 here.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=2)>  _
        Public iIndexStorico As Integer
        
        ''' <summary>
        ''' The table goes out in the request as well as coming back in the response, because the
        ''' public wrapper takes it ByRef and sends whatever the caller currently holds, including
        ''' Nothing.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=3)>  _
        Public oTblDocument As System.Data.DataTable
        
        ''' <summary>
        ''' sError is sent as input too; the caller's current ByRef error text goes out, and the
        ''' response carries the service's own sError back.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=4)>  _
        Public sError As String
        
        ''' <summary>
        ''' Parameterless constructor; the public wrapper uses it and then assigns each field one by
        ''' one. It leaves reference fields as Nothing and iIndexStorico as 0.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Builds a request in one step; each argument is stored in the field of the same name, and
        ''' no value is checked.
        ''' </summary>
        Public Sub New(ByVal MyAuthHeader As MyAuthHeader, ByVal sDatabase As String, ByVal sTipoDoc As String, ByVal iIndexStorico As Integer, ByVal oTblDocument As System.Data.DataTable, ByVal sError As String)
            MyBase.New
            Me.MyAuthHeader = MyAuthHeader
            Me.sDatabase = sDatabase
            Me.sTipoDoc = sTipoDoc
            Me.iIndexStorico = iIndexStorico
            Me.oTblDocument = oTblDocument
            Me.sError = sError
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply message for GetDocumentiQualifica, wrapped in an element named after the operation
    ''' plus the Response suffix; it carries the header back so the client can pick up a header
    ''' returned by the service.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetDocumentiQualificaResponse", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true)>  _
    Public Class GetDocumentiQualificaResponse
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://microsoft.com/webservices/")>  _
        Public MyAuthHeader As MyAuthHeader
        
        ''' <summary>
        ''' The Boolean outcome comes first (Order 0), ahead of the returned table (1) and the error
        ''' text (2); the public wrapper returns this value as its own result.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=0)>  _
        Public GetDocumentiQualificaResult As Boolean
        
        ''' <summary>
        ''' Table returned by the service; the wrapper assigns it to the caller's ByRef table
        ''' unconditionally, so a reply without a table leaves the caller with Nothing.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=1)>  _
        Public oTblDocument As System.Data.DataTable
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=2)>  _
        Public sError As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal MyAuthHeader As MyAuthHeader, ByVal GetDocumentiQualificaResult As Boolean, ByVal oTblDocument As System.Data.DataTable, ByVal sError As String)
            MyBase.New
            Me.MyAuthHeader = MyAuthHeader
            Me.GetDocumentiQualificaResult = GetDocumentiQualificaResult
            Me.oTblDocument = oTblDocument
            Me.sError = sError
        End Sub
    End Class
    
    ''' <summary>
    ''' Request message for SaveStoricoQualifica; same wrapped layout and header handling as the
    ''' GetDocumentiQualifica request, with more body members.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SaveStoricoQualifica", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true)>  _
    Public Class SaveStoricoQualificaRequest
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://microsoft.com/webservices/")>  _
        Public MyAuthHeader As MyAuthHeader
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=0)>  _
        Public sDatabase As String
        
        ''' <summary>
        ''' Order 1 puts the user name right after the database name; the sequence must match the
        ''' service's wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=1)>  _
        Public UserTurboDoc As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=2)>  _
        Public sTipoDoc As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=3)>  _
        Public sTipoStorico As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=4)>  _
        Public sCommentoQ As String
        
        ''' <summary>
        ''' The table is sent only; the matching response has no table member, which is why the
        ''' public SaveStoricoQualifica wrapper takes it ByVal.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=5)>  _
        Public oTblDocument As System.Data.DataTable
        
        ''' <summary>
        ''' Last body element (Order 6); the caller's current error text is sent along with the
        ''' data.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=6)>  _
        Public sError As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Convenience constructor that sets the header and the seven body fields, in the order the
        ''' parameters are declared.
        ''' </summary>
        Public Sub New(ByVal MyAuthHeader As MyAuthHeader, ByVal sDatabase As String, ByVal UserTurboDoc As String, ByVal sTipoDoc As String, ByVal sTipoStorico As String, ByVal sCommentoQ As String, ByVal oTblDocument As System.Data.DataTable, ByVal sError As String)
            MyBase.New
            Me.MyAuthHeader = MyAuthHeader
            Me.sDatabase = sDatabase
            Me.UserTurboDoc = UserTurboDoc
            Me.sTipoDoc = sTipoDoc
            Me.sTipoStorico = sTipoStorico
            Me.sCommentoQ = sCommentoQ
            Me.oTblDocument = oTblDocument
            Me.sError = sError
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply for SaveStoricoQualifica: only the header, the Boolean outcome and the error text come
    ''' back.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SaveStoricoQualificaResponse", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true)>  _
    Public Class SaveStoricoQualificaResponse
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://microsoft.com/webservices/")>  _
        Public MyAuthHeader As MyAuthHeader
        
        ''' <summary>
        ''' Order 0 places the outcome ahead of sError in the wrapper; the public wrapper returns it
        ''' directly.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=0)>  _
        Public SaveStoricoQualificaResult As Boolean
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=1)>  _
        Public sError As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal MyAuthHeader As MyAuthHeader, ByVal SaveStoricoQualificaResult As Boolean, ByVal sError As String)
            MyBase.New
            Me.MyAuthHeader = MyAuthHeader
            Me.SaveStoricoQualificaResult = SaveStoricoQualificaResult
            Me.sError = sError
        End Sub
    End Class
    
    ''' <summary>
    ''' Proxy class. ClientBase supplies the Channel property and its lifetime (open, close, abort),
    ''' and every contract operation below forwards to that channel, so one instance keeps using the
    ''' same channel across calls.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class TurboDocServiceSoapClient
        Inherits System.ServiceModel.ClientBase(Of TurboDocService.TurboDocServiceSoap)
        Implements TurboDocService.TurboDocServiceSoap
        
        ''' <summary>
        ''' Uses the application configuration to pick the endpoint for the TurboDocServiceSoap
        ''' contract; with no matching configuration, ClientBase fails when it is constructed.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Selects a named endpoint element from the configuration file, for when more than one
        ''' endpoint is declared for this contract.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Takes the binding from the named configuration but overrides the address with the given
        ''' URI string.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Same as the string overload, but the address is given as an EndpointAddress, which can
        ''' also carry identity and headers.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Builds the client entirely in code, with no configuration file, from an explicit binding
        ''' and address.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Plain forward: the caller's ByRef sError is passed straight to the channel, so the error
        ''' text the service returns lands in the caller's variable.
        ''' </summary>
        Public Function GetListaSoc(ByVal AuthenticationKey As String, ByVal Utente As String, ByRef sError As String) As String() Implements TurboDocService.TurboDocServiceSoap.GetListaSoc
            Return MyBase.Channel.GetListaSoc(AuthenticationKey, Utente, sError)
        End Function
        
        ''' <summary>
        ''' Returns the service's DataSet as it is; AuthenticationKey is an ordinary argument here,
        ''' not a SOAP header like the one used by the wrapped operations.
        ''' </summary>
        Public Function GetStrutturaDocumento(ByVal AuthenticationKey As String, ByVal Societa As String, ByVal TipoDocumento As String, ByRef sError As String) As System.Data.DataSet Implements TurboDocService.TurboDocServiceSoap.GetStrutturaDocumento
            Return MyBase.Channel.GetStrutturaDocumento(AuthenticationKey, Societa, TipoDocumento, sError)
        End Function
        
        ''' <summary>
        ''' Message-level overload that implements the contract. EditorBrowsable Advanced hides it
        ''' from ordinary member lists so callers normally use the flattened overload below, which
        ''' reaches this one.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function InserisciDoc(ByVal request As TurboDocService.InserisciDocRequest) As TurboDocService.InserisciDocResponse Implements TurboDocService.TurboDocServiceSoap.InserisciDoc
            Return MyBase.Channel.InserisciDoc(request)
        End Function
        
        ''' <summary>
        ''' Flattened InserisciDoc: every argument is copied field by field into an
        ''' InserisciDocRequest, the message overload is called, and only sError and the Integer
        ''' result are taken from the reply; all other arguments are input only.
        ''' </summary>
        Public Function InserisciDoc(ByVal AuthenticationKey As String, ByVal Societa As String, ByVal UserTurboDoc As String, ByVal TipoDocumento As String, ByVal NumDoc As String, ByVal DataDoc As String, ByVal Key1 As String, ByVal Key2 As String, ByVal Key3 As String, ByVal Key4 As String, ByVal Key5 As String, ByVal Key6 As String, ByVal Key7 As String, ByVal Key8 As String, ByVal Key9 As String, ByVal Oggetto As String, ByVal Dato1 As String, ByVal Dato2 As String, ByVal Dato3 As String, ByVal Dato4 As String, ByVal Tab0 As String, ByVal Tab1 As String, ByVal Tab2 As String, ByVal NomeFileDoc As String, ByVal StreamDocumento() As Byte, ByVal NoteDoc As String, ByRef sError As String) As Integer
            Dim inValue As TurboDocService.InserisciDocRequest = New TurboDocService.InserisciDocRequest()
            inValue.AuthenticationKey = AuthenticationKey
            inValue.Societa = Societa
            inValue.UserTurboDoc = UserTurboDoc
            inValue.TipoDocumento = TipoDocumento
            inValue.NumDoc = NumDoc
            inValue.DataDoc = DataDoc
            inValue.Key1 = Key1
            inValue.Key2 = Key2
            inValue.Key3 = Key3
            inValue.Key4 = Key4
            inValue.Key5 = Key5
            inValue.Key6 = Key6
            inValue.Key7 = Key7
            inValue.Key8 = Key8
            inValue.Key9 = Key9
            inValue.Oggetto = Oggetto
            inValue.Dato1 = Dato1
            inValue.Dato2 = Dato2
            inValue.Dato3 = Dato3
            inValue.Dato4 = Dato4
            inValue.Tab0 = Tab0
            inValue.Tab1 = Tab1
            inValue.Tab2 = Tab2
            inValue.NomeFileDoc = NomeFileDoc
            ' The document bytes are assigned by reference into the request, so changing the array
            ' before the call completes changes what is sent.
            inValue.StreamDocumento = StreamDocumento
            inValue.NoteDoc = NoteDoc
            ' The caller's current error text is also sent to the service, so whatever sError
            ' holds before the call goes out with the request.
            inValue.sError = sError
            ' Casting Me to the contract interface sends the call to the request-message overload,
            ' which hands it to the channel; using the interface makes the target that overload
            ' and not this flattened one.
            Dim retVal As TurboDocService.InserisciDocResponse = CType(Me,TurboDocService.TurboDocServiceSoap).InserisciDoc(inValue)
            ' Only sError is written back; the Integer result from the reply is the method's
            ' return value.
            sError = retVal.sError
            Return retVal.InserisciDocResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function InserisciDocTD(ByVal request As TurboDocService.InserisciDocTDRequest) As TurboDocService.InserisciDocTDResponse Implements TurboDocService.TurboDocServiceSoap.InserisciDocTD
            Return MyBase.Channel.InserisciDocTD(request)
        End Function
        
        ''' <summary>
        ''' Same packing as InserisciDoc plus TDFrom, which follows sError in the parameter list and
        ''' is copied last; the ByRef sError is still the only value returned through the arguments.
        ''' </summary>
        Public Function InserisciDocTD(ByVal AuthenticationKey As String, ByVal Societa As String, ByVal UserTurboDoc As String, ByVal TipoDocumento As String, ByVal NumDoc As String, ByVal DataDoc As String, ByVal Key1 As String, ByVal Key2 As String, ByVal Key3 As String, ByVal Key4 As String, ByVal Key5 As String, ByVal Key6 As String, ByVal Key7 As String, ByVal Key8 As String, ByVal Key9 As String, ByVal Oggetto As String, ByVal Dato1 As String, ByVal Dato2 As String, ByVal Dato3 As String, ByVal Dato4 As String, ByVal Tab0 As String, ByVal Tab1 As String, ByVal Tab2 As String, ByVal NomeFileDoc As String, ByVal StreamDocumento() As Byte, ByVal NoteDoc As String, ByRef sError As String, ByVal TDFrom As String) As Integer
            Dim inValue As TurboDocService.InserisciDocTDRequest = New TurboDocService.InserisciDocTDRequest()
            inValue.AuthenticationKey = AuthenticationKey
            inValue.Societa = Societa
            inValue.UserTurboDoc = UserTurboDoc
            inValue.TipoDocumento = TipoDocumento
            inValue.NumDoc = NumDoc
            inValue.DataDoc = DataDoc
            inValue.Key1 = Key1
            inValue.Key2 = Key2
            inValue.Key3 = Key3
            inValue.Key4 = Key4
            inValue.Key5 = Key5
            inValue.Key6 = Key6
            inValue.Key7 = Key7
            inValue.Key8 = Key8
            inValue.Key9 = Key9
            inValue.Oggetto = Oggetto
            inValue.Dato1 = Dato1
            inValue.Dato2 = Dato2
            inValue.Dato3 = Dato3
            inValue.Dato4 = Dato4
            inValue.Tab0 = Tab0
            inValue.Tab1 = Tab1
            inValue.Tab2 = Tab2
            inValue.NomeFileDoc = NomeFileDoc
            inValue.StreamDocumento = StreamDocumento
            inValue.NoteDoc = NoteDoc
            inValue.sError = sError
            ' TDFrom is the one field this request has and the plain InserisciDoc request lacks.
            inValue.TDFrom = TDFrom
            ' Goes through the contract interface so the InserisciDocTD message overload, and from
            ' there the channel, handles the call.
            Dim retVal As TurboDocService.InserisciDocTDResponse = CType(Me,TurboDocService.TurboDocServiceSoap).InserisciDocTD(inValue)
            sError = retVal.sError
            Return retVal.InserisciDocTDResult
        End Function
        
        ''' <summary>
        ''' Plain forward of the list identifier; the DataSet comes back directly and sError is
        ''' filled through the ByRef argument.
        ''' </summary>
        Public Function GetItemList(ByVal AuthenticationKey As String, ByVal Societa As String, ByVal IDLista As Integer, ByRef sError As String) As System.Data.DataSet Implements TurboDocService.TurboDocServiceSoap.GetItemList
            Return MyBase.Channel.GetItemList(AuthenticationKey, Societa, IDLista, sError)
        End Function
        
        ''' <summary>
        ''' Same pattern as GetClienti: authentication key and company go out, and a DataSet plus
        ''' ByRef error text come back.
        ''' </summary>
        Public Function GetFornitori(ByVal AuthenticationKey As String, ByVal Societa As String, ByRef sError As String) As System.Data.DataSet Implements TurboDocService.TurboDocServiceSoap.GetFornitori
            Return MyBase.Channel.GetFornitori(AuthenticationKey, Societa, sError)
        End Function
        
        Public Function GetClienti(ByVal AuthenticationKey As String, ByVal Societa As String, ByRef sError As String) As System.Data.DataSet Implements TurboDocService.TurboDocServiceSoap.GetClienti
            Return MyBase.Channel.GetClienti(AuthenticationKey, Societa, sError)
        End Function
        
        ''' <summary>
        ''' The query text is passed to the service exactly as received; the client does not inspect
        ''' or alter it.
        ''' </summary>
        Public Function ExecuteSqlQuery(ByVal AuthenticationKey As String, ByVal Database As String, ByVal sSqlQuery As String, ByRef sError As String) As System.Data.DataSet Implements TurboDocService.TurboDocServiceSoap.ExecuteSqlQuery
            Return MyBase.Channel.ExecuteSqlQuery(AuthenticationKey, Database, sSqlQuery, sError)
        End Function
        
        ''' <summary>
        ''' The only operation here with no arguments and no error output; it returns the service's
        ''' string directly.
        ''' </summary>
        Public Function HelloWorld() As String Implements TurboDocService.TurboDocServiceSoap.HelloWorld
            Return MyBase.Channel.HelloWorld
        End Function
        
        ''' <summary>
        ''' Message overload for ExecuteSqlDataSet, hidden from normal editor lists; the flattened
        ''' overload below builds its request.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function ExecuteSqlDataSet(ByVal request As TurboDocService.ExecuteSqlDataSetRequest) As TurboDocService.ExecuteSqlDataSetResponse Implements TurboDocService.TurboDocServiceSoap.ExecuteSqlDataSet
            Return MyBase.Channel.ExecuteSqlDataSet(request)
        End Function
        
        ''' <summary>
        ''' The header, DataSet and error text are all ByRef: each is sent with the request, and the
        ''' DataSet and sError are replaced from the reply, while the header is replaced only when
        ''' the reply carries one.
        ''' </summary>
        Public Function ExecuteSqlDataSet(ByRef MyAuthHeader As TurboDocService.MyAuthHeader, ByVal sDatabase As String, ByVal sSqlQuery As String, ByRef oDataSet As System.Data.DataSet, ByRef sError As String) As Boolean
            Dim inValue As TurboDocService.ExecuteSqlDataSetRequest = New TurboDocService.ExecuteSqlDataSetRequest()
            inValue.MyAuthHeader = MyAuthHeader
            inValue.sDatabase = sDatabase
            inValue.sSqlQuery = sSqlQuery
            ' The caller's DataSet is sent too, so a large DataSet passed in adds to the request
            ' size even when only results are wanted.
            inValue.oDataSet = oDataSet
            inValue.sError = sError
            Dim retVal As TurboDocService.ExecuteSqlDataSetResponse = CType(Me,TurboDocService.TurboDocServiceSoap).ExecuteSqlDataSet(inValue)
            ' The caller's header variable is replaced with the header read back from the
            ' response, when the reply carries one. Every ByRef MyAuthHeader wrapper below does the same.
            If retVal.MyAuthHeader IsNot Nothing Then MyAuthHeader = retVal.MyAuthHeader
            ' Assigned with no check, so a reply without a DataSet sets the caller's variable to
            ' Nothing.
            oDataSet = retVal.oDataSet
            sError = retVal.sError
            ' The Boolean outcome is returned separately from the data; callers read sError for
            ' details when it is False.
            Return retVal.ExecuteSqlDataSetResult
        End Function
        
        ''' <summary>
        ''' Message overload for ExecuteSqlDataTable; the flattened version below packs its request.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function ExecuteSqlDataTable(ByVal request As TurboDocService.ExecuteSqlDataTableRequest) As TurboDocService.ExecuteSqlDataTableResponse Implements TurboDocService.TurboDocServiceSoap.ExecuteSqlDataTable
            Return MyBase.Channel.ExecuteSqlDataTable(request)
        End Function
        
        ''' <summary>
        ''' Same round trip as ExecuteSqlDataSet, except the data travels as a single DataTable
        ''' rather than a DataSet.
        ''' </summary>
        Public Function ExecuteSqlDataTable(ByRef MyAuthHeader As TurboDocService.MyAuthHeader, ByVal sDatabase As String, ByVal sSqlQuery As String, ByRef oDataTable As System.Data.DataTable, ByRef sError As String) As Boolean
            Dim inValue As TurboDocService.ExecuteSqlDataTableRequest = New TurboDocService.ExecuteSqlDataTableRequest()
            inValue.MyAuthHeader = MyAuthHeader
            inValue.sDatabase = sDatabase
            inValue.sSqlQuery = sSqlQuery
            inValue.oDataTable = oDataTable
            inValue.sError = sError
            Dim retVal As TurboDocService.ExecuteSqlDataTableResponse = CType(Me,TurboDocService.TurboDocServiceSoap).ExecuteSqlDataTable(inValue)
            If retVal.MyAuthHeader IsNot Nothing Then MyAuthHeader = retVal.MyAuthHeader
            ' Replaced without a check; a reply with no table leaves the caller holding Nothing.
            oDataTable = retVal.oDataTable
            sError = retVal.sError
            Return retVal.ExecuteSqlDataTableResult
        End Function
        
        ''' <summary>
        ''' Message overload for ExecuteSql, reached through the interface cast in the flattened
        ''' method.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function ExecuteSql(ByVal request As TurboDocService.ExecuteSqlRequest) As TurboDocService.ExecuteSqlResponse Implements TurboDocService.TurboDocServiceSoap.ExecuteSql
            Return MyBase.Channel.ExecuteSql(request)
        End Function
        
        ''' <summary>
        ''' For statements whose only outputs are the Boolean outcome and the error text: no data
        ''' comes back, but the header may still be replaced from the reply.
        ''' </summary>
        Public Function ExecuteSql(ByRef MyAuthHeader As TurboDocService.MyAuthHeader, ByVal sDatabase As String, ByVal sSqlQuery As String, ByRef sError As String) As Boolean
            Dim inValue As TurboDocService.ExecuteSqlRequest = New TurboDocService.ExecuteSqlRequest()
            inValue.MyAuthHeader = MyAuthHeader
            inValue.sDatabase = sDatabase
            inValue.sSqlQuery = sSqlQuery
            inValue.sError = sError
            Dim retVal As TurboDocService.ExecuteSqlResponse = CType(Me,TurboDocService.TurboDocServiceSoap).ExecuteSql(inValue)
            If retVal.MyAuthHeader IsNot Nothing Then MyAuthHeader = retVal.MyAuthHeader
            sError = retVal.sError
            Return retVal.ExecuteSqlResult
        End Function
        
        ''' <summary>
        ''' Message overload for InsertRowIntoTable; hidden from editor lists like the other
        ''' request-taking overloads.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function InsertRowIntoTable(ByVal request As TurboDocService.InsertRowIntoTableRequest) As TurboDocService.InsertRowIntoTableResponse Implements TurboDocService.TurboDocServiceSoap.InsertRowIntoTable
            Return MyBase.Channel.InsertRowIntoTable(request)
        End Function
        
        ''' <summary>
        ''' Sends a table name with two parallel arrays, field names and values, exactly as given;
        ''' the client does not compare their lengths or match names to values.
        ''' </summary>
        Public Function InsertRowIntoTable(ByRef MyAuthHeader As TurboDocService.MyAuthHeader, ByVal sDatabase As String, ByVal sTable As String, ByVal sFieldName() As String, ByVal oFieldValue() As Object, ByRef sError As String) As Boolean
            Dim inValue As TurboDocService.InsertRowIntoTableRequest = New TurboDocService.InsertRowIntoTableRequest()
            inValue.MyAuthHeader = MyAuthHeader
            inValue.sDatabase = sDatabase
            inValue.sTable = sTable
            inValue.sFieldName = sFieldName
            ' Values are typed as Object, so each one must be something the message serializer can
            ' write; the client does not convert them before sending.
            inValue.oFieldValue = oFieldValue
            inValue.sError = sError
            Dim retVal As TurboDocService.InsertRowIntoTableResponse = CType(Me,TurboDocService.TurboDocServiceSoap).InsertRowIntoTable(inValue)
            If retVal.MyAuthHeader IsNot Nothing Then MyAuthHeader = retVal.MyAuthHeader
            sError = retVal.sError
            Return retVal.InsertRowIntoTableResult
        End Function
        
        ''' <summary>
        ''' Message overload for UpdateRowIntoTable.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function UpdateRowIntoTable(ByVal request As TurboDocService.UpdateRowIntoTableRequest) As TurboDocService.UpdateRowIntoTableResponse Implements TurboDocService.TurboDocServiceSoap.UpdateRowIntoTable
            Return MyBase.Channel.UpdateRowIntoTable(request)
        End Function
        
        ''' <summary>
        ''' Like InsertRowIntoTable with an added sWhere text; the client passes that condition
        ''' along as a string and does not interpret it.
        ''' </summary>
        Public Function UpdateRowIntoTable(ByRef MyAuthHeader As TurboDocService.MyAuthHeader, ByVal sDatabase As String, ByVal sTable As String, ByVal sFieldName() As String, ByVal oFieldValue() As Object, ByVal sWhere As String, ByRef sError As String) As Boolean
            Dim inValue As TurboDocService.UpdateRowIntoTableRequest = New TurboDocService.UpdateRowIntoTableRequest()
            inValue.MyAuthHeader = MyAuthHeader
            inValue.sDatabase = sDatabase
            inValue.sTable = sTable
            inValue.sFieldName = sFieldName
            inValue.oFieldValue = oFieldValue
            ' The where text is copied into the request as received; what it selects is decided by
            ' the service.
            inValue.sWhere = sWhere
            inValue.sError = sError
            Dim retVal As TurboDocService.UpdateRowIntoTableResponse = CType(Me,TurboDocService.TurboDocServiceSoap).UpdateRowIntoTable(inValue)
            If retVal.MyAuthHeader IsNot Nothing Then MyAuthHeader = retVal.MyAuthHeader
            sError = retVal.sError
            Return retVal.UpdateRowIntoTableResult
        End Function
        
        ''' <summary>
        ''' Message overload for AddTableToDatabase.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function AddTableToDatabase(ByVal request As TurboDocService.AddTableToDatabaseRequest) As TurboDocService.AddTableToDatabaseResponse Implements TurboDocService.TurboDocServiceSoap.AddTableToDatabase
            Return MyBase.Channel.AddTableToDatabase(request)
        End Function
        
        ''' <summary>
        ''' The DataSet is ByVal and is only sent; the reply returns just the outcome, the error
        ''' text and possibly a header.
        ''' </summary>
        Public Function AddTableToDatabase(ByRef MyAuthHeader As TurboDocService.MyAuthHeader, ByVal sDatabase As String, ByVal oDataSet As System.Data.DataSet, ByRef sError As String) As Boolean
            Dim inValue As TurboDocService.AddTableToDatabaseRequest = New TurboDocService.AddTableToDatabaseRequest()
            inValue.MyAuthHeader = MyAuthHeader
            inValue.sDatabase = sDatabase
            inValue.oDataSet = oDataSet
            inValue.sError = sError
            Dim retVal As TurboDocService.AddTableToDatabaseResponse = CType(Me,TurboDocService.TurboDocServiceSoap).AddTableToDatabase(inValue)
            If retVal.MyAuthHeader IsNot Nothing Then MyAuthHeader = retVal.MyAuthHeader
            sError = retVal.sError
            Return retVal.AddTableToDatabaseResult
        End Function
        
        ''' <summary>
        ''' Message overload for AddTableToDatabaseFromLists.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function AddTableToDatabaseFromLists(ByVal request As TurboDocService.AddTableToDatabaseFromListsRequest) As TurboDocService.AddTableToDatabaseFromListsResponse Implements TurboDocService.TurboDocServiceSoap.AddTableToDatabaseFromLists
            Return MyBase.Channel.AddTableToDatabaseFromLists(request)
        End Function
        
        ''' <summary>
        ''' Same signature and round trip as AddTableToDatabase; the two differ only in which
        ''' service operation receives the DataSet.
        ''' </summary>
        Public Function AddTableToDatabaseFromLists(ByRef MyAuthHeader As TurboDocService.MyAuthHeader, ByVal sDatabase As String, ByVal oDataSet As System.Data.DataSet, ByRef sError As String) As Boolean
            Dim inValue As TurboDocService.AddTableToDatabaseFromListsRequest = New TurboDocService.AddTableToDatabaseFromListsRequest()
            inValue.MyAuthHeader = MyAuthHeader
            inValue.sDatabase = sDatabase
            inValue.oDataSet = oDataSet
            inValue.sError = sError
            Dim retVal As TurboDocService.AddTableToDatabaseFromListsResponse = CType(Me,TurboDocService.TurboDocServiceSoap).AddTableToDatabaseFromLists(inValue)
            If retVal.MyAuthHeader IsNot Nothing Then MyAuthHeader = retVal.MyAuthHeader
            sError = retVal.sError
            Return retVal.AddTableToDatabaseFromListsResult
        End Function
        
        ''' <summary>
        ''' Message overload for SyncDataList.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function SyncDataList(ByVal request As TurboDocService.SyncDataListRequest) As TurboDocService.SyncDataListResponse Implements TurboDocService.TurboDocServiceSoap.SyncDataList
            Return MyBase.Channel.SyncDataList(request)
        End Function
        
        ''' <summary>
        ''' The list identifier is sent as input, and the DataSet travels both ways: the caller's
        ''' DataSet goes out and is replaced by the one in the reply.
        ''' </summary>
        Public Function SyncDataList(ByRef MyAuthHeader As TurboDocService.MyAuthHeader, ByVal sDatabase As String, ByVal iIDList As Integer, ByRef oDataSet As System.Data.DataSet, ByRef sError As String) As Boolean
            Dim inValue As TurboDocService.SyncDataListRequest = New TurboDocService.SyncDataListRequest()
            inValue.MyAuthHeader = MyAuthHeader
            inValue.sDatabase = sDatabase
            inValue.iIDList = iIDList
            inValue.oDataSet = oDataSet
            inValue.sError = sError
            Dim retVal As TurboDocService.SyncDataListResponse = CType(Me,TurboDocService.TurboDocServiceSoap).SyncDataList(inValue)
            If retVal.MyAuthHeader IsNot Nothing Then MyAuthHeader = retVal.MyAuthHeader
            ' Overwritten whether or not the reply contains a DataSet, so a missing one sets the
            ' caller's variable to Nothing.
            oDataSet = retVal.oDataSet
            sError = retVal.sError
            Return retVal.SyncDataListResult
        End Function
        
        ''' <summary>
        ''' Message overload for CheckDatabase.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function CheckDatabase(ByVal request As TurboDocService.CheckDatabaseRequest) As TurboDocService.CheckDatabaseResponse Implements TurboDocService.TurboDocServiceSoap.CheckDatabase
            Return MyBase.Channel.CheckDatabase(request)
        End Function
        
        ''' <summary>
        ''' Sends only the database name with the header; the Boolean result and sError report the
        ''' outcome.
        ''' </summary>
        Public Function CheckDatabase(ByRef MyAuthHeader As TurboDocService.MyAuthHeader, ByVal sDatabase As String, ByRef sError As String) As Boolean
            Dim inValue As TurboDocService.CheckDatabaseRequest = New TurboDocService.CheckDatabaseRequest()
            inValue.MyAuthHeader = MyAuthHeader
            inValue.sDatabase = sDatabase
            inValue.sError = sError
            Dim retVal As TurboDocService.CheckDatabaseResponse = CType(Me,TurboDocService.TurboDocServiceSoap).CheckDatabase(inValue)
            If retVal.MyAuthHeader IsNot Nothing Then MyAuthHeader = retVal.MyAuthHeader
            sError = retVal.sError
            Return retVal.CheckDatabaseResult
        End Function
        
        ''' <summary>
        ''' Message overload for ExportSqlDataSetToFile.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function ExportSqlDataSetToFile(ByVal request As TurboDocService.ExportSqlDataSetToFileRequest) As TurboDocService.ExportSqlDataSetToFileResponse Implements TurboDocService.TurboDocServiceSoap.ExportSqlDataSetToFile
            Return MyBase.Channel.ExportSqlDataSetToFile(request)
        End Function
        
        ''' <summary>
        ''' The byte array is ByRef: the caller's current array is sent with the query and then
        ''' replaced by the bytes the reply carries.
        ''' </summary>
        Public Function ExportSqlDataSetToFile(ByRef MyAuthHeader As TurboDocService.MyAuthHeader, ByVal sDatabase As String, ByVal sSqlQuery As String, ByRef oFileSql() As Byte, ByRef sError As String) As Boolean
            Dim inValue As TurboDocService.ExportSqlDataSetToFileRequest = New TurboDocService.ExportSqlDataSetToFileRequest()
            inValue.MyAuthHeader = MyAuthHeader
            inValue.sDatabase = sDatabase
            inValue.sSqlQuery = sSqlQuery
            inValue.oFileSql = oFileSql
            inValue.sError = sError
            Dim retVal As TurboDocService.ExportSqlDataSetToFileResponse = CType(Me,TurboDocService.TurboDocServiceSoap).ExportSqlDataSetToFile(inValue)
            If retVal.MyAuthHeader IsNot Nothing Then MyAuthHeader = retVal.MyAuthHeader
            ' Replaced without a check, so the caller gets whatever array, or Nothing, the reply
            ' holds.
            oFileSql = retVal.oFileSql
            sError = retVal.sError
            Return retVal.ExportSqlDataSetToFileResult
        End Function
        
        ''' <summary>
        ''' Message overload for TestService.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function TestService(ByVal request As TurboDocService.TestServiceRequest) As TurboDocService.TestServiceResponse Implements TurboDocService.TurboDocServiceSoap.TestService
            Return MyBase.Channel.TestService(request)
        End Function
        
        ''' <summary>
        ''' Smallest wrapped round trip: only the header and error text go out, and the Boolean
        ''' reply plus the error text (and possibly a header) come back.
        ''' </summary>
        Public Function TestService(ByRef MyAuthHeader As TurboDocService.MyAuthHeader, ByRef sError As String) As Boolean
            Dim inValue As TurboDocService.TestServiceRequest = New TurboDocService.TestServiceRequest()
            inValue.MyAuthHeader = MyAuthHeader
            inValue.sError = sError
            Dim retVal As TurboDocService.TestServiceResponse = CType(Me,TurboDocService.TurboDocServiceSoap).TestService(inValue)
            If retVal.MyAuthHeader IsNot Nothing Then MyAuthHeader = retVal.MyAuthHeader
            sError = retVal.sError
            Return retVal.TestServiceResult
        End Function
        
        ''' <summary>
        ''' Message overload for GetVersionService.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function GetVersionService(ByVal request As TurboDocService.GetVersionServiceRequest) As TurboDocService.GetVersionServiceResponse Implements TurboDocService.TurboDocServiceSoap.GetVersionService
            Return MyBase.Channel.GetVersionService(request)
        End Function
        
        ''' <summary>
        ''' Returns the service's version string directly; a non-empty header in the reply still
        ''' replaces the caller's header.
        ''' </summary>
        Public Function GetVersionService(ByRef MyAuthHeader As TurboDocService.MyAuthHeader, ByRef sError As String) As String
            Dim inValue As TurboDocService.GetVersionServiceRequest = New TurboDocService.GetVersionServiceRequest()
            inValue.MyAuthHeader = MyAuthHeader
            inValue.sError = sError
            Dim retVal As TurboDocService.GetVersionServiceResponse = CType(Me,TurboDocService.TurboDocServiceSoap).GetVersionService(inValue)
            If retVal.MyAuthHeader IsNot Nothing Then MyAuthHeader = retVal.MyAuthHeader
            sError = retVal.sError
            Return retVal.GetVersionServiceResult
        End Function
        
        ''' <summary>
        ''' Message overload for GetFileHash.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function GetFileHash(ByVal request As TurboDocService.GetFileHashRequest) As TurboDocService.GetFileHashResponse Implements TurboDocService.TurboDocServiceSoap.GetFileHash
            Return MyBase.Channel.GetFileHash(request)
        End Function
        
        ''' <summary>
        ''' Sends a company code and a document ID, and returns the hash string from the reply as
        ''' the method result.
        ''' </summary>
        Public Function GetFileHash(ByRef MyAuthHeader As TurboDocService.MyAuthHeader, ByVal Soc As String, ByVal IDDoc As Integer, ByRef sError As String) As String
            Dim inValue As TurboDocService.GetFileHashRequest = New TurboDocService.GetFileHashRequest()
            inValue.MyAuthHeader = MyAuthHeader
            inValue.Soc = Soc
            inValue.IDDoc = IDDoc
            inValue.sError = sError
            Dim retVal As TurboDocService.GetFileHashResponse = CType(Me,TurboDocService.TurboDocServiceSoap).GetFileHash(inValue)
            If retVal.MyAuthHeader IsNot Nothing Then MyAuthHeader = retVal.MyAuthHeader
            sError = retVal.sError
            Return retVal.GetFileHashResult
        End Function
        
        ''' <summary>
        ''' Message overload for GetFilesHash.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function GetFilesHash(ByVal request As TurboDocService.GetFilesHashRequest) As TurboDocService.GetFilesHashResponse Implements TurboDocService.TurboDocServiceSoap.GetFilesHash
            Return MyBase.Channel.GetFilesHash(request)
        End Function
        
        ''' <summary>
        ''' lData is a ByRef Date sent with the request and overwritten from the reply; being a
        ''' value type, it always has a value, so the caller's Date is replaced even if the service
        ''' returns the same one.
        ''' </summary>
        Public Function GetFilesHash(ByRef MyAuthHeader As TurboDocService.MyAuthHeader, ByVal Soc As String, ByVal WhereClause As String, ByRef lData As Date, ByRef sError As String) As String()
            Dim inValue As TurboDocService.GetFilesHashRequest = New TurboDocService.GetFilesHashRequest()
            inValue.MyAuthHeader = MyAuthHeader
            inValue.Soc = Soc
            inValue.WhereClause = WhereClause
            inValue.lData = lData
            inValue.sError = sError
            Dim retVal As TurboDocService.GetFilesHashResponse = CType(Me,TurboDocService.TurboDocServiceSoap).GetFilesHash(inValue)
            If retVal.MyAuthHeader IsNot Nothing Then MyAuthHeader = retVal.MyAuthHeader
            ' Copied back before sError; a Date field the service leaves unset arrives as Date's
            ' default value and overwrites the caller's value.
            lData = retVal.lData
            sError = retVal.sError
            ' Returns the String array from the reply as it is; the client does not check whether
            ' it is Nothing.
            Return retVal.GetFilesHashResult
        End Function
        
        ''' <summary>
        ''' Message overload that carries the GetDocumentiQualificaRequest defined at the top of
        ''' this namespace to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function GetDocumentiQualifica(ByVal request As TurboDocService.GetDocumentiQualificaRequest) As TurboDocService.GetDocumentiQualificaResponse Implements TurboDocService.TurboDocServiceSoap.GetDocumentiQualifica
            Return MyBase.Channel.GetDocumentiQualifica(request)
        End Function
        
        ''' <summary>
        ''' Packs the arguments into a GetDocumentiQualificaRequest, sends it, then copies the
        ''' returned table and error text back; for example, a caller passing iIndexStorico 2 and a
        ''' Nothing table gets back whatever table the reply carries, with the Boolean outcome as
        ''' the return value.
        ''' </summary>
        Public Function GetDocumentiQualifica(ByRef MyAuthHeader As TurboDocService.MyAuthHeader, ByVal sDatabase As String, ByVal sTipoDoc As String, ByVal iIndexStorico As Integer, ByRef oTblDocument As System.Data.DataTable, ByRef sError As String) As Boolean
            Dim inValue As TurboDocService.GetDocumentiQualificaRequest = New TurboDocService.GetDocumentiQualificaRequest()
            inValue.MyAuthHeader = MyAuthHeader
            inValue.sDatabase = sDatabase
            inValue.sTipoDoc = sTipoDoc
            inValue.iIndexStorico = iIndexStorico
            ' The caller's current table goes out in the request as body element 3, even when only
            ' the returned table matters.
            inValue.oTblDocument = oTblDocument
            inValue.sError = sError
            Dim retVal As TurboDocService.GetDocumentiQualificaResponse = CType(Me,TurboDocService.TurboDocServiceSoap).GetDocumentiQualifica(inValue)
            If retVal.MyAuthHeader IsNot Nothing Then MyAuthHeader = retVal.MyAuthHeader
            ' The reply's table replaces the caller's variable unconditionally, including with
            ' Nothing.
            oTblDocument = retVal.oTblDocument
            sError = retVal.sError
            Return retVal.GetDocumentiQualificaResult
        End Function
        
        ''' <summary>
        ''' Message overload that sends a SaveStoricoQualificaRequest through the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function SaveStoricoQualifica(ByVal request As TurboDocService.SaveStoricoQualificaRequest) As TurboDocService.SaveStoricoQualificaResponse Implements TurboDocService.TurboDocServiceSoap.SaveStoricoQualifica
            Return MyBase.Channel.SaveStoricoQualifica(request)
        End Function
        
        ''' <summary>
        ''' Packs all seven body values plus the header into a SaveStoricoQualificaRequest; the
        ''' table is ByVal because the reply has no table, so only the header (when present), sError
        ''' and the Boolean outcome come back.
        ''' </summary>
        Public Function SaveStoricoQualifica(ByRef MyAuthHeader As TurboDocService.MyAuthHeader, ByVal sDatabase As String, ByVal UserTurboDoc As String, ByVal sTipoDoc As String, ByVal sTipoStorico As String, ByVal sCommentoQ As String, ByVal oTblDocument As System.Data.DataTable, ByRef sError As String) As Boolean
            Dim inValue As TurboDocService.SaveStoricoQualificaRequest = New TurboDocService.SaveStoricoQualificaRequest()
            inValue.MyAuthHeader = MyAuthHeader
            inValue.sDatabase = sDatabase
            inValue.UserTurboDoc = UserTurboDoc
            inValue.sTipoDoc = sTipoDoc
            inValue.sTipoStorico = sTipoStorico
            inValue.sCommentoQ = sCommentoQ
            ' The table is sent as body element 5; after the call the client does not touch the
            ' caller's table.
            inValue.oTblDocument = oTblDocument
            inValue.sError = sError
            Dim retVal As TurboDocService.SaveStoricoQualificaResponse = CType(Me,TurboDocService.TurboDocServiceSoap).SaveStoricoQualifica(inValue)
            If retVal.MyAuthHeader IsNot Nothing Then MyAuthHeader = retVal.MyAuthHeader
            sError = retVal.sError
            Return retVal.SaveStoricoQualificaResult
        End Function
    End Class
End Namespace
