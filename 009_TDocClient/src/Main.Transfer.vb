' Transfers the rows ticked in the oTblDocument grid table to an external document store, records
' each one in XML catalogs, and handles grid navigation and the field-list panel of the main form.
' SendDocument opens the store connection and prepares a general catalog under
' Trasferiti_Generale. When ChkSaveTransfer is ticked it also prepares a per-run folder and
' catalog under Trasferiti, named after the current minute. It then walks the selected rows: it
' reads each file from disk, normalizes invoices, checks for duplicates and calls TransferDocument
' with parallel name and value arrays, then marks each row transferred or in error. GetRowDoc maps
' a PrgDoc value to its row index, while the button handlers move the active grid row, open the
' configuration dialog and close BoxList.
Imports C1.Win.C1TrueDBGrid
Imports System.Deployment.Application
Imports System.Data.OleDb
Imports System.Xml

Imports KNGLIST4NET.TPeltaRel

Imports O2S.Components.PDF4NET
Imports O2S.Components.PDF4NET.Graphics
Imports O2S.Components.PDF4NET.Graphics.Fonts
Imports O2S.Components.PDF4NET.PDFFile

Imports System.Drawing.Printing


Imports System.IO

Imports System.Collections.generic

Partial Public Class Main
    Inherits System.Windows.Forms.Form

    'grassi classe/namespace

    Private Function SendDocument(ByRef sError As String) As Boolean

        ' sAry1 and svAry1 are kept in step: the field name at index i pairs with the value at the
        ' same index, and both go together to TransferDocument.
        Dim sAry1() As String = {} 'Texto campi Database
        Dim svAry1() As Object = {} 'Valore Campi Database
        Dim Cnt As Integer
        Dim Cnt2 As Integer
        Dim iCnt As Integer
        ' iCntField and iCntField2 hold the last used index of the array being built, not a count;
        ' they are reset before each array is rebuilt.
        Dim iCntField As Integer = 7 'cnt campi da mandare in db
        Dim iCntField2 As Integer = 7 'cnt campi del documento di storicizzazione

        Dim sNomeDir As String = ""
        Dim sNomeTabella_Trasf As String = ""
        Dim sNomeDir_Trasf As String = ""
        Dim sNomeCart_Generale As String = ""

        Dim DbFileDocList As DataSet = Nothing
        Dim errMsg As String = ""
        Dim sAry2() As String = {} 'Texto campi Database del documento trasferito
        Dim b As Boolean
        Dim sFld As StrField

        Dim sAry_Tras() As String = {} 'Texto campi Database del documento di storicizzazione

        Dim sNomeTabella As String = "Documenti"

        Dim iRowNum As Integer = 0

        ' Each StrTable carries a table name and its header labels; it is added to
        ' CollTableDatabase under that name so CreateDatabase_XML can build the table.
        Dim WS_TrasfFile As StrTable
        Dim WS_ListFile As StrTable

        Dim rs As DataTable = Nothing
        Dim rs_TraDoc As DataSet = Nothing
        Dim rs_GenDoc As DataSet = Nothing
        Dim row As DataRow = Nothing
        Dim col As DataColumn = Nothing
        Dim bRetVal As Boolean = True
        Dim bPdfOk As Boolean
        Dim bError As Boolean = False

        Dim bStoOK As Boolean

        Dim ErrorTrasf As Boolean = False

        Dim oStreamWSFile As Stream = Nothing
        Dim oByteWSFile() As Byte = Nothing

        ' These two are passed to VerificaDuplicati and then appear only in the duplicate log
        ' line.
        Dim sNameOldFileTrasf As String = ""
        Dim sCheckDati As String = ""
        Dim sScadenza As String
        Dim CheckCanc As String
        Try
            '---------------------------
            ' QUI INIZIA IL TRAFERIMENTO
            '---------------------------

            bTrasfDocument = True

            ' With nothing selected this throws before any connection is opened; the Finally block
            ' still runs CloseConnectionToTurbDoc.
            If iNumDocSel < 1 Then
                Throw New Exception("Attenzione nessun documento selezionato per il trasferimento.")
            End If

            ' One connection serves the whole run, and the Finally block closes it on every exit
            ' path.
            If Not OpenConnectionToTurbDoc(sError) Then
                Throw New Exception(sError)
            End If

            'Chiudo l'immagine
            UnloadImmagine()

            'creo le directory per trasf. e il CD di archiviazione generale 

            sNomeCart_Generale = "Trasferiti_Generale"

            ' The general folder depends only on sPathRoot and Societa, so every run reuses it and
            ' its catalog keeps growing.
            sNomeDir_Trasf = sPathRoot & ConfigExe.Societa & "\" & "Trasferiti_Generale" & "\"
            If Not DirExist(sNomeDir_Trasf) Then
                CreaTreeDirectory(sNomeDir_Trasf)
            End If

            ' The collection is rebuilt because it is filled again below with the definition of
            ' the per-run catalog.
            CollTableDatabase = Nothing
            CollTableDatabase = New Collection

            ' Header row of the general catalog: 9 fixed entries (Sca first), then one
            ' label per non-default field. With 3 such fields the last index is 11.
            iCntField = 8 'Pdf, ChkSel, PrgDoc, PathFile, NomeFile, Stato, DescrizioneStato, Scadenziario
            ReDim sAry_Tras(iCntField)
            sAry_Tras(0) = "Sca" 'Pdf
            sAry_Tras(1) = "Sel" 'Chk Sel
            sAry_Tras(2) = "PrgDoc" 'PrgDoc
            sAry_Tras(3) = "PathFile"
            sAry_Tras(4) = "NomeFile"
            sAry_Tras(5) = "Stato"
            sAry_Tras(6) = "DescrizioneStato"
            sAry_Tras(7) = "Scadenziario" 'Scadenziario
            ' Index 8 closes the fixed part of the general header, so the first custom label lands
            ' at index 9.
            sAry_Tras(iCntField) = TrattaTextField("Data Storicizzazione", True)


            ' One label is added for each CollFieldDocument entry whose FldDefault is False, in
            ' collection order, so data rows have to follow the same order.
            For Each sFld In CollFieldDocument
                b = False
                If Not sFld.FldDefault Then
                    b = True
                End If

                If b Then
                    iCntField = iCntField + 1
                    ReDim Preserve sAry_Tras(iCntField)
                    sAry_Tras(iCntField) = TrattaTextField(sFld.FldLabel, True)

                End If
            Next sFld

            WS_ListFile.ListFields = sAry_Tras
            WS_ListFile.NomeTabella = "Documenti"
            CollTableDatabase.Add(WS_ListFile, WS_ListFile.NomeTabella)
            ' An existing catalog is opened; otherwise it is created with root StoricoDocumenti.
            ' If both fail, the run stops before any file is touched.
            If Not OpenDatabase_XML(sNomeDir_Trasf & sNomeCart_Generale & ".xml", rs_GenDoc, errMsg) Then
                If Not CreateDatabase_XML(sNomeDir_Trasf & sNomeCart_Generale & ".xml", "StoricoDocumenti", CollTableDatabase, rs_GenDoc, errMsg) Then
                    Throw New Exception(errMsg)
                End If
            End If
            rs = rs_GenDoc.Tables("Documenti")
            ' The name has no zero padding and stops at the minute, so month 3 minute 5 gives
            ' "_3_..._5". Two runs in the same minute share the folder and catalog name.
            sNomeTabella_Trasf = "Trasf_" & Date.Now.Year & "_" & Date.Now.Month & "_" & Date.Now.Day & "_" & Date.Now.Hour & "_" & Date.Now.Minute

            'inserito x non creare xml se non seleziono il flag x l'archiviazione
            If ChkSaveTransfer.Checked Then
                'viene richiesto di archiviare i file tarsferito nella variabile documenti l'utente deve impostare
                sNomeDir = sPathRoot & ConfigExe.Societa & "\" & "Trasferiti" & "\"
                ' Creating the folder tree again does no harm when it already exists, because
                ' every run uses this same parent.
                CreaTreeDirectory(sNomeDir)

                'creo il cartoncino
                MakeDirectory(sNomeDir & sNomeTabella_Trasf & "\")


                CollTableDatabase = Nothing
                CollTableDatabase = New Collection

                ' Index 0 is Sca, as in the general header, where OpenDatabase_XML looks for it when
                ' a catalog of this minute is opened again. The local catalog has 8 fixed entries.
                iCntField = 7 'Pdf, PrgDoc, PathFile, NomeFile, Stato, DescrizioneStato, Scadenziario
                ReDim sAry2(iCntField)
                sAry2(0) = "Sca" 'Pdf
                sAry2(1) = "Sel" 'Chk Sel
                sAry2(2) = "PrgDoc" 'PrgDoc
                sAry2(3) = "PathFile"
                sAry2(4) = "NomeFile"
                sAry2(5) = "Stato"
                sAry2(6) = "DescrizioneStato"
                sAry2(7) = "Scadenziario" 'Scadenziario
                For Each sFld In CollFieldDocument
                    b = False
                    If Not sFld.FldDefault Then
                        b = True
                    End If
                    If b Then
                        iCntField = iCntField + 1
                        ReDim Preserve sAry2(iCntField)

                        sAry2(iCntField) = TrattaTextField(sFld.FldLabel, True)
                    End If
                Next sFld

                WS_TrasfFile.ListFields = sAry2
                WS_TrasfFile.NomeTabella = "Documenti"
                CollTableDatabase.Add(WS_TrasfFile, WS_TrasfFile.NomeTabella)

                ' When a run in the same minute already created this catalog, the open succeeds
                ' and new rows are appended to it.
                If Not OpenDatabase_XML(sNomeDir & sNomeTabella_Trasf & ".xml", rs_TraDoc, errMsg) Then
                    If Not CreateDatabase_XML(sNomeDir & sNomeTabella_Trasf & ".xml", sNomeTabella_Trasf, CollTableDatabase, rs_TraDoc, errMsg) Then
                        Throw New Exception(errMsg)
                    End If
                End If
            End If

            ' Each run starts a new log, titled with the run name.
            CreateNewLog()
            WriteLog("Title: " & sNomeTabella_Trasf)
            WriteLog("Message: " & "Report trasferimento documenti")
            WriteLog("Date/Time: " & Date.Now.ToString)
            WriteLog("================================================")
            WriteLog("")

            ' Two passes over the rows: the first only counts eligible rows to size the progress
            ' bar, the second processes them.
            Cnt = 0
            Dim iNumDaTrasf As Integer = 0
            Dim x As Integer
            For Each row In oTblDocument.Rows
                iRowNum += 1
                ' The status is read from the row found by PrgDoc (column 2); column 1 holds the
                ' selection check and column 5 the status.
                x = GetRowDoc(CInt(row(2)))
                ' Only rows that are ticked and neither transferred nor in error are counted, so
                ' rows already in error are not retried by a new run.
                If C2Bool(row(1)) And (oTblDocument.Rows(x)(5) <> StatoDocumento.DocumentoTrasferito) And (oTblDocument.Rows(x)(5) <> StatoDocumento.DocumentoError) Then

                    iNumDaTrasf += 1

                End If

            Next row

            ' Value is set to Cnt after each processed row, so the bar reaches Maximum on the last
            ' one.
            prgBarImport.Maximum = iNumDaTrasf
            For Each row In oTblDocument.Rows
                iRowNum += 1
                x = GetRowDoc(CInt(row(2)))
                ' The filter is the same as in the counting pass, so Cnt ends equal to
                ' iNumDaTrasf.
                If C2Bool(row(1)) And (oTblDocument.Rows(x)(5) <> StatoDocumento.DocumentoTrasferito) And (oTblDocument.Rows(x)(5) <> StatoDocumento.DocumentoError) Then
                    Cnt += 1

                    'nome file e path, salvati nella colonna nascosta Fullpathfile

                    '-------------------------
                    ' Imposto valori x il WS
                    '-------------------------

                    iCnt = 0
                    ' The local catalog row copies grid columns 1 to 7, with index 0 left empty
                    ' and PrgDoc replaced by the running count Cnt.
                    iCntField = 7 'Pdf, PrgDoc, PathFile, NomeFile, Stato, DescrizioneStato, Scadenziario
                    ReDim sAry2(iCntField)
                    sAry2(0) = ""
                    sAry2(1) = row(1).ToString() 'ChkSel
                    sAry2(2) = CStr(Cnt)
                    sAry2(3) = row(3).ToString()
                    sAry2(4) = row(4).ToString() 'Nome File
                    sAry2(5) = row(5).ToString()
                    sAry2(6) = row(6).ToString()
                    sAry2(7) = row(7).ToString() 'Data Scandenza
                    iCntField2 = 8
                    ReDim sAry_Tras(iCntField2)
                    sAry_Tras(0) = ""
                    sAry_Tras(1) = row(1).ToString() 'ChkSel
                    ' The general PrgDoc is one more than GetMaxProgressivo returns for the
                    ' general Documenti table, so numbering carries on across runs.
                    sAry_Tras(2) = CStr(GetMaxProgressivo(rs) + 1) 'PrgDoc
                    ' The general row points at the run folder, with fixed status 2, the text
                    ' "File Trasferito" and today's date at index 8.
                    sAry_Tras(3) = sNomeDir & sNomeTabella_Trasf & "\"
                    sAry_Tras(4) = row(4).ToString() 'Nome File
                    sAry_Tras(5) = C2Str(2)
                    sAry_Tras(6) = "File Trasferito"
                    sAry_Tras(7) = row(7).ToString() 'Data Scandenza
                    sAry_Tras(8) = C2Str(Now.Date)

                    For Each sFld In CollFieldDocument
                        b = False
                        If Not sFld.FldDefault Then
                            b = True
                        End If

                        If b Then
                            iCntField2 = iCntField2 + 1
                            ReDim Preserve sAry_Tras(iCntField2)
                            sAry_Tras(iCntField2) = TrattaTextField(sFld.FldLabel, True)
                        End If
                    Next sFld

                    '----------------------------
                    ' Imposto valori x il DB de PDM
                    '----------------------------
                    ReDim Preserve sAry1(1)
                    ' The send arrays always start with two fixed slots, NomeFile at 0 and
                    ' StreamFile at 1; mapped fields are appended from index 2.
                    ReDim Preserve svAry1(1)

                    iCnt = 0 'file dati piatto
                    Cnt2 = 0
                    iCntField2 = 8

                    sAry1(Cnt2) = "NomeFile"
                    svAry1(Cnt2) = row(4).ToString() 'Nome File

                    Cnt2 = 1
                    sAry1(Cnt2) = "StreamFile"
                    ' The full path is the formatted folder in column 3 plus the file name in
                    ' column 4.
                    oByteWSFile = ReadFromDisk(FormattaDirectory(row(3).ToString()) & row(4).ToString())
                    svAry1(Cnt2) = oByteWSFile

                    ' Every grid column is tried as a document field: its name, passed through
                    ' TrattaTextField, is the CollFieldDocument key, and a failed lookup means the
                    ' column is skipped. iCnt follows the column position so that row(iCnt) reads
                    ' that same column.
                    For Each col In oTblDocument.Columns

                        b = False
                        Try
                            sFld = CollFieldDocument.Item(TrattaTextField(col.ColumnName, False))

                            If Not sFld.FldDefault Then
                                b = True
                            End If
                        Catch ex As Exception
                            b = False
                        End Try

                        If b Then
                            iCntField2 = iCntField2 + 1
                            ReDim Preserve sAry_Tras(iCntField2)
                            sAry_Tras(iCntField2) = C2Str(row(iCnt).ToString())

                            ' Only fields with a FldDatabase name are added to the send arrays;
                            ' the rest go to the catalog row only.
                            If sFld.FldDatabase <> "" Then

                                Cnt2 += 1
                                ReDim Preserve sAry1(Cnt2)
                                ReDim Preserve svAry1(Cnt2)

                                sAry1(Cnt2) = TrattaTextField(sFld.FldDatabase, False)
                                svAry1(Cnt2) = row(col.ColumnName).ToString()

                            End If
                        End If
                        iCnt += 1
                    Next col

                    ' The arrays are cut back to the two fixed slots before the second column walk
                    ' fills them again.
                    ReDim Preserve sAry1(1)
                    ReDim Preserve svAry1(1)


                    '-----------------------------
                    ' Imposto valori per CD locale
                    '------------------------------
                    iCnt = 0 'file dati piatto
                    Cnt2 = 0
                    ' iCntField returns to 7 so that the custom values extend sAry2 after its
                    ' fixed part.
                    iCntField = 7


                    sAry1(Cnt2) = "NomeFile"
                    svAry1(Cnt2) = row(4).ToString() 'Nome File

                    Cnt2 = 1
                    sAry1(Cnt2) = "StreamFile"

                    ' The file is read again and wrapped as a stream, which is the input
                    ' NormalizePDFDocument takes together with oByteWSFile.
                    oStreamWSFile = ConvertByteFileToStreamFile(ReadFromDisk(FormattaDirectory(row(3).ToString()) & row(4).ToString()))

                    'Qui x eliminare informazione sensibile sullo PDF da storicizzare nel centro documentale.
                    bPdfOk = True
                    ' Normalization runs only for these two document types, compared
                    ' case-insensitively; for any other type oByteWSFile still holds the bytes
                    ' read earlier.
                    If UCase(ConfigExe.TipoDocumento) = UCase("Fattura di Vendita") Or UCase(ConfigExe.TipoDocumento) = UCase("Fattura di Acquisto") Then
                        bPdfOk = NormalizePDFDocument(oStreamWSFile, oByteWSFile, True, errMsg)
                    Else
                        bPdfOk = True
                    End If
                    If bPdfOk Then

                        svAry1(Cnt2) = oByteWSFile 'Input Stream del file Normalizzato

                        'campi da modificare x il documento scadenziario
                        sScadenza = row("Scadenziario").ToString() 'Data Scandenza

                        ' The second walk uses the same mapping as the first, so the local catalog
                        ' row and the send arrays get values in the same order.
                        For Each col In oTblDocument.Columns

                            b = False
                            Try
                                sFld = CollFieldDocument.Item(TrattaTextField(col.ColumnName, False))
                                If Not sFld.FldDefault Then
                                    b = True
                                End If
                            Catch ex As Exception
                                b = False
                            End Try

                            If b Then
                                iCntField = iCntField + 1
                                ReDim Preserve sAry2(iCntField)
                                sAry2(iCntField) = C2Str(row(iCnt).ToString())

                                If sFld.FldDatabase <> "" Then

                                    Cnt2 += 1
                                    ReDim Preserve sAry1(Cnt2)
                                    ReDim Preserve svAry1(Cnt2)

                                    CheckCanc = ""
                                    sAry1(Cnt2) = TrattaTextField(sFld.FldDatabase, False)
                                    svAry1(Cnt2) = row(col.ColumnName).ToString()
                                    ' The due date rides inside the NOTEDOC value. For example,
                                    ' note "Pagato" with Scadenziario "S1" is sent as
                                    ' "Pagato||S1".
                                    If UCase(sFld.FldDatabase) = "NOTEDOC" And sScadenza <> "" Then
                                        CheckCanc = C2Str(svAry1(Cnt2)) & SCAD_SEPARATOR & sScadenza
                                        svAry1(Cnt2) = C2Str(svAry1(Cnt2)) & SCAD_SEPARATOR & sScadenza

                                    End If

                                End If

                            End If
                            iCnt += 1
                        Next col

                        ' bError is cleared for each row, so a row's outcome depends only on its
                        ' own checks.
                        bError = False
                        WriteLog("Trasferimento documento " & row(4).ToString())

                        'VERIFICA PRIMA DI TRASFERIRE SE IL DOCUMENTO E' GIA' STATO TRASFERITO
                        If Not VerificaDuplicati(row, rs, sCheckDati, sNameOldFileTrasf) Then
                            If Not TransferDocument(sAry1, svAry1, sError) Then
                                WriteLog("Errore nel trasferimento del file " & row(4).ToString())
                                ' The default button is No. Answering No sets ErrorTrasf, which
                                ' makes the loop throw once this row has been marked in error; Yes
                                ' moves on to the next row.
                                If MsgBox("Attenzione si è verificato un errore nel trasferimento del file " & row(4).ToString() & "(" & sError & ")." & vbCrLf & "Procedere con il trasferimento?", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) = MsgBoxResult.No Then
                                    ErrorTrasf = True

                                End If
                                bRetVal = False
                                bError = True
                            End If
                        Else
                            'GESTIONE DUPLICATI
                            WriteLog("Il documento numero " & sCheckDati & " datato " & row("Data-Documento").ToString() & vbCrLf & "è già stato storicizzato in data " & sNameOldFileTrasf)
                            bError = True
                        End If
                    Else
                        WriteLog("Errore nella normalizzazione del file " & row(4).ToString())
                        bError = True
                    End If


                    ' bStoOK tracks the archive steps; if it ends False, the source file is left
                    ' in place.
                    bStoOK = True

                    If Not bError Then

                        ' The file bytes are released before DoEvents lets the form repaint
                        ' between documents.
                        oByteWSFile = Nothing
                        svAry1(1) = Nothing

                        System.Windows.Forms.Application.DoEvents()

                        Dim sOldName As String = FormattaDirectory(row(3).ToString()) & row(4).ToString()
                        Dim sNewName As String = sNomeDir & sNomeTabella_Trasf & "\" & row(4).ToString()

                        ' The copy overwrites any file of the same name in the run folder; if the
                        ' copy or delete throws, bStoOK turns False.
                        If ChkSaveTransfer.Checked Then
                            Try
                                System.IO.File.Copy(sOldName, sNewName, True) 'Copio il file archiviato nella cartella creata dall'utente
                                System.IO.File.Delete(sOldName) 'Cancello il file dalla cartella originale

                            Catch ex As Exception
                                bStoOK = False

                            End Try


                            'Aggiungo alla tavbella documenti degli elementi da archiviare x il cd locale
                            If Not AddRigaTable(rs_TraDoc, sNomeTabella, sAry2) Then
                                WriteLog("Errore nell'esportazione del file " & row(4).ToString())
                                Throw New Exception("Errore nell'esportazione del file " & row(4).ToString())
                            End If
                        End If

                        'aggiungo alla tavbella documenti degli elementi da archiviare x il cd generale
                        If Not AddRigaTable(rs_GenDoc, WS_ListFile.NomeTabella, sAry_Tras) Then
                            WriteLog("Errore nell'esportazione di storicizzazione del file " & row(4).ToString())
                            bStoOK = False
                        End If

                        ' The grid status shows transferred even when an archive step failed,
                        ' because the send itself succeeded.
                        row(5) = Val(StatoDocumento.DocumentoTrasferito) 'Imposto il documento come trasferito
                        row(6) = "Documento Trasferito" 'Imposto il documento come trasferito
                        WriteLog("         Documento Trasferito")

                        ' With ChkSaveTransfer unticked, this is the only place the source file is
                        ' removed; when ticked, the file was already deleted after the copy.
                        ' Errors here are ignored.
                        If bStoOK Then
                            Try
                                System.IO.File.Delete(sOldName) 'Cancello il file dalla cartella originale

                            Catch ex As Exception

                            End Try
                        End If


                    Else
                        row(5) = Val(StatoDocumento.DocumentoError) 'Imposto il documento in errore
                        ' A failure that left sError empty, such as a duplicate or a failed
                        ' normalization, gets a default text so the status column is never blank.
                        If sError = "" Then sError = "Errore Trasferimento"
                        row(6) = sError 'Imposto la descrizione dell'errore
                        WriteLog("         Documento non Trasferito")
                        WriteLog("         " & sError)
                        'gestisco per ora senza eccezione l'interruzione del ciclo
                        If ErrorTrasf Then

                            WriteLog("Trasmissione Annullata dall'utente")

                            Throw New Exception("Traferimento interrotto dall'utente.")
                        End If

                    End If
                    WriteLog("")

                    prgBarImport.Value = Cnt
                End If


            Next row


            'Chiusura DB di storicizzazione
            CloseDatabase_XML(sNomeDir & sNomeTabella_Trasf & ".xml", rs_TraDoc)

            ' The general catalog is closed only after the loop, so its changes from the whole run
            ' are written together.
            CloseDatabase_XML(sNomeDir_Trasf & sNomeCart_Generale & ".xml", rs_GenDoc)

            WriteLog("")
            WriteLog("================================================")

            If bError Then
                WriteLog(" " & "Trasferimento documenti terminato con errori")
            Else
                WriteLog(" " & "Trasferimento documenti terminato con successo")
            End If

            Return True
        Catch ex As Exception
            ' Any exception ends the run: its message goes back through sError and into the log,
            ' and the function returns False.
            sError = ex.Message
            WriteLog("")
            WriteLog("================================================")
            WriteLog(" " & sError)
            Return False
        Finally
            ' This resets the transfer flag and the progress bar and closes the connection,
            ' whether the run succeeded or failed.
            bTrasfDocument = False
            prgBarImport.Value = 0
            CloseConnectionToTurbDoc()

        End Try


    End Function

    ''' <summary>
    ''' Returns the zero-based position of the first row whose column 2 equals iPrgDoc, using a
    ''' linear scan. An empty table, or an exception, gives -1. SendDocument passes a PrgDoc taken
    ''' from the same table, so a match is found there.
    ''' </summary>
    Private Function GetRowDoc(ByVal iPrgDoc As Integer) As Integer
        Dim iCnt As Integer

        Dim row As DataRow


        Try
            iCnt = -1
            For Each row In oTblDocument.Rows
                iCnt = iCnt + 1
                If C2Int(row(2)) = iPrgDoc Then
                    Exit For
                End If
            Next row

            Return iCnt
        Catch ex As Exception
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Shows the configuration dialog modally and reloads the settings with StartSetting only when
    ''' the dialog reports a positive result; exceptions are swallowed.
    ''' </summary>
    Private Sub CmdConfigura_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdConfigura.Click


        Dim frmConf As FrmConfigurazione = New FrmConfigurazione
        Try
            frmConf.ShowDialog()

            If frmConf.ResultForm Then
                StartSetting()
            End If

        Catch ex As Exception

        Finally
            frmConf = Nothing

        End Try

    End Sub

    ''' <summary>
    ''' Moves the active cell up one row to column COL_Frist, staying on row 0 at the top. It does
    ''' nothing when the grid is empty or a load is running.
    ''' </summary>
    Private Sub CmdF2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdF2.Click
        If GrdFiles.RowCount < 1 Then
            Exit Sub
        End If

        If bStoCaricando Then Exit Sub 'sono in caricamento bloccati e inibsco tutto il caricamento

        If GrdFiles.Row - 1 >= 0 Then
            GrdFiles.SetActiveCell(GrdFiles.Row - 1, COL_Frist)
        Else
            GrdFiles.SetActiveCell(0, COL_Frist)
        End If
        ' The focus goes back to the field or the grid it came from.
        TimerFocus.Enabled = True
    End Sub

    ''' <summary>
    ''' Moves the active cell down one row, or stays on the last row; like F2, it is blocked when
    ''' the grid is empty or a load is running, then re-arms TimerFocus.
    ''' </summary>
    Private Sub CmdF3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdF3.Click
        If GrdFiles.RowCount < 1 Then
            Exit Sub
        End If

        If bStoCaricando Then Exit Sub 'sono in caricamento bloccati e inibsco tutto il caricamento

        If GrdFiles.Row + 1 < GrdFiles.RowCount Then
            GrdFiles.SetActiveCell(GrdFiles.Row + 1, COL_Frist)
            GrdFiles.SetActiveCell(GrdFiles.Row, COL_Frist)
        Else
            GrdFiles.SetActiveCell(GrdFiles.Row, COL_Frist)

        End If
        TimerFocus.Enabled = True

    End Sub

    ''' <summary>
    ''' The field stored in the button's Tag becomes the current list field, with bCallFromGrid
    ''' False so that closing the list returns focus to that field's text box.
    ''' </summary>
    Private Sub CmdLst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdLst.Click
        oListFld.oFldList = CType(CmdLst.Tag, StrField)
        oListFld.bCallFromGrid = False

        ShowListFiled(CType(CmdLst.Tag, StrField), False) 'chiamata da richiamo campo
    End Sub

    ''' <summary>
    ''' Hides the list panel and puts focus back. Grid calls return to the grid; field calls look
    ''' for the text box named "txt" plus FldIndex (index 3 gives "txt3") and fall back to the grid
    ''' if BoxDocument has no such control.
    ''' </summary>
    Private Sub cmdCloseLst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCloseLst.Click
        Dim txtField As TextBox = Nothing

        BoxList.Visible = False
        If C2Bool(oListFld.bCallFromGrid) Then

            GrdFiles.Focus()
        Else


            If BoxDocument.Controls.ContainsKey("txt" & CStr(oListFld.oFldList.FldIndex)) Then
                txtField = CType(BoxDocument.Controls("txt" & CStr(oListFld.oFldList.FldIndex)), TextBox)
                txtField.Focus()
            Else
                GrdFiles.Focus()
            End If

        End If
    End Sub



End Class
