' Defines the wrapped SOAP message contracts a client uses to call a document service. There are
' two document-insertion operations and three SQL-execution operations, each with a request class
' and a matching response class whose WrapperName names the XML element around the body. Body
' members are written in their Order values under one shared service namespace, so names and
' positions must stay in step with the service's message description. The insertion requests carry
' an authentication key as an ordinary body element, while the SQL requests and responses carry a
' MyAuthHeader object as a SOAP header. Members such as sError, oDataSet and oDataTable appear in
' both a request and its response, which is how a wrapped operation sends a value in and receives
' an updated one back. The warning about the root namespace not matching the project folder is
' disabled here and enabled again after the namespace ends.
#Disable Warning BC1308 ' Possibile mancata corrispondenza tra lo spazio dei nomi radice predefinito e la cartella del progetto.
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Diagnostics
Imports System.Xml.Serialization
Imports System.ServiceModel

Namespace TurboDocService
    
    ''' <summary>
    ''' Request message for the InserisciDoc operation. Because IsWrapped is set, its 27 body fields
    ''' are written as children of one InserisciDoc element, in Order 0 through 26.
    ''' DebuggerStepThrough makes the debugger step over its members, and EditorBrowsable Advanced
    ''' keeps the class out of default IntelliSense lists.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="InserisciDoc", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true)>  _
    Public Class InserisciDocRequest
        
        ''' <summary>
        ''' First body element. Unlike the SQL operations further down, this operation sends its
        ''' authentication value as a plain string in the body rather than in a MyAuthHeader SOAP
        ''' header.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=0)>  _
        Public AuthenticationKey As String
        
        ''' <summary>
        ''' Order fixes where this element sits inside the wrapper. Renumbering changes the XML that
        ''' is sent, so every Order must stay in step with the service's description of the message.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=1)>  _
        Public Societa As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=2)>  _
        Public UserTurboDoc As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=3)>  _
        Public TipoDocumento As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=4)>  _
        Public NumDoc As String
        
        ''' <summary>
        ''' DataDoc is a String, so any date formatting is up to the caller; nothing on this side
        ''' converts or validates it.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=5)>  _
        Public DataDoc As String
        
        ''' <summary>
        ''' Key1 through Key9 take the consecutive Orders 6 to 14. Inserting a new member among them
        ''' means shifting every later Order, all the way up to sError at 26.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=6)>  _
        Public Key1 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=7)>  _
        Public Key2 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=8)>  _
        Public Key3 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=9)>  _
        Public Key4 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=10)>  _
        Public Key5 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=11)>  _
        Public Key6 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=12)>  _
        Public Key7 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=13)>  _
        Public Key8 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=14)>  _
        Public Key9 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=15)>  _
        Public Oggetto As String
        
        ''' <summary>
        ''' Dato1 to Dato4 fill Orders 16 to 19, and Tab0 to Tab2 follow at 20 to 22. All of them
        ''' are plain strings with no checks on this side.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=16)>  _
        Public Dato1 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=17)>  _
        Public Dato2 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=18)>  _
        Public Dato3 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=19)>  _
        Public Dato4 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=20)>  _
        Public Tab0 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=21)>  _
        Public Tab1 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=22)>  _
        Public Tab2 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=23)>  _
        Public NomeFileDoc As String
        
        ''' <summary>
        ''' The document content travels as a byte array. The XmlElement attribute with base64Binary
        ''' tells the XML serializer to write it as base64 text, so a 3-byte array becomes 4
        ''' characters on the wire.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=24),  _
         System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public StreamDocumento() As Byte
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=25)>  _
        Public NoteDoc As String
        
        ''' <summary>
        ''' sError is part of the request and also comes back in InserisciDocResponse. Whatever the
        ''' caller places here is sent out, and the reply can carry an error text back.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=26)>  _
        Public sError As String
        
        ''' <summary>
        ''' Parameterless constructor that lets the messaging layer create an empty instance and
        ''' then fill the public fields when reading or building a message.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Takes every field in Order sequence, from AuthenticationKey to sError, so a caller can
        ''' build the whole message in one call. It only assigns values and does no validation.
        ''' </summary>
        Public Sub New(ByVal AuthenticationKey As String, ByVal Societa As String, ByVal UserTurboDoc As String, ByVal TipoDocumento As String, ByVal NumDoc As String, ByVal DataDoc As String, ByVal Key1 As String, ByVal Key2 As String, ByVal Key3 As String, ByVal Key4 As String, ByVal Key5 As String, ByVal Key6 As String, ByVal Key7 As String, ByVal Key8 As String, ByVal Key9 As String, ByVal Oggetto As String, ByVal Dato1 As String, ByVal Dato2 As String, ByVal Dato3 As String, ByVal Dato4 As String, ByVal Tab0 As String, ByVal Tab1 As String, ByVal Tab2 As String, ByVal NomeFileDoc As String, ByVal StreamDocumento() As Byte, ByVal NoteDoc As String, ByVal sError As String)
            MyBase.New
            ' Me is needed because each parameter has the same name as its field. Without it the
            ' assignment would target the parameter itself and leave the field unset.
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
            ' Only the array reference is stored, so changes the caller makes to that array before
            ' the send also appear in this message.
            Me.StreamDocumento = StreamDocumento
            Me.NoteDoc = NoteDoc
            Me.sError = sError
        End Sub
    End Class
    
    ''' <summary>
    ''' Response for InserisciDoc, read from an InserisciDocResponse wrapper element with the
    ''' integer result first and sError second.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="InserisciDocResponse", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true)>  _
    Public Class InserisciDocResponse
        
        ''' <summary>
        ''' Integer outcome of the insertion. No meaning is attached to particular values in this
        ''' code; it is simply read from Order 0 of the reply.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=0)>  _
        Public InserisciDocResult As Integer
        
        ''' <summary>
        ''' The returned half of the sError value that was sent in InserisciDocRequest.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=1)>  _
        Public sError As String
        
        ''' <summary>
        ''' Used when a reply is deserialized into an empty instance before its fields are filled.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Lets a response be built directly, for example in tests, with the result and error text
        ''' in body order.
        ''' </summary>
        Public Sub New(ByVal InserisciDocResult As Integer, ByVal sError As String)
            MyBase.New
            Me.InserisciDocResult = InserisciDocResult
            Me.sError = sError
        End Sub
    End Class
    
    ''' <summary>
    ''' Request for InserisciDocTD. It has the same 27 fields and Orders as InserisciDocRequest,
    ''' plus TDFrom appended at Order 27, so every shared element keeps its position.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="InserisciDocTD", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true)>  _
    Public Class InserisciDocTDRequest
        
        ''' <summary>
        ''' The fields from here to sError mirror InserisciDocRequest one for one. The two classes
        ''' are independent, so a change to the shared layout has to be made in both.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=0)>  _
        Public AuthenticationKey As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=1)>  _
        Public Societa As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=2)>  _
        Public UserTurboDoc As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=3)>  _
        Public TipoDocumento As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=4)>  _
        Public NumDoc As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=5)>  _
        Public DataDoc As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=6)>  _
        Public Key1 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=7)>  _
        Public Key2 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=8)>  _
        Public Key3 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=9)>  _
        Public Key4 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=10)>  _
        Public Key5 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=11)>  _
        Public Key6 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=12)>  _
        Public Key7 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=13)>  _
        Public Key8 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=14)>  _
        Public Key9 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=15)>  _
        Public Oggetto As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=16)>  _
        Public Dato1 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=17)>  _
        Public Dato2 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=18)>  _
        Public Dato3 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=19)>  _
        Public Dato4 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=20)>  _
        Public Tab0 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=21)>  _
        Public Tab1 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=22)>  _
        Public Tab2 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=23)>  _
        Public NomeFileDoc As String
        
        ''' <summary>
        ''' Same base64 handling as in InserisciDocRequest: the byte array is written as base64 text
        ''' in the XML body.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=24),  _
         System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public StreamDocumento() As Byte
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=25)>  _
        Public NoteDoc As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=26)>  _
        Public sError As String
        
        ''' <summary>
        ''' The only field not present in InserisciDocRequest. Because it comes last, it shifts no
        ''' earlier element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=27)>  _
        Public TDFrom As String
        
        ''' <summary>
        ''' Empty instance for the messaging layer to populate.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Same argument order as the InserisciDocRequest constructor, with TDFrom added at the
        ''' end, so an existing call can be adapted by appending one argument.
        ''' </summary>
        Public Sub New(ByVal AuthenticationKey As String, ByVal Societa As String, ByVal UserTurboDoc As String, ByVal TipoDocumento As String, ByVal NumDoc As String, ByVal DataDoc As String, ByVal Key1 As String, ByVal Key2 As String, ByVal Key3 As String, ByVal Key4 As String, ByVal Key5 As String, ByVal Key6 As String, ByVal Key7 As String, ByVal Key8 As String, ByVal Key9 As String, ByVal Oggetto As String, ByVal Dato1 As String, ByVal Dato2 As String, ByVal Dato3 As String, ByVal Dato4 As String, ByVal Tab0 As String, ByVal Tab1 As String, ByVal Tab2 As String, ByVal NomeFileDoc As String, ByVal StreamDocumento() As Byte, ByVal NoteDoc As String, ByVal sError As String, ByVal TDFrom As String)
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
            Me.NoteDoc = NoteDoc
            Me.sError = sError
            ' Final assignment for the extra TDFrom element. Like the others, it uses Me to reach
            ' the field hidden by the same-named parameter.
            Me.TDFrom = TDFrom
        End Sub
    End Class
    
    ''' <summary>
    ''' Response for InserisciDocTD. It has the same shape as InserisciDocResponse, but with its own
    ''' wrapper and result element names.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="InserisciDocTDResponse", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true)>  _
    Public Class InserisciDocTDResponse
        
        ''' <summary>
        ''' The element name differs from InserisciDocResult because it must match this operation's
        ''' reply element. Swapping the two response classes would leave the result unread.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=0)>  _
        Public InserisciDocTDResult As Integer
        
        ''' <summary>
        ''' Returned error text paired with the sError sent in InserisciDocTDRequest.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=1)>  _
        Public sError As String
        
        ''' <summary>
        ''' Used when a reply is deserialized into a new instance.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the result and error text in their body order.
        ''' </summary>
        Public Sub New(ByVal InserisciDocTDResult As Integer, ByVal sError As String)
            MyBase.New
            Me.InserisciDocTDResult = InserisciDocTDResult
            Me.sError = sError
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1009"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://microsoft.com/webservices/"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="MyAuthHeader", [Namespace]:="http://microsoft.com/webservices/")>  _
    Public Class MyAuthHeader
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backing fields for the three properties. The shown code writes them only through the
        ''' property setters, which also raise PropertyChanged.
        ''' </summary>
        Private usernameField As String
        
        Private passwordField As String
        
        ''' <summary>
        ''' Holds any XML attributes found on the header element that match no declared member.
        ''' </summary>
        Private anyAttrField() As System.Xml.XmlAttribute
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0),  _
         System.Runtime.Serialization.DataMemberAttribute(Order:=0)>  _
        Public Property Username() As String
            Get
                Return Me.usernameField
            End Get
            Set
                ' The value is stored first and then the notification is raised, so handlers
                ' reading Username already see the new value. The event fires on every set, even
                ' when the value is unchanged.
                Me.usernameField = value
                ' The name string must match the property name exactly. Renaming the property
                ' without changing this literal leaves listeners watching a name that never
                ' changes.
                Me.RaisePropertyChanged("Username")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1),  _
         System.Runtime.Serialization.DataMemberAttribute(Order:=1)>  _
        Public Property Password() As String
            Get
                Return Me.passwordField
            End Get
            Set
                ' Password has Order 1 under both the XML serializer and the data contract
                ' serializer, so it is written after Username. The setter follows the same
                ' store-then-notify order.
                Me.passwordField = value
                Me.RaisePropertyChanged("Password")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAnyAttributeAttribute()>  _
        Public Property AnyAttr() As System.Xml.XmlAttribute()
            Get
                Return Me.anyAttrField
            End Get
            Set
                ' XmlAnyAttribute makes the XML serializer gather unmatched attributes of the
                ' header element into this array on reading and write them back on output, so
                ' extra attributes survive a round trip.
                Me.anyAttrField = value
                Me.RaisePropertyChanged("AnyAttr")
            End Set
        End Property
        
        ''' <summary>
        ''' Implements INotifyPropertyChanged, so bindings or other listeners can follow changes to
        ''' the header's properties.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected, so a derived class can raise notifications for its own properties; the sender
        ''' passed is always this instance.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' RaiseEvent in Visual Basic does nothing when no handler is attached, so the setters
            ' work without subscribers. A new PropertyChangedEventArgs is created on each call.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ExecuteSqlDataSet", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true)>  _
    Public Class ExecuteSqlDataSetRequest
        
        ''' <summary>
        ''' Sent as a SOAP header rather than inside the ExecuteSqlDataSet wrapper, so it has no
        ''' Order and does not affect the positions of body elements.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://microsoft.com/webservices/")>  _
        Public MyAuthHeader As MyAuthHeader
        
        ''' <summary>
        ''' The database name and query text are plain strings sent exactly as given; this class
        ''' does not check them before the call.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=0)>  _
        Public sDatabase As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=1)>  _
        Public sSqlQuery As String
        
        ''' <summary>
        ''' A DataSet is sent here, and the response returns one at Order 1. This lets the operation
        ''' take one in and hand back a filled or changed one.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=2)>  _
        Public oDataSet As DataSet
        
        ''' <summary>
        ''' Sent as the last body element; the service's error text comes back in the response's own
        ''' sError.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=3)>  _
        Public sError As String
        
        ''' <summary>
        ''' Empty instance for the messaging layer to fill.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The header object is stored by reference, so later changes to that MyAuthHeader before
        ''' sending show up in this message.
        ''' </summary>
        Public Sub New(ByVal MyAuthHeader As MyAuthHeader, ByVal sDatabase As String, ByVal sSqlQuery As String, ByVal oDataSet As DataSet, ByVal sError As String)
            MyBase.New
            Me.MyAuthHeader = MyAuthHeader
            Me.sDatabase = sDatabase
            Me.sSqlQuery = sSqlQuery
            Me.oDataSet = oDataSet
            Me.sError = sError
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ExecuteSqlDataSetResponse", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true)>  _
    Public Class ExecuteSqlDataSetResponse
        
        ''' <summary>
        ''' The response declares the same SOAP header, so the reply can hand header values back as
        ''' well as the body.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://microsoft.com/webservices/")>  _
        Public MyAuthHeader As MyAuthHeader
        
        ''' <summary>
        ''' Boolean outcome, read as the first element of the ExecuteSqlDataSetResponse body.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=0)>  _
        Public ExecuteSqlDataSetResult As Boolean
        
        ''' <summary>
        ''' The DataSet returned by the service, read from Order 1 after the Boolean result.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=1)>  _
        Public oDataSet As DataSet
        
        ''' <summary>
        ''' Error text returned alongside the result.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=2)>  _
        Public sError As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Builds a complete response in header-then-body order, for example to stand in for a
        ''' reply in tests.
        ''' </summary>
        Public Sub New(ByVal MyAuthHeader As MyAuthHeader, ByVal ExecuteSqlDataSetResult As Boolean, ByVal oDataSet As DataSet, ByVal sError As String)
            MyBase.New
            Me.MyAuthHeader = MyAuthHeader
            Me.ExecuteSqlDataSetResult = ExecuteSqlDataSetResult
            Me.oDataSet = oDataSet
            Me.sError = sError
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ExecuteSqlDataTable", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true)>  _
    Public Class ExecuteSqlDataTableRequest
        
        ''' <summary>
        ''' Same layout as ExecuteSqlDataSetRequest, except that a single DataTable replaces the
        ''' DataSet at Order 2.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://microsoft.com/webservices/")>  _
        Public MyAuthHeader As MyAuthHeader
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=0)>  _
        Public sDatabase As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=1)>  _
        Public sSqlQuery As String
        
        ''' <summary>
        ''' The DataTable goes out with the request, and a DataTable comes back in
        ''' ExecuteSqlDataTableResponse at Order 1.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=2)>  _
        Public oDataTable As DataTable
        
        ''' <summary>
        ''' Order 3, after the table, matching the position sError has in the DataSet variant.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=3)>  _
        Public sError As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Assigns the header and all four body values; as elsewhere, Me separates each field from
        ''' its same-named parameter.
        ''' </summary>
        Public Sub New(ByVal MyAuthHeader As MyAuthHeader, ByVal sDatabase As String, ByVal sSqlQuery As String, ByVal oDataTable As DataTable, ByVal sError As String)
            MyBase.New
            Me.MyAuthHeader = MyAuthHeader
            Me.sDatabase = sDatabase
            Me.sSqlQuery = sSqlQuery
            Me.oDataTable = oDataTable
            Me.sError = sError
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ExecuteSqlDataTableResponse", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true)>  _
    Public Class ExecuteSqlDataTableResponse
        
        ''' <summary>
        ''' Header echoed on the reply for the DataTable operation.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://microsoft.com/webservices/")>  _
        Public MyAuthHeader As MyAuthHeader
        
        ''' <summary>
        ''' Boolean outcome placed first in the ExecuteSqlDataTableResponse body.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=0)>  _
        Public ExecuteSqlDataTableResult As Boolean
        
        ''' <summary>
        ''' The table returned by the service, read after the Boolean result.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=1)>  _
        Public oDataTable As DataTable
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=2)>  _
        Public sError As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Fills the header, result, table and error text in one call.
        ''' </summary>
        Public Sub New(ByVal MyAuthHeader As MyAuthHeader, ByVal ExecuteSqlDataTableResult As Boolean, ByVal oDataTable As DataTable, ByVal sError As String)
            MyBase.New
            Me.MyAuthHeader = MyAuthHeader
            Me.ExecuteSqlDataTableResult = ExecuteSqlDataTableResult
            Me.oDataTable = oDataTable
            Me.sError = sError
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ExecuteSql", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true)>  _
    Public Class ExecuteSqlRequest
        
        ''' <summary>
        ''' Credentials travel in the SOAP header for this operation too, outside the ExecuteSql
        ''' wrapper element.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://microsoft.com/webservices/")>  _
        Public MyAuthHeader As MyAuthHeader
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=0)>  _
        Public sDatabase As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=1)>  _
        Public sSqlQuery As String
        
        ''' <summary>
        ''' With no DataSet or DataTable in this message, sError takes Order 2 here, one lower than
        ''' in the other two SQL requests.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=2)>  _
        Public sError As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Builds the request with header, database name, query text and error text.
        ''' </summary>
        Public Sub New(ByVal MyAuthHeader As MyAuthHeader, ByVal sDatabase As String, ByVal sSqlQuery As String, ByVal sError As String)
            MyBase.New
            Me.MyAuthHeader = MyAuthHeader
            Me.sDatabase = sDatabase
            Me.sSqlQuery = sSqlQuery
            Me.sError = sError
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ExecuteSqlResponse", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true)>  _
    Public Class ExecuteSqlResponse
        
        ''' <summary>
        ''' Reply header for ExecuteSql, declared the same way as in the request.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://microsoft.com/webservices/")>  _
        Public MyAuthHeader As MyAuthHeader
        
        ''' <summary>
        ''' Boolean result of running the statement. This operation returns no table data, only this
        ''' flag and sError.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=0)>  _
        Public ExecuteSqlResult As Boolean
        
        ''' <summary>
        ''' Error text returned by the service at Order 1.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=1)>  _
        Public sError As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the header, result and error text in the order the reply carries them.
        ''' </summary>
        Public Sub New(ByVal MyAuthHeader As MyAuthHeader, ByVal ExecuteSqlResult As Boolean, ByVal sError As String)
            MyBase.New
            Me.MyAuthHeader = MyAuthHeader
            Me.ExecuteSqlResult = ExecuteSqlResult
            Me.sError = sError
        End Sub
    End Class
End Namespace
#Enable Warning BC1308 ' Possibile mancata corrispondenza tra lo spazio dei nomi radice predefinito e la cartella del progetto.
