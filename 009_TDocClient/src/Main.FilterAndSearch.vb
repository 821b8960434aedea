' Drives the document grid's filter combo and its search dialog. Choosing a filter sets an
' expression on the Stato column, switches between the standard and history data layouts, reloads
' the grid, then scans the flagged rows to decide which of restore and transmit to enable. A
' search builds Rec, a collection of list indices of matching rows, and FindRowForSearch walks it
' through NextSearchIdx, reopening the dialog once it runs out. Search settings live in the Mem*
' fields, so a search run without the dialog reuses them. Other helpers edit extra fields of the
' current row and save the document table to its XML file.
Imports C1.Win.C1TrueDBGrid
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports PDFView
Imports O2S.Components.PDF4NET

Partial Public Class Main
    Inherits System.Windows.Forms.Form

#Region " Code For Windows Form Designer"

    ''' <summary>
    ''' Members follow the order of cbFiltri's items, so SelectedIndex is compared with them
    ''' directly; HISTORY_DOC is 4, the literal tested in cbFiltri_SelectedIndexChanged.
    ''' </summary>
    Private Enum Filtri
        ALL_DOC = 0
        TO_TRASF_DOC
        TRASF_DOC
        ERROR_DOC
        HISTORY_DOC
    End Enum
    Private Property MemTipoSearch As String


#End Region

