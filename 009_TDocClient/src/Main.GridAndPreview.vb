' Drives the main form's document grid and PDF preview. Toggling a row's check box in column 1
' updates the running count iNumDocSel. That count, the filter combo and the state column decide
' the Select/Deselect caption and whether Restore and Transmit are enabled. Moving to another row
' copies that row's fields from oTblDocument into the txtN boxes of BoxDocument and shows its file
' in PdfViewer; LoadImmagine holds bStoCaricando for the whole load, so a load started while one
' is running returns at once. Before the form closes, the exit button uses VerificaDuplicati to
' check oTblDocument for rows repeating number, date and customer/supplier code.
Partial Public Class Main
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Adjusts iNumDocSel by one according to the current row's column 1 (checked adds, unchecked
    ''' subtracts), so it has to run exactly once per toggle or the count drifts away from the grid.
    ''' </summary>
    Private Sub AggiornaCntSelDoc()
        Dim bExist As Boolean
        Dim bExist2 As Boolean
        Dim myRowView As DataRowView
        Dim i As Integer

        If C2Bool(GrdFiles(GrdFiles.Row, 1)) Then
            iNumDocSel = iNumDocSel + 1
        Else
            iNumDocSel = iNumDocSel - 1
        End If

        ' The caption offers deselection only when the count equals the row count, e.g. 4 of 4
        ' checked; 3 of 4 keeps "Seleziona Tutto".
        If iNumDocSel = GrdFiles.RowCount Then
            cmdSelDesel.Text = "&Deseleziona Tutto"
        Else
            cmdSelDesel.Text = "&Seleziona Tutto"
        End If

        ' With filter 0 the view is scanned: bExist marks a checked row in state -1, bExist2 a
        ' checked row in state 0 or 1, and the loop stops once both are found.
        If cbFiltri.SelectedIndex = 0 Then
            Try
                If oDataView.Count > 0 Then
                    For i = 0 To oDataView.Count - 1
                        myRowView = oDataView.Item(i)
                        If C2Bool(myRowView.Item(1)) And C2Int(myRowView.Item(5)) = -1 Then
                            bExist = True
                            If bExist And bExist2 Then Exit For
                        End If
                        If C2Bool(myRowView.Item(1)) And (C2Int(myRowView.Item(5)) = 0 Or C2Int(myRowView.Item(5)) = 1) Then
                            bExist2 = True
                            If bExist And bExist2 Then Exit For
                        End If
                    Next i
                End If

            Catch ex As Exception
                ' Any error while reading the view clears both flags, which disables both buttons
                ' below.
                bExist = False
                bExist2 = False
            End Try
            ' A mixed selection disables both actions: one checked row in state -1 plus one in
            ' state 0 disables Restore and Transmit, while only state -1 rows enable Restore
            ' alone.
            If bExist = True And bExist2 = True Then
                CmdRipristina.Enabled = False
                cmdTrasmetti.Enabled = False
            Else
                CmdRipristina.Enabled = bExist
                cmdTrasmetti.Enabled = bExist2
            End If

        ElseIf cbFiltri.SelectedIndex = 3 Then
            ' Filter 3 allows only Restore, and only with at least one row checked.
            If iNumDocSel = 0 Then
                CmdRipristina.Enabled = False
            Else
                CmdRipristina.Enabled = True
            End If
            cmdTrasmetti.Enabled = False
        Else
            ' Other filters allow only Transmit, which needs a checked row and
            ' bTurboDocIsConnected.
            CmdRipristina.Enabled = False
            If iNumDocSel = 0 Then
                cmdTrasmetti.Enabled = False
            Else
                cmdTrasmetti.Enabled = bTurboDocIsConnected
            End If
        End If

        ' Export is only ever enabled here, never disabled, once the grid has rows.
        If GrdFiles.Rows.Count > 0 Then cmdExport.Enabled = True

    End Sub

    Private Sub cmdEsci_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEsci.Click

        Try


            ' With neither the history XML under the company's Trasferiti_Generale folder nor the
            ' client XML under sPathRoot present, the form closes without checking duplicates.
            If FileExists(sPathRoot & ConfigExe.Societa & "\Trasferiti_Generale\" & XMLDBSTORICO) = False And FileExists(sPathRoot & XMLCLIENTDB) = False Then
                Me.Close()
                Exit Sub
            End If

            ' OrElse keeps VerificaDuplicati from running on a missing table; no table or no
            ' duplicates closes the form.
            If oTblDocument Is Nothing OrElse VerificaDuplicati(oTblDocument) = False Then
                Me.Close()
                Exit Sub
            End If

            ' Duplicates block closing unless InHistory is True; the thrown message is shown by
            ' the Catch and the form stays open.
            If InHistory = False Then Throw New Exception("Esistono documenti duplicati! Verificare e riprovare")

            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub GrdFiles_BeforeColUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs) Handles GrdFiles.BeforeColUpdate
        Dim sTipoCampo As String
        Dim sData As String
        Dim StField As StrField

        Try
            ' Transferred documents get the edit cancelled, but the field checks below still run
            ' for the same column.
            If (GrdFiles(GrdFiles.Row, 5) = ModTurboDoc.StatoDocumento.DocumentoTrasferito) Then
                e.Cancel = True
            End If

            ' Only columns from index 7 up are user data fields validated by type, looked up by
            ' the column caption.
            If e.ColIndex >= 7 And e.ColIndex < GrdFiles.Columns.Count Then
                StField = CollFieldDocument.Item(GrdFiles.Columns.Item(e.ColIndex).Caption)
                ' Validation uses the trimmed editor text; an empty value passes through
                ' unchecked.
                sData = Trim(sender.editor.text.ToString)
                sTipoCampo = GetTipoCampo(GrdFiles.Columns.Item(e.ColIndex).Caption)
                If sData <> "" Then
                    Select Case sTipoCampo
                        Case "Date"
                            ' The typed text is normalised by FormattaData; a valid result
                            ' replaces the editor text so the cell stores the normalised form,
                            ' otherwise the cell is cleared after the warning.
                            sData = FormattaData(sData, Date.MinValue)
                            If IsDate(sData) = False Then
                                MsgBox("Il Campo deve contenere una data. Inserire una data valida.", MsgBoxStyle.Critical)
                                GrdFiles(GrdFiles.Row, e.ColIndex) = ""
                            Else
                                sender.editor.text = sData
                            End If
                        Case "Numerico"
                            ' Non-numeric text clears the cell after the warning; any other field
                            ' type accepts free text.
                            If IsNumeric(sData) = False Then
                                MsgBox("Il Campo deve contenere un numero.", MsgBoxStyle.Critical)
                                GrdFiles(GrdFiles.Row, e.ColIndex) = ""
                                Exit Sub
                            End If
                        Case Else
                    End Select
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub GrdFiles_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GrdFiles.DoubleClick
        Dim sFileName As String
        ' Column 4 opens the file built from column 3's directory plus the column 4 name, only if
        ' it exists; column 5 shows the state message kept in column 6.
        If GrdFiles.Col = 4 Then
            sFileName = FormattaDirectory(CStr(GrdFiles(GrdFiles.Row, 3))) & GrdFiles(GrdFiles.Row, 4)
            If FileExists(sFileName) Then
                ApriConShell(sFileName)
            End If
        ElseIf GrdFiles.Col = 5 Then
            ' StatoElab
            If GrdFiles(GrdFiles.Row, 6) <> "" Then
                MsgBox(GrdFiles(GrdFiles.Row, 6), MsgBoxStyle.Exclamation)
            End If

        End If

        ' A double click on column 0 opens the due-date form, independently of the checks above.
        If GrdFiles.Col = 0 Then
            ChiamaFormScadenziario()
        End If

    End Sub

    Private Sub txtPath_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPath.DoubleClick
        Dim sPath As String

        sPath = txtPath.Text
        ' A file path is opened through GetPathFile, while a directory is opened as typed;
        ' anything else is ignored.
        If FileExists(sPath) Then
            ApriConShell(GetPathFile(sPath, False))
        ElseIf DirExist(sPath) Then
            ApriConShell(sPath)
        End If

    End Sub

    Private Sub txtPath_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPath.Validated
        ' Only a path the user typed is loaded: every load writes PathPDF into the box again.
        If txtPath.Modified And (FileExists(txtPath.Text) Or DirExist(txtPath.Text)) Then LoadDocumentiPDF(txtPath.Text)
        ' Clearing Modified means a later validation without new typing does not reload the
        ' folder.
        txtPath.Modified = False

    End Sub

    Private Sub PulisciTxt()
        Dim ctl As Object
        Try

            ' Only direct TextBox children of BoxDocument are cleared; TypeName compares the
            ' runtime class name.
            For Each ctl In BoxDocument.Controls
                If TypeName(ctl) = "TextBox" Then
                    ctl.Text = ""
                End If
            Next ctl

            PdfViewer.FileName = ""

        Catch ex As Exception

        End Try
    End Sub

    Private Sub PulisciForm()
        Dim ctl As Object
        Try

            ' Restores the empty starting state: path box editable, grid emptied, data box
            ' disabled, filter unselected and every action button but the path/file pickers
            ' disabled.
            txtPath.Enabled = True
            txtPath.Text = ""
            txtPath.ReadOnly = False
            ' The grid's binding is reset before its rows are cleared.
            GrdFiles.SetDataBinding()
            GrdFiles.Rows.Clear()

            For Each ctl In BoxDocument.Controls
                If TypeName(ctl) = "TextBox" Then
                    ctl.Text = ""
                End If
            Next ctl
            BoxDocument.Text = "Dati Documento"
            BoxDocument.Enabled = False
            cbFiltri.SelectedIndex = -1

            cmdSelPath.Focus()

            cmdSelDesel.Text = "&Seleziona Tutto"
            cmdSelDesel.Enabled = False
            cmdExport.Enabled = False
            cmdTrasmetti.Enabled = False
            cmdPulisci.Enabled = False
            prgBarImport.Value = 0
            ' Resetting the counter keeps iNumDocSel consistent with the now empty grid.
            iNumDocSel = 0

            cmdSelFile.Enabled = True
            cmdSelPath.Enabled = True
            txtPath.ReadOnly = False

            PdfViewer.FileName = ""

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Writes bStato into column 1 of every row, so NumCb is either the row count or 0; e.g. 5 rows
    ''' with True gives NumCb 5, caption "Deseleziona Tutto", Transmit enabled and iNumDocSel 5.
    ''' </summary>
    Private Sub Seleziona(ByRef bStato As Boolean)
        Dim i As Integer
        Dim NumCb As Integer

        Try

            NumCb = 0
            ' With an empty grid only the caption is reset and counters and buttons are left as
            ' they are.
            If GrdFiles.RowCount < 1 Then
                cmdSelDesel.Text = "&Seleziona Tutto"
                Exit Sub
            End If
            For i = 0 To GrdFiles.RowCount - 1
                GrdFiles(i, 1) = bStato
                If bStato = True Then
                    NumCb = NumCb + 1
                End If
            Next i

            ' When rows were checked the caption flips from its current value; a full deselection
            ' always returns it to "Seleziona Tutto".
            If NumCb > 0 Then
                If cmdSelDesel.Text = "&Seleziona Tutto" Then
                    cmdSelDesel.Text = "&Deseleziona Tutto"
                Else
                    cmdSelDesel.Text = "&Seleziona Tutto"
                End If
            Else
                cmdSelDesel.Text = "&Seleziona Tutto"
            End If

            If NumCb = 0 Then
                cmdTrasmetti.Enabled = False
            Else
                cmdTrasmetti.Enabled = True
            End If
            cmdExport.Enabled = True
            iNumDocSel = NumCb
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdPulisci_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPulisci.Click
        PulisciForm()
    End Sub


    Private Sub cmdSelDesel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSelDesel.Click
        ' The button caption doubles as the selection state and decides whether all rows are
        ' checked or unchecked.
        If cmdSelDesel.Text = "&Seleziona Tutto" Then
            Seleziona(True)
        Else
            Seleziona(False)
        End If
    End Sub

    Private Sub GrdFiles_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GrdFiles.MouseClick
        bMouseClickGrid = True
    End Sub

    Private Sub GrdFiles_RowColChange(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs) Handles GrdFiles.RowColChange

        ' Nothing loads on an empty grid or while bTrasfDocument is set.
        If GrdFiles.RowCount < 1 Then Exit Sub
        If bTrasfDocument = True Then Exit Sub
        ' Se il cursore si è spostato di riga -> Carico il Documento
        If e.LastRow <> GrdFiles.Row Then
            MyActualRow = GrdFiles.Row

            BoxDocument.Text = "Dati Documento"

            BoxList.Visible = False
            Try
                If GrdFiles(GrdFiles.Row, 4) <> "" Then
                    ' The viewer's current view mode, area and zoom are saved to ConfigExe first,
                    ' so LoadImmagine applies them to the next file and the user's view carries
                    ' over between documents.
                    ConfigExe.CfgViewMode = PdfViewer.PDFViewMode
                    ConfigExe.CfgArea = PdfViewer.SetArea
                    ConfigExe.CfgZoom = PdfViewer.Zoom
                    Debug.Print("Riga del grid prima di LoadDocument: " & CStr(GrdFiles.Row))
                    LoadDocument(GrdFiles.Row)
                End If
            Catch ex As Exception

            End Try

        End If

    End Sub

    ''' <summary>
    ''' The document id comes from grid column 2 of the current row and is matched through Val
    ''' against column 2 of oTblDocument; returns True at once while an image load holds
    ''' bStoCaricando.
    ''' </summary>
    Private Function LoadDocument(ByVal iRowDoc As Integer) As Boolean

        Dim iCtrl As Integer
        Dim IdDocument As Integer
        Dim myDataRow As DataRow = Nothing
        Dim myResDataRow() As DataRow
        Dim MyCtl As Windows.Forms.TextBox = Nothing

        Try
            If bStoCaricando = True Then Return (True)
            IdDocument = Me.GrdFiles.Columns(2).Value

            ' Carico il documento selezionato dal datatable
            For Each myDataRow In oTblDocument.Rows()
                If Val(myDataRow(2)) = IdDocument Then
                    Exit For
                End If
            Next

            ' Text box txtN is filled from table column N+1 when InHistory is True and from column
            ' N otherwise, e.g. txt3 gets column 4 or column 3; grid columns without a matching
            ' box are skipped.
            If InHistory = True Then
                iCtrl = 0

                For Each obj As Object In GrdFiles.Columns

                    If BoxDocument.Controls.ContainsKey("txt" & iCtrl) = True Then

                        MyCtl = BoxDocument.Controls.Item("txt" & iCtrl)
                        MyCtl.Text = myDataRow.Item(iCtrl + 1).ToString
                    End If
                    iCtrl = iCtrl + 1
                Next
            Else
                iCtrl = 0
                For Each obj As Object In GrdFiles.Columns

                    If BoxDocument.Controls.ContainsKey("txt" & iCtrl) = True Then
                        MyCtl = BoxDocument.Controls.Item("txt" & iCtrl)
                        MyCtl.Text = myDataRow.Item(iCtrl).ToString
                    End If
                    iCtrl = iCtrl + 1
                Next
            End If

            ' Column 4 is the file name, the same value handed to LoadImmagine below.
            BoxDocument.Text = "Dati Documento (" & myDataRow.Item(4).ToString & ")"


            Return (True)

        Catch ex As Exception
            Return (False)
        Finally
            ' The Finally block returns focus to the grid and loads the preview whenever a data
            ' row was reached, even if copying the fields failed, using column 3 as folder and
            ' column 4 as file name.
            GrdFiles.Focus()
            If myDataRow Is Nothing = False Then LoadImmagine(myDataRow.Item(3).ToString, myDataRow.Item(4).ToString)

            myDataRow = Nothing
            myResDataRow = Nothing
        End Try

    End Function


    Private Sub LoadImmagine(ByRef sPath As String, ByVal sNomeFile As String)

        Try


            '****************************************************************************
            ' Carica l'immagine contenuta nel path delle preferenze in una finestra video
            '****************************************************************************

            If bStoCaricando = False Then
                ' bStoCaricando is the re-entrancy guard: while it is set, both this method and
                ' LoadDocument return without loading.
                bStoCaricando = True
            Else
                Exit Sub
            End If

            sPath = C2Str(sPath)
            sNomeFile = C2Str(sNomeFile)

            ' Blank folder or file name leaves the viewer unchanged; the Finally still releases
            ' the guard.
            If sPath.Trim = "" Then Exit Sub
            If sNomeFile.Trim = "" Then Exit Sub

            ' A trailing backslash is added so folder and name can be concatenated, e.g. "C:\Doc"
            ' and "a.pdf" give "C:\Doc\a.pdf".
            If sPath.Substring(sPath.Length - 1, 1) <> "\" Then
                sPath = sPath & "\"
            End If

            If FileExists(sPath & sNomeFile) Then
                ' Carica l'immagine da visualizzare

                Windows.Forms.Application.DoEvents()
                ' DoEvents lets pending messages run before the viewer is reconfigured; any load
                ' they trigger returns early because the guard is set. The HD check box chooses
                ' the rendering engine, then the saved zoom, mode and area are applied before
                ' FileName loads the file.
                PdfViewer.UseXPDF = CheckBoxHD.Checked

                PdfViewer.Zoom = ConfigExe.CfgZoom
                PdfViewer.PDFViewMode = ConfigExe.CfgViewMode
                PdfViewer.SetArea = ConfigExe.CfgArea
                PdfViewer.FileName = sPath & sNomeFile
            Else
                Windows.Forms.Application.DoEvents()
                PdfViewer.UseXPDF = CheckBoxHD.Checked
                PdfViewer.Zoom = ConfigExe.CfgZoom
                PdfViewer.PDFViewMode = ConfigExe.CfgViewMode
                PdfViewer.SetArea = ConfigExe.CfgArea
                ' A missing file shows the placeholder PDF from the application's startup folder
                ' with the same view settings.
                PdfViewer.FileName = FormattaDirectory(Windows.Forms.Application.StartupPath) & "Immagine non  presente.pdf"

            End If
        Catch ex As Exception

        Finally
            ' Releasing the guard in Finally keeps an error or early exit from blocking every
            ' later load.
            bStoCaricando = False
        End Try
    End Sub

    Private Sub UnloadImmagine()
        Try
            PdfViewer.FileName = ""
        Catch ex As Exception

        End Try

    End Sub

    Private Sub CmdCarica_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdCarica.Click
        LoadDocumentiFromXML()
    End Sub
    Private Sub LoadDocumentiFromXML()
        Dim sPathDati As String
        Dim myDs As DataSet = New DataSet

        Dim sError As String = ""
        Dim QueryStr As String
        Dim ret As Boolean

        sPathDati = ""
        QueryStr = ""

        Try


            sPathDati = FormattaDirectory(Windows.Forms.Application.StartupPath)

            ' The client XML is read from the startup folder; its Documenti table becomes
            ' oTblDocument only when the open succeeds, otherwise LoadDocumentiDaFile receives
            ' whatever table was there before.
            ret = OpenDatabase_XML(sPathDati & XMLCLIENTDB, myDs, sError)
            If ret Then oTblDocument = myDs.Tables.Item("Documenti")

            If LoadDocumentiDaFile(oTblDocument) = False Then
                MsgBox("Errore in Fase di Lettura dati da File", MsgBoxStyle.Critical)
            End If

            ' The database is closed only when it was opened, and the Delete button follows
            ' whether the client XML file exists.
            If ret = True Then CloseDatabase_XML(sPathDati & XMLCLIENTDB, myDs)

            If FileExists(sPathDati & XMLCLIENTDB) = False Then
                cmdElimina.Enabled = False
            Else
                cmdElimina.Enabled = True
            End If
        Catch ex As Exception
        Finally
            myDs = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Returns True at the first row whose number, date and customer or supplier code match more
    ''' than one row, counting itself; e.g. two rows with number 12, the same date and the same code
    ''' give a Select count of 2.
    ''' </summary>
    Private Function VerificaDuplicati(ByRef CheckingTable As DataTable) As Boolean

        Dim sFilterStr As String
        Dim CodCliFornEnabled As Boolean
        Dim StField As StrField
        Dim bNumeroEnabled As Boolean
        Dim bDataEnabled As Boolean
        Dim bCodCliFornEnabled As Boolean
        Dim bDuplicate As Boolean

        bDuplicate = False
        sFilterStr = ""
        CodCliFornEnabled = False
        bNumeroEnabled = False
        bDataEnabled = False
        bCodCliFornEnabled = False

        For Each dr As DataRow In CheckingTable.Rows

            bNumeroEnabled = False
            bDataEnabled = False
            bCodCliFornEnabled = False

            ' Single quotes in values are doubled so they stay inside the quoted DataTable filter
            ' literal.
            StField = CollFieldDocument.Item("N° Documento")
            If dr(StField.FldIndex).ToString <> "" Then
                sFilterStr = "[" & TrattaTextField(StField.FldLabel, True) & "] = '" & Replace(CStr(dr(StField.FldIndex)), "'", "''") & "'"
                bNumeroEnabled = True
            End If

            StField = CollFieldDocument.Item("Data Documento")
            If dr(StField.FldIndex).ToString <> "" Then
                sFilterStr = sFilterStr & " AND [" & TrattaTextField(StField.FldLabel, True) & "] = '" & Replace(CStr(dr(StField.FldIndex)), "'", "''") & "'"
                bDataEnabled = True
            End If

            ' Purchase invoices compare the supplier code and sales invoices the customer code,
            ' case-insensitively; for any other document type the third criterion is never set, so
            ' no row is checked and the result is False.
            If UCase(ConfigExe.TipoDocumento) = "FATTURA DI ACQUISTO" Then
                StField = CollFieldDocument.Item("Codice Fornitore")
            ElseIf UCase(ConfigExe.TipoDocumento) = "FATTURA DI VENDITA" Then
                StField = CollFieldDocument.Item("Codice Cliente")
            Else
                CodCliFornEnabled = True
            End If

            If CodCliFornEnabled = False Then
                If dr(StField.FldIndex).ToString <> "" Then
                    sFilterStr = sFilterStr & " AND [" & TrattaTextField(StField.FldLabel, True) & "] = '" & Replace(CStr(dr(StField.FldIndex)), "'", "''") & "'"
                    bCodCliFornEnabled = True
                End If
            End If

            ' A row missing any of the three values is skipped rather than matched on fewer
            ' fields.
            If bNumeroEnabled = True And bDataEnabled = True And bCodCliFornEnabled = True And sFilterStr <> "" Then

                If CheckingTable.Select(sFilterStr).GetLength(0) > 1 Then
                    bDuplicate = True
                    Return (bDuplicate)
                End If
            End If

        Next
        Return (bDuplicate)

    End Function

End Class
