' Exports the document table to the client XML file and runs document transmission from the main
' form. The export button writes oTblDocument only after a duplicate check. The transmit button
' first checks mandatory fields on the selected rows. It then writes the table through
' ExportDocumentTBL, sends through SendDocument, writes again and reloads. TrattaTextField turns
' field labels into the column names used in filters and field lists, so labels and stored columns
' must share that encoding.
Imports System.Data.OleDb
Imports kng.Common

Partial Public Class Main
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Writes the table only when the duplicate check reports none. The exception thrown in the
    ''' else branch is caught by this same handler and shown like any I/O error.
    ''' </summary>
    Private Sub cmdExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExport.Click

        Dim sNDocumento As String = ""

        Try

            If VerificaDuplicati(oTblDocument) = False Then

                oTblDocument.WriteXml(sPathRoot & XMLCLIENTDB)
                MsgBox("Esportazione terminata con successo", MsgBoxStyle.Information)
                GridSorted = False

            Else

                Throw New Exception("Esistono documenti duplicati! Verificare e riprovare")

            End If

        Catch ex As Exception

            MsgBox(ex.Message, MsgBoxStyle.Exclamation)

        End Try

    End Sub

    ''' <summary>
    ''' Builds a filter from record's number, date and, for the two invoice types, counterpart code,
    ''' and runs it against CheckingTable. It returns True only when a row matches and the number,
    ''' the matched row's Data Storicizzazione and the counterpart code are all non-empty. For any
    ''' other TipoDocumento, sCodiceRubrica stays empty, so the result is always False.
    ''' </summary>
    Private Function VerificaDuplicati(ByVal record As DataRow, ByRef CheckingTable As DataTable, ByRef NDocumento As String, ByRef DataOutput As String) As Boolean

        Dim sFiltro As String

        Dim bReturn As Boolean = False
        Dim indice As Integer
        Dim oField As StrField
        Dim sCodiceRubrica As String
        Dim bFoundCustomer As Boolean

        sFiltro = ""
        indice = 0
        sCodiceRubrica = ""
        bFoundCustomer = False

        Try

            oField = CollFieldDocument("N° Documento")
            ' Column names pass through TrattaTextField, so "N° Documento" becomes "N_-Documento".
            ' Quotes in the value are doubled, so number A'1 gives [N_-Documento] = 'A''1'.
            sFiltro = "[" & TrattaTextField(oField.FldLabel, True) & "] = '" & Replace("" & record(oField.FldIndex), "'", "''") & "'"
            NDocumento = C2Str(record(oField.FldIndex))

            oField = CollFieldDocument("Data Documento")
            ' The date goes in as its plain text without quote doubling, so a match needs both
            ' tables to format the date the same way.
            sFiltro = sFiltro & " AND [" & TrattaTextField(oField.FldLabel, True) & "] = '" & record(oField.FldIndex) & "'"

            ' UCase makes the document type comparison case-insensitive.
            If UCase(ConfigExe.TipoDocumento) = "FATTURA DI ACQUISTO" Then
                'Torna il filtro da codice fornitore
                oField = CollFieldDocument("Codice Fornitore")
            ElseIf UCase(ConfigExe.TipoDocumento) = "FATTURA DI VENDITA" Then
                'Torna il filtro da codice cliente
                oField = CollFieldDocument("Codice Cliente")
            Else
                bFoundCustomer = True
            End If

            ' bFoundCustomer True here means no counterpart column applies, so the filter stays on
            ' number and date only.
            If Not bFoundCustomer Then
                sFiltro = sFiltro & " AND [" & TrattaTextField(oField.FldLabel, True) & "] = '" & Replace("" & record(oField.FldIndex), "'", "''") & "'"
                sCodiceRubrica = C2Str(record(oField.FldIndex))
            Else
                sCodiceRubrica = ""
            End If

            Dim oRigheTrovate As DataRow() = CheckingTable.Select(sFiltro)
            If oRigheTrovate.GetLength(0) >= 1 Then
                ' Only the first matching row supplies DataOutput, even when several rows match.
                DataOutput = oRigheTrovate(0).Item(TrattaTextField("Data Storicizzazione", True)).ToString
                bReturn = True

                If NDocumento = "" Or DataOutput = "" Or sCodiceRubrica = "" Then
                    bReturn = False
                End If

            End If

        Catch ex As System.Exception
        End Try

        ' An exception while building or running the filter skips the assignment, so the result
        ' stays False.
        Return bReturn

    End Function

    ''' <summary>
    ''' Writes oTblDocument to the client XML file and reports the outcome. Failures are returned
    ''' through sError instead of being thrown.
    ''' </summary>
    Private Function ExportDocumentTBL(ByRef sError As String) As Boolean
        Dim bEmptyTable As Boolean

        Me.prgBarImport.Value = 0
        Dim sFullPathDB As String = ""

        Try

            sFullPathDB = sPathRoot
            bEmptyTable = False

            'Verifico se scrivere o no il db
            oTblDocument.WriteXml(sFullPathDB & XMLCLIENTDB)
            ' The file is always written first, then deleted if the table has no rows, so an empty
            ' table leaves no file behind.
            If oTblDocument.Rows.Count < 1 Then
                bEmptyTable = True
            End If

            'Se la tabella è vuota dopo l'invio elimino il database
            If bEmptyTable Then
                DeleteFile(sFullPathDB & XMLCLIENTDB)
            End If

            ExportDocumentTBL = True
        Catch ex As Exception
            sError = ex.Message
            ExportDocumentTBL = False
        Finally
            Me.prgBarImport.Value = 0
        End Try

    End Function

    ''' <summary>
    ''' Recreates CollTableDatabase with a "Documenti" field list, then appends one new row per
    ''' existing row, resetting state and numbering. This routine does not write any XML itself; it
    ''' only deletes the file when the table ends up empty.
    ''' </summary>
    Private Function ExportDocument(ByVal bClearRow As Boolean, ByRef sError As String) As Boolean

        Dim sFullPathDB As String = ""
        Dim oStrCollField As ModConfig.StrField
        Dim oRigaTable As DataRow
        Dim bEmptyTable As Boolean
        Dim bUnbound As Boolean

        Dim sIdDocument As String = ""
        Dim indice As Integer
        Dim prgDoc As Integer
        Dim column As C1.Win.C1TrueDBGrid.C1DisplayColumn

        Dim oStrTable As ModDBXML.StrTable
        Dim NomeTabella As String = "Documenti"
        Dim MaxIndexFields As Integer
        Dim arrayFields As String() = New String() {}

        oStrCollField = Nothing
        oRigaTable = Nothing

        'Controllare se la stringa è cablata
        oStrTable = Nothing

        Try

            Me.prgBarImport.Value = 0

            sFullPathDB = sPathRoot
            CollTableDatabase = Nothing
            CollTableDatabase = New Collection

            ' The eight fixed names at indexes 0 to 7 match the fixed row columns filled in the
            ' loop below.
            MaxIndexFields = 7
            ReDim arrayFields(MaxIndexFields)
            arrayFields(0) = "Btn"
            arrayFields(1) = "Sel"
            arrayFields(2) = "PrgDoc"
            arrayFields(3) = "PathFile"
            arrayFields(4) = "NomeFile"
            arrayFields(5) = "Stato"
            arrayFields(6) = "DescrizioneStato"
            arrayFields(7) = "Scadenziario"

            ' Adds the encoded label of each grid column whose field is not FldDefault. A column
            ' name not found in CollFieldDocument throws, and that column is skipped.
            For Each column In Me.GrdFiles.Splits(0).DisplayColumns
                bUnbound = False

                Try
                    oStrCollField = CollFieldDocument(column.Name)
                    If Not oStrCollField.FldDefault Then
                        bUnbound = True
                    End If
                Catch exColl As Exception
                    bUnbound = False
                End Try

                If bUnbound Then
                    MaxIndexFields = MaxIndexFields + 1
                    ReDim Preserve arrayFields(MaxIndexFields)
                    arrayFields(MaxIndexFields) = TrattaTextField(oStrCollField.FldLabel, True)
                End If

            Next

            oStrTable.ListFields = arrayFields
            oStrTable.NomeTabella = "Documenti"
            ' CollTableDatabase is recreated just above, so adding the "Documenti" key again does
            ' not collide.
            CollTableDatabase.Add(oStrTable, oStrTable.NomeTabella)

            If bClearRow Then
                ClearTable(oTblDocument)
            End If

            prgDoc = 0
            ' The For upper bound is evaluated once, so rows appended by AddRigaTable are not
            ' revisited. With 3 starting rows, 3 copies numbered 1 to 3 are added.
            For indice = 0 To oTblDocument.Rows.Count - 1
                oRigaTable = Nothing
                oRigaTable = oTblDocument.NewRow

                oRigaTable.Item(0) = "Btn"
                oRigaTable.Item(1) = False
                prgDoc = prgDoc + 1
                oRigaTable.Item(2) = prgDoc
                oRigaTable.Item(4) = oTblDocument.Rows(indice).Item(4).ToString
                oRigaTable.Item(5) = StatoDocumento.DocumentoNuovo
                oRigaTable.Item(6) = "File da Trasferire"
                oRigaTable.Item(3) = oTblDocument.Rows(indice).Item(3).ToString
                oRigaTable.Item(7) = oTblDocument.Rows(indice).Item(7).ToString

                AddRigaTable(oTblDocument, oRigaTable)

            Next

            Me.prgBarImport.Value = prgDoc
            bEmptyTable = False

            If oTblDocument.Rows.Count < 1 Then
                bEmptyTable = True
            End If

            If bEmptyTable Then
                DeleteFile(sFullPathDB & XMLCLIENTDB)
            End If
            ' The Finally block below resets the bar to 0, overwriting this value.
            Me.prgBarImport.Value = oTblDocument.Rows.Count
            ExportDocument = True

        Catch ex As Exception
            sError = ex.Message
            ExportDocument = False
        Finally
            Me.prgBarImport.Value = 0
        End Try

    End Function


    ''' <summary>
    ''' With bCryptoText True, spaces become "-" and "°" becomes "_". False reverses this, so
    ''' "N_-Documento" returns to "N° Documento". A label that already holds "-" or "_" does not
    ''' round-trip.
    ''' </summary>
    Private Function TrattaTextField(ByVal sText As String, ByVal bCryptoText As Boolean) As String

        Try

            TrattaTextField = sText

            If bCryptoText Then
                TrattaTextField = Replace(TrattaTextField, " ", "-", , , CompareMethod.Text)
                TrattaTextField = Replace(TrattaTextField, "°", "_", , , CompareMethod.Text)
            Else
                TrattaTextField = Replace(TrattaTextField, "-", " ", , , CompareMethod.Text)
                TrattaTextField = Replace(TrattaTextField, "_", "°", , , CompareMethod.Text)
            End If

            Exit Function

        Catch ex As Exception
            TrattaTextField = sText
        End Try

    End Function

    Private Sub cmdTrasmetti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTrasmetti.Click
        'Verificare se sono settati i valori obbligatori
        Dim bErrore As Boolean
        Dim Row As DataRow = Nothing
        Dim sError As String = ""
        Dim oStrField As StrField
        Dim indiceColonna As Integer
        Dim oWaitForm As FrmWait = Nothing
        Try

            ' bErrore starts True and means no gap found. It turns False only when a selected row
            ' lacks a mandatory value.
            bErrore = True

            For Each Row In oTblDocument.Rows

                If C2Bool(Row(1)) Then

                    'verifica il tipo di campo obbligatorio per ogni colonna
                    For indiceColonna = COL_Frist To COL_Last
                        ' Each column's grid caption is the key for its field definition, so
                        ' captions must match CollFieldDocument keys.
                        oStrField = CollFieldDocument(Me.GrdFiles.Columns(indiceColonna).Caption)

                        If Row(indiceColonna).ToString = "" And oStrField.FldObbigatorio Then
                            bErrore = False
                            Exit For
                        End If
                    Next

                    ' Scanning stops at the first selected row with a missing mandatory field.
                    If Not bErrore Then Exit For

                End If

            Next

            If Not bErrore Then
                If MsgBox("Attenzione alcuni documenti selezionati contengono campi obbligatori non valorizzati." & vbCrLf & _
                          "Procedere lo stesso al trasferimento?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.Information) = _
                    MsgBoxResult.No Then
                    Throw New Exception("Trasferimento documenti annullato dall'utente.")
                End If
            End If

            'visualizzo la waiting form
            oWaitForm = New FrmWait()
            oWaitForm.MessageWaiting = "Trasferimento Documenti in corso ..."
            oWaitForm.OperazioneForm = FrmWait.Operazione.TrasfDocument
            oWaitForm.TopMost = True
            oWaitForm.Show()
            oWaitForm.Visible = True

            ModErrorLog.CreateNewLog()

            ' The table must be on disk before SendDocument runs; a failure at either step skips
            ' the rest of the sequence.
            If Not ExportDocumentTBL(sError) Then
                Throw New Exception(sError)
            End If

            'Effettuo la trasmissione dei documenti
            If Not SendDocument(sError) Then
                Throw New Exception(sError)
            End If

            'reimposto le right
            ExportDocumentTBL("")
            ' After sending, the table is written again with its error ignored, then reloaded from
            ' the XML file.
            LoadDocumentiFromXML()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        Finally

            If oWaitForm IsNot Nothing Then
                oWaitForm.Close()
                oWaitForm = Nothing
            End If

            ' The error log is shown only when no mandatory gaps were found, whether the transfer
            ' succeeded or failed. After the user accepts gaps, or cancels, no log is shown.
            If bErrore Then
                ShowErrorLog()
            End If

        End Try

    End Sub




End Class