#Region " DOCUMENTI Eventi "

    Private Sub cbFiltri_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbFiltri.SelectedIndexChanged
        Dim IsSel As Boolean
        Dim SingoloDocOK As Boolean
        Dim oRecord As DataRowView
        Dim Dir As String
        Dim i As Int32
        Dim n As Int32
        Dim iDoc As Integer

        ' With no item selected, nothing is reloaded and no buttons change.
        If cbFiltri.SelectedIndex = -1 Then Exit Sub
        txtPath.Text = ConfigExe.PathPDF
        ' In the history view the first and third delete-menu items are disabled; in every other
        ' view cmdElimina is enabled only when the client XML database file exists in the startup
        ' folder.
        If cbFiltri.SelectedIndex = 4 Then
            MenuElimina.Items(0).Enabled = False
            MenuElimina.Items(2).Enabled = False
        Else
            MenuElimina.Items(0).Enabled = True
            MenuElimina.Items(2).Enabled = True
            Dir = FormattaDirectory(Application.StartupPath)
            If FileExists(Dir & XMLCLIENTDB) = False Then
                cmdElimina.Enabled = False
            Else
                cmdElimina.Enabled = True
            End If
        End If
        ' The order matters: the filter and data layout must be set before the grid reloads, and
        ' the first document can be shown only once the grid holds the new rows.
        DefineFilter()
        LoadDocumentiInGrid()
        LoadDocument(0)

        SingoloDocOK = False
        IsSel = False

        ' Column 1 is read as a Boolean flag and column 5 as the status. IsSel notes a flagged row
        ' in error, SingoloDocOK a flagged row that is inserted or XML, and the loop stops as soon
        ' as both have been seen.
        If cbFiltri.SelectedIndex = Filtri.ALL_DOC Then
            Try
                If oDataView.Count > 0 Then
                    For i = 0 To oDataView.Count - 1
                        oRecord = oDataView(i)
                        If (C2Bool(oRecord.Item(1)) And C2Int(oRecord.Item(5)) = StatoDocumento.DocumentoError) Then
                            IsSel = True
                            If (IsSel And SingoloDocOK) Then
                                Exit For
                            End If
                        End If
                        If (C2Bool(oRecord.Item(1)) And (C2Int(oRecord.Item(5)) = StatoDocumento.DocumentoInserito Or
                                                        C2Int(oRecord.Item(5)) = StatoDocumento.DocumentoXml)) Then
                            SingoloDocOK = True
                            If (IsSel And SingoloDocOK) Then
                                Exit For
                            End If
                        End If
                    Next
                End If
            Catch ex As Exception
                IsSel = False
                SingoloDocOK = False
            End Try

        ElseIf cbFiltri.SelectedIndex = Filtri.ERROR_DOC Then
            Try
                If oDataView.Count > 0 Then
                    For n = 0 To oDataView.Count - 1
                        oRecord = oDataView(n)
                        If (C2Bool(oRecord.Item(1)) And C2Int(oRecord.Item(5)) = StatoDocumento.DocumentoError) Then
                            IsSel = True
                            Exit For
                        End If
                    Next
                End If
            Catch ex1 As Exception
                SingoloDocOK = False
            End Try

        Else
            Try
                If oDataView.Count > 0 Then
                    For iDoc = 0 To oDataView.Count - 1
                        oRecord = oDataView(iDoc)
                        If (C2Bool(oRecord.Item(1)) And (C2Int(oRecord.Item(5)) = StatoDocumento.DocumentoInserito Or
                            C2Int(oRecord.Item(5)) = StatoDocumento.DocumentoXml)) Then
                            SingoloDocOK = True
                            Exit For
                        End If
                    Next
                End If
            Catch ex2 As Exception
                SingoloDocOK = False
            End Try
        End If

        ' When both kinds are flagged, neither action is offered. For example, one flagged error
        ' row plus one flagged inserted row disables both buttons, while the error row alone would
        ' enable only restore.
        If (IsSel And SingoloDocOK) Then
            CmdRipristina.Enabled = False
            cmdTrasmetti.Enabled = False
        Else
            CmdRipristina.Enabled = IsSel
            cmdTrasmetti.Enabled = SingoloDocOK
        End If

        ' The document box and export both follow whether the reload left any rows in the grid.
        If GrdFiles.RowCount > 0 Then
            BoxDocument.Enabled = True
        Else
            BoxDocument.Enabled = False
        End If

        If GrdFiles.RowCount > 0 Then
            cmdExport.Enabled = True
        Else
            cmdExport.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' False disables most commands and enables cmdElimina. True re-enables only CmdCarica,
    ''' cmdPulisci and cmdDelFiles, so export, transmit, cmdSelDesel and CmdConfigura keep whatever
    ''' state was last set.
    ''' </summary>
    Private Sub OnOffStorico(ByVal OnOff As Boolean)
        If OnOff = False Then
            CmdCarica.Enabled = False
            cmdDelFiles.Enabled = False

            cmdExport.Enabled = False
            cmdTrasmetti.Enabled = False
            cmdPulisci.Enabled = False
            cmdSelDesel.Enabled = False
            CmdConfigura.Enabled = False

            cmdElimina.Enabled = True
        Else
            CmdCarica.Enabled = True
            cmdPulisci.Enabled = True
            cmdDelFiles.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Sets GeneralFilter for the chosen view as an expression on the Stato column. When leaving
    ''' history (InHistory true), it reloads the settings and the standard layout once. Choosing
    ''' history always reloads the settings with the history layout and clears the filter.
    ''' </summary>
    Private Sub DefineFilter()

        Select Case cbFiltri.SelectedIndex
            Case Filtri.ALL_DOC
                If InHistory = True Then
                    CaricaSettaggiDati()
                    InterfaceDBStandard()
                    InHistory = False
                End If
                GeneralFilter = ""
            Case Filtri.TO_TRASF_DOC
                If InHistory = True Then
                    CaricaSettaggiDati()
                    InterfaceDBStandard()
                    InHistory = False
                End If
                GeneralFilter = "Stato = '0' or Stato = '1'"
            Case Filtri.TRASF_DOC
                If InHistory = True Then
                    CaricaSettaggiDati()
                    InterfaceDBStandard()
                    InHistory = False
                End If
                GeneralFilter = "Stato = '2'"
            Case Filtri.ERROR_DOC
                If InHistory = True Then
                    CaricaSettaggiDati()
                    InterfaceDBStandard()
                    InHistory = False
                End If
                GeneralFilter = "Stato = '-1'"
            Case Filtri.HISTORY_DOC
                GeneralFilter = ""
                CaricaSettaggiDati()
                InterfaceDBStorico()
                InHistory = True
        End Select

        ' InHistory is true at this point only when HISTORY_DOC was chosen.
        If InHistory Then
            OnOffStorico(False)
        Else
            OnOffStorico(True)
        End If


    End Sub

    ''' <summary>
    ''' Reloads the current row's document when the box toggles; any failure while loading is
    ''' swallowed.
    ''' </summary>
    Private Sub CheckBoxHD_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxHD.CheckedChanged
        Try
            LoadDocument(MyActualRow)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sets the hover colour to the current background, so hovering causes no visible colour change
    ''' in either state.
    ''' </summary>
    Private Sub CheckBoxHD_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxHD.MouseEnter
        If CheckBoxHD.Checked Then
            CheckBoxHD.FlatAppearance.MouseOverBackColor = CheckBoxHD.FlatAppearance.CheckedBackColor
        Else
            CheckBoxHD.FlatAppearance.MouseOverBackColor = Control.DefaultBackColor
        End If


    End Sub

    ''' <summary>
    ''' Given a dialog, this takes the field, search type and value from it and stores them in the
    ''' Mem* fields. Given Nothing, it reuses the stored values. Either way the field name passes
    ''' through TrattaTextField with True, and the walk restarts at the first match.
    ''' </summary>
    Private Sub EseguiRicerca(ByRef FSearch As FrmSearch)
        Dim multiMount As Boolean = False
        Dim TipoRicerca As Integer

        Dim i As Int32 = 0
        Dim StrSearch As String
        If Not FSearch Is Nothing Then
            ' Collection positions start at 1, so 1 is the first match.
            NextSearchIdx = 1
            OriginalRow = GrdFiles.Row
            FldSearch = ""
            TipoRicerca = CInt(FSearch.SrcTipo)
            FldSearch = FSearch.SearchField
            FldSearch = TrattaTextField(FldSearch, True)
            MemFieldSearch = FldSearch
            MemIdxTipoSearch = TipoRicerca
            StrSearch = FSearch.SrcValue
            MemStrSearch = StrSearch
            i = 0
        Else
            NextSearchIdx = 1
            OriginalRow = GrdFiles.Row
            FldSearch = ""
            TipoRicerca = CInt(MemIdxTipoSearch)
            FldSearch = MemFieldSearch
            FldSearch = TrattaTextField(FldSearch, True)
            MemFieldSearch = FldSearch
            MemIdxTipoSearch = TipoRicerca
            i = 0
            StrSearch = MemStrSearch
            MemStrSearch = StrSearch
        End If

        ' Rec is rebuilt on every search and holds list indices of matching rows in list order,
        ' keyed by a running counter as text.
        Rec = Nothing
        Rec = New Collection

        Dim myGrid As C1.Win.C1TrueDBGrid.C1TrueDBGrid = GrdFiles

        ' Rows are read from the list the grid is bound to, so the stored indices are the
        ' positions later assigned to GrdFiles.Row.
        Dim cm As CurrencyManager = CType(Me.BindingContext(myGrid.DataSource, myGrid.DataMember), CurrencyManager)
        Dim pd As PropertyDescriptor = cm.GetItemProperties.Item(FldSearch)
        Dim bl2 As IBindingList = CType(cm.List, IBindingList)

        Try
            Dim k As Int32
            For k = 0 To bl2.Count - 1
                Dim rv As DataRowView = bl2.Item(k)
                ' Type 0 matches the whole value ignoring case, and type 2 matches a prefix
                ' ignoring case. Type 1 is case-sensitive: it tries the value as typed, then its
                ' upper-case form, so "abc" finds "xabcx" and "XABCX" but not "xAbcx". Any other
                ' type matches nothing.
                Select Case TipoRicerca

                    Case 0

                        If rv.Item(FldSearch).ToString.Equals(StrSearch.ToString, StringComparison.CurrentCultureIgnoreCase) Then
                            Rec.Add(bl2.IndexOf(bl2.Item(k)), CStr(i), Nothing, Nothing)
                            i = i + 1
                        End If

                    Case 1

                        If rv.Item(FldSearch).ToString.Contains(StrSearch.ToString) Then
                            Rec.Add(bl2.IndexOf(bl2.Item(k)), CStr(i), Nothing, Nothing)
                            i = i + 1
                        Else
                            If rv.Item(FldSearch).ToString.Contains(StrSearch.ToString.ToUpper) Then
                                Rec.Add(bl2.IndexOf(bl2.Item(k)), CStr(i), Nothing, Nothing)
                                i = i + 1
                            End If
                        End If


                    Case 2

                        If rv.Item(FldSearch).ToString.StartsWith(StrSearch.ToString, StringComparison.CurrentCultureIgnoreCase) Then
                            Rec.Add(bl2.IndexOf(bl2.Item(k)), CStr(i), Nothing, Nothing)

                            i = i + 1
                        End If
                End Select
            Next
        Catch ex2 As Exception

        End Try



        ' Selects the first match, or restores the row and reopens the dialog when there is none.
        FindRowForSearch(OriginalRow, multiMount)
        GrdFiles.Focus()
    End Sub

    ''' <summary>
    ''' Prefills the dialog from the last search, or from the current column's caption when no field
    ''' is stored. After OK, a call from the grid button passes the dialog itself. Otherwise any
    ''' changed values are copied into the Mem* fields and the search runs from them.
    ''' </summary>
    Private Sub ApriFormRicerche()
        Dim FSearch As New FrmSearch

        Dim resFSearch As DialogResult

        FSearch.SearchField = GenColumnsSearch
        If MemFieldSearch <> "" Then
            FSearch.SelectedRowField = TrattaTextField(MemFieldSearch, False)
        Else
            FSearch.SelectedRowField = TrattaTextField(GrdFiles.Columns(GrdFiles.Col).Caption, False)
        End If


        FSearch.SrcValue = MemStrSearch
        FSearch.SrcTipo = MemIdxTipoSearch


        resFSearch = FSearch.ShowDialog(Me)
        If resFSearch = Windows.Forms.DialogResult.OK Then
            If oListFld.bCallFromGrid Then
                EseguiRicerca(FSearch)
            Else
                If (FSearch.SrcValue <> MemStrSearch) Or (FSearch.SrcTipo <> MemIdxTipoSearch) Or (FSearch.SearchField <> TrattaTextField(MemFieldSearch, False)) Then
                    MemFieldSearch = FSearch.SearchField
                    MemIdxTipoSearch = FSearch.SrcTipo
                    MemStrSearch = FSearch.SrcValue
                End If
                EseguiRicerca(Nothing)
            End If
        End If


    End Sub

    ''' <summary>
    ''' Clearing MemFieldSearch makes the dialog default to the current column, and bCallFromGrid
    ''' stays true only while the dialog is in use.
    ''' </summary>
    Private Sub BtnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSearch.Click
        oListFld.bCallFromGrid = True
        MemFieldSearch = ""
        ApriFormRicerche()

        oListFld.bCallFromGrid = False

    End Sub

    ''' <summary>
    ''' Reads the list index stored at position NextSearchIdx of Rec; a position past the end throws
    ''' and counts as -1. For example, with matches at indices 3 and 8, successive calls select rows
    ''' 3 and then 8, and the third call sets the grid back to the OriginalRow passed in and reopens
    ''' the dialog.
    ''' </summary>
    Private Sub FindRowForSearch(ByRef OriginalRow As Int32, ByRef Found As Boolean)
        Dim nextRow As Int32 = -1
        Try
            nextRow = Rec(NextSearchIdx)

        Catch ex As Exception
            nextRow = -1
        End Try

        If nextRow = -1 Then
            Found = False
        Else
            Found = True
        End If

        If Found Then
            GrdFiles.Row = nextRow
            OriginalRow = nextRow
            ' The next F8 goes on to the following match.
            NextSearchIdx = NextSearchIdx + 1

        Else
            GrdFiles.Row = OriginalRow
            MsgBox("Ricerca terminata, elementi non trovati!")
            ApriFormRicerche()
        End If


    End Sub

    ''' <summary>
    ''' Opens the extra-fields dialog on the table row for the current grid row. On OK it writes the
    ''' returned scadenze text to grid column 7 and the total to Importo, or blanks both when
    ''' ClearScad is set. It then saves the whole document table to the XML file under sPathRoot.
    ''' </summary>
    Private Sub ChiamaFormScadenziario()
        Dim frm As New FrmCampiAggiuntivi
        Dim scadenze As String
        frm.CampiDocumento = CollFieldDocument

        frm.Record = TrovaRecordOnTbl(GrdFiles.Row)
        frm.StartPosition = Me.StartPosition
        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            scadenze = frm.Scadenze
            If scadenze <> "" Then
                GrdFiles.Item(GrdFiles.Row, 7) = scadenze

            End If
            ' The amount is written only when the document type has an Importo column.
            If frm.Totale <> 0 And GetColonna("Importo") >= 0 Then
                GrdFiles.Item(GrdFiles.Row, GetColonna("Importo")) = frm.Totale
            End If
            ' ClearScad is applied after the other writes, so it overrides any returned text or
            ' total.
            If frm.ClearScad Then
                If GetColonna("Importo") >= 0 Then GrdFiles.Item(GrdFiles.Row, GetColonna("Importo")) = ""

                GrdFiles.Item(GrdFiles.Row, 7) = ""
            End If
            oTblDocument.WriteXml(sPathRoot & XMLCLIENTDB)
        End If


    End Sub

    ''' <summary>
    ''' Compares grid column 2 of idRow with each table row's PrgDoc and returns the first row that
    ''' is equal, or Nothing when none is.
    ''' </summary>
    Private Function TrovaRecordOnTbl(ByVal idRow As Integer) As DataRow
        Dim rowRes As DataRow = Nothing
        Dim row As Object
        For Each row In oTblDocument.Rows
            If GrdFiles.Item(idRow, 2) = row.Item("PrgDoc") Then
                rowRes = row
                Exit For
            End If
        Next row
        Return rowRes
    End Function

    ''' <summary>
    ''' Gives the zero-based position of the first grid column whose caption equals NomeCol.
    ''' </summary>
    Private Function GetColonna(ByVal NomeCol As String) As Integer
        Dim i As Integer = 0
        Dim iRes As Integer = -1
        Dim col As C1DataColumn
        For Each col In GrdFiles.Columns
            If col.Caption = NomeCol Then
                iRes = i
                Exit For
            End If
            i = i + 1
        Next
        ' When no caption matches, this returns -1.
        Return iRes
    End Function

    ''' <summary>
    ''' For each flagged table row, the error check reads the status from the row that GetRowDoc
    ''' returns for its column 2 value, while the new status DocumentoXml is written to the row
    ''' being iterated.
    ''' </summary>
    Private Sub CmdRipristina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdRipristina.Click
        Dim Doc As Object
        Dim IdRow As Int32
        For Each Doc In oTblDocument.Rows
            IdRow = GetRowDoc(Doc(2))
            If C2Bool(Doc.Item(1)) And oTblDocument.Rows(IdRow).Item(5) = StatoDocumento.DocumentoError Then
                Doc(5) = Val(StatoDocumento.DocumentoXml)
            End If
        Next

    End Sub

#End Region

    ''' <summary>
    ''' Infers a field type from its name, ignoring case: a name containing "data" gives Date,
    ''' otherwise one containing "importo" gives Numerico, and anything else gives String.
    ''' "ImportoData" gives Date because the first test wins.
    ''' </summary>
    Private Function GetTipoCampo(ByVal sNomeFld As String) As String
        Try
            If InStr(sNomeFld, "data", CompareMethod.Text) Then
                Return "Date"
            ElseIf InStr(sNomeFld, "importo", CompareMethod.Text) Then
                Return "Numerico"
            Else
                Return "String"
            End If
        Catch ex As Exception
            Return ""
        End Try
    End Function
End Class
