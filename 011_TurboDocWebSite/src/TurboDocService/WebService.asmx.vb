' Defines matched request and response message shapes for a SOAP service that carries SQL text,
' table data, byte payloads and status strings. WCF builds each outgoing envelope from a request
' object and reads each reply into the matching response object. Every type puts MyAuthHeader in
' the SOAP header. Its other public fields are laid out as body elements inside a wrapper element
' named after the operation, in the sequence set by each Order value. Every response puts the
' operation result first. Fields such as sError, oDataTable, oDataSet and oFileSql appear on both
' sides of some pairs, so a value can go out with the request and a value can come back under the
' same name in the reply.
Namespace TurboDocService

    ''' <summary>
    ''' Request message for ExecuteSqlDataTable. IsWrapped nests the body members inside one element
    ''' named by WrapperName, so changing that name or the shared namespace changes the XML the
    ''' other side must match. DebuggerStepThrough makes the debugger step over these members.
    ''' EditorBrowsable Advanced can hide the type from IntelliSense when the editor's
    ''' advanced-member filtering is on.
    ''' </summary>
    <System.ServiceModel.MessageContract(WrapperName:="ExecuteSqlDataTable", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=True)> _
    <System.Diagnostics.DebuggerStepThrough()> _
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)> _
    <System.CodeDom.Compiler.GeneratedCode("System.ServiceModel", "4.0.0.0")> _
    Public Class ExecuteSqlDataTableRequest

        ''' <summary>
        ''' A MessageHeader field is written into the SOAP header block, outside the wrapper
        ''' element. It is therefore not part of the Order sequence used by the body members below.
        ''' </summary>
        <System.ServiceModel.MessageHeader(Namespace:="http://microsoft.com/webservices/")> _
        Public MyAuthHeader As Global.TurboDocWebSite.TurboDocService.MyAuthHeader

        ''' <summary>
        ''' Body order for this message is sDatabase (0), sSqlQuery (1), oDataTable (2), sError (3).
        ''' Renumbering any Order changes the element sequence a receiver expects.
        ''' </summary>
        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=0)> _
        Public sDatabase As String

        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=1)> _
        Public sSqlQuery As String

        ''' <summary>
        ''' DataTable implements IXmlSerializable, so it travels as its own XML with schema and rows
        ''' rather than as one element per property. A DataTable whose TableName is empty cannot be
        ''' serialized, so pass a named table or Nothing here.
        ''' </summary>
        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=2)> _
        Public oDataTable As System.Data.DataTable

        ''' <summary>
        ''' sError is the last body member in this type and in every other type in this file. It is
        ''' sent with the request as well as returned in the response.
        ''' </summary>
        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=3)> _
        Public sError As String

        ''' <summary>
        ''' The parameterless constructor lets the serializer create an empty message and then set
        ''' fields from the XML. Anything not present in the XML stays Nothing.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Because each parameter has the same name as a field, the Me prefix is what makes each
        ''' line store into the field. Without it, each line would assign a parameter to itself and
        ''' leave the field empty. oDataTable is a reference, so the message shares the caller's
        ''' table object rather than copying it.
        ''' </summary>
        Public Sub New(ByVal MyAuthHeader As Global.TurboDocWebSite.TurboDocService.MyAuthHeader, ByVal sDatabase As String, ByVal sSqlQuery As String, ByVal oDataTable As System.Data.DataTable, ByVal sError As String)
            Me.MyAuthHeader = MyAuthHeader
            Me.sDatabase = sDatabase
            Me.sSqlQuery = sSqlQuery
            Me.oDataTable = oDataTable
            Me.sError = sError
        End Sub

    End Class

    ''' <summary>
    ''' Response for ExecuteSqlDataTable. Its body is the Boolean result, the table and sError, in
    ''' that order. oDataTable is present here and in the request, so a table can go out and a table
    ''' can come back.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)> _
    <System.Diagnostics.DebuggerStepThrough()> _
    <System.ServiceModel.MessageContract(WrapperName:="ExecuteSqlDataTableResponse", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=True)> _
    <System.CodeDom.Compiler.GeneratedCode("System.ServiceModel", "4.0.0.0")> _
    Public Class ExecuteSqlDataTableResponse

        ''' <summary>
        ''' The reply also has a MyAuthHeader slot. A header value can therefore travel back to the
        ''' caller in the response's SOAP header.
        ''' </summary>
        <System.ServiceModel.MessageHeader(Namespace:="http://microsoft.com/webservices/")> _
        Public MyAuthHeader As Global.TurboDocWebSite.TurboDocService.MyAuthHeader

        ''' <summary>
        ''' Boolean is a value type, so a reply without this element leaves the field at False,
        ''' which cannot be told apart from an explicit False.
        ''' </summary>
        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=0)> _
        Public ExecuteSqlDataTableResult As Boolean

        ''' <summary>
        ''' This table is a new object built from the reply XML, not the instance the caller put in
        ''' the request, so the caller must read the returned rows from this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=1)> _
        Public oDataTable As System.Data.DataTable

        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=2)> _
        Public sError As String

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Positional arguments follow the header and then the body Order: header, result, table,
        ''' sError.
        ''' </summary>
        Public Sub New(ByVal MyAuthHeader As Global.TurboDocWebSite.TurboDocService.MyAuthHeader, ByVal ExecuteSqlDataTableResult As Boolean, ByVal oDataTable As System.Data.DataTable, ByVal sError As String)
            Me.MyAuthHeader = MyAuthHeader
            Me.ExecuteSqlDataTableResult = ExecuteSqlDataTableResult
            Me.oDataTable = oDataTable
            Me.sError = sError
        End Sub

    End Class

    ''' <summary>
    ''' Request for ExecuteSql. It has the same layout as ExecuteSqlDataTableRequest minus the
    ''' table, so sError moves up from Order 3 to Order 2.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    <System.ServiceModel.MessageContract(WrapperName:="ExecuteSql", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=True)> _
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)> _
    <System.CodeDom.Compiler.GeneratedCode("System.ServiceModel", "4.0.0.0")> _
    Public Class ExecuteSqlRequest

        <System.ServiceModel.MessageHeader(Namespace:="http://microsoft.com/webservices/")> _
        Public MyAuthHeader As Global.TurboDocWebSite.TurboDocService.MyAuthHeader

        ''' <summary>
        ''' sDatabase and sSqlQuery are plain strings passed through as given. Nothing in this type
        ''' checks or alters them.
        ''' </summary>
        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=0)> _
        Public sDatabase As String

        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=1)> _
        Public sSqlQuery As String

        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=2)> _
        Public sError As String

        Public Sub New()
        End Sub

        Public Sub New(ByVal MyAuthHeader As Global.TurboDocWebSite.TurboDocService.MyAuthHeader, ByVal sDatabase As String, ByVal sSqlQuery As String, ByVal sError As String)
            Me.MyAuthHeader = MyAuthHeader
            Me.sDatabase = sDatabase
            Me.sSqlQuery = sSqlQuery
            Me.sError = sError
        End Sub

    End Class

    ''' <summary>
    ''' Response for ExecuteSql. It has only a Boolean result and sError, so this pair gives the
    ''' caller no table or row data back.
    ''' </summary>
    <System.ServiceModel.MessageContract(WrapperName:="ExecuteSqlResponse", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=True)> _
    <System.Diagnostics.DebuggerStepThrough()> _
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)> _
    <System.CodeDom.Compiler.GeneratedCode("System.ServiceModel", "4.0.0.0")> _
    Public Class ExecuteSqlResponse

        <System.ServiceModel.MessageHeader(Namespace:="http://microsoft.com/webservices/")> _
        Public MyAuthHeader As Global.TurboDocWebSite.TurboDocService.MyAuthHeader

        ''' <summary>
        ''' A missing element in the reply deserializes as False.
        ''' </summary>
        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=0)> _
        Public ExecuteSqlResult As Boolean

        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=1)> _
        Public sError As String

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Arguments in order are header, result and sError.
        ''' </summary>
        Public Sub New(ByVal MyAuthHeader As Global.TurboDocWebSite.TurboDocService.MyAuthHeader, ByVal ExecuteSqlResult As Boolean, ByVal sError As String)
            Me.MyAuthHeader = MyAuthHeader
            Me.ExecuteSqlResult = ExecuteSqlResult
            Me.sError = sError
        End Sub

    End Class

    ''' <summary>
    ''' Request for InsertRowIntoTable. It names a table and carries two arrays, sFieldName and
    ''' oFieldValue, as separate body members at Orders 2 and 3.
    ''' </summary>
    <System.ServiceModel.MessageContract(WrapperName:="InsertRowIntoTable", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=True)> _
    <System.CodeDom.Compiler.GeneratedCode("System.ServiceModel", "4.0.0.0")> _
    <System.Diagnostics.DebuggerStepThrough()> _
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Public Class InsertRowIntoTableRequest

        <System.ServiceModel.MessageHeader(Namespace:="http://microsoft.com/webservices/")> _
        Public MyAuthHeader As Global.TurboDocWebSite.TurboDocService.MyAuthHeader

        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=0)> _
        Public sDatabase As String

        ''' <summary>
        ''' sTable is carried as plain text alongside sDatabase. No check on its content happens
        ''' here.
        ''' </summary>
        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=1)> _
        Public sTable As String

        ''' <summary>
        ''' A String array serializes as a sequence of child elements. The message itself puts no
        ''' limit on its length.
        ''' </summary>
        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=2)> _
        Public sFieldName() As String

        ''' <summary>
        ''' Object elements can hold values of any runtime type, but each value must be a type the
        ''' serializer can write. For example, an Integer or String element can be written with its
        ''' type marked, while an instance of a class unknown to the serializer makes serialization
        ''' fail. Nothing in this type ties the length of oFieldValue to that of sFieldName.
        ''' </summary>
        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=3)> _
        Public oFieldValue() As Object

        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=4)> _
        Public sError As String

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Both arrays are stored by reference. If the caller changes an array after constructing
        ''' the message but before sending it, the change appears in the serialized body.
        ''' </summary>
        Public Sub New(ByVal MyAuthHeader As Global.TurboDocWebSite.TurboDocService.MyAuthHeader, ByVal sDatabase As String, ByVal sTable As String, ByVal sFieldName() As String, ByVal oFieldValue() As Object, ByVal sError As String)
            Me.MyAuthHeader = MyAuthHeader
            Me.sDatabase = sDatabase
            Me.sTable = sTable
            Me.sFieldName = sFieldName
            Me.oFieldValue = oFieldValue
            Me.sError = sError
        End Sub

    End Class

    ''' <summary>
    ''' Response for InsertRowIntoTable. It has only the Boolean result at Order 0 and sError at
    ''' Order 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCode("System.ServiceModel", "4.0.0.0")> _
    <System.ServiceModel.MessageContract(WrapperName:="InsertRowIntoTableResponse", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=True)> _
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)> _
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Class InsertRowIntoTableResponse

        <System.ServiceModel.MessageHeader(Namespace:="http://microsoft.com/webservices/")> _
        Public MyAuthHeader As Global.TurboDocWebSite.TurboDocService.MyAuthHeader

        ''' <summary>
        ''' A missing result element deserializes as False, the same as an explicit False.
        ''' </summary>
        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=0)> _
        Public InsertRowIntoTableResult As Boolean

        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=1)> _
        Public sError As String

        Public Sub New()
        End Sub

        Public Sub New(ByVal MyAuthHeader As Global.TurboDocWebSite.TurboDocService.MyAuthHeader, ByVal InsertRowIntoTableResult As Boolean, ByVal sError As String)
            Me.MyAuthHeader = MyAuthHeader
            Me.InsertRowIntoTableResult = InsertRowIntoTableResult
            Me.sError = sError
        End Sub

    End Class

    ''' <summary>
    ''' Request for UpdateRowIntoTable. It matches the insert request except that sWhere sits at
    ''' Order 4, pushing sError from Order 4 to Order 5.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    <System.ServiceModel.MessageContract(WrapperName:="UpdateRowIntoTable", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=True)> _
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)> _
    <System.CodeDom.Compiler.GeneratedCode("System.ServiceModel", "4.0.0.0")> _
    Public Class UpdateRowIntoTableRequest

        <System.ServiceModel.MessageHeader(Namespace:="http://microsoft.com/webservices/")> _
        Public MyAuthHeader As Global.TurboDocWebSite.TurboDocService.MyAuthHeader

        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=0)> _
        Public sDatabase As String

        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=1)> _
        Public sTable As String

        ''' <summary>
        ''' sFieldName and oFieldValue serialize here exactly as in the insert request, including
        ''' the rule that every Object value needs a type the serializer can write.
        ''' </summary>
        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=2)> _
        Public sFieldName() As String

        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=3)> _
        Public oFieldValue() As Object

        ''' <summary>
        ''' sWhere is a single string sent as given. Nothing here combines it with the field arrays
        ''' or checks it.
        ''' </summary>
        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=4)> _
        Public sWhere As String

        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=5)> _
        Public sError As String

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Positional arguments are header, sDatabase, sTable, sFieldName, oFieldValue, sWhere and
        ''' sError. Because sWhere comes before sError, a call written for the insert request's
        ''' argument list will not match this one.
        ''' </summary>
        Public Sub New(ByVal MyAuthHeader As Global.TurboDocWebSite.TurboDocService.MyAuthHeader, ByVal sDatabase As String, ByVal sTable As String, ByVal sFieldName() As String, ByVal oFieldValue() As Object, ByVal sWhere As String, ByVal sError As String)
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
    ''' Response for UpdateRowIntoTable, with the same Boolean-plus-sError body as the insert
    ''' response.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCode("System.ServiceModel", "4.0.0.0")> _
    <System.ServiceModel.MessageContract(WrapperName:="UpdateRowIntoTableResponse", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=True)> _
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)> _
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Class UpdateRowIntoTableResponse

        <System.ServiceModel.MessageHeader(Namespace:="http://microsoft.com/webservices/")> _
        Public MyAuthHeader As Global.TurboDocWebSite.TurboDocService.MyAuthHeader

        ''' <summary>
        ''' A missing result element deserializes as False.
        ''' </summary>
        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=0)> _
        Public UpdateRowIntoTableResult As Boolean

        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=1)> _
        Public sError As String

        Public Sub New()
        End Sub

        Public Sub New(ByVal MyAuthHeader As Global.TurboDocWebSite.TurboDocService.MyAuthHeader, ByVal UpdateRowIntoTableResult As Boolean, ByVal sError As String)
            Me.MyAuthHeader = MyAuthHeader
            Me.UpdateRowIntoTableResult = UpdateRowIntoTableResult
            Me.sError = sError
        End Sub

    End Class

    ''' <summary>
    ''' Request for AddTableToDatabase. It carries sDatabase and a whole DataSet, which may hold
    ''' several tables, inside one body element at Order 1.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    <System.ServiceModel.MessageContract(WrapperName:="AddTableToDatabase", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=True)> _
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)> _
    <System.CodeDom.Compiler.GeneratedCode("System.ServiceModel", "4.0.0.0")> _
    Public Class AddTableToDatabaseRequest

        <System.ServiceModel.MessageHeader(Namespace:="http://microsoft.com/webservices/")> _
        Public MyAuthHeader As Global.TurboDocWebSite.TurboDocService.MyAuthHeader

        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=0)> _
        Public sDatabase As String

        ''' <summary>
        ''' DataSet implements IXmlSerializable and is written with its schema and data, so column
        ''' types travel with the rows. The DataSet is not returned in the response of this pair.
        ''' </summary>
        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=1)> _
        Public oDataSet As System.Data.DataSet

        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=2)> _
        Public sError As String

        Public Sub New()
        End Sub

        ''' <summary>
        ''' The DataSet is stored by reference, so the message and the caller share one object until
        ''' it is serialized.
        ''' </summary>
        Public Sub New(ByVal MyAuthHeader As Global.TurboDocWebSite.TurboDocService.MyAuthHeader, ByVal sDatabase As String, ByVal oDataSet As System.Data.DataSet, ByVal sError As String)
            Me.MyAuthHeader = MyAuthHeader
            Me.sDatabase = sDatabase
            Me.oDataSet = oDataSet
            Me.sError = sError
        End Sub

    End Class

    ''' <summary>
    ''' Response for AddTableToDatabase, with only the result and sError.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)> _
    <System.ServiceModel.MessageContract(WrapperName:="AddTableToDatabaseResponse", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=True)> _
    <System.Diagnostics.DebuggerStepThrough()> _
    <System.CodeDom.Compiler.GeneratedCode("System.ServiceModel", "4.0.0.0")> _
    Public Class AddTableToDatabaseResponse

        <System.ServiceModel.MessageHeader(Namespace:="http://microsoft.com/webservices/")> _
        Public MyAuthHeader As Global.TurboDocWebSite.TurboDocService.MyAuthHeader

        ''' <summary>
        ''' False here can mean either an explicit False from the reply or a missing element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=0)> _
        Public AddTableToDatabaseResult As Boolean

        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=1)> _
        Public sError As String

        Public Sub New()
        End Sub

        Public Sub New(ByVal MyAuthHeader As Global.TurboDocWebSite.TurboDocService.MyAuthHeader, ByVal AddTableToDatabaseResult As Boolean, ByVal sError As String)
            Me.MyAuthHeader = MyAuthHeader
            Me.AddTableToDatabaseResult = AddTableToDatabaseResult
            Me.sError = sError
        End Sub

    End Class

    ''' <summary>
    ''' Request for AddTableToDatabaseFromLists. Its body layout matches AddTableToDatabaseRequest
    ''' member for member, so the wrapper element name is the only thing in the XML that tells the
    ''' two operations apart.
    ''' </summary>
    <System.ServiceModel.MessageContract(WrapperName:="AddTableToDatabaseFromLists", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=True)> _
    <System.Diagnostics.DebuggerStepThrough()> _
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)> _
    <System.CodeDom.Compiler.GeneratedCode("System.ServiceModel", "4.0.0.0")> _
    Public Class AddTableToDatabaseFromListsRequest

        <System.ServiceModel.MessageHeader(Namespace:="http://microsoft.com/webservices/")> _
        Public MyAuthHeader As Global.TurboDocWebSite.TurboDocService.MyAuthHeader

        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=0)> _
        Public sDatabase As String

        ''' <summary>
        ''' Same DataSet slot at Order 1 as the other add-table request, serialized with schema and
        ''' data.
        ''' </summary>
        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=1)> _
        Public oDataSet As System.Data.DataSet

        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=2)> _
        Public sError As String

        Public Sub New()
        End Sub

        Public Sub New(ByVal MyAuthHeader As Global.TurboDocWebSite.TurboDocService.MyAuthHeader, ByVal sDatabase As String, ByVal oDataSet As System.Data.DataSet, ByVal sError As String)
            Me.MyAuthHeader = MyAuthHeader
            Me.sDatabase = sDatabase
            Me.oDataSet = oDataSet
            Me.sError = sError
        End Sub

    End Class

    ''' <summary>
    ''' Response for AddTableToDatabaseFromLists, carrying the result and sError.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)> _
    <System.Diagnostics.DebuggerStepThrough()> _
    <System.ServiceModel.MessageContract(WrapperName:="AddTableToDatabaseFromListsResponse", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=True)> _
    <System.CodeDom.Compiler.GeneratedCode("System.ServiceModel", "4.0.0.0")> _
    Public Class AddTableToDatabaseFromListsResponse

        <System.ServiceModel.MessageHeader(Namespace:="http://microsoft.com/webservices/")> _
        Public MyAuthHeader As Global.TurboDocWebSite.TurboDocService.MyAuthHeader

        ''' <summary>
        ''' A missing element leaves this at False.
        ''' </summary>
        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=0)> _
        Public AddTableToDatabaseFromListsResult As Boolean

        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=1)> _
        Public sError As String

        Public Sub New()
        End Sub

        Public Sub New(ByVal MyAuthHeader As Global.TurboDocWebSite.TurboDocService.MyAuthHeader, ByVal AddTableToDatabaseFromListsResult As Boolean, ByVal sError As String)
            Me.MyAuthHeader = MyAuthHeader
            Me.AddTableToDatabaseFromListsResult = AddTableToDatabaseFromListsResult
            Me.sError = sError
        End Sub

    End Class

    ''' <summary>
    ''' Request for SyncDataList. It places the Integer iIDList at Order 1, between sDatabase and
    ''' the DataSet.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)> _
    <System.ServiceModel.MessageContract(WrapperName:="SyncDataList", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=True)> _
    <System.Diagnostics.DebuggerStepThrough()> _
    <System.CodeDom.Compiler.GeneratedCode("System.ServiceModel", "4.0.0.0")> _
    Public Class SyncDataListRequest

        <System.ServiceModel.MessageHeader(Namespace:="http://microsoft.com/webservices/")> _
        Public MyAuthHeader As Global.TurboDocWebSite.TurboDocService.MyAuthHeader

        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=0)> _
        Public sDatabase As String

        ''' <summary>
        ''' iIDList is a value type, so an absent element deserializes as 0 rather than Nothing.
        ''' </summary>
        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=1)> _
        Public iIDList As Integer

        ''' <summary>
        ''' This DataSet goes out with the request, and a DataSet also comes back in the response
        ''' under the same name.
        ''' </summary>
        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=2)> _
        Public oDataSet As System.Data.DataSet

        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=3)> _
        Public sError As String

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Positional arguments are header, sDatabase, iIDList, oDataSet and sError, in body Order.
        ''' </summary>
        Public Sub New(ByVal MyAuthHeader As Global.TurboDocWebSite.TurboDocService.MyAuthHeader, ByVal sDatabase As String, ByVal iIDList As Integer, ByVal oDataSet As System.Data.DataSet, ByVal sError As String)
            Me.MyAuthHeader = MyAuthHeader
            Me.sDatabase = sDatabase
            Me.iIDList = iIDList
            Me.oDataSet = oDataSet
            Me.sError = sError
        End Sub

    End Class

    ''' <summary>
    ''' Response for SyncDataList. With ExecuteSqlDataTable and ExportSqlDataSetToFile, it is one of
    ''' three pairs in which a data member appears on both request and response.
    ''' </summary>
    <System.ServiceModel.MessageContract(WrapperName:="SyncDataListResponse", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=True)> _
    <System.Diagnostics.DebuggerStepThrough()> _
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)> _
    <System.CodeDom.Compiler.GeneratedCode("System.ServiceModel", "4.0.0.0")> _
    Public Class SyncDataListResponse

        <System.ServiceModel.MessageHeader(Namespace:="http://microsoft.com/webservices/")> _
        Public MyAuthHeader As Global.TurboDocWebSite.TurboDocService.MyAuthHeader

        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=0)> _
        Public SyncDataListResult As Boolean

        ''' <summary>
        ''' The returned DataSet is rebuilt from the reply XML as a separate object from the one
        ''' sent, so the caller must read it from this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=1)> _
        Public oDataSet As System.Data.DataSet

        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=2)> _
        Public sError As String

        Public Sub New()
        End Sub

        Public Sub New(ByVal MyAuthHeader As Global.TurboDocWebSite.TurboDocService.MyAuthHeader, ByVal SyncDataListResult As Boolean, ByVal oDataSet As System.Data.DataSet, ByVal sError As String)
            Me.MyAuthHeader = MyAuthHeader
            Me.SyncDataListResult = SyncDataListResult
            Me.oDataSet = oDataSet
            Me.sError = sError
        End Sub

    End Class

    ''' <summary>
    ''' Request for CheckDatabase. Its body holds just sDatabase at Order 0 and sError at Order 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCode("System.ServiceModel", "4.0.0.0")> _
    <System.Diagnostics.DebuggerStepThrough()> _
    <System.ServiceModel.MessageContract(WrapperName:="CheckDatabase", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=True)> _
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Public Class CheckDatabaseRequest

        <System.ServiceModel.MessageHeader(Namespace:="http://microsoft.com/webservices/")> _
        Public MyAuthHeader As Global.TurboDocWebSite.TurboDocService.MyAuthHeader

        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=0)> _
        Public sDatabase As String

        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=1)> _
        Public sError As String

        Public Sub New()
        End Sub

        Public Sub New(ByVal MyAuthHeader As Global.TurboDocWebSite.TurboDocService.MyAuthHeader, ByVal sDatabase As String, ByVal sError As String)
            Me.MyAuthHeader = MyAuthHeader
            Me.sDatabase = sDatabase
            Me.sError = sError
        End Sub

    End Class

    ''' <summary>
    ''' Response for CheckDatabase. The result is a Boolean and defaults to False if the element is
    ''' missing.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    <System.ServiceModel.MessageContract(WrapperName:="CheckDatabaseResponse", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=True)> _
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)> _
    <System.CodeDom.Compiler.GeneratedCode("System.ServiceModel", "4.0.0.0")> _
    Public Class CheckDatabaseResponse

        <System.ServiceModel.MessageHeader(Namespace:="http://microsoft.com/webservices/")> _
        Public MyAuthHeader As Global.TurboDocWebSite.TurboDocService.MyAuthHeader

        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=0)> _
        Public CheckDatabaseResult As Boolean

        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=1)> _
        Public sError As String

        Public Sub New()
        End Sub

        Public Sub New(ByVal MyAuthHeader As Global.TurboDocWebSite.TurboDocService.MyAuthHeader, ByVal CheckDatabaseResult As Boolean, ByVal sError As String)
            Me.MyAuthHeader = MyAuthHeader
            Me.CheckDatabaseResult = CheckDatabaseResult
            Me.sError = sError
        End Sub

    End Class

    ''' <summary>
    ''' Request for ExportSqlDataSetToFile. It sends sDatabase, sSqlQuery and a byte array oFileSql
    ''' at Order 2.
    ''' </summary>
    <System.ServiceModel.MessageContract(WrapperName:="ExportSqlDataSetToFile", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=True)> _
    <System.Diagnostics.DebuggerStepThrough()> _
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)> _
    <System.CodeDom.Compiler.GeneratedCode("System.ServiceModel", "4.0.0.0")> _
    Public Class ExportSqlDataSetToFileRequest

        <System.ServiceModel.MessageHeader(Namespace:="http://microsoft.com/webservices/")> _
        Public MyAuthHeader As Global.TurboDocWebSite.TurboDocService.MyAuthHeader

        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=0)> _
        Public sDatabase As String

        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=1)> _
        Public sSqlQuery As String

        ''' <summary>
        ''' When the XmlSerializer handles this message, the XmlElement attribute makes it write the
        ''' bytes as base64 text. Every 3 bytes become 4 characters, so 10 bytes become 4 groups, or
        ''' 16 characters with padding. The payload therefore grows by about a third on the wire.
        ''' </summary>
        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=2)> _
        <System.Xml.Serialization.XmlElement(DataType:="base64Binary")> _
        Public oFileSql() As Byte

        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=3)> _
        Public sError As String

        Public Sub New()
        End Sub

        ''' <summary>
        ''' The byte array is stored by reference, not copied, so changes the caller makes to it
        ''' before sending appear in the message.
        ''' </summary>
        Public Sub New(ByVal MyAuthHeader As Global.TurboDocWebSite.TurboDocService.MyAuthHeader, ByVal sDatabase As String, ByVal sSqlQuery As String, ByVal oFileSql() As Byte, ByVal sError As String)
            Me.MyAuthHeader = MyAuthHeader
            Me.sDatabase = sDatabase
            Me.sSqlQuery = sSqlQuery
            Me.oFileSql = oFileSql
            Me.sError = sError
        End Sub

    End Class

    ''' <summary>
    ''' Response for ExportSqlDataSetToFile. It has the Boolean result at Order 0, the oFileSql
    ''' bytes at Order 1 and sError at Order 2.
    ''' </summary>
    <System.ServiceModel.MessageContract(WrapperName:="ExportSqlDataSetToFileResponse", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=True)> _
    <System.CodeDom.Compiler.GeneratedCode("System.ServiceModel", "4.0.0.0")> _
    <System.Diagnostics.DebuggerStepThrough()> _
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Public Class ExportSqlDataSetToFileResponse

        <System.ServiceModel.MessageHeader(Namespace:="http://microsoft.com/webservices/")> _
        Public MyAuthHeader As Global.TurboDocWebSite.TurboDocService.MyAuthHeader

        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=0)> _
        Public ExportSqlDataSetToFileResult As Boolean

        ''' <summary>
        ''' The attributes here are listed in the reverse of the request's order. Attribute order
        ''' has no effect, so oFileSql is still base64 text at body Order 1.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(DataType:="base64Binary")> _
        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=1)> _
        Public oFileSql() As Byte

        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=2)> _
        Public sError As String

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Arguments are header, result, bytes and sError, matching the body Order.
        ''' </summary>
        Public Sub New(ByVal MyAuthHeader As Global.TurboDocWebSite.TurboDocService.MyAuthHeader, ByVal ExportSqlDataSetToFileResult As Boolean, ByVal oFileSql() As Byte, ByVal sError As String)
            Me.MyAuthHeader = MyAuthHeader
            Me.ExportSqlDataSetToFileResult = ExportSqlDataSetToFileResult
            Me.oFileSql = oFileSql
            Me.sError = sError
        End Sub

    End Class

    ''' <summary>
    ''' Request for TestService. It is the smallest shape in this file: the header plus sError,
    ''' which here takes Order 0.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    <System.ServiceModel.MessageContract(WrapperName:="TestService", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=True)> _
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)> _
    <System.CodeDom.Compiler.GeneratedCode("System.ServiceModel", "4.0.0.0")> _
    Public Class TestServiceRequest

        <System.ServiceModel.MessageHeader(Namespace:="http://microsoft.com/webservices/")> _
        Public MyAuthHeader As Global.TurboDocWebSite.TurboDocService.MyAuthHeader

        ''' <summary>
        ''' With no other body members, sError is the whole body of this wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=0)> _
        Public sError As String

        Public Sub New()
        End Sub

        Public Sub New(ByVal MyAuthHeader As Global.TurboDocWebSite.TurboDocService.MyAuthHeader, ByVal sError As String)
            Me.MyAuthHeader = MyAuthHeader
            Me.sError = sError
        End Sub

    End Class

    ''' <summary>
    ''' Response for TestService. It has a Boolean result at Order 0 and sError at Order 1.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)> _
    <System.Diagnostics.DebuggerStepThrough()> _
    <System.ServiceModel.MessageContract(WrapperName:="TestServiceResponse", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=True)> _
    <System.CodeDom.Compiler.GeneratedCode("System.ServiceModel", "4.0.0.0")> _
    Public Class TestServiceResponse

        <System.ServiceModel.MessageHeader(Namespace:="http://microsoft.com/webservices/")> _
        Public MyAuthHeader As Global.TurboDocWebSite.TurboDocService.MyAuthHeader

        ''' <summary>
        ''' A reply without this element yields False.
        ''' </summary>
        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=0)> _
        Public TestServiceResult As Boolean

        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=1)> _
        Public sError As String

        Public Sub New()
        End Sub

        Public Sub New(ByVal MyAuthHeader As Global.TurboDocWebSite.TurboDocService.MyAuthHeader, ByVal TestServiceResult As Boolean, ByVal sError As String)
            Me.MyAuthHeader = MyAuthHeader
            Me.TestServiceResult = TestServiceResult
            Me.sError = sError
        End Sub

    End Class

    ''' <summary>
    ''' Request for GetVersionService. Its body layout matches TestServiceRequest, so only the
    ''' wrapper name distinguishes the two operations in the XML.
    ''' </summary>
    <System.ServiceModel.MessageContract(WrapperName:="GetVersionService", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=True)> _
    <System.CodeDom.Compiler.GeneratedCode("System.ServiceModel", "4.0.0.0")> _
    <System.Diagnostics.DebuggerStepThrough()> _
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Public Class GetVersionServiceRequest

        <System.ServiceModel.MessageHeader(Namespace:="http://microsoft.com/webservices/")> _
        Public MyAuthHeader As Global.TurboDocWebSite.TurboDocService.MyAuthHeader

        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=0)> _
        Public sError As String

        Public Sub New()
        End Sub

        Public Sub New(ByVal MyAuthHeader As Global.TurboDocWebSite.TurboDocService.MyAuthHeader, ByVal sError As String)
            Me.MyAuthHeader = MyAuthHeader
            Me.sError = sError
        End Sub

    End Class

    ''' <summary>
    ''' Response for GetVersionService. Its result is a String, the one non-Boolean result in this
    ''' file.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    <System.ServiceModel.MessageContract(WrapperName:="GetVersionServiceResponse", WrapperNamespace:="http://microsoft.com/webservices/", IsWrapped:=True)> _
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)> _
    <System.CodeDom.Compiler.GeneratedCode("System.ServiceModel", "4.0.0.0")> _
    Public Class GetVersionServiceResponse

        <System.ServiceModel.MessageHeader(Namespace:="http://microsoft.com/webservices/")> _
        Public MyAuthHeader As Global.TurboDocWebSite.TurboDocService.MyAuthHeader

        ''' <summary>
        ''' Being a reference type, this result is Nothing when the reply omits the element, unlike
        ''' the Boolean results, which fall back to False.
        ''' </summary>
        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=0)> _
        Public GetVersionServiceResult As String

        <System.ServiceModel.MessageBodyMember(Namespace:="http://microsoft.com/webservices/", Order:=1)> _
        Public sError As String

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Arguments are header, the String result and sError.
        ''' </summary>
        Public Sub New(ByVal MyAuthHeader As Global.TurboDocWebSite.TurboDocService.MyAuthHeader, ByVal GetVersionServiceResult As String, ByVal sError As String)
            Me.MyAuthHeader = MyAuthHeader
            Me.GetVersionServiceResult = GetVersionServiceResult
            Me.sError = sError
        End Sub

    End Class

End Namespace
