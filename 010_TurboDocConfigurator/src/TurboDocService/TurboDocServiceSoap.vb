' Declares the client-side contract for a SOAP web service that lists companies, reads document
' structures, lists, suppliers and customers, inserts documents, and runs SQL queries, table
' changes and exports on the remote side. A WCF channel or proxy built on this interface turns
' each call into a SOAP message whose action is that operation's Action value. The operations with
' plain parameters report failures through a ByRef error string. The later operations pass their
' arguments and results inside request and response message classes. The authentication key
' travels as an argument on each call that takes one, so no login state is held by this contract.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.ServiceModel
Imports System.Xml.Serialization


Namespace TurboDocService
    
    ''' <summary>
    ''' The ConfigurationName must match the contract named by an endpoint in the application
    ''' configuration, or that endpoint cannot be bound to this interface. The Namespace value sets
    ''' the XML namespace of every message.
    ''' </summary>
    <System.ServiceModel.ServiceContractAttribute(Namespace:="http://microsoft.com/webservices/", ConfigurationName:="TurboDocService.TurboDocServiceSoap"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Interface TurboDocServiceSoap
        
        ''' <summary>
        ''' ReplyAction "*" lets the channel accept a reply with any action. XmlSerializerFormat
        ''' makes XmlSerializer shape the messages, and SupportFaults lets SOAP faults from the
        ''' service reach the caller as FaultException. Because sError is ByRef, it is sent with the
        ''' request, and its value from the reply is written back into the caller's variable, so
        ''' callers should check it as well as the returned array.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://microsoft.com/webservices/GetListaSoc", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetListaSoc(ByVal AuthenticationKey As String, ByVal Utente As String, ByRef sError As String) As String()
        
        ''' <summary>
        ''' Returns a DataSet, which XmlSerializer carries together with its schema. The caller
        ''' reads sError to learn whether the set is usable, since a failure may still come back as
        ''' a normal reply.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://microsoft.com/webservices/GetStrutturaDocumento", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetStrutturaDocumento(ByVal AuthenticationKey As String, ByVal Societa As String, ByVal TipoDocumento As String, ByRef sError As String) As System.Data.DataSet
        
        ''' <summary>
        ''' Arguments and results travel in InserisciDocRequest and InserisciDocResponse. The caller
        ''' fills a request object and reads any outputs from the response object rather than from
        ''' ByRef parameters.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://microsoft.com/webservices/InserisciDoc", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function InserisciDoc(ByVal request As TurboDocConfigurator.TurboDocService.InserisciDocRequest) As TurboDocConfigurator.TurboDocService.InserisciDocResponse
        
        ''' <summary>
        ''' IDLista is an Integer, so it is sent as a numeric element rather than as text, unlike
        ''' the string identifiers of the other lookups.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://microsoft.com/webservices/GetItemList", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetItemList(ByVal AuthenticationKey As String, ByVal Societa As String, ByVal IDLista As Integer, ByRef sError As String) As System.Data.DataSet
        
        ''' <summary>
        ''' Shares its shape with GetClienti: key, company and a ByRef error string in, a DataSet
        ''' out.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://microsoft.com/webservices/GetFornitori", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetFornitori(ByVal AuthenticationKey As String, ByVal Societa As String, ByRef sError As String) As System.Data.DataSet
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://microsoft.com/webservices/GetClienti", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetClienti(ByVal AuthenticationKey As String, ByVal Societa As String, ByRef sError As String) As System.Data.DataSet
        
        ''' <summary>
        ''' Database and sSqlQuery are passed as plain strings, so the query text sent is exactly
        ''' what the caller builds, and errors come back in sError.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://microsoft.com/webservices/ExecuteSqlQuery", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function ExecuteSqlQuery(ByVal AuthenticationKey As String, ByVal Database As String, ByVal sSqlQuery As String, ByRef sError As String) As System.Data.DataSet
        
        ''' <summary>
        ''' Takes no arguments and has no error string, so it can serve as a simple reachability
        ''' check of the endpoint.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://microsoft.com/webservices/HelloWorld", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function HelloWorld() As String
        
        ''' <summary>
        ''' ServiceKnownType for Object() lets XmlSerializer handle object arrays where request or
        ''' response members are typed Object. The same registration appears on every operation from
        ''' here to the end.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://microsoft.com/webservices/ExecuteSqlDataSet", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Object()))>  _
        Function ExecuteSqlDataSet(ByVal request As TurboDocConfigurator.TurboDocService.ExecuteSqlDataSetRequest) As TurboDocConfigurator.TurboDocService.ExecuteSqlDataSetResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://microsoft.com/webservices/ExecuteSqlDataTable", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Object()))>  _
        Function ExecuteSqlDataTable(ByVal request As TurboDocConfigurator.TurboDocService.ExecuteSqlDataTableRequest) As TurboDocConfigurator.TurboDocService.ExecuteSqlDataTableResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://microsoft.com/webservices/ExecuteSql", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Object()))>  _
        Function ExecuteSql(ByVal request As TurboDocConfigurator.TurboDocService.ExecuteSqlRequest) As TurboDocConfigurator.TurboDocService.ExecuteSqlResponse
        
        ''' <summary>
        ''' Like the neighbouring operations, its row data and any result are carried by
        ''' InsertRowIntoTableRequest and InsertRowIntoTableResponse, not by direct parameters.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://microsoft.com/webservices/InsertRowIntoTable", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Object()))>  _
        Function InsertRowIntoTable(ByVal request As TurboDocConfigurator.TurboDocService.InsertRowIntoTableRequest) As TurboDocConfigurator.TurboDocService.InsertRowIntoTableResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://microsoft.com/webservices/AddTableToDatabase", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Object()))>  _
        Function AddTableToDatabase(ByVal request As TurboDocConfigurator.TurboDocService.AddTableToDatabaseRequest) As TurboDocConfigurator.TurboDocService.AddTableToDatabaseResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://microsoft.com/webservices/SyncDataList", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Object()))>  _
        Function SyncDataList(ByVal request As TurboDocConfigurator.TurboDocService.SyncDataListRequest) As TurboDocConfigurator.TurboDocService.SyncDataListResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://microsoft.com/webservices/CheckDatabase", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Object()))>  _
        Function CheckDatabase(ByVal request As TurboDocConfigurator.TurboDocService.CheckDatabaseRequest) As TurboDocConfigurator.TurboDocService.CheckDatabaseResponse
        
        ''' <summary>
        ''' The export is requested through ExportSqlDataSetToFileRequest, and its outcome is read
        ''' from ExportSqlDataSetToFileResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://microsoft.com/webservices/ExportSqlDataSetToFile", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Object()))>  _
        Function ExportSqlDataSetToFile(ByVal request As TurboDocConfigurator.TurboDocService.ExportSqlDataSetToFileRequest) As TurboDocConfigurator.TurboDocService.ExportSqlDataSetToFileResponse
        
        ''' <summary>
        ''' Follows the wrapped request and response pattern, unlike HelloWorld, so a call must
        ''' build a TestServiceRequest even for a connectivity test.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://microsoft.com/webservices/TestService", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Object()))>  _
        Function TestService(ByVal request As TurboDocConfigurator.TurboDocService.TestServiceRequest) As TurboDocConfigurator.TurboDocService.TestServiceResponse
        
    End Interface
    
End Namespace
