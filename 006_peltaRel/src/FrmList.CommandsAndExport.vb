' Handles the list form's commands: it toggles the grid's filter bar, zoom and grouping, binds the
' loaded data set to the grid with a leading boolean selection column, shows the settings panel
' and query text, reopens the list from an SQL editor, prints a settings sheet and exports the
' grid to Excel or PDF. The handlers share form state. bLoadingList makes them do nothing while a
' list is loading, oDataSetList and oParmList feed the binding and labels, and sPathExport carries
' the export folder from ExportGridTo into GetNomeFileExport and GetMaxNumFileList. Reloading
' always runs in order: store the SQL, execute it into oDataSetList, then rebind through
' LoadDataSet. Option Compare Text makes string comparisons in the file case-insensitive.
Option Compare Text

Imports System.ComponentModel
Imports C1.Win.C1TrueDBGrid
Imports System.Drawing
Imports System.Drawing.Printing


Partial Public Class FrmList
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Name and caption of the Boolean column that LoadDataSet inserts at ordinal 0 of the first
    ''' table, so every row gets a selection flag that starts as False.
    ''' </summary>
    Private Const GRD_Column_SEL As String = "Sel"


    ''' <summary>
    ''' ATTIVA DISATTIVA FILTRO DI RICERCA
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FilterColumns()
        ' Ignored while the list is loading, so the filter state is never changed in the middle of
        ' a bind.
        If bLoadingList Then Exit Sub
        Dim iCount As Integer
        Dim iColumnFilter As Integer
        ' Works as a toggle. If the filter bar is off, it is switched on and the count label is
        ' shown. Otherwise every column's filter text is cleared before the bar is hidden, so rows
        ' hidden by a filter come back.
        If Not GrdList.FilterBar Then
            iCount = 0
            GrdList.FilterBar = True
            GrdList.FilterActive = True
            GrdList.AllowFilter = False
            ' Compares the rows the grid shows with the rows in the underlying table, e.g.
            ' "Records: 12 di 40".
            lblNumRstFilter.Text = "Records: " & GrdList.RowCount & " di " & oDataSetList.Tables(0).Rows.Count
            lblNumRstFilter.Visible = True
            iColumnFilter = 0
            ' A numeric FieldFilter gives the zero-based data column that receives the cursor. An
            ' empty or non-numeric value falls back to 0.
            If oParmList.FieldFilter <> "" Then
                If IsNumeric(oParmList.FieldFilter) Then
                    iColumnFilter = C2Int(oParmList.FieldFilter)
                Else
                    iColumnFilter = 0
                End If
            End If
            ' The +1 steps past the Sel column that LoadDataSet places at ordinal 0, so a
            ' FieldFilter of "2" puts the cursor on grid column 3.
            GrdList.Col = iColumnFilter + 1
        Else
            iCount = 0
            While GrdList.Columns.Count > iCount
                GrdList.Columns(iCount).FilterText = ""
                ' Lets pending window messages run between clearing each column's filter.
                Application.DoEvents()
                iCount += 1
            End While

            GrdList.FilterBar = False
            GrdList.FilterActive = False
            GrdList.AllowFilter = False
            lblNumRstFilter.Visible = False
        End If
    End Sub


    ''' <summary>
    ''' Carica la percentuale dello zoom della griglia
    ''' </summary>
    ''' <param name="sText"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetPercentGrid(ByVal sText As String) As Single
        ' Turns zoom text into a factor by removing "%", trimming and converting implicitly to
        ' Single, then dividing by 100, so "150%" gives 1.5. Text that cannot convert raises an
        ' error, and the result falls back to 1 (100%).
        Dim fReturn As Single

        Try

            fReturn = Trim(Replace(sText, "%", ""))
            fReturn = fReturn / 100

            Return fReturn
        Catch ex As Exception
            fReturn = 1

            Return fReturn
        Finally
            GetPercentGrid = fReturn
        End Try
    End Function

    ''' <summary>
    ''' Imposta lo zoom della griglia
    ''' </summary>
    ''' <param name="pcnt"></param>
    ''' <param name="bForzaZoom"></param>
    ''' <remarks></remarks>
    Private Sub ZoomGrd(ByVal pcnt As Single, Optional ByVal bForzaZoom As Boolean = False)
        ' Every size is computed from the base values iRowHeight, iRecSelWidth, sFontSize and
        ' iHeaderHeight, so zooms never compound: with a base row height of 20, a factor of 1.5
        ' gives 30 whatever zoom was applied before.
        Dim iCount, iMaxCol As Integer
        ' bForzaZoom lets a caller apply the zoom even while bLoadingList is set.
        If Not bForzaZoom Then
            If bLoadingList Then Exit Sub
        End If
        GrdList.RowHeight = CInt(iRowHeight * pcnt)
        GrdList.RecordSelectorWidth = CInt(iRecSelWidth * pcnt)
        GrdList.Styles("Normal").Font = New Drawing.Font(GrdList.Styles("Normal").Font.FontFamily, sFontSize * pcnt)
        iMaxCol = GrdList.Splits(0).DisplayColumns.Count - 1
        ' The new font changes text widths, so each display column of the first split is
        ' auto-sized again.
        For iCount = 0 To iMaxCol
            GrdList.Splits(0).DisplayColumns(iCount).AutoSize()
        Next
        GrdList.Splits(0).ColumnCaptionHeight = CInt(iHeaderHeight * pcnt)
    End Sub

    Private Sub cboZoom_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboZoom.SelectionChangeCommitted
        Dim pcnt As Single
        ' Any error from parsing or zooming is swallowed, so a failed change leaves the grid as it
        ' was.
        Try
            If bLoadingList Then Exit Sub
            pcnt = GetPercentGrid(CStr(cboZoom.SelectedItem))
            ZoomGrd(pcnt)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdEsci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEsci.Click
        ' The caller reads oFormResult once the form closes; this path reports Cancel.
        oFormResult = DialogFormResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdConferma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConferma.Click

        ' The form closes with Confirm only when GetResultSelList returns True; otherwise it stays
        ' open.
        If GetResultSelList() Then
            oFormResult = DialogFormResult.Confirm
            Me.Close()
        End If
    End Sub

    Private Sub cmdGroupColumns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGroupColumns.Click, cmdGroupColumns_1.Click
        GroupColumns()
    End Sub

    ''' <summary>
    ''' Switches between Normal and GroupBy views and shows the group-by area only in GroupBy mode,
    ''' so each call undoes the previous one.
    ''' </summary>
    Private Sub GroupColumns()
        Dim bGroups As Boolean
        If GrdList.DataView = DataViewEnum.Normal Then
            bGroups = True
        Else
            bGroups = False
        End If
        GrdList.GroupByAreaVisible = bGroups
        If Not GrdList.GroupByAreaVisible Then
            GrdList.DataView = DataViewEnum.Normal
        Else
            GrdList.DataView = DataViewEnum.GroupBy
        End If
    End Sub

    ''' <summary>
    ''' Binds the data set's first table to the grid, fills the info labels and query text,
    ''' configures the columns and, when bLoadAll is set, loads schema tables. If oDataSetList is
    ''' Nothing, nothing is bound but True is still returned. Any error shows a message and returns
    ''' False.
    ''' </summary>
    Private Function LoadDataSet(Optional ByVal bLoadAll As Boolean = True) As Boolean
        Dim sSQL As String
        Dim ClmnSelected As DataColumn
        Dim sCloneSQL As String
        Dim oDataViewSmall As DataView
        Try
            If Not oDataSetList Is Nothing Then
                oDataSetList.CaseSensitive = False
                ClmnSelected = Nothing
                ClmnSelected = New DataColumn
                ClmnSelected.ColumnName = GRD_Column_SEL
                ClmnSelected.Caption = GRD_Column_SEL
                ClmnSelected.DataType = Type.GetType("System.Boolean")
                ClmnSelected.DefaultValue = False
                ' The table must not already contain a Sel column: a duplicate name makes Add
                ' throw, which lands in the Catch and returns False.
                oDataSetList.Tables(0).Columns.Add(ClmnSelected)
                ClmnSelected = oDataSetList.Tables(0).Columns(GRD_Column_SEL)
                ' Moves the selection column to the front, which the column offset in
                ' FilterColumns relies on.
                ClmnSelected.SetOrdinal(0)
                oDataViewSmall = New DataView
                ' The grid is bound to the table's default view. oDataBinding is set up on the
                ' same table but is not passed to the grid here.
                oDataViewSmall = oDataSetList.Tables(0).DefaultView
                oDataBinding = New BindingSource()
                oDataBinding.DataSource = oDataSetList
                oDataBinding.DataMember = oDataSetList.Tables(0).TableName
                ' Drops any earlier binding before the view is bound. Passing False as holdFields
                ' lets the grid regenerate its columns from the new source.
                GrdList.DataSource = Nothing
                GrdList.SetDataBinding()
                GrdList.SetDataBinding(oDataViewSmall, "", False)
                ' Row is zero-based and is shown unadjusted only when there are no rows; otherwise
                ' the first row shows as "Records: 1 di 25".
                If GrdList.RowCount = 0 Then
                    lblNumRst.Text = "Records: " & GrdList.Row & " di " & GrdList.RowCount
                Else
                    lblNumRst.Text = "Records: " & (GrdList.Row + 1) & " di " & GrdList.RowCount
                End If
                lblValueInfoID.Text = oParmList.NumberList
                lblValueInfoCaption.Text = oParmList.Caption
                lblValueInfoFilelds.Text = GetLstNomiFields(GetFiledsReturn())
                chkValueInfoLstStandard.Checked = IIf(oParmList.IsStandard, True, False)
                sSQL = oParmList.QuerySql
                sCloneSQL = oParmList.WhereQuerySql
                ' The extra condition is joined with AND if the query text contains WHERE anywhere
                ' (the test is case-insensitive and purely textual), otherwise with WHERE. "SELECT
                ' * FROM T" plus "A=1" becomes "SELECT * FROM T WHERE A=1". The result is only
                ' displayed here.
                If sCloneSQL <> "" Then
                    If InStr(UCase(sSQL), "WHERE", CompareMethod.Text) > 0 Then
                        sSQL &= " AND " & sCloneSQL
                    Else
                        sSQL &= " WHERE " & sCloneSQL
                    End If
                End If
                txtQuerySql.Text = sSQL
                ConfigColumns()
                ' Schema tables load only on a full load; callers pass False to skip them.
                If bLoadAll Then
                    LoadSchemaTables()
                End If
                ' impostiamo il focus sulla griglia
                GrdList.Focus()
            Else

            End If
            Return True
        Catch ex As Exception
            ' Err.Description is read from the Visual Basic Err object, which the caught exception
            ' has filled.
            MsgBox_EX("Attenzione si è verificato un errore nel caricamento dei dati in griglia." & vbCrLf & Err.Description, MsgBoxStyle.Exclamation, "")
            Return False
        End Try
    End Function


    Private Sub cmdBackToList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBackToList.Click
        VisualizzaSetting(False)
    End Sub

    Private Sub cmdSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSetting.Click, cmdSetting_1.Click
        VisualizzaSetting(True)
    End Sub

    ''' <summary>
    ''' Brings the settings panel in front of the grid and shows it, or sends it behind the grid and
    ''' hides it.
    ''' </summary>
    Private Sub VisualizzaSetting(ByVal bView As Boolean)
        If bView Then
            PnlConfigList.BringToFront()
            PnlConfigList.Visible = True
        Else
            PnlConfigList.SendToBack()
            PnlConfigList.Visible = False
        End If
    End Sub

    Private Sub lblCopyClipboard_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblCopyClipboard.LinkClicked
        Dim sQuerySql As String
        sQuerySql = C2Str(txtQuerySql.Text.ToString)
        ' Clipboard.SetText rejects an empty string, so the copy happens only when there is query
        ' text.
        If sQuerySql.Length > 0 Then
            System.Windows.Forms.Clipboard.SetText(sQuerySql)
        End If
    End Sub

    Private Sub cmdEditorSQL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditorSQL.Click
        LoadEditorSql()
    End Sub

    ''' <summary>
    ''' oSettingList.ViewStyleEditorSql picks the Standard or Advanced editor form. Both get the
    ''' same connection and list configuration, and on Confirm the SQL they return reloads the list.
    ''' Any other setting does nothing, and errors are swallowed.
    ''' </summary>
    Private Sub LoadEditorSql()
        Try
            Select Case oSettingList.ViewStyleEditorSql
                Case ListSetting.ClsSettingList.ListViewEditorSql.Standard
                    Dim oForm As New FrmSqlEditor
                    oForm.ConExecuteList = oConExecuteList
                    oForm.ConfigList = oConfigList
                    oForm.ShowDialog()
                    If oForm.FormResult() = FrmSqlEditor.DialogFormResult.Confirm Then
                        LoadNewList(oForm.StrQuerySql)
                    End If
                    oForm = Nothing
                Case ListSetting.ClsSettingList.ListViewEditorSql.Advanced
                    Dim oForm As New FrmSqlBuilder
                    oForm.ConExecuteList = oConExecuteList
                    oForm.ConfigList = oConfigList
                    oForm.ShowDialog()
                    If oForm.FormResult() = FrmSqlBuilder.DialogFormResult.Confirm Then
                        LoadNewList(oForm.StrQuerySql)
                    End If
                    oForm = Nothing
            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Writes the new SQL into oConfigList.ParamList, runs the list query into oDataSetList, then
    ''' rebinds through LoadDataSet, which by default also reloads schema tables. Any exception
    ''' returns False without a message, and the cursor is reset in every case.
    ''' </summary>
    Private Function LoadNewList(ByVal sQuerySql As String) As Boolean
        Try
            Me.Cursor = Cursors.WaitCursor
            oConfigList.ParamList.QuerySql = sQuerySql
            ExecuteQueryList(oParmList, oConExecuteList.ConnectionDB, oDataSetList)
            LoadDataSet()
            Return True
        Catch ex As Exception
            Return False
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Function

    Private Sub cmdPrintConfigList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintConfigList.Click
        StampaSchedaLista()
    End Sub

    ''' <summary>
    ''' Sets up the print document on the default printer and shows it in a maximized preview. The
    ''' preview draws the page through PrintDocument_PrintPage. Returns False if any step throws.
    ''' </summary>
    Public Function StampaSchedaLista() As Boolean
        Try
            PrintDocument.DocumentName = "Scheda Lista"
            PrintDocument.PrinterSettings.PrinterName = DefaultPrinterName()
            PrintPreviewDialog.WindowState = System.Windows.Forms.FormWindowState.Maximized
            PrintPreviewDialog.Document = PrintDocument
            PrintPreviewDialog.ShowDialog()
            PrintPreviewDialog.TopLevel = True
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    '----------------------------------------------Stampa---------------------------------------

    '---------------------------------------Alignment-----------------------------------------

    ' Printing Document Events
    Private Sub PrintDocument_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument.PrintPage
        Dim MyHeaderFont As New Font("Arial", 18, FontStyle.Bold)
        Dim MyLabelFont As New Font("Arial", 18, FontStyle.Bold)
        Dim MySectionFont As New Font("Arial", 10, FontStyle.Bold)
        Dim MyContentFont As New Font("Arial", 10)
        Dim MyFooterFont As New Font("Arial", 8)
        Dim MyRightAlignment As Integer = 340

        ' Everything fits on one page, which is why HasMorePages is set to False.
        Try
            ' The positions below are in hundredths of an inch, the printer's Display unit, as the
            ' page margins are.
            e.Graphics.PageUnit = GraphicsUnit.Display

            ' No more pages to Print - this just ensures we loose nothing.
            e.HasMorePages = False

            ' This allows us to see what we are aiming at!
            Dim y As Integer = 0
            ' Draws tick marks 10 units apart along the left edge and the top edge as alignment
            ' guides.
            Dim x As Integer = 0
            While y < e.PageSettings.Margins.Right
                e.Graphics.DrawLine(Pens.Green, 0, y, 20, y)
                y += 10
            End While
            While x < e.PageSettings.Margins.Bottom
                e.Graphics.DrawLine(Pens.Yellow, x, 0, x, 20)
                x += 10
            End While

            ' To add in the page header!
            e.Graphics.DrawString("", MyHeaderFont, Brushes.Black, 250, 100) '"Arial18B" MyHeaderFont
            e.Graphics.DrawString("Database:", MyFooterFont, Brushes.Black, 10, 10) '"Arial8" MyFooterFont
            ' The print timestamp starts at the x position equal to the right margin's width.
            e.Graphics.DrawString("Stampato il " & Now(), MyFooterFont, Brushes.Black, e.PageSettings.Margins.Right, 10) '"Arial8" MyFooterFont

            e.Graphics.DrawString("Scheda Impostazioni Lista ", MyHeaderFont, Brushes.Green, 50, 10)  '"Arial18B" MyHeaderFont      
            ' Draws a red rule under the title, stopping 10 units short of the right-margin value.
            e.Graphics.DrawLine(Pens.Red, 10, 15, e.PageSettings.Margins.Right - 10, 15)

            e.Graphics.DrawString("Descrizione Lista:", MySectionFont, Brushes.Black, 100, 110)
            ' Values print at x=300, beside their labels at x=100, on the same line.
            e.Graphics.DrawString(oParmList.Caption, MySectionFont, Brushes.Black, 300, 110)
            e.Graphics.DrawString("Denominazione Società:", MySectionFont, Brushes.Black, 100, 135)
            e.Graphics.DrawString("", MySectionFont, Brushes.Black, 300, 135)
            '------------------------------------- LISTE -------------------------

            e.Graphics.DrawLine(Pens.Red, 50, 160, 750, 160)

            ' Output Header Information
            e.Graphics.DrawString("Filtri Applicati:", MySectionFont, Brushes.Black, 50, 200)

            ' The filter rows print their labels 25 units apart with empty values at x=300.
            e.Graphics.DrawString("Tipo Documento:", MyContentFont, Brushes.Black, 100, 225) '"Arial10" MyContentFont
            e.Graphics.DrawString("", MyContentFont, Brushes.Black, 300, 225)
            e.Graphics.DrawString("Da Data:", MyContentFont, Brushes.Black, 100, 250)
            e.Graphics.DrawString("", MyContentFont, Brushes.Black, 300, 250)
            e.Graphics.DrawString("A Data:", MyContentFont, Brushes.Black, 100, 275)
            e.Graphics.DrawString("", MyContentFont, Brushes.Black, 300, 275)


        Catch ex As Exception
            MsgBox_EX("Attenzione si è verificato un errore nella stampa della scheda della lista." & vbCrLf & Err.Description, MsgBoxStyle.Exclamation, "")
        End Try


    End Sub

    ''' <summary>
    ''' Uses the default bExportGraphics of False, so the "Excel" export is a tab-delimited file
    ''' with an .xls name.
    ''' </summary>
    Private Sub cmdExportToExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExportToExcel.Click, cmdExportToExcel_1.Click
        ExportGridTo(TypeExport.Excel)
    End Sub

    Private Sub cmdExportToPDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExportToPDF.Click, cmdExportToPDF_1.Click
        ExportGridTo(TypeExport.Pdf)
    End Sub

    Private Sub BackgroundWorkerExport_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerExport.DoWork

    End Sub

    Private Sub BackgroundWorkerExport_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorkerExport.RunWorkerCompleted

    End Sub


    ''' <summary>
    ''' Works out the folder and file name from the TypeExportList setting, creates the folder if it
    ''' is missing, and resolves a clash with an existing file. It then writes the grid as a
    ''' delimited file, an Excel file or a PDF, and offers to open the folder. Cancelling a dialog
    ''' exits early, and the Finally block still resets the cursor.
    ''' </summary>
    Private Sub ExportGridTo(ByVal oTypeExport As TypeExport, Optional ByVal bExportGraphics As Boolean = False)
        Dim sFileSave, sFilterSave, sFile, sNameFile As String
        Dim bCanWrite As Boolean
        Dim sFilePreUpload As String = ""
        Dim oColumn As C1DisplayColumn
        Try
            Me.Cursor = Cursors.WaitCursor
            sNameFile = ""
            Select Case oSettingList.TypeExportList
                Case ListSetting.ClsSettingList.TypeExport.ExportNormal
                    sPathExport = FormattaDirectory(oSettingList.PathExportList)
                    ' The name is the list caption plus a fixed suffix; a caption of "Clienti"
                    ' gives "ClientiExportLista.pdf".
                    sNameFile = oParmList.Caption & "ExportLista" & IIf(oTypeExport = TypeExport.Pdf, ".pdf", ".xls")

                Case ListSetting.ClsSettingList.TypeExport.ExportSelName
                    sFilterSave = ""
                    Select Case oTypeExport
                        Case TypeExport.Excel
                            sFilterSave = "Excel files (*.xls)|*.xls|Excel Files (*.xlsx)|*.xlsx"
                        Case TypeExport.Pdf
                            sFilterSave = "PDF (*.PDF)|*.PDF"
                    End Select
                    sNameFile = oParmList.Caption & "ExportLista" & IIf(oTypeExport = TypeExport.Pdf, ".pdf", ".xls")
                    ' The save dialog starts from the current sPathExport. The chosen path is then
                    ' split back into the folder and the name.
                    sFileSave = SaveFile(sPathExport, sNameFile, sFilterSave)
                    If sFileSave <> "" Then
                        sPathExport = GetPathFile(sFileSave, False)
                        sNameFile = GetNomeFile(sFileSave, False)
                    Else
                        MsgBox_EX("Esportazione annullata dall'utente.", MsgBoxStyle.Information, "")
                        Exit Sub
                    End If

                Case ListSetting.ClsSettingList.TypeExport.ExportSelPath
                    ' Asks the user for a folder, passing sPathExport to the dialog. Any result
                    ' other than OK cancels the export.
                    If OpenFolder(FormattaDirectory(My.Application.Info.DirectoryPath), FormattaDirectory(oSettingList.PathExportList), sPathExport, "Selezionare un percorso per" &
                        " l'esportazione della lista corrente") <> Windows.Forms.DialogResult.OK Then
                        MsgBox_EX("Esportazione annullata dall'utente.", MsgBoxStyle.Information, "")
                        Exit Sub
                    End If

                    sNameFile = oParmList.Caption & "ExportLista" & IIf(oTypeExport = TypeExport.Pdf, ".pdf", ".xls")
            End Select
            ' Creates the whole directory chain, so a configured folder that does not exist yet
            ' still works.
            If Not DirExist(sPathExport) Then
                CreaTreeDirectory(sPathExport)
            End If
            Select Case oTypeExport
                Case TypeExport.Excel
                    Try
                        ' The folder and name are joined directly, so sPathExport must end with a
                        ' path separator.
                        sFile = sPathExport & sNameFile

                        bCanWrite = True
                        ' For an existing file, Yes deletes it and writes in its place, No writes
                        ' to the next numbered name from GetNomeFileExport, and any other answer
                        ' cancels the write.
                        If FileExists(sFile) Then
                            Select Case MsgBox_EX("Il file esiste già. Sovrascrivere?", vbOKCancel + vbAbortRetryIgnore + vbQuestion, "")
                                Case MsgBoxResult.Yes
                                    DeleteFile(sFile)
                                    bCanWrite = True
                                Case MsgBoxResult.No
                                    sFile = GetNomeFileExport(sFile)
                                    bCanWrite = True
                                Case Else
                                    bCanWrite = False
                            End Select
                        End If

                        If bCanWrite Then
                            ' The graphical export first sets Merge to None on every display
                            ' column, then writes a real Excel file. The default export writes all
                            ' rows as tab-delimited text.
                            If bExportGraphics Then
                                For Each oColumn In GrdList.Splits(0).DisplayColumns
                                    oColumn.Merge = ColumnMergeEnum.None
                                Next
                                GrdList.ExportToExcel(sFile)

                            Else
                                GrdList.ExportToDelimitedFile(sFile, RowSelectorEnum.AllRows, vbTab)
                            End If
                            ' sFilePreUpload is set only after the write call returns, so the
                            ' success prompt depends on a file that was actually written.
                            sFilePreUpload = sFile
                        End If


                    Catch ex As Exception

                    End Try
                Case TypeExport.Pdf
                    Try
                        sFile = sPathExport & sNameFile

                        bCanWrite = True
                        If FileExists(sFile) Then
                            Select Case MsgBox_EX("Il file esiste già. Sovrascrivere?", vbOKCancel + vbAbortRetryIgnore + vbQuestion, "")
                                Case MsgBoxResult.Yes
                                    DeleteFile(sFile)
                                    bCanWrite = True
                                Case MsgBoxResult.No
                                    sFile = GetNomeFileExport(sFile)
                                    bCanWrite = True
                                Case Else
                                    bCanWrite = False
                            End Select
                        End If

                        If bCanWrite Then
                            ' An exception from the PDF export is swallowed, and sFilePreUpload
                            ' stays empty.
                            GrdList.ExportToPDF(sFile)
                            sFilePreUpload = sFile
                        End If

                    Catch ex As Exception

                    End Try
            End Select
            ' The success prompt appears only if writing was allowed and the file now exists. Yes
            ' opens the file's folder, and errors from opening it are ignored.
            If bCanWrite Then
                If FileExists(sFilePreUpload) Then
                    If MsgBox_EX("Esportazione eseguita con successo." & vbCrLf & sNameFile & vbCrLf & "Aprire il percorso del file?", vbYesNo + vbInformation, "") = MsgBoxResult.Yes Then
                        Try
                            ApriConShell(GetPathFile(sFilePreUpload, False))
                        Catch ex As Exception
                        End Try
                    End If
                End If
            End If
        Catch ex As Exception
        Finally
            ' Runs on every path, including the early Exit Sub after a cancelled dialog.
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ' Restituisce il Nome file Progressivo
    Private Function GetNomeFileExport(ByVal sFile As String) As String
        ' Builds "<folder><name>_NNN<ext>" with a number one above the highest found. With
        ' "Lista_003.xls" present, "Lista.xls" becomes "Lista_004.xls". Any error returns an empty
        ' string.
        Dim sNomeFileProgressivo As String
        Dim sCurrentSubfolderName As String
        Dim iNumFile As Integer
        Dim sExtFile As String
        Dim sNomeFile As String
        Dim sFolder As String

        Try

            sFolder = GetPathFile(sFile, False)

            sNomeFile = GetNomeFile(sFile, True)
            sExtFile = System.IO.Path.GetExtension(sFile)
            ' The search pattern matches numbered copies of the same base name, e.g.
            ' "Lista_*.xls".
            sCurrentSubfolderName = sNomeFile & "_*" & sExtFile
            iNumFile = GetMaxNumFileList(sCurrentSubfolderName, sNomeFile, sExtFile)
            iNumFile += 1
            sNomeFileProgressivo = sFolder & sNomeFile & "_" & Format(iNumFile, "000") & sExtFile
            Return sNomeFileProgressivo
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ' restituisce il numero Maggiore
    Private Function GetMaxNumFileList(ByVal sSearchPattern As String, ByVal sNomeFile As String, ByVal sExtFile As String) As Integer
        ' Searches sPathExport for the pattern and takes the number from the last path in the
        ' returned array: "Lista_003.xls" loses "Lista_" and ".xls", leaving "003", which becomes
        ' 3. With no matches it returns 1, so the first numbered copy is _002. An exception
        ' returns 0.
        Try
            Dim arrFilesList() As String
            Dim iMaxNumFile As Integer
            Dim sNumeroString As String
            Dim sFullNameFile As String
            arrFilesList = IO.Directory.GetFiles(sPathExport, sSearchPattern)
            iMaxNumFile = 1
            If arrFilesList.Length > 0 Then
                sFullNameFile = GetNomeFile(arrFilesList(arrFilesList.Length - 1), False)
                sNumeroString = Replace(sFullNameFile, sNomeFile & "_", "")
                sNumeroString = Replace(sNumeroString, sExtFile, "")
                iMaxNumFile = C2Int(sNumeroString)
            End If
            Return iMaxNumFile
        Catch ex As Exception
            Return 0
        End Try
    End Function


    Private Sub PrintGridList()
        Try
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cboLayoutList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLayoutList.SelectedIndexChanged
        Try
            If bLoadingList Then Exit Sub
            Dim iNumberLayout As Integer
            ' SelectedValue must convert to a layout number; if it cannot, the exception is
            ' swallowed and the layout is left unchanged.
            iNumberLayout = cboLayoutList.SelectedValue
            LoadLayoutList(iNumberLayout, False)
            ' Records the index of the last display column once the chosen layout is applied.
            iLstColLayout = GrdList.Splits(0).DisplayColumns.Count - 1
        Catch ex As Exception
        End Try
    End Sub

    Private Sub CmdLayoutList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim oItem As System.Windows.Forms.ToolStripMenuItem
            Dim iNumLayout As Integer
            Dim lTagVal As Int64
            Dim sName As String
            oItem = CType(sender, System.Windows.Forms.ToolStripMenuItem)
            ' The menu item's Tag holds the layout number, converted with C2Int.
            lTagVal = C2Int(oItem.Tag)
            iNumLayout = lTagVal
            sName = oItem.Text
            ' Copies the clicked item's caption into the layout combo's text, then records the
            ' last display-column index as the combo handler does.
            cboLayoutList.Text = sName
            iLstColLayout = GrdList.Splits(0).DisplayColumns.Count - 1
        Catch ex As Exception
        Finally

        End Try
    End Sub

End Class
