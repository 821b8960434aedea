' Extends the list form with saving and deleting list layouts as rows of the Lists table, a
' per-table field menu that adds or drops columns, and the grid's handlers for keys, double-click
' confirmation, row colours, scroll tips, filtering, grouping and header sorting. SaveList and
' EliminaList write through oConInfoList, then reload the list parameters, the layout combo and
' the current layout. While SaveList runs, bLoadingList is set so the double-click and row-style
' handlers stand aside. Field menu items carry their schema row in Tag, which CmdSelFields_Click
' reads to rewrite oParmList.QuerySql and re-run it into oDataSetList. Filtering and sorting work
' on the DefaultView of the first table of oDataSetList.
Imports System.Text

Partial Public Class FrmList
    Inherits System.Windows.Forms.Form
    '--------------------------------------------------------------
    '--------------------------------------------------------------
    '--------------------------------------------------------------
    '--------------------------------------------------------------
#Region "Save and load layout"
    '---------------------------------------------------------------------------
    Private Function SaveList(ByVal bIsNewList As Boolean) As Boolean
        'Inserimento del layout in archivio
        Dim iError As Integer
        Dim rsRecord As DataRow
        Dim rsRecords() As DataRow
        Dim iLayoutID As Integer
        Dim iNumList As Integer
        Dim iListLayoutID As Integer
        Dim sSqlTmp As String = ""
        Dim strStruttura As ModGestQuerySql.QuerySQL
        Dim sColonne As String
        Dim sSelectTab As String
        Dim sCampi As String
        Dim sValori As String
        Dim colonna As C1.Win.C1TrueDBGrid.C1DisplayColumn
        Dim iCol As Integer
        Dim rslt As FrmSaveListDialog
        Dim sNomeList As String
        Dim oItemCboLayouts As Object
        Try
            ' Raised for the whole save so the double-click and row-style handlers return at once
            ' while the layout list and grid are reloaded; the Finally block clears it on every
            ' exit, including cancel and errors.
            bLoadingList = True

            ' The layout selected in the combo; the new-list path reuses it as the template whose
            ' row is copied.
            iLayoutID = CInt(cboLayoutList.SelectedValue)

            If bIsNewList Then
                '----------------------
                'creo un  Layout nuovo e lo salvo
                rslt = New FrmSaveListDialog
                rslt.ShowDialog()
                ' Cancelling the name dialog is not a failure: nothing is written and True is
                ' returned.
                If rslt.FormResult = FrmSaveListDialog.DialogFormResult.Cancel Then
                    rslt = Nothing
                    Return True
                End If
                sNomeList = rslt.NameList
                rslt = Nothing
                '----------------------
                'calcolo il nuovo ID del layout
                oItemCboLayouts = cboLayoutList.Items(cboLayoutList.Items.Count - 1)
                iLayoutID = CInt(oItemCboLayouts.Row.Item("LayoutID"))
                iListLayoutID = iLayoutID + 1
                iLayoutID = CInt(cboLayoutList.SelectedValue)

                ' Template row of the selected layout; at least one match is expected, otherwise
                ' indexing (0) throws and the Catch shows the message.
                rsRecords = oConfigList.ListLayout.Tables("ListLayout").Select("LayoutID=" & iLayoutID)
                rsRecord = rsRecords(0)

                'recupero informazioni della query originale
                strStruttura = New ModGestQuerySql.QuerySQL
                ' Item 5 of the template row is parsed into its SELECT, FROM, WHERE, GROUP BY,
                ' HAVING and ORDER BY parts, which are reassembled below.
                ModGestQuerySql.GetStrutturaQuerySQL(rsRecord.Item(5), strStruttura)
                sColonne = ""
                ' Display columns after index iLstColLayout count as added by the user; e.g. with
                ' iLstColLayout 4 and seven display columns, the columns at indexes 5 and 6, named
                ' A and B, give "A,B".
                If iLstColLayout < GrdList.Splits(0).DisplayColumns.Count - 1 Then
                    ' Devono essere salvate anche le colonne visualizzate nella griglia, aggiunte dall'utente.
                    For iCol = iLstColLayout + 1 To GrdList.Splits(0).DisplayColumns.Count - 1
                        colonna = CType(GrdList.Splits(0).DisplayColumns(iCol), C1.Win.C1TrueDBGrid.C1DisplayColumn)
                        sColonne = sColonne & IIf(sColonne <> "", ",", "") & colonna.Name
                    Next
                End If
                ' The template query is carried into the copy with the added columns, keeping its
                ' WHERE, GROUP BY, HAVING and ORDER BY parts.
                sSelectTab = Trim(strStruttura.SqlSELECT & IIf(sColonne <> "", "," & sColonne, "") & " " & strStruttura.SqlFROM & " " & strStruttura.SqlWHERE & " " & strStruttura.SqlGROUPBY & " " & strStruttura.SqlHAVING & " " & strStruttura.SqlORDERBY)
                '-----------------------------------------
                sCampi = "ID,LayoutID,Caption,InComune,RetNumber,Sql,Standard"
                ' Values follow sCampi in order: the template's ID, the new LayoutID, the quoted
                ' name, items 3 and 4 of the template for InComune and RetNumber, the rebuilt
                ' query, and Standard set false; text values pass through ApiciQuerySql before
                ' being put between quotes.
                sValori = rsRecord.Item(0) & _
                          "," & CStr(iListLayoutID) & _
                          ",'" & ModUtility.ApiciQuerySql(sNomeList) & "'," & _
                          oConInfoList.GetSQLBool(rsRecord.Item(3)) & _
                          "," & rsRecord.Item(4) & _
                          ",'" & ModUtility.ApiciQuerySql(sSelectTab) & "'," & _
                          oConInfoList.GetSQLBool(False)

                sSqlTmp = "INSERT INTO " & "Lists" & "(" & sCampi & ") VALUES (" & sValori & ")"
                ' A failed write becomes an exception so the Catch shows DescriptionError and the
                ' method returns False.
                If Not oConInfoList.ExecuteSql(sSqlTmp) Then
                    Throw New Exception(oConInfoList.DescriptionError)
                End If

                ' Only Standard lists reload their parameters; a failure code is raised as an
                ' error and ends in the same Catch.
                Select Case oConfigList.ListType
                    Case peltaRel.ConfigList.ClsConfigList.TypeList.Standard
                        If Not ModList.LoadParamListStandard(oConfigList, oConInfoList, oConExecuteList, iError) Then
                            Err.Raise(iError)
                        End If
                End Select

                ' The new layout becomes current before the combo and grid are reloaded, so
                ' LoadLayoutList opens the copy just inserted.
                oConfigList.ParamList.LayoutID = iListLayoutID
                Call LoadLayoutsList()
                Call LoadLayoutList(iListLayoutID, True)
            Else
                ' salvo solo la query sql sulla tabella dei layout
                iLayoutID = CInt(cboLayoutList.SelectedValue)

                ' Only the SQL of the current layout row is overwritten, matched by list number
                ' and LayoutID; the caption and the other fields stay as they were.
                sSqlTmp = "UPDATE " & "Lists" & _
                          " SET " & "SQL = '" & ModUtility.ApiciQuerySql(Trim(oParmList.QuerySql)) & "'" & _
                          " WHERE ID= " & CStr(oParmList.NumberList) & " AND LayoutID =" & iLayoutID
                If Not oConInfoList.ExecuteSql(sSqlTmp) Then
                    Throw New Exception(oConInfoList.DescriptionError)
                End If

            End If
            Return True
        Catch ex As Exception
            ' Any error is shown to the user; callers only see False.
            Call ModUtility.MsgBox_EX(ex.Message, MsgBoxStyle.Exclamation, ModINIOp.StdAppName)
            Return False
        Finally
            bLoadingList = False
        End Try
    End Function
    '---------------------------------------------------------------------------
    Private Function EliminaList() As Boolean
        Dim iError As Integer
        Dim sSqlTmp As String
        Dim iLayoutID As Integer
        '---------------------------------------------------------------------------
        Try
            iLayoutID = CInt(cboLayoutList.SelectedValue)
            ' Elimina la Lists
            sSqlTmp = "DELETE FROM " & "Lists" & " WHERE ID= " & CStr(oParmList.NumberList) & _
                      " AND LayoutID =" & iLayoutID
            ' The row of the selected layout is removed by list number and LayoutID; an error is
            ' carried to the Catch, which returns False without showing a message.
            If Not oConInfoList.ExecuteSql(sSqlTmp) Then
                Throw New Exception(oConInfoList.DescriptionError)
            End If
            ' Rilegge oParmList elementi non aggiornati (CampiUltimoLayout, ...)
            oConfigList.ParamList.LayoutID = 0
            ' LayoutID is zeroed before the parameters are reloaded, so they and LoadLayoutList(0,
            ' True) move to layout 0 instead of the deleted one.
            Select Case oConfigList.ListType
                Case peltaRel.ConfigList.ClsConfigList.TypeList.Standard
                    If Not ModList.LoadParamListStandard(oConfigList, oConInfoList, oConExecuteList, iError) Then
                        Err.Raise(iError)
                    End If
            End Select
            '-------------------------------------------------------------
            Call LoadLayoutsList()
            Call LoadLayoutList(0, True)
            EliminaList = True
        Catch ex As Exception
            EliminaList = False
        End Try
    End Function
