' Lets the user build a SELECT statement by picking columns from a tree of the connected
' database's tables and columns. Once the form has shown, a one-shot timer fills the tree from the
' connection's schema, creates the in-memory table behind the query grid, and puts the saved query
' text in the editor. Dragging or double-clicking a column node adds a row to that table and
' rewrites the SQL text from all rows. The caller sets ConfigList and ConExecuteList before
' showing the form, then reads FormResult and StrQuerySql after it closes.
Imports System.Windows.Forms
Public Class FrmSqlBuilder
    Private oParmLists As StrList.ClsList
    Private oConfigList As ConfigList.ClsConfigList
    Private oSettingList As ListSetting.ClsSettingList

    Private oConExecuteList As DBConnection.ClsDBConnection
    Private oFormResult As DialogFormResult
    Private oStrQuerySql As String
    Private oDataSetQuery As DataSet
    Private oTblSql As DataTable

    Public WriteOnly Property ConfigList As ConfigList.ClsConfigList
        Set(ByVal value As ConfigList.ClsConfigList)
            oConfigList = value
            oParmLists = oConfigList.ParamList
            oSettingList = oConfigList.SettingList
        End Set
    End Property

    Public WriteOnly Property ConExecuteList As DBConnection.ClsDBConnection
        Set(ByVal Value As DBConnection.ClsDBConnection)
            oConExecuteList = Value
        End Set
    End Property

    Public ReadOnly Property FormResult As DialogFormResult
        Get
            Return oFormResult
        End Get
    End Property

    Public ReadOnly Property StrQuerySql As String
        Get
            Return oStrQuerySql
        End Get
    End Property
