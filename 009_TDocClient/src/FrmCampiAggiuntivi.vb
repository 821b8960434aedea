' Edits the extra fields of one document record: two six-character codes (txtCC and txtCM), each
' looked up in an XML list, and a schedule of installments shown in GrdScad as type, due date and
' amount. The caller assigns Record, and optionally Totale, before showing the form, because Load
' reads the record's document date, amount and stored schedule string, then rebuilds the grid from
' that string with SplittaScadenze. The user can generate installments with cmdGenera or edit
' cells, and PnlTotDoc follows the grid total. cmdConferma turns the codes and rows back into the
' same marker-delimited string and checks it against Importo. On OK the caller reads Scadenze,
' ClearScad and Totale.
Imports peltaRel

Public Class FrmCampiAggiuntivi
    Public Const SplitCC As String = "@CC"
    Public Const SplitCM As String = "@CM"
    Public Const SplitSC As String = "@SC"
    Public Const SplitChar As String = "|"

    Private ParCollFieldDocument As Collection

    ''' <summary>
    ''' Datasets loaded by ApriListe from the XML lists. They stay Nothing when a list file is
    ''' missing or fails to open.
    ''' </summary>
    Private dsListCC As DataSet = Nothing
    Private dsListCM As DataSet = Nothing
    ''' <summary>
    ''' Set to False by ApriListe when the matching list cannot be opened. Nothing in this class
    ''' sets them back to True, so once cleared they stay False for the life of the form.
    ''' </summary>
    Private FlgExistCC As Boolean = True
    Private FlgExistCM As Boolean = True

    ''' <summary>
    ''' Document row supplied by the caller. Load, CellEndEdit and txtDataPrimaScad_Leave read its
    ''' fields by name, so it must be set before the form is shown.
    ''' </summary>
    Private IORec As DataRow
    Private StrScad As String = ""
    ''' <summary>
    ''' Set to True only when the user agrees, in cmdConferma, to empty the schedule. The caller
    ''' reads it through ClearScad.
    ''' </summary>
    Private ClearAll As Boolean = False
    ''' <summary>
    ''' Document total. It is loaded from the record in Load, may be replaced in cmdGenera and
    ''' cmdConferma, and is reduced when a grid row is deleted.
    ''' </summary>
    Private Importo As Double = 0
    Private ScadColumn As Integer = 3

    ''' <summary>
    ''' Tracks whether the generation panel (Panel1 of CntScad) is expanded, so CmdCalcolo can
    ''' toggle it.
    ''' </summary>
    Private FlgForm As Boolean = False

    ''' <summary>
    ''' Struttura per creare lo SCADENZIARIO
    ''' </summary>
    Public Structure RecScad
        Dim TipoScad As String
        Dim DataScad As String
        Dim Importo As String
    End Structure

    ''' <summary>
    ''' Serialized schedule string. It is valid as output only after cmdConferma has closed the form
    ''' with OK.
    ''' </summary>
    Public ReadOnly Property Scadenze() As String
        Get
            Return StrScad
        End Get
    End Property

    Public ReadOnly Property ClearScad() As Boolean
        Get
            Return ClearAll
        End Get
    End Property

    Public Property CampiDocumento() As Collection
        Get
            Return ParCollFieldDocument
        End Get
        Set(ByVal value As Collection)
            ParCollFieldDocument = value
        End Set
    End Property

    Public Property Record() As DataRow
        Get
            Return IORec
        End Get
        Set(ByVal value As DataRow)
            IORec = value
        End Set
    End Property

    Public Property Totale() As Double
        Get
            Return Importo
        End Get
        Set(ByVal value As Double)
            Importo = value
        End Set
    End Property

#Region "FORM"

    ''' <summary>
    ''' Abort tells the caller to ignore Scadenze, ClearScad and Totale.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.DialogResult = Windows.Forms.DialogResult.Abort
        Me.Close()
    End Sub

    Private Sub cmdConferma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConferma.Click
        ' Running sum of the amounts of the complete grid rows, compared with Importo below.
        Dim TotScad As Double = 0
        Try
            Dim StrGeneraScad As String = ""
            ' Codes are fixed to six characters, which is the width SplittaScadenze reads back
            ' with Substring(2, 6).
            If txtCC.Text <> "" Then StrGeneraScad &= SplitCC & FormattaCodice(txtCC.Text)
            If txtCM.Text <> "" Then StrGeneraScad &= SplitCM & FormattaCodice(txtCM.Text)
            Dim i As Integer = 0

            'Ciclo per generare la stringa delle scadenze
            For Each Riga As DataGridViewRow In GrdScad.Rows
                ' A row is written only when all three cells have a value, so incomplete rows,
                ' such as an empty new row, are skipped and add nothing to TotScad.
                If Riga.DataGridView(0, i).Value IsNot Nothing And Riga.DataGridView(1, i).Value IsNot Nothing And Riga.DataGridView(2, i).Value IsNot Nothing Then
                    ' The "@SC" marker is written only when the row at index 0 qualifies. Each
                    ' segment is type & date & amount & "|", with no separators inside it.
                    If i = 0 Then
                        StrGeneraScad &= SplitSC
                    End If
                    StrGeneraScad &= Riga.DataGridView(0, i).Value & Riga.DataGridView(1, i).Value & Riga.DataGridView(2, i).Value & SplitChar
                    ' The cell value is converted to Double by late binding. A non-numeric amount
                    ' throws here and ends in the Catch, which closes with DialogResult.No.
                    TotScad += Riga.DataGridView(2, i).Value
                End If

                i += 1
            Next

            StrScad = StrGeneraScad

            'Se il totale delle scadenze è uguale a zero
            If TotScad = 0 Then
                ' When the schedule is not configured, a zero total is accepted and the string
                ' holds at most the two codes.
                If Not ConfigExe.CfgSC Then
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                    Exit Sub
                End If
                ' If the user answers No, the form stays open without changing any output.
                If MsgBox("Non sono state generate le scadenze." & vbCrLf & "Vuoi azzerare lo scadenziario?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    Importo = 0
                    TotScad = 0
                    StrScad = ""
                    ClearAll = True
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
                Exit Sub
            End If

            'Testo il totale del documeto se uguale a 0
            If Importo = 0 Then
                If PnlTotDoc.Text = "" Or PnlTotDoc.Text = "0" Then
                    Importo = FormattaImporto(TotScad)
                Else
                    Importo = FormattaImporto(TotScad)
                End If
            End If

            'Confronto i due valori, totale documento e scadenze
            If FormattaImporto(Importo) <> FormattaImporto(TotScad) Then
                If MsgBox("Importo totale non corrispondente a quello del documento!" & vbCrLf & "Vuoi sostituire l'importo del documento con quello calcolato?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    Importo = FormattaImporto(TotScad)
                Else
                    Exit Sub
                End If

            End If
            ' Importo finally holds the unformatted schedule total, which the caller reads through
            ' Totale.
            Importo = TotScad

            'Chiudo la finestra restituendo Confermato e la stringa contenente i 4 CC / 6 CM / 1 - 5 - 12 SC
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()

        Catch ex As Exception
            Dim strEx As String = ex.Message
            MsgBox(strEx)
            Me.DialogResult = Windows.Forms.DialogResult.No
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Returns exactly six characters: longer input is cut, for example "ABCDEFGH" becomes
    ''' "ABCDEF", and shorter input is padded on the right with spaces, for example "AB" becomes
    ''' "AB" plus four spaces. The ByRef argument is not modified.
    ''' </summary>
    Private Function FormattaCodice(ByRef CodIn As String) As String
        Dim StrOut As String = ""
        If CodIn.Length > 6 Then
            StrOut = CodIn.Substring(0, 6)
        Else
            StrOut = CodIn
            If StrOut.Length < 6 Then
                While Not StrOut.Length = 6
                    StrOut &= " "
                End While
            End If
        End If
        Return StrOut
    End Function

    ''' <summary>
    ''' Builds each list path by replacing "@" in the XMLLSTGEN template with the configured list
    ''' code, under sPathRoot. It clears both datasets before loading, so a failed load leaves
    ''' Nothing rather than an older list.
    ''' </summary>
    Private Sub ApriListe()
        Dim CodListaCC As String = ConfigExe.CodLstCC
        Dim CodListaCM As String = ConfigExe.CodLstCM

        dsListCC = Nothing
        dsListCM = Nothing
        Dim MsgErrore As String
        If (ExistDatabase_XML(sPathRoot & XMLLSTGEN.Replace("@", CodListaCC))) Then
            MsgErrore = ""
            If Not OpenDatabase_XML_Liste(sPathRoot & XMLLSTGEN.Replace("@", CodListaCC), dsListCC, MsgErrore) Then
                FlgExistCC = False
            End If
        Else
            FlgExistCC = False
        End If

        If (ExistDatabase_XML(sPathRoot & XMLLSTGEN.Replace("@", CodListaCM))) Then
            MsgErrore = ""
            If Not OpenDatabase_XML_Liste(sPathRoot & XMLLSTGEN.Replace("@", CodListaCM), dsListCM, MsgErrore) Then
                FlgExistCM = False
            End If
        Else
            FlgExistCM = False
        End If
    End Sub

    ''' <summary>
    ''' Fills the description panels from the loaded lists. Single quotes in the code are doubled to
    ''' form a valid DataTable.Select literal. If a list was not loaded, its dataset is Nothing and
    ''' a non-empty code throws; the Catch in Load reports that.
    ''' </summary>
    Private Sub AssociaListe()
        If txtCC.Text <> "" Then
            Dim DRowCC As DataRow = Nothing
            Dim RowsCC As DataRow() = dsListCC.Tables(0).Select("Codice = '" & txtCC.Text.ToString.Replace("'", "''") & "'")
            If RowsCC.Length > 0 Then DRowCC = RowsCC(0)
            If Not DRowCC Is Nothing Then
                PnlCdC.Text = DRowCC("Descrizione")
            Else
                PnlCdC.Text = ""
            End If
        End If
        If txtCM.Text <> "" Then
            Dim DRowCM As DataRow = Nothing
            Dim RowsCM As DataRow() = dsListCM.Tables(0).Select("Codice = '" & txtCM.Text.ToString.Replace("'", "''") & "'")
            If RowsCM.Length > 0 Then DRowCM = RowsCM(0)
            If Not DRowCM Is Nothing Then
                PnlCom.Text = DRowCM("Descrizione")
            Else
                PnlCom.Text = ""
            End If
        End If
    End Sub

    Private Sub FrmCampiAggiuntivi_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F6 Then
            CmdCalcolo.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' The order matters: labels first, then the configuration check, then the amount and schedule
    ''' string. The grid columns are built before SplittaScadenze adds rows to them, and the lists
    ''' are opened last.
    ''' </summary>
    Private Sub FrmCampiAggiuntivi_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            DimensionaForm()
            lblTipoDoc.Text &= " " & ConfigExe.TipoDocumento
            lblDataDoc.Text &= " " & IORec.Item("Data-Documento")
            lblNumDoc.Text &= " " & IORec.Item("N_-Documento")
            lblRiferimenti.Visible = False
            If ConfigExe.TipoDocumento.ToUpper = "FATTURA DI ACQUISTO" Then
                lblRiferimenti.Text &= " " & IORec.Item("Codice-Fornitore") & " " & IORec.Item("Ragione-Sociale")
                lblRiferimenti.Visible = True
            Else
                lblRiferimenti.Text &= " " & IORec.Item("Codice-Cliente") & " " & IORec.Item("Ragione-Sociale")
                lblRiferimenti.Visible = True
            End If
            lblTipoDoc.Text &= ""

            ' When the schedule is not configured, Load stops here. The grid has no columns, the
            ' stored schedule is not loaded and the lists are not opened, so StrScad stays empty.
            If Not VerificaCfg() Then
                Return
            End If

            ' Importo is set from the record before any grid rows exist. SplittaScadenze later
            ' writes the grid total into PnlTotDoc, but it leaves Importo unchanged.
            Importo = C2Dbl(IORec.Item("Importo"))
            If Importo <> 0 Then
                PnlTotDoc.Text = FormattaImporto(Importo)
            End If
            If Not IORec.IsNull("Scadenziario") Then
                StrScad = IORec.Item("Scadenziario")
            Else
                StrScad = ""
            End If

            ' A record with neither date nor amount is treated as a new document with no total.
            If IORec.Item("Data-Documento").ToString = "" And IORec.Item("Importo").ToString = "" Then
                Importo = 0
            End If

            Call InitGrid()
            Call SplittaScadenze(StrScad)

            ApriListe()
            AssociaListe()

        Catch ex As Exception
            MsgBox("Attenzione si è verificato u8n errore imprevisto." & vbCrLf & "Descrizione errore:" & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Enables or hides each section according to its configuration flag. It returns False only
    ''' when the schedule (CfgSC) is off; the code fields do not affect the result.
    ''' </summary>
    Private Function VerificaCfg() As Boolean
        Dim CfgOk As Boolean = True
        If ConfigExe.CfgCC Then
            txtCC.Enabled = True
        Else
            txtCC.Enabled = False
            CmdListCC.Visible = False
        End If
        If ConfigExe.CfgCM Then
            txtCM.Enabled = True
        Else
            txtCM.Enabled = False
            cmdListCM.Visible = False
        End If
        If ConfigExe.CfgSC Then
            GroupBox1.Enabled = True
            GroupBox2.Enabled = True
        Else
            GroupBox1.Enabled = False
            GroupBox2.Enabled = False
            CfgOk = False
        End If
        Return CfgOk
    End Function

    ''' <summary>
    ''' Column 0 is a combo box whose items are copied from cbTipoScad, so grid types come from the
    ''' same choices as generation. Columns 1 and 2 are text, and their indexes 0 to 2 are the ones
    ''' every other method uses.
    ''' </summary>
    Private Sub InitGrid()
        Dim cbCol As New DataGridViewComboBoxColumn

        For Each itmcb As Object In cbTipoScad.Items
            cbCol.Items.Add(itmcb)
        Next

        GrdScad.Columns.Add(cbCol)
        GrdScad.Columns.Item(0).Name = "TipoScad"
        GrdScad.Columns.Item(0).HeaderText = "Tipo Scadenza"
        GrdScad.Columns.Add("DtScad", "Data Scadenza")
        GrdScad.Columns.Add("Importo", "Importo")
    End Sub

    ''' <summary>
    ''' Creates NumScads installments of equal share of the total, all of the type in cbTipoScad,
    ''' starting on the date in txtDataPrimaScad. Any rounding difference goes into the last
    ''' installment.
    ''' </summary>
    Private Sub cmdGenera_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGenera.Click
        Dim DtPartenza As Date = Nothing
        Dim RegScad As RecScad

        ' More than one row counts as an existing schedule, and the user must confirm before it is
        ' replaced.
        If GrdScad.Rows.Count > 1 Then
            If MsgBox("Attenzione scadenze già generate!" & vbCrLf & "Le scadenze presenti ora verranno rigenerate. Proseguire?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                GrdScad.Rows.Clear()
            Else
                Return
            End If
        End If

        'Controllo gli inserimenti sul Totale Documento e Data prima scadenza
        If txtDataPrimaScad.Text = "" Or cbTipoScad.Text = "" Or NumScads.Value = 0 Or (NumPeriodRate.Value < 0 And NumPeriodRate.Value > 360) Then
            MsgBox("Impossibile generare le scadenze! Verificari i parametri inseriti")
            Exit Sub
        End If

        ' The total is taken from the panel only when it is numeric and positive. A non-numeric
        ' panel sets Importo to 0, which stops generation at the first installment.
        If IsNumeric(PnlTotDoc.Text) Then
            If C2Dbl(PnlTotDoc.Text) > 0 Then
                Importo = FormattaImporto(C2Dbl(PnlTotDoc.Text))
            End If
        Else
            Importo = 0
        End If

        Dim DtGiorno As String = ""
        Dim Giorni As Double = 0

        ' Giorni accumulates the installment amounts already assigned, so the remainder can be
        ' added to the last one.
        For j As Integer = 0 To NumScads.Value - 1
            RegScad = New RecScad
            RegScad.TipoScad = cbTipoScad.Text

            If j = 0 Then
                ' The first installment always uses the entered date as is, even when end-of-month
                ' is checked.
                DtPartenza = txtDataPrimaScad.Text
                RegScad.DataScad = DtPartenza
                DtGiorno = DtPartenza
            Else
                If ChkFineMese.Checked = True Then
                    'Mi sposto alla data dopo la data precedente per formattare 
                    'quindi mi rimetto al primo giorno per sommargli i mesi successivi 

                    'cambio la data in mese successivo alla rata precedente (quindi prossima rata)
                    Dim DtNow As Date = DtGiorno
                    ' End of month: one month after the previous due date, back to day 1, forward
                    ' one month, then back one day, which gives the last day of the month after
                    ' the previous installment. For example, a previous date on the 15th of March
                    ' gives the last day of April.
                    DtPartenza = DtNow.AddMonths(1)
                    'vado al primo giorno del mese
                    DtPartenza = New Date(DtPartenza.Year, DtPartenza.Month, 1)
                    'Aggiungo un altro mese
                    DtPartenza = DtPartenza.AddMonths(1)
                    'e lo porto all'ultimo giorno del mese precedente quindi al giorno di fine mese della rata successa corretto
                    DtPartenza = DtPartenza.AddDays(-1)
                    DtGiorno = C2Str(DtPartenza)

                    RegScad.DataScad = CDate(DtGiorno)
                Else
                    ' Without end of month, each date is the first date plus j months. AddMonths
                    ' clamps to the last valid day, so the 31st plus one month falls on the 30th
                    ' or on the last day of February.
                    DtPartenza = txtDataPrimaScad.Text
                    DtGiorno = DtPartenza.AddMonths(j)
                    RegScad.DataScad = CDate(DtGiorno)
                End If
            End If
            RegScad.Importo = 0
            If Importo > 0 Then
                ' Each share is the total divided by the count and then formatted. If the
                ' formatting rounds to cents, 100 over 3 gives 33.33 each; the remainder of 0.01
                ' is added to the third, giving 33.34.
                RegScad.Importo = FormattaImporto((Importo / NumScads.Value))
                Giorni += C2Dbl(RegScad.Importo)

                If j = NumScads.Value - 1 Then
                    Dim Diff As Double = Importo - Giorni
                    If Diff <> 0 Then
                        If Diff <> 0 Then
                            RegScad.Importo = FormattaImporto(C2Dbl(RegScad.Importo) + FormattaImporto(Diff))
                        End If
                    End If

                End If
            Else
                ' This is reached at j = 0 when Importo is not positive, so no rows are added;
                ' rows cleared above stay cleared.
                MsgBox("Nessun importo disponibile per il calcolo delle scadenze.")
                Exit Sub
            End If
            GrdScad.Rows.Add(RegScad.TipoScad, RegScad.DataScad, RegScad.Importo)
            RegScad = Nothing
        Next
        GrdScad.Refresh()
    End Sub

    ''' <summary>
    ''' Parses the string written by cmdConferma. Splitting on "@" gives an empty element 0, then
    ''' one element per marker in the order CC, CM, SC. IndexSplit moves forward only for the
    ''' markers that are present.
    ''' </summary>
    Private Sub SplittaScadenze(ByRef StrScad As String)
        Dim StrCC As String
        Dim StrCM As String
        Dim StrSC As String

        Dim IndexSplit As Integer = 1
        Dim RegScad As RecScad
        Dim IndexRegScad As Integer = 0
        Dim TotaleScad As Double

        'Estraggo le scandeze
        Dim StrSplitScad As String = ""
        TotaleScad = 0

        If StrScad.Contains(SplitCC) Then
            ' Substring(2, 6) skips the two marker letters ("CC" or "CM") left after the split and
            ' reads the fixed six-character code, which is then trimmed. For example "CCA1" plus
            ' four spaces gives "A1".
            StrCC = StrScad.Split("@").GetValue(IndexSplit).ToString.Substring(2, 6)
            txtCC.Text = Trim(StrCC)
            IndexSplit += 1
        End If
        If StrScad.Contains(SplitCM) Then
            StrCM = StrScad.Split("@").GetValue(IndexSplit).ToString.Substring(2, 6)
            txtCM.Text = Trim(StrCM)
            IndexSplit += 1
        End If
        If StrScad.Contains(SplitSC) Then
            StrSplitScad = StrScad.Split("@").GetValue(IndexSplit)
            IndexSplit += 1

            ' The SC segment ends with "|", so its last split element is empty; the upper bound
            ' minus one skips it. Each row needs a two-character type and a ten-character date.
            For i As Integer = 0 To StrSplitScad.Split(SplitChar).GetUpperBound(0) - 1
                If i = 0 Then
                    ' The first element still starts with "SC", so every offset is shifted by 2.
                    ' For "SCRB" plus a ten-character date plus "150", the type is at 2, the date
                    ' at 4, and the amount starts at 14 with length 17 - 12 - 2 = 3.
                    RegScad.TipoScad = StrSplitScad.Split(SplitChar).GetValue(i).ToString.Substring(2, 2)
                    RegScad.DataScad = StrSplitScad.Split(SplitChar).GetValue(i).ToString.Substring(4, 10)
                    RegScad.Importo = FormattaImporto(StrSplitScad.Split(SplitChar).GetValue(i).ToString.Substring(14, StrSplitScad.Split("|").GetValue(i).ToString.Length - 12 - 2))
                Else
                    ' Later elements have no prefix: type at 0, date at 2, and amount from 12 to
                    ' the end.
                    RegScad.TipoScad = StrSplitScad.Split(SplitChar).GetValue(i).ToString.Substring(0, 2)
                    RegScad.DataScad = StrSplitScad.Split(SplitChar).GetValue(i).ToString.Substring(2, 10)
                    RegScad.Importo = FormattaImporto(StrSplitScad.Split(SplitChar).GetValue(i).ToString.Substring(12, StrSplitScad.Split("|").GetValue(i).ToString.Length - 12))
                End If

                GrdScad.Rows.Add(RegScad.TipoScad, RegScad.DataScad, RegScad.Importo)
                TotaleScad += C2Dbl(RegScad.Importo)
            Next

            ' Only the panel shows the loaded total; Importo keeps the record's amount for the
            ' check in cmdConferma.
            PnlTotDoc.Text = TotaleScad.ToString
        End If
    End Sub

    ''' <summary>
    ''' Also triggered by F6 from the form's KeyDown. It toggles the generation panel and moves
    ''' focus to the grid or to the type combo.
    ''' </summary>
    Private Sub CmdCalcolo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdCalcolo.Click
        If FlgForm = True Then
            FlgForm = False
            CntScad.Panel1Collapsed = True
            GrdScad.Focus()
        Else
            CntScad.Panel1Collapsed = False
            FlgForm = True
            cbTipoScad.Focus()
        End If
    End Sub

    Private Sub DimensionaForm()
        CntScad.Panel1Collapsed = True
        FlgForm = False
    End Sub

    ''' <summary>
    ''' Keeps the totals in step when the user deletes a row. A row with no amount throws, and the
    ''' exception is swallowed, so the deletion still happens without changing the totals.
    ''' </summary>
    Private Sub GrdScad_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles GrdScad.UserDeletingRow
        Try
            Importo -= e.Row.Cells.Item(2).Value
            PnlTotDoc.Text = FormattaImporto(C2Dbl(PnlTotDoc.Text) - e.Row.Cells.Item(2).Value)
        Catch ex As Exception
            Dim strEx As String = ex.Message
        End Try
    End Sub

    Private Sub GrdScad_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GrdScad.CellEndEdit
        Try
            ' The type column must be uniform. Each row is compared with the row before it and
            ' overwritten on mismatch, so every row ends up with the type of row 0.
            If e.ColumnIndex = 0 Then
                Dim StrChk As String = ""
                For i As Integer = 0 To GrdScad.Rows.Count - 1
                    If i <> 0 Then
                        If GrdScad.Rows(i).Cells.Item(e.ColumnIndex).Value.ToString <> StrChk Then
                            MsgBox("I tipi di scadenza devono essere uguali tra loro!")
                            GrdScad.Rows(i).Cells.Item(e.ColumnIndex).Value = StrChk
                        End If
                    End If
                    StrChk = GrdScad.Rows(i).Cells.Item(e.ColumnIndex).Value.ToString
                Next
            End If
            ' Any edit in the date column reformats every row's date and checks it against the
            ' document date. If the document date is empty, each date is compared with itself and
            ' passes.
            If e.ColumnIndex = 1 Then
                For i As Integer = 0 To GrdScad.Rows.Count - 1
                    Dim StrData As String = ""
                    StrData = GrdScad.Rows(i).Cells.Item(e.ColumnIndex).Value
                    StrData = FormattaData(StrData, Date.MinValue)
                    Dim Data As Date
                    If IORec.Item("Data-Documento") = "" Then
                        Data = StrData
                    Else
                        Data = IORec.Item("Data-Documento")
                    End If

                    ' At the first date earlier than the document date, the loop stops, leaving
                    ' the later rows unformatted.
                    If StrData < Data Then
                        MsgBox("Data prima scadenza precedente alla data del documento!")
                        Exit Sub
                    Else
                        GrdScad.Rows(i).Cells.Item(e.ColumnIndex).Value = StrData
                    End If

                Next
            End If
            ' A non-numeric amount is cleared. The total is then rebuilt from every row, with
            ' amounts that cannot be formatted counted as 0, and written only to PnlTotDoc;
            ' Importo is not changed here.
            If e.ColumnIndex = 2 Then
                If GrdScad.Rows(e.RowIndex).Cells.Item(e.ColumnIndex).Value <> "" Then
                    If Not IsNumeric(GrdScad.Rows(e.RowIndex).Cells.Item(e.ColumnIndex).Value) Then
                        GrdScad.Rows(e.RowIndex).Cells.Item(e.ColumnIndex).Value = ""
                        MsgBox("Il Campo deve contenere un importo.", MsgBoxStyle.Critical)
                    End If
                End If
                Dim TotaleScad As Double = 0

                For i As Integer = 0 To GrdScad.Rows.Count - 1
                    Try
                        TotaleScad += FormattaImporto(GrdScad.Rows(i).Cells.Item(e.ColumnIndex).Value)

                    Catch ex As Exception
                        Dim strEx As String = ex.Message
                        TotaleScad += 0
                    End Try


                Next

                PnlTotDoc.Text = FormattaImporto(TotaleScad)
            End If
        Catch ex As Exception
            Dim strEx As String = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Normalizes the typed date and warns when it is earlier than the document date. Empty or
    ''' invalid input throws and is ignored, so focus moves on without a warning.
    ''' </summary>
    Private Sub txtDataPrimaScad_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataPrimaScad.Leave
        Try
            txtDataPrimaScad.Text = FormattaData(txtDataPrimaScad.Text, Date.MinValue)
            If CDate(txtDataPrimaScad.Text) < CDate(IORec.Item("Data-Documento")) Then
                MsgBox("Data prima scadenza precedente alla data del documento!")
                txtDataPrimaScad.Focus()
            End If
        Catch ex As Exception
            Dim strEx As String = ex.Message
        End Try
    End Sub