#End Region
    '--------------------------------------------------------------
#Region "Query schema"
    '--------------------------------------------------------------
    Private Function LoadSchemaTables() As Boolean
        Dim sTable() As String
        Dim sNomeTabella As String
        Dim sNomeCampo As String
        Dim oMenuStripTab As ToolStripMenuItem
        Dim oMenuStripField As ToolStripMenuItem
        Dim iPosMnuField As Integer
        Dim dtForeignkey As DataTable
        Dim rwForeignkey As DataRow
        Dim oSeparatorMenu As ToolStripSeparator
        sTable = New String() {}
        Try
            ' Prende la lista delle tabelle che servono al layout
            sTable = ModGestQuerySql.GetListTableQuery(oParmList.QuerySql)
            ' The first four menu items are fixed; every later item is a per-table menu from an
            ' earlier call, removed from the end so the indexes of those still to remove do not
            ' shift.
            If Me.MnuStripList.Items.Count > 4 Then
                For i As Integer = Me.MnuStripList.Items.Count - 1 To 4 Step -1
                    Me.MnuStripList.Items.RemoveAt(i)
                Next
            End If
            For Each sNomeTabella In sTable
                ' One schema row per field of the table; item 3 of each row gives the field name
                ' shown in the menu.
                dtForeignkey = oConExecuteList.GetSchemaTable(sNomeTabella)
                oMenuStripTab = Nothing
                ' Each table gets its own top-level item, holding a bold header entry named after
                ' the table and a separator at positions 0 and 1, so field entries start at
                ' position 2.
                oMenuStripTab = CType(Me.MnuStripList.Items.Add(sNomeTabella), ToolStripMenuItem)
                oMenuStripTab.DropDownItems.Clear()
                '------------------------------------------------------
                iPosMnuField = 0
                ' Aggiunge la voce Lista Campi Tabella
                oMenuStripField = New ToolStripMenuItem
                oMenuStripField.Text = "Lista Campi Tabella"
                oMenuStripField.Name = sNomeTabella
                oMenuStripField.Font = New Font(oMenuStripField.Font.FontFamily, oMenuStripField.Font.Size, FontStyle.Bold)
                oMenuStripField.ToolTipText = "Lista Campi Tabella"
                oMenuStripTab.DropDownItems.Insert(iPosMnuField, oMenuStripField)
                iPosMnuField = iPosMnuField + 1
                oSeparatorMenu = New ToolStripSeparator
                oMenuStripTab.DropDown.Items.Insert(iPosMnuField, oSeparatorMenu)
                '------------------------------------------------------
                For Each rwForeignkey In dtForeignkey.Rows
                    ' Aggiunge le voci Dei Campi
                    iPosMnuField = iPosMnuField + 1
                    sNomeCampo = Convert.ToString(rwForeignkey.Item(3))
                    oMenuStripField = Nothing
                    oMenuStripField = New ToolStripMenuItem

                    oMenuStripField.Text = sNomeCampo
                    ' The whole schema row travels in Tag so the click handler can read the table
                    ' and column names from it.
                    oMenuStripField.Tag = rwForeignkey
                    oMenuStripField.ToolTipText = sNomeCampo
                    ' Fields already in the loaded data start checked and disabled, so they cannot
                    ' be added twice; a field added later by a click becomes checked but stays
                    ' enabled, and that is the only way the removal branch of CmdSelFields_Click
                    ' is reached.
                    If Me.oDataSetList.Tables(0).Columns.Contains(sNomeCampo) Then
                        'Campo presente
                        oMenuStripField.Checked = True
                        oMenuStripField.Enabled = False
                    Else
                        oMenuStripField.Checked = False
                    End If
                    oMenuStripTab.DropDown.Items.Insert(iPosMnuField, oMenuStripField)
                    AddHandler oMenuStripField.Click, AddressOf Me.CmdSelFields_Click
                Next
                ' Limits the dropdown to the form's size; longer field lists scroll instead of
                ' growing past it.
                oMenuStripTab.DropDown.MaximumSize = Me.Size
            Next
            Return True

        Catch ex As Exception
            ' Any schema or menu error just yields False; menus built so far stay in place.
            Return False
        End Try
    End Function

    Private Sub CmdSelFields_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim oMenuStripField As ToolStripMenuItem
        Dim rwForeignkey As DataRow
        Dim sField As String
        Dim sTable As String
        Dim strStruttura As ModGestQuerySql.QuerySQL
        Try
            ' Nothing happens without loaded data or for an item whose Tag holds no schema row.
            If oDataSetList Is Nothing Then
                Exit Sub
            End If
            strStruttura = New ModGestQuerySql.QuerySQL
            oMenuStripField = CType(sender, ToolStripMenuItem)
            rwForeignkey = CType(sender.Tag, DataRow)
            If rwForeignkey Is Nothing Then
                Exit Sub
            End If

            ' Item 2 of the schema row is the table name and COLUMN_NAME the field, combined into
            ' the qualified name table.field for the SELECT.
            sTable = CStr(rwForeignkey.Item(2))
            sField = CStr(rwForeignkey.Item("COLUMN_NAME"))

            ' Checked means currently shown: an unchecked click adds the field and re-runs the
            ' query, while a checked click only drops the column from the loaded table and rebinds
            ' the grid, leaving oParmList.QuerySql unchanged.
            If oMenuStripField.Checked = False Then
                ' Aggiunge il campo scelto dall'utente alla select
                If Me.oDataSetList.Tables(0).Columns.Contains(sField) Then
                    'Il campo è già visualizzato nel Dataset
                Else
                    ' aggiunge il campo alla select
                    ModGestQuerySql.GetStrutturaQuerySQL(oParmList.QuerySql, strStruttura)
                    ' The field is appended to the end of the SELECT list and the other clauses
                    ' are kept in order; e.g. a SELECT part ending in "a" with field b of table T
                    ' ends in "a,T.b".
                    oParmList.QuerySql = strStruttura.SqlSELECT & "," & sTable & "." & sField & " " & strStruttura.SqlFROM & " " & strStruttura.SqlWHERE & " " & strStruttura.SqlGROUPBY & " " & strStruttura.SqlHAVING & " " & strStruttura.SqlORDERBY
                    ' ESEGUE la selezione
                    ' -------------------------------
                    Call ModList.ExecuteQueryList(oParmList, oConExecuteList.ConnectionDB, oDataSetList)
                    ' After the changed query has been run into oDataSetList, the query box shows
                    ' only the SELECT, FROM and WHERE parts.
                    If LoadDataSet(False) Then
                        txtQuerySql.Text = strStruttura.SqlSELECT & "," & sTable & "." & sField & " " & strStruttura.SqlFROM & " " & strStruttura.SqlWHERE
                    End If
                    ConfigColumns()
                End If
            Else
                ' ricava la colonna da togliere dal dataset
                If Me.oDataSetList.Tables(0).Columns.Contains(sField) Then
                    ' rimuove la colonna
                    Me.oDataSetList.Tables(0).Columns.Remove(sField)
                    ' Ricostruisce la griglia visualizzata
                    Me.GrdList.Rebind(False)
                    ConfigColumns()
                End If

            End If
            ' The check mark flips after either branch, even when the field was already present
            ' and nothing changed; an exception skips this line, so the mark stays as it was.
            oMenuStripField.Checked = Not oMenuStripField.Checked
        Catch ex As Exception

        End Try
    End Sub
