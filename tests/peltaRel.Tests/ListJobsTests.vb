' One test a job of the list library, each through ClsListNet.ShowList (or the COM face) on a fresh
' database, with the modal FrmList driven from the test.
Public Class ListJobsTests

    <Fact>
    Public Sub StandardList_ConfirmReturnsTheChosenRow()
        ' Starts from a fresh database, so the standard supplier list shows exactly the two rows
        ' F001 and F002 asserted below.
        NewDatabase()
        Dim oList As New ListNet.ClsListNet
        Dim oConfig = NewConfig(ConfigList.ClsConfigList.TypeList.Standard)
        Dim eResult = ShowList(oList, oConfig,
            Sub(frm)
                Dim g = Grid(frm)
                Assert.Equal({"F001", "F002"}, ColumnValues(g, "Codice"))
                ' Grid rows are zero-based, so Row = 1 moves to the second row, F002, which the
                ' confirmed result must then carry.
                g.Row = 1
                CType(Member(frm, "cmdConferma"), Button).PerformClick()
            End Sub)
        Assert.Equal(ListNet.ClsListNet.DialogLisResult.Confirm, eResult)
        ' ItemListResult keeps column names in row 0 and the chosen values from row 1 on, so (0,0)
        ' is the header Codice and (1,0) the confirmed code.
        Assert.Equal("Codice", oList.ItemListResult(0, 0))
        Assert.Equal("F002", oList.ItemListResult(1, 0))
        ' Loading the standard list writes its caption back into the config object the caller
        ' passed in.
        Assert.Equal("Fornitori", oConfig.ParamList.Caption)
    End Sub

    <Fact>
    Public Sub RunTimeList_RunsTheCallersSqlAndEnterConfirms()
        NewDatabase()
        Dim oList As New ListNet.ClsListNet
        Dim oConfig = NewConfig(ConfigList.ClsConfigList.TypeList.RunTime)
        ' A run-time list takes its SQL, its WHERE and its returned column indexes from the
        ' caller; ReturnField "0,1" asks for both selected columns, so the result carries values
        ' at columns 0 and 1.
        oConfig.ParamList.QuerySql = "SELECT Codice, Descrizione FROM LSTTMP2"
        oConfig.ParamList.WhereQuerySql = "Codice = 'SRV'"
        oConfig.ParamList.ReturnField = "0,1"
        Dim eResult = ShowList(oList, oConfig,
            Sub(frm)
                ' The WHERE leaves a single row, so Enter on the grid confirms that row without
                ' any move first.
                Assert.Equal(1, Grid(frm).RowCount)
                PressKey(Grid(frm), Keys.Enter)
            End Sub)
        Assert.Equal(ListNet.ClsListNet.DialogLisResult.Confirm, eResult)
        Assert.Equal("SRV", oList.ItemListResult(1, 0))
        Assert.Equal("Servizi", oList.ItemListResult(1, 1))
    End Sub

    <Fact>
    Public Sub ViewDataList_DoubleClickOnARowConfirmsIt()
        Dim oList As New ListNet.ClsListNet
        ' NewViewData builds the list from the given names, so no NewDatabase call is made and
        ' plain new ClsDBConnection objects are passed as the two connections.
        Dim oConfig = NewViewData("Alfa", "Beta", "Gamma")
        Dim eResult = ShowList(oList, oConfig,
            Sub(frm)
                Dim g = Grid(frm)
                Dim dgv = Inner(g)
                ' The mouse position is the cell at column 1, row 2 of the inner grid, shifted by
                ' the inner grid's own position and 3 pixels inside the cell, so the grid sees the
                ' pointer over a data cell before the double click.
                Dim r As Drawing.Rectangle = dgv.GetCellDisplayRectangle(1, 2, False)
                Invoke(g, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, dgv.Left + r.Left + 3, dgv.Top + r.Top + 3, 0))
                ' Row 2 is the third name, Gamma, which the assertions below expect back.
                g.Row = 2
                Invoke(g, "OnDoubleClick", EventArgs.Empty)
            End Sub, Nothing, New DBConnection.ClsDBConnection, New DBConnection.ClsDBConnection)
        Assert.Equal(ListNet.ClsListNet.DialogLisResult.Confirm, eResult)
        Assert.Equal("Nome", oList.ItemListResult(0, 0))
        Assert.Equal("Gamma", oList.ItemListResult(1, 0))
    End Sub

    <Fact>
    Public Sub MultiSelect_PreselectedRowThenSelectAllReturnsEveryRow()
        NewDatabase()
        Dim oList As New ListNet.ClsListNet
        ' ItemListSetting preselects rows: its row 0 names the key columns and each later row
        ' gives values, here Codice = F002.
        oList.ItemListSetting = New String(,) {{"Codice"}, {"F002"}}
        Dim oConfig = NewConfig(ConfigList.ClsConfigList.TypeList.Standard)
        ' Multiscelta makes the list multi-select, which shows the Sel check column asserted next.
        oConfig.Multiscelta = True
        Dim eResult = ShowList(oList, oConfig,
            Sub(frm)
                Dim g = Grid(frm)
                Assert.True(g.Splits(0).DisplayColumns("Sel").Visible)
                ' Only the second row, F002, starts checked, matching the preselection.
                Assert.Equal({False, True}, Enumerable.Range(0, 2).Select(Function(i) CBool(g(i, "Sel"))).ToArray())
                Dim cmdAll = CType(Member(frm, "cmdSelDeselAll"), Button)
                ' Clicking select-all checks every row and flips the button caption to its
                ' deselect text.
                cmdAll.PerformClick()
                Assert.Equal("Deseleziona Tutto", cmdAll.Text)
                CType(Member(frm, "cmdConferma"), Button).PerformClick()
            End Sub)
        Assert.Equal(ListNet.ClsListNet.DialogLisResult.Confirm, eResult)
        ' The result holds the header row followed by both codes, since both rows were checked at
        ' confirm.
        Assert.Equal({"Codice", "F001", "F002"}, Enumerable.Range(0, 3).Select(Function(i) oList.ItemListResult(i, 0)).ToArray())
    End Sub

    <Fact>
    Public Sub FilterBar_CtrlFFiltersTheRowsAndTurnsOffClearingIt()
        NewDatabase()
        Dim oConfig = NewConfig(ConfigList.ClsConfigList.TypeList.Standard)
        ' HighlightWordFind is on so the filtered text is highlighted while the grid paints.
        oConfig.SettingList.HighlightWordFind = True
        ShowList(New ListNet.ClsListNet, oConfig,
            Sub(frm)
                Dim g = Grid(frm)
                ' Ctrl+F on the form toggles the filter bar; the first press turns it on.
                PressKey(frm, Keys.Control Or Keys.F)
                Assert.True(g.FilterBar)
                ' Filtering Denominazione on lower-case "rossi" still matches "Cartiera Rossi
                ' S.r.l.", leaving only F001.
                g.Columns("Denominazione").FilterText = "rossi"
                Assert.Equal({"F001"}, ColumnValues(g, "Codice"))
                ' The counter reads shown rows against total rows: 1 of the 2 suppliers.
                Assert.Equal("Records: 1 di 2", CType(Member(frm, "lblNumRstFilter"), Label).Text)
                ' Forces the inner grid to paint while the filter and highlighting are active.
                Inner(g).Refresh()
                ' The second Ctrl+F turns the bar off and drops the filter, so both rows come
                ' back.
                PressKey(frm, Keys.Control Or Keys.F)
                Assert.False(g.FilterBar)
                Assert.Equal(2, g.RowCount)
            End Sub)
    End Sub

    <Fact>
    Public Sub GroupBy_CtrlGShowsAGroupHeaderForEachValue()
        NewDatabase()
        ShowList(New ListNet.ClsListNet, NewConfig(ConfigList.ClsConfigList.TypeList.Standard),
            Sub(frm)
                Dim g = Grid(frm)
                ' Ctrl+G toggles the group-by view; the first press switches to GroupBy and shows
                ' the group area.
                PressKey(frm, Keys.Control Or Keys.G)
                Assert.Equal(DataViewEnum.GroupBy, g.DataView)
                Assert.True(g.GroupByAreaVisible)
                g.GroupedColumns.Add(g.Columns("Piva"))
                ' Grouping by Piva gives four inner rows: one header per distinct Piva value plus
                ' the two data rows under them.
                Assert.Equal(4, Inner(g).RowCount)
                ' The second Ctrl+G returns to the normal view with only the two data rows.
                PressKey(frm, Keys.Control Or Keys.G)
                Assert.Equal(DataViewEnum.Normal, g.DataView)
                Assert.Equal(2, Inner(g).RowCount)
            End Sub)
    End Sub

    <Fact>
    Public Sub AccountsList39_OpensGroupedByMastroAndConto()
        NewDatabase()
        ' List 39 is the accounts list, which opens already grouped.
        ShowList(New ListNet.ClsListNet, NewConfig(ConfigList.ClsConfigList.TypeList.Standard, 39),
            Sub(frm)
                Dim g = Grid(frm)
                Dim dgv = Inner(g)
                Dim iCol As Integer = g.Columns.IndexOf("Codice")
                ' Reads the inner grid row by row, so group header rows are read along with the
                ' account rows.
                Dim sShown = Enumerable.Range(0, dgv.RowCount).Select(Function(i) CStr(dgv.Rows(i).Cells(iCol).Value)).ToArray()
                ' Each two-digit mastro header comes first, then each four-digit conto header,
                ' then the accounts under it, in code order.
                Assert.Equal({"01  : Attivita", "0101 : Cassa e banche", "01010001", "0102 : Crediti", "01020001",
                              "04  : Debiti", "0401 : 04010000", "04010001"}, sShown)
            End Sub)
    End Sub

    <Fact>
    Public Sub HeaderClick_SortsAscendingThenDescending()
        NewDatabase()
        ShowList(New ListNet.ClsListNet, NewConfig(ConfigList.ClsConfigList.TypeList.Standard),
            Sub(frm)
                Dim g = Grid(frm)
                Dim iCol As Integer = g.Columns.IndexOf("Denominazione")
                ' The first header click sorts Denominazione ascending, putting Cartiera Rossi
                ' (F001) first.
                ClickHeader(g, iCol)
                Assert.Equal({"F001", "F002"}, ColumnValues(g, "Codice"))
                ' A second click on the same header reverses the order, and the order label shows
                ' the DESC clause.
                ClickHeader(g, iCol)
                Assert.Equal({"F002", "F001"}, ColumnValues(g, "Codice"))
                Assert.Equal("Denominazione DESC", CType(Member(frm, "lblOrderBy"), Label).Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub TypeAhead_MovesToTheNextRowStartingWithTheTypedText()
        ShowList(New ListNet.ClsListNet, NewViewData("Zed", "Ba", "X", "Brava"),
            Sub(frm)
                Dim g = Grid(frm)
                ' Starts on row 0 (Zed) in the Nome column, which type-ahead searches.
                g.SetActiveCell(0, g.Columns.IndexOf("Nome"))
                ' Typing "B" moves from Zed to the next name starting with B, which is Ba at row
                ' 1.
                TypeChar(g, "B"c)
                Assert.Equal(1, g.Row)
                ' Adding "r" makes the typed text "Br"; Ba no longer matches, so the move skips X
                ' and lands on Brava at row 3.
                TypeChar(g, "r"c)
                Assert.Equal(3, g.Row)
            End Sub, Nothing, New DBConnection.ClsDBConnection, New DBConnection.ClsDBConnection)
    End Sub

    <Fact>
    Public Sub Zoom_HalvesTheRowHeightAtFiftyPercent()
        Dim oConfig = NewViewData("Alfa")
        ' ZoomList is a percentage; at 50 the combo shows "50 %" and the row height becomes 9,
        ' half of 18.
        oConfig.SettingList.ZoomList = 50
        ShowList(New ListNet.ClsListNet, oConfig,
            Sub(frm)
                Assert.Equal("50 %", CType(Member(frm, "cboZoom"), ComboBox).Text)
                Assert.Equal(9, Grid(frm).RowHeight)
            End Sub, Nothing, New DBConnection.ClsDBConnection, New DBConnection.ClsDBConnection)
    End Sub

    <Fact>
    Public Sub Export_WritesTheExcelTextAndThePdfInTheExportFolder()
        NewDatabase()
        ' A new folder named with a GUID for each run keeps files from earlier runs from
        ' satisfying the checks below.
        Dim sDir As String = IO.Path.Combine(IO.Path.GetTempPath(), "peltaRel-exp-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(sDir)
        Dim oConfig = NewConfig(ConfigList.ClsConfigList.TypeList.Standard)
        ' ExportNormal with PathExportList makes both export commands write their files into that
        ' folder.
        oConfig.SettingList.TypeExportList = ListSetting.ClsSettingList.TypeExport.ExportNormal
        oConfig.SettingList.PathExportList = sDir
        ShowList(New ListNet.ClsListNet, oConfig,
            Sub(frm)
                CType(Member(frm, "cmdExportToExcel"), ToolStripMenuItem).PerformClick()
                CType(Member(frm, "cmdExportToPDF"), ToolStripMenuItem).PerformClick()
            End Sub)
        ' The file name is the list caption "Fornitori" followed by "ExportLista", and the .xls
        ' file is read as tab-separated text.
        Dim sLines = IO.File.ReadAllLines(IO.Path.Combine(sDir, "FornitoriExportLista.xls"))
        Assert.Equal({"Codice" & vbTab & "Denominazione" & vbTab & "Piva", "F001" & vbTab & "Cartiera Rossi S.r.l." & vbTab & "01234567890"}, sLines.Take(2).ToArray())
        ' Three lines: the header row and one line for each of the two suppliers.
        Assert.Equal(3, sLines.Length)
        Dim oPdf = IO.File.ReadAllBytes(IO.Path.Combine(sDir, "FornitoriExportLista.pdf"))
        ' A PDF is recognised by its first four bytes, "%PDF".
        Assert.Equal("%PDF", Text.Encoding.ASCII.GetString(oPdf, 0, 4))
    End Sub

    <Fact>
    Public Sub SettingsPanel_CopiesTheQueryAndPrintsTheListSheet()
        NewDatabase()
        Dim bPreview As Boolean
        ShowList(New ListNet.ClsListNet, NewConfig(ConfigList.ClsConfigList.TypeList.Standard),
            Sub(frm)
                ' The settings button replaces the list with the configuration panel.
                CType(Member(frm, "cmdSetting"), ToolStripButton).PerformClick()
                Assert.True(CType(Member(frm, "PnlConfigList"), Panel).Visible)
                Dim lbl = CType(Member(frm, "lblCopyClipboard"), LinkLabel)
                ' Raises the link click directly with the label's first link, as a user click
                ' would.
                Invoke(lbl, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(lbl.Links(0)))
                Assert.Equal(CType(Member(frm, "txtQuerySql"), TextBox).Text, Clipboard.GetText())
                ' Printing the list sheet opens a print preview, which the dialog callback records
                ' in bPreview.
                Assert.True(frm.StampaSchedaLista())
                CType(Member(frm, "cmdBackToList"), ToolStripButton).PerformClick()
                Assert.False(CType(Member(frm, "PnlConfigList"), Panel).Visible)
            End Sub,
            Function(f)
                If TypeOf f Is PrintPreviewDialog Then bPreview = True
                ' Returning False here leaves each dialog, including the preview, to ShowList's
                ' own handling.
                Return False
            End Function)
        Assert.True(bPreview)
    End Sub

    <Fact>
    Public Sub Layouts_SwitchSaveAsSaveAndDelete()
        NewDatabase()
        Dim oConfig = NewConfig(ConfigList.ClsConfigList.TypeList.Standard)
        ' The caller's WHERE is applied to the list but, as the saved SQL below shows, it is not
        ' written into the saved layout.
        oConfig.ParamList.WhereQuerySql = "Denom <> ''"
        ShowList(New ListNet.ClsListNet, oConfig,
            Sub(frm)
                Dim cbo = CType(Member(frm, "cboLayoutList"), ComboBox)
                Dim mnu = CType(Member(frm, "CmdConfigList"), ToolStripMenuItem)
                ' Choosing layout 2 loads its caption "Fornitori per nome" and its three columns.
                cbo.SelectedValue = 2
                Assert.Equal("Fornitori per nome", oConfig.ParamList.Caption)
                Assert.Equal(3, Grid(frm).Columns.Count)
                ' Save-as opens FrmSaveListDialog, which the dialog callback fills with "Mia
                ' lista" and confirms; the new layout gets ID 3.
                ClickMenu(mnu.DropDownItems, "CmdSalvaConNome")
                Assert.Equal(3, oConfig.ParamList.LayoutID)
                Dim oRow = Query("SELECT Caption, SQL FROM Lists WHERE ID = 1 AND LayoutID = 3").Rows(0)
                Assert.Equal("Mia lista", oRow("Caption"))
                ' The stored SQL is the layout's own query with its own WHERE, without the
                ' caller's "Denom <> ''".
                Assert.Equal("SELECT CodFor AS Codice, Denom AS Denominazione FROM Fornito WHERE CodFor <> 'ZZZ'", oRow("SQL"))
                ClickMenu(mnu.DropDownItems, "CmdSalva")
                ' Plain save writes the current QuerySql over layout 3's row.
                Assert.Equal(oConfig.ParamList.QuerySql, Query("SELECT SQL FROM Lists WHERE ID = 1 AND LayoutID = 3").Rows(0)(0))
                ' Deleting layout 3 removes its row, moves the combo back to layout 0 and restores
                ' the base caption.
                ClickMenu(mnu.DropDownItems, "CmdElimina")
                Assert.Equal(0, Query("SELECT SQL FROM Lists WHERE ID = 1 AND LayoutID = 3").Rows.Count)
                Assert.Equal(0, CInt(cbo.SelectedValue))
                Assert.Equal("Fornitori", oConfig.ParamList.Caption)
            End Sub,
            Function(f)
                If TypeOf f Is FrmSaveListDialog Then
                    CType(Member(f, "txtNameList"), TextBox).Text = "Mia lista"
                    CType(Member(f, "cmdConferma"), Button).PerformClick()
                    ' Returning True tells ShowList that the callback has already dealt with this
                    ' dialog itself.
                    Return True
                End If
                Return False
            End Function)
    End Sub

    <Fact>
    Public Sub QueryFields_AddedFromTheTableMenuAndRemovedAgain()
        NewDatabase()
        ShowList(New ListNet.ClsListNet, NewConfig(ConfigList.ClsConfigList.TypeList.Standard),
            Sub(frm)
                Dim g = Grid(frm)
                Dim oItems = CType(Member(frm, "MnuStripList"), ContextMenuStrip).Items
                ' The context menu lists the query's tables, each with a submenu of its fields.
                Dim oTable = CType(FindMenu(oItems, "Fornito"), ToolStripMenuItem)
                Dim oField = FindMenu(oTable.DropDownItems, "Denom")
                oField.PerformClick()
                ' The clicked field is added at column index 4, right after the four columns
                ' already in the grid.
                Assert.Equal(0, g.Columns.IndexOf("Denom") - 4)
                Assert.Equal("Cartiera Rossi S.r.l.", CStr(g(0, "Denom")))
                ' Clicking the same field again removes its column.
                oField.PerformClick()
                Assert.Equal(-1, g.Columns.IndexOf("Denom"))
            End Sub)
    End Sub

    <Fact>
    Public Sub SqlEditor_RunsTheConfirmedQueryInTheList()
        NewDatabase()
        Dim oConfig = NewConfig(ConfigList.ClsConfigList.TypeList.Standard)
        ' ToolsQuery enables the SQL editor button used below.
        oConfig.SettingList.ToolsQuery = True
        Dim bDone As Boolean
        ShowList(New ListNet.ClsListNet, oConfig,
            Sub(frm)
                CType(Member(frm, "cmdEditorSQL"), ToolStripButton).PerformClick()
                ' Skip(1) passes over the leading column; the rest are the columns of the query
                ' typed into the editor.
                Assert.Equal("CodFor|Piva", String.Join("|", Grid(frm).Columns.Cast(Of C1DataColumn)().Skip(1).Select(Function(c) c.Caption)))
            End Sub,
            Function(f)
                If TypeOf f Is FrmSqlEditor Then
                    ' bDone makes the query be entered and confirmed only the first time the
                    ' editor appears; a later appearance is just marked handled.
                    If Not bDone Then
                        bDone = True
                        CType(Member(f, "txtQuerySql"), TextBox).Text = "SELECT CodFor, Piva FROM Fornito"
                        CType(Member(f, "cmdConferma"), Button).PerformClick()
                    End If
                    Return True
                End If
                Return False
            End Function)
    End Sub

    <Fact>
    Public Sub SqlBuilder_BuildsTheQueryFromTheSchemaTree()
        NewDatabase()
        Dim oConfig = NewConfig(ConfigList.ClsConfigList.TypeList.Standard)
        oConfig.SettingList.ToolsQuery = True
        ' The Advanced editor style makes the editor button open FrmSqlBuilder instead of
        ' FrmSqlEditor.
        oConfig.SettingList.ViewStyleEditorSql = ListSetting.ClsSettingList.ListViewEditorSql.Advanced
        Dim sBuilt As String = Nothing
        ShowList(New ListNet.ClsListNet, oConfig,
            Sub(frm)
                CType(Member(frm, "cmdEditorSQL"), ToolStripButton).PerformClick()
                Assert.Equal("Sel|Denom|Piva", String.Join("|", Grid(frm).Columns.Cast(Of C1DataColumn)().Select(Function(c) c.Caption)))
            End Sub,
            Function(f)
                If TypeOf f Is FrmSqlBuilder Then
                    Dim tree = CType(Member(f, "_tree"), TreeView)
                    ' Waits until the schema tree has its table nodes (root, first child, tables)
                    ' and builds the query only once.
                    If sBuilt Is Nothing AndAlso tree.Nodes.Count > 0 AndAlso tree.Nodes(0).Nodes(0).Nodes.Count > 0 Then
                        Dim oTable As TreeNode = tree.Nodes(0).Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = "Fornito")
                        tree.SelectedNode = oTable.Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = "Denom")
                        ' Double-clicking the selected Denom node adds it to the query grid.
                        Invoke(tree, "OnDoubleClick", EventArgs.Empty)
                        Dim gSql = Grid(f, "GrdSql")
                        Assert.True(gSql.AllowDrop)
                        Dim oPiva As TreeNode = oTable.Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = "Piva")
                        ' Drops the Piva node onto the inner grid of GrdSql, which adds it as the
                        ' second field.
                        Invoke(Inner(gSql), "OnDragDrop", New DragEventArgs(New DataObject(oPiva), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
                        ' The SQL text is kept before confirming, for the check after the list
                        ' closes.
                        sBuilt = CType(Member(f, "_txtSql"), TextBox).Text
                        CType(Member(f, "cmdConferma"), Button).PerformClick()
                    End If
                    Return True
                End If
                Return False
            End Function)
        ' Line breaks and double spaces are stripped so the check compares only the SQL itself.
        Assert.Equal("SELECT [Fornito].Denom, [Fornito].Piva FROM [Fornito]", Replace(sBuilt, vbCrLf, "").Replace("  ", " "))
    End Sub

    <Fact>
    Public Sub AboutF1_EscCancelsAndDisconnectClosesTheConnections()
        NewDatabase()
        Dim oList As New ListNet.ClsListNet
        ' Separate info and execute connections are passed so both can be checked after
        ' disconnecting.
        Dim oInfo = NewConnection(), oExec = NewConnection()
        Dim sAbout As String = Nothing
        Dim eResult = ShowList(oList, NewConfig(ConfigList.ClsConfigList.TypeList.Standard),
            Sub(frm)
                ' F1 opens the about form; the dialog callback records its title.
                PressKey(frm, Keys.F1)
                Assert.StartsWith("Informazioni su", sAbout)
                ' Escape closes the list without a choice, giving Cancel.
                PressKey(frm, Keys.Escape)
            End Sub,
            Function(f)
                If TypeOf f Is FrmAboutApplication Then sAbout = f.Text
                Return False
            End Function, oInfo, oExec)
        Assert.Equal(ListNet.ClsListNet.DialogLisResult.Cancel, eResult)
        ' DisconnectList reports success and leaves both connections in ConnectionOff.
        Assert.True(oList.DisconnectList(oInfo, oExec))
        Assert.Equal(DBConnection.ClsDBConnection.TConnectionState.ConnectionOff, oInfo.ConnectionState)
        Assert.Equal(DBConnection.ClsDBConnection.TConnectionState.ConnectionOff, oExec.ConnectionState)
    End Sub

    <Fact>
    Public Sub ComFace_CreateObjectShowsTheListAndReturnsTheChoice()
        NewDatabase()
        ' CreateObject reaches the list by its COM ProgID, and later calls on oCom are late-bound.
        Dim oCom As Object = CreateObject("peltaRel.ListCOM.ClsListCOM")
        Dim oConfig = NewConfig(ConfigList.ClsConfigList.TypeList.Standard)
        Dim oInfo = NewConnection(), oExec = NewConnection()
        ' Confirming without moving the row returns the first row, F001.
        Dim eResult = Drive(Function() CType(oCom.ShowList(oConfig, oInfo, oExec), ListCOM.ClsListCOM.DialogLisResult),
            Sub(frm) CType(Member(frm, "cmdConferma"), Button).PerformClick())
        Assert.Equal(ListCOM.ClsListCOM.DialogLisResult.Confirm, eResult)
        ' The late-bound result is cast back to a two-dimensional string array before it is
        ' indexed.
        Assert.Equal("F001", CType(oCom.ItemListResult, String(,))(1, 0))
        Assert.True(CBool(oCom.DisconnectList(oInfo, oExec)))
    End Sub

End Class
