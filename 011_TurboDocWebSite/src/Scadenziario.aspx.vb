' Shows and edits the payment schedule of one document picked in the session's search results. The
' schedule is stored inside the document's note field after a "||" separator, as an "@CC" code, an
' "@CM" code and an "@SC" list of rows. Page_Load splits that text and SplittaScadenze draws it
' into TableScad. Rows come from three places: the saved note, the HFSca hidden field holding
' installments made by BtnCalRate_Click, or a temporary store filled one row at a time by
' cmdSalvaRiga_Click. BtnConfAll_Click checks the total against the document amount, rebuilds the
' text from the editable rows and writes it back through Variazione. The table is rebuilt on every
' request in Page_Load, before any click handler runs.
Option Explicit On

Imports System.io
Imports System.Web.UI
Imports System.Web.UI.WebControls

Public Class Scadenziario
    Inherits System.Web.UI.Page
    Public Const AzioneDopoMsgBox As String = "yesno_"
    Const SplitCC As String = "@CC"
    Const SplitCM As String = "@CM"
    Const SplitSC As String = "@SC"
    Const SplitChar As String = "|"
    ''' <summary>
    ''' Separates the free-text note from the schedule part inside the single stored note field.
    ''' </summary>
    Const SCAD_SEPARATOR As String = "||"

    Public IdDoc As String
    Public sSoc As String
    Dim Doc As Object
    Public Soc As String
    Public SelDoc As String
    Private tmpCol As Collection
    Public varEdit As Boolean = False
    ''' <summary>
    ''' Document amount read in Page_Load; BtnCalRate_Click divides it into installments.
    ''' </summary>
    Dim dGenImporto As Double = 0
    ''' <summary>
    ''' Schedule text built row by row by CreaStringaScadenze during one request; each request gets
    ''' a new page instance, so it starts empty.
    ''' </summary>
    Dim sScad As String = ""
    ''' <summary>
    ''' sGenScad and sGenNote are the two halves of the stored note, as split by SeparaScadenziario
    ''' in Page_Load.
    ''' </summary>
    Dim sGenScad As String = ""
    Dim sGenNote As String = ""
    Dim IWCL As New GenClass

    ''' <summary>
    ''' One schedule row, held as the three strings that are written to and read from the schedule
    ''' text.
    ''' </summary>
    Private Structure RecScad
        Dim TipoScad As String
        Dim DataScad As String
        Dim Importo As String
    End Structure

    Protected ReadOnly Property GetSoc()
        Get
            Return IWCL.objSession.SocietaWeb & "_" & IWCL.objSession.DocumentoSelezWeb
        End Get
    End Property

    ''' <summary>
    ''' Runs on every request, postbacks included, so the schedule table and its text boxes exist
    ''' again before any click handler reads or replaces them.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim sNote As String = ""

        ' Without a valid session nothing below can read the selected row, so the request ends
        ' here.
        If Not IWCL.CheckSession() Then
            Response.Redirect("SessionEnded.htm")
            Response.End()
            Exit Sub
        End If
        Soc = IWCL.objSession.SocietaWeb
        SelDoc = Request("SelDoc")
        IdDoc = Request("IDDocumento")
        varEdit = C2Bool(Request("Edit"))

        ' Doc is needed by DammiImportoDocumento and DammiNoteDocumento, which look up field
        ' labels in its structure; when it stays unset their loops throw, and they fall back to 0
        ' and an empty note.
        If Soc <> "" And IdDoc <> "" Then
            tmpCol = IWCL.ObjClsTDoc.LstDocumentiWeb

            Doc = tmpCol.Item("K_" & SelDoc)
        End If

        ' The note is split at the first "||": the text before it is kept as sGenNote and written
        ' back unchanged on save, and the rest is the saved schedule.
        sNote = DammiNoteDocumento(C2Int(IdDoc))

        SeparaScadenziario(sNote, sGenNote, sGenScad, False)

        dGenImporto = DammiImportoDocumento(C2Int(IdDoc))

        ' FormattaImporto returns an empty string for zero, so the box shows "0" in that case.
        TxtImporto.Text = FormattaImporto(dGenImporto)
        If TxtImporto.Text = "" Then TxtImporto.Text = "0"

        ' Order of sources: the saved schedule first, then an unsaved generated one kept in HFSca,
        ' then the rows parked in the temporary store.
        If sGenScad <> "" Then
            CaricaGrid(sGenScad)
        ElseIf HFSca.Value <> "" Then
            CaricaGrid(HFSca.Value)
        Else
            LoadGrdScad()
        End If

        ' Only the first request sets the manual row count to 1; later postbacks keep what the
        ' user typed.
        If Not IsPostBack Then TxtRighe.Text = 1

        ' With varEdit False the panels are disabled and the confirm button is hidden;
        ' SplittaScadenze then also draws the rows as plain text.
        PnlTabAuto.Enabled = varEdit
        PnlGrid.Enabled = varEdit
        BtnConfAll.Visible = varEdit

    End Sub

    ''' <summary>
    ''' An empty string draws only a message row; any exception raised while drawing is caught and
    ''' ignored, so the table may stay partly built.
    ''' </summary>
    Private Sub CaricaGrid(ByVal parNoteDoc As String)
        Try
            If parNoteDoc <> "" Then
                SplittaScadenze(parNoteDoc)
            Else
                AddHeaderTabella("Nessuna scadenza definita")
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Finds the structure field labelled IMPORTO (case-insensitive) and turns its database column
    ''' into an ordinal, using a reader over the session's search DataSet. It then reads that
    ''' position from the session's selected-row array. A DBNull or any failure gives 0; when
    ''' several fields carry the label, the last one wins.
    ''' </summary>
    Private Function DammiImportoDocumento(ByRef id As Integer) As Double
        Dim I As Integer
        Dim IDX As Integer
        Dim ValoreImp As Double = 0.0

        Dim dr As Object = Nothing
        Dim ds As DataSet = Nothing
        Dim drR As Object = Nothing

        IDX = 5

        Try
            If IWCL.objSession.RowSelcted <= 0 Then
                dr = IWCL.objSession.RowSel
            End If

            ds = IWCL.objSession.DataSetRicerca
            drR = ds.CreateDataReader

            For I = 0 To UBound(Doc.StrutDoc, 1)
                If UCase(Doc.StrutDoc(I).LabelCampo) = "IMPORTO" Then

                    IDX = GetPositionInGrd(drR, Doc.StrutDoc(I).CampoDB)

                    If dr(IDX) IsNot DBNull.Value Then
                        ValoreImp = C2Dbl(dr(IDX))
                    Else
                        ValoreImp = 0
                    End If
                End If
            Next
        Catch ex As Exception

        End Try

        Return ValoreImp

    End Function

    ''' <summary>
    ''' Does the same lookup as DammiImportoDocumento, for the field labelled NOTEDOC; the raw value
    ''' goes through AnalizzaTesto, and a DBNull or any failure gives an empty string.
    ''' </summary>
    Private Function DammiNoteDocumento(ByRef id As Integer) As String
        Dim I As Integer
        Dim IDX As Integer
        Dim sValore As String = ""

        Dim dr As Object = Nothing
        Dim ds As DataSet = Nothing
        Dim drR As Object = Nothing

        IDX = 5

        Try
            If IWCL.objSession.RowSelcted <= 0 Then
                dr = IWCL.objSession.RowSel
            End If

            ds = IWCL.objSession.DataSetRicerca
            drR = ds.CreateDataReader

            For I = 0 To UBound(Doc.StrutDoc, 1)
                If UCase(Doc.StrutDoc(I).LabelCampo) = "NOTEDOC" Then

                    IDX = GetPositionInGrd(drR, Doc.StrutDoc(I).CampoDB)

                    If dr(IDX) IsNot DBNull.Value Then
                        sValore = AnalizzaTesto(dr(IDX))
                    Else
                        sValore = ""
                    End If
                End If
            Next
        Catch ex As Exception

        End Try

        Return sValore

    End Function

    ''' <summary>
    ''' Falls back to ordinal 5, the same default the callers start from, when the reader does not
    ''' know the column name.
    ''' </summary>
    Private Function GetPositionInGrd(ByRef DataRed As Object, ByVal sNomeCampo As String) As Integer
        Try
            Return CInt(DataRed.GetOrdinal(sNomeCampo))
        Catch ex As Exception
            GetPositionInGrd = 5
        End Try
    End Function

    ''' <summary>
    ''' Parses a schedule text and redraws TableScad from it. Splitting on "@" yields an empty first
    ''' piece, so the sections start at index 1. TestScad moves past each section that is present,
    ''' which is why CC must come before CM, and both before SC.
    ''' </summary>
    Private Sub SplittaScadenze(ByRef StrScad As String)
        Dim ScadenzaCC As String
        Dim ScadenzaCM As String
        Dim ScadenzaSC As String
        Dim TestScad As Integer = 1
        Dim Scad As RecScad
        Dim ScadRow As Integer = 0
        Dim i As Integer
        Dim TotImporto As Double

        ScadenzaSC = ""
        TotImporto = 0

        Try
            If StrScad.Contains(SplitCC) Then
                ' Skips the 2 marker letters and reads exactly the 6 characters that
                ' FormattaCodice pads codes to; e.g. the piece "CCAB    " gives "AB    ", which is
                ' trimmed to "AB". A shorter piece throws, and the catch shows the no-schedule
                ' message.
                ScadenzaCC = StrScad.Split("@").GetValue(TestScad).ToString.Substring(2, 6)
                TxtCC.Text = Trim(ScadenzaCC)
                TxtDesCC.Text = IWCL.ObjClsTDoc.GetDescList(252, Trim(ScadenzaCC))
                TestScad += 1
            End If
            If StrScad.Contains(SplitCM) Then
                ScadenzaCM = StrScad.Split("@").GetValue(TestScad).ToString.Substring(2, 6)
                TxtCM.Text = Trim(ScadenzaCM)
                TxtDesCM.Text = IWCL.ObjClsTDoc.GetDescList(253, Trim(ScadenzaCM))
                TestScad += 1
            End If
            If StrScad.Contains(SplitSC) Then
                ScadenzaSC = StrScad.Split("@").GetValue(TestScad)
                TestScad += 1
                ' A blank text draws the column header row and clears any earlier rows.
                AddHeaderTabella("")

                ' Every row ends with "|", so the last piece after splitting is empty and the loop
                ' stops one short of the upper bound; e.g. two rows split into three pieces, and i
                ' runs from 0 to 1.
                For i = 0 To (ScadenzaSC.Split("|").GetUpperBound(0) - 1)
                    ' The first piece still starts with the "SC" marker, so its fields sit 2
                    ' characters later: type at 2, date at 4, amount from 14 to the end. Later
                    ' pieces have type at 0, date at 2 and amount from 12. A piece shorter than
                    ' that throws, and the whole table turns into the no-schedule message.
                    If i = 0 Then
                        Scad.TipoScad = ScadenzaSC.Split("|").GetValue(i).ToString.Substring(2, 2)
                        Scad.DataScad = ScadenzaSC.Split("|").GetValue(i).ToString.Substring(4, 10)
                        Scad.Importo = FormattaImporto(ScadenzaSC.Split("|").GetValue(i).ToString.Substring(14, ScadenzaSC.Split("|").GetValue(i).ToString.Length - 12 - 2))
                    Else
                        Scad.TipoScad = ScadenzaSC.Split("|").GetValue(i).ToString.Substring(0, 2)
                        Scad.DataScad = ScadenzaSC.Split("|").GetValue(i).ToString.Substring(2, 10)
                        Scad.Importo = FormattaImporto(ScadenzaSC.Split("|").GetValue(i).ToString.Substring(12, ScadenzaSC.Split("|").GetValue(i).ToString.Length - 12))
                    End If
                    AddRigheTable(New String() {Scad.TipoScad, Scad.DataScad, Scad.Importo}, varEdit)
                    TotImporto = TotImporto + C2Dbl(Scad.Importo)
                Next

                ' A schedule generated in this request but not yet saved is parked in HFSca, which
                ' Page_Load reads on the next postback; when a saved schedule exists, the hidden
                ' field is left alone.
                If sGenScad = "" And sScad <> "" Then
                    HFSca.Value = sScad
                End If
            Else
                AddHeaderTabella("Nessuna scadenza definita")
            End If
        Catch
            AddHeaderTabella("Nessuna scadenza definita")
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Always clears TableScad first. A non-empty text becomes one full-width, centred message row;
    ''' an empty text gives the three-column header row that data rows are laid under.
    ''' </summary>
    Private Sub AddHeaderTabella(ByRef Testo As String)
        Dim c As TableCell

        TableScad.Rows.Clear()

        Dim r1 As New TableRow

        c = New TableCell()

        If Testo <> "" Then
            r1 = New TableRow
            c = New TableCell
            c.Height = Unit.Pixel("3")
            c.Width = Unit.Percentage("100")
            c.HorizontalAlign = HorizontalAlign.Center
            c.Controls.Add(New LiteralControl(Testo))
            r1.Cells.Add(c)
            c = Nothing

            TableScad.Rows.Add(r1)
        Else

            c = New TableCell()
            c.Height = Unit.Pixel("3")
            c.Width = Unit.Percentage("20")
            c.Controls.Add(New LiteralControl("<b>&nbsp;Tipo Scadenza</b>"))
            r1.Cells.Add(c)
            c = Nothing

            c = New TableCell()
            c.Width = Unit.Percentage("40")
            c.Height = Unit.Pixel("3")
            c.HorizontalAlign = HorizontalAlign.Center
            c.Controls.Add(New LiteralControl("<b>&nbsp;Data scadenza</b>"))
            r1.Cells.Add(c)
            c = Nothing

            c = New TableCell()
            c.Width = Unit.Percentage("40")
            c.Height = Unit.Pixel("3")
            c.HorizontalAlign = HorizontalAlign.Right
            c.Controls.Add(New LiteralControl("<b>&nbsp;Importo</b>"))
            r1.Cells.Add(c)
            c = Nothing

            r1.ForeColor = System.Drawing.Color.White
            r1.BackColor = Drawing.Color.FromArgb(RGB(255, 153, 51))

            TableScad.Rows.Add(r1)
        End If
    End Sub

    ''' <summary>
    ''' The type column is always read-only. Date and amount get a TextBox only when editcell is
    ''' True, named by its row, so that what was typed reaches the row rebuilt on the postback.
    ''' </summary>
    Private Sub AddRigheTable(ByRef pp As Array, ByRef editcell As Boolean)
        Dim c As TableCell

        Dim r1 As New TableRow

        c = New TableCell()
        Dim x As DropDownList
        x = New DropDownList

        For Each ff In TipoScad.Items
            x.Items.Add(ff)
        Next

        r1 = New TableRow
        c = New TableCell
        c.Height = Unit.Pixel("3")
        ' Values are HTML-encoded because they come from stored note text.
        c.Controls.Add(New LiteralControl(Server.HtmlEncode(CStr(pp(0)))))
        r1.Cells.Add(c)
        c = Nothing

        c = New TableCell
        c.Height = Unit.Pixel("3")
        If Not editcell Then
            c.Controls.Add(New LiteralControl(Server.HtmlEncode(CStr(pp(1)))))
        Else
            ' Rows.Count is read before this row is added, so the first data row under the header
            ' gets index 1, e.g. ScadDt_1 and ScadImp_1.
            c.Controls.Add(New TextBox With {.ID = "ScadDt_" & TableScad.Rows.Count, .Text = CStr(pp(1))})
        End If
        r1.Cells.Add(c)
        c = Nothing

        c = New TableCell
        c.Height = Unit.Pixel("3")
        c.HorizontalAlign = HorizontalAlign.Right
        If Not editcell Then
            c.Controls.Add(New LiteralControl(Server.HtmlEncode(CStr(pp(2)))))
        Else
            c.Controls.Add(New TextBox With {.ID = "ScadImp_" & TableScad.Rows.Count, .Text = CStr(pp(2))})
        End If
        r1.Cells.Add(c)
        c = Nothing

        TableScad.Rows.Add(r1)
    End Sub

    ''' <summary>
    ''' Appends TxtRighe.Text blank input rows. Each has a type list copied from TipoScad, a date
    ''' box and an amount box, with ids numbered from 1 (cb_1, TxtDt_1, TxtImp_1). Only
    ''' BtnAddRow_Click builds them, not Page_Load, so they exist on this response only.
    ''' </summary>
    Private Sub AddRigheTableManual()
        Dim c As TableCell
        Dim i As Integer
        Dim r1 As New TableRow

        c = New TableCell()
        Dim prova As New TextBox
        Dim prova2 As New DropDownList

        For Each ff In TipoScad.Items
            prova2.Items.Add(ff)
        Next

        ' A count of zero or less adds no rows.
        For i = 1 To CInt(TxtRighe.Text)
            r1 = New TableRow
            ' No state is kept for this row: the rows drawn in its place after "Salva riga" are of other controls.
            r1.EnableViewState = False
            c = New TableCell()
            prova2 = New DropDownList

            c.Height = Unit.Pixel("3")
            prova2.ID = "cb_" & i
            prova2.ToolTip = "Combo Tipo - " & prova2.ID

            For Each ff In TipoScad.Items
                prova2.Items.Add(ff)
            Next

            c.Controls.Add(prova2)
            r1.Cells.Add(c)
            c = Nothing

            prova = Nothing
            c = New TableCell()
            prova = New TextBox
            c.Height = Unit.Pixel("3")
            prova.ID = "TxtDt_" & i
            prova.Attributes.Add("onblur", "return ValidateDate(this,this.form.name);")
            prova.ToolTip = "Data scadenza - " & prova.ID

            c.Controls.Add(prova)
            r1.Cells.Add(c)
            c = Nothing

            prova = Nothing

            c = New TableCell()
            prova = New TextBox
            c.Height = Unit.Pixel("3")
            c.HorizontalAlign = HorizontalAlign.Right

            prova.ID = "TxtImp_" & i
            prova.Attributes.Add("onblur", "return Validate(this,this.form.name,'Importo');")
            prova.ToolTip = "Importo - " & prova.ID

            c.Controls.Add(prova)
            r1.Cells.Add(c)

            TableScad.Rows.Add(r1)
        Next

    End Sub

    ''' <summary>
    ''' Normalises an amount to a comma decimal: dots become commas, the last comma is taken as the
    ''' decimal point, and any comma or dot before it is dropped as a thousands mark. Zero, text
    ''' that is not a number and any failure all give an empty string. Parsing relies on the current
    ''' culture reading the comma as the decimal separator. E.g. "1.234,50" becomes "1,234,50"; the
    ''' last comma splits off ",50", the integer part loses its comma, and "1234,50" is formatted
    ''' back.
    ''' </summary>
    Public Function FormattaImporto(ByVal sImporto As String) As String
        Dim IndPuntoDec As Integer
        Dim StrTemp As String
        Dim tmpstr As String

        Try
            StrTemp = sImporto
            StrTemp = Replace(StrTemp, ".", ",", , , CompareMethod.Text)
            If InStr(StrTemp, ",", CompareMethod.Text) = 0 Then StrTemp = Replace(StrTemp, ".", ",", , , CompareMethod.Text)

            IndPuntoDec = InStrRev(StrTemp, ",", , CompareMethod.Text)
            If IndPuntoDec > 0 Then
                tmpstr = Mid(StrTemp, 1, IndPuntoDec - 1)
                tmpstr = Replace(tmpstr, ",", "", , , CompareMethod.Text)
                tmpstr = Replace(tmpstr, ".", "", , , CompareMethod.Text)
                StrTemp = tmpstr & Mid(StrTemp, IndPuntoDec)
            End If

            If CDbl(StrTemp) = 0 Then
                FormattaImporto = ""
            Else
                FormattaImporto = Format(CDbl(StrTemp), "##,##0.00")
            End If
        Catch ex As Exception
            FormattaImporto = ""
        End Try

    End Function

    ''' <summary>
    ''' Reloads the parked rows first, so the manual input rows appear beneath them. The header is
    ''' added only when the table has no rows at all, for example when nothing was saved, generated
    ''' or parked.
    ''' </summary>
    Protected Sub BtnAddRow_Click(sender As Object, e As EventArgs) Handles BtnAddRow.Click
        Dim sAnalizza As String = ""
        Dim idx As Integer

        LoadGrdScad()

        idx = TableScad.Rows.Count - 1

        If idx = -1 Then
            AddHeaderTabella("")
            AddRigheTableManual()
        Else
            AddRigheTableManual()
        End If

    End Sub

    ''' <summary>
    ''' Asks the temporary store for the rows parked for this document; with mode 3 they come back
    ''' in ritMsg, which is parsed as schedule text. An empty answer leaves the table untouched.
    ''' </summary>
    Private Sub LoadGrdScad()
        Dim docWeb As Object
        Dim ritMsg As String = ""
        Dim sNote As String = ""

        Try
            docWeb = IWCL.ObjClsTDoc.LstDocumentiWeb.Item("K_" & SelDoc)
            IWCL.ObjClsTDoc.TmpScadWeb(docWeb.NomeDoc, IdDoc, "", "", "", 3, ritMsg)
            If ritMsg <> "" Then
                CaricaGrigliaScadenze(ritMsg)
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Parks one manual row in the temporary store with mode 1. The result is False only when the
    ''' call throws; the returned count does not affect it.
    ''' </summary>
    Private Function Parcheggia(ByVal Data As String, ByVal sTipo As String, ByVal sValore As String) As Boolean
        Dim docWeb As Object
        Dim ritMsg As String = ""
        Dim ret As Long

        Try
            Parcheggia = True
            docWeb = IWCL.ObjClsTDoc.LstDocumentiWeb.Item("K_" & SelDoc)
            ret = IWCL.ObjClsTDoc.TmpScadWeb(docWeb.NomeDoc, IdDoc, Data, sTipo, sValore, 1, "")
            If ret > 0 Then
            End If

        Catch ex As Exception
            Parcheggia = False
        End Try
    End Function

    ''' <summary>
    ''' Generates TxtNScad monthly installments of type TipoScad, starting from the date in
    ''' DtPriScad, and replaces the table with them. The result is kept only as text in sScad and
    ''' HFSca until BtnConfAll_Click saves it.
    ''' </summary>
    Protected Sub BtnCalRate_Click(sender As Object, e As EventArgs) Handles BtnCalRate.Click
        Dim DtPartenza As String
        Dim dtScad As RecScad
        Dim i As Integer
        Dim ImportUtil As Double = 0
        Dim ImportoUltimo As Double

        ' Clearing HFSca first means an aborted generation does not bring back the previous
        ' unsaved schedule on the next postback.
        HFSca.Value = ""
        If TableScad.Rows.Count > 1 Then lblMessage.Text = ShowMsgBox("Attenzione scadenze già generate! Le scadenze presenti ora verranno rigenerate!", Request.Browser.VBScript, MsgBoxStyle.Exclamation)

        ' When the document has no amount, the amount typed in the box is used instead.
        If dGenImporto = 0 AndAlso C2Dbl(TxtImporto.Text) > 0 Then
            dGenImporto = FormattaImporto(C2Dbl(TxtImporto.Text))
        End If

        DtPartenza = ""

        AddHeaderTabella("")

        ' A count of zero or less skips the loop, and the table ends up showing the no-schedule
        ' message.
        For i = 0 To C2Int(TxtNScad.Text) - 1
            dtScad = Nothing
            dtScad.TipoScad = TipoScad.Text
            If i = 0 Then
                dtScad.DataScad = CDate(DtPriScad.Text)
                DtPartenza = CDate(DtPriScad.Text)
            Else
                ' Each date is one month after the previous one, not after the first. So a start
                ' on day 31 drops to the last day of a shorter month, and later installments keep
                ' that shorter day.
                DtPartenza = CDate(DtPartenza).AddMonths(1)
                dtScad.DataScad = CDate(DtPartenza)
            End If
            dtScad.Importo = 0
            If dGenImporto > 0 Then
                ' Each share is rounded to 2 decimals by FormattaImporto, and the last row takes
                ' the rounding difference. E.g. 100 over 3 gives 33,33 three times, ImportUtil
                ' reaches 99,99, and the last row becomes 33,34. With 200 over 3 the shares are
                ' 66,67 and the last one drops to 66,66.
                dtScad.Importo = FormattaImporto(dGenImporto / C2Int(TxtNScad.Text))
                ImportUtil += C2Dbl(dtScad.Importo)
                If i = C2Int(TxtNScad.Text) - 1 Then
                    ImportoUltimo = dGenImporto - ImportUtil
                    If ImportoUltimo <> 0 Then
                        If ImportoUltimo <> 0 Then dtScad.Importo = FormattaImporto(C2Dbl(dtScad.Importo) + FormattaImporto(ImportoUltimo))
                    End If
                End If
            Else
                ' With no amount the loop stops at once, leaving only the header row drawn above.
                lblMessage.Text = ShowMsgBox("Nessun importo disponibile per il calcolo delle scadenze!")
                Exit Sub
            End If
            CreaStringaScadenze(New String() {dtScad.TipoScad, dtScad.DataScad, dtScad.Importo})
            TxtImporto.Text = dGenImporto.ToString
            dtScad = Nothing
        Next
        ' Parsing the built text redraws the table and, when nothing is saved yet, copies the text
        ' into HFSca.
        CaricaGrigliaScadenze(sScad)
    End Sub

    Private Sub CaricaGrigliaScadenze(ByVal StringaScadenze As String)
        SplittaScadenze(StringaScadenze)
    End Sub

    Public Sub CreaStringaScadenze(ByRef Riga As Array)
        If sScad.Contains(SplitSC) Then
            sScad = sScad & Riga(0) & Riga(1) & Riga(2) & "|"
        Else
            sScad = sScad & SplitSC & Riga(0) & Riga(1) & Riga(2) & "|"
        End If
    End Sub

    Public Sub CreaStringaScadenze(ByRef Riga As String)
        If sScad.Contains(SplitSC) Then
            sScad = sScad & Riga(0) & Riga(1) & Riga(2) & "|"
        Else
            sScad = sScad & SplitSC & Riga(0) & Riga(1) & Riga(2) & "|"
        End If
    End Sub

    Public Sub CaricaListaCC(sender As Object, e As System.EventArgs)
        Dim nLista As Integer
        Dim vParametri As String

        vParametri = ""
        nLista = 0

        nLista = 252
        vParametri = "Codice||TxtCC;Descrizione||TxtDesCC;"

        System.Web.UI.ScriptManager.RegisterStartupScript(Page, Me.GetType(), "xxx", " GetCordinates(""TxtCC"");", True)
        System.Web.UI.ScriptManager.RegisterStartupScript(Page, Me.GetType(), "yyy", " EnterToTab.init(document.forms.FrmScad, false);", True)

        FrmList.Attributes.item("Src") = "List.aspx?nLista=" & nLista & "&Ret=" & vParametri

        UpdatePanelList.Update()
        PopUpList.Show()

    End Sub

    Public Sub CaricaListaCM(sender As Object, e As System.EventArgs)
        Dim nLista As Integer
        Dim vParametri As String

        vParametri = ""
        nLista = 0

        nLista = 253
        vParametri = "Codice||TxtCM;Descrizione||TxtDesCM;"

        System.Web.UI.ScriptManager.RegisterStartupScript(Page, Me.GetType(), "xxx", " GetCordinates(""TxtCM"");", True)
        System.Web.UI.ScriptManager.RegisterStartupScript(Page, Me.GetType(), "yyy", " EnterToTab.init(document.forms.FrmScad, false);", True)

        FrmList.Attributes.item("Src") = "List.aspx?nLista=" & nLista & "&Ret=" & vParametri

        UpdatePanelList.Update()
        PopUpList.Show()

    End Sub

    Protected Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        PopUpList.Hide()
        UpdatePanelList.Update()
    End Sub

    Protected Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        UpdatePanelScadenze.Update()
        CaricaListaCC(Me, e)
    End Sub

    Protected Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        UpdatePanelScadenze.Update()
        CaricaListaCM(Me, e)
    End Sub

    Private Function SeparaScadenziario(ByRef StrIn As String, ByRef StrOut1 As String, ByRef StrOut2 As String, ByRef unisci As Boolean) As Boolean

        Try
            If unisci = False Then
                If StrIn.Contains(SCAD_SEPARATOR) Then
                    StrOut1 = StrIn.Substring(0, InStr(StrIn, SCAD_SEPARATOR, CompareMethod.Binary) - 1)
                    ' InStr is 1-based, so it already points one past the first "|"; adding 1
                    ' skips both separator characters.
                    StrOut2 = StrIn.Substring(CInt(InStr(StrIn, SCAD_SEPARATOR, CompareMethod.Binary)) + 1, StrIn.Length - StrOut1.Length - 2)
                Else
                    StrOut1 = StrIn
                    StrOut2 = ""
                End If
            Else
                Dim strTemp As String = ""

                strTemp = StrOut1 & SCAD_SEPARATOR & StrOut2
                If strTemp.Length > 255 Then
                    ' E.g. a 300-character note with a 50-character schedule keeps the first 203
                    ' note characters, for a total of 203 + 2 + 50 = 255. A schedule longer than
                    ' 253 makes the length negative, so Substring throws and False is returned.
                    strTemp = StrOut1.Substring(0, (255 - StrOut2.Length - 2)) & SCAD_SEPARATOR & StrOut2
                    StrIn = strTemp
                Else
                    StrIn = StrOut1 & SCAD_SEPARATOR & StrOut2
                End If
            End If
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Adds the amounts in column 2 of every row, rounding through FormattaImporto at each step,
    ''' and compares the result as text with TxtImporto. Both values must therefore be in
    ''' FormattaImporto's format to match. The header cell holds a literal with empty Text, so it
    ''' adds nothing.
    ''' </summary>
    Private Function VerificaImporti() As Boolean
        Dim VerOk As Boolean = True
        Dim TotImportoTab As Double = 0
        Dim cella2 As Object
        Dim sImporto As String

        For Each cella2 In TableScad.Rows
            ' An editable row holds its amount in the cell's text box, which stays on the page.
            sImporto = cella2.cells(2).text
            If cella2.cells(2).Controls.Count > 0 AndAlso TypeOf cella2.cells(2).Controls(0) Is TextBox Then sImporto = cella2.cells(2).Controls(0).Text
            If sImporto <> "" Then TotImportoTab = FormattaImporto(TotImportoTab + C2Dbl(sImporto))
        Next

        If FormattaImporto(TotImportoTab) <> TxtImporto.Text Then
            VerOk = False
        End If
        Return VerOk
    End Function

    Protected Sub BtnConfAll_Click(sender As Object, e As EventArgs) Handles BtnConfAll.Click
        Dim CCdaSalvare As String = ""
        Dim strTemp As String = ""


        ' Saving requires the row total to equal the document amount whenever the table holds more
        ' than one row.
        If TableScad.Rows.Count > 1 AndAlso VerificaImporti() = False Then
            lblMessage.Text = ShowMsgBox("Importo totale non corrispondente a quello del documento! Il documento non verrà aggiornato.")
            Exit Sub
        End If

        Try

            ' Codes are padded or cut to 6 characters, so SplittaScadenze can read them back with
            ' a fixed length.
            If TxtCC.Text <> "" Then
                CCdaSalvare = CCdaSalvare & SplitCC & FormattaCodice(TxtCC.Text)
            End If
            If TxtCM.Text <> "" Then
                CCdaSalvare = CCdaSalvare & SplitCM & FormattaCodice(TxtCM.Text)
            End If

            ' The schedule is saved as the rows show it: each row's type, date box and amount box.
            For Each r As TableRow In TableScad.Rows
                ' Rows with fewer than 3 cells (the message row) are left out, and so are rows
                ' whose date cell holds literal text (the header and read-only rows).
                If r.Cells.Count > 2 AndAlso TypeOf r.Cells(1).Controls(0) Is TextBox Then CreaStringaScadenze(New String() {CType(r.Cells(0).Controls(0), LiteralControl).Text, CType(r.Cells(1).Controls(0), TextBox).Text, CType(r.Cells(2).Controls(0), TextBox).Text})
            Next
            CCdaSalvare = CCdaSalvare & sScad

            ' The note text kept from Page_Load goes in front, and the join cuts it if the whole
            ' exceeds 255 characters.
            SeparaScadenziario(strTemp, sGenNote, CCdaSalvare, True)

            ' Writes the rebuilt note into the document's NOTEDOC field.
            Variazione(IdDoc, strTemp)

            IWCL.ObjClsTDoc.TmpScadWeb(Doc.NomeDoc, IdDoc, "", "", "", 2, "")

        Catch
        End Try


    End Sub

    ''' <summary>
    ''' Returns the parked rows as schedule text through the same mode 3 call that LoadGrdScad uses,
    ''' or an empty string on failure.
    ''' </summary>
    Private Function leggiDaGridManuale() As String
        Dim ritMsg As String = ""

        Try
            IWCL.ObjClsTDoc.TmpScadWeb(Doc.NomeDoc, IdDoc, "", "", "", 3, ritMsg)
        Catch ex As Exception

        End Try

        Return ritMsg
    End Function
    'Padding stringhe
    Private Function FormattaCodice(ByRef CodIn As String) As String

        Dim StrOut As String = ""

        Try
            ' Cuts to, or pads with spaces to, exactly 6 characters, the fixed width read back
            ' after "@CC" and "@CM"; e.g. "AB" becomes "AB" plus 4 spaces.
            If CodIn.Length > 6 Then
                StrOut = CodIn.Substring(0, 6)
            Else
                StrOut = CodIn
                If StrOut.Length < 6 Then
                    Do While StrOut.Length <> 6
                        StrOut = StrOut & " "
                    Loop
                End If
            End If
        Catch ex As Exception
        End Try

        Return StrOut

    End Function

    ''' <summary>
    ''' Reads the manual row from HFManualSca as 2 characters of type, 10 of date and the rest as
    ''' amount; a value shorter than 12 characters throws, and nothing is parked. After parking, the
    ''' table is redrawn from the store and the hidden field is cleared, so the next click does not
    ''' park the same row twice.
    ''' </summary>
    Protected Sub cmdSalvaRiga_Click(sender As Object, e As EventArgs) Handles cmdSalvaRiga.Click
        Dim sTipo As String = ""
        Dim sData As String = ""
        Dim sImporto As String = ""
        Dim Nriga As Integer = 0

        Try
            If HFManualSca.Value <> "" Then
                sTipo = HFManualSca.Value.Substring(0, 2)
                sData = HFManualSca.Value.Substring(2, 10)
                sImporto = HFManualSca.Value.Substring(12, Len(HFManualSca.Value) - 12)

                If sData <> "" And sTipo <> "" And sImporto <> "" Then
                    If Parcheggia(sData, sTipo, sImporto) Then
                        LoadGrdScad()
                        HFManualSca.Value = ""
                    End If
                End If
            End If

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Writes the document back with NewNoteDoc in place of its stored note. Every other value is
    ''' copied unchanged from the document's row in the search DataSet and sorted into the
    ''' parameters by column name.
    ''' </summary>
    Protected Sub Variazione(ByRef iddoc As Integer, ByRef NewNoteDoc As String)
        Dim campi As Collection
        Dim sn As String = ""
        Dim valuestr As String = ""
        Dim jj As String = ""
        Dim Messaggio As String = ""
        Dim drR As System.Data.DataTableReader

        Dim varSalva As Boolean = True
        Dim NumProt As String = ""
        Dim DataProt As String = ""
        Dim numdoc As String = ""
        Dim DataDoc As String = ""
        Dim NomeFileImg As String = ""
        Dim ListImgStr As ListBox = Nothing
        Dim varOcr As Boolean = False
        Dim varFirmato As Boolean = False

        Try
            Dim imgStream() As Byte
            Dim CampoChiave(11) As String
            Dim CampoTabD(3) As String
            Dim DatiAd(4) As String

            ' DammiDataRow leaves the reader on the document's row, so Item(i) below reads that
            ' row; if no row matches, reading fails and the catch shows the error message.
            drR = DammiDataRow(iddoc)

            For i As Integer = 0 To drR.FieldCount - 1
                jj = CStr(drR.GetName(i))
                If Not drR.Item(i) Is DBNull.Value Then
                    valuestr = drR.Item(i)
                Else
                    valuestr = ""
                End If

                ' Select Case True takes the first matching test, so the order matters, and names
                ' are matched as case-insensitive substrings. The numbered groups take their slot
                ' from the name's suffix, e.g. CAMPOKEY3 fills CampoChiave(3). A suffix that is
                ' not a number, or that falls outside the array, throws and ends the save with the
                ' error message.
                Select Case True
                    Case InStr(jj, "NumProt", CompareMethod.Text) > 0 : NumProt = valuestr
                    Case InStr(UCase(jj), "DATAPROT", CompareMethod.Text) > 0 : DataProt = valuestr
                    Case InStr(UCase(jj), "NUMDOC", CompareMethod.Text) > 0 : numdoc = valuestr
                    Case InStr(UCase(jj), "DATADOC", CompareMethod.Text) > 0 : DataDoc = valuestr
                    Case InStr(UCase(jj), "CAMPOKEY", CompareMethod.Text) > 0
                        sn = Replace(UCase(jj), "CAMPOKEY", "")
                        CampoChiave(sn) = valuestr
                    Case InStr(UCase(jj), "DATO", CompareMethod.Text) > 0
                        sn = Replace(UCase(jj), "DATO", "")
                        DatiAd(sn) = valuestr
                    Case InStr(UCase(jj), "LISTA", CompareMethod.Text) > 0
                        sn = Replace(UCase(jj), "LISTA", "")
                        CampoTabD(sn) = valuestr
                    ' Slot 10 of CampoChiave carries the OGGETTO column and slot 11 the new note.
                    Case InStr(UCase(jj), "OGGETTO", CompareMethod.Text) > 0 : CampoChiave(10) = valuestr
                    Case InStr(UCase(jj), "NOMEFILEIMG", CompareMethod.Text) > 0 Or InStr(UCase(jj), "IMG", CompareMethod.Text) > 0
                        sn = Replace(UCase(jj), "NOMEFILEIMG", "")
                        sn = Replace(UCase(jj), "IMG", "")
                        NomeFileImg = (valuestr)
                    Case InStr(UCase(jj), "NOTEDOC", CompareMethod.Text) > 0 : CampoChiave(11) = NewNoteDoc
                End Select
            Next

            imgStream = Nothing
            campi = Nothing
            'impostazione collection Documento
            campi = New Collection
            Dim ret As Integer

            If varSalva Then
                ret = IWCL.ObjClsTDoc.Variazione(IWCL.objSession.DocumentoWeb, ClsTurboDocWeb.StatoDocumento.DocumentoParcheggiatoWeb, CStr(iddoc), NumProt, numdoc, DataDoc,
                                                         CampoChiave, DatiAd, CampoTabD, Messaggio, NomeFileImg, True)
            Else
                ret = IWCL.ObjClsTDoc.Variazione(IWCL.objSession.DocumentoWeb, ClsTurboDocWeb.StatoDocumento.DocumentoParcheggiatoWebInc, CStr(iddoc), NumProt, numdoc, DataDoc,
                                                         CampoChiave, DatiAd, CampoTabD, Messaggio, NomeFileImg, True)
            End If

            ' A result of 0 or less is turned into an error, so the catch shows the failure
            ' together with the message the library returned in Messaggio.
            If ret > 0 Then
                lblMessage.Text = ShowMsgBox("Variazione avvenuta correttamente", Request.Browser.VBScript, MsgBoxStyle.Information)
                UpdatePanelScadenze.Update()
                System.Web.UI.ScriptManager.RegisterStartupScript(Page, Me.GetType(), "xxx", "RefreshGrd();", True)
            Else
                Err.Raise(1001)
            End If

        Catch ex As Exception
            ' This exact message is shown on its own, without the error prefix.
            If Messaggio = "Campi obbligatori non completati" Then
                lblMessage.Text = ShowMsgBox(Messaggio, Request.Browser.VBScript, MsgBoxStyle.Exclamation)
            Else
                lblMessage.Text = ShowMsgBox("Riscontrato errore durante la variazione:" & Messaggio, Request.Browser.VBScript, MsgBoxStyle.Exclamation)
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Lists the document's attachments, whose names arrive as one "|"-separated string. Each name
    ''' is added to ListAllegati, and its content is loaded into a collection keyed by name, which
    ''' is stored in the session. An empty answer or "FALSE" adds nothing but still stores an empty
    ''' collection. A duplicate name makes Collection.Add throw, and the session keeps its previous
    ''' collection.
    ''' </summary>
    Public Sub CaricaAllegati(ByVal idDoc As String, ByRef ListAllegati As ListBox)
        Dim imgStr() As Byte
        Dim Allegati() As String
        Dim i As Integer
        Dim StrAll As String = ""

        Dim Allegs As New Collection
        Dim ritmsgImg As String

        imgStr = Nothing
        Try
            ritmsgImg = IWCL.ObjClsTDoc.GetAllegati(CLng(idDoc), StrAll)
            If ritmsgImg <> "" And UCase(ritmsgImg) <> "FALSE" Then
                Allegati = ritmsgImg.Split("|")
                For i = 0 To UBound(Allegati, 1)
                    If Allegati(i) <> "" Then
                        ListAllegati.Items.Add(Allegati(i))
                        IWCL.ObjClsTDoc.GetDocumentDB(CLng(idDoc), imgStr, Allegati(i), IWCL.objSession.SocietaWeb, StrAll, True)
                        Allegs.Add(imgStr, Allegati(i))
                    End If
                Next
            End If

            IWCL.objSession.Allegati = Allegs

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Scans a reader over the session's search DataSet for the row whose ID equals idDoc, copies
    ''' its values into the session's RowSel and returns the reader still on that row. An empty or
    ''' non-numeric idDoc makes CInt throw, so Nothing is returned.
    ''' </summary>
    Private Function DammiDataRow(ByRef idDoc As String) As System.Data.DataTableReader
        Dim iddoc2 As Integer
        Dim drR As System.Data.DataTableReader
        Dim ds As DataSet
        Dim strtiplav As String = ""
        Dim rowSel() As Object

        Try
            ds = IWCL.objSession.DataSetRicerca
            drR = ds.CreateDataReader

            iddoc2 = CInt(idDoc)

            Dim sSocieta As String = IWCL.objSession.SocietaWeb

            If idDoc <> "" Then
                While (drR.Read())
                    If drR.Item("ID") = iddoc2 Then
                        strtiplav = drR.Item("TipoDoc")
                        ' The array gets one slot more than there are fields; GetValues fills the
                        ' first FieldCount slots.
                        ReDim rowSel(drR.FieldCount)
                        drR.GetValues(rowSel)
                        IWCL.objSession.RowSel = rowSel
                        Exit While
                    End If
                End While
            End If
            Return drR

        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Gives the caption for a search-result column: fixed captions for the standard columns, with
    ''' none for ID. For any other column it collects, without repeats and joined with "\", the
    ''' labels of every search structure that maps a field to that column.
    ''' </summary>
    Private Function TrovaTestataColonna(ByVal sColonna As String) As String
        Dim col As New Collection
        Dim z As Integer = 0
        Dim strutrow As Object

        Dim strutric() As Object = Nothing
        Dim jj As Integer = 0

        Try
            TrovaTestataColonna = ""

            Select Case UCase(sColonna)
                Case "ALLEGATI"
                    TrovaTestataColonna = "Allegati"
                    Exit Function
                Case "ID"
                    TrovaTestataColonna = ""
                    Exit Function
                Case "DATAPROT"
                    TrovaTestataColonna = "Data Protocollo"
                    Exit Function
                Case "NUMPROT"
                    TrovaTestataColonna = "N° Protocollo"
                    Exit Function
                Case "TIPODOC"
                    TrovaTestataColonna = "Tipo Documento"
                    Exit Function
                Case "STATODOC"
                    TrovaTestataColonna = "Stato Documento"
                    Exit Function
                Case "NUMDOC"
                    TrovaTestataColonna = "N° Documento"
                    Exit Function
                Case "DATADOC"
                    TrovaTestataColonna = "Data Documento"
                    Exit Function
                Case "NOTEDOC"
                    TrovaTestataColonna = "NoteDoc"
                    Exit Function
                Case Else
                    If Not IWCL.objSession.StrutRic Is Nothing Then
                        strutric = IWCL.objSession.StrutRic

                        For jj = 0 To UBound(strutric, 1)
                            strutrow = strutric(jj).strutdoc
                            ' Only entries from index 4 up to five before the end are compared, so
                            ' the first four and last five are left out. Once a label is added the
                            ' inner loop stops, so each structure adds at most one label.
                            For z = 4 To UBound(strutrow, 1) - 5
                                If UCase(strutrow(z).CampoDB) = UCase(sColonna) Then
                                    If strutrow(z).labelcampo <> "" Then
                                        ' The repeat check is a substring test, so a label
                                        ' contained in one already collected is skipped as well;
                                        ' e.g. "Cliente" and "Fornitore" give "Cliente\Fornitore".
                                        If InStr(TrovaTestataColonna, strutrow(z).labelcampo, CompareMethod.Text) = 0 Then
                                            TrovaTestataColonna = TrovaTestataColonna & strutrow(z).labelcampo & "\"
                                            Exit For
                                        End If
                                    End If
                                End If
                            Next
                        Next
                        'Toglie l'ultmio \
                        If TrovaTestataColonna <> "" Then
                            TrovaTestataColonna = Left(TrovaTestataColonna, Len(TrovaTestataColonna) - 1)
                        End If
                    End If
            End Select
        Catch ex As Exception
            TrovaTestataColonna = ""
        End Try
    End Function

End Class
