''' <summary>
''' Serves an administration page that only a logged-in administrator with a live session can reach;
''' each request checks both and redirects otherwise. On the first request it fills the user,
''' log-user and company dropdowns. Choosing a user in cboUser loads that user's web rights into the
''' parameter panel, and CmdSave writes them back as a seven-string array and reloads them. CmdLog
''' builds a filtered SELECT over LogWeb from the filter controls, runs it through GetLog and
''' renders the rows as an HTML table under a header row. All data access goes through the iWCl
''' instance, and results reach the browser by explicit Update calls on UpdParam and UpdGrd.
''' </summary>
Public Class AdminPage
    Inherits System.Web.UI.Page


    ''' <summary>
    ''' Created with each page instance, so session and data-access state are reached through a new
    ''' GenClass on every request.
    ''' </summary>
    Dim iWCl As New GenClass
    Protected ReadOnly Property GetSoc
        Get
            ' Joins the web company and the selected document with an underscore, so "A" and "B"
            ' give "A_B".
            GetSoc = iWCl.objSession.SocietaWeb & "_" & iWCl.objSession.DocumentoSelezWeb

        End Get
    End Property

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim Coll As New Collection
        Dim CollSoc As New Collection
        Dim Messaggio As String = ""
        Dim Utente As Object
        Dim Societa As Object
        ' The session check runs before the admin check, so a user whose session has ended goes to
        ' SessionEnded.htm and never reaches the role test.
        If Not iWCl.CheckSession Then

            Response.Redirect("SessionEnded.htm")
            Response.End()
            Exit Sub
        End If

        ' The admin test uses the authenticated identity name, and the error text travels to
        ' ErrorPage.aspx in the query string.
        If Not iWCl.ObjClsTDoc.isAdmin(Page.User.Identity.Name) Then
            Response.Redirect("ErrorPage.aspx?Error=Utente non Amministratore")
            Response.End()
            Exit Sub
        End If


        ' The lists are filled only on the first request; on postbacks they keep their items, and
        ' refilling them would add every entry again.
        If Not Page.IsPostBack Then


            Coll = iWCl.ObjClsTDoc.Utenti
            ' The blank first entry means "no filter": loadTab skips the user condition while
            ' cboUserParam.Text is empty.
            cboUser.Items.Add("")
            cboUserParam.Items.Add("")
            For Each Utente In Coll

                ' Index 1 of each user item is the name shown here, and LoadImpostazioniUtenti
                ' matches cboUser against the same index.
                cboUser.Items.Add(Utente(1))
                cboUserParam.Items.Add(Utente(1))

            Next
            CollSoc = iWCl.ObjClsTDoc.LstSocieta
            cboSoc.Items.Clear()
            cboSoc.Items.Add("")
            For Each Societa In CollSoc
                ' Each entry reads "code-description", and loadTab takes the company code as the
                ' text before the first hyphen.
                cboSoc.Items.Add(Societa.CodiceSoc & "-" & Societa.descrizione)
            Next
            ' The parameter panel stays hidden until a user is picked in cboUser.
            PnlParam.Visible = False
        End If


    End Sub


    Private Sub cboUser_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboUser.SelectedIndexChanged
        lblMsg.Visible = False
        ' Only the text "Tutti" hides the panel; any other choice, the blank entry included, shows
        ' it and loads rights for that text.
        If sender.text = "Tutti" Then
            PnlParam.Visible = False
        Else
            PnlParam.Visible = True
            LoadImpostazioniUtenti()
        End If

    End Sub
    ''' <summary>
    ''' Returns True unless an exception occurs. Every control is reset first, so a user with no
    ''' matching record shows cleared defaults.
    ''' </summary>
    Private Function LoadImpostazioniUtenti() As Boolean
        Try
            LoadImpostazioniUtenti = True

            ' The refresh runs before DirittiUtenti is read, so the loop works on the collection
            ' as it stands after GetDirittiUtentiWeb, including just after a save.
            iWCl.ObjClsTDoc.GetDirittiUtentiWeb()
            Dim Coll As Collection = iWCl.ObjClsTDoc.DirittiUtenti
            Dim NumRec As Integer = Coll.Count
            Dim Curr As Object
            ChkConfSend.Checked = False
            ChkDistintaTestuale.Checked = False
            ChkLimite.Checked = False
            txtLimit.Text = ""
            txtLimit.Enabled = False
            ChkInsertMulti.Checked = False
            ChkSearchAllUser.Checked = False
            For Each Curr In Coll
                ' The comparison ignores case, and the loop does not stop on a match, so if
                ' several records match, the last one sets the controls.
                If UCase(cboUser.Text) = UCase(Curr(1)) Then
                    ChkConfSend.Checked = Curr(2)
                    ChkDistintaTestuale.Checked = Curr(3)
                    ChkLimite.Checked = Curr(4)
                    ' The limit text is loaded and editable only when the limit flag (index 4) is
                    ' set; otherwise it is emptied and disabled.
                    If Curr(4) Then
                        txtLimit.Text = Curr(5)
                        txtLimit.Enabled = True
                    Else
                        txtLimit.Text = ""
                        txtLimit.Enabled = False
                    End If
                    ChkInsertMulti.Checked = Curr(6)
                    ChkSearchAllUser.Checked = Curr(7)
                End If
            Next

        Catch ex As Exception
            ' Controls set before the failure keep their values; only the return value and the
            ' message show the error.
            LoadImpostazioniUtenti = False
            lblMsg.Text = "Riscontrato errore nel caricamento dei parametri"
            lblMsg.Visible = True

        End Try


    End Function

    ''' <summary>
    ''' Builds the WHERE clause one filter at a time. A condition is prefixed with AND only when
    ''' WhereStr already holds text, and single quotes in text values are doubled, so O'Brien
    ''' becomes O''Brien.
    ''' </summary>
    Private Function loadTab() As Boolean
        Dim strSql As String = ""
        Dim i As Integer
        Dim RetError As String
        Dim DsResult As DataSet = Nothing
        RetError = ""
        Dim NewTR As New TableRow
        Dim NewTC As New TableCell
        Dim MyDataReader As System.Data.DataTableReader = Nothing
        Dim WhereStr As String = ""
        Try
            strSql = " SELECT  CodSocieta, "
            strSql = strSql & " Tipo ,Operazione, NomeFile, IDDoc,"
            strSql = strSql & " Utente, DataOra, IndirizzoIP"
            strSql = strSql & " FROM LogWeb "

            WhereStr = ""
            ' An empty control adds no condition.
            If cboOp.Text <> "" Then
                WhereStr = WhereStr & " Tipo ='" & Replace(Trim(cboOp.Text), "'", "''") & "'"
            End If
            If cboSoc.Text <> "" Then
                If WhereStr <> "" Then
                    ' InStr gives the 1-based position of the first hyphen and Left keeps the text
                    ' before it. For "01-Main", InStr is 3 and Left(…, 2) yields "01". Text with
                    ' no hyphen gives a length of -1, and the resulting exception is caught below.
                    WhereStr = WhereStr & " AND CodSocieta ='" & Replace(Trim(Left(cboSoc.Text, InStr(cboSoc.Text, "-", CompareMethod.Text) - 1)), "'", "''") & "'"
                Else
                    WhereStr = WhereStr & " CodSocieta ='" & Replace(Trim(Left(cboSoc.Text, InStr(cboSoc.Text, "-", CompareMethod.Text) - 1)), "'", "''") & "'"
                End If
            End If
            If cboUserParam.Text <> "" Then
                If WhereStr <> "" Then
                    WhereStr = WhereStr & " AND Utente ='" & Replace(Trim(cboUserParam.Text), "'", "''") & "'"
                Else
                    WhereStr = WhereStr & " Utente ='" & Replace(Trim(cboUserParam.Text), "'", "''") & "'"
                End If
            End If
            If txtDaData.Text <> "" Then
                If WhereStr <> "" Then
                    ' GetSQLDate's result is inserted without quotes, so it must already be a
                    ' complete SQL date expression. Both date bounds are inclusive.
                    WhereStr = WhereStr & " AND DataOra >= " & GetSQLDate(Trim(txtDaData.Text))
                Else
                    WhereStr = WhereStr & " DataOra >= " & GetSQLDate(Trim(txtDaData.Text))
                End If
            End If
            If txtAData.Text <> "" Then
                If WhereStr <> "" Then
                    WhereStr = WhereStr & " AND DataOra <= " & GetSQLDate(Trim(txtAData.Text))
                Else
                    WhereStr = WhereStr & " DataOra <= " & GetSQLDate(Trim(txtAData.Text))
                End If
            End If
            If txtIp.Text <> "" Then
                If WhereStr <> "" Then
                    WhereStr = WhereStr & " AND IndirizzoIp = '" & Replace(Trim(txtIp.Text), "'", "''") & "'"
                Else
                    WhereStr = WhereStr & " IndirizzoIp = '" & Replace(Trim(txtIp.Text), "'", "''") & "'"
                End If
            End If

            ' With no filter set, the query returns every LogWeb row.
            If WhereStr <> "" Then
                strSql = strSql & " WHERE " & WhereStr

            End If

            ' The table is rebuilt only when GetLog returns True and DsResult is set; otherwise
            ' the rows from the previous search stay on screen.
            If iWCl.ObjClsTDoc.GetLog(strSql, DsResult, RetError) Then
                If Not DsResult Is Nothing Then
                    MyDataReader = DsResult.CreateDataReader()


                    ' Clears the previous results before the header row is added again.
                    TblRic.Rows.Clear()

                    NewTR = New TableRow

                    NewTC = New TableCell

                    ' The header has eight captions in the same order as the SELECT columns,
                    ' because data cells are added by field position.
                    NewTR.CssClass = "Bottone"
                    NewTC = New TableCell
                    NewTC.HorizontalAlign = HorizontalAlign.Left
                    NewTC.BorderStyle = BorderStyle.Solid
                    NewTC.BorderColor = Drawing.Color.Black
                    NewTC.BorderWidth = 1
                    NewTC.Width = Unit.Percentage("3")
                    NewTC.Height = Unit.Pixel("3")
                    NewTC.Controls.Add(New LiteralControl("<nobr><b>&nbsp;Società</font>"))
                    NewTR.Cells.Add(NewTC)
                    NewTC = Nothing
                    NewTC = New TableCell
                    NewTC.HorizontalAlign = HorizontalAlign.Left
                    NewTC.BorderStyle = BorderStyle.Solid
                    NewTC.BorderColor = Drawing.Color.Black
                    NewTC.BorderWidth = 1
                    NewTC.Width = Unit.Percentage("3")
                    NewTC.Height = Unit.Pixel("3")
                    NewTC.Controls.Add(New LiteralControl("<nobr><b>&nbsp;Tipo Operazione</font>"))
                    NewTR.Cells.Add(NewTC)
                    NewTC = Nothing
                    NewTC = New TableCell
                    NewTC.HorizontalAlign = HorizontalAlign.Left
                    NewTC.BorderStyle = BorderStyle.Solid
                    NewTC.BorderColor = Drawing.Color.Black
                    NewTC.BorderWidth = 1
                    NewTC.Width = Unit.Percentage("10")
                    NewTC.Height = Unit.Pixel("3")
                    NewTC.Controls.Add(New LiteralControl("<nobr><b>&nbsp;Operazione</font>"))
                    NewTR.Cells.Add(NewTC)
                    NewTC = Nothing
                    NewTC = New TableCell
                    NewTC.HorizontalAlign = HorizontalAlign.Left
                    NewTC.BorderStyle = BorderStyle.Solid
                    NewTC.BorderColor = Drawing.Color.Black
                    NewTC.BorderWidth = 1
                    NewTC.Width = Unit.Pixel("150")
                    NewTC.Height = Unit.Pixel("3")
                    NewTC.Controls.Add(New LiteralControl("<nobr><b>&nbsp;Nome File</font>"))
                    NewTR.Cells.Add(NewTC)
                    NewTC = Nothing
                    NewTC = New TableCell
                    NewTC.HorizontalAlign = HorizontalAlign.Left
                    NewTC.BorderStyle = BorderStyle.Solid
                    NewTC.BorderColor = Drawing.Color.Black
                    NewTC.BorderWidth = 1
                    NewTC.Width = Unit.Percentage("2")
                    NewTC.Height = Unit.Pixel("3")
                    NewTC.Controls.Add(New LiteralControl("<nobr><b>&nbsp;IdDoc</font>"))
                    NewTR.Cells.Add(NewTC)
                    NewTC = Nothing
                    NewTC = New TableCell
                    NewTC.HorizontalAlign = HorizontalAlign.Left
                    NewTC.BorderStyle = BorderStyle.Solid
                    NewTC.BorderColor = Drawing.Color.Black
                    NewTC.BorderWidth = 1
                    NewTC.Width = Unit.Percentage("3")
                    NewTC.Height = Unit.Pixel("3")
                    NewTC.Controls.Add(New LiteralControl("<nobr><b>&nbsp;Utente</font>"))
                    NewTR.Cells.Add(NewTC)
                    NewTC = Nothing
                    NewTC = New TableCell
                    NewTC.HorizontalAlign = HorizontalAlign.Left
                    NewTC.BorderStyle = BorderStyle.Solid
                    NewTC.BorderColor = Drawing.Color.Black
                    NewTC.BorderWidth = 1
                    NewTC.Width = Unit.Percentage("4")
                    NewTC.Height = Unit.Pixel("3")
                    NewTC.Controls.Add(New LiteralControl("<nobr><b>&nbsp;Data</font>"))
                    NewTR.Cells.Add(NewTC)
                    NewTC = Nothing
                    NewTC = New TableCell
                    NewTC.HorizontalAlign = HorizontalAlign.Right
                    NewTC.BorderStyle = BorderStyle.Solid
                    NewTC.BorderColor = Drawing.Color.Black
                    NewTC.BorderWidth = 1
                    NewTC.Width = Unit.Percentage("8")
                    NewTC.Height = Unit.Pixel("3")
                    NewTC.Controls.Add(New LiteralControl("<nobr><b>&nbsp;Indirizzo Ip</font>"))
                    NewTR.Cells.Add(NewTC)
                    NewTC = Nothing

                    TblRic.Rows.Add(NewTR)
                    ' Adds one row per record and one cell per field. The header and the data stay
                    ' aligned only while the SELECT keeps these eight columns in this order.
                    While MyDataReader.Read
                        NewTR = New TableRow
                        For i = 0 To MyDataReader.FieldCount - 1

                            NewTC = New TableCell
                            NewTC.HorizontalAlign = HorizontalAlign.Left
                            NewTC.ForeColor = Drawing.Color.Black
                            NewTC.BorderStyle = BorderStyle.Solid
                            NewTC.BorderColor = Drawing.Color.Black
                            NewTC.BorderWidth = 1

                            ' All three branches give the same size; only the UTENTE value is
                            ' turned to upper case before it is shown.
                            Select Case UCase(MyDataReader.GetName(i))

                                Case "UTENTE"
                                    NewTC.Width = Unit.Pixel("400")
                                    NewTC.Height = Unit.Pixel("3")
                                    ' Values are HTML-encoded before they are joined into literal
                                    ' markup.
                                    NewTC.Controls.Add(New LiteralControl("<b>&nbsp;" & Server.HtmlEncode(UCase(C2Str(MyDataReader(i)))) & "</font>"))
                                Case "OPERAZIONE"
                                    NewTC.Width = Unit.Pixel("400")
                                    NewTC.Height = Unit.Pixel("3")
                                    NewTC.Controls.Add(New LiteralControl("<b>&nbsp;" & Server.HtmlEncode(C2Str(MyDataReader(i))) & "</font>"))
                                Case Else
                                    NewTC.Width = Unit.Pixel("400")
                                    NewTC.Height = Unit.Pixel("3")
                                    NewTC.Controls.Add(New LiteralControl("<b>&nbsp;" & Server.HtmlEncode(C2Str(MyDataReader(i))) & "</font>"))
                            End Select
                            ' The tooltip carries the field value as read, without the
                            ' upper-casing applied to the user cell.
                            NewTC.ToolTip = C2Str(MyDataReader(i))
                            NewTR.Cells.Add(NewTC)
                            NewTC = Nothing


                        Next
                        TblRic.Rows.Add(NewTR)

                    End While

                End If
            End If

        Catch ex As Exception
            ' On any error the table is emptied so no partial result remains, and UpdParam is
            ' refreshed along with the message.
            TblRic.Rows.Clear()
            lblMsg.Text = "Riscontrato errore nella ricerca del log"
            lblMsg.Visible = True
            UpdParam.Update()
        End Try

    End Function

    Protected Sub CmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdSave.Click
        ' arrCampi(6) gives seven slots, 0 to 6. Their order mirrors Curr(1) to Curr(7) in
        ' LoadImpostazioniUtenti, and the Boolean values become "True" or "False" when stored as
        ' strings.
        Dim arrCampi(6) As String
        Dim RetError As String = ""
        Try
            arrCampi(0) = cboUser.Text
            arrCampi(1) = ChkConfSend.Checked
            arrCampi(2) = ChkDistintaTestuale.Checked
            arrCampi(3) = ChkLimite.Checked
            arrCampi(4) = txtLimit.Text
            arrCampi(5) = ChkInsertMulti.Checked
            arrCampi(6) = ChkSearchAllUser.Checked

            ' When InserisciDirittiUtenti returns False, no message is set and RetError is not
            ' shown.
            If iWCl.ObjClsTDoc.InserisciDirittiUtenti(arrCampi, RetError) Then
                ' The request waits one second before the saved rights are reloaded into the
                ' panel.
                System.Threading.Thread.Sleep(1000)
                lblMsg.Text = "Salvataggio avvenuto correttamente"
                lblMsg.Visible = True
                LoadImpostazioniUtenti()
                UpdParam.Update()
            End If
        Catch ex As Exception
            lblMsg.Text = "Riscontrato errore nel salvataggio dei parametri"
            lblMsg.Visible = True
        End Try
    End Sub

    Private Sub CmdLog_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdLog.Click
        Try

            ' loadTab handles its own errors and shows a message. This Try only covers the call
            ' and the grid refresh, and it discards any exception silently.
            loadTab()


            ' UpdGrd is refreshed after the table has been rebuilt, so the new rows reach the
            ' browser.
            UpdGrd.Update()
        Catch ex As Exception

        End Try
    End Sub
End Class
