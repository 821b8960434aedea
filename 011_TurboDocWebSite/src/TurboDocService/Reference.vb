Option Strict On
Option Explicit On


Namespace TurboDocService
    
    ''' <summary>
    ''' Request body of the InserisciDoc operation. WrapperName, WrapperNamespace and each member's
    ''' Order fix the element names and their sequence in the SOAP body, so they must match what the
    ''' service expects. Renaming a field or changing an Order changes the wire format.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="InserisciDoc", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true)>  _
    Public Class InserisciDocRequest
        
        ''' <summary>
        ''' The key travels as the first body element, not in a SOAP header as MyAuthHeader does for
        ''' ExecuteSqlDataSet.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=0)>  _
        Public AuthenticationKey As String
        
        ''' <summary>
        ''' With no Name given, each body element takes its field name, so Societa goes out as
        ''' element Societa, right after AuthenticationKey, in the wrapper's namespace.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=1)>  _
        Public Societa As String
        
        ''' <summary>
        ''' Order 2. Order values are consecutive integers from 0, and each field's Order is the
        ''' only thing fixing its place in the body, not its position in the source.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=2)>  _
        Public UserTurboDoc As String
        
        ''' <summary>
        ''' TipoDocumento sits at Order 3, before the numbering fields NumDoc and DataDoc.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=3)>  _
        Public TipoDocumento As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=4)>  _
        Public NumDoc As String
        
        ''' <summary>
        ''' DataDoc is typed String, not Date, so whatever text the caller puts here goes into the
        ''' element unchanged and no date formatting is applied on this side.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=5)>  _
        Public DataDoc As String
        
        ''' <summary>
        ''' Key1 to Key9 fill Orders 6 to 14, so the Order of KeyN is N + 5. For example, Key4 is
        ''' Order 9 and Key9 is Order 14.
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
        
        ''' <summary>
        ''' Key9 at Order 14 is the last of the nine key slots, and Oggetto follows directly at
        ''' Order 15.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=14)>  _
        Public Key9 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=15)>  _
        Public Oggetto As String
        
        ''' <summary>
        ''' Dato1 to Dato4 fill Orders 16 to 19, so the Order of DatoN is N + 15. For example, Dato3
        ''' is Order 18.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=16)>  _
        Public Dato1 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=17)>  _
        Public Dato2 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=18)>  _
        Public Dato3 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=19)>  _
        Public Dato4 As String
        
        ''' <summary>
        ''' Tab0 to Tab2 fill Orders 20 to 22, so the Order of TabN is N + 20. Numbering starts at 0
        ''' here, unlike the Key and Dato slots, which start at 1.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=20)>  _
        Public Tab0 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=21)>  _
        Public Tab1 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=22)>  _
        Public Tab2 As String
        
        ''' <summary>
        ''' NomeFileDoc at Order 23 comes just before the document bytes, which travel at Order 24.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=23)>  _
        Public NomeFileDoc As String
        
        ''' <summary>
        ''' Sent as base64 text, so the element is about a third larger than the file. For example,
        ''' a 3,000,000-byte document becomes 4,000,000 characters.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=24),  _
         System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public StreamDocumento() As Byte
        
        ''' <summary>
        ''' NoteDoc at Order 25 is the last element that describes the document itself, and sError
        ''' follows it.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=25)>  _
        Public NoteDoc As String
        
        ''' <summary>
        ''' sError is sent in the request and comes back in InserisciDocResponse, the shape a
        ''' by-reference parameter takes in a message contract. The service's error text is read
        ''' from the response, not from this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=26)>  _
        Public sError As String
        
        ''' <summary>
        ''' Lets a caller create an empty request and set the fields by name. This avoids the
        ''' argument-order risk of the 27-parameter constructor.
        ''' </summary>
        Public Sub New()
            ' Nothing else is initialised, so every field of a fresh instance starts as Nothing
            ' until it is set.
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Arguments follow the Order values 0 to 26. All of them are strings except
        ''' StreamDocumento, so swapping two string arguments still compiles but sends the values
        ''' under the wrong elements.
        ''' </summary>
        Public Sub New(ByVal AuthenticationKey As String, ByVal Societa As String, ByVal UserTurboDoc As String, ByVal TipoDocumento As String, ByVal NumDoc As String, ByVal DataDoc As String, ByVal Key1 As String, ByVal Key2 As String, ByVal Key3 As String, ByVal Key4 As String, ByVal Key5 As String, ByVal Key6 As String, ByVal Key7 As String, ByVal Key8 As String, ByVal Key9 As String, ByVal Oggetto As String, ByVal Dato1 As String, ByVal Dato2 As String, ByVal Dato3 As String, ByVal Dato4 As String, ByVal Tab0 As String, ByVal Tab1 As String, ByVal Tab2 As String, ByVal NomeFileDoc As String, ByVal StreamDocumento() As Byte, ByVal NoteDoc As String, ByVal sError As String)
            ' After the base constructor, each line copies one argument into the field of the same
            ' name, in Order sequence.
            MyBase.New
            ' Me. is required because each parameter has the same name as its field. Without it
            ' the parameter would be assigned to itself and the field would stay Nothing.
            Me.AuthenticationKey = AuthenticationKey
            Me.Societa = Societa
            Me.UserTurboDoc = UserTurboDoc
            Me.TipoDocumento = TipoDocumento
            Me.NumDoc = NumDoc
            Me.DataDoc = DataDoc
            ' Key1 to Key9 are passed positionally, so a caller that shifts them by one puts every
            ' later key under the wrong element name.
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
            ' Only the array reference is stored, not a copy of its bytes, so changes the caller
            ' makes to the array after construction are what gets serialized.
            Me.StreamDocumento = StreamDocumento
            Me.NoteDoc = NoteDoc
            ' Whatever the caller passes here goes out in the request body. The service's error
            ' text comes back in InserisciDocResponse.sError.
            Me.sError = sError
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply to InserisciDoc: an integer result plus the service's error text.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="InserisciDocResponse", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class InserisciDocResponse
        
        ''' <summary>
        ''' The meaning of this integer is set by the service. Nothing here maps its values to
        ''' success or failure.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=0)>  _
        Public InserisciDocResult As Integer
        
        ''' <summary>
        ''' Order 1, after the result. The response reuses the element name sError from the request.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=1)>  _
        Public sError As String
        
        ''' <summary>
        ''' A fresh instance reports InserisciDocResult as 0 and sError as Nothing, the defaults for
        ''' Integer and String.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Arguments follow the Order values: the result first, then the error text.
        ''' </summary>
        Public Sub New(ByVal InserisciDocResult As Integer, ByVal sError As String)
            MyBase.New
            ' Me. qualifies the field because the parameter has the same name, as in the request
            ' constructors.
            Me.InserisciDocResult = InserisciDocResult
            Me.sError = sError
        End Sub
    End Class
    
    ''' <summary>
    ''' Same body as InserisciDocRequest with TDFrom added at Order 27. Elements 0 to 26 therefore
    ''' keep the same names and positions in both operations.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="InserisciDocTD", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class InserisciDocTDRequest
        
        ''' <summary>
        ''' Orders 0 to 26 below repeat InserisciDocRequest field for field. An edit to an element
        ''' name or Order in one class leaves the other unchanged.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=0)>  _
        Public AuthenticationKey As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=1)>  _
        Public Societa As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=2)>  _
        Public UserTurboDoc As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=3)>  _
        Public TipoDocumento As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=4)>  _
        Public NumDoc As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=5)>  _
        Public DataDoc As String
        
        ''' <summary>
        ''' Key1 to Key9 again fill Orders 6 to 14, the same N + 5 mapping as in
        ''' InserisciDocRequest.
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
        ''' Dato1 to Dato4 again fill Orders 16 to 19.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=16)>  _
        Public Dato1 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=17)>  _
        Public Dato2 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=18)>  _
        Public Dato3 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=19)>  _
        Public Dato4 As String
        
        ''' <summary>
        ''' Tab0 to Tab2 again fill Orders 20 to 22.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=20)>  _
        Public Tab0 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=21)>  _
        Public Tab1 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=22)>  _
        Public Tab2 As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=23)>  _
        Public NomeFileDoc As String
        
        ''' <summary>
        ''' Also serialized as base64 text, so a 3,000,000-byte document again becomes 4,000,000
        ''' characters in the body.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=24),  _
         System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public StreamDocumento() As Byte
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=25)>  _
        Public NoteDoc As String
        
        ''' <summary>
        ''' sError stays at Order 26 here, so it is not the last element of this body; TDFrom
        ''' follows it.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=26)>  _
        Public sError As String
        
        ''' <summary>
        ''' TDFrom is the only element this body has that InserisciDocRequest lacks. Because it
        ''' comes last at Order 27, every earlier element keeps the same position in both messages.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=27)>  _
        Public TDFrom As String
        
        ''' <summary>
        ''' Lets a caller create an empty request and set the 28 fields by name instead of by
        ''' position.
        ''' </summary>
        Public Sub New()
            ' All fields start as Nothing, including TDFrom.
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Same argument order as the InserisciDocRequest constructor, with TDFrom appended at the
        ''' end.
        ''' </summary>
        Public Sub New(ByVal AuthenticationKey As String, ByVal Societa As String, ByVal UserTurboDoc As String, ByVal TipoDocumento As String, ByVal NumDoc As String, ByVal DataDoc As String, ByVal Key1 As String, ByVal Key2 As String, ByVal Key3 As String, ByVal Key4 As String, ByVal Key5 As String, ByVal Key6 As String, ByVal Key7 As String, ByVal Key8 As String, ByVal Key9 As String, ByVal Oggetto As String, ByVal Dato1 As String, ByVal Dato2 As String, ByVal Dato3 As String, ByVal Dato4 As String, ByVal Tab0 As String, ByVal Tab1 As String, ByVal Tab2 As String, ByVal NomeFileDoc As String, ByVal StreamDocumento() As Byte, ByVal NoteDoc As String, ByVal sError As String, ByVal TDFrom As String)
            ' Each argument is copied into its same-named field. Me. avoids assigning a parameter
            ' to itself.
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
            ' As in InserisciDocRequest, only the array reference is stored, so later changes the
            ' caller makes to the bytes are sent.
            Me.StreamDocumento = StreamDocumento
            Me.NoteDoc = NoteDoc
            Me.sError = sError
            ' TDFrom is assigned last, matching its place as the final argument and the final
            ' Order.
            Me.TDFrom = TDFrom
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply to InserisciDocTD, shaped like InserisciDocResponse.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="InserisciDocTDResponse", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class InserisciDocTDResponse
        
        ''' <summary>
        ''' The element is named InserisciDocTDResult, not InserisciDocResult. Code reading one
        ''' response type therefore cannot read the other through the same member.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=0)>  _
        Public InserisciDocTDResult As Integer
        
        ''' <summary>
        ''' sError at Order 1, the same place as in InserisciDocResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=1)>  _
        Public sError As String
        
        ''' <summary>
        ''' A fresh instance reports a result of 0 and sError as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Arguments follow the Order values: the result, then the error text.
        ''' </summary>
        Public Sub New(ByVal InserisciDocTDResult As Integer, ByVal sError As String)
            MyBase.New
            Me.InserisciDocTDResult = InserisciDocTDResult
            Me.sError = sError
        End Sub
    End Class
    
    ''' <summary>
    ''' SOAP header type for ExecuteSqlDataSet, serialized by XmlSerializer in the service
    ''' namespace. Every setter raises PropertyChanged with the property's name, so listeners see
    ''' each assignment, including one that stores the same value again.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34230"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://microsoft.com/webservices/"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="MyAuthHeader", [Namespace]:="http://microsoft.com/webservices/")>  _
    Public Class MyAuthHeader
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backing field for Username. It is reached only through the property, so each change
        ''' raises PropertyChanged.
        ''' </summary>
        Private usernameField As String
        
        ''' <summary>
        ''' Backing field for Password, held as plain String text in memory.
        ''' </summary>
        Private passwordField As String
        
        ''' <summary>
        ''' Holds the unmatched attributes gathered by the AnyAttr property. It is Nothing until the
        ''' property is assigned.
        ''' </summary>
        Private anyAttrField() As System.Xml.XmlAttribute
        
        ''' <summary>
        ''' XmlElement and DataMember both give Order 0, so Username comes before Password whichever
        ''' of the two serializers writes the header.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0),  _
         System.Runtime.Serialization.DataMemberAttribute(Order:=0)>  _
        Public Property Username() As String
            Get
                ' Returns the stored reference as is. Reading the property raises no event.
                Return Me.usernameField
            End Get
            Set
                ' The value is stored before the event is raised, so a handler that reads Username
                ' sees the new value.
                Me.usernameField = value
                ' The name passed is a literal string. Renaming the property without changing this
                ' text would make listeners see a name that matches no property.
                Me.RaisePropertyChanged("Username")
            End Set
        End Property
        
        ''' <summary>
        ''' Order 1 for both serializers places Password directly after Username.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1),  _
         System.Runtime.Serialization.DataMemberAttribute(Order:=1)>  _
        Public Property Password() As String
            Get
                Return Me.passwordField
            End Get
            Set
                ' Stored first, then announced, in the same order as the Username setter.
                Me.passwordField = value
                ' Raised on every assignment, with the literal name Password.
                Me.RaisePropertyChanged("Password")
            End Set
        End Property
        
        ''' <summary>
        ''' Collects attributes on the header element that have no matching property, so they are
        ''' not dropped when the header is read and written back.
        ''' </summary>
        <System.Xml.Serialization.XmlAnyAttributeAttribute()>  _
        Public Property AnyAttr() As System.Xml.XmlAttribute()
            Get
                ' Returns the same array the field holds. A caller that changes its elements
                ' alters the header without any PropertyChanged event.
                Return Me.anyAttrField
            End Get
            Set
                ' Replaces the whole array reference. Only this kind of replacement raises the
                ' event.
                Me.anyAttrField = value
                ' Listeners are told of each replacement of the array, including a replacement
                ' with Nothing.
                Me.RaisePropertyChanged("AnyAttr")
            End Set
        End Property
        
        ''' <summary>
        ''' VB creates a hidden field named PropertyChangedEvent for this event.
        ''' RaisePropertyChanged reads that field to find the current handlers.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected, so only this class and classes derived from it can raise the event. Each
        ''' setter calls it after storing its value.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The handler is copied to a local first. A listener removed by another thread between
            ' the Nothing test and the call then cannot cause a null reference.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' Is binds tighter than Not, so this reads as Not (propertyChanged Is Nothing). The
            ' event is raised only when at least one listener is attached.
            If (Not (propertyChanged) Is Nothing) Then
                ' Me is the sender, and a new event-args object carrying the property name is
                ' created for each raise.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Request of ExecuteSqlDataSet. Unlike the insert operations, credentials go in a SOAP header
    ''' through MyAuthHeader. The body holds only the database name, the query text, the data set
    ''' and the error text.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ExecuteSqlDataSet", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class ExecuteSqlDataSetRequest
        
        ''' <summary>
        ''' Marked as a message header rather than a body member, so the credentials travel in a
        ''' SOAP header element named MyAuthHeader. That keeps them outside the ExecuteSqlDataSet
        ''' wrapper.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://microsoft.com/webservices/")>  _
        Public MyAuthHeader As MyAuthHeader
        
        ''' <summary>
        ''' sDatabase is the first body element, at Order 0, since the header takes no Order.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=0)>  _
        Public sDatabase As String
        
        ''' <summary>
        ''' The query text is sent as a plain string at Order 1. Nothing in this class checks or
        ''' alters it.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=1)>  _
        Public sSqlQuery As String
        
        ''' <summary>
        ''' oDataSet and sError appear in both request and response, as by-reference parameters do.
        ''' The filled data set is read from ExecuteSqlDataSetResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=2)>  _
        Public oDataSet As System.Data.DataSet
        
        ''' <summary>
        ''' Order 3 here, while the response puts sError at Order 2 because the result takes Order 0
        ''' there.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=3)>  _
        Public sError As String
        
        ''' <summary>
        ''' Lets a caller set the header and body members by name after creating the request.
        ''' </summary>
        Public Sub New()
            ' The header and every body member start as Nothing.
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The header comes first, then the body members in their Order.
        ''' </summary>
        Public Sub New(ByVal MyAuthHeader As MyAuthHeader, ByVal sDatabase As String, ByVal sSqlQuery As String, ByVal oDataSet As System.Data.DataSet, ByVal sError As String)
            ' Each argument is copied into its same-named field. Me. keeps the parameter from
            ' being assigned to itself.
            MyBase.New
            ' The header object is stored by reference, not copied, so later changes to its
            ' Username or Password before sending are what gets written.
            Me.MyAuthHeader = MyAuthHeader
            Me.sDatabase = sDatabase
            Me.sSqlQuery = sSqlQuery
            ' A data set passed here goes out in the request body. The filled one is read from the
            ' response.
            Me.oDataSet = oDataSet
            Me.sError = sError
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply to ExecuteSqlDataSet. It carries MyAuthHeader back as a header as well.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ExecuteSqlDataSetResponse", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class ExecuteSqlDataSetResponse
        
        ''' <summary>
        ''' The reply carries its own MyAuthHeader header, separate from the instance set on the
        ''' request.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute(Namespace:="http://microsoft.com/webservices/")>  _
        Public MyAuthHeader As MyAuthHeader
        
        ''' <summary>
        ''' Boolean outcome of the query. The data set and sError arrive alongside it in the same
        ''' body.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=0)>  _
        Public ExecuteSqlDataSetResult As Boolean
        
        ''' <summary>
        ''' Order 1 here against Order 2 in the request: the Boolean result takes Order 0, so
        ''' oDataSet and sError each move up one place.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=1)>  _
        Public oDataSet As System.Data.DataSet
        
        ''' <summary>
        ''' Order 2, one lower than in the request, for the same reason as oDataSet.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://microsoft.com/webservices/", Order:=2)>  _
        Public sError As String
        
        ''' <summary>
        ''' A fresh instance reports ExecuteSqlDataSetResult as False, the Boolean default, with the
        ''' header, data set and error text all Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Arguments follow the layout: the header first, then the body members in their Order.
        ''' </summary>
        Public Sub New(ByVal MyAuthHeader As MyAuthHeader, ByVal ExecuteSqlDataSetResult As Boolean, ByVal oDataSet As System.Data.DataSet, ByVal sError As String)
            MyBase.New
            Me.MyAuthHeader = MyAuthHeader
            ' The Boolean is copied by value, while the header and data set are stored as
            ' references.
            Me.ExecuteSqlDataSetResult = ExecuteSqlDataSetResult
            Me.oDataSet = oDataSet
            Me.sError = sError
        End Sub
    End Class
End Namespace
