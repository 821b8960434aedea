' Test helpers: a fresh TurboDoc database per test (004's create-db.sh plus the list rows the tests need),
' list configurations, and a driver that works the modal FrmList (and the dialogs it opens) from a timer
' while ClsListNet.ShowList runs.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Friend Module ListDriver
    Private Const ALL As Reflection.BindingFlags = Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance

    ''' <summary>Rows added to the company database: a second layout of list 1, list 39 and accounts.</summary>
    Private Const EXTRA_SQL As String =
        "INSERT INTO Lists (ID, LayoutID, Caption, RetNumber, SQL, Standard) VALUES (1, 2, 'Fornitori per nome', 0, 'SELECT CodFor AS Codice, Denom AS Denominazione FROM Fornito WHERE CodFor <> ''ZZZ''', 0);" &
        "INSERT INTO Lists (ID, LayoutID, Caption, RetNumber, SQL, Standard) VALUES (39, 0, 'Piano dei conti', 0, 'SELECT CodCto AS Codice, Descrizione FROM Conti', 1);" &
        "INSERT INTO ListOrders (ListID, Caption, Type, SQLOrder) VALUES (39, 'Codice', 0, 'CodCto');" &
        "INSERT INTO Conti (CodCto, Descrizione) VALUES ('01000000', 'Attivita'), ('01010000', 'Cassa e banche'), ('01020000', 'Crediti'), ('01020001', 'Clienti Italia'), ('04000000', 'Debiti');"

    ''' <summary>Makes a new data folder with ComuneTDoc and DEMOTDOC and points TURBODOC_SQLDATA at it.</summary>
    Public Function NewDatabase() As String
        Dim sRoot As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until IO.Directory.Exists(IO.Path.Combine(sRoot, "004_TurboDocService"))
            sRoot = IO.Path.GetDirectoryName(sRoot)
        Loop
        Dim sDir As String = IO.Path.Combine(IO.Path.GetTempPath(), "peltaRel-" & Guid.NewGuid().ToString("N"))
        Run("sh", """" & IO.Path.Combine(sRoot, "004_TurboDocService/db/create-db.sh") & """ """ & sDir & """", Nothing)
        Run("sqlite3", """" & IO.Path.Combine(sDir, "localhost/demotdoc.sqlite") & """", EXTRA_SQL)
        Environment.SetEnvironmentVariable("TURBODOC_SQLDATA", sDir)
        Return sDir
    End Function

    Private Sub Run(ByVal sFile As String, ByVal sArgs As String, ByVal sInput As String)
        Dim psi As New Diagnostics.ProcessStartInfo(sFile, sArgs) With {.UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True, .RedirectStandardError = True}
        Using p As Diagnostics.Process = Diagnostics.Process.Start(psi)
            If sInput IsNot Nothing Then p.StandardInput.Write(sInput)
            p.StandardInput.Close()
            Dim sErr As String = p.StandardError.ReadToEnd()
            p.WaitForExit()
            If p.ExitCode <> 0 Then Throw New InvalidOperationException(sFile & ": " & sErr)
        End Using
    End Sub

    ''' <summary>Runs a query on the company database (for checks), through the library's own connection class.</summary>
    Public Function Query(ByVal sSql As String) As DataTable
        Dim oCon As DBConnection.ClsDBConnection = NewConnection()
        Dim oTable As DataTable = Nothing
        Assert.True(oCon.OpenConnection(oCon))
        Assert.True(oCon.ExecuteSql(sSql, oTable))
        oCon.CloseConnection()
        Return oTable
    End Function

    Public Function NewConnection(Optional ByVal sDatabase As String = "DEMOTDOC") As DBConnection.ClsDBConnection
        Dim oCon As New DBConnection.ClsDBConnection
        oCon.ServerType = DBConnection.ClsDBConnection.TServer.SrvMsSQL
        oCon.ServerName = "localhost"
        oCon.PrimaryDatabase = sDatabase
        oCon.Username = "sa"
        Return oCon
    End Function

    Public Function NewConfig(ByVal eType As ConfigList.ClsConfigList.TypeList, Optional ByVal iList As Integer = 1, Optional ByVal iLayout As Integer = 0) As ConfigList.ClsConfigList
        Dim oParam As New StrList.ClsList
        oParam.NumberList = iList
        oParam.LayoutID = iLayout
        oParam.ReturnField = "0"
        oParam.Caption = "Prova"
        Dim oConfig As New ConfigList.ClsConfigList
        oConfig.ListType = eType
        oConfig.ParamList = oParam
        oConfig.SettingList = New ListSetting.ClsSettingList
        Return oConfig
    End Function

    ''' <summary>A ViewData list: text "Nome", Integer "Numero" (10, 20...) and "Ragione Sociale" ("RS " + name).</summary>
    Public Function NewViewData(ParamArray sNames() As String) As ConfigList.ClsConfigList
        Dim oTable As New DataTable("ResultList")
        oTable.Columns.Add("Nome", GetType(String))
        oTable.Columns.Add("Numero", GetType(Integer))
        oTable.Columns.Add("Ragione Sociale", GetType(String))
        For i As Integer = 0 To sNames.Length - 1
            oTable.Rows.Add(sNames(i), (i + 1) * 10, "RS " & sNames(i))
        Next
        Dim oDs As New DataSet
        oDs.Tables.Add(oTable)
        Dim oConfig As ConfigList.ClsConfigList = NewConfig(ConfigList.ClsConfigList.TypeList.ViewData, 0, 0)
        oConfig.ParamList.DataSetList = oDs
        Return oConfig
    End Function

    ''' <summary>
    ''' Calls ShowList on the given configuration while a timer, inside the dialog's message loop, runs
    ''' the steps on the open FrmList and hands every other dialog to onDialog (which returns True when it
    ''' dealt with it; any other dialog is closed). A FrmList left open after the steps is closed. With
    ''' steps Nothing the list must not open; with steps it must.
    ''' </summary>
    Public Function ShowList(ByVal oList As ListNet.ClsListNet, ByVal oConfig As ConfigList.ClsConfigList, ByVal steps As Action(Of FrmList),
                             Optional ByVal onDialog As Func(Of Form, Boolean) = Nothing,
                             Optional ByVal oInfo As DBConnection.ClsDBConnection = Nothing, Optional ByVal oExec As DBConnection.ClsDBConnection = Nothing) As ListNet.ClsListNet.DialogLisResult
        Return Drive(Function() oList.ShowList(oConfig, If(oInfo, NewConnection()), If(oExec, NewConnection())), steps, onDialog)
    End Function

    Public Function Drive(Of T)(ByVal start As Func(Of T), ByVal steps As Action(Of FrmList), Optional ByVal onDialog As Func(Of Form, Boolean) = Nothing) As T
        Dim oError As Exception = Nothing
        Dim bDone As Boolean
        Dim dEnd As DateTime = DateTime.Now.AddSeconds(60)
        ' Two timers: a timer does not tick again while its own handler runs, and a step may wait in a
        ' nested dialog that the other timer must answer.
        Dim oDialogs As New Timer With {.Interval = 100}
        Dim oSteps As New Timer With {.Interval = 100}
        AddHandler oDialogs.Tick,
            Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    If f.Visible AndAlso Not TypeOf f Is FrmList Then
                        Dim bDealt As Boolean = False
                        Try
                            If onDialog IsNot Nothing Then bDealt = onDialog(f)
                        Catch ex As Exception
                            oError = ex
                        End Try
                        If Not bDealt OrElse DateTime.Now > dEnd Then f.Close()
                    End If
                Next
            End Sub
        AddHandler oSteps.Tick,
            Sub()
                If bDone Then Exit Sub
                Dim frm As FrmList = Application.OpenForms.OfType(Of FrmList)().FirstOrDefault(Function(x) x.Visible)
                If frm Is Nothing Then Exit Sub
                bDone = True
                Try
                    If steps Is Nothing Then Throw New InvalidOperationException("the list opened")
                    steps(frm)
                Catch ex As Exception
                    oError = ex
                End Try
                If frm.Visible Then frm.Close()
            End Sub
        oDialogs.Start()
        oSteps.Start()
        Dim oResult As T
        Try
            oResult = start()
        Finally
            oSteps.Stop()
            oDialogs.Stop()
            oSteps.Dispose()
            oDialogs.Dispose()
        End Try
        If oError IsNot Nothing Then Throw New Exception("Step failed: " & oError.Message, oError)
        If steps IsNot Nothing AndAlso Not bDone Then Throw New Exception("The list did not open.")
        Return oResult
    End Function

    ''' <summary>Lets the open forms handle their pending messages (timers, nested dialogs) for a while.</summary>
    Public Sub Pump(Optional ByVal iMilliseconds As Integer = 300)
        Dim dEnd As DateTime = DateTime.Now.AddMilliseconds(iMilliseconds)
        Do While DateTime.Now < dEnd
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>A control, field or property of a form or control, public or not.</summary>
    Public Function Member(ByVal o As Object, ByVal sName As String) As Object
        Dim t As Type = o.GetType()
        Do While t IsNot Nothing
            Dim p As Reflection.PropertyInfo = t.GetProperty(sName, ALL Or Reflection.BindingFlags.DeclaredOnly)
            If p IsNot Nothing AndAlso p.GetIndexParameters().Length = 0 Then Return p.GetValue(o, Nothing)
            Dim fi As Reflection.FieldInfo = t.GetField(sName, ALL Or Reflection.BindingFlags.DeclaredOnly)
            If fi IsNot Nothing Then Return fi.GetValue(o)
            t = t.BaseType
        Loop
        Throw New MissingMemberException(o.GetType().Name, sName)
    End Function

    ''' <summary>Calls a method, public or not (e.g. a control's OnKeyDown, as the input would).</summary>
    Public Function Invoke(ByVal o As Object, ByVal sName As String, ParamArray args() As Object) As Object
        Dim t As Type = o.GetType()
        Do While t IsNot Nothing
            For Each m As Reflection.MethodInfo In t.GetMethods(ALL Or Reflection.BindingFlags.DeclaredOnly)
                If m.Name = sName AndAlso m.GetParameters().Length = args.Length Then Return m.Invoke(o, args)
            Next
            t = t.BaseType
        Loop
        Throw New MissingMethodException(o.GetType().Name, sName)
    End Function

    Public Function Grid(ByVal frm As Form, Optional ByVal sName As String = "GrdList") As C1TrueDBGrid
        Return CType(Member(frm, sName), C1TrueDBGrid)
    End Function

    Public Function Inner(ByVal oGrid As C1TrueDBGrid) As DataGridView
        Return CType(Member(oGrid, "InnerGrid"), DataGridView)
    End Function

    Public Sub PressKey(ByVal oTarget As Control, ByVal eKeys As Keys)
        Invoke(oTarget, "OnKeyDown", New KeyEventArgs(eKeys))
    End Sub

    Public Sub TypeChar(ByVal oTarget As Control, ByVal c As Char)
        Invoke(oTarget, "OnKeyPress", New KeyPressEventArgs(c))
    End Sub

    ''' <summary>Clicks the header of a grid column.</summary>
    Public Sub ClickHeader(ByVal oGrid As C1TrueDBGrid, ByVal iCol As Integer)
        Invoke(Inner(oGrid), "OnColumnHeaderMouseClick", New DataGridViewCellMouseEventArgs(iCol, -1, 5, 5, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)))
    End Sub

    ''' <summary>Clicks a menu item by name (or text) anywhere under the given items.</summary>
    Public Sub ClickMenu(ByVal oItems As ToolStripItemCollection, ByVal sName As String)
        Dim oItem As ToolStripItem = FindMenu(oItems, sName)
        Assert.NotNull(oItem)
        oItem.PerformClick()
    End Sub

    Public Function FindMenu(ByVal oItems As ToolStripItemCollection, ByVal sName As String) As ToolStripItem
        For Each oItem As ToolStripItem In oItems
            If oItem.Name = sName OrElse oItem.Text = sName Then Return oItem
            If TypeOf oItem Is ToolStripDropDownItem Then
                Dim oFound As ToolStripItem = FindMenu(CType(oItem, ToolStripDropDownItem).DropDownItems, sName)
                If oFound IsNot Nothing Then Return oFound
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>Values of one column of the rows the grid shows, in order.</summary>
    Public Function ColumnValues(ByVal oGrid As C1TrueDBGrid, ByVal sCol As String) As String()
        Return Enumerable.Range(0, oGrid.RowCount).Select(Function(i) CStr(oGrid(i, sCol))).ToArray()
    End Function
End Module
