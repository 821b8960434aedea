' Builds an advanced-search page that shows one auto-postback checkbox per document type from the
' session's document list, laid out column by column in Table1, with the currently selected type
' pre-checked. Page_Load rebuilds this grid on every request and points the FrameRicerca iframe at
' Ricerca.aspx, passing the company and the selected documents in the query string. ChkChanged and
' the ListDoc handler each rebuild a pipe-separated selection, reload the iframe and refresh
' PannelloRicerca. Both handlers read Soc, which Page_Load sets, so they depend on the load having
' run first.
Imports System.Web.UI
Imports System.Web.UI.WebControls


Partial Public Class RicercaAvanzata
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Number of rows filled in a column before placement moves to the next column; it also divides
    ''' the document count to size the columns.
    ''' </summary>
    Private Const CNRIGA As Integer = 3

    Dim Doc As New Object
    Dim tmpCol As Collection
    Dim CollSoc As Collection
    Dim Soc As String
    Dim SelDoc As String
    Dim IWCL As New ModGeneral.GenClass

    Protected ReadOnly Property GetSoc()
        Get
            Return IWCL.objSession.SocietaWeb & "_" & IWCL.objSession.DocumentoSelezWeb
        End Get
    End Property


    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim s As Object = Nothing
        Dim myrow As TableRow = New TableRow()
        Dim mycell As TableCell
        Dim numCell As Integer
        Dim ChkDoc As CheckBox()
        Dim i As Integer
        Dim righeX As Integer
        Dim j As Integer

        Try
            If Not IWCL.CheckSession() Then
                Response.Redirect("SessionEnded.htm")
                Response.End()
                Exit Sub
            End If

            Soc = IWCL.objSession.SocietaWeb

            'Serve per selezionare il nome del documento
            If Not IsPostBack Then
                ' On the first request the selection is wrapped in pipes, so document X reaches
                ' the iframe as "|X|". On postbacks the stored value is passed unchanged.
                SelDoc = "|" & IWCL.objSession.DocumentoWeb & "|"
            Else
                SelDoc = IWCL.objSession.DocumentoWeb
            End If


            'Spanish Serve per caricare tutti i tipi docuemnto e selezionare
            'Spanish quello principale sul quale è stato selezionato il tasto ricerca avanzata

            tmpCol = IWCL.ObjClsTDoc.LstDocumentiWeb
            ' A key missing from the collection throws, and the Catch below passes the error on
            ' rather than leaving the grid unfilled without notice.
            Doc = tmpCol("K_" & IWCL.objSession.DocumentoSelezWeb)

            'Spanish Disegna le checkbox rappresentanti tutti i documenti FDRAF
            numCell = 0
            i = 0
            ' Assigning the quotient to an Integer rounds it to the nearest whole number. With 10
            ' documents, 3.33 becomes 3, so each row gets 4 cells, which gives 12 slots in rows 0
            ' to 2 for 10 checkboxes.
            righeX = tmpCol.Count / CNRIGA
            For i = 0 To 3
                myrow = Nothing
                myrow = New TableRow
                Table1.Controls.Add(myrow)
                For j = 0 To righeX
                    mycell = Nothing
                    mycell = New TableCell
                    myrow.Cells.Add(mycell)
                Next
            Next i

            numCell = 0
            i = 0
            j = 0
            ' Placement runs down a column. i steps through rows 0 to 2, and after the third row
            ' it resets while j moves one column to the right.
            For Each s In tmpCol
                myrow = Nothing
                myrow = Table1.Rows(i)

                mycell = Nothing
                mycell = myrow.Cells(j)
                ' Entries named "TUTTI", in any letter case, get no checkbox and do not advance
                ' the row or column position.
                If UCase(s.NomeDoc) <> "TUTTI" Then
                    ReDim Preserve ChkDoc(numCell)
                    ChkDoc(numCell) = New CheckBox

                    ChkDoc(numCell).AutoPostBack = True
                    ' The document name is also the control ID, and ChkChanged reads it back as
                    ' the selection value. Recreating the controls with the same IDs on each
                    ' request lets ASP.NET restore their posted state and raise CheckedChanged.
                    ChkDoc(numCell).ID = s.NomeDoc
                    ChkDoc(numCell).Text = s.NomeDoc
                    ChkDoc(numCell).AutoPostBack = True

                    'Spanish Verifica quale documento è stato selezionato nell'elenco di tutti
                    'Spanish i documenti FDRAF principalmente è lo stesso oggetto trovato
                    If s.NomeDoc = Doc.NomeDoc Then
                        ChkDoc(numCell).Checked = True
                    End If

                    ChkDoc(numCell).CausesValidation = True
                    ' The handler must be attached on every load because the checkboxes are new
                    ' objects each request. Without it, the postback would reload the page but the
                    ' change would not be handled.
                    AddHandler ChkDoc(numCell).CheckedChanged, AddressOf ChkChanged

                    mycell.Controls.Add(ChkDoc(numCell))

                    i = i + 1
                    numCell = numCell + 1
                    If i = 3 Then
                        i = 0
                        j = j + 1
                    End If

                End If
            Next
            'Spanish - Apre un Nuovo Iframe con il pianetta della ricerca avanzata

            If SelDoc <> "" Then
                FrameRicerca.Attributes("Src") = "Ricerca.aspx?" & "Soc=" & Server.UrlEncode(Soc) & "&SelDoc=" & Server.UrlEncode(SelDoc)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Joins the IDs of all checked boxes, row by row and then cell by cell, into a pipe-separated
    ''' string; checking A and C gives "A|C".
    ''' </summary>
    Private Sub ChkChanged(ByVal sender As Object, ByVal e As EventArgs)

        Dim mycell As TableCell
        Dim IRow As Integer
        Dim IChild As Integer
        Dim s As Object = Nothing


        SelDoc = ""
        IWCL.objSession.DocumentoWeb = ""
        For IRow = 0 To Table1.Rows.Count - 1
            Dim myrow As TableRow


            myrow = Table1.Rows(IRow)
            For IChild = 0 To myrow.Cells.Count - 1
                mycell = myrow.Cells(IChild)
                For Each s In mycell.Controls
                    If TypeOf s Is CheckBox Then
                        If s.Checked = True Then
                            If SelDoc <> "" Then
                                SelDoc = SelDoc & "|" & s.Id
                            Else
                                SelDoc = s.Id
                            End If
                        End If
                    End If
                Next
            Next
        Next IRow

        ' If nothing is checked, the session falls back to the originally selected document and
        ' the iframe source is left as it was.
        If SelDoc <> "" Then
            'Serve per assegnare il documento selezionato per avere la possibilita di avere un sistema 
            'personalizzato per ogni documento utilizzato.
            IWCL.objSession.DocumentoWeb = SelDoc

            If SelDoc <> "" Then
                FrameRicerca.Attributes("Src") = "Ricerca.aspx?" & "Soc=" & Soc & "&SelDoc=" & SelDoc
            End If

            PannelloRicerca.Update()
        Else
            IWCL.objSession.DocumentoWeb = IWCL.objSession.DocumentoSelezWeb
        End If



    End Sub

    ''' <summary>
    ''' Appends a pipe after each selected value and then drops the last one, so selecting A and C
    ''' gives "A|C|" and then "A|C".
    ''' </summary>
    Private Sub ListDoc_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ListDoc.SelectedIndexChanged
        Dim i As Integer
        Try

            SelDoc = ""
            For i = 0 To ListDoc.Items.Count - 1
                If ListDoc.Items(i).Selected Then
                    SelDoc = SelDoc & ListDoc.Items(i).Value & "|"
                End If
            Next i

            If SelDoc <> "" Then
                SelDoc = Left(SelDoc, Len(SelDoc) - 1)
                FrameRicerca.Attributes("Src") = "Ricerca.aspx?" & "Soc=" & Soc & "&SelDoc=" & SelDoc
            End If

            PannelloRicerca.Update()

        Catch ex As Exception

        End Try

    End Sub


End Class
