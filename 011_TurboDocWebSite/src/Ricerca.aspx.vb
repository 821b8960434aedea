Imports System.Web.HttpServerUtility
Imports System.Web
Imports System.Web.UI.Page
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.ScriptManager
Partial Class Ricerca
    Inherits System.Web.UI.Page
    Dim dt As New DataTable
    ''' <summary>
    ''' Document descriptors for the current selection, indexed from 0. Page_Load fills them from
    ''' LstDocumentiWeb by "K_" key, CaricaTab may replace them with the session's StrutRic, and the
    ''' click handler reads the StrutDoc of element 0.
    ''' </summary>
    Dim vDoc As Object()
    ''' <summary>
    ''' tmpCol, CollUserSoc and CollDirittiWeb are read again from iWCl.ObjClsTDoc on every request
    ''' in Page_Load. CaricaTab depends on the last two to fill CboUserWeb.
    ''' </summary>
    Dim tmpCol, CollSoc, CollStrutDoc, CollUserSoc, CollDirittiWeb As Collection
    ''' <summary>
    ''' SelDoc holds the pipe-separated document selection, with its outer pipes stripped. It is
    ''' used as the lookup key suffix, as the key of the collection passed to Ricerca and as a saved
    ''' search parameter.
    ''' </summary>
    Dim Soc, SelDoc As String
    Dim ds As DataSet = Nothing
    Const nDoc = 2
    ''' <summary>
    ''' A new instance is created for each request. It gives access to the session through
    ''' objSession and to the document layer through ObjClsTDoc.
    ''' </summary>
    Dim iWCl As New GenClass
    ''' <summary>
    ''' Joins the session's SocietaWeb and DocumentoSelezWeb with an underscore, so the values A and
    ''' B give "A_B".
    ''' </summary>
    Protected ReadOnly Property GetSoc() As Object
        Get
            GetSoc = iWCl.objSession.SocietaWeb & "_" & iWCl.objSession.DocumentoSelezWeb
        End Get
    End Property


    ''' <summary>
    ''' Runs on every request, postbacks included, because the controls built by CaricaTab must
    ''' exist again before CmdRicerca_Click and the list buttons can read them or raise their
    ''' events. Any exception ends the method silently inside the Try.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim b As Boolean = False
        Dim i As Integer, singoloVl() As String

        Try

            ' Starts with a single slot. The multi-selection branch below may resize it to two or
            ' three slots.
            ReDim vDoc(0)
            If Not iWCl.CheckSession() Then
                Response.Redirect("SessionEnded.htm")
                Response.End()
                Exit Sub
            End If

            Soc = iWCl.objSession.SocietaWeb
            SelDoc = iWCl.objSession.DocumentoWeb
            tmpCol = iWCl.ObjClsTDoc.LstDocumentiWeb
            CollUserSoc = iWCl.ObjClsTDoc.LstUserSoc
            CollDirittiWeb = iWCl.ObjClsTDoc.DirittiUtenti

            ' Redirect is called with False, so the response is not ended and the rest of
            ' Page_Load still runs.
            If tmpCol Is Nothing Then
                Response.Write(ShowMsgBox("Sessione Scaduta"))
                Response.Redirect("Dologout.aspx", False)
            End If
            ' Removes one leading pipe and one trailing pipe, so "|A|B|" becomes "A|B" before the
            ' split.
            If Microsoft.VisualBasic.Left(SelDoc, 1) = "|" Then SelDoc = Mid(SelDoc, 2)
            If Microsoft.VisualBasic.Right(SelDoc, 1) = "|" Then SelDoc = Mid(SelDoc, 1, Len(SelDoc) - 1)
            ' True when the selection names more than one document code.
            b = InStr(SelDoc, "|", CompareMethod.Text) > 0
            If b Then
                singoloVl = SelDoc.Split("|")
                ' A UBound above 2 means four or more codes. In that case the single slot takes
                ' the combined "K_Tutti" entry instead of the individual ones, so "A|B|C|D" gives
                ' UBound 3 and vDoc(0)=tmpCol("K_Tutti").
                If UBound(singoloVl) > 2 Then
                    vDoc(0) = tmpCol("K_Tutti")
                Else
                    ' Here there are two or three codes, and each one gets its own slot looked up
                    ' as "K_" plus the code. For example, "A|B" gives vDoc(0)=tmpCol("K_A") and
                    ' vDoc(1)=tmpCol("K_B").
                    If UBound(singoloVl) >= 2 Then
                        ReDim vDoc(2)
                    Else
                        ReDim vDoc(UBound(singoloVl))
                    End If
                    For i = 0 To UBound(vDoc)
                        vDoc(i) = tmpCol("K_" & singoloVl(i))
                    Next
                End If
                ' Clearing StrutRic stops CaricaTab from replacing this freshly built
                ' multi-document array with an earlier saved one.
                iWCl.objSession.StrutRic = Nothing
            Else
                vDoc(0) = tmpCol("K_" & SelDoc)
            End If
            ' Must run on each request so that dynamic rows, list buttons and their Click handlers
            ' are recreated.
            CaricaTab()

            ' Only on first load, the first free-search option is selected and CboRicFree is
            ' hidden with an inline style.
            If Not IsPostBack Then
                CboRicFree.SelectedIndex = 0
                CboRicFree.Attributes.Add("style", "display:none")
            End If


        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Copies the values typed in the three dynamic tables back into the TextRic of vDoc(0)'s field
    ''' descriptors, matching each row to a field by its label text. It then calls
    ''' ObjClsTDoc.Ricerca and, if that returns True, stores the search parameters and results in
    ''' session and starts the client-side Ricerca() script.
    ''' </summary>
    Protected Sub CmdRicerca_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdRicerca.Click
        Dim c As Collection = New Collection
        Dim ds1 As System.Data.DataTable = New DataTable
        Dim cel1, cel2 As New TableCell
        Dim i, k, y, t As Integer, ctrl1, ctrlRet As String : ctrlRet = ""
        Dim nomeReport As String, dtRet As DataTable
        Dim ColProt As Collection = New Collection, Ctrl As Object, prot As String = ""
        Dim datada, dataa, Numdata As String
        Dim valRicFree As String, nIdx As Integer
        datada = ""
        dataa = ""
        nomeReport = ""
        valRicFree = ""
        nIdx = 0

        ' Or evaluates both sides, so vDoc(0) is read even when the session check fails.
        If Not iWCl.CheckSession() Or vDoc(0) Is Nothing Then
            Response.Redirect("SessionEnded.htm")
            Response.End()
            Exit Sub
        End If

        ' y stays 0, so only the first document's fields receive the typed criteria.
        y = 0


        ' Ctrl is written back to vDoc(y).StrutDoc after all three tables have been read.
        Ctrl = vDoc(y).StrutDoc

        ' Each row built by CaricaTab has the label in cell 0 and the input control in cell 1.
        For t = 0 To Me.tblViewGen.Rows.Count - 1
            cel1 = Me.tblViewGen.Rows(t).Cells(0)
            cel2 = Me.tblViewGen.Rows(t).Cells(1)
            Dim txt As Object, lable As Label
            txt = cel2.Controls(0)
            lable = cel1.Controls(0)
            ' And evaluates both operands, so the row is skipped only when both controls are
            ' missing.
            If txt Is Nothing And lable Is Nothing Then GoTo exitif
            For i = 0 To UBound(Ctrl)
                ' Matching is by exact label text. A row matches only if the label CaricaTab
                ' displayed equals this field's LabelCampo.
                If Ctrl(i).LabelCampo = CType(lable, Label).Text Then
                    ' A date field accepts three forms. A range "d1:d2" has each side passed
                    ' through GetSQLDate and is rejoined with a colon. A leading > or < keeps that
                    ' first character before the converted rest. Anything else is treated as a
                    ' single date.
                    If Ctrl(i).IDtipoCampo = ClsTurboDocWeb.TipoCampoTDoc.Data Then
                        If txt.text.ToString <> "" Then
                            If InStr(txt.text, ":", CompareMethod.Text) > 0 Then
                                Ctrl(i).TextRic = GetSQLDate(Mid(txt.text, 1, InStr(txt.text, ":", CompareMethod.Text) - 1))
                                Ctrl(i).TextRic = Ctrl(i).TextRic & ":"
                                Ctrl(i).TextRic = Ctrl(i).TextRic & GetSQLDate(Mid(txt.text, InStr(txt.text, ":", CompareMethod.Text) + 1))
                                Exit For
                            Else
                                ' Only the first character is kept as the operator, and the
                                ' remaining text from the second character on goes to GetSQLDate.
                                If InStr(txt.text, ">", CompareMethod.Text) > 0 Or InStr(txt.text, "<", CompareMethod.Text) > 0 Then
                                    Ctrl(i).TextRic = Microsoft.VisualBasic.Left(txt.text, 1) & GetSQLDate(Mid(txt.text, 2))
                                Else
                                    Ctrl(i).TextRic = GetSQLDate(txt.text)
                                End If
                            End If
                        Else

                            ' An empty date input clears any earlier criterion for that field.
                            Ctrl(i).TextRic = ""
                        End If
                    Else
                        ' txt is a late-bound Object, so for combo rows this reads the
                        ' DropDownList's Text, which is its selected value. Every other type is
                        ' copied as typed.
                        Ctrl(i).TextRic = txt.text
                    End If
                    Exit For
                End If
            Next

