Imports System.Data.SqlClient
Imports C1.Win.C1TrueDBGrid
Imports peltaRel.ConfigList
Imports peltaRel.DBConnection
Imports peltaRel.ItemList
Imports peltaRel.ItemProperties
Imports peltaRel.StrList
Imports peltaRel.ListSetting

Partial Public Class FrmList
    Inherits System.Windows.Forms.Form

#Region "Dichiarazione Variabili Globali"

    ''' <summary>
    ''' The caller reads this value. Confirm is set only after the selected values were collected.
    ''' </summary>
    Public Enum DialogFormResult
        Cancel
        Confirm
    End Enum

    Private Enum SortDir
        None = 0
        Asc = 1
        Desc = 2
    End Enum

    Private Enum TypeExport
        Excel = 1
        Pdf = 2
    End Enum

    'Posizione X e Y del mouse sul controllo Grid

#End Region

#Region "Dichiarazione Variabili Globali Data"

#End Region

#Region "Variabili Globali Class"

    ' Parametri della Lista

    ' Configurazione della Lista

    ' Impostazioni per gestire la lista

    ' Connessioni

    'Variabile in cui inserisco gli elmenti in uscita

#End Region

#Region "Sub Private"

    Private Sub LoadLayoutList(ByVal iIDLayoutList As Integer, Optional ByVal bForceLoadList As Boolean = False)
        Try
            ' A forced load skips both the loading guard and the already-loaded check, so the same
            ' layout can be re-queried.
            If Not bForceLoadList Then
                If bLoadingList Then Exit Sub

                'SE lista richiesta gia' caricata, esco
                If oParmList.LayoutID = iIDLayoutList Then Exit Sub
                '____________________________________
            End If

            'Variabile Cursore
            Me.Cursor = Cursors.WaitCursor

            'Imposto l'ID della lista
            oParmList.LayoutID = iIDLayoutList

            'Ora leggo il layout selezionato e imposto nella configurazione
            Dim drResult() As DataRow = oConfigList.ListLayout.Tables("ListLayout").Select("LayoutID=" & oConfigList.ParamList.LayoutID)

            ' If no layout row matches, indexing drResult(0) throws and the empty Catch leaves the
            ' current list in place.
            oConfigList.ParamList.Caption = drResult(0)("Caption")
            oConfigList.ParamList.QuerySql = drResult(0)("Sql")
            oConfigList.ParamList.ReturnField = drResult(0)("RetNumber")

            oConfigList.ParamList.UseAlternativeDatabase = IIf(C2Bool(drResult(0)("InComune")) <> 0.0, True, False)
            oConfigList.ParamList.IsStandard = IIf(C2Bool(drResult(0)("Standard")) <> 0.0, True, False)

            'Ora carico l'ordinamento
            oConfigList.ParamList.OrderBy = GetOrderByList(oConInfoList, oConfigList.ParamList.NumberList)

            'Abilito o disabilito i bottoni "Salva" e "Salva con nome" e "Elimina" dell'ordinamento
            Dim bFlagToolStripSeparator As Boolean = True
            ' Items before the first separator are the save commands. Items after it are one entry
            ' per layout, named "Cmd" plus the layout ID, so this order in the menu must be kept.
            For Each oCtrl As Object In Me.CmdConfigList.DropDownItems
                If TypeName(oCtrl) = "ToolStripMenuItem" Then

                    Dim oToolStripMenuItem As ToolStripMenuItem = oCtrl

                    If bFlagToolStripSeparator Then
                        Select Case oToolStripMenuItem.Name
                            Case "CmdSalvaConNome"
                                oToolStripMenuItem.Enabled = True

                            Case "CmdSalva"
                                oToolStripMenuItem.Enabled = IIf(oConfigList.ParamList.IsStandard, False, True)

                            Case "CmdElimina"
                                oToolStripMenuItem.Enabled = IIf(oConfigList.ParamList.IsStandard, False, True)

                        End Select
                    Else
                        'Imposto quello selezionato
                        If oToolStripMenuItem.Name = "Cmd" & iIDLayoutList Then
                            oToolStripMenuItem.Checked = True
                        Else
                            oToolStripMenuItem.Checked = False
                        End If
                    End If

                ElseIf TypeName(oCtrl) = "ToolStripSeparator" Then
                    bFlagToolStripSeparator = False
                End If
            Next
            '_______________________________________________________
            'ora eseguo la query
            ModList.ExecuteQueryList(oParmList, oConExecuteList.ConnectionDB, oDataSetList)

            'Carico la Lista
            LoadDataSet(True)
            '____________________________________________________________________________
        Catch ex As Exception

        Finally
            ' The cursor is restored here even when the query or the load fails.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub GrdList_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GrdList.KeyDown

        If oConfigList.Multiscelta Then

            If e.KeyCode = Keys.Enter Then
                GrdList(GrdList.Row, GRD_Column_SEL) = Not C2Bool(GrdList(GrdList.Row, GRD_Column_SEL))
            ElseIf e.KeyCode = Keys.Space And Not GrdList.Columns(GrdList.Col).Caption = GRD_Column_SEL Then
                GrdList(GrdList.Row, GRD_Column_SEL) = Not C2Bool(GrdList(GrdList.Row, GRD_Column_SEL))
            Else

                'Nothing To do

            End If

        Else

            If e.KeyCode = Keys.Enter Then
                ' Single-selection mode closes only when the results were built. On failure the
                ' form stays open.
                If GetResultSelList() Then
                    oFormResult = DialogFormResult.Confirm
                    Me.Close()
                End If
            End If
        End If
    End Sub

    Private Sub cmdSelDeselAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelDeselAll.Click

        ' Tag holds the current all-selected state. An unset Tag counts as False, so the first
        ' click selects everything.
        If cmdSelDeselAll.Tag Then
            cmdSelDeselAll.Tag = False
            cmdSelDeselAll.Text = "Seleziona Tutto"
        Else
            cmdSelDeselAll.Tag = True
            cmdSelDeselAll.Text = "Deseleziona Tutto"
        End If

        'Seleziona o deseleziona tutto
        SelezionaTutto(cmdSelDeselAll.Tag)
    End Sub

    Private Sub SelezionaTutto(ByVal bValue As Boolean)
        Try
            For iRow = 0 To GrdList.RowCount - 1
                ' An error stops the loop, and the remaining rows keep their state.
                GrdList(iRow, GRD_Column_SEL) = bValue
            Next
        Catch ex As Exception

        End Try
    End Sub


    Private Function GetResultSelList() As Boolean
        Try
            Dim oRes(,) As String = New String(-1, -1) {}
            Dim iCounterRow As Integer
            Dim iCounterCol As Integer
            Dim iIndex As Integer
            Dim iCounterItem As Integer = 0
            Dim sNameField As String = ""

            'Calcolo quanti elementi ho selezionato
            iCounterItem = GetNumItemSel()

            'Recupero i campi richiesti
            Dim avReturnField() As String = GetAllFiledsReturn()
            ' This is the upper bound, not the count. An empty list of return fields gives -1 and
            ' no columns.
            Dim iNumReturnField As Integer = avReturnField.Length - 1

            ' Rows run from 0 to iCounterItem, so row 0 holds the field names and rows 1 to n hold
            ' the values. For example, 3 selected rows and 2 return fields give a 4 x 2 array. In
            ' single mode the array is 2 x fields.
            ReDim oRes(iCounterItem, iNumReturnField)
            '______________________________________________________________________________

            If oConfigList.Multiscelta Then


                'Scorro tutti i campi
                For iCounterCol = 0 To iNumReturnField

                    'Ottengo il nome alfanumerico del campo da leggere
                    sNameField = GetNomeField(avReturnField(iCounterCol))
                    ' iIndex restarts for each column, so every column fills rows 1 to n in the
                    ' same grid order.
                    iIndex = 0

                    'Inserisco il nome del campo
                    oRes.SetValue(sNameField, iIndex, iCounterCol)
                    '___________________________________________________

                    'Controllo la cella selezionata e leggo quella sul database
                    For iCounterRow = 0 To GrdList.RowCount - 1
                        'Entro solo se è selezionato
                        If CBool(GrdList(iCounterRow, GRD_Column_SEL)) Then

                            'Sommo la riga
                            iIndex += 1

                            'Inserisco il valore del campo
                            oRes.SetValue((GrdList(GrdList.RowBookmark(iCounterRow), sNameField)).ToString, iIndex, iCounterCol)
                            '_____________________________________________________
                        End If
                        '_____________________________________________________
                    Next
                Next

            Else

                For iCounterCol = 0 To iNumReturnField

                    'Ottengo il nome alfanumerico del campo da leggere
                    sNameField = GetNomeField(avReturnField(iCounterCol))

                    'Inserisco il nome del campo
                    oRes.SetValue(sNameField, 0, iCounterCol)
                    '___________________________________________________

                    'Inserisco il valore del campo
                    oRes.SetValue((GrdList(GrdList.RowBookmark(GrdList.Row), sNameField)).ToString, 1, iCounterCol)
                    '_____________________________________________________

                Next

            End If

            'Metto i risultati nella variabile globale
            oItemListResult = oRes

            'Wow tutto bene
            Return True
        Catch ex As Exception
            ' On any error the user is told and False is returned, so the form stays open and
            ' oItemListResult keeps its previous value.
            MsgBox_EX("Attenzione si è verificato un errore nel caricamento dei risultati della lista." & vbCrLf &
                      "Descrizione Errore: " & Err.Description, MsgBoxStyle.OkOnly, "")
            Return False
        End Try
    End Function

    Private Function GetNomeField(ByVal iIndexField As Integer) As String
        Dim sNomeCampo As String = ""
        Try
            'Analizzo i campi richiesti
            iIndexField += 1
            Dim oTable As DataTable = oDataSetList.Tables(0)
            sNomeCampo = oTable.Columns(iIndexField).ColumnName

        Catch ex As Exception
            sNomeCampo = ""
        Finally
            GetNomeField = sNomeCampo
        End Try

    End Function

    Private Function GetFiledsReturn() As String()
        Try
            ' This splits on commas only. An empty ReturnField gives one empty entry, not an empty
            ' array.
            Return oParmList.ReturnField.Split(CType(",", Char))
        Catch ex As Exception
            Return New String() {}
        End Try
    End Function

    Private Function GetOptionalFiledsReturn() As String()
        Try
            'Verifico se è richiesto tutto o una parte
            If oParmList.OptionalReturnField = "*" Then
                Dim sAllField As String = GetAllFiledsTable()
                Return sAllField.Split(CType(",", Char))
            Else
                Return oParmList.OptionalReturnField.Split(CType(",", Char))
            End If
        Catch ex As Exception
            Return New String() {}
        End Try
    End Function

    Private Function GetFieldsInvisible() As String()
        Try
            Return oParmList.FieldsInvisible.Split(CType(",", Char))
        Catch ex As Exception
            Return New String() {}
        End Try
    End Function

    Private Function GetAllFiledsReturn() As String()
        Try
            'Verifico se è richiesto tutto o una parte
            Dim sReturnField As String

            If oParmList.OptionalReturnField = "*" Then
                sReturnField = GetAllFiledsTable()
            ElseIf oParmList.OptionalReturnField <> "" Then
                ' The optional fields are appended after the required ones, so the first return
                ' columns are always ReturnField.
                sReturnField = oParmList.ReturnField & "," & oParmList.OptionalReturnField
            Else
                sReturnField = oParmList.ReturnField
            End If

            'Ora creo il vettore
            Return sReturnField.Split(CType(",", Char))
        Catch ex As Exception
            Return New String() {}
        End Try
    End Function

    Private Function GetAllFiledsTable() As String
        Try
            Dim oTableTmp As DataTable = oDataSetList.Tables(0)
            Dim sColonneTable As String = ""

            'Leggo tutte la mia table salvata
            ' Ho system.int32 per cui togliendo 2 (XKey,XXCampo) mi fermo prima
            ' del tipo system.int32 e ottengo il primo punto di ordinamento
            For iCol = 0 To oTableTmp.Columns.Count - 2
                ' Only column indices are written here, and GetNomeField adds 1 to each. With 5
                ' table columns this gives "0,1,2,3", which maps to columns 1 to 4.
                sColonneTable = sColonneTable & IIf(sColonneTable <> "", ",", "") & iCol
            Next
            '________________________________________________________________________________________

            Return sColonneTable
        Catch ex As Exception
            Return ""
        End Try

    End Function

    Private Function GetLstNomiFields(ByVal sLstFields() As String) As String
        Try

            Dim sListField As String = ""
            Dim iCounterField As Integer
            Dim sNameField As String

            For iCounterField = 0 To UBound(sLstFields, 1)
                sNameField = ""

                'Controllo se è un numero o un nome
                If IsNumeric(sLstFields(iCounterField)) Then
                    'inserito numero e ricavo nome
                    sNameField = GetNomeField(sLstFields(iCounterField))
                Else
                    'Inserito nome valido, lo salvo in sNameField
                    sNameField = sLstFields(iCounterField)
                End If
                '__________________________________________________

                If sNameField <> "" Then sListField = sListField & IIf(sListField <> "", ";", "") & sNameField
            Next
            Return sListField

        Catch ex As Exception
            Return ""
        End Try
    End Function
    Private Function SetItemList() As Boolean
        Try
            Dim sNameField As String
            Dim oTable As DataTable
            Dim iRow As Integer

            If oConfigList.Multiscelta Then

                'Ora recupero gli elementi che mi hanno passato e li imposto
                If Not IsEmpty(oItemListSetting) Then
                    If oItemListSetting.Length > 0 Then
                        oTable = oDataSetList.Tables(0)
                        ' The key field may come as a column name or as a numeric index. The index
                        ' is resolved the same way as the return fields.
                        sNameField = oItemListSetting(0, 0)

                        If IsNumeric(sNameField) Then
                            'Ricavo il nome del campo
                            sNameField = GetNomeField(sNameField)
                        End If

                        ' The upper bound of the first dimension is the number of values after the
                        ' header row, so equality with the row count means every row was passed.
                        If oItemListSetting.GetUpperBound(0) = oTable.Rows.Count Then
                            'Ho richiesto tutto quindi perche'
                            SelezionaTutto(True)
                        Else
                            'Scorro tutti gli elementi
                            For iItem As Integer = 1 To oItemListSetting.GetUpperBound(0)
                                iRow = GetRowItemDataTable(sNameField, oItemListSetting(iItem, 0))

                                If iRow > -1 Then
                                    GrdList(iRow, GRD_Column_SEL) = True
                                End If
                            Next
                        End If
                    End If
                End If
            Else
                'Ora recupero gli elementi che mi hanno passato e li imposto
                If Not IsEmpty(oItemListSetting) Then
                    If oItemListSetting.Length > 0 Then
                        oTable = oDataSetList.Tables(0)
                        sNameField = oItemListSetting(0, 0)

                        If IsNumeric(sNameField) Then
                            'Ricavo il nome del campo
                            sNameField = GetNomeField(sNameField)
                        End If

                        iRow = GetRowItemDataTable(sNameField, oItemListSetting(1, 0))

                        ' In single mode, a value that is not found puts the cursor on the first
                        ' row.
                        If iRow < 0 Then
                            GrdList.Row = 0
                        Else
                            GrdList.Row = iRow
                        End If

                    End If
                End If

            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Function GetRowItemDataTable(ByVal sKeyFind As String, ByVal sValueKeyFind As String) As Integer
        Try
            Dim iRowFind As Integer
            ' BindingSource.Find returns the list index or -1, and any error is also mapped to -1.
            iRowFind = oDataBinding.Find(sKeyFind, sValueKeyFind)
            If iRowFind > -1 Then
                Return iRowFind
            Else
                Return -1
            End If

        Catch ex As Exception
            Return -1
        End Try
    End Function
    Private Function GetNumItemSel() As Integer
        Try
            Dim iCounterRow As Integer
            Dim iCountSelected As Integer = 0

            If oConfigList.Multiscelta Then
                'Controllo la cella selezionata e leggo quella sul database
                For iCounterRow = 0 To GrdList.RowCount - 1
                    If CBool(GrdList(iCounterRow, GRD_Column_SEL)) Then
                        'Sommo la riga
                        iCountSelected += 1
                    End If
                    '_____________________________________________________
                Next

            Else
                ' Single mode always returns one item, the current row. An error returns 0.
                iCountSelected = 1
            End If

            'Ritorno il conteggio degli elementi selezionati
            Return iCountSelected
        Catch ex As Exception
            Return 0
        End Try
    End Function
#End Region

#Region "Grid List"

#Region "KeyPress"

    Private Sub GrdList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles GrdList.KeyPress
        Try
            If bLoadingList Then Exit Sub
            ' With the filter bar shown, typed keys are left to the grid instead of the type-ahead
            ' search.
            If GrdList.FilterBar Then Exit Sub

            ' The key is marked as handled so the grid does not also act on it.
            e.Handled = True
            sSearchString = sSearchString & e.KeyChar

            Dim nRows As Integer = GrdList.Splits(0).Rows.Count ' rows on the current split
            Dim iStartRow, iRow As Integer
            iStartRow = GrdList.Row
            ' The search starts on the row after the current one and wraps around. If no row
            ' matches, the loop stops back on the starting row and the cursor does not move.
            iRow = (iStartRow + 1) Mod nRows

            Do While iRow <> iStartRow
                Dim s As String
                s = GrdList(iRow, GrdList.Col).ToString()
                ' The match is a case-insensitive prefix test on the current column, using every
                ' character typed since the last timer tick.
                If s.ToUpper().StartsWith(sSearchString.ToUpper) Then Exit Do ' it's a match
                iRow = (iRow + 1) Mod nRows
            Loop
            GrdList.Row = iRow
        Catch ex As Exception

        Finally

            ' Reset search string after two seconds
            TimerSearchString.Enabled = True
        End Try
    End Sub

    Private Sub TimerSearchString_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerSearchString.Tick
        ' The buffer is cleared and the timer stopped, so the next key starts a new search.
        sSearchString = String.Empty
        TimerSearchString.Enabled = False
    End Sub

#End Region

#Region "OwnerDrawCell"

    ' Paint the cell and highlight all substrings
    ' matching the current filter text in the
    ' specified cell.
    Private Sub GrdList_OwnerDrawCell(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.OwnerDrawCellEventArgs) _
    Handles GrdList.OwnerDrawCell

        ' Exit if we're not filtering.
        If bLoadingList Then Exit Sub
        ' Highlighting runs only while the filter bar is visible and the setting enables it.
        If GrdList.FilterBar = False Then Exit Sub
        If Not (oSettingList.HighlightWordFind) Then Exit Sub

        ' Get the filter text for the current
        ' column.
        Dim sFilterText As String = GrdList.Columns(e.Col).FilterText

        ' If the filter text is not empty, make
        ' all substrings matching the filter text
        ' appear in red.
        If (sFilterText <> "") Then

            ' Reset the cell background color.
            Dim sCellString As String = CType(e.Text, String)

            ' Get the first occurrence of the filter
            ' string in the cell text.
            Dim iPos As Integer = InStr(UCase(sCellString), UCase(sFilterText), CompareMethod.Text)

            ' The area covering the complete text
            Dim rFill As RectangleF = CType(e.CellRect, RectangleF)

            ' Loop through the cell text searching for
            ' more occurrences of the filter text.
            If (iPos > 0) Then
                ' The whole cell is repainted once before the highlights, so the matches are drawn
                ' on top of a full background and text.
                Dim fr As Brush = GetColorBrush(e.Style.BackColor)
                e.Graphics.FillRectangle(fr, rFill)
                e.Graphics.DrawString(sCellString, e.Style.Font, Brushes.Black, rFill)
            End If
            While (iPos > 0)

                ' The text containing the matching string
                Dim iLenght As Integer = sFilterText.Length

                Dim s As String = Microsoft.VisualBasic.Mid(sCellString, iPos, iLenght)

                Dim rMatchText As SizeF = New SizeF(e.Graphics.MeasureString(s, e.Style.Font))

                ' The x offset of the highlight is the measured width of the text before the
                ' match, since InStr positions are 1-based.
                Dim iSize As Integer = e.Graphics.MeasureString(Microsoft.VisualBasic.Mid(sCellString, 1, iPos - 1), e.Style.Font).Width

                ' The area covering the matching text
                Dim rFind As RectangleF = New RectangleF(CType(e.CellRect.X + iSize, Integer), CType(e.CellRect.Y, Integer), rMatchText.Width, rMatchText.Height)
                ' A transparent highlight colour skips the background fill, so only the match text
                ' colour changes.
                If oSettingList.ColorHighlightWordFind <> Color.Transparent Then e.Graphics.FillRectangle(GetColorBrush(oSettingList.ColorHighlightWordFind), rFind)
                e.Graphics.DrawString(s, e.Style.Font, GetColorBrush(oSettingList.ColorFontHighlightWordFind), rFind)

                ' Look for more matching text in the
                ' string.
                If (InStr(UCase(Microsoft.VisualBasic.Mid(sCellString, iPos + 1)), UCase(sFilterText), CompareMethod.Text) > 0) Then

                    ' The search restarts at iPos + 1, so the offset found there is added to iPos.
                    ' For "abcab" with filter "ab", iPos goes from 1 to 1 + 3 = 4.
                    iPos += InStr(UCase(Microsoft.VisualBasic.Mid(sCellString, iPos + 1)), UCase(sFilterText), CompareMethod.Text)
                Else
                    iPos = 0
                End If

                ' If there was at least one match in the cell,
                ' we're responsible for painting the cell.
                If (iPos = 0) Then e.Handled = True
            End While
        End If
    End Sub

#End Region

#Region "RowColChange"

    Private Sub GrdList_RowColChange(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs) Handles GrdList.RowColChange
        ' The count is refreshed only when the row changes. The grid row is 0-based, so row 0 of
        ' 50 shows "Records: 1 di 50".
        If e.LastRow <> GrdList.Row Then lblNumRst.Text = "Records: " & GrdList.Row + 1 & " di " & GrdList.RowCount
    End Sub

#End Region

    Private Sub GrdList_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GrdList.MouseMove
        iLastPosXGrid = e.X
        iLastPosYGrid = e.Y
    End Sub

#End Region

#Region "List Layout"

    Private Sub cmdMnuList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMnuList.Click
        Dim oPoint As Point = cmdMnuList.Location
        oPoint.X += cmdMnuList.Width - 1
        oPoint.Y += cmdMnuList.Height - 1
        Me.MnuStripMnuMain.Show(Me.cmdMnuList, oPoint)
    End Sub

#End Region

    Private Sub Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer.Tick
        Try
            ' This is a one-shot timer: it disables itself before moving focus to the grid.
            Timer.Enabled = False
            GrdList.Focus()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub GrdList_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GrdList.MouseDown
        ' The context menu opens only when the pointer is over a data cell, not over headers or
        ' empty space.
        If Me.GrdList.ColContaining(e.X) >= 0 And Me.GrdList.RowContaining(e.Y) >= 0 Then
            'Visualizzo se tasto destro
            If e.Button = Windows.Forms.MouseButtons.Right Then MnuStripList.Show(GrdList, e.Location)
        End If
    End Sub

    Private Sub CmdConfigColsList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdConfigColsList.Click
        CmdConfigColsList.Checked = Not CmdConfigColsList.Checked
        If CmdConfigColsList.Checked Then
            GrdList.AllowColMove = True
        Else
            GrdList.AllowColMove = False
        End If

    End Sub

End Class
