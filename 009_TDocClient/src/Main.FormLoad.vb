' Handles the main form's startup, shutdown and keyboard shortcuts, and builds the document grid
' and the per-field text boxes from the field collection CollFieldDocument. On load the form reads
' its XML configuration, or creates it. When started with command-line arguments, it skips the
' window: it registers the given PDF files, or the PDFs in given folders, in the XML document
' register, copies them into the company's DocSendTo folder and ends the process. In interactive
' mode it builds the table structure, generates a label and text box for each field whose
' FldDefault is False, and wires event handlers to every text box. Closing offers to save the
' loaded table to the XML register and stores the viewer and grid settings.
Imports System.Collections.ObjectModel
Imports System.ServiceModel
Imports System.ServiceModel.Description
Imports System
Imports System.IO
Imports System.Threading
Imports System.Runtime.InteropServices
Partial Public Class Main
    Inherits System.Windows.Forms.Form

#Region " Variabili Controlli Form "
#End Region

#Region " Main Form "
    ''' <summary>
    ''' When a document table is loaded, offers to save it unless filter index 4 is selected or the
    ''' table has no rows, then releases it through DeallocateTable. Any exception is shown in a
    ''' message box instead of propagating out of the close event.
    ''' </summary>
    Private Sub Main_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            If Not oTblDocument Is Nothing Then
                ' Verifico se Devo salvare
                If cbFiltri.SelectedIndex <> 4 Then
                    If oTblDocument.Rows.Count > 0 Then
                        ' Answering No leaves the register file on disk as it was; the table is
                        ' still deallocated below.
                        If MsgBox("ATTENZIONE: Salvare l'elaborazione attuale prima di terminare l'applicazione?", vbInformation + vbYesNo) = MsgBoxResult.Yes Then
                            Me.Cursor = Cursors.WaitCursor
                            ' Writes the current rows to the register file in the program folder,
                            ' replacing its contents.
                            oTblDocument.WriteXml(sPathRoot & XMLCLIENTDB)
                            Me.Cursor = Cursors.Default
                        End If
                    End If
                End If
                DeallocateTable()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        Finally
            ' Runs even when saving fails: the error above is shown, and the viewer zoom, mode and
            ' area and the grid layout are still stored.
            If Not (objFrmWait Is Nothing) Then
                objFrmWait.Close()
            End If
            objFrmWait = Nothing
            ' These settings are read from PdfViewer before the reference is cleared on the last
            ' line, so this order must be kept.
            ConfigExe.CfgZoom = PdfViewer.Zoom
            ConfigExe.CfgViewMode = PdfViewer.PDFViewMode
            ConfigExe.CfgArea = PdfViewer.SetArea
            SaveSetting(GrdFiles)
            PdfViewer = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' F2 and F3 act as clicks on their command buttons, so those buttons' Click handlers do the
    ''' work.
    ''' </summary>
    Private Sub Main_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim txtField As TextBox = Nothing
        Select Case e.KeyCode
            Case Keys.F12
                ' Ctrl+Alt+F12 shows or hides the configuration button, in front of Esci, which has its place.
                If e.Control And e.Alt Then
                    CmdConfigura.Visible = Not (CmdConfigura.Visible)
                    CmdConfigura.BringToFront()
                End If
            Case Keys.F2
                CmdF2.PerformClick()
            Case Keys.F3
                CmdF3.PerformClick()
            Case Keys.F8
                ' F8 goes on to the next row found by the last search, or opens the search.
                If Rec Is Nothing Then ApriFormRicerche() Else FindRowForSearch(OriginalRow, GeneralFromF8)
            ' F4 toggles focus: from the grid it goes to the generated text box for COL_Frist, and
            ' from anywhere else it goes back to the grid.
            Case Keys.F4
                If GrdFiles.Focused Then
                    ' Text boxes exist only for fields with FldDefault False (see
                    ' LoadControlTextBox), so the key check avoids using a missing control.
                    If BoxDocument.Controls.ContainsKey("txt" & COL_Frist) Then
                        txtField = BoxDocument.Controls.Item("txt" & COL_Frist)
                        txtField.Focus()
                    End If
                Else
                    GrdFiles.Focus()
                End If
            Case Keys.T
        End Select
    End Sub
#End Region

#Region " Caricamento tabella daabase su Grid e PdfViewer "
    ''' <summary>
    ''' Rebinds the grid to the table's view filtered by GeneralFilter, then styles the regenerated
    ''' columns through LoadStrutturaDocumento. bLoadingGrid stays True for the whole rebind and is
    ''' reset in Finally even on failure; there is no Catch, so errors reach the caller.
    ''' </summary>
    Private Sub LoadDocumentiInGrid()
        Try
            bLoadingGrid = True
            If Not oTblDocument Is Nothing Then
                ' Clearing the data source and columns first makes the grid create fresh columns
                ' from the view, which LoadStrutturaDocumento then matches to fields by caption.
                GrdFiles.DataSource = Nothing
                GrdFiles.Columns.Clear()
                oDataView = Nothing
                oDataView = New DataView
                ' DefaultView is the table's own shared view, so the RowFilter set next applies to
                ' every binding that uses it.
                oDataView = oTblDocument.DefaultView
                oDataView.RowFilter = GeneralFilter
                GrdFiles.DataSource = Nothing
                GrdFiles.DataSource = oDataView
                LoadStrutturaDocumento()
                cmdPulisci.Enabled = True
            End If
        Finally
            bLoadingGrid = False
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Filter index 4 loads settings with argument 1; every other index uses LoadSetting's default.
    ''' The close handler also skips its save prompt for index 4.
    ''' </summary>
    Private Sub CaricaSettaggiDati()
        If cbFiltri.SelectedIndex = 4 Then
            LoadSetting(1)
        Else
            LoadSetting()

        End If
    End Sub

    Private Sub Main_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Command As String
        Dim sPath As String = ""
        ' Index 1 is selected before CaricaSettaggiDati reads this index further down.
        cbFiltri.SelectedIndex = 1
        Command = Microsoft.VisualBasic.Command()
        ' Any non-empty command line switches to background mode: the window stays hidden, the
        ' files are registered and the process ends further down.
        bExecuteInBackground = IIf(Command <> "", True, False)
        Visible = False
        PulisciForm()
        'System del programma configurazioni 
        sPathRoot = FormattaDirectory(Application.StartupPath)
        sPathConfigGeneral = FormattaDirectory(Application.StartupPath)
        sFileConfigGeneral = sPathConfigGeneral & XMLCONFIGGENERAL
        ' When the configuration check fails, a file is created, filled with defaults and saved,
        ' so the settings load that follows reads a freshly written file.
        If Not CheckConfigXML() Then
            CreateConfigFile()
            LoadDefaultsetting()
            SaveSetting()
        End If
        CaricaSettaggiDati()
        UpgradeSetting()

        ' Carico la struttura della tabella dei Documenti 
        If Not bExecuteInBackground Then
            RegistraTDocClient()
            ' A failed table structure aborts the Load handler with an exception.
            If Not LoadStrutturaTabella() Then
                Throw New Exception("Errore in creazione struttura tabella")
            End If
            ' Carico alcuni settaggi dinamici sui campi variabili dinamici
            LoadControlTextBox(BoxDocument)
            LoadEventTextBox(BoxDocument.Controls)
        End If

        TimerCheckSetting.Enabled = True
        ' The send-to folder is a subfolder named after ConfigExe.Societa under the program
        ' folder, set here in both modes.
        ConfigExe.PathPDFSendTo = sPathRoot & ConfigExe.Societa & "\DocSendTo\"
        AddLinkExeToSendTo() 'Per il tasto invia a + anchhe da Windows

        If bExecuteInBackground Then
            ' TrattaCommandLine returns a pipe-separated list, or an empty string when nothing
            ' usable was passed.
            Command = TrattaCommandLine(Command) ' Crea una lista stringa Nomefile|Path|...
            ' The End statement after this block terminates the process, so the rest of this
            ' handler runs only in interactive mode.
            If Command <> "" Then
                AddFilesInBackground(Command)
            Else
                MsgBox("Parametri di avvio non validi o files non supportati.", MsgBoxStyle.Exclamation)
            End If
            End
        End If

        ' Carico la lista file da elaborare 
        sPath = FormattaDirectory(Application.StartupPath)
        txtPath.Text = ConfigExe.PathPDF
        ' Delete is enabled only when the register file already exists in the program folder.
        If Not FileExists(sPath & XMLCLIENTDB) Then
            cmdElimina.Enabled = False
        Else
            cmdElimina.Enabled = True
        End If
    End Sub

