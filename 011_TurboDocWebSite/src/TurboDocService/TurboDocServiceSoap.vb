' Declares the client-side SOAP contract for the TurboDocService web service, which the WCF
' channel machinery uses to build a proxy that sends each call as a SOAP message. Each operation
' is bound to a fixed Action URI under the service namespace, and every message body is serialized
' with XmlSerializer rather than the data contract serializer. Some operations take plain
' parameters and return an error text through a ByRef argument, while others wrap their inputs and
' outputs in request and response message objects.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.ServiceModel
Imports System.Xml.Serialization


Namespace TurboDocService
    
    ''' <summary>
    ''' ConfigurationName must equal the contract attribute of the client endpoint in configuration,
    ''' or the channel factory will not find the endpoint. The Namespace becomes the XML namespace
    ''' of every operation element on the wire.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(Namespace:="http://microsoft.com/webservices/", ConfigurationName:="TurboDocService.TurboDocServiceSoap")>  _
    Public Interface TurboDocServiceSoap
        
        ''' <summary>
        ''' The ByRef sError parameter travels as an out value in the SOAP reply, so its content
        ''' after the call is whatever the service wrote, not what the caller passed. ReplyAction
        ''' "*" lets the reply be accepted whatever its action header is.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://microsoft.com/webservices/GetListaSoc", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetListaSoc(ByVal AuthenticationKey As String, ByVal Utente As String, ByRef sError As String) As String()
        
        ''' <summary>
        ''' The returned DataSet is carried through XmlSerializer as inline schema plus data, so the
        ''' caller gets typed columns back without knowing the table layout beforehand.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://microsoft.com/webservices/GetStrutturaDocumento", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetStrutturaDocumento(ByVal AuthenticationKey As String, ByVal Societa As String, ByVal TipoDocumento As String, ByRef sError As String) As System.Data.DataSet
        
        ''' <summary>
        ''' Parameters travel inside the InserisciDocRequest object and results inside
        ''' InserisciDocResponse instead of as separate arguments, so adding a field changes those
        ''' message types and not this signature.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://microsoft.com/webservices/InserisciDoc", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function InserisciDoc(ByVal request As InserisciDocRequest) As InserisciDocResponse
        
        ''' <summary>
        ''' Uses the same request and response wrapping as InserisciDoc, but under its own Action,
        ''' so the service dispatches the two calls to different handlers.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://microsoft.com/webservices/InserisciDocTD", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function InserisciDocTD(ByVal request As InserisciDocTDRequest) As InserisciDocTDResponse
        
        ''' <summary>
        ''' IDLista is sent as an integer element together with the company code. As with the other
        ''' DataSet operations, sError carries the failure text back to the caller.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://microsoft.com/webservices/GetItemList", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetItemList(ByVal AuthenticationKey As String, ByVal Societa As String, ByVal IDLista As Integer, ByRef sError As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://microsoft.com/webservices/GetFornitori", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetFornitori(ByVal AuthenticationKey As String, ByVal Societa As String, ByRef sError As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://microsoft.com/webservices/GetClienti", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetClienti(ByVal AuthenticationKey As String, ByVal Societa As String, ByRef sError As String) As System.Data.DataSet
        
        ''' <summary>
        ''' The query text and database name are sent verbatim as strings. The service runs the
        ''' query and returns the result, or an error text in sError, as a DataSet.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://microsoft.com/webservices/ExecuteSqlQuery", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function ExecuteSqlQuery(ByVal AuthenticationKey As String, ByVal Database As String, ByVal sSqlQuery As String, ByRef sError As String) As System.Data.DataSet
        
        ''' <summary>
        ''' This is the only operation here with no parameters, so it can check that the endpoint
        ''' answers without any authentication key.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://microsoft.com/webservices/HelloWorld", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function HelloWorld() As String
        
        ''' <summary>
        ''' ServiceKnownType of Object() lets the serializer accept object arrays wherever a member
        ''' is declared as Object. Removing it breaks the serialization of such values in this
        ''' operation's messages.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://microsoft.com/webservices/ExecuteSqlDataSet", ReplyAction:="*"),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Object())),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function ExecuteSqlDataSet(ByVal request As ExecuteSqlDataSetRequest) As ExecuteSqlDataSetResponse
        
        ''' <summary>
        ''' Mirrors ExecuteSqlDataSet but has its own request and response types and Action, so its
        ''' result shape is set by ExecuteSqlDataTableResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://microsoft.com/webservices/ExecuteSqlDataTable", ReplyAction:="*"),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Object())),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function ExecuteSqlDataTable(ByVal request As ExecuteSqlDataTableRequest) As ExecuteSqlDataTableResponse
        
        ''' <summary>
        ''' From here to the end of the interface, every operation carries the same Object() known
        ''' type and the same message-object style, so their attributes should be changed together.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://microsoft.com/webservices/ExecuteSql", ReplyAction:="*"),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Object())),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function ExecuteSql(ByVal request As ExecuteSqlRequest) As ExecuteSqlResponse
        
        ''' <summary>
        ''' Row values that are typed as Object rely on the Object() known type above to cross the
        ''' wire.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://microsoft.com/webservices/InsertRowIntoTable", ReplyAction:="*"),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Object())),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function InsertRowIntoTable(ByVal request As InsertRowIntoTableRequest) As InsertRowIntoTableResponse
        
        ''' <summary>
        ''' The Action URI must match the service's handler exactly, because a renamed or misspelled
        ''' Action makes the service reject the call.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://microsoft.com/webservices/UpdateRowIntoTable", ReplyAction:="*"),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Object())),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function UpdateRowIntoTable(ByVal request As UpdateRowIntoTableRequest) As UpdateRowIntoTableResponse
        
        ''' <summary>
        ''' Both AddTableToDatabase variants share the known-type and fault settings, and differ
        ''' only in their message types and Action.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://microsoft.com/webservices/AddTableToDatabase", ReplyAction:="*"),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Object())),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function AddTableToDatabase(ByVal request As AddTableToDatabaseRequest) As AddTableToDatabaseResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://microsoft.com/webservices/AddTableToDatabaseFromLists", ReplyAction:="*"),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Object())),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function AddTableToDatabaseFromLists(ByVal request As AddTableToDatabaseFromListsRequest) As AddTableToDatabaseFromListsResponse
        
        ''' <summary>
        ''' SupportFaults True means SOAP faults from this call are read with XmlSerializer and
        ''' raised on the client as FaultException.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://microsoft.com/webservices/SyncDataList", ReplyAction:="*"),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Object())),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SyncDataList(ByVal request As SyncDataListRequest) As SyncDataListResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://microsoft.com/webservices/CheckDatabase", ReplyAction:="*"),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Object())),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function CheckDatabase(ByVal request As CheckDatabaseRequest) As CheckDatabaseResponse
        
        ''' <summary>
        ''' Like the other wrapped operations, it returns only what ExportSqlDataSetToFileResponse
        ''' carries. No ByRef error argument appears in this signature.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://microsoft.com/webservices/ExportSqlDataSetToFile", ReplyAction:="*"),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Object())),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function ExportSqlDataSetToFile(ByVal request As ExportSqlDataSetToFileRequest) As ExportSqlDataSetToFileResponse
        
        ''' <summary>
        ''' TestService and GetVersionService use message objects even for simple checks, so their
        ''' replies are read from the response wrappers and not from a direct return value.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://microsoft.com/webservices/TestService", ReplyAction:="*"),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Object())),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function TestService(ByVal request As TestServiceRequest) As TestServiceResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://microsoft.com/webservices/GetVersionService", ReplyAction:="*"),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Object())),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetVersionService(ByVal request As GetVersionServiceRequest) As GetVersionServiceResponse
        
        ''' <summary>
        ''' GetFileHash and GetFilesHash are separate operations with separate message types, so a
        ''' single-file request cannot be sent through the multi-file contract.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://microsoft.com/webservices/GetFileHash", ReplyAction:="*"),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Object())),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetFileHash(ByVal request As GetFileHashRequest) As GetFileHashResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://microsoft.com/webservices/GetFilesHash", ReplyAction:="*"),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Object())),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetFilesHash(ByVal request As GetFilesHashRequest) As GetFilesHashResponse
        
        ''' <summary>
        ''' GetDocumentiQualifica and SaveStoricoQualifica form a read and save pair on the service,
        ''' and each is dispatched by its own Action URI.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://microsoft.com/webservices/GetDocumentiQualifica", ReplyAction:="*"),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Object())),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetDocumentiQualifica(ByVal request As GetDocumentiQualificaRequest) As GetDocumentiQualificaResponse
        
        ''' <summary>
        ''' This is the last operation of the contract. A new operation needs the same three
        ''' attributes to serialize like the rest.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://microsoft.com/webservices/SaveStoricoQualifica", ReplyAction:="*"),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Object())),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SaveStoricoQualifica(ByVal request As SaveStoricoQualificaRequest) As SaveStoricoQualificaResponse
    End Interface
End Namespace