#Region "Form Load"
    Private Sub FrmSqlBuilder_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Enabling the timer lets Load return first; the slow schema work then runs on the first
        ' Tick.
        TimerLoad.Enabled = True
    End Sub

    Private Sub TimerLoad_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerLoad.Tick
        Try
            ' Disabled at once so the loading runs a single time.
            TimerLoad.Enabled = False

            ' Places the loading panel at the top-left corner, as wide as the tree.
            pnlLoad.Top = 0
            pnlLoad.Left = 0
            pnlLoad.Width = _tree.Width
            Me.Cursor = Cursors.WaitCursor

            ' The grid table must exist before any column can be added; an exception in these
            ' steps ends the loading, and Finally restores the cursor.
            LoadStrutturaDatabase()
            LoadStrutturaGrid()
            LoadStrutturaQuery()
        Catch Ex As Exception

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub LoadStrutturaDatabase()
        Try
            Me.pnlLoad.Visible = True
            Dim TblSchemaDB As DataTable = Nothing
            ' Each row of this table becomes a table node, with item 2 used as the table name.
            TblSchemaDB = oConExecuteList.GetSchemaDatabase()

            _tree.BeginUpdate()
            _tree.Nodes.Clear()

            Dim RootNode As TreeNode = _tree.Nodes.Add( _
                oConExecuteList.ServerName & " - " & oConExecuteList.PrimaryDatabase)

            RootNode.ImageIndex = 0
            RootNode.SelectedImageIndex = 0

            Dim TableNode As TreeNode = RootNode.Nodes.Add("Tables")

            TableNode.ImageIndex = 1
            TableNode.SelectedImageIndex = 1

            ' The counter rises once per table, so it reaches Maximum exactly on the last row;
            ' with no tables the loop does not run.
            PrgBarLoad.Maximum = TblSchemaDB.Rows.Count
            PrgBarLoad.Minimum = 0

            Dim ContT As Integer
            For Each RowTbl As DataRow In TblSchemaDB.Rows
                ContT = ContT + 1
                PrgBarLoad.Value = ContT
                Dim child As TreeNode = TableNode.Nodes.Add(RowTbl(2))
                ' The schema row is kept in Tag so AddColumnToQuery can read the table and column
                ' from it.
                child.Tag = RowTbl
                child.ImageIndex = 1
                child.SelectedImageIndex = 1

                Dim col As TreeNode
                Dim TblSchemaColumn As DataTable = Nothing
                ' One schema call per table; item 3 of each returned row is the column name and
                ' item 2 its table.
                TblSchemaColumn = oConExecuteList.GetSchemaTable(RowTbl(2))
                For Each RowCol As DataRow In TblSchemaColumn.Rows
                    col = child.Nodes.Add(RowCol(3))
                    col.Tag = RowCol
                    col.ImageIndex = 2
                    col.SelectedImageIndex = 2
                Next
            Next

            RootNode.Expand()
            TableNode.Expand()

            _tree.EndUpdate()
        Catch ex As Exception

        Finally
            ' Hidden even when loading fails, so the panel never stays over the tree.
            Me.pnlLoad.Visible = False
        End Try

    End Sub

    Private Sub LoadStrutturaGrid()
        Try
            ' Seven string columns; AddColumnToQuery and MakeQuerySql address them by positions 0
            ' to 2, and the toolbar addresses one by the name GroupBy.
            oTblSql = New DataTable("TblStrQuery")

            Dim col As DataColumn = Nothing
            col = New DataColumn
            col.ColumnName = "Column"
            col.Caption = "Column"
            col.DataType = Type.GetType("System.String")
            oTblSql.Columns.Add(col)

            col = Nothing
            col = New DataColumn
            col.ColumnName = "Alias"
            col.Caption = "Alias"
            col.DataType = Type.GetType("System.String")
            oTblSql.Columns.Add(col)

            col = Nothing
            col = New DataColumn
            col.ColumnName = "Table"
            col.Caption = "Table"
            col.DataType = Type.GetType("System.String")
            oTblSql.Columns.Add(col)

            col = Nothing
            col = New DataColumn
            col.ColumnName = "Output"
            col.Caption = "Output"
            col.DataType = Type.GetType("System.String")
            oTblSql.Columns.Add(col)

            col = Nothing
            col = New DataColumn
            col.ColumnName = "Sort"
            col.Caption = "Sort"
            col.DataType = Type.GetType("System.String")
            oTblSql.Columns.Add(col)

            col = Nothing
            col = New DataColumn
            col.ColumnName = "GroupBy"
            col.Caption = "GroupBy"
            col.DataType = Type.GetType("System.String")
            oTblSql.Columns.Add(col)

            col = Nothing
            col = New DataColumn
            col.ColumnName = "Criteria"
            col.Caption = "Criteria"
            col.DataType = Type.GetType("System.String")
            oTblSql.Columns.Add(col)

            Dim DvTable As DataView = Nothing
            DvTable = New DataView
            ' Binding to the default view makes rows added to oTblSql appear in the grid at once.
            DvTable = oTblSql.DefaultView

            GrdSql.DataSource = Nothing
            GrdSql.SetDataBinding()
            GrdSql.SetDataBinding(DvTable, "")
        Catch ex As Exception

        End Try
        
    End Sub

    Private Sub ResetGrid()
        oDataSetQuery.Tables("TblStrQuery").Rows.Clear()

        With oDataSetQuery.Tables("TblStrQuery")
            .Rows.Clear()
        End With
        GrdSql.EmptyRows = True
    End Sub

    Private Sub LoadStrutturaQuery()
        Try
            ' Shows the query saved in the parameters so it can be edited; MakeQuerySql replaces
            ' it when the first column is added.
            _txtSql.Text = oConfigList.ParamList.QuerySql
        Catch ex As Exception

        End Try
    End Sub

#Region "Toolbar"
    Private Sub _toolbar_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles _toolbar.ButtonClick
        If e.Button.Name = "_tbGroupBy" Then
            ' Shows or hides the GroupBy column to match the button's pushed state.
            GrdSql.Splits(0).DisplayColumns("GroupBy").Visible = _tbGroupBy.Pushed
        ElseIf e.Button.Name = "_tbClearQuery" Then
            If MsgBox_EX("Are you sure you want to clear this query?", vbYesNo, "") = vbNo Then
                Exit Sub
            End If
            ' Only the grid rows are cleared; the SQL text in the editor is left as it is.
            oTblSql.Rows.Clear()
        Else

        End If

       
    End Sub
