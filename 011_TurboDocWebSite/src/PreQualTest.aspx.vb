Imports System.Web.UI
Imports System.Web.UI.WebControls
Public Class PreQualTest
    Inherits System.Web.UI.Page

    Protected PrefixVis As String = "VIS_"

    ''' <summary>
    ''' Document type copied from the session on every load; LoadGrid, Parcheggia and ListClick read
    ''' it, so they rely on Page_Load having run earlier in the same request.
    ''' </summary>
    Private SelDoc As String
    Private SelSoc As String
    ''' <summary>
    ''' A new instance is created with each page object, and every method here reaches the session
    ''' values and the document object through it.
    ''' </summary>
    Dim IWCL As New ModGeneral.GenClass

    ''' <summary>
    ''' Joins the company and the selected document with an underscore, e.g. company "S1" and
    ''' document "D2" give "S1_D2".
    ''' </summary>
    Protected ReadOnly Property GetSoc() As Object
        Get
            Return (IWCL.objSession.SocietaWeb & "_" & IWCL.objSession.DocumentoSelezWeb)
        End Get
    End Property

    ''' <summary>
    ''' Runs on first load and on every postback; it checks the session, restricts the document
    ''' type, then rebuilds the dynamic grid so the posted text box values and button clicks find
    ''' their controls again.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Response.End stops the request after the redirect; Exit Sub keeps the rest of the
        ' handler from running should execution continue.
        If Not IWCL.CheckSession Then
            Response.Redirect("SessionEnded.htm")
            Response.End()
            Exit Sub
        End If

        ' The Then branch is empty on purpose: only the two invoice types, compared
        ' case-insensitively, go on; any other type is sent to the error page.
        If IWCL.objSession.DocumentoWeb.ToUpper() = "FATTURA DI ACQUISTO" Or IWCL.objSession.DocumentoWeb.ToUpper() = "FATTURA DI VENDITA" Then
        Else
            Response.Redirect("ErrorPage.aspx?Error=Qualifica non disponibile per il tipo di documento selezionato")
            Response.End()
            Exit Sub
        End If

        SelDoc = IWCL.objSession.DocumentoWeb
        SelSoc = IWCL.objSession.SocietaWeb

        ' The posted value of TxtRighe survives postbacks, so the default of 5 is set only on the
        ' first request; LoadGrid turns it into six input rows.
        If Not IsPostBack Then
            TxtRighe.Text = 5
        End If

        LoadGrid()

    End Sub

    ''' <summary>
    ''' Clears Table1 and rebuilds it: one header row, then one input row per index from 0 to
    ''' TxtRighe. Control IDs carry the row index, and CmdConferma and ListClick look controls up by
    ''' those IDs.
    ''' </summary>
    Private Function LoadGrid() As Boolean
        Dim rowGrid As New TableRow
        Dim cellGrid As New TableCell
        Dim si As Integer = 0
        Dim Txt As New TextBox
        Dim btn() As Button
        Table1.Rows.Clear()

        ' The header is always Table1.Rows(0), so input row k sits at Table1.Rows(k + 1).
        rowGrid = New TableRow
        rowGrid.CssClass = "Bottone"
        cellGrid = New TableCell
        cellGrid.HorizontalAlign = HorizontalAlign.Center
        cellGrid.Width = System.Web.UI.WebControls.Unit.Percentage("3")
        cellGrid.Height = System.Web.UI.WebControls.Unit.Pixel("3")
        cellGrid.Controls.Add(New LiteralControl("<nobr><b>&nbsp;" & "Data" & "</font>"))
        rowGrid.Cells.Add(cellGrid)

        cellGrid = Nothing
        cellGrid = New TableCell
        cellGrid.HorizontalAlign = HorizontalAlign.Center
        cellGrid.Width = System.Web.UI.WebControls.Unit.Percentage("3")
        cellGrid.Height = System.Web.UI.WebControls.Unit.Pixel("3")
        cellGrid.Controls.Add(New LiteralControl("<nobr><b>&nbsp;" & "Numero Documento" & "</font>"))
        rowGrid.Cells.Add(cellGrid)

        cellGrid = Nothing
        cellGrid = New TableCell
        cellGrid.HorizontalAlign = HorizontalAlign.Center
        cellGrid.Width = System.Web.UI.WebControls.Unit.Percentage("3")
        cellGrid.Height = System.Web.UI.WebControls.Unit.Pixel("3")
        cellGrid.Controls.Add(New LiteralControl("<nobr><b>&nbsp;" & "Importo" & "</font>"))
        rowGrid.Cells.Add(cellGrid)

        cellGrid = Nothing
        cellGrid = New TableCell
        cellGrid.HorizontalAlign = HorizontalAlign.Center
        cellGrid.Width = System.Web.UI.WebControls.Unit.Percentage("20")
        cellGrid.Height = System.Web.UI.WebControls.Unit.Pixel("3")

        ' Only the header label changes between customer and supplier; the input IDs stay
        ' TXT_CODFORN_ in both cases.
        If UCase(Trim(SelDoc)) = "FATTURA DI VENDITA" Then
            cellGrid.Controls.Add(New LiteralControl("<nobr><b>&nbsp;" & "Cod Cliente" & "</font>"))
        Else
            cellGrid.Controls.Add(New LiteralControl("<nobr><b>&nbsp;" & "Cod Fornitore" & "</font>"))
        End If

        rowGrid.Cells.Add(cellGrid)


        cellGrid = Nothing
        cellGrid = New TableCell
        cellGrid.HorizontalAlign = HorizontalAlign.Center
        cellGrid.Width = System.Web.UI.WebControls.Unit.Percentage("10")
        cellGrid.Height = System.Web.UI.WebControls.Unit.Pixel("3")
        cellGrid.Controls.Add(New LiteralControl("<nobr><b>&nbsp;" & "Descrizione" & "</font>"))
        rowGrid.Cells.Add(cellGrid)


        Table1.Rows.Add(rowGrid)

        ' TxtRighe text is converted implicitly; non-numeric text throws here, and a negative
        ' value leaves the loop below with no iterations, so only the header is built.
        Dim n As Integer = TxtRighe.Text

        ' The bound is inclusive: n = 5 builds rows 0 to 5, six in all. Each row holds date,
        ' document number, amount, code with list button, and description.
        For si = 0 To n
            rowGrid = New TableRow
            cellGrid = New TableCell
            Txt = New TextBox
            cellGrid.HorizontalAlign = HorizontalAlign.Center
            cellGrid.Width = System.Web.UI.WebControls.Unit.Percentage("1")
            cellGrid.Height = System.Web.UI.WebControls.Unit.Pixel("3")
            Txt.ID = "TXT_DATA_" & si
            Txt.CausesValidation = False
            Txt.Width = 80
            Txt.Attributes("AutoCompleteType") = "Disabled"
            Txt.Attributes("autocomplete") = "off"
            ' On leaving the field the page script Validate receives the box, the form name and
            ' the kind 'Data'.
            Txt.Attributes.Add("onblur", "return Validate(this,this.form.name,'Data');")
            cellGrid.Controls.Add(Txt)
            rowGrid.Cells.Add(cellGrid)

            cellGrid = Nothing
            Txt = New TextBox
            cellGrid = New TableCell
            cellGrid.HorizontalAlign = HorizontalAlign.Center
            cellGrid.Width = System.Web.UI.WebControls.Unit.Percentage("1")
            cellGrid.Height = System.Web.UI.WebControls.Unit.Pixel("3")
            Txt.ID = "TXT_NDOC_" & si
            Txt.AutoCompleteType = System.Web.UI.WebControls.AutoCompleteType.Disabled
            Txt.Attributes("AutoCompleteType") = "Disabled"
            Txt.Attributes("autocomplete") = "off"
            Txt.Width = 120
            Txt.CausesValidation = False
            cellGrid.Controls.Add(Txt)
            rowGrid.Cells.Add(cellGrid)

            cellGrid = Nothing
            Txt = New TextBox
            cellGrid = New TableCell
            cellGrid.HorizontalAlign = HorizontalAlign.Center
            cellGrid.Height = System.Web.UI.WebControls.Unit.Pixel("1")
            Txt.ID = "TXT_IMPORTO_" & si
            Txt.CssClass = "tb_alignright"
            Txt.Attributes("AutoCompleteType") = "Disabled"
            Txt.Attributes("autocomplete") = "off"
            ' Same client-side check as the date box, with kind 'Importo'.
            Txt.Attributes.Add("onblur", "return Validate(this,this.form.name,'Importo');")
            Txt.Width = 100
            cellGrid.Controls.Add(Txt)
            rowGrid.Cells.Add(cellGrid)

            cellGrid = Nothing
            Txt = New TextBox
            cellGrid = New TableCell
            cellGrid.Controls.Add(New LiteralControl("<nobr>"))
            cellGrid.HorizontalAlign = HorizontalAlign.Center
            cellGrid.Width = System.Web.UI.WebControls.Unit.Percentage("20")
            cellGrid.Height = System.Web.UI.WebControls.Unit.Pixel("3")
            Txt.ID = "TXT_CODFORN_" & si
            ' Code box is checked on blur with an empty kind, and its key presses go through
            ' showKeyCode.
            Txt.Attributes.Add("onblur", "return Validate(this,this.form.name,'');")
            Txt.Attributes("onkeydown") = "javascript:return showKeyCode(event)"
            Txt.Attributes("AutoCompleteType") = "Disabled"
            Txt.Attributes("autocomplete") = "off"
            Txt.CausesValidation = False
            Txt.Width = 80

            ' Grows the local array by one slot per row so btn(si) exists; the buttons themselves
            ' stay alive through the control tree.
            ReDim Preserve btn(si)

            btn(si) = New Button
            ' The button ID is "btn" plus the code box ID, e.g. btnTXT_CODFORN_3; ListClick strips
            ' these prefixes to learn which row's boxes the list should fill.
            btn(si).ID = "btn" & Txt.ID
            btn(si).Text = "..."
            btn(si).ToolTip = "F"
            ' The handler is attached on every rebuild; since Page_Load rebuilds on postback, the
            ' click event reaches ListClick.
            AddHandler btn(si).Click, AddressOf ListClick
            cellGrid.Controls.Add(Txt)
            cellGrid.Controls.Add(btn(si))
            cellGrid.Controls.Add(New LiteralControl("</nobr>"))
            rowGrid.Cells.Add(cellGrid)

            cellGrid = Nothing
            Txt = New TextBox
            cellGrid = New TableCell
            cellGrid.HorizontalAlign = HorizontalAlign.Center
            cellGrid.Width = System.Web.UI.WebControls.Unit.Percentage("30")
            cellGrid.Height = System.Web.UI.WebControls.Unit.Pixel("3")
            Txt.ID = "TXT_DESCFORN_" & si
            Txt.Width = 450
            ' Read-only, not disabled: the browser posts the description that the supplier list fills in.
            Txt.Attributes("readonly") = "readonly"
            Txt.CausesValidation = False
            Txt.Attributes("AutoCompleteType") = "Disabled"
            Txt.Attributes("autocomplete") = "off"
            cellGrid.Controls.Add(Txt)
            rowGrid.Cells.Add(cellGrid)

            cellGrid = Nothing

            ' Row hover highlighting is handled entirely by the page script highlight.
            rowGrid.Attributes("onmouseover") = "highlight(this, true);"
            rowGrid.Attributes("onmouseout") = "highlight(this, false);"

            Table1.Rows.Add(rowGrid)
        Next


    End Function

    ''' <summary>
    ''' Saves one grid row as a document in the parked state. Returns True on success; on a
    ''' non-positive id or any exception it writes the error to lblMsg and returns False, which
    ''' keeps the row in the grid for CmdConferma.
    ''' </summary>
    Private Function Parcheggia(ByVal Data As String, ByVal nDoc As String, ByVal Importo As String, ByVal CodForn As String, ByVal DescForn As String) As Boolean
        Dim ErrMsg As String = ""
        Dim idReturn As Long
        Dim objDoc As Object
        Try
            Parcheggia = True
            objDoc = IWCL.ObjClsTDoc.LstDocumentiWeb.Item("K_" & SelDoc)
            ' Index 0 of each array is left empty; the code and description go in MatGen(1) and
            ' MatGen(2), the date and amount in MatCmp(1) and MatCmp(2).
            Dim MatGen(11) As String
            Dim MatRet(3) As String
            Dim MatCmp(4) As String

            MatGen(1) = CodForn
            MatGen(2) = DescForn


            MatCmp(1) = Data
            MatCmp(2) = Importo

            idReturn = IWCL.ObjClsTDoc.Inserimento(SelDoc, ClsTurboDocWeb.StatoDocumento.DocumentoParcheggiatoWeb, nDoc, Data, MatGen, MatCmp, MatRet, ErrMsg, True)

            ' A non-positive id counts as failure; Err.Raise turns it into an exception so the
            ' Catch shows the ErrMsg that Inserimento filled in.
            If idReturn <= 0 Then Err.Raise(1001, , ErrMsg)
        Catch ex As Exception
            lblMsg.ForeColor = Drawing.Color.Red
            lblMsg.Text = "Riscontrato errore: " & ErrMsg
            Parcheggia = False
        End Try
    End Function

    ''' <summary>
    ''' Click handler for the "..." buttons: points the popup frame at the list for the current
    ''' document type, tells it which boxes to fill, positions it next to the row's code box and
    ''' shows it. Any exception is swallowed, so a failure leaves the popup closed without a
    ''' message.
    ''' </summary>
    Sub ListClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim idList As Integer
            Dim CampoRit As String
            idList = IWCL.ObjClsTDoc.GetIDList(SelDoc)

            If UCase(Trim(SelDoc)) = "FATTURA DI VENDITA" Then
                ' For sender ID btnTXT_CODFORN_2 this gives
                ' "CodCli||TXT_CODFORN_2;Denom||TXT_DESCFORN_2;", pairing each returned field with
                ' the box ID it should fill.
                CampoRit = "CodCli||" & Replace(sender.id, "btn", "") & ";Denom||TXT_DESCFORN_" & Replace(sender.id, "btnTXT_CODFORN_", "") & ";"
            Else
                CampoRit = "CodFor||" & Replace(sender.id, "btn", "") & ";Denom||TXT_DESCFORN_" & Replace(sender.id, "btnTXT_CODFORN_", "") & ";"
            End If

            FrmList.Attributes("Src") = "List.aspx?nLista=" & idList & "&Ret=" & CampoRit

            ' The script key is fixed, so only one GetCordinates call is registered per response,
            ' with the code box ID as its argument.
            ScriptManager.RegisterStartupScript(Page, Me.GetType(), "xxx", " GetCordinates('" & Replace(sender.id, "btn", "") & "');", True)
            ' The popup sits in an update panel, so it must be refreshed explicitly for the new
            ' frame source to reach the browser.
            UpdatePanelList.Update()
            PopUpList.Show()

            PopUpList.Show()

            Dim txt As TextBox = FrmList.FindControl("txtb")
            If txt IsNot Nothing Then txt.Focus()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The popup's Load runs before postback events, so a ListClick in the same request overrides
    ''' this default source.
    ''' </summary>
    Private Sub PopUpList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles PopUpList.Load
        FrmList.Attributes("Src") = "Lista.aspx"
    End Sub

    ''' <summary>
    ''' Closes the list popup and returns focus to the control whose ID is held in txtRiga; an empty
    ''' or unknown ID leaves focus unchanged.
    ''' </summary>
    Protected Sub Button3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button3.Click
        PopUpList.Hide()
        If txtRiga.Text <> "" Then
            Dim txt As TextBox = FindControl(txtRiga.Text)
            If txt IsNot Nothing Then txt.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Works in two passes: the first rejects any partly filled row and saves nothing, the second
    ''' saves complete rows and drops saved or blank ones; the grid is then rebuilt with the reduced
    ''' row count.
    ''' </summary>
    Protected Sub CmdConferma_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CmdConferma.Click
        Dim k As Integer = 0
        Dim Data As String = ""
        Dim nDoc, Importo, CodF As String
        Dim DescF As String = ""
        CodF = ""
        Importo = ""
        nDoc = ""
        Data = ""

        Dim estr As Boolean = True
        Dim Val As String
        Dim txt1 As TextBox

        Try
            lblMsg.Text = ""

            ' Rows.Count - 2 skips the header: with a header and six input rows, k runs from 0 to
            ' 5.
            For k = 0 To Table1.Rows.Count - 2
                Val = ""
                estr = True
                txt1 = New TextBox
                txt1 = FindControl("TXT_DATA_" & k)

                If txt1 IsNot Nothing Then
                    If txt1.Text = "" Then
                        estr = False
                    Else
                        Val = Val & Trim(txt1.Text)
                    End If
                End If

                txt1 = New TextBox
                txt1 = FindControl("TXT_NDOC_" & k)

                If txt1 IsNot Nothing Then
                    If txt1.Text = "" Then
                        estr = False
                    Else
                        Val = Val & Trim(txt1.Text)
                    End If
                End If

                txt1 = New TextBox
                txt1 = FindControl("TXT_IMPORTO_" & k)

                If txt1 IsNot Nothing Then
                    If txt1.Text = "" Then
                        estr = False
                    Else
                        Val = Val & Trim(txt1.Text)
                    End If
                End If

                txt1 = New TextBox
                txt1 = FindControl("TXT_CODFORN_" & k)

                If txt1 IsNot Nothing Then
                    If txt1.Text = "" Then
                        estr = False
                    Else
                        Val = Val & Trim(txt1.Text)
                    End If
                End If

                txt1 = New TextBox
                txt1 = FindControl("TXT_DESCFORN_" & k)

                If txt1 IsNot Nothing Then
                    If txt1.Text = "" Then
                        estr = False
                    Else
                        Val = Val & Trim(txt1.Text)
                    End If
                End If

                ' A row fails only if some box is empty while the joined trimmed text is not
                ' blank, e.g. a date with nothing else; a fully empty row passes.
                If estr = False And Replace(Val, " ", "") <> "" Then

                    lblMsg.ForeColor = Drawing.Color.Red
                    lblMsg.Text = "Campi non completati!"
                    Exit Sub
                End If

            Next


            ' Walking backwards keeps RemoveAt from shifting the rows still to be visited.
            For k = Table1.Rows.Count - 2 To 0 Step -1

                txt1 = New TextBox
                txt1 = FindControl("TXT_DATA_" & k)

                If txt1 IsNot Nothing Then
                    Data = txt1.Text
                End If

                txt1 = New TextBox
                txt1 = FindControl("TXT_NDOC_" & k)

                If txt1 IsNot Nothing Then
                    nDoc = txt1.Text
                End If

                txt1 = New TextBox
                txt1 = FindControl("TXT_IMPORTO_" & k)

                If txt1 IsNot Nothing Then
                    Importo = txt1.Text
                End If

                txt1 = New TextBox
                txt1 = FindControl("TXT_CODFORN_" & k)

                If txt1 IsNot Nothing Then
                    CodF = txt1.Text
                End If

                txt1 = New TextBox
                txt1 = FindControl("TXT_DESCFORN_" & k)

                If txt1 IsNot Nothing Then
                    DescF = txt1.Text
                End If

                ' Every field must be filled for the row to be saved; other rows reaching this
                ' point were blank in the first pass and are simply removed.
                If Data <> "" And nDoc <> "" And Importo <> "" And CodF <> "" And DescF <> "" Then
                    If Parcheggia(Data, nDoc, Importo, CodF, DescF) Then
                        ' The +1 skips the header row. Each removal lowers TxtRighe by one, e.g.
                        ' six rows with two saved and one blank take it from 5 to 2.
                        Table1.Rows.RemoveAt(k + 1)
                        TxtRighe.Text = ModUtility.C2Dbl(TxtRighe.Text) - 1
                    End If
                Else
                    Table1.Rows.RemoveAt(k + 1)
                    TxtRighe.Text = ModUtility.C2Dbl(TxtRighe.Text) - 1
                End If

                ' Cleared so a row whose control is not found cannot inherit values from the row
                ' after it.
                Data = ""
                nDoc = ""
                Importo = ""
                CodF = ""
                DescF = ""


            Next

            ' Parcheggia leaves its error in lblMsg, which is emptied at the start.
            If lblMsg.Text = "" Then
                lblMsg.ForeColor = Drawing.Color.Blue
                lblMsg.Text = "Documenti inseriti correttamente."
            End If

            ' Rebuilds from the reduced TxtRighe, so the new grid has fewer rows than before.
            LoadGrid()

        Catch ex As Exception
            ' Reports any unexpected error; rows already saved and removed in this pass stay
            ' saved.
            lblMsg.ForeColor = Drawing.Color.Red
            lblMsg.Text = "Riscontrato errore durante l'inserimento dei documenti: " & ex.Message
        End Try
    End Sub

End Class