exitif:
        Next

        ' Same mapping as above, for the key fields that CaricaTab puts in TblRic.
        For t = 0 To Me.TblRic.Rows.Count - 1
            cel1 = Me.TblRic.Rows(t).Cells(0)
            cel2 = Me.TblRic.Rows(t).Cells(1)
            Dim txt As Object, lable As Label
            txt = cel2.Controls(0)
            lable = cel1.Controls(0)
            If txt Is Nothing And lable Is Nothing Then GoTo exitif1

            For i = 0 To UBound(Ctrl)
                If Ctrl(i).LabelCampo = CType(lable, Label).Text Then
                    If Ctrl(i).IDtipoCampo = ClsTurboDocWeb.TipoCampoTDoc.Data Then

                        If txt.text.ToString <> "" Then
                            If InStr(txt.text, ":", CompareMethod.Text) > 0 Then
                                Ctrl(i).TextRic = GetSQLDate(Mid(txt.text, 1, InStr(txt.text, ":", CompareMethod.Text) - 1))
                                Ctrl(i).TextRic = Ctrl(i).TextRic & ":"
                                Ctrl(i).TextRic = Ctrl(i).TextRic & GetSQLDate(Mid(txt.text, InStr(txt.text, ":", CompareMethod.Text) + 1))
                                Exit For
                            Else
                                If InStr(txt.text, ">", CompareMethod.Text) > 0 Or InStr(txt.text, "<", CompareMethod.Text) > 0 Then
                                    Ctrl(i).TextRic = Microsoft.VisualBasic.Left(txt.text, 1) & GetSQLDate(Mid(txt.text, 2))
                                Else
                                    Ctrl(i).TextRic = GetSQLDate(txt.text)
                                End If
                            End If
                        Else

                            Ctrl(i).TextRic = ""
                        End If
                    Else
                        Ctrl(i).TextRic = txt.text
                    End If
                    Exit For
                End If
            Next
