' Declares the SOAP message shapes a WCF client uses to call a remote service: storing a document
' together with its bytes, running SQL text against a named database and getting back a DataSet, a
' DataTable or a flag, and inserting one row into a table. Each request or response class becomes
' one wrapper element in the message body, with its fields written in their Order sequence.
' InserisciDoc carries its AuthenticationKey inside the body. The other four requests and three of
' the responses carry a MyAuthHeader object in the SOAP header instead. Each of the nine message
' classes also carries an sError string.
Option Strict On
Option Explicit On


Namespace TurboDocService
    
    ''' <summary>
    ''' With IsWrapped true, the body members below go inside one InserisciDoc element in the given
    ''' namespace, so renaming the wrapper or the namespace changes what the service receives.
    ''' Unlike the SQL requests, this message has no header member, and its credential travels as
    ''' the first body field.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="InserisciDoc", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class InserisciDocRequest
        
        ''' <summary>
        ''' Credential sent as plain body text at Order 0, ahead of every other field; nothing here
        ''' encrypts it.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=0)>  _
        Public AuthenticationKey As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=1)>  _
        Public Societa As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=2)>  _
        Public UserTurboDoc As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=3)>  _
        Public TipoDocumento As String
        
        ''' <summary>
        ''' NumDoc and DataDoc are both strings, so the number and date formats are whatever the
        ''' caller writes; no parsing or checking happens in this class.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=4)>  _
        Public NumDoc As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=5)>  _
        Public DataDoc As String
        
        ''' <summary>
        ''' Key1 to Key9 take Order 6 to 14 in sequence; inserting a field between them would shift
        ''' every later Order and the element sequence on the wire.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=6)>  _
        Public Key1 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=7)>  _
        Public Key2 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=8)>  _
        Public Key3 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=9)>  _
        Public Key4 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=10)>  _
        Public Key5 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=11)>  _
        Public Key6 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=12)>  _
        Public Key7 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=13)>  _
        Public Key8 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=14)>  _
        Public Key9 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=15)>  _
        Public Oggetto As String
        
        ''' <summary>
        ''' Dato1 to Dato4 (Order 16 to 19) and Tab0 to Tab2 (Order 20 to 22) are further free
        ''' strings passed through unchanged.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=16)>  _
        Public Dato1 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=17)>  _
        Public Dato2 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=18)>  _
        Public Dato3 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=19)>  _
        Public Dato4 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=20)>  _
        Public Tab0 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=21)>  _
        Public Tab1 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=22)>  _
        Public Tab2 As String
        
        ''' <summary>
        ''' File name sent alongside the bytes in StreamDocumento, at Order 23.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=23)>  _
        Public NomeFileDoc As String
        
        ''' <summary>
        ''' The XmlElement attribute writes the byte array as base64 text, so a 3-byte file becomes
        ''' 4 characters and the message grows by about a third of the document size.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=24),  _
         System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public StreamDocumento() As Byte
        
        ''' <summary>
        ''' sError is the last body field and is sent with the request too; the text the service
        ''' returns comes back in InserisciDocResponse.sError.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=25)>  _
        Public sError As String
        
        ''' <summary>
        ''' Empty constructor, so a caller can fill the public fields one by one before sending.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Copies each argument into the field of the same name and adds no checks. StreamDocumento
        ''' is assigned by reference, so changing that array after construction changes what gets
        ''' sent.
        ''' </summary>
        Public Sub New(ByVal AuthenticationKey As String, ByVal Societa As String, ByVal UserTurboDoc As String, ByVal TipoDocumento As String, ByVal NumDoc As String, ByVal DataDoc As String, ByVal Key1 As String, ByVal Key2 As String, ByVal Key3 As String, ByVal Key4 As String, ByVal Key5 As String, ByVal Key6 As String, ByVal Key7 As String, ByVal Key8 As String, ByVal Key9 As String, ByVal Oggetto As String, ByVal Dato1 As String, ByVal Dato2 As String, ByVal Dato3 As String, ByVal Dato4 As String, ByVal Tab0 As String, ByVal Tab1 As String, ByVal Tab2 As String, ByVal NomeFileDoc As String, ByVal StreamDocumento() As Byte, ByVal sError As String)
            MyBase.New
            Me.AuthenticationKey = AuthenticationKey
            Me.Societa = Societa
            Me.UserTurboDoc = UserTurboDoc
            Me.TipoDocumento = TipoDocumento
            Me.NumDoc = NumDoc
            Me.DataDoc = DataDoc
            Me.Key1 = Key1
            Me.Key2 = Key2
            Me.Key3 = Key3
            Me.Key4 = Key4
            Me.Key5 = Key5
            Me.Key6 = Key6
            Me.Key7 = Key7
            Me.Key8 = Key8
            Me.Key9 = Key9
            Me.Oggetto = Oggetto
            Me.Dato1 = Dato1
            Me.Dato2 = Dato2
            Me.Dato3 = Dato3
            Me.Dato4 = Dato4
            Me.Tab0 = Tab0
            Me.Tab1 = Tab1
            Me.Tab2 = Tab2
            Me.NomeFileDoc = NomeFileDoc
            Me.StreamDocumento = StreamDocumento
            Me.sError = sError
        End Sub
    End Class
    
    ''' <summary>
    ''' Wrapper for the InserisciDoc reply; it has no header member, matching its request.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="InserisciDocResponse", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class InserisciDocResponse
        
        ''' <summary>
        ''' Integer result at Order 0; its meaning is defined by the service, and nothing in this
        ''' class interprets it.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=0)>  _
        Public InserisciDocResult As Integer
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=1)>  _
        Public sError As String
        
        ''' <summary>
        ''' Parameterless constructor that lets the framework create an empty instance before
        ''' filling fields from the incoming reply.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal InserisciDocResult As Integer, ByVal sError As String)
            MyBase.New
            Me.InserisciDocResult = InserisciDocResult
            Me.sError = sError
        End Sub
    End Class
    
    ''' <summary>
    ''' Credential object sent as a SOAP header by the SQL and row-insert messages. It is marked
    ''' Serializable and placed in the same XML namespace as the message bodies, so the header
    ''' element matches the service contract.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://microsoft.com/webservices/")>  _
    Public Class MyAuthHeader
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backing fields for the three properties; each property writes its own field and then
        ''' raises PropertyChanged.
        ''' </summary>
        Private usernameField As String
        
        Private passwordField As String
        
        Private anyAttrField() As System.Xml.XmlAttribute
        
        ''' <summary>
        ''' Order 0 and 1 fix Username before Password inside the header element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Username() As String
            Get
                Return Me.usernameField
            End Get
            Set
                Me.usernameField = value
                ' The event fires on every assignment, even when the new value equals the old one,
                ' because no comparison is made first.
                Me.RaisePropertyChanged("Username")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Password() As String
            Get
                Return Me.passwordField
            End Get
            Set
                ' Password is held and serialized as plain text.
                Me.passwordField = value
                Me.RaisePropertyChanged("Password")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlAnyAttribute collects any attributes on the incoming header element that have no
        ''' matching property, and writes them back out when the header is serialized again.
        ''' </summary>
        <System.Xml.Serialization.XmlAnyAttributeAttribute()>  _
        Public Property AnyAttr() As System.Xml.XmlAttribute()
            Get
                Return Me.anyAttrField
            End Get
            Set
                Me.anyAttrField = value
                Me.RaisePropertyChanged("AnyAttr")
            End Set
        End Property
        
        ''' <summary>
        ''' Raised by RaisePropertyChanged with the name of the property just set, so bound UI or
        ''' listeners can refresh that value.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Shared by the three setters; each passes its own property name as a literal string, so
        ''' renaming a property also needs that string changed.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' PropertyChangedEvent is the hidden field VB creates for the event. Copying it to a
            ' local first means a handler removed on another thread between the test and the call
            ' cannot leave a null delegate to invoke.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Request for a query whose rows come back as a DataSet in the response. The MyAuthHeader
    ''' field goes into the SOAP header, while sDatabase, sSqlQuery, oDataSet and sError make up the
    ''' wrapped body.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ExecuteSqlDataSet", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class ExecuteSqlDataSetRequest
        
        ''' <summary>
        ''' MessageHeader puts this object in the SOAP header rather than the body, so the service
        ''' reads the credentials apart from the query fields.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://microsoft.com/webservices/")>  _
        Public MyAuthHeader As TurboDocConfigurator.TurboDocService.MyAuthHeader
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=0)>  _
        Public sDatabase As String
        
        ''' <summary>
        ''' SQL text is sent as given; nothing in this class escapes or checks it.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=1)>  _
        Public sSqlQuery As String
        
        ''' <summary>
        ''' A DataSet is part of the request body as well, so whatever the caller puts in it is
        ''' serialized and sent along with the query.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=2)>  _
        Public oDataSet As System.Data.DataSet
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=3)>  _
        Public sError As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Assigns MyAuthHeader and oDataSet by reference, so later changes to either object by the
        ''' caller are seen when the message is serialized.
        ''' </summary>
        Public Sub New(ByVal MyAuthHeader As TurboDocConfigurator.TurboDocService.MyAuthHeader, ByVal sDatabase As String, ByVal sSqlQuery As String, ByVal oDataSet As System.Data.DataSet, ByVal sError As String)
            MyBase.New
            Me.MyAuthHeader = MyAuthHeader
            Me.sDatabase = sDatabase
            Me.sSqlQuery = sSqlQuery
            Me.oDataSet = oDataSet
            Me.sError = sError
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply to ExecuteSqlDataSet: a Boolean outcome, the returned DataSet and sError, with the
    ''' MyAuthHeader object also carried back in the header.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ExecuteSqlDataSetResponse", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class ExecuteSqlDataSetResponse
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://microsoft.com/webservices/")>  _
        Public MyAuthHeader As TurboDocConfigurator.TurboDocService.MyAuthHeader
        
        ''' <summary>
        ''' Boolean outcome at Order 0; read oDataSet and sError alongside it, because the flag
        ''' alone does not carry the rows or the message text.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=0)>  _
        Public ExecuteSqlDataSetResult As Boolean
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=1)>  _
        Public oDataSet As System.Data.DataSet
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=2)>  _
        Public sError As String
        
        ''' <summary>
        ''' Parameterless constructor that lets the framework create an empty reply before filling
        ''' its fields.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal MyAuthHeader As TurboDocConfigurator.TurboDocService.MyAuthHeader, ByVal ExecuteSqlDataSetResult As Boolean, ByVal oDataSet As System.Data.DataSet, ByVal sError As String)
            MyBase.New
            Me.MyAuthHeader = MyAuthHeader
            Me.ExecuteSqlDataSetResult = ExecuteSqlDataSetResult
            Me.oDataSet = oDataSet
            Me.sError = sError
        End Sub
    End Class
    
    ''' <summary>
    ''' Same layout as ExecuteSqlDataSetRequest, but the result container is a single DataTable.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ExecuteSqlDataTable", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class ExecuteSqlDataTableRequest
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://microsoft.com/webservices/")>  _
        Public MyAuthHeader As TurboDocConfigurator.TurboDocService.MyAuthHeader
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=0)>  _
        Public sDatabase As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=1)>  _
        Public sSqlQuery As String
        
        ''' <summary>
        ''' A DataTable is also sent with the request, so any rows or schema it holds travel to the
        ''' service.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=2)>  _
        Public oDataTable As System.Data.DataTable
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=3)>  _
        Public sError As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal MyAuthHeader As TurboDocConfigurator.TurboDocService.MyAuthHeader, ByVal sDatabase As String, ByVal sSqlQuery As String, ByVal oDataTable As System.Data.DataTable, ByVal sError As String)
            MyBase.New
            Me.MyAuthHeader = MyAuthHeader
            Me.sDatabase = sDatabase
            Me.sSqlQuery = sSqlQuery
            Me.oDataTable = oDataTable
            Me.sError = sError
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply to ExecuteSqlDataTable; the table comes back at Order 1, after the Boolean result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ExecuteSqlDataTableResponse", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class ExecuteSqlDataTableResponse
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://microsoft.com/webservices/")>  _
        Public MyAuthHeader As TurboDocConfigurator.TurboDocService.MyAuthHeader
        
        ''' <summary>
        ''' Result flag for the query; the rows themselves are in oDataTable.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=0)>  _
        Public ExecuteSqlDataTableResult As Boolean
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=1)>  _
        Public oDataTable As System.Data.DataTable
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=2)>  _
        Public sError As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal MyAuthHeader As TurboDocConfigurator.TurboDocService.MyAuthHeader, ByVal ExecuteSqlDataTableResult As Boolean, ByVal oDataTable As System.Data.DataTable, ByVal sError As String)
            MyBase.New
            Me.MyAuthHeader = MyAuthHeader
            Me.ExecuteSqlDataTableResult = ExecuteSqlDataTableResult
            Me.oDataTable = oDataTable
            Me.sError = sError
        End Sub
    End Class
    
    ''' <summary>
    ''' Request for SQL that returns no row set: only database name, query text and sError go in the
    ''' body, with credentials in the header.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ExecuteSql", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class ExecuteSqlRequest
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://microsoft.com/webservices/")>  _
        Public MyAuthHeader As TurboDocConfigurator.TurboDocService.MyAuthHeader
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=0)>  _
        Public sDatabase As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=1)>  _
        Public sSqlQuery As String
        
        ''' <summary>
        ''' sError sits at Order 2 here because this request has no data container before it.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=2)>  _
        Public sError As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal MyAuthHeader As TurboDocConfigurator.TurboDocService.MyAuthHeader, ByVal sDatabase As String, ByVal sSqlQuery As String, ByVal sError As String)
            MyBase.New
            Me.MyAuthHeader = MyAuthHeader
            Me.sDatabase = sDatabase
            Me.sSqlQuery = sSqlQuery
            Me.sError = sError
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply to ExecuteSql; it carries only a Boolean and sError in the body, plus the header
    ''' object.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ExecuteSqlResponse", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class ExecuteSqlResponse
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://microsoft.com/webservices/")>  _
        Public MyAuthHeader As TurboDocConfigurator.TurboDocService.MyAuthHeader
        
        ''' <summary>
        ''' Outcome flag for the statement; any message text comes back in sError.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=0)>  _
        Public ExecuteSqlResult As Boolean
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=1)>  _
        Public sError As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Fills the three fields from the arguments in one call, with MyAuthHeader assigned by
        ''' reference.
        ''' </summary>
        Public Sub New(ByVal MyAuthHeader As TurboDocConfigurator.TurboDocService.MyAuthHeader, ByVal ExecuteSqlResult As Boolean, ByVal sError As String)
            MyBase.New
            Me.MyAuthHeader = MyAuthHeader
            Me.ExecuteSqlResult = ExecuteSqlResult
            Me.sError = sError
        End Sub
    End Class
    
    ''' <summary>
    ''' Request that names a database and a table and sends column names and values as two separate
    ''' arrays for the service to insert as one row.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="InsertRowIntoTable", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class InsertRowIntoTableRequest
        
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://microsoft.com/webservices/")>  _
        Public MyAuthHeader As TurboDocConfigurator.TurboDocService.MyAuthHeader
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=0)>  _
        Public sDatabase As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=1)>  _
        Public sTable As String
        
        ''' <summary>
        ''' Column names at Order 2. Nothing in this class ties each name to a value or checks that
        ''' the two arrays have the same length; a name and its value are matched only by their
        ''' positions.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=2)>  _
        Public sFieldName() As String
        
        ''' <summary>
        ''' Values are typed as Object, so each element is serialized with its own runtime type, and
        ''' Nothing elements are allowed by the field type.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=3)>  _
        Public oFieldValue() As Object
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=4)>  _
        Public sError As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores both arrays by reference, so changing the caller's arrays before the call is sent
        ''' changes the row that is inserted.
        ''' </summary>
        Public Sub New(ByVal MyAuthHeader As TurboDocConfigurator.TurboDocService.MyAuthHeader, ByVal sDatabase As String, ByVal sTable As String, ByVal sFieldName() As String, ByVal oFieldValue() As Object, ByVal sError As String)
            MyBase.New
            Me.MyAuthHeader = MyAuthHeader
            Me.sDatabase = sDatabase
            Me.sTable = sTable
            Me.sFieldName = sFieldName
            Me.oFieldValue = oFieldValue
            Me.sError = sError
        End Sub
    End Class
    
End Namespace