#End Region
    '--------------------------------------------------------------
    Private Sub FrmList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.F1 Then
            Dim rslt As FrmAboutApplication = New FrmAboutApplication
            rslt.ShowDialog()
            rslt = Nothing
        ElseIf (e.KeyCode = Keys.S And e.Control) Then
            ' Premuto Ctrl-S
            PrintGridList()
        ElseIf (e.KeyCode = Keys.F And e.Control) Then
            'solo Ctrl
            FilterColumns()
        ElseIf (e.KeyCode = Keys.G And e.Control) Then
            'solo Ctrl
            GroupColumns()
        ElseIf (e.KeyCode = Keys.I And e.Control) Then
            VisualizzaSetting(True)

        ElseIf e.KeyCode = Keys.Escape Or e.KeyCode = Keys.F5 Then
            ' Esc and F5 both close the form with Cancel instead of Confirm.
            oFormResult = FrmList.DialogFormResult.Cancel
            Me.Close()
        End If
    End Sub
    '--------------------------------------------------------------
    Private Sub GrdList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GrdList.DoubleClick
        Dim iCol As Integer
        Dim iRow As Integer
        ' Ignored while a layout is loading and in multi-select mode.
        If bLoadingList = True Then Exit Sub
        If oConfigList.Multiscelta = True Then Exit Sub
        ' La riga doveva essere su Grd.Record=X e Grd.Col=Y per indicare che avviene un evento Double
        If GrdList.CellContaining(iLastPosXGrid, iLastPosYGrid, iRow, iCol) Then
            If GetResultSelList() Then
                oFormResult = FrmList.DialogFormResult.Confirm
                Me.Close()
            End If
        End If
    End Sub
    '--------------------------------------------------------------
    Private Sub GrdList_FetchRowStyle(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.FetchRowStyleEventArgs) _
                                      Handles GrdList.FetchRowStyle
        Try
            If bLoadingList Then Exit Sub
            ' The current row always takes the selected colours; other rows take the checked
            ' colours only when their selection column is true and the list is multi-select, and
            ' otherwise keep the default style.
            If Me.GrdList.Row = e.Row Then
                e.CellStyle.BackColor = oSettingList.ColorRowSelected
                e.CellStyle.ForeColor = oSettingList.ColorFontRowSelected
            Else
                If ModUtility.C2Bool(GrdList(e.Row, GRD_Column_SEL)) And oConfigList.Multiscelta Then
                    e.CellStyle.BackColor = oSettingList.ColorCheckedRows
                    e.CellStyle.ForeColor = oSettingList.ColorFontCheckedRows
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    '--------------------------------------------------------------
    Private Sub GrdList_FetchScrollTips(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.FetchScrollTipsEventArgs) Handles GrdList.FetchScrollTips
        Try
            Select Case e.ScrollBar
                Case C1.Win.C1TrueDBGrid.ScrollBarEnum.Horizontal
                    ' Horizontal scrolling shows the caption of the column at the scroll position.
                    e.ScrollTip = GrdList.Columns(e.ColIndex).Caption
                Case C1.Win.C1TrueDBGrid.ScrollBarEnum.Vertical
                    ' Vertical scrolling shows the return field's caption and its value for the
                    ' row at the scroll position, plus the 1-based position; + binds before &, so
                    ' bookmark 4 in 120 rows gives "Record: 5 di 120".
                    e.ScrollTip = Me.GrdList.Columns(Me.oParmList.ReturnField).Caption & ": " & _
                                  Me.GrdList(Me.GrdList.RowBookmark(e.Row), Me.oParmList.ReturnField).ToString & _
                                  vbCrLf & " Record: " & Me.GrdList.RowBookmark(e.Row) + 1 & " di " & CType(Me.GrdList, C1.Win.C1TrueDBGrid.BaseGrid.Frame).RowCount
            End Select
            e.TipStyle.ForeColor = Color.Blue
        Catch ex As Exception
            Try
                ' If the full tip cannot be built, only the record position is shown, and an empty
                ' tip if even that fails.
                e.ScrollTip = " Record: " & Me.GrdList.RowBookmark(e.Row) + 1 & " di " & CType(Me.GrdList, C1.Win.C1TrueDBGrid.BaseGrid.Frame).RowCount
            Catch ex1 As Exception
                e.ScrollTip = ""
            End Try
        End Try
    End Sub
    '--------------------------------------------------------------
    Private Sub GrdList_FilterChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles GrdList.FilterChange
        Dim col As C1.Win.C1TrueDBGrid.C1DataColumn
        Dim sb As New StringBuilder
        Dim filterText As String = ""
        For Each col In GrdList.Columns
            filterText = col.FilterText
            ' Single quotes are doubled so the typed text stays inside the quoted pattern of the
            ' filter expression.
            filterText = filterText.Replace("'", "''").Trim()

            If filterText.Length > 0 Then
                If sb.Length > 0 Then sb.Append(" AND ")
                ' Each non-empty column filter becomes a contains match on the column's text, joined
                ' with AND. For example, O'Neil typed on Nome gives
                ' Convert([Nome], 'System.String') like '*O''Neil*'.
                sb.Append("Convert([" & col.DataField & "], 'System.String') like '*" & filterText & "*'")
            End If
        Next
        ' An empty builder clears the filter and shows all rows again.
        Me.oDataSetList.Tables(0).DefaultView.RowFilter = sb.ToString()
        ' The cursor returns to the first visible row; lblNumRstFilter then shows visible against
        ' total rows, e.g. "Records: 12 di 300", and lblNumRst the position, "Records: 1 di 12",
        ' or 0 when nothing matches.
        If CType(Me.GrdList, C1.Win.C1TrueDBGrid.BaseGrid.Frame).RowCount > 0 Then GrdList.Row = 0
        Me.lblNumRstFilter.Text = "Records: " & CType(Me.GrdList, C1.Win.C1TrueDBGrid.BaseGrid.Frame).RowCount & " di " & Me.oDataSetList.Tables(0).Rows.Count
        If CType(Me.GrdList, C1.Win.C1TrueDBGrid.BaseGrid.Frame).RowCount > 0 Then
            Me.lblNumRst.Text = "Records: " & CStr(Me.GrdList.Row + 1) & " di " & CStr(CType(Me.GrdList, C1.Win.C1TrueDBGrid.BaseGrid.Frame).RowCount)
        Else
            Me.lblNumRst.Text = "Records: " & "0" & " di " & CStr(CType(Me.GrdList, C1.Win.C1TrueDBGrid.BaseGrid.Frame).RowCount)
        End If
    End Sub
    '--------------------------------------------------------------
    Public Function GroupColumnsLis() As Boolean

        Try
            ' Only list number 39 opens grouped by Mastro and then Conto, with the grouping area
            ' hidden; every other list is shown ungrouped.
            If oParmList.NumberList = 39 Then
                GrdList.GroupByAreaVisible = False
                GrdList.DataView = C1.Win.C1TrueDBGrid.DataViewEnum.GroupBy
                GroupColumns("Mastro|Conto")
            Else
                GrdList.DataView = C1.Win.C1TrueDBGrid.DataViewEnum.Normal
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    '--------------------------------------------------------------
    Private Sub GroupColumns(ByVal names As String)

        Dim _groupNames As C1.Win.C1TrueDBGrid.GroupedColumnCollection = GrdList.GroupedColumns
        Dim _name As String
        Dim ncolorGroup As Integer
        Dim dc As C1.Win.C1TrueDBGrid.C1DisplayColumn
        ' Grouping is rebuilt from scratch on each call; names are pipe-separated in nesting
        ' order, and a name that matches no column throws out of this method.
        _groupNames.Clear()
        ncolorGroup = 0
        For Each _name In names.Split("|".ToCharArray)
            _groupNames.Add(GrdList.Columns(_name))
            dc = GrdList.Splits(0).DisplayColumns(_groupNames(_name))
            ' Header colours cycle through the three configured levels: the counter runs 1, 2, 3
            ' and wraps from 4 to 1, so a fourth group level reuses level 1; Mastro|Conto gets
            ' levels 1 and 2.
            ncolorGroup = ncolorGroup + 1
            If ncolorGroup > 3 Then
                ncolorGroup = ncolorGroup Mod 3
            End If
            Select Case ncolorGroup
                Case 1
                    dc.GroupHeaderStyle.BackColor = oSettingList.ColorLevel_1
                    dc.GroupHeaderStyle.ForeColor = oSettingList.ColorFontLevel_1
                Case 2
                    dc.GroupHeaderStyle.BackColor = oSettingList.ColorLevel_2
                    dc.GroupHeaderStyle.ForeColor = oSettingList.ColorFontLevel_2
                Case 3
                    dc.GroupHeaderStyle.BackColor = oSettingList.ColorLevel_3
                    dc.GroupHeaderStyle.ForeColor = oSettingList.ColorFontLevel_3
            End Select

        Next
    End Sub
    '--------------------------------------------------------------
    Private Sub GrdList_GroupInterval(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.GroupIntervalEventArgs) _
        Handles GrdList.GroupInterval
        Dim Master As String = ""
        Dim Sconto As String = ""
        ' With no rows there is nothing to describe.
        If CType(Me.GrdList, C1.Win.C1TrueDBGrid.BaseGrid.Frame).RowCount < 1 Then Exit Sub
        If oParmList.NumberList = 39 Then
            If UCase(e.Col.DataColumn.DataField) = "MASTRO" Then
                ' In list 39, group headers show descriptions instead of codes: the Mastro value
                ' is padded with LenTot minus LenMastro zeros before the lookup, e.g. with lengths
                ' 6 and 2 the value 12 becomes 120000.
                Master = CStr(GrdList(e.Row, e.Col.DataColumn.DataField) & New String("0", (ModFunzKing.StrConti.LenTot - ModFunzKing.StrConti.LenMastro)))
                Master = ModFunzKing.GetDescrizioneMastro(oConExecuteList, Master)
                e.Value = Master
            ElseIf UCase(e.Col.DataColumn.DataField) = "CONTO" Then
                ' The Conto value is padded with LenSconto zeros before its description lookup;
                ' other grouped columns keep their raw value.
                Sconto = CStr(GrdList(e.Row, e.Col.DataColumn.DataField) & New String("0", (ModFunzKing.StrConti.LenSconto)))
                Master = ModFunzKing.GetDescrizioneConto(oConExecuteList, Sconto)
                e.Value = Master
            End If
        End If
    End Sub
    '--------------------------------------------------------------
    Private Sub GrdList_HeadClick(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.ColEventArgs) Handles GrdList.HeadClick
        Dim bControlla As Boolean
        Dim colonna As C1.Win.C1TrueDBGrid.C1DisplayColumn
        Dim sortOrderGroup As C1.Win.C1TrueDBGrid.SortDirEnum
        Dim iCol As Integer
        Dim sSort As String = ""
        Dim bMove As Boolean
        Dim mycol As C1.Win.C1TrueDBGrid.C1DataColumn
        Dim _dir As FrmList.SortDir
        '------------------------------------------------
        Dim ncol As C1.Win.C1TrueDBGrid.C1DisplayColumn
        Dim iDirection As FrmList.SortDir
        '------------------------------------------------
        Try

            ' Ctrl or Shift makes the click extend a multi-column sort instead of replacing it.
            If My.Computer.Keyboard.CtrlKeyDown Or My.Computer.Keyboard.ShiftKeyDown Then
                bMove = True
            Else
                bMove = False
            End If
            ' Read the new column
            ncol = GrdList.Splits(0).DisplayColumns(e.ColIndex)
            iDirection = FrmList.SortDir.None
            ' Determine the new sort direction
            Select Case CInt(ncol.DataColumn.Tag)
                Case CInt(FrmList.SortDir.None)
                    iDirection = FrmList.SortDir.Asc
                Case CInt(FrmList.SortDir.Asc)
                    iDirection = FrmList.SortDir.Desc
                Case CInt(FrmList.SortDir.Desc)
                    iDirection = FrmList.SortDir.Asc
                Case Else
                    iDirection = FrmList.SortDir.Desc
            End Select
            '-----------------------------------------------
            If bMove Then
                If Me.GrdList.SelectedCols.Count > 0 Then
                    ' Every other selected column keeps its stored direction and is listed first,
                    ' so the clicked column becomes the last sort key; e.g. Nome selected as
                    ' descending plus a Ctrl-click on Data gives "Nome DESC,Data ".
                    For Each kColSel As Object In Me.GrdList.SelectedCols
                        colonna = GrdList.Splits(0).DisplayColumns(kColSel.ToString)
                        If colonna.DataColumn.DataField <> ncol.DataColumn.DataField Then
                            sortOrderGroup = CType(colonna.DataColumn.Tag, C1.Win.C1TrueDBGrid.SortDirEnum)
                            sSort = sSort + IIf(sSort <> "", ",", "") & _
                            colonna.DataColumn.DataField & " " & _
                            IIf(colonna.DataColumn.Tag = FrmList.SortDir.Desc, "DESC", "")
                            If sortOrderGroup = C1.Win.C1TrueDBGrid.SortDirEnum.Ascending Then
                                colonna.HeadingStyle.ForegroundImage = ImgListGrd.Images(0)
                            Else
                                colonna.HeadingStyle.ForegroundImage = ImgListGrd.Images(1)
                            End If
                            colonna.HeadingStyle.ForeGroundPicturePosition = C1.Win.C1TrueDBGrid.ForeGroundPicturePositionEnum.LeftOfText
                            colonna.AutoSize()
                        End If
                    Next
                End If

            End If
            ' Set the new sort direction
            ncol.DataColumn.Tag = iDirection     ' Sets the new sort directio
            sSort = sSort + IIf(sSort <> "", ",", "") & _
                     ncol.DataColumn.DataField & " " & _
                     IIf(iDirection = FrmList.SortDir.Desc, "DESC", "")
            ' Sets column header to show the sort direction
            If iDirection = FrmList.SortDir.Asc Then
                ncol.HeadingStyle.ForegroundImage = ImgListGrd.Images(0)
            Else
                ncol.HeadingStyle.ForegroundImage = ImgListGrd.Images(1)
            End If
            ncol.HeadingStyle.ForeGroundPicturePosition = C1.Win.C1TrueDBGrid.ForeGroundPicturePositionEnum.LeftOfText
            ncol.AutoSize()
            ' Every column other than the clicked one loses its Tag and header icon, except, when
            ' extending, the columns in SelectedCols; a failed lookup there means the column is
            ' not selected.
            For Each ncolx As C1.Win.C1TrueDBGrid.C1DisplayColumn In GrdList.Splits(0).DisplayColumns
                If Me.GrdList.SelectedCols.Count = 0 Or bMove = False Then
                    bControlla = True
                Else
                    Try
                        mycol = GrdList.SelectedCols(ncolx.Name)
                        bControlla = False
                    Catch ex As Exception
                        bControlla = True
                    End Try
                End If
                If bControlla = True And ncol.Name <> ncolx.Name Then
                    ' Sets the sort direction for all other columns to none
                    ncolx.DataColumn.Tag = FrmList.SortDir.None
                    ncolx.HeadingStyle.ForegroundImage = Nothing
                End If
            Next ncolx
            ' Sorts the DataView
            oDataSetList.Tables(0).DefaultView.Sort = sSort
            lblOrderBy.Visible = False
            lblOrderBy.Text = sSort
        Catch ex As Exception

        End Try
    End Sub
    '--------------------------------------------------------------
    Private Sub cmdFiltroList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFiltroList.Click, cmdFiltroList_1.Click
        ' Both filter buttons share this handler.
        FilterColumns()
    End Sub
    '--------------------------------------------------------------
End Class
