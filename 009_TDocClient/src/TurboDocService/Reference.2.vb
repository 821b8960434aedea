' Defines the request and response message classes a WCF client uses to call the service's row
' insert and update, table creation, list sync, database check, SQL export, test, version and
' file-hash operations. Each operation has a pair of classes: the request carries the inputs and
' the response carries the result back. Both put MyAuthHeader in the SOAP header and every other
' field inside one body wrapper element named after the operation. Each field's Order value fixes
' where its XML element sits in that body. Every pair carries sError in both halves, so a value
' sent with the request can come back changed in the response; the classes only hold values and
' check nothing.
Namespace TurboDocService
    
    ''' <summary>
    ''' IsWrapped:=true places every body field inside one element named InsertRowIntoTable in the
    ''' shared namespace, so WrapperName and WrapperNamespace must match what the other side expects
    ''' for this operation. DebuggerStepThrough makes the debugger step over these members, and
    ''' EditorBrowsable Advanced hides the class from IntelliSense under default editor settings.
    ''' </summary>
    <System.ServiceModel.MessageContractAttribute(WrapperName:="InsertRowIntoTable", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class InsertRowIntoTableRequest
        
        ''' <summary>
        ''' MessageHeaderAttribute sends this value as a SOAP header element rather than inside the
        ''' InsertRowIntoTable wrapper. Every class in this namespace declares the same header
        ''' field, so one filled header object can be handed to each request in turn.
        ''' </summary>
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://microsoft.com/webservices/")>  _
        Public MyAuthHeader As MyAuthHeader
        
        ''' <summary>
        ''' The Order values set the element sequence inside the wrapper. For this class the body
        ''' reads sDatabase (0), sTable (1), sFieldName (2), oFieldValue (3), sError (4); swapping
        ''' two Order numbers swaps their elements on the wire even if the declarations stay put.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=0)>  _
        Public sDatabase As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=1)>  _
        Public sTable As String
        
        ''' <summary>
        ''' sFieldName and oFieldValue are meant to be read side by side, so entry i of one pairs
        ''' with entry i of the other. Nothing here checks that both arrays have the same length or
        ''' that either one is non-empty.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=2)>  _
        Public sFieldName() As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=3)>  _
        Public oFieldValue() As Object
        
        ''' <summary>
        ''' sError also appears in InsertRowIntoTableResponse, so whatever the caller puts here is
        ''' sent out, and the response holds the value that comes back.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=4)>  _
        Public sError As String
        
        ''' <summary>
        ''' The empty constructor lets the serializer build an instance and then fill the public
        ''' fields from an incoming message. Until then, strings and arrays stay Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The Me. prefix is required because each parameter has the same name as the field it
        ''' fills; without it, each line would assign the parameter to itself and leave the field
        ''' unset.
        ''' </summary>
        Public Sub New(ByVal MyAuthHeader As MyAuthHeader, ByVal sDatabase As String, ByVal sTable As String, ByVal sFieldName() As String, ByVal oFieldValue() As Object, ByVal sError As String)
            MyBase.New
            Me.MyAuthHeader = MyAuthHeader
            Me.sDatabase = sDatabase
            Me.sTable = sTable
            Me.sFieldName = sFieldName
            Me.oFieldValue = oFieldValue
            Me.sError = sError
        End Sub
    End Class
    
    ''' <summary>
    ''' This is the reply half of InsertRowIntoTable. Its wrapper element is named
    ''' InsertRowIntoTableResponse, so the result is read only when the returned body uses that
    ''' exact name and namespace.
    ''' </summary>
    <System.ServiceModel.MessageContractAttribute(WrapperName:="InsertRowIntoTableResponse", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class InsertRowIntoTableResponse
        
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://microsoft.com/webservices/")>  _
        Public MyAuthHeader As MyAuthHeader
        
        ''' <summary>
        ''' The outcome of the insert comes back as a Boolean. An instance built with the empty
        ''' constructor holds False until a message fills it, so a missing element reads the same as
        ''' a failed insert.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=0)>  _
        Public InsertRowIntoTableResult As Boolean
        
        ''' <summary>
        ''' This carries back the sError value from the request side, which may have been changed in
        ''' the reply.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=1)>  _
        Public sError As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal MyAuthHeader As MyAuthHeader, ByVal InsertRowIntoTableResult As Boolean, ByVal sError As String)
            MyBase.New
            Me.MyAuthHeader = MyAuthHeader
            Me.InsertRowIntoTableResult = InsertRowIntoTableResult
            Me.sError = sError
        End Sub
    End Class
    
    ''' <summary>
    ''' This request has the same shape as InsertRowIntoTableRequest with one more field, sWhere.
    ''' The wrapper name UpdateRowIntoTable keeps the two operations apart on the wire.
    ''' </summary>
    <System.ServiceModel.MessageContractAttribute(WrapperName:="UpdateRowIntoTable", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class UpdateRowIntoTableRequest
        
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://microsoft.com/webservices/")>  _
        Public MyAuthHeader As MyAuthHeader
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=0)>  _
        Public sDatabase As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=1)>  _
        Public sTable As String
        
        ''' <summary>
        ''' As with the insert, sFieldName and oFieldValue pair up by index. For example,
        ''' sFieldName(0) names the column whose new value is oFieldValue(0).
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=2)>  _
        Public sFieldName() As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=3)>  _
        Public oFieldValue() As Object
        
        ''' <summary>
        ''' sWhere takes Order 4, which moves sError to Order 5. Any new body field must get an
        ''' Order value that does not clash with these.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=4)>  _
        Public sWhere As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=5)>  _
        Public sError As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The parameters follow the same order as the Order values, so a positional call lines up
        ''' with the element sequence. Passing sWhere and sError in swapped positions would still
        ''' compile, because both are String.
        ''' </summary>
        Public Sub New(ByVal MyAuthHeader As MyAuthHeader, ByVal sDatabase As String, ByVal sTable As String, ByVal sFieldName() As String, ByVal oFieldValue() As Object, ByVal sWhere As String, ByVal sError As String)
            MyBase.New
            Me.MyAuthHeader = MyAuthHeader
            Me.sDatabase = sDatabase
            Me.sTable = sTable
            Me.sFieldName = sFieldName
            Me.oFieldValue = oFieldValue
            Me.sWhere = sWhere
            Me.sError = sError
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply half of UpdateRowIntoTable: a Boolean result followed by sError, inside the
    ''' UpdateRowIntoTableResponse wrapper.
    ''' </summary>
    <System.ServiceModel.MessageContractAttribute(WrapperName:="UpdateRowIntoTableResponse", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class UpdateRowIntoTableResponse
        
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://microsoft.com/webservices/")>  _
        Public MyAuthHeader As MyAuthHeader
        
        ''' <summary>
        ''' This holds False until a reply is read into it, so a default-built instance cannot be
        ''' told apart from a failed update.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=0)>  _
        Public UpdateRowIntoTableResult As Boolean
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=1)>  _
        Public sError As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal MyAuthHeader As MyAuthHeader, ByVal UpdateRowIntoTableResult As Boolean, ByVal sError As String)
            MyBase.New
            Me.MyAuthHeader = MyAuthHeader
            Me.UpdateRowIntoTableResult = UpdateRowIntoTableResult
            Me.sError = sError
        End Sub
    End Class
    
    ''' <summary>
    ''' AddTableToDatabase sends a whole System.Data.DataSet rather than field and value arrays. The
    ''' database name goes at Order 0, the DataSet at 1 and sError at 2.
    ''' </summary>
    <System.ServiceModel.MessageContractAttribute(WrapperName:="AddTableToDatabase", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class AddTableToDatabaseRequest
        
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://microsoft.com/webservices/")>  _
        Public MyAuthHeader As MyAuthHeader
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=0)>  _
        Public sDatabase As String
        
        ''' <summary>
        ''' The DataSet travels as its own serialized form inside the wrapper. This field holds a
        ''' reference to the caller's DataSet, so changes made to that DataSet before the call is
        ''' sent affect what goes out.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=1)>  _
        Public oDataSet As System.Data.DataSet
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=2)>  _
        Public sError As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Fields are filled in the same order as the parameters. Any of the reference values can
        ''' be Nothing, since nothing here checks them.
        ''' </summary>
        Public Sub New(ByVal MyAuthHeader As MyAuthHeader, ByVal sDatabase As String, ByVal oDataSet As System.Data.DataSet, ByVal sError As String)
            MyBase.New
            Me.MyAuthHeader = MyAuthHeader
            Me.sDatabase = sDatabase
            Me.oDataSet = oDataSet
            Me.sError = sError
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply half of AddTableToDatabase. It carries only the Boolean outcome and sError; the
    ''' DataSet is not sent back.
    ''' </summary>
    <System.ServiceModel.MessageContractAttribute(WrapperName:="AddTableToDatabaseResponse", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class AddTableToDatabaseResponse
        
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://microsoft.com/webservices/")>  _
        Public MyAuthHeader As MyAuthHeader
        
        ''' <summary>
        ''' This reads False until a reply fills it.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=0)>  _
        Public AddTableToDatabaseResult As Boolean
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=1)>  _
        Public sError As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal MyAuthHeader As MyAuthHeader, ByVal AddTableToDatabaseResult As Boolean, ByVal sError As String)
            MyBase.New
            Me.MyAuthHeader = MyAuthHeader
            Me.AddTableToDatabaseResult = AddTableToDatabaseResult
            Me.sError = sError
        End Sub
    End Class
    
    ''' <summary>
    ''' This class has the same fields, order and types as AddTableToDatabaseRequest. Only the
    ''' wrapper name AddTableToDatabaseFromLists differs, so the element name alone decides which
    ''' operation the message is for.
    ''' </summary>
    <System.ServiceModel.MessageContractAttribute(WrapperName:="AddTableToDatabaseFromLists", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class AddTableToDatabaseFromListsRequest
        
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://microsoft.com/webservices/")>  _
        Public MyAuthHeader As MyAuthHeader
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=0)>  _
        Public sDatabase As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=1)>  _
        Public oDataSet As System.Data.DataSet
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=2)>  _
        Public sError As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' This constructor matches the one on AddTableToDatabaseRequest parameter for parameter,
        ''' so a call can be moved from one class to the other without changing its arguments.
        ''' </summary>
        Public Sub New(ByVal MyAuthHeader As MyAuthHeader, ByVal sDatabase As String, ByVal oDataSet As System.Data.DataSet, ByVal sError As String)
            MyBase.New
            Me.MyAuthHeader = MyAuthHeader
            Me.sDatabase = sDatabase
            Me.oDataSet = oDataSet
            Me.sError = sError
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply half of AddTableToDatabaseFromLists, with the same Boolean and sError layout as the
    ''' other table replies.
    ''' </summary>
    <System.ServiceModel.MessageContractAttribute(WrapperName:="AddTableToDatabaseFromListsResponse", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class AddTableToDatabaseFromListsResponse
        
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://microsoft.com/webservices/")>  _
        Public MyAuthHeader As MyAuthHeader
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=0)>  _
        Public AddTableToDatabaseFromListsResult As Boolean
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=1)>  _
        Public sError As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal MyAuthHeader As MyAuthHeader, ByVal AddTableToDatabaseFromListsResult As Boolean, ByVal sError As String)
            MyBase.New
            Me.MyAuthHeader = MyAuthHeader
            Me.AddTableToDatabaseFromListsResult = AddTableToDatabaseFromListsResult
            Me.sError = sError
        End Sub
    End Class
    
    ''' <summary>
    ''' SyncDataList sends a DataSet and receives one back in SyncDataListResponse, so the DataSet
    ''' travels in both directions, unlike the table-creation calls.
    ''' </summary>
    <System.ServiceModel.MessageContractAttribute(WrapperName:="SyncDataList", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class SyncDataListRequest
        
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://microsoft.com/webservices/")>  _
        Public MyAuthHeader As MyAuthHeader
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=0)>  _
        Public sDatabase As String
        
        ''' <summary>
        ''' iIDList is an Integer, so it is never Nothing. A default-built request sends 0 unless
        ''' the caller sets it.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=1)>  _
        Public iIDList As Integer
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=2)>  _
        Public oDataSet As System.Data.DataSet
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=3)>  _
        Public sError As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal MyAuthHeader As MyAuthHeader, ByVal sDatabase As String, ByVal iIDList As Integer, ByVal oDataSet As System.Data.DataSet, ByVal sError As String)
            MyBase.New
            Me.MyAuthHeader = MyAuthHeader
            Me.sDatabase = sDatabase
            Me.iIDList = iIDList
            Me.oDataSet = oDataSet
            Me.sError = sError
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply half of SyncDataList. Besides the Boolean and sError, it returns a DataSet at Order 1,
    ''' which puts sError at Order 2.
    ''' </summary>
    <System.ServiceModel.MessageContractAttribute(WrapperName:="SyncDataListResponse", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class SyncDataListResponse
        
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://microsoft.com/webservices/")>  _
        Public MyAuthHeader As MyAuthHeader
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=0)>  _
        Public SyncDataListResult As Boolean
        
        ''' <summary>
        ''' The returned DataSet is a separate field from the one in the request. Reading the reply
        ''' means taking this field; the request's DataSet is not updated by it.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=1)>  _
        Public oDataSet As System.Data.DataSet
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=2)>  _
        Public sError As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The Boolean comes before the DataSet in both the parameter list and the Order values,
        ''' matching the element sequence of the reply body.
        ''' </summary>
        Public Sub New(ByVal MyAuthHeader As MyAuthHeader, ByVal SyncDataListResult As Boolean, ByVal oDataSet As System.Data.DataSet, ByVal sError As String)
            MyBase.New
            Me.MyAuthHeader = MyAuthHeader
            Me.SyncDataListResult = SyncDataListResult
            Me.oDataSet = oDataSet
            Me.sError = sError
        End Sub
    End Class
    
    ''' <summary>
    ''' CheckDatabase sends only the database name and sError in its body, with the usual header
    ''' beside them.
    ''' </summary>
    <System.ServiceModel.MessageContractAttribute(WrapperName:="CheckDatabase", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class CheckDatabaseRequest
        
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://microsoft.com/webservices/")>  _
        Public MyAuthHeader As MyAuthHeader
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=0)>  _
        Public sDatabase As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=1)>  _
        Public sError As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal MyAuthHeader As MyAuthHeader, ByVal sDatabase As String, ByVal sError As String)
            MyBase.New
            Me.MyAuthHeader = MyAuthHeader
            Me.sDatabase = sDatabase
            Me.sError = sError
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply half of CheckDatabase: a Boolean outcome and the returned sError.
    ''' </summary>
    <System.ServiceModel.MessageContractAttribute(WrapperName:="CheckDatabaseResponse", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class CheckDatabaseResponse
        
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://microsoft.com/webservices/")>  _
        Public MyAuthHeader As MyAuthHeader
        
        ''' <summary>
        ''' This holds False in a default-built instance, so the caller must read it from a filled
        ''' reply.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=0)>  _
        Public CheckDatabaseResult As Boolean
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=1)>  _
        Public sError As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal MyAuthHeader As MyAuthHeader, ByVal CheckDatabaseResult As Boolean, ByVal sError As String)
            MyBase.New
            Me.MyAuthHeader = MyAuthHeader
            Me.CheckDatabaseResult = CheckDatabaseResult
            Me.sError = sError
        End Sub
    End Class
    
    ''' <summary>
    ''' ExportSqlDataSetToFile sends a database name, a query string and a byte array. It gets a
    ''' byte array back in its reply, so oFileSql appears on both sides.
    ''' </summary>
    <System.ServiceModel.MessageContractAttribute(WrapperName:="ExportSqlDataSetToFile", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class ExportSqlDataSetToFileRequest
        
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://microsoft.com/webservices/")>  _
        Public MyAuthHeader As MyAuthHeader
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=0)>  _
        Public sDatabase As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=1)>  _
        Public sSqlQuery As String
        
        ''' <summary>
        ''' XmlElementAttribute with DataType base64Binary writes this byte array as base64 text
        ''' inside its element. Three bytes become four base64 characters, so a 3,000-byte array
        ''' takes 4,000 characters on the wire.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public oFileSql() As Byte
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=3)>  _
        Public sError As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' oFileSql is stored as the array reference the caller passes. Changing that array before
        ''' the message is sent changes what goes out.
        ''' </summary>
        Public Sub New(ByVal MyAuthHeader As MyAuthHeader, ByVal sDatabase As String, ByVal sSqlQuery As String, ByVal oFileSql() As Byte, ByVal sError As String)
            MyBase.New
            Me.MyAuthHeader = MyAuthHeader
            Me.sDatabase = sDatabase
            Me.sSqlQuery = sSqlQuery
            Me.oFileSql = oFileSql
            Me.sError = sError
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply half of ExportSqlDataSetToFile. The Boolean comes first, then the returned bytes, then
    ''' sError.
    ''' </summary>
    <System.ServiceModel.MessageContractAttribute(WrapperName:="ExportSqlDataSetToFileResponse", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class ExportSqlDataSetToFileResponse
        
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://microsoft.com/webservices/")>  _
        Public MyAuthHeader As MyAuthHeader
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=0)>  _
        Public ExportSqlDataSetToFileResult As Boolean
        
        ''' <summary>
        ''' The same base64Binary rule applies to the returned bytes. The field stays Nothing if the
        ''' reply carries no element for it.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public oFileSql() As Byte
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=2)>  _
        Public sError As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal MyAuthHeader As MyAuthHeader, ByVal ExportSqlDataSetToFileResult As Boolean, ByVal oFileSql() As Byte, ByVal sError As String)
            MyBase.New
            Me.MyAuthHeader = MyAuthHeader
            Me.ExportSqlDataSetToFileResult = ExportSqlDataSetToFileResult
            Me.oFileSql = oFileSql
            Me.sError = sError
        End Sub
    End Class
    
    ''' <summary>
    ''' TestService carries no inputs beyond the header and sError. This makes it the smallest
    ''' request here, with sError alone at Order 0.
    ''' </summary>
    <System.ServiceModel.MessageContractAttribute(WrapperName:="TestService", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class TestServiceRequest
        
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://microsoft.com/webservices/")>  _
        Public MyAuthHeader As MyAuthHeader
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=0)>  _
        Public sError As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal MyAuthHeader As MyAuthHeader, ByVal sError As String)
            MyBase.New
            Me.MyAuthHeader = MyAuthHeader
            Me.sError = sError
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply half of TestService: the Boolean result at Order 0 and sError at Order 1.
    ''' </summary>
    <System.ServiceModel.MessageContractAttribute(WrapperName:="TestServiceResponse", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class TestServiceResponse
        
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://microsoft.com/webservices/")>  _
        Public MyAuthHeader As MyAuthHeader
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=0)>  _
        Public TestServiceResult As Boolean
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=1)>  _
        Public sError As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal MyAuthHeader As MyAuthHeader, ByVal TestServiceResult As Boolean, ByVal sError As String)
            MyBase.New
            Me.MyAuthHeader = MyAuthHeader
            Me.TestServiceResult = TestServiceResult
            Me.sError = sError
        End Sub
    End Class
    
    ''' <summary>
    ''' GetVersionService has the same body as TestServiceRequest; only the wrapper name tells the
    ''' two calls apart.
    ''' </summary>
    <System.ServiceModel.MessageContractAttribute(WrapperName:="GetVersionService", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class GetVersionServiceRequest
        
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://microsoft.com/webservices/")>  _
        Public MyAuthHeader As MyAuthHeader
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=0)>  _
        Public sError As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal MyAuthHeader As MyAuthHeader, ByVal sError As String)
            MyBase.New
            Me.MyAuthHeader = MyAuthHeader
            Me.sError = sError
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply half of GetVersionService. Unlike the other replies, its result is a String rather
    ''' than a Boolean.
    ''' </summary>
    <System.ServiceModel.MessageContractAttribute(WrapperName:="GetVersionServiceResponse", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class GetVersionServiceResponse
        
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://microsoft.com/webservices/")>  _
        Public MyAuthHeader As MyAuthHeader
        
        ''' <summary>
        ''' Being a String, the result is Nothing in a default-built instance rather than False, so
        ''' callers check for Nothing instead of testing a flag.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=0)>  _
        Public GetVersionServiceResult As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=1)>  _
        Public sError As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal MyAuthHeader As MyAuthHeader, ByVal GetVersionServiceResult As String, ByVal sError As String)
            MyBase.New
            Me.MyAuthHeader = MyAuthHeader
            Me.GetVersionServiceResult = GetVersionServiceResult
            Me.sError = sError
        End Sub
    End Class
    
    ''' <summary>
    ''' GetFileHash sends Soc and IDDoc and gets back one String result.
    ''' </summary>
    <System.ServiceModel.MessageContractAttribute(WrapperName:="GetFileHash", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class GetFileHashRequest
        
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://microsoft.com/webservices/")>  _
        Public MyAuthHeader As MyAuthHeader
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=0)>  _
        Public Soc As String
        
        ''' <summary>
        ''' IDDoc is an Integer, so a default-built request sends 0 unless the caller sets it.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=1)>  _
        Public IDDoc As Integer
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=2)>  _
        Public sError As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal MyAuthHeader As MyAuthHeader, ByVal Soc As String, ByVal IDDoc As Integer, ByVal sError As String)
            MyBase.New
            Me.MyAuthHeader = MyAuthHeader
            Me.Soc = Soc
            Me.IDDoc = IDDoc
            Me.sError = sError
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply half of GetFileHash: one String result followed by sError.
    ''' </summary>
    <System.ServiceModel.MessageContractAttribute(WrapperName:="GetFileHashResponse", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class GetFileHashResponse
        
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://microsoft.com/webservices/")>  _
        Public MyAuthHeader As MyAuthHeader
        
        ''' <summary>
        ''' This stays Nothing unless a filled reply sets it.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=0)>  _
        Public GetFileHashResult As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=1)>  _
        Public sError As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal MyAuthHeader As MyAuthHeader, ByVal GetFileHashResult As String, ByVal sError As String)
            MyBase.New
            Me.MyAuthHeader = MyAuthHeader
            Me.GetFileHashResult = GetFileHashResult
            Me.sError = sError
        End Sub
    End Class
    
    ''' <summary>
    ''' GetFilesHash sends Soc, a WhereClause string and a Date. Its reply returns an array of
    ''' strings together with the Date, so lData goes both ways like sError.
    ''' </summary>
    <System.ServiceModel.MessageContractAttribute(WrapperName:="GetFilesHash", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class GetFilesHashRequest
        
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://microsoft.com/webservices/")>  _
        Public MyAuthHeader As MyAuthHeader
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=0)>  _
        Public Soc As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=1)>  _
        Public WhereClause As String
        
        ''' <summary>
        ''' lData is a Date value type. A default-built request holds the Date default of 1 January
        ''' of year 1 at midnight unless the caller sets it.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=2)>  _
        Public lData As Date
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=3)>  _
        Public sError As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The parameters follow the Order values 1 through 4 after the header: Soc, WhereClause,
        ''' lData, sError.
        ''' </summary>
        Public Sub New(ByVal MyAuthHeader As MyAuthHeader, ByVal Soc As String, ByVal WhereClause As String, ByVal lData As Date, ByVal sError As String)
            MyBase.New
            Me.MyAuthHeader = MyAuthHeader
            Me.Soc = Soc
            Me.WhereClause = WhereClause
            Me.lData = lData
            Me.sError = sError
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply half of GetFilesHash. The String array comes at Order 0, lData at 1 and sError at 2.
    ''' </summary>
    <System.ServiceModel.MessageContractAttribute(WrapperName:="GetFilesHashResponse", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=true),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class GetFilesHashResponse
        
        <System.ServiceModel.MessageHeaderAttribute([Namespace]:="http://microsoft.com/webservices/")>  _
        Public MyAuthHeader As MyAuthHeader
        
        ''' <summary>
        ''' This is the only array result among the replies. It is Nothing, not an empty array,
        ''' until a reply fills it, so callers must test for Nothing before reading its length.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=0)>  _
        Public GetFilesHashResult() As String
        
        ''' <summary>
        ''' This is the Date returned with the reply, separate from the request's lData; the request
        ''' object is not updated when the reply arrives.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=1)>  _
        Public lData As Date
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://microsoft.com/webservices/", Order:=2)>  _
        Public sError As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' As in every full constructor here, Me. is needed because the parameter names repeat the
        ''' field names.
        ''' </summary>
        Public Sub New(ByVal MyAuthHeader As MyAuthHeader, ByVal GetFilesHashResult() As String, ByVal lData As Date, ByVal sError As String)
            MyBase.New
            Me.MyAuthHeader = MyAuthHeader
            Me.GetFilesHashResult = GetFilesHashResult
            Me.lData = lData
            Me.sError = sError
        End Sub
    End Class
End Namespace