#End Region


    ''' <summary>
    ''' Opens the external list dialog over the given dataset. It returns True only on Confirm, with
    ''' the chosen item in oItemListResult. An error shows the list's error number and text; Cancel
    ''' sets the result to Nothing. Any exception gives False.
    ''' </summary>
    Private Function ShowList(ByRef ds As DataSet, ByRef oItemListResult As String(,)) As Boolean
        Dim oList As New ListNet.ClsListNet
        Dim oConfig As New ConfigList.ClsConfigList
        Dim ConnList As New DBConnection.ClsDBConnection
        Dim ConnApp As New DBConnection.ClsDBConnection
        Dim oInitQuery As New peltaRel.StrList.ClsList
        Dim Res As ListNet.ClsListNet.DialogLisResult

        Dim oSetting As New ListSetting.ClsSettingList
        Try
            ShowList = False
            oSetting.ToolsQuery = False
            oSetting.ViewStyleEditorSql = ListSetting.ClsSettingList.ListViewEditorSql.Standard
            oSetting.AlternatingRows = True       'Di Default 
            oSetting.ShowRowDividerGrid = True    'Di Default 
            oSetting.HighlightWordFind = False     'Di Default 
            oSetting.ZoomList = 100                   'Di Default 
            oSetting.FilterWithDropdown = False         'Di Default 
            oSetting.ViewStyleList = ListSetting.ClsSettingList.ListViewStyle.ViewNormal 'Di Default 
            oSetting.ConfigColumns = False      'Di Default   
            oSetting.EnabledConfigColumns = False    'Di Default 
            oSetting.EnabledGroup = False            'Di Default 
            oSetting.EnabledPrintConfigList = False       'Di Default 
            oSetting.ToolsQuery = False             'Di Default 
            oSetting.VisibleConfigColumns = False        'Di Default 
            oSetting.VisibleGroup = False                'Di Default 
            oSetting.VisiblePrintConfigList = False        'Di Default 
            oSetting.VisibleSetting = False              'Di Default 
            oSetting.VisibleZoom = False            'Di Default 
            oSetting.VisibleExportToPDF = False       'Di Default 
            oSetting.VisibleConfigColumns = False
            oSetting.VisibleConfigList = False              'Di Default 
            oSetting.EnabledConfigList = False        'Di Default 

            oInitQuery.NumberList = 0         'non ancora usato per ora impostare a zero
            oInitQuery.LayoutID = 0           'non ancora salvato
            oInitQuery.Caption = "Lista RUN TIME"
            oInitQuery.QuerySql = ""
            oInitQuery.OrderBy = "Codice,Descrizione"         'Obbligatorio
            oInitQuery.ReturnField = "0"        'Obbligatorio da indicare il numero di colonna che verrà ritornata (restituita)  ES: Hidden nella lista (pkcodice) o nome del campo che verrà ritornato (definito in querysql)  
            oInitQuery.FieldsInvisible = "" 'Opzionale definire il nome del campo che nn vogliamo sia visibile nella griglia
            oInitQuery.FieldFilter = "1"              'non usato
            oInitQuery.OptionalReturnField = "1"      'non usato 
            oInitQuery.UseAlternativeDatabase = False   'non ancora usato 
            'DataSet
            oInitQuery.DataSetList = ds

            oConfig.Parent = Me               'obbligatoria
            oConfig.Multiscelta = False       'imposta la lista in multiscelta
            oConfig.ListType = ConfigList.ClsConfigList.TypeList.ViewData          'obbligatoria    'tipo di lista    che vogliamo richiamare
            oConfig.ParamList = oInitQuery   'obbligatoria con le impostazioni precedenti
            oConfig.SettingList = oSetting   'Opzionale con le impostazioni del form

            Res = oList.ShowList(oConfig, ConnList, ConnApp)

            Select Case Res
                Case ListNet.ClsListNet.DialogLisResult.Confirm
                    oItemListResult = oList.ItemListResult
                    ShowList = True
                Case ListNet.ClsListNet.DialogLisResult.ErrorList
                    MsgBox(CStr(oList.ErrorNumber) + " - " + oList.ErrorDescription, MsgBoxStyle.Critical)
                    ShowList = False
                Case ListNet.ClsListNet.DialogLisResult.Cancel
                    oItemListResult = Nothing
                    ShowList = False
            End Select

            'disconnect list
            oList.DisconnectList(ConnList, ConnApp)
            oList.Dispose()
            oList = Nothing
        Catch ex As Exception
            ShowList = False
        End Try
    End Function

    ''' <summary>
    ''' Chiamante comes from the Tag of CmdListCC, which the Enter handlers set to "Cdc" or "Com",
    ''' so one button serves both code fields. The lists are reloaded on every call.
    ''' </summary>
    Private Sub CaricaGridLista(ByVal Chiamante As String)
        Dim [Different] As Array()
        [Different] = New Array(2 - 1) {}
        ApriListe()
        Select Case Chiamante

            Case "Cdc"
                Try
                    If FlgExistCC = True Then
                        ShowList(dsListCC, [Different](1))

                        If ([Different] IsNot Nothing) Then
                            ' Takes element (1, 0) of the returned array as the code and (1, 1) as
                            ' the description. Any exception, for example a cancelled list with no
                            ' result, is swallowed and leaves the fields unchanged.
                            txtCC.Text = CType([Different].GetValue(1), String(,))(1, 0)
                            PnlCdC.Text = CType([Different].GetValue(1), String(,))(1, 1)
                        End If
                    Else
                        MsgBox("Nessuna lista collegata")
                    End If

                Catch ex As Exception
                End Try
            Case "Com"
                Try

                    If FlgExistCM = True Then
                        ShowList(dsListCM, [Different](1))

                        If ([Different] IsNot Nothing) Then
                            txtCM.Text = CType([Different].GetValue(1), String(,))(1, 0)
                            PnlCom.Text = CType([Different].GetValue(1), String(,))(1, 1)
                        End If
                    Else
                        MsgBox("Nessuna lista collegata")
                    End If

                Catch ex As Exception
                End Try
        End Select
        [Different] = Nothing

    End Sub

    Private Sub CmdListCC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdListCC.Click
        CaricaGridLista(CmdListCC.Tag)
    End Sub

    Private Sub cmdListCM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdListCM.Click

    End Sub

    Private Sub txtCC_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCC.KeyUp
        If e.KeyCode = Keys.F5 Then
            ' F5 opens the list for the field that currently holds focus.
            CaricaGridLista(CmdListCC.Tag)
        End If
    End Sub

    Private Sub txtCM_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCM.KeyUp
        If e.KeyCode = Keys.F5 Then
            ' This reads CmdListCC.Tag too; txtCM_Enter has already set it to "Com", so the CM
            ' list is opened.
            CaricaGridLista(CmdListCC.Tag)
        End If
    End Sub

    ''' <summary>
    ''' The shared list button is moved beside the focused field and tagged with that field's list.
    ''' It is hidden while moving and shown again afterwards.
    ''' </summary>
    Private Sub txtCC_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCC.Enter
        CmdListCC.Visible = False
        CmdListCC.Top = txtCC.Top
        CmdListCC.Left = txtCC.Left + txtCC.Width + 2
        CmdListCC.Tag = "Cdc"
        CmdListCC.Visible = True
    End Sub

    Private Sub txtCM_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCM.Enter
        CmdListCC.Visible = False
        CmdListCC.Top = txtCM.Top
        CmdListCC.Left = txtCM.Left + txtCM.Width + 2
        CmdListCC.Tag = "Com"
        CmdListCC.Visible = True
    End Sub

    Private Sub txtCC_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCC.Leave
    End Sub

    Private Sub txtCM_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCM.Leave
    End Sub

    ''' <summary>
    ''' One-shot timer: it disables itself on the first tick, then focuses the first enabled code
    ''' field.
    ''' </summary>
    Private Sub TimerLoad_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerLoad.Tick
        TimerLoad.Enabled = False
        If ConfigExe.CfgCC Then
            txtCC.Focus()
        ElseIf ConfigExe.CfgCM Then
            txtCM.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Reformats a numeric total. Non-numeric text keeps the focus on the panel until it is
    ''' corrected, while empty text is accepted.
    ''' </summary>
    Private Sub PnlTotDoc_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles PnlTotDoc.Validated
        If PnlTotDoc.Text <> "" Then
            If IsNumeric(PnlTotDoc.Text) Then
                PnlTotDoc.Text = FormattaImporto(PnlTotDoc.Text)
            Else
                MsgBox("Attenzione il valore insertito non è valido.", MsgBoxStyle.Exclamation)
                PnlTotDoc.Focus()
            End If
        End If

    End Sub
End Class
