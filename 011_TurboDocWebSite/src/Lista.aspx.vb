' Shows a searchable table of customers or suppliers (the query value "Tipo" equal to "C" picks
' customers, any other value picks suppliers) for another page to choose from. Page_Load checks
' the session, keeps the caller details and copies a pending code from the hidden Codice field
' into the search box. The button click runs LoadTab, which asks ObjClsTDoc.GetCliFor for the
' matching records and rebuilds TblCod as a header row plus one clickable row per record. The
' hidden field HF holds the index of the selected row, and each row keeps its record code in its
' tooltip.
Imports System.Web
Imports System.Web.UI.WebControls
Imports System.Web.UI
Partial Public Class Lista
    Inherits System.Web.UI.Page
    Dim IWCl As New ModGeneral.GenClass
    ''' <summary>
    ''' Set on every load from the request and passed to GetCliFor, so the search type has to arrive
    ''' with each request.
    ''' </summary>
    Dim TipoEstr As String
    Private Const PrefixSel As String = "SEL_"
    Private Const PrefixSelP As String = "SELP_"

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim sChiamante As String

        ' The session check runs before anything else; Redirect and End stop the request so no
        ' data is read without a session.
        If IWCl.CheckSession = False Then
            Response.Redirect("SessionEnded.htm")
            Response.End()
            Exit Sub
        End If

        TipoEstr = Request.Item("Tipo")
        sChiamante = Request.Item("Chiamante")
        ' The caller and return values are copied only when Chiamante arrives, so on later
        ' postbacks the text boxes keep their posted values.
        If sChiamante <> "" Then
            txtChiamante.Text = sChiamante
            txtRet.Text = Request.Item("sRet")
        End If
        If TipoEstr = "C" Then
            LblCod.Text = "Cliente"
        Else
            LblCod.Text = "Fornitore"
        End If

        ' Page_Load runs before button_Click, so a code pushed into Codice becomes the search text
        ' used by LoadTab; it is then cleared so it applies only once.
        If (IsPostBack AndAlso Codice.Value <> "") Then
            txtb.Text = Codice.Value
            Codice.Value = ""
        End If

        Me.Page.SetFocus(txtb)
    End Sub

    ''' <summary>
    ''' Rebuilds TblCod from scratch. The rows are created in code rather than in markup, so they
    ''' appear only on a request where this method runs.
    ''' </summary>
    Private Sub LoadTab()
        Dim TargetTabella As System.Web.UI.WebControls.Table
        Dim L_CliForSet As DataSet = Nothing
        Dim sCodAr As String = ""
        Dim RowsCount As Integer
        Dim Tovedi As System.Data.DataTableReader = Nothing
        Dim I As Integer = 0
        Dim ContRepeater As Integer
        Try
            Me.txtb.Focus()

            Tovedi = Nothing
            ' The dataset comes back through the argument; if it stays Nothing, the table is
            ' emptied and no header is shown.
            IWCl.ObjClsTDoc.GetCliFor(Me.TipoEstr, L_CliForSet, sCodAr, Me.txtb.Text)
            If L_CliForSet Is Nothing Then
                TblCod.Rows.Clear()
                Exit Sub
            End If
            Tovedi = L_CliForSet.CreateDataReader

            TblCod.Rows.Clear()


            Dim BtnSet As ImageButton
            Dim TagliaWRiga As TableRow
            Dim TagliaWCella As TableCell
            Dim TagliaWCICli As TableCell
            Dim TagliaWCDescr As TableCell

            'AGGIUNGO NORMALMENTE LA RIGA
            TagliaWRiga = New TableRow
            TagliaWCICli = New TableCell
            BtnSet = New ImageButton

            TagliaWRiga.CssClass = "Bottone"

            'DESCRIZIONE
            TagliaWCDescr = New TableCell
            TagliaWCDescr.HorizontalAlign = HorizontalAlign.Center
            TagliaWCDescr.Width = Unit.Pixel("400")
            TagliaWCDescr.Controls.Add(New LiteralControl("<nobr><b>&nbsp;Descrizione" & "</font>"))
            TagliaWRiga.Cells.Add(TagliaWCDescr)
            TagliaWCDescr = Nothing

            TagliaWCDescr = New TableCell
            TagliaWCDescr.HorizontalAlign = HorizontalAlign.Center
            TagliaWCDescr.Width = Unit.Pixel("150")
            TagliaWCDescr.Controls.Add(New LiteralControl("<nobr><b>&nbsp;Piva" & "</font>"))
            TagliaWRiga.Cells.Add(TagliaWCDescr)

            Me.TblCod.Rows.Add(TagliaWRiga)
            ' HF holds the selected row index as text, and an empty value becomes "0" so the first
            ' data row is highlighted; for example, HF "2" colours ROW_2, the third data row.
            If Me.HF.Value = "" Then Me.HF.Value = "0"
            'COMINCIO A CARICARE AD UNO AD UNO LE ALTRE RIGHE
            Do While Tovedi.Read
                TagliaWRiga = New TableRow

                'DESCRIZIONE
                TagliaWCella = New TableCell
                TagliaWCella.HorizontalAlign = HorizontalAlign.Left
                TagliaWCella.ForeColor = System.Drawing.Color.Black
                TagliaWCella.Width = Unit.Pixel("400")
                TagliaWCella.Height = Unit.Pixel("3")
                TagliaWCella.Controls.Add(New LiteralControl("<nobr><b>&nbsp;" & HttpUtility.HtmlEncode(Convert.ToString(Tovedi.Item("Denominazione"))) & "</font>"))
                TagliaWCella.Attributes.Add("onclick", "GetKeyPress();")
                TagliaWRiga.Cells.Add(TagliaWCella)
                TagliaWCella = Nothing


                'DITTA
                TagliaWCella = New TableCell
                TagliaWCella.HorizontalAlign = HorizontalAlign.Left
                TagliaWCella.Width = Unit.Pixel("150")
                TagliaWCella.Height = Unit.Pixel("3")
                TagliaWCella.ForeColor = System.Drawing.Color.Black
                TagliaWCella.Controls.Add(New LiteralControl("<nobr><b>&nbsp;" & HttpUtility.HtmlEncode(Convert.ToString(Tovedi.Item("Piva"))) & "</font>"))
                TagliaWCella.Attributes.Add("onclick", "GetKeyPress();")
                TagliaWRiga.Cells.Add(TagliaWCella)


                If Me.HF.Value = I.ToString Then
                    TagliaWRiga.BackColor = System.Drawing.ColorTranslator.FromHtml("#A5BAE0")
                End If
                TagliaWRiga.ID = "ROW_" & I.ToString
                TagliaWRiga.Attributes.Add("onmouseover", "highlight(this, true);")
                TagliaWRiga.Attributes.Add("onmouseout", "highlight(this, false);")
                TagliaWRiga.Attributes.Add("onDblClick", "clearTable();")
                ' The record code is not shown in a cell; the tooltip is the only place the row
                ' carries it.
                TagliaWRiga.ToolTip = Convert.ToString(Tovedi.Item("Codice"))

                Me.TblCod.Rows.Add(TagliaWRiga)
                I += 1
                ContRepeater += 1
            Loop

        Catch ex As Exception
            ' Any failure shows one generic alert; rows added before the error stay in the table.
            ClientScript.RegisterStartupScript(Me.GetType(), "ErrRicerca", "alert('Errore durante la ricerca.');", True)
        End Try

        ' With no data rows, the header is removed too, so an empty search, or a failure before
        ' the first row, leaves an empty table.
        If I = 0 Then
            Me.TblCod.Rows.Clear()

        End If


    End Sub

    Private Sub button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles button.Click

        Me.txtb.Focus()
        Call LoadTab()
    End Sub


End Class