#Region "Caricamento parametri alla avvio dell'applicazzione"
    ''' <summary>
    ''' Splits the pipe-separated list, describes the Documenti table and opens the XML register, or
    ''' creates it from that description. New rows are numbered on from the highest existing PrgDoc.
    ''' Each PDF not yet registered becomes a row, and files are copied to DocSendTo according to
    ''' the duplicate dialog. The Finally block reports the result and executes End, so this
    ''' function never returns to its caller.
    ''' </summary>
    Private Function AddFilesInBackground(ByVal sLstFile As String) As Boolean
        Dim i As Int32 = 0
        Dim k As Int32 = 0
        Dim arPath() As String

        Dim NomeFileDB As String = "Documenti"
        Dim sFilePDF As String
        Dim oDB As DataSet
        Dim CollFieldSrc As ModConfig.StrField
        Dim ArFieldTable() As String = {}
        Dim Tab As StrTable
        Dim Lst As Int32
        Dim Prg As Int32
        Dim sElemento As String
        Dim ElementiT As String = ""
        Dim ElementiPDF() As String
        Dim sPathCfg As String

        Tab = Nothing
        oDB = Nothing
        Dim ErrConnection As String = ""
        Dim ErrMessage As String = ""
        Dim bValidValue As Boolean
        Dim FileEsiste As Int32 = 1
        Dim NotInserted As Boolean = False
        bExecuteInBackground = True
        Try
            i = 0
            k = 0
            ' The program writes its paths with "\"; a path given on Linux comes with "/".
            arPath = Split(Replace(sLstFile, "/", "\"), "|", -1, CompareMethod.Text)
            ' k starts as the number of list entries and is the total in the closing "Inseriti i
            ' su k" message. For "a.pdf|C:\Docs" with three PDFs in Docs, k becomes 2 + 3 - 1 = 4
            ' at the folder step.
            k = arPath.Length
            If k < 1 Then Throw New Exception("Attenzione parametri non validi")

            sPathCfg = FormattaDirectory(Application.StartupPath)
            ConfigExe.PathPDFSendTo = sPathRoot & ConfigExe.Societa & "\DocSendTo\"
            CreaTreeDirectory(ConfigExe.PathPDFSendTo)

            CollTableDatabase = Nothing
            CollTableDatabase = New Collection

            ' Lst is the upper bound, so ReDim(7) gives eight slots. These fixed column names must
            ' stay in the same order as the values filled in for each file below.
            Lst = 7
            ReDim ArFieldTable(Lst)
            ArFieldTable(0) = "Sca"
            ArFieldTable(1) = "Sel"
            ArFieldTable(2) = "PrgDoc"
            ArFieldTable(3) = "PathFile"
            ArFieldTable(4) = "NomeFile"
            ArFieldTable(5) = "Stato"
            ArFieldTable(6) = "DescrizioneStato"
            ArFieldTable(7) = "Scadenziario"

            ' Each field with FldDefault False adds a column named by TrattaTextField(label,
            ' True), in collection order, matching the values appended per file.
            For Each CollFieldSrc In CollFieldDocument
                Dim bDefaultField As Boolean

                bDefaultField = False
                If CollFieldSrc.FldDefault = False Then
                    bDefaultField = True
                End If
                If bDefaultField Then
                    Lst = Lst + 1
                    ReDim Preserve ArFieldTable(Lst)
                    ArFieldTable(Lst) = TrattaTextField(CollFieldSrc.FldLabel, True)
                End If
            Next

            ' Tab is stored under the key "Documenti" and is used only by CreateDatabase_XML when
            ' the register cannot be opened.
            Tab.ListFields = ArFieldTable
            Tab.NomeTabella = "Documenti"
            CollTableDatabase.Add(Tab, Tab.NomeTabella)

            If Not OpenDatabase_XML(sPathCfg & XMLCLIENTDB, oDB, ErrConnection) Then
                If Not CreateDatabase_XML(sPathCfg & XMLCLIENTDB, XMLCLIENTDB.Replace(".XML", ""), CollTableDatabase, oDB, ErrConnection) Then
                    Throw New Exception(ErrConnection)
                End If
            End If
            Thread.Sleep(1000)
            ' With no Documenti table, numbering starts at 0, so the first file gets PrgDoc 1.
            If oDB.Tables(NomeFileDB) Is Nothing Then
                Prg = 0
            Else
                Prg = GetMaxProgressivo(oDB.Tables(NomeFileDB))
            End If

            For Each sElemento In arPath
                ' A folder entry expands to its *.pdf files in that folder only, not its
                ' subfolders; any other entry is treated as a single file path.
                If Directory.Exists(sElemento) Then
                    ElementiPDF = Directory.GetFiles(sElemento, "*.pdf")
                    k = k + ElementiPDF.Length - 1
                Else
                    ElementiPDF = New String(0) {}
                    ElementiPDF(0) = sElemento
                End If
                For Each sFilePDF In ElementiPDF
                    ' Missing files and files without a .PDF extension are skipped without a
                    ' message but still counted in k.
                    If File.Exists(sFilePDF) Then
                        If UCase(GetExtFile(sFilePDF)) = ".PDF" Then
                            ' The number is taken before the duplicate check, so a duplicate also
                            ' uses one up. With a highest PrgDoc of 5, a duplicate followed by a
                            ' new file gives the new file 7.
                            Prg = Prg + 1
                            Dim IndexR As Int32 = 0

                            ' Values follow the column order above: Sel is "False", Stato is 1,
                            ' and each field with FldDefault False gets TrattaTextField("",
                            ' False).
                            Lst = 7
                            ReDim ArFieldTable(Lst)
                            ArFieldTable(0) = ""
                            ArFieldTable(1) = "False"
                            ArFieldTable(2) = Prg
                            ArFieldTable(3) = GetPathFile(sFilePDF, False)
                            ArFieldTable(4) = GetNomeFile(sFilePDF, False)
                            ArFieldTable(5) = 1
                            ArFieldTable(6) = ""
                            ArFieldTable(7) = "" ' Scadenziario

                            For Each CollFieldSrc In CollFieldDocument
                                Dim bDefaultField As Boolean
                                bDefaultField = False
                                If CollFieldSrc.FldDefault = False Then
                                    bDefaultField = True
                                End If
                                If bDefaultField Then
                                    Lst = Lst + 1
                                    ReDim Preserve ArFieldTable(Lst)
                                    ArFieldTable(Lst) = TrattaTextField("", False)
                                End If
                                IndexR = IndexR + 1
                            Next

                            ' Verifico Duplicazione Elementi già inseriti
                            Dim bCopia As Boolean = True
                            ' A file that is not yet registered is always added as a row before
                            ' being copied.
                            If Not RecordExistsInXML(oDB, NomeFileDB, ArFieldTable) Then
                                ' Fields added to the configuration after the register was created
                                ' get their column (under the same encoded name as the others) here,
                                ' before the row is inserted. Type names
                                ' map to CLR types, e.g. "Date" becomes System.DateTime and
                                ' "Boolean" becomes System.Boolean.
                                For Each Field As ModConfig.StrField In CollFieldDocument
                                    If Not oDB.Tables("Documenti").Columns.Contains(TrattaTextField(Field.FldLabel, True)) Then
                                        If Not Field.FldTipo = "" Then
                                            ' An empty FldTipo goes to the other branch, where the
                                            ' column is added with the default String type.
                                            oDB.Tables("Documenti").Columns.Add(TrattaTextField(Field.FldLabel, True), Type.GetType("System." & Replace(Field.FldTipo, "Date", "DateTime")))
                                        Else
                                            oDB.Tables("Documenti").Columns.Add(TrattaTextField(Field.FldLabel, True))
                                        End If
                                    End If
                                Next
                                ' A failed insert throws, which stops the whole run; the Finally
                                ' block then shows that message instead of the counts.
                                If Not AddRigaTable(oDB, NomeFileDB, ArFieldTable) Then
                                    Throw New Exception("Errore nell'inserimento del file " & GetNomeFile(sFilePDF, False))
                                End If
                            Else
                                ' Topo Ad esistenza
                                If (Not FileEsiste = 2) And Not FileEsiste = 3 Then
                                    ' FileEsiste starts at 1 and the dialog appears only while it
                                    ' is neither 2 (OK) nor 3 (Cancel). After OK, later duplicates
                                    ' are copied without asking; after Cancel, later duplicates
                                    ' are listed without asking.
                                    Dim frmC As FrmDialog
                                    frmC = New FrmDialog
                                    frmC.lbl_Message.Text = "Il file " & ArFieldTable(4).ToUpper & " esiste già. Sovrascivere?"
                                    Select Case frmC.ShowDialog
                                        Case System.Windows.Forms.DialogResult.No
                                            FileEsiste = 0
                                        Case System.Windows.Forms.DialogResult.Yes
                                            FileEsiste = 1
                                        Case System.Windows.Forms.DialogResult.OK
                                            FileEsiste = 2
                                        Case System.Windows.Forms.DialogResult.Cancel
                                            FileEsiste = 3
                                        Case Else
                                            FileEsiste = 99
                                    End Select
                                    frmC = Nothing
                                End If
                                ' A file already registered is copied again only on Yes (1) or Yes
                                ' to all (2); any other answer lists it in the closing message.
                                bCopia = (FileEsiste = 1 Or FileEsiste = 2)
                            End If
                            ' A new file is always copied into the DocSendTo folder.
                            If bCopia Then
                                ' Copio il file nel path destinazione 
                                FileCopy(sFilePDF, ConfigExe.PathPDFSendTo & GetNomeFile(sFilePDF, False))
                                ' i counts every copied file, including overwritten duplicates.
                                i = i + 1
                            Else
                                ' Each file that is not copied adds one line with its upper-cased
                                ' name and folder to the closing message.
                                ElementiT = ElementiT & ArFieldTable(4).ToUpper & " - Percorso: " & ArFieldTable(3) & vbCrLf
                            End If
                        End If
                    End If
                Next sFilePDF
            Next sElemento
            bValidValue = False
            ' A register that ends up with no rows is closed and then deleted from disk.
            If oDB.Tables(NomeFileDB).Rows.Count < 1 Then
                bValidValue = True
            End If
            CloseDatabase_XML(sPathCfg & XMLCLIENTDB, oDB)
            If bValidValue Then DeleteFile(sPathCfg & XMLCLIENTDB)
            ErrMessage = ""
        Catch ex As Exception
            ErrMessage = ex.Message
        Finally
            ' The message shows either the error or the counts, followed by the list of files not
            ' overwritten.
            If ErrMessage = "" Then
                If ElementiT = "" Then
                    MsgBox("Inserimento documenti terminato." & vbCrLf & "Inseriti " & i & " su " & k, vbInformation)
                Else
                    MsgBox("Inserimento documenti terminato." & vbCrLf & "Inseriti " & i & " su " & k & vbCrLf & vbCrLf & "I seguenti file sono già presenti e non sono stati sovrascritti: " & vbCrLf & vbCrLf & ElementiT, vbInformation)
                End If
            Else
                MsgBox(ErrMessage, MsgBoxStyle.Exclamation)
            End If
            FileEsiste = 0
            End
        End Try
    End Function

    ''' <summary>
    ''' Returns the highest PrgDoc value, or 0 for an empty table. Val reads non-numeric or empty
    ''' cells as 0, so "3", "12" and "abc" give 12. No return type is declared, so the result is an
    ''' Object.
    ''' </summary>
    Private Function GetMaxProgressivo(ByVal Tab As DataTable)
        Dim Row As DataRow
        Dim MaxDocNum As Int32 = 0
        Dim TmpDocNum As Int32 = 0

        For Each Row In Tab.Rows
            TmpDocNum = Val(Row("PrgDoc"))
            If MaxDocNum <= TmpDocNum Then
                MaxDocNum = TmpDocNum
            End If
        Next
        Return MaxDocNum
    End Function

