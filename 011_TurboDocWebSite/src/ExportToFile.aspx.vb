Imports System
Imports System.Data
Imports System.Web
Imports System.text
Imports Microsoft.VisualBasic
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports ModGeneral


Public Class ExportToFile
    Inherits System.Web.UI.Page
    Dim IWCL As New GenClass

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not IWCL.CheckSession Then
            Response.Redirect("SessionEnded.htm")
            Response.End()
            Exit Sub
        End If
        ' The export starts on every load that passes the session check; there is no postback
        ' handling.
        ExportGridToCSV()
    End Sub

    ''' <summary>
    ''' Rebuilds the last search from session values, runs it through RicercaToFile and streams the
    ''' result as CSV.
    ''' </summary>
    Private Sub ExportGridToCSV()
        Dim Msg As String = Nothing, sb As Byte()
        Dim NomeFile As String
        Dim ProvCollEmlGrp As New Collection
        Dim Actx As Integer
        Dim NomeAPP, stringapp As String
        Dim sProvenienza As String
        Dim ds As DataSet
        Dim dataTable As DataTable
        Dim fileName As String
        Dim sStatoDoc As String
        Dim DataInibizione As String
        Try
            ReDim sb(-1)
            fileName = "RicercaTuboDoc"
            NomeAPP = ""
            sStatoDoc = ""
            ds = Nothing
            dataTable = Nothing
            ' Runs only with both saved search parameters and StrutColl present; otherwise nothing
            ' is written and only ExportGrd is reset.
            If IWCL.objSession.ParamRic <> "" And IWCL.objSession.StrutColl Is Nothing = False Then
                stringapp = IWCL.objSession.ParamRic
                ' ParamRic fields are separated by "|#|". ReDim Preserve to index 4 makes exactly
                ' five slots, cutting longer input and padding shorter input with Nothing.
                Dim ArrApp() As String = Split(stringapp, "|#|", -1, CompareMethod.Text)
                ReDim Preserve ArrApp(4)


                NomeAPP = ArrApp(0)
                ' With five slots the loop covers only index 1, so "APP|#|S1|#|P|#|F|#|D" gives
                ' NomeAPP "APP", sStatoDoc "S1", sProvenienza "P", NomeFile "F" and DataInibizione
                ' "D".
                For Actx = 1 To ArrApp.Length - 4
                    sStatoDoc = IIf(sStatoDoc <> "", sStatoDoc & "|", "") & ArrApp(Actx)
                Next

                sProvenienza = ArrApp(ArrApp.Length - 3)

                NomeFile = ArrApp(ArrApp.Length - 2)
                DataInibizione = ArrApp(ArrApp.Length - 1)

                ProvCollEmlGrp = IWCL.objSession.StrutColl

                ' On failure, the value of stringapp after the call is raised as the error text
                ' and reaches the Catch.
                If Not IWCL.ObjClsTDoc.RicercaToFile(ProvCollEmlGrp, NomeAPP, sStatoDoc, sProvenienza, NomeFile,
                                                      DataInibizione, ds, stringapp, IWCL.objSession.OrderBy) Then
                    Err.Raise(1000, Description:=stringapp)
                End If

                ' Only the first table of the returned DataSet is exported.
                dataTable = ds.Tables(0)

                Dim S1 As String = ""

                ' "Ricerca" becomes the download name Ricerca.csv; a False result is rethrown with
                ' its message.
                If ExportToExcel(dataTable, "Ricerca", S1) = False Then

                    Throw New Exception(S1)
                End If

                Msg = "Esportazione terminata"
            End If
        Catch ex As Exception
            ' The message is HTML-encoded before it is written back to the browser.
            Response.Write(Server.HtmlEncode(ex.Message))
        Finally
            ' In Finally, so ExportGrd is cleared on success, on failure and when there were no
            ' parameters.
            IWCL.objSession.ExportGrd = False

        End Try
    End Sub

    ''' <summary>
    ''' Writes semicolon-separated text: a preamble with the site name, company and timestamp, a
    ''' blank line, a header row, then one line per data row.
    ''' </summary>
    Private Function ExportToExcel(dataTable As DataTable, fileName As String, ByRef sError As String) As Boolean
        Dim soc As Object = Nothing
        Dim lstSoc As Collection
        Try
            Response.Clear()

            lstSoc = IWCL.ObjClsTDoc.LstSocieta
            ' The company entry is keyed "K_" plus SocietaWeb; CodiceSoc and descrizione are read
            ' late-bound from that Object.
            soc = lstSoc.Item("K_" & IWCL.objSession.SocietaWeb)


            Response.Write(Environment.NewLine)
            Response.Write("TurboDocWeb")

            Response.Write(Environment.NewLine)
            Response.Write("Societa': " & soc.CodiceSoc & "-" & soc.descrizione)

            Response.Write(Environment.NewLine)
            Response.Write("Data: " & CStr(Now()))
            Response.Write(Environment.NewLine)
            Response.Write(Environment.NewLine)
            'headers.
            For Each column As DataColumn In dataTable.Columns
                ' Every value, including the last, is followed by ";", so each line ends with a
                ' separator.
                Response.Write(column.ColumnName + ";")
            Next

            Response.Write(Environment.NewLine)

            'rows
            For Each row As DataRow In dataTable.Rows
                For i As Integer = 0 To dataTable.Columns.Count - 1
                    Response.Write(row(i).ToString() + ";")
                Next
                Response.Write(Environment.NewLine)
            Next

            Response.ContentType = "text/csv"
            Response.AppendHeader("Content-Disposition", "attachment; filename=" & fileName & ".csv")
            Response.Flush()
            ' After the flush, SuppressContent stops the page's own markup from being added to the
            ' CSV.
            Response.SuppressContent = True
            Return True
        Catch ex As Exception
            ' Errors are returned through sError rather than thrown, and the caller turns them
            ' into an exception.
            sError = ex.Message.ToString
            Return False
        Finally
            lstSoc = Nothing
        End Try
    End Function
End Class
