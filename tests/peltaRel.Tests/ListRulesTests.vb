' The rules and error paths the list jobs rest on: errors reported by ShowList, preselection, filters
' on any column, the accounts list with the caller's WHERE, and the tables read from a query with joins.
Public Class ListRulesTests

    ''' <summary>
    ''' Asserts that ShowList ends in ErrorList, with no form action and no dialog callback, and
    ''' returns the list so its error fields can be checked.
    ''' </summary>
    Private Shared Function ShowError(ByVal oConfig As ConfigList.ClsConfigList, Optional ByVal oExec As DBConnection.ClsDBConnection = Nothing) As ListNet.ClsListNet
        Dim oList As New ListNet.ClsListNet
        Assert.Equal(ListNet.ClsListNet.DialogLisResult.ErrorList, ShowList(oList, oConfig, Nothing, Nothing, Nothing, oExec))
        Return oList
    End Function

    <Fact>
    Public Sub UnknownStandardList_IsReportedAsInvalidParameters()
        NewDatabase()
        ' No list 99 exists, which is reported as error 1000, invalid parameters.
        Dim oList = ShowError(NewConfig(ConfigList.ClsConfigList.TypeList.Standard, 99))
        Assert.Equal(1000, oList.ErrorNumber)
        Assert.Equal("Parametri Lista non validi.", oList.ErrorDescription)
    End Sub

    <Fact>
    Public Sub ExecuteConnectionThatFails_IsReported9999()
        NewDatabase()
        Dim oConfig = NewConfig(ConfigList.ClsConfigList.TypeList.RunTime)
        oConfig.ParamList.QuerySql = "SELECT Codice FROM LSTTMP2"
        ' An execute connection to a database that does not exist gives error 9999.
        Assert.Equal(9999, ShowError(oConfig, NewConnection("NONESISTE")).ErrorNumber)
    End Sub

    <Fact>
    Public Sub QueryThatFails_IsReported1003()
        NewDatabase()
        Dim oConfig = NewConfig(ConfigList.ClsConfigList.TypeList.RunTime)
        ' The query names a missing table, so running it fails with error 1003.
        oConfig.ParamList.QuerySql = "SELECT Nulla FROM TabellaCheNonCe"
        Dim oList = ShowError(oConfig)
        Assert.Equal(1003, oList.ErrorNumber)
        Assert.Equal("Attenzione si è verificato un errore nell'esecuzione della query della lista.", oList.ErrorDescription)
    End Sub

    <Fact>
    Public Sub ListTypeNotSet_IsReported1004()
        Dim oConfig = NewConfig(ConfigList.ClsConfigList.TypeList.Standard)
        ' ListType 0 is no list type at all, error 1004; no database is created since this check
        ' needs none.
        oConfig.ListType = 0
        Assert.Equal(1004, ShowError(oConfig).ErrorNumber)
    End Sub

    <Fact>
    Public Sub ComFace_PassesTheErrorOn()
        NewDatabase()
        Dim oCom As New ListCOM.ClsListCOM
        ' Through the COM class the same missing list 99 yields ErrorList and error 1000.
        Dim eResult = Drive(Function() oCom.ShowList(NewConfig(ConfigList.ClsConfigList.TypeList.Standard, 99), NewConnection(), NewConnection()), Nothing)
        Assert.Equal(ListCOM.ClsListCOM.DialogLisResult.ErrorList, eResult)
        Assert.Equal(1000, oCom.ErrorNumber)
    End Sub

    <Fact>
    Public Sub Preselection_WithTwoColumnsSelectsOnlyTheGivenRow()
        Dim oList As New ListNet.ClsListNet
        ' With two key columns a row is preselected only when both Nome and Numero match, so only
        ' Beta is checked.
        oList.ItemListSetting = New String(,) {{"Nome", "Numero"}, {"Beta", "20"}}
        Dim oConfig = NewViewData("Alfa", "Beta", "Gamma")
        oConfig.Multiscelta = True
        ShowList(oList, oConfig,
            Sub(frm)
                Dim g = Grid(frm)
                Assert.Equal({False, True, False}, Enumerable.Range(0, 3).Select(Function(i) CBool(g(i, "Sel"))).ToArray())
            End Sub, Nothing, New DBConnection.ClsDBConnection, New DBConnection.ClsDBConnection)
    End Sub

    <Fact>
    Public Sub Preselection_InSingleModeMovesToTheGivenRow()
        Dim oList As New ListNet.ClsListNet
        ' Without Multiscelta the preselection moves the current row to Gamma, at index 2.
        oList.ItemListSetting = New String(,) {{"Nome"}, {"Gamma"}}
        ShowList(oList, NewViewData("Alfa", "Beta", "Gamma"),
            Sub(frm) Assert.Equal(2, Grid(frm).Row), Nothing, New DBConnection.ClsDBConnection, New DBConnection.ClsDBConnection)
    End Sub

    <Fact>
    Public Sub Filter_OnANumericColumnAndOnANameWithSpaces()
        ShowList(New ListNet.ClsListNet, NewViewData("Alfa", "Beta", "Gamma"),
            Sub(frm)
                Dim g = Grid(frm)
                PressKey(frm, Keys.Control Or Keys.F)
                ' A filter on the numeric column Numero matches the value 20, leaving only Beta.
                g.Columns("Numero").FilterText = "20"
                Assert.Equal({"Beta"}, ColumnValues(g, "Nome"))
                g.Columns("Numero").FilterText = ""
                ' Clearing the first filter first; the column name with a space still filters, and
                ' "rs g" leaves only Gamma.
                g.Columns("Ragione Sociale").FilterText = "rs g"
                Assert.Equal({"Gamma"}, ColumnValues(g, "Nome"))
            End Sub, Nothing, New DBConnection.ClsDBConnection, New DBConnection.ClsDBConnection)
    End Sub

    <Fact>
    Public Sub AccountsList39_JoinsTheCallersWhereToItsOwn()
        NewDatabase()
        Dim oConfig = NewConfig(ConfigList.ClsConfigList.TypeList.Standard, 39)
        ' The caller's WHERE is combined with the list's own, so only the two accounts starting
        ' with 01 remain.
        oConfig.ParamList.WhereQuerySql = "CodCto LIKE '01%'"
        ShowList(New ListNet.ClsListNet, oConfig,
            Sub(frm) Assert.Equal({"01010001", "01020001"}, ColumnValues(Grid(frm), "Codice")))
    End Sub

    <Fact>
    Public Sub FieldMenu_ListsEveryTableOfAQueryWithTwoJoins()
        NewDatabase()
        Dim oConfig = NewConfig(ConfigList.ClsConfigList.TypeList.RunTime)
        ' A query with one INNER JOIN and one LEFT JOIN, so three tables must appear in the field
        ' menu.
        oConfig.ParamList.QuerySql = "SELECT Fornito.CodFor, Clienti.CodCli FROM Fornito INNER JOIN Fornitori ON Fornito.CodFor = Fornitori.CodFor LEFT JOIN Clienti ON Clienti.Piva = Fornito.Piva"
        ShowList(New ListNet.ClsListNet, oConfig,
            Sub(frm)
                Dim oItems = CType(Member(frm, "MnuStripList"), ContextMenuStrip).Items
                ' The table items follow the first four menu items, in the order the tables appear
                ' in the query.
                Assert.Equal({"Fornito", "Fornitori", "Clienti"}, oItems.Cast(Of ToolStripItem)().Skip(4).Select(Function(i) i.Text).ToArray())
                ' Item 5 is Fornitori; its submenu lists the table's fields.
                Assert.True(CType(oItems(5), ToolStripMenuItem).DropDownItems.Count > 2)
            End Sub)
    End Sub

End Class