#End Region

#Region "TreeView Drag - DragDrop"
    Private Sub _tree_ItemDrag(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles _tree.ItemDrag
        Dim Node As TreeNode = TryCast(e.Item, TreeNode)
        If Not Node Is Nothing Then
            ' The node itself is the drag payload, offered as a copy.
            Me.DoDragDrop(e.Item, DragDropEffects.Copy)
        End If
    End Sub

    Private Sub GrdSql_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles GrdSql.DragDrop
        Dim Node As TreeNode = TryCast(e.Data.GetData(GetType(TreeNode)), TreeNode)
        If Not Node Is Nothing Then AddColumnToQuery(Node.Tag)
    End Sub

    Private Sub GrdSql_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles GrdSql.DragEnter
        Dim Node As TreeNode = TryCast(e.Data.GetData(GetType(TreeNode)), TreeNode)
        ' Without a TreeNode payload the effect stays None, so the grid accepts no drop.
        If Not Node Is Nothing Then e.Effect = DragDropEffects.Copy
    End Sub

    Private Sub _tree_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles _tree.DoubleClick
        Dim Node As TreeNode = _tree.SelectedNode
        ' The root and "Tables" nodes have no Tag; indexing Nothing then throws inside
        ' AddColumnToQuery, which returns False.
        If Not Node Is Nothing Then AddColumnToQuery(Node.Tag)
    End Sub

#End Region

    Private Function AddColumnToQuery(ByVal oColumn As Object) As Boolean
        Dim TmpRow As DataRow
        Try
            ' Table nodes carry a table schema row, whose item 3 is compared with "TABLE" so that
            ' they add nothing. For a column row, item 3 becomes Column and item 2 becomes Table,
            ' with an empty Alias.
            If oColumn(3) <> "TABLE" Then
                TmpRow = oTblSql.NewRow
                TmpRow(0) = oColumn(3)
                TmpRow(1) = ""
                TmpRow(2) = oColumn(2)
                oTblSql.Rows.Add(TmpRow)
                ' Enabled once at least one row exists.
                _toolbar.Buttons("_tbClearQuery").Enabled = (IIf(oTblSql.Rows.Count > 0, True, False))
                MakeQuerySql()
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    Private Sub MakeQuerySql()
        Dim Str As String = ""
        Dim sFrom As String = ""

        Try
            ' With rows (Id, Orders), (Name, Customers) and (Total, Orders) and no aliases, Str
            ' becomes "[Orders].Id, [Customers].Name, [Orders].Total" and sFrom becomes "[Orders],
            ' [Customers]". Column names are not bracketed, and only items 0 to 2 are read.
            For Each CurrRow As DataRow In oTblSql.Rows
                ' Each table of the chosen columns is listed once after FROM.
                If InStr(sFrom, "[" & CurrRow.Item(2) & "]") = 0 Then sFrom &= IIf(sFrom <> "", ", ", "") & "[" & CurrRow.Item(2) & "]"
                Str &= IIf(Str <> "", ", ", "") & "[" & CurrRow.Item(2) & "]." & CurrRow.Item(0) & _
                IIf(CurrRow.Item(1) <> "", " AS " & CurrRow.Item(1), "")
            Next

            ' Replaces the whole editor text, so manual edits are lost when the next column is
            ' added.
            _txtSql.Text = "SELECT " & vbCrLf & Str & " " & vbCrLf & "FROM " & sFrom
        Catch ex As Exception

        End Try
        
    End Sub
#End Region

    Private Sub cmdEsci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEsci.Click
        ' StrQuerySql is left unchanged on cancel.
        oFormResult = DialogFormResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdConferma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConferma.Click
        oFormResult = DialogFormResult.Confirm
        ' Takes the editor text as it stands, not a rebuild from the grid rows.
        oStrQuerySql = _txtSql.Text
        Me.Close()
    End Sub

    Public Enum DialogFormResult
        Cancel
        Confirm
    End Enum
    
End Class