#End Region
    Private Sub RegistraTDocClient()
        Dim NameApp As String = ""
        Dim Master As String = ""
        Dim idLink As String = ""

        Try
        Catch ex As Exception
            ' Silend Error
        End Try
    End Sub
#Region "GridOperation"
    ''' <summary>
    ''' Styles each grid column from its field: caption, alignment by FldTipo, width, visibility and
    ''' locking. It also rebuilds GenColumnsSearch as "|name" for each visible column; visible
    ''' columns A and B give "|A|B". On an error, such as a caption with no matching field, the
    ''' message is shown and the remaining columns keep their default look.
    ''' </summary>
    Private Sub LoadStrutturaDocumento()
        Dim CollFieldSrc As ModConfig.StrField
        Dim NColumn As C1.Win.C1TrueDBGrid.C1DataColumn
        Dim Column As C1.Win.C1TrueDBGrid.C1DisplayColumn
        Dim Field As StrField
        Dim i As Int32
        Try
            ' Azzero stringa delle solonne di ricerca 
            GenColumnsSearch = ""
            i = 0
            For Each NColumn In GrdFiles.Columns

                ' At this point the caption is still the encoded column name from the view;
                ' TrattaTextField(caption, False) gives the key used in CollFieldDocument.
                CollFieldSrc = CollFieldDocument(TrattaTextField(NColumn.Caption, False))
                Field = CollFieldSrc
                NColumn.Caption = TrattaTextField(Field.FldLabel, False)
                If Field.FldTipo = "Boolean" Then
                    NColumn.ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.CheckBox
                    ' Display columns are looked up by FldLabel, so each field label must match a
                    ' column name in split 0.
                    Column = GrdFiles.Splits(0).DisplayColumns(Field.FldLabel)
                    Column.Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                ElseIf Field.FldTipo = "Integer" Then
                    Column = GrdFiles.Splits(0).DisplayColumns(Field.FldLabel)
                    Column.Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                ElseIf Field.FldTipo = "Decimal" Then
                    Column = GrdFiles.Splits(0).DisplayColumns(Field.FldLabel)
                    Column.Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                ElseIf Field.FldTipo = "String" Then
                    Column = GrdFiles.Splits(0).DisplayColumns(Field.FldLabel)
                    Column.Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
                    ' The column named SCA, in any letter case, cannot be edited and scales its
                    ' background picture to fit the cell.
                    If UCase(Column.Name) = "SCA" Then
                        Column.Style.Locked = True
                        Column.Style.BackgroundPictureDrawMode = C1.Win.C1TrueDBGrid.BackgroundPictureDrawModeEnum.Fit
                    End If
                ElseIf Field.FldTipo = "Date" Then
                    Column = GrdFiles.Splits(0).DisplayColumns(Field.FldLabel)
                    Column.Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
                Else
                    Column = GrdFiles.Splits(0).DisplayColumns(Field.FldLabel)
                    Column.Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
                End If

                Column.Width = Field.Width
                Column.Visible = Field.Visibile
                If Field.Visibile Then
                    Column.FetchStyle = True
                End If
                ' Columns for fields that have a list name or a parent are locked, the same rule
                ' that makes their text boxes read-only in LoadControlTextBox.
                If Not Field.ListName = "" Or Not Field.FldParent = "" Then
                    Column.Locked = True
                Else
                    Column.Locked = False
                End If
                If Column.Visible Then
                    GenColumnsSearch = GenColumnsSearch & "|" & Column.Name
                End If
            Next
            ' Passing True keeps the column settings just applied while the grid rebinds.
            GrdFiles.Rebind(True)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region
