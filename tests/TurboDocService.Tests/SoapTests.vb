Imports System.Xml.Linq
Imports Xunit

''' <summary>
''' The service as the clients reach it: SOAP calls to the running host (host/webhost.sh, on a database made by
''' create-db.sh), at $TURBODOC_URL (default http://127.0.0.1:8088). These calls only read.
''' </summary>
Public Class SoapTests
    ''' <summary>
    ''' Namespace of the method element sent and of every element looked up in the reply; a name not
    ''' qualified with it finds nothing.
    ''' </summary>
    Private Shared ReadOnly NS As XNamespace = "http://microsoft.com/webservices/"
    ''' <summary>
    ''' SOAP header template: String.Format puts the password at {0}, while the user name is fixed
    ''' in the template.
    ''' </summary>
    Private Const HEADER As String = "<MyAuthHeader xmlns=""http://microsoft.com/webservices/""><Username>turbodoc</Username><Password>{0}</Password></MyAuthHeader>"

    ''' <summary>
    ''' Wraps sBody in a SOAP 1.1 envelope, with sHeader inside soap:Header, posts it as UTF-8 XML,
    ''' and returns the reply's one &lt;sMethod&gt;Response element. Single throws when the reply
    ''' has none or several of them.
    ''' </summary>
    Private Shared Function Soap(ByVal sMethod As String, ByVal sBody As String, Optional ByVal sHeader As String = "") As XElement
        Dim sUrl As String = If(Environment.GetEnvironmentVariable("TURBODOC_URL"), "http://127.0.0.1:8088") & "/TurboDocService/Service.asmx"
        Using oClient As New Net.WebClient()
            oClient.Encoding = Text.Encoding.UTF8
            oClient.Headers("Content-Type") = "text/xml; charset=utf-8"
            ' The SOAPAction header is sent in quotes, as the namespace followed by the method
            ' name.
            oClient.Headers("SOAPAction") = """http://microsoft.com/webservices/" & sMethod & """"
            Dim sReply As String = oClient.UploadString(sUrl, "<?xml version=""1.0"" encoding=""utf-8""?><soap:Envelope xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/"">" &
                "<soap:Header>" & sHeader & "</soap:Header><soap:Body><" & sMethod & " xmlns=""http://microsoft.com/webservices/"">" & sBody &
                "</" & sMethod & "></soap:Body></soap:Envelope>")
            Return XDocument.Parse(sReply).Descendants(NS + (sMethod & "Response")).Single()
        End Using
    End Function

    <Fact>
    Public Sub MyAuthHeaderIsReadFromTheSoapCall()
        ' The right password makes TestServiceResult "true". A wrong one makes it "false" and
        ' fills the sError out element with the message.
        Dim oReply As XElement = Soap("TestService", "", String.Format(HEADER, "turbodoc"))
        Assert.Equal("true", oReply.Element(NS + "TestServiceResult").Value)
        oReply = Soap("TestService", "", String.Format(HEADER, "sbagliata"))
        Assert.Equal("false", oReply.Element(NS + "TestServiceResult").Value)
        Assert.Equal("Autenticazione fallita", oReply.Element(NS + "sError").Value)
    End Sub

    <Fact>
    Public Sub KeyCheckedMethodAnswersTheClientsKey()
        ' GetListaSoc gets no SOAP header: the key and the user travel as body parameters.
        Dim oReply As XElement = Soap("GetListaSoc", "<AuthenticationKey>WFLOWTDOC</AuthenticationKey><Utente>admin</Utente>")
        Assert.Equal("DEMO  Società Demo", oReply.Element(NS + "GetListaSocResult").Value)
        ' HelloWorld is sent with neither header nor key, and the text of the whole response
        ' element is compared.
        Assert.Equal("Hello World", Soap("HelloWorld", "").Value)
    End Sub

    <Fact>
    Public Sub ExportSqlDataSetToFileSendsAnExcelWorkbook()
        ' The query runs on DEMOTDOC. The workbook comes back base64-encoded in the oFileSql out
        ' element, beside the boolean result.
        Dim oReply As XElement = Soap("ExportSqlDataSetToFile", "<sDatabase>DEMOTDOC</sDatabase><sSqlQuery>SELECT CodFor, Denom FROM Fornito ORDER BY CodFor</sSqlQuery>", String.Format(HEADER, "turbodoc"))
        Assert.Equal("true", oReply.Element(NS + "ExportSqlDataSetToFileResult").Value)
        ' HSSFWorkbook reads the binary .xls format, so this fails unless the service sends that
        ' format.
        Dim oBook As New NPOI.HSSF.UserModel.HSSFWorkbook(New IO.MemoryStream(Convert.FromBase64String(oReply.Element(NS + "oFileSql").Value)))
        Dim oSheet = oBook.GetSheetAt(0)
        ' The layout is checked row by row: the title on row 1, the column names on row 3 in a
        ' bold font, and a data row's Denom on row 5.
        Assert.Equal("TurboDoc", oSheet.GetRow(1).GetCell(0).StringCellValue)
        Assert.Equal({"CodFor", "Denom"}, {oSheet.GetRow(3).GetCell(0).StringCellValue, oSheet.GetRow(3).GetCell(1).StringCellValue})
        Assert.Equal("Tipografia Bianchi S.p.A.", oSheet.GetRow(5).GetCell(1).StringCellValue)
        Assert.True(oSheet.GetRow(3).GetCell(0).CellStyle.GetFont(oBook).IsBold)
    End Sub
End Class
