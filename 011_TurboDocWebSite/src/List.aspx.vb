' Shows a list fetched from the document service as an HTML table whose header buttons choose a
' column and whose rows are highlighted and selected by client script. The list number comes from
' the request, and the chosen column is held in txtOrd. LoadTab rebuilds the whole table from
' nLista, txtb and txtOrd each time it is called. Page_Load finds which header button was pressed
' by the ORD_ prefix among the posted form keys. Codice and HF carry a value set in the browser
' and the selected row index between requests.
Imports ModGeneral.GenClass
Imports System.Data
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.Page
Imports System.Web.UI.WebControls
Imports System.Drawing
Public Class List
    Inherits System.Web.UI.Page
    Dim nLista As Long
    ''' <summary>
    ''' Shared by the header button IDs built in LoadTab and the posted-key scan in Page_Load, so
    ''' both stay in step.
    ''' </summary>
    Private Const PrefixOrd As String = "ORD_"

    Private iWCl As New ModGeneral.GenClass


    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not (iWCl.CheckSession()) Then
            Response.Redirect("SessionEnded.htm")
            Response.End()
            Exit Sub
        End If
        nLista = CLng(Request("nLista"))
        txtRet.Text = HttpUtility.HtmlEncode(Request("ret"))
        Dim s As String
        Dim col As String
        ' A header button's name appears among the posted keys only when that button was clicked.
        ' The key without the prefix, cut at the first period, becomes txtOrd: for example,
        ' ORD_Codice gives Codice. Only the first match is used.
        For Each s In Request.Form.AllKeys
            If s Is Nothing Then Continue For
            If s.StartsWith(PrefixOrd) Then
                col = s.Replace(PrefixOrd, "")
                txtOrd.Text = col.Split("."c)(0)
                LoadTab()
                Exit For
            End If
        Next
        If IsPostBack Then
            ' A value placed in Codice is moved into txtb and Codice is emptied, so it is applied
            ' only once.
            If Codice.Value <> "" Then
                txtb.Text = Codice.Value
                Codice.Value = ""
            End If
        Else
            ' On a postback without a header click, Page_Load does not rebuild the table;
            ' button_Click does when its button is pressed.
            LoadTab()
        End If

        Page.SetFocus(txtb)
    End Sub

    Private Sub LoadTab()
        Dim ds As DataSet = Nothing
        Dim stringa As String = ""
        Dim drAnag As DataTableReader = Nothing
        Dim i As Integer
        Dim tr As New TableRow
        Dim tc As New TableCell
        Dim b As New Button
        Dim Img As New ImageButton
        Dim count As Integer = 0

        Try
            drAnag = Nothing
            ' GetList fills ds and stringa through its arguments, given the list number and the
            ' texts of txtb and txtOrd. A Nothing ds skips straight past the table building.
            iWCl.ObjClsTDoc.GetList(nLista, ds, stringa, txtb.Text, txtOrd.Text)
            TblCod.Rows.Clear()
            If ds Is Nothing Then
                TblCod.Caption = "Nessun elemento in lista"
                GoTo NessunElemento
            End If
            drAnag = ds.CreateDataReader
            tr.CssClass = "Bottone"

            ' Header row: each result column gets a button whose ID joins the prefix and the
            ' column name, so a click on it is recognised in Page_Load.
            For i = 0 To drAnag.FieldCount - 1
                tc = New TableCell
                b = New Button
                b.Text = drAnag.GetName(i)
                b.BackColor = System.Drawing.ColorTranslator.FromHtml("#3399FF")
                b.ID = PrefixOrd & drAnag.GetName(i)
                b.Visible = True
                b.BorderStyle = BorderStyle.None
                tc.Controls.Add(b)
                tr.Cells.Add(tc)

                ' The marked column is the one named in txtOrd, or the second column (index 1)
                ' when txtOrd is empty. That name is then stored in txtOrd so later calls keep it.
                If txtOrd.Text = drAnag.GetName(i) Or (txtOrd.Text = "" And i = 1) Then
                    txtOrd.Text = drAnag.GetName(i)
                    Img = New ImageButton
                    Img.Height = 8
                    Img.Width = 8
                    Img.BackColor = System.Drawing.ColorTranslator.FromHtml("#3399FF")
                    Img.ImageUrl = "Immagini/Yes.Ico"
                    Img.ID = PrefixOrd & drAnag.GetName(i) + "Img"
                    Img.Visible = True
                    tc.Controls.Add(Img)
                End If
                tr.Cells.Add(tc)
                TblCod.Rows.Add(tr)
            Next

            ' HF holds the selected row index. It defaults to 0, so the first data row is
            ' highlighted on first display.
            If HF.Value = "" Then
                HF.Value = "0"
            End If
            Do While drAnag.Read
                tr = New TableRow
                For i = 0 To drAnag.FieldCount - 1
                    tc = New TableCell
                    tc.HorizontalAlign = HorizontalAlign.Left
                    tc.ForeColor = Color.Black
                    tc.Width = Unit.Pixel(CInt("400"))
                    tc.Height = Unit.Pixel(CInt("3"))
                    tc.ToolTip = drAnag.GetName(i)
                    ' Cell values are HTML-encoded, and the column name becomes the cell's
                    ' tooltip.
                    tc.Controls.Add(New LiteralControl("<nobr><b>&nbsp;" & HttpUtility.HtmlEncode(Convert.ToString(drAnag(i))) & "</font>"))
                    tc.Attributes.Add("onclick", "GetKeyPress();")
                    tr.Cells.Add(tc)
                    tc = Nothing
                Next
                If HF.Value = count.ToString Then
                    tr.BackColor = System.Drawing.ColorTranslator.FromHtml("#A5BAE0")
                End If
                ' Row IDs follow the counter compared with HF: for example, HF = "2" colours the
                ' row ROW_2.
                tr.ID = "ROW_" & count.ToString
                tr.Attributes.Add("onmouseover", "highlight(this, true);")
                tr.Attributes.Add("onmouseout", "highlight(this, false);")
                tr.Attributes.Add("onDblClick", "clearTable();")
                TblCod.Rows.Add(tr)
                count += 1
            Loop
' Any exception from the service or the table building is swallowed here, so an error ends in the
' same empty-list display as no data.
NessunElemento:
        Catch
        End Try
        ' count grows only for data rows, so a result with columns but no rows also drops the
        ' header and shows the empty caption sized to Panel1.
        If count = 0 Then
            TblCod.Rows.Clear()
            TblCod.Caption = "Nessun elemento in lista"
            TblCod.Width = Panel1.Width
        End If
    End Sub

    Private Sub button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button.Click
        ' Rebuilds the table using the current texts of txtb and txtOrd.
        LoadTab()
    End Sub
End Class