#Region "Staic Control Document"
    ''' <summary>
    ''' Adds a label and text box named "lbl"/"txt" &amp; FldIndex for each field with FldDefault
    ''' False, laid out in rows by Level. A change of Level starts a new row; the same Level places
    ''' the pair to the right of the previous box. Returns False on any exception, and controls
    ''' added before the error stay in the container.
    ''' </summary>
    Private Function LoadControlTextBox(ByRef Contenitore As Control) As Boolean
        Dim CollFieldSrc As ModConfig.StrField
        Dim TopTB As Int32
        Dim LeftTB As Int32
        Dim TopLb As Int32
        Dim LeftLb As Int32
        Dim LevelC As Int32 = 0
        Dim HeightTb As Int32 = 0
        Dim TopTxt As Int32
        Dim LeftTxt As Int32
        Try
            LeftLb = 0
            TopLb = 0
            For Each CollFieldSrc In CollFieldDocument
                If Not CollFieldSrc.FldDefault Then
                    Dim NLabel As New System.Windows.Forms.Label
                    NLabel.Name = "lbl" & CollFieldSrc.FldIndex
                    NLabel.Text = CollFieldSrc.FldLabel
                    NLabel.AutoSize = True
                    Dim Font As System.Drawing.Font = New System.Drawing.Font(NLabel.Font.FontFamily, NLabel.Font.Size, System.Drawing.FontStyle.Regular)
                    NLabel.Font = Font
                    Dim TextBox As New System.Windows.Forms.TextBox
                    TextBox.Name = "txt" & CollFieldSrc.FldIndex
                    Font = New System.Drawing.Font(TextBox.Font.FontFamily, TextBox.Font.Size, System.Drawing.FontStyle.Regular)
                    TextBox.Font = Font
                    ' LevelC starts at 0, so a first field with Level 0 does not start a row and
                    ' is placed from TopTB and LeftTB at 0, label at left 5 and top 0. Any other
                    ' first Level gives label (10, 25) and box (15, 25 + label height).
                    If Not CollFieldSrc.Level = LevelC Then
                        LeftLb = 10
                        If TopLb = 0 Then
                            TopLb = 25
                        Else
                            ' The new row starts 5 below the last box placed. Example: previous
                            ' row top 25, label height 15, box height 20 gives HeightTb 35 and a
                            ' new top of 65.
                            TopLb = TopTB + HeightTb + 5
                        End If
                        TopTxt = TopLb + NLabel.Height
                        LeftTxt = LeftLb + 5
                    Else
                        If Not CollFieldSrc.FldParent = "" Then
                            ' Fields with a parent leave a gap as wide as CmdLst after the
                            ' previous box.
                            LeftLb = LeftTB + 5 + CmdLst.Width
                            LeftTxt = LeftLb + 5
                        Else
                            LeftLb = LeftTB + 5
                            LeftTxt = LeftLb + 5
                        End If
                        TopLb = TopTB
                        TopTxt = TopLb + NLabel.Height
                    End If
                    NLabel.Left = LeftLb
                    NLabel.Top = TopLb
                    TextBox.Left = LeftTxt
                    TextBox.Top = TopTxt
                    TextBox.Width = CollFieldSrc.Width
                    Select Case CollFieldSrc.FldTipo
                        Case "Numeric", "Decimal"
                            TextBox.TextAlign = HorizontalAlignment.Right
                        Case Else
                            TextBox.TextAlign = HorizontalAlignment.Left
                    End Select
                    ' Fields with a list or a parent become read-only; only those with a parent
                    ' also drop out of the Tab order.
                    If Not CollFieldSrc.ListName = "" Or Not CollFieldSrc.FldParent = "" Then
                        TextBox.ReadOnly = True
                        If Not CollFieldSrc.FldParent = "" Then
                            TextBox.TabStop = False
                        End If
                    Else
                        TextBox.ReadOnly = False
                    End If
                    TextBox.Multiline = CollFieldSrc.MultiLine
                    If CollFieldSrc.MultiLine Then
                        ' The 100-pixel height feeds into HeightTb, so the next row clears a
                        ' multiline box only if it is the last box in its row.
                        TextBox.Height = 100
                    End If
                    HeightTb = TopTxt - TopLb + TextBox.Height
                    TopTB = TopLb
                    LeftTB = TextBox.Left + TextBox.Width
                    Contenitore.Controls.Add(NLabel)
                    Contenitore.Controls.Add(TextBox)
                    LevelC = CollFieldSrc.Level
                End If
            Next
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Recursively attaches the five text box handlers to every control whose type name is exactly
    ''' "TextBox", so subclasses are not included. Handlers are added on every call, so calling it
    ''' twice on the same controls would run each handler twice per event.
    ''' </summary>
    Private Function LoadEventTextBox(ByRef Contenitore As Object) As Boolean
        ' Scorro BoxDocument.Controls
        '   - Leggo se "TextBox" setto gli eventi dei Campi Testuali
        Try
            Dim Ctrl As Object
            For Each Ctrl In Contenitore
                ' Child controls are handled first, which reaches text boxes placed inside nested
                ' containers.
                If Ctrl.Controls.Count > 0 Then
                    ' Container: Richiamo la sub
                    LoadEventTextBox(Ctrl.Controls)
                End If
                If TypeName(Ctrl) = "TextBox" Then
                    With CType(Ctrl, TextBox)
                        AddHandler .KeyDown, AddressOf HandleTextBoxKeyDown
                        AddHandler .GotFocus, AddressOf HandleTextBoxGotFocus
                        AddHandler .LostFocus, AddressOf HandleTextBoxLostFocus
                        AddHandler .TextChanged, AddressOf HandleTextBoxTextChanged
                        AddHandler .Validated, AddressOf HandleTextBoxValidated

                    End With
                End If
            Next
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region

End Class 'END Main
