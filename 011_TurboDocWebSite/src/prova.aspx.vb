Imports System.Data
Imports System.Web.UI
Imports System.Web.UI.WebControls
Public Class prova
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Filled from the "Tipo" query value on every Load and passed to GetCliFor as a filter.
    ''' </summary>
    Dim TipoEstr As String
    Dim IWCL As New ModGeneral.GenClass
    ''' <summary>
    ''' Rebuilds TblCod from scratch: one header row, then one row per record with a select button,
    ''' the code and the name, highlighting the row whose index is stored in HF.
    ''' </summary>
    Private Sub LoadTab()
        '*** 
        '*** Funzione per caricare la lista dei clienti x il popup  ***
        '*** 
        '*** Parametri in Input:
        '**              nessuno
        '*** Parametri in Output:
        '**              nessuno
        '*** 
        Dim dtsCli As DataSet = Nothing
        Dim rdrCli As DataTableReader = Nothing
        Dim i As Integer = 0
        Try

            rdrCli = Nothing

            '*** Verifico il proseguimento della sessione con il server
            If Not IWCL.CheckSession() Then
                '*** Se la sessione è terminata, carico la pagina di fine sessione
                Response.Redirect("SessionEnded.htm")
                Response.End()
                Exit Sub
            End If

            ' dtsCli is expected to be filled through this call; if it stays Nothing,
            ' CreateDataReader throws and the Catch shows the alert.
            IWCL.ObjClsTDoc.GetCliFor("C", dtsCli, TipoEstr, txtb.Text)

            ' Read only advances through the first table of the DataSet, since NextResult is never
            ' called.
            rdrCli = dtsCli.CreateDataReader()

            ' *** Costruisco lo header della tabella
            TblCod.Rows.Clear()

            Dim drrTbl As TableRow
            Dim clmTbl As TableCell
            Dim ImgBtnCli As ImageButton

            drrTbl = New TableRow()
            clmTbl = New TableCell()
            ImgBtnCli = New ImageButton()
            drrTbl.CssClass = "Bottone"

            clmTbl = New TableCell()
            clmTbl.HorizontalAlign = HorizontalAlign.Center
            clmTbl.Controls.Add(New LiteralControl("<nobr><b>&nbsp;Sel.</font>"))
            drrTbl.Cells.Add(clmTbl)
            clmTbl = Nothing

            clmTbl = New TableCell()
            clmTbl.Controls.Add(New LiteralControl("<nobr><b>&nbsp;Codice</font>"))
            drrTbl.Cells.Add(clmTbl)
            clmTbl = Nothing

            clmTbl = New TableCell()
            clmTbl.HorizontalAlign = HorizontalAlign.Center
            clmTbl.Controls.Add(New LiteralControl("<nobr><b>&nbsp;Descrizione</font>"))
            drrTbl.Cells.Add(clmTbl)

            TblCod.Rows.Add(drrTbl)


            ' HF holds the index of the selected data row; an empty value defaults to "0", so the
            ' first row is highlighted.
            If HF.Value = "" Then
                HF.Value = "0"
            End If
            '**
            '*** Carico i dati nella tabella delle tipologie
            '** 
            Do While rdrCli.Read()

                'aggiungi riga
                drrTbl = New TableRow()
                clmTbl = New TableCell

                ImgBtnCli = New ImageButton

                '*** Creo il pulsante di selezione
                ImgBtnCli = Nothing
                clmTbl = New TableCell()
                clmTbl.Width = Unit.Percentage(CDbl("8"))
                clmTbl.Height = Unit.Pixel(CInt("3"))
                clmTbl.HorizontalAlign = HorizontalAlign.Center

                ImgBtnCli = New ImageButton()
                ImgBtnCli.Height = 16
                ImgBtnCli.Width = 16
                ImgBtnCli.ImageUrl = "Immagini/menublt.png"
                ' The button ID carries the record code, e.g. code 105 gives "Sel_105", so IDs
                ' stay distinct only while the codes do.
                ImgBtnCli.ID = "Sel_" & rdrCli.Item("Codice")
                ImgBtnCli.Visible = True

                clmTbl.Controls.Add(ImgBtnCli)

                ImgBtnCli = Nothing

                drrTbl.Cells.Add(clmTbl)

                clmTbl = New TableCell()
                clmTbl.HorizontalAlign = HorizontalAlign.Right
                ' Values are HTML-encoded before being placed in the literal markup, so record
                ' text is shown as text.
                clmTbl.Controls.Add(New LiteralControl("<nobr><b>&nbsp;" & Server.HtmlEncode(Convert.ToString(rdrCli.Item("Codice"))) & "</font>"))
                drrTbl.Cells.Add(clmTbl)
                clmTbl = Nothing

                clmTbl = New TableCell()
                clmTbl.HorizontalAlign = HorizontalAlign.Right
                clmTbl.Controls.Add(New LiteralControl("<nobr><b>&nbsp;" & Server.HtmlEncode(Convert.ToString(rdrCli.Item("Denominazione"))) & "</font>"))
                drrTbl.Cells.Add(clmTbl)

                ' With HF set to "2", the third data row (ROW_2) is coloured Beige; the header row
                ' is not counted.
                If HF.Value = i.ToString Then
                    drrTbl.BackColor = System.Drawing.Color.Beige
                End If
                ' i counts data rows from 0 and also feeds the final empty check below.
                drrTbl.ID = "ROW_" & i.ToString

                drrTbl.ToolTip = rdrCli.Item("Codice")
                TblCod.Rows.Add(drrTbl)
                i += 1
            Loop
        Catch ex As Exception
            ' Any failure, including a missing DataSet, ends in the same generic alert instead of
            ' an error page.
            ClientScript.RegisterStartupScript(Me.GetType(), "ErrRicerca", "alert('Errore durante la ricerca.');", True)
        End Try
        ' No data rows were added (empty result or an early failure), so the header row is removed
        ' too, leaving an empty table.
        If i = 0 Then
            TblCod.Rows.Clear()
        End If
    End Sub
    ''' <summary>
    ''' Load runs before the button's Click event, so a code posted in the hidden Codice field is
    ''' already in txtb when LoadTab searches.
    ''' </summary>
    Private Sub prova_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        TipoEstr = Request("Tipo")
        If IsPostBack AndAlso Codice.Value <> "" Then


            txtb.Text = Codice.Value
            ' Cleared after copying, so the posted code overwrites the search text only once.
            Codice.Value = ""

        End If

    End Sub

    ''' <summary>
    ''' The table is built only on this click; other postbacks do not rebuild it.
    ''' </summary>
    Private Sub button_Click(sender As Object, e As System.EventArgs) Handles button.Click
        LoadTab()
    End Sub


End Class