exitif1:
        Next

        ' Same mapping again, for the remaining fields that CaricaTab puts in TblDatiAgg.
        For t = 0 To Me.TblDatiAgg.Rows.Count - 1
            cel1 = Me.TblDatiAgg.Rows(t).Cells(0)
            cel2 = Me.TblDatiAgg.Rows(t).Cells(1)
            Dim txt As Object, lable As Label
            txt = cel2.Controls(0)
            lable = cel1.Controls(0)
            If txt Is Nothing And lable Is Nothing Then GoTo exitif2
            For i = 0 To UBound(Ctrl)
                If Ctrl(i).LabelCampo = CType(lable, Label).Text Then
                    If Ctrl(i).IDtipoCampo = ClsTurboDocWeb.TipoCampoTDoc.Data Then
                        If txt.text.ToString <> "" Then
                            If InStr(txt.text, ":", CompareMethod.Text) > 0 Then
                                Ctrl(i).TextRic = GetSQLDate(Mid(txt.text, 1, InStr(txt.text, ":", CompareMethod.Text) - 1))
                                Ctrl(i).TextRic = Ctrl(i).TextRic & ":"
                                Ctrl(i).TextRic = Ctrl(i).TextRic & GetSQLDate(Mid(txt.text, InStr(txt.text, ":", CompareMethod.Text) + 1))
                                Exit For
                            Else
                                If InStr(txt.text, ">", CompareMethod.Text) > 0 Or InStr(txt.text, "<", CompareMethod.Text) > 0 Then
                                    Ctrl(i).TextRic = Microsoft.VisualBasic.Left(txt.text, 1) & GetSQLDate(Mid(txt.text, 2))
                                Else
                                    Ctrl(i).TextRic = GetSQLDate(txt.text)
                                End If
                            End If
                        Else
                            Ctrl(i).TextRic = ""
                        End If
                    Else
                        Ctrl(i).TextRic = txt.text
                    End If
                    Exit For
                End If
            Next
exitif2:
        Next


        ' The updated structure goes into a new collection keyed "K_" plus SelDoc, and that
        ' collection is what Ricerca receives.
        vDoc(y).StrutDoc = Ctrl
        c.Add(vDoc(y).StrutDoc, "K_" & SelDoc)
        ' Saving the array lets CaricaTab copy it back into vDoc on later requests, so the inputs
        ' reappear with these criteria.
        iWCl.objSession.StrutRic = vDoc


        datada = Me.TxtDaData.Text
        dataa = Me.TxtAData.Text
        ' This is the text of the selected CboUserWeb entry, which CaricaTab fills with "Tutti"
        ' followed by the CollUserSoc names.
        Numdata = Me.CboUserWeb.SelectedItem.Text
        valRicFree = TxtRicFree.Text.Trim
        nIdx = CboRicFree.SelectedIndex
        ' Session state is updated only when Ricerca returns True. On False the page shows no
        ' result and the previous ParamRic is kept.
        If iWCl.ObjClsTDoc.Ricerca(c, CboStatoDoc.Text, SelDoc, Numdata, datada, dataa, ds, ctrlRet, "", valRicFree, nIdx) Then
            ' Seven values joined by "|#|" in a fixed order: state, selection, user, from, to,
            ' free text and free-search index. For example, "S|#|A|B|#|Tutti|#||#||#|x|#|0". Any
            ' reader must split on this separator in the same order.
            iWCl.objSession.ParamRic = CboStatoDoc.Text & "|#|" & SelDoc & "|#|" & Numdata & "|#|" & datada & "|#|" & dataa & "|#|" & valRicFree & "|#|" & nIdx
            iWCl.objSession.StrutColl = c
            iWCl.objSession.DataSetRicerca = ds
            ' Registered under the key "xxx", the same key ListClick uses for its own startup
            ' script.
            ScriptManager.RegisterStartupScript(Page, Me.GetType, "xxx", "Ricerca();", True)
        End If
    End Sub

    ''' <summary>
    ''' Builds one table row per field of vDoc(0).StrutDoc, with a label cell and an input cell.
    ''' Text-like types get a TextBox (plus a "..." button for list codes) and Combo gets a
    ''' DropDownList. Each row is placed in TblRic, tblViewGen or TblDatiAgg according to its
    ''' CampoDB. On first load it also fills CboUserWeb and preselects an entry according to the
    ''' user's rights.
    ''' </summary>
    Private Sub CaricaTab()
        Dim cmd() As Button, npc As Integer, TxtData() As TextBox, nCtrl As Integer, Text As String
        Dim b, b2 As Boolean, Pulsante As Button, cell As TableCell, Smc As Integer, nPage As Integer = 2
        Dim Pb As HiddenField = New HiddenField, obj, obj2 As Object, labz As Label, nC1, tCell As TableCell, x As String, i, i1, y, q As Integer, rig As TableRow
        Dim ctrlValore As String = ""
        Dim arrayCtrls() As String
        Dim tmpTutti As Object
        Dim objUtenteDoc As Object
        Try
            nCtrl = 0
            Pb.ID = "PB"
            Pb.Value = "1"
            ' When a saved structure exists, vDoc is resized to its bounds and takes its elements,
            ' so the inputs below show the TextRic values stored by CmdRicerca_Click.
            If iWCl.objSession.StrutRic IsNot Nothing Then ' se esiste  per riporto da documento correlato 
                tmpTutti = iWCl.objSession.StrutRic
                ReDim vDoc(UBound(tmpTutti))
                For i = 0 To UBound(tmpTutti)
                    vDoc(i) = tmpTutti(i)
                Next i
            End If
            ' A hidden field "PB" with value "1" is added to UpdateRicerca's content template on
            ' each build.
            UpdateRicerca.ContentTemplateContainer.Controls.Add(Pb)
            ' With more than one document, each label shows the distinct labels of that field
            ' across all documents.
            b = UBound(vDoc) > 0
            y = 0
            ' y is set to 0 and never changed, so the y = 0 test below holds for every field.
            ' Fields come only from the first document.
            For i = 0 To UBound(vDoc(y).StrutDoc)
                ' Fields with an empty label get no row, and a field labelled NOTEDOC in any
                ' letter case is skipped as well.
                If vDoc(y).StrutDoc(i).LabelCampo <> "" Then
                    If y = 0 Then
                        If UCase(vDoc(y).StrutDoc(i).LabelCampo) = "NOTEDOC" Then GoTo exitif
                        Select Case vDoc(y).StrutDoc(i).IDtipoCampo
                            Case ClsTurboDocWeb.TipoCampoTDoc.Testo, ClsTurboDocWeb.TipoCampoTDoc.Data, ClsTurboDocWeb.TipoCampoTDoc.Numerico, ClsTurboDocWeb.TipoCampoTDoc.IntervalloNumeri, ClsTurboDocWeb.TipoCampoTDoc.IntervalloDate, ClsTurboDocWeb.TipoCampoTDoc.IntervalloCaratteri, ClsTurboDocWeb.TipoCampoTDoc.CodiceLista, ClsTurboDocWeb.TipoCampoTDoc.Null
                                ReDim Preserve TxtData(nCtrl)
                                Dim Rtb As TableRow = New TableRow
                                Dim ctb As TableCell = New TableCell
                                Dim ctb2 As New TableCell
                                Dim ctl As New Label
                                x = ""
                                TxtData(nCtrl) = New TextBox
                                ' nCtrl counts only the text boxes, starting at 0, so a field of
                                ' type 3 that gets the third text box has the ID "TXT_3_2".
                                ' ListClick rebuilds these IDs with a type from -1 to 9 and a
                                ' counter starting at 1.
                                TxtData(nCtrl).ID = "TXT_" & vDoc(y).StrutDoc(i).IDtipoCampo & "_" & nCtrl

                                ' Saved criteria have single quotes stripped for display. A date
                                ' range is rebuilt side by side through GetSQLDate, a > or <
                                ' criterion is shown as stored, and a single date is passed
                                ' through GetSQLDate once more.
                                If vDoc(y).StrutDoc(i).textric <> "" Then
                                    If vDoc(y).StrutDoc(i).IDtipoCampo = ClsTurboDocWeb.TipoCampoTDoc.Data Then
                                        If InStr(vDoc(y).StrutDoc(i).textric, ":", CompareMethod.Text) > 0 Then
                                            x = replace(vDoc(y).StrutDoc(i).textric, "'", "")
                                            TxtData(nCtrl).Text = GetSQLDate(Mid(x, 1, InStr(x, ":", CompareMethod.Text) - 1))
                                            TxtData(nCtrl).Text = TxtData(nCtrl).Text & ":"
                                            TxtData(nCtrl).Text = TxtData(nCtrl).Text & GetSQLDate(Mid(x, InStr(x, ":", CompareMethod.Text) + 1))
                                        Else
                                            If InStr(vDoc(y).StrutDoc(i).textric, ">", CompareMethod.Text) > 0 Or InStr(vDoc(y).StrutDoc(i).textric, "<", CompareMethod.Text) > 0 Then
                                                x = replace(vDoc(y).StrutDoc(i).textric, "'", "")
                                                TxtData(nCtrl).Text = x
                                            Else
                                                TxtData(nCtrl).Text = replace(GetSQLDate(vDoc(y).StrutDoc(i).textric), "'", "")
                                            End If
                                        End If
                                    Else

                                        TxtData(nCtrl).Text = vDoc(y).StrutDoc(i).textric
                                    End If
                                Else
                                    TxtData(nCtrl).Text = ""
                                End If
                                ' The tooltip is Value plus "_" plus Parent, or Value plus "_"
                                ' plus CampoDB when there is no Parent, so Value "12" with Parent
                                ' "campokey3" gives "12_campokey3". ListClick splits it at the
                                ' first underscore. The left part is the list reference and the
                                ' right part links related fields.
                                If vDoc(y).StrutDoc(i).Parent <> "" Then
                                    TxtData(nCtrl).ToolTip = vDoc(y).StrutDoc(i).Value & "_" & vDoc(y).StrutDoc(i).Parent
                                Else

                                    If vDoc(y).StrutDoc(i).Value <> "" Then
                                        TxtData(nCtrl).ToolTip = vDoc(y).StrutDoc(i).Value & "_" & vDoc(y).StrutDoc(i).CampoDB
                                    End If
                                End If

                                TxtData(nCtrl).Attributes("AutoCompleteType") = "Disabled"
                                TxtData(nCtrl).Attributes("autocomplete") = "off"
                                ' The blur handler calls the client-side Validate with the form
                                ' name and this field's label.
                                TxtData(nCtrl).Attributes("onblur") = "javascript:return Validate(this,this.form.name,'" & vDoc(y).StrutDoc(i).LabelCampo & "')"
                                TxtData(nCtrl).Attributes("onkeydown") = "javascript:return showKeyCode(event)"
                                ' The label ID is CampoDB, and the routing below into one of the
                                ' three tables tests that ID.
                                ctl.ID = vDoc(y).StrutDoc(i).CampoDB
                                ' Collects the distinct labels of field i across documents,
                                ' separated by "/", then drops the outer slashes. Labels "Data",
                                ' "Data", "Date" give "/Data/", then "/Data/Date/", then
                                ' "Data/Date". This assumes every document has a field at index i.
                                If b Then
                                    For Smc = 0 To UBound(vDoc)
                                        If Smc = 0 Then
                                            ctl.Text = "/" & vDoc(Smc).StrutDoc(i).LabelCampo & "/"
                                        Else
                                            If InStr("/" & ctl.Text & "/", "/" & vDoc(Smc).StrutDoc(i).LabelCampo & "/", CompareMethod.Text) = 0 Then
                                                ctl.Text = ctl.Text & vDoc(Smc).StrutDoc(i).LabelCampo & "/"
                                            End If
                                        End If
                                    Next Smc
                                    If Microsoft.VisualBasic.Left(ctl.Text, 1) = "/" Then ctl.Text = Mid(ctl.Text, 2)
                                    If Microsoft.VisualBasic.Right(ctl.Text, 1) = "/" Then ctl.Text = Microsoft.VisualBasic.Left(ctl.Text, Len(ctl.Text) - 1)

                                Else
                                    ctl.Text = vDoc(y).StrutDoc(i).LabelCampo
                                End If
                                ctb.Controls.Add(ctl)
                                Rtb.Cells.Add(ctb)

                                ' A list-code field gets a "..." button whose ID is "btn" plus the
                                ' text box ID and whose ToolTip is idLista. ListClick relies on
                                ' both: it strips "btn" to find the text box and converts the
                                ' tooltip with CInt.
                                If vDoc(y).StrutDoc(i).idTipoCampo = ClsTurboDocWeb.TipoCampoTDoc.CodiceLista Then
                                    Dim ctb3 As New TableCell 'cella per inserire il bottone
                                    ReDim Preserve cmd(npc)
                                    cmd(npc) = New Button
                                    cmd(npc).ID = "btn" & TxtData(nCtrl).ID
                                    cmd(npc).Text = "..."
                                    cmd(npc).ToolTip = vDoc(y).StrutDoc(i).idLista
                                    TxtData(nCtrl).Attributes("onkeydown") = "javascript:return showKeyCode(event)"
                                    ctb2.Controls.Add(TxtData(nCtrl))
                                    ' The handler is attached each time the button is recreated,
                                    ' which is what lets its Click event fire on the postback.
                                    AddHandler cmd(npc).Click, AddressOf ListClick
                                    ctb2.Controls.Add(cmd(npc))
                                    npc += 1
                                Else
                                    ctb2.Controls.Add(TxtData(nCtrl))
                                End If
                                Rtb.Cells.Add(ctb2)
                                ' CampoDB containing KEY in any case goes to TblRic; NUMPROT,
                                ' DATADOC, NUMDOC or DATAPROT go to tblViewGen; anything else goes
                                ' to TblDatiAgg. ListClick searches only TblRic.
                                If InStr(UCase(ctl.ID), "KEY") > 0 Then
                                    TblRic.Controls.Add(Rtb)
                                Else
                                    If InStr(UCase(ctl.ID), "NUMPROT") > 0 Or InStr(UCase(ctl.ID), "DATADOC") > 0 Or InStr(UCase(ctl.ID), "NUMDOC") > 0 Or InStr(UCase(ctl.ID), "DATAPROT") > 0 Then
                                        tblViewGen.Controls.Add(Rtb)
                                    Else
                                        Me.TblDatiAgg.Controls.Add(Rtb)
                                    End If
                                End If
                                nCtrl += 1
                            ' The combo items come from Value split on ";", with empty pieces
                            ' dropped, so "A;B;" gives A and B. The item equal to the saved
                            ' textric is selected.
                            Case ClsTurboDocWeb.TipoCampoTDoc.Combo
                                Dim cCombo As New System.Web.UI.WebControls.DropDownList, x1() As String
                                Dim rtb1 As New TableRow, cell1 As New TableCell, cell2 As TableCell, lb As TableCell, lbl As New Label
                                x1 = Split(vDoc(y).StrutDoc(i).Value, ";")
                                lbl.ID = vDoc(y).StrutDoc(i).CampoDB
                                If b Then
                                    For Smc = 0 To UBound(vDoc)
                                        If Smc = 0 Then
                                            lbl.Text = "/" & vDoc(Smc).StrutDoc(i).LabelCampo & "/"
                                        Else
                                            If InStr("/" & lbl.Text & "/", "/" & vDoc(Smc).StrutDoc(i).LabelCampo & "/", CompareMethod.Text) = 0 Then
                                                lbl.Text = lbl.Text & vDoc(Smc).StrutDoc(i).LabelCampo & "/"
                                            End If
                                        End If
                                    Next Smc
                                    If Microsoft.VisualBasic.Left(lbl.Text, 1) = "/" Then lbl.Text = Mid(lbl.Text, 2)
                                    If Microsoft.VisualBasic.Right(lbl.Text, 1) = "/" Then lbl.Text = Microsoft.VisualBasic.Left(lbl.Text, Len(lbl.Text) - 1)

                                Else
                                    lbl.Text = vDoc(y).StrutDoc(i).LabelCampo
                                End If

                                cell2 = New TableCell
                                cell2.Controls.Add(lbl)
                                rtb1.Cells.Add(cell2)
                                cCombo = New DropDownList
                                ' The ID uses the field index i, not nCtrl, so combos do not shift
                                ' the text box numbering.
                                cCombo.ID = "Cbo_" & i
                                For q = 0 To UBound(x1)
                                    If x1(q) <> "" Then cCombo.Items.Add(x1(q))
                                Next q
                                If vDoc(y).StrutDoc(i).textric <> "" Then
                                    For q = 0 To cCombo.Items.Count - 1
                                        Dim selval As String = cCombo.Items(q).Value
                                        If selval = vDoc(y).StrutDoc(i).textric Then
                                            cCombo.Items(q).Selected = True
                                        End If
                                    Next q
                                End If

                                lb = New TableCell
                                lb.Controls.Add(cCombo)

                                rtb1.Cells.Add(lb)
                                ' Unlike the text rows, these tests are case-sensitive and use
                                ' different strings.
                                If InStr(lbl.ID, "key") > 0 Then
                                    TblRic.Controls.Add(rtb1)
                                Else
                                    If InStr(lbl.ID, "N°Protocollo") > 0 Or InStr(lbl.ID, "N°Documento") > 0 Or InStr(lbl.ID, "Data Protocollo") > 0 Or InStr(lbl.ID, "Data Documento") > 0 Then
                                        tblViewGen.Controls.Add(rtb1)
                                    Else
                                        TblDatiAgg.Controls.Add(rtb1)
                                    End If
                                End If
                        End Select
                    End If
exitif:
                End If
            Next i

            ' Filled only on first load. Index 0 is "Tutti", and the user names follow from index
            ' 1.
            If Not IsPostBack Then
                CboUserWeb.Items.Add("Tutti")
                For Each objUtenteDoc In CollUserSoc
                    CboUserWeb.Items.Add(objUtenteDoc)
                Next
                Dim admin As Boolean = False
                Dim tmprs As Object, i2 As Integer

                ' The user's rights entry is looked up by "K_" plus the user name. Element 7,
                ' converted by C2Bool, decides whether "Tutti" is preselected.
                tmprs = CollDirittiWeb("K_" & iWCl.objSession.UserWebName)
                If ModUtility.C2Bool(tmprs(7)) <> 0 Then
                    admin = True
                End If
                ' i is advanced before the comparison because "Tutti" takes index 0, so the first
                ' name in CollUserSoc is item 1.
                If Not admin Then
                    i = 0
                    For Each objUtenteDoc In CollUserSoc
                        i = i + 1
                        If UCase(objUtenteDoc) = UCase(iWCl.objSession.UserWebName) Then
                            CboUserWeb.Items(i).Selected = True
                        End If
                    Next
                Else
                    CboUserWeb.Items(0).Selected = True
                End If
                ' Whether the user can change the selection depends on isAdmin, which is a
                ' separate check from the rights flag above.
                CboUserWeb.Enabled = iWCl.ObjClsTDoc.isAdmin(iWCl.objSession.UserWebName)
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Handles a "..." list button. It builds a Ret string of "listref||clientID;" entries for the
    ''' clicked text box and for the TblRic text boxes linked to it, registers a GetCordinates call
    ''' for the clicked box, and then opens List.aspx in the popup frame with nLista and Ret. Any
    ''' exception ends the method before the popup is shown.
    ''' </summary>
    Public Sub ListClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim j, t, nLista As Integer, ret, nomeCtrl, rifControlli, tooltip As String, txt, ctrl As Object, ctrlValore() As String : ctrl = Nothing : txt = Nothing : tooltip = "" : rifControlli = "" : nLista = 0 : ret = ""
        Dim q As Integer
        Try
            ctrlValore = sender.id.split("_")
            ' Removing "btn" gives back the text box ID, so "btnTXT_8_2" becomes "TXT_8_2".
            nomeCtrl = Replace(sender.id, "btn", "")
            txt = TblRic.FindControl(nomeCtrl)
            tooltip = txt.tooltip
            ' The link key is the tooltip after its first underscore with "campokey" removed, so
            ' "12_campokey3" gives "3".
            rifControlli = Replace(Mid(tooltip, InStr(tooltip, "_", CompareMethod.Text) + 1), "campokey", "")
            ' The active tab picks the client ID prefix the text box has inside the tab container.
            ' Any other tab index adds nothing.
            Select Case Tabs.ActiveTabIndex
                Case 0
                    ' A tooltip "12_campokey3" on tab 1 gives "12||Tabs_TabChiavi_TXT_8_2;".
                    ret = ret & Microsoft.VisualBasic.Left(tooltip, InStr(tooltip, "_", CompareMethod.Text) - 1) & "||Tabs_TabGrd_" & Replace(sender.id, "btn", "") & ";"
                Case 1
                    ret = ret & Microsoft.VisualBasic.Left(tooltip, InStr(tooltip, "_", CompareMethod.Text) - 1) & "||Tabs_TabChiavi_" & Replace(sender.id, "btn", "") & ";"
                Case 2
                    ret = ret & Microsoft.VisualBasic.Left(tooltip, InStr(tooltip, "_", CompareMethod.Text) - 1) & "||Tabs_TabDati_" & Replace(sender.id, "btn", "") & ";"
            End Select
            ' Tries every ID "TXT_j_q" with j from -1 to 9 and q from 1 up to the combined row
            ' count of TblRic and tblViewGen, searching only TblRic.
            For q = 1 To Me.TblRic.Rows.Count + Me.tblViewGen.Rows.Count
                For j = -1 To 9
                    ctrl = TblRic.FindControl("TXT_" & j & "_" & q)
                    If Not ctrl Is Nothing Then
                        tooltip = CStr(ctrl.ToolTip)
                        ' For the candidate, "° Chiave" is removed instead of "campokey" before
                        ' its link key is compared with rifControlli.
                        tooltip = Replace(Mid(tooltip, InStr(tooltip, "_", CompareMethod.Text) + 1), "° Chiave", "")
                        If tooltip = rifControlli Then
                            ' Only candidates whose tooltip has a non-empty list reference before
                            ' the underscore are appended, in the same "ref||clientID;" form.
                            If Left(ctrl.ToolTip, InStr(ctrl.ToolTip, "_", CompareMethod.Text) - 1) <> "" Then
                                Select Case Tabs.ActiveTabIndex
                                    Case 0
                                        ret = ret & Left(ctrl.ToolTip, InStr(ctrl.ToolTip, "_", CompareMethod.Text) - 1) & "||Tabs_TabGrd_" & ctrl.id & ";"
                                    Case 1
                                        ret = ret & Left(ctrl.ToolTip, InStr(ctrl.ToolTip, "_", CompareMethod.Text) - 1) & "||Tabs_TabChiavi_" & ctrl.id & ";"
                                    Case 2
                                        ret = ret & Left(ctrl.ToolTip, InStr(ctrl.ToolTip, "_", CompareMethod.Text) - 1) & "||Tabs_TabDati_" & ctrl.id & ";"
                                End Select
                            End If
                        End If
                    End If
                Next
            Next
            ' Reuses the startup script key "xxx", so GetCordinates is passed the clicked text
            ' box's client ID for the active tab.
            Select Case Tabs.ActiveTabIndex
                Case 0
                    ScriptManager.RegisterStartupScript(Page, Me.GetType, "xxx", " GetCordinates(" & Chr(34) & "Tabs_TabGrd_" & (Replace(sender.id, "btn", "")) & Chr(34) & ");", True)
                Case 1
                    ScriptManager.RegisterStartupScript(Page, Me.GetType, "xxx", " GetCordinates(" & Chr(34) & "Tabs_TabChiavi_" & (Replace(sender.id, "btn", "")) & Chr(34) & ");", True)
                Case 2
                    ScriptManager.RegisterStartupScript(Page, Me.GetType, "xxx", " GetCordinates(" & Chr(34) & "Tabs_TabDati_" & (Replace(sender.id, "btn", "")) & Chr(34) & ");", True)
            End Select

            ' The button tooltip holds idLista. A value that is not numeric throws here, and the
            ' Catch below then stops the popup from opening.
            nLista = CInt(sender.tooltip)
            ' Ret is appended to the query string as built, with its "||" and ";" separators.
            FrmList.Attributes("Src") = "List.aspx" & "?nLista=" & nLista & "&Ret=" & ret
            ' The panel holding the frame is refreshed so the new Src reaches the browser before
            ' the popup is shown.
            UpdatePanelList.Update()
            PopUpList.Show()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Resets the frame to List.aspx without parameters each time the popup loads. A ListClick in
    ''' the same postback runs after Load, so the Src it sets replaces this one.
    ''' </summary>
    Private Sub PopUpList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles PopUpList.Load
        FrmList.Attributes("Src") = "List.aspx"
    End Sub
    Protected Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click
        PopUpList.Hide()
    End Sub

    ''' <summary>
    ''' Checking the box forces CboStatoDoc to "Documento Web" and disables it. Unchecking enables
    ''' it again but leaves the last text.
    ''' </summary>
    Private Sub ChkOnlyWebDoc_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkOnlyWebDoc.CheckedChanged
        CboStatoDoc.Enabled = Not ChkOnlyWebDoc.Checked
        If ChkOnlyWebDoc.Checked Then
            CboStatoDoc.Text = "Documento Web"
        End If
    End Sub
    ''' <summary>
    ''' The typed text is normalised through FormattaData with Date.MinValue, and focus moves on to
    ''' the checkbox.
    ''' </summary>
    Private Sub TxtAData_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtAData.TextChanged
        TxtAData.Text = FormattaData(TxtAData.Text, Date.MinValue)
        ChkOnlyWebDoc.Focus()
    End Sub
    ''' <summary>
    ''' The same normalisation as the end date, after which focus moves to the end date box.
    ''' </summary>
    Private Sub TxtDaData_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDaData.TextChanged
        TxtDaData.Text = FormattaData(TxtDaData.Text, Date.MinValue)
        TxtAData.Focus()
    End Sub
End Class
