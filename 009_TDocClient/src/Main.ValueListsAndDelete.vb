' Provides the pop-up value list used to fill document fields, the handlers that delete local
' document records, transferred files and the history archive, and a few form utilities.
' ShowListFiled loads a list XML into oDataSetList and places BoxList under the current grid cell
' or the matching text box. ImpostaValueList then copies the double-clicked row into the edited
' field and its child fields, in both GrdFiles and the "txt" text boxes. Both methods, and
' Main_Resize, read oListFld for the field being edited and for whether the list was opened from
' the grid. The delete handlers remove rows from oTblDocument and rewrite the client XML after
' each removal. They move each row's file from DocSendTo to DocEliminati, then rebind the grid and
' reload or clear the PDF viewer.
Imports C1.Win.C1TrueDBGrid
Imports System.IO
Imports System.Security.Permissions
Imports System.Xml
Imports TDocClient.ModTurboDoc.StatoDocumento
Imports TDocClient.ModTurboDoc.StatoDocFirma
Imports TDocClient.ModTurboDoc.TipoDocDiritti
Imports System.ServiceModel
Imports System.ComponentModel
Imports PDFView
Imports System.Data.SqlClient
Imports System.Net.NetworkInformation
Imports O2S.Components.PDF4NET

Partial Public Class Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the list for one field as a pop-up and positions it. It leaves the screen untouched
    ''' when the field has no list file at sPathRoot plus ListName plus ".xml".
    ''' </summary>
    Private Sub ShowListFiled(ByVal oFldDoc As ModConfig.StrField, ByVal bCallFromGrid As Boolean)
        Dim I As Integer
        Dim iParentWidth As Integer = 0
        Dim oTxt As TextBox = Nothing
        Dim oCol As C1.Win.C1TrueDBGrid.C1DisplayColumn

        If Not ModUtility.FileExists(ModConfig.sPathRoot & oFldDoc.ListName & ".xml") Then Exit Sub

        ' The previous list DataSet is dropped so each call starts from the current contents of
        ' the XML file.
        If Not oDataSetList Is Nothing Then
            oDataSetList = Nothing
        End If

        oDataSetList = New DataSet
        oDataSetList.ReadXml(ModConfig.sPathRoot & oFldDoc.ListName & ".xml")
        LoadListToGrid(oDataSetList)
        If oDataSetList Is Nothing Then Exit Sub

        If bCallFromGrid Then
            If Not GrdFiles.Controls.Contains(BoxList) Then
                GrdFiles.Controls.Add(BoxList)
            End If
            ' Opens below the current row unless that would run past the grid's bottom edge, in
            ' which case it opens above. Example: height 100, RowTop 300, RowHeight 20 gives
            ' 100+300+20+5 = 425, which exceeds a grid height of 400, so Top becomes 300 -
            ' GrdList.Height - 20 - 5.
            If BoxList.Height + GrdFiles.RowTop(GrdFiles.Row) + GrdFiles.RowHeight + 5 > GrdFiles.Height Then
                BoxList.Top = GrdFiles.RowTop(GrdFiles.Row) - GrdList.Height - GrdFiles.RowHeight - 5
            Else
                BoxList.Top = GrdFiles.RowTop(GrdFiles.Row) + GrdFiles.RowHeight + 5
            End If
            ' Sums the widths of the display columns before the edited one. With FldIndex 2 and
            ' widths 80 and 120, the loop adds 80 and 120 and exits on the third column, giving
            ' 200. The horizontal scroll offset is then subtracted so the box follows the visible
            ' column.
            I = 0
            For Each oCol In GrdFiles.Splits(0).DisplayColumns
                If I = oFldDoc.FldIndex Then Exit For
                I = I + 1
                iParentWidth = iParentWidth + oCol.Width
            Next
            BoxList.Left = iParentWidth - GrdFiles.Splits(0).HorizontalOffset
        Else
            If Not BoxDocument.Controls.Contains(BoxList) Then
                BoxDocument.Controls.Add(BoxList)
            End If
            ' The form's text boxes are named "txt" followed by the field index, and the list is
            ' placed 5 pixels under the box and aligned with its left edge.
            If BoxDocument.Controls.ContainsKey("txt" & oFldDoc.FldIndex) Then
                oTxt = BoxDocument.Controls("txt" & oFldDoc.FldIndex)
            End If
            BoxList.Top = oTxt.Top + oTxt.Height + 5
            BoxList.Left = oTxt.Left
        End If
        ' Clears both column filters and turns filtering on, so the list opens unfiltered with the
        ' cursor on the first row, second column.
        GrdList.Col = 1
        GrdList.Row = 0
        GrdList.Columns(0).FilterText = ""
        GrdList.Columns(1).FilterText = ""
        GrdList.FilterActive = True
        If Not BoxList.Visible Then BoxList.Visible = True
        BoxList.BringToFront()
        GrdList.Focus()
    End Sub

    ''' <summary>
    ''' Runs on double-click in the list and writes the chosen values back to the edited field
    ''' (oListFld.oFldList) and to its child fields.
    ''' </summary>
    Private Sub ImpostaValueList() Handles GrdList.DoubleClick
        Dim oFld As ModConfig.StrField
        Dim I As Short
        Dim sListFldChild() As String
        Dim strFld As String
        Dim oFldModif As ModConfig.StrField
        Dim oTxt As TextBox = Nothing
        Dim oTMaster As TextBox = Nothing
        Dim oFldMaster As ModConfig.StrField
        Try
            oFldModif = oListFld.oFldList

            ' No row matches the filter: the edited field gets "??????" and each child field
            ' receives the filter text typed in its list column.
            If GrdList.RowCount = 0 Then
                GrdFiles.Item(GrdFiles.Row, oFldModif.FldIndex) = "??????"
                If BoxDocument.Controls.ContainsKey("txt" & oFldModif.FldIndex) Then
                    oTxt = BoxDocument.Controls("txt" & oFldModif.FldIndex)
                    oTxt.Text = "??????"
                End If

                ' FldChild is a pipe-separated list of keys into CollFieldDocument. The n-th child
                ' maps to list column n, because column 0 is the edited field's own value; "A|B"
                ' fills A from column 1 and B from column 2.
                sListFldChild = Split(oFldModif.FldChild, "|", , CompareMethod.Text)
                I = 1
                For Each strFld In sListFldChild
                    oFld = CollFieldDocument.Item(strFld)
                    GrdFiles.Item(GrdFiles.Row, oFld.FldIndex) = GrdList.Columns(I).FilterText

                    If BoxDocument.Controls.ContainsKey("txt" & oFld.FldIndex) Then
                        oTxt = BoxDocument.Controls("txt" & oFld.FldIndex)
                        oTxt.Text = GrdList.Columns(I).FilterText
                    End If
                    I = I + 1
                Next
            Else
                ' A row is selected: column 0 goes to the edited field and columns 1 onward go to
                ' the children in FldChild order, updating both the grid cell and any matching
                ' text box.
                I = 0
                GrdFiles.Item(GrdFiles.Row, oFldModif.FldIndex) = GrdList.Item(GrdList.Row, I).ToString
                If BoxDocument.Controls.ContainsKey("txt" & oFldModif.FldIndex) Then
                    oTxt = BoxDocument.Controls("txt" & oFldModif.FldIndex)
                    oTxt.Text = GrdList.Item(GrdList.Row, I).ToString
                End If

                sListFldChild = Split(oFldModif.FldChild, "|", , CompareMethod.Text)
                I = 1
                For Each strFld In sListFldChild
                    oFld = CollFieldDocument.Item(strFld)
                    GrdFiles.Item(GrdFiles.Row, oFld.FldIndex) = GrdList.Item(GrdList.Row, I).ToString

                    If BoxDocument.Controls.ContainsKey("txt" & oFld.FldIndex) Then
                        oTMaster = BoxDocument.Controls("txt" & oFld.FldIndex)
                        oTMaster.Text = GrdList.Item(GrdList.Row, I).ToString
                    End If

                    I = I + 1
                Next
            End If
            ' Focus returns to where the list was opened from, the grid or the field's text box.
            If oListFld.bCallFromGrid Then
                GrdFiles.Focus()
            Else
                oTxt.Focus()
            End If
        Catch ex As Exception
            MsgBox("Errore imprevisto in fase di impostazione valori: " & ex.Message)
        Finally
            ' The popup is hidden on every path, including after an error.
            BoxList.Visible = False
        End Try
    End Sub


    Private Sub WebBr_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBr.DocumentCompleted
    End Sub

    ''' <summary>
    ''' Positions of the open list depend on grid row and column geometry, so a resize reruns
    ''' ShowListFiled to reposition it; errors during this are ignored.
    ''' </summary>
    Private Sub Main_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        Try
            If BoxList.Visible Then
                ShowListFiled(oListFld.oFldList, oListFld.bCallFromGrid)
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Records the grid as the last focused control for code that reads oLastControlFocus.
    ''' </summary>
    Private Sub GrdFiles_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles GrdFiles.LostFocus
        oLastControlFocus = GrdFiles
    End Sub

    ''' <summary>
    ''' Deletes the selected rows whose Stato is '2' after a confirmation that defaults to No, and
    ''' moves their files out of DocSendTo.
    ''' </summary>
    Private Sub EliminaTrasf_Click(sender As Object, e As System.EventArgs) Handles Elimina_Trasf.Click
        If MsgBox("Attenzione: Verranno eliminati tutti i records già trasmessi. Sicuri di voler procedere?", MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
            Dim drEntryDoc As DataRow
            Dim oRowDirInput() As DataRow
            Dim sFile As String = ""
            Dim bContinue As Boolean
            Try
                oRowDirInput = oTblDocument.Select("Sel = True and Stato = '2'")
                For Each drEntryDoc In oRowDirInput
                    ' Column 4 holds the document file name used to find its copy in the company's
                    ' DocSendTo folder.
                    sFile = drEntryDoc.Item(4).ToString
                    ModDBXML.RemoveFromGrdXMLByTable(oTblDocument, drEntryDoc)


                    ' The XML is rewritten after each removed row, so an error partway through
                    ' leaves the file matching the rows already removed.
                    oTblDocument.WriteXml(ModConfig.sPathRoot & ModConfig.XMLCLIENTDB)


                    ' The file is moved by copy with overwrite followed by delete, creating
                    ' DocEliminati on first use; a missing folder or file just skips the move.
                    If ModUtility.DirExist(ModConfig.sPathRoot & ModConfig.ConfigExe.Societa & "\DocSendTo\") Then
                        If ModUtility.FileExists(ModConfig.sPathRoot & ModConfig.ConfigExe.Societa & "\DocSendTo\" & sFile) Then
                            If Not ModUtility.DirExist(ModConfig.sPathRoot & ModConfig.ConfigExe.Societa & "\DocEliminati\") Then
                                ModUtility.MakeDirectory(ModConfig.sPathRoot & ModConfig.ConfigExe.Societa & "\DocEliminati\")
                            End If
                            If ModUtility.FileExists(ModConfig.sPathRoot & ModConfig.ConfigExe.Societa & "\DocSendTo\" & sFile) Then
                                File.Copy(ModConfig.sPathRoot & ModConfig.ConfigExe.Societa & "\DocSendTo\" & sFile, ModConfig.sPathRoot & ModConfig.ConfigExe.Societa & "\DocEliminati\" & sFile, True)
                                File.Delete(ModConfig.sPathRoot & ModConfig.ConfigExe.Societa & "\DocSendTo\" & sFile)
                            End If
                        End If
                    End If
                Next
            Catch ex As Exception
                MsgBox("Errore in fase di eliminazione trasferiti: " + ex.Message)
            Finally
                ' Runs even after an error. An empty table deletes the client XML file and clears
                ' the form through cmdPulisci, and the grid then reloads the document of the
                ' current row if column 4 has a file name.
                If oTblDocument.Rows.Count = 0 Then
                    ModUtility.DeleteFile(ModConfig.sPathRoot & ModConfig.XMLCLIENTDB)
                    cmdPulisci.PerformClick()
                    cmdElimina.Enabled = False
                    bContinue = False
                End If
                GrdFiles.Rebind(True)
                GrdFiles.SelectedRows.Clear()
                If Not ModUtility.C2Str(GrdFiles.Columns(4).Text) = "" Then
                    LoadDocument(0)
                Else
                    PdfViewer.FileName = ""
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Deletes the history XML in the company's Trasferiti_Generale folder after confirmation,
    ''' reporting when it does not exist.
    ''' </summary>
    Private Sub Elimina_Storico_Click(sender As Object, e As System.EventArgs) Handles Elimina_Storico.Click

        If MsgBox("Attenzione: Tutte le operazioni storicizzate, verranno eliminate. Sicuri di voler procedere?", MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then

            Try

                If Not ModUtility.FileExists(ModConfig.sPathRoot & ModConfig.ConfigExe.Societa & "\Trasferiti_Generale\" & ModConfig.XMLDBSTORICO) Then
                    MsgBox("Archivio storico non presente")
                    Exit Sub
                End If

                ' DeleteFile reports failure through its return value, which is turned into an
                ' exception so the user sees the error message.
                If ModUtility.DeleteFile(ModConfig.sPathRoot & ModConfig.ConfigExe.Societa & "\Trasferiti_Generale\" & ModConfig.XMLDBSTORICO) Then

                    ' The form is cleared only when the filter combo is at index 4, so other views
                    ' are left as they are.
                    If cbFiltri.SelectedIndex = 4 Then
                        PulisciForm()
                        cmdElimina.Enabled = False
                    End If
                Else
                    Throw New System.Exception("Errore in condizione di delete")
                End If

            Catch ex As Exception
                MsgBox("Errore in fase di eliminazione archivio storico: " + ex.Message)
            Finally

            End Try


        End If
    End Sub

    ''' <summary>
    ''' Deletes the client XML and then the history XML, each only if present. A failed delete
    ''' throws, so the history file is left in place when the client file cannot be removed.
    ''' </summary>
    Private Sub Elimina_all_Click(sender As Object, e As System.EventArgs) Handles Elimina_all.Click
        If MsgBox("Attenzione: Tutti salvati localmente e non ancora trasmesse, e tutti i dati di storico verranno eliminati. Sicuri di voler procedere?", MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
            Try
                If ModUtility.FileExists(ModConfig.sPathRoot & ModConfig.XMLCLIENTDB) Then
                    ' Settings are reloaded and the standard interface set up before the client
                    ' file is deleted; the history file goes through LoadSetting(1) and
                    ' InterfaceDBStorico in the same way.
                    ModConfig.LoadSetting()
                    InterfaceDBStandard()
                    If ModUtility.DeleteFile(ModConfig.sPathRoot & ModConfig.XMLCLIENTDB) Then
                        oTblDocument = Nothing
                        cmdPulisci.PerformClick()
                        cmdElimina.Enabled = False
                    Else
                        Throw New System.Exception("Errore in condizione di delete")
                    End If
                End If

                If ModUtility.FileExists(ModConfig.sPathRoot & ModConfig.ConfigExe.Societa & "\Trasferiti_Generale\" & ModConfig.XMLDBSTORICO) Then
                    ModConfig.LoadSetting(1)
                    InterfaceDBStorico()
                    If ModUtility.DeleteFile(ModConfig.sPathRoot & ModConfig.ConfigExe.Societa & "\Trasferiti_Generale\" & ModConfig.XMLDBSTORICO) Then
                        oTblDocument = Nothing
                        PulisciForm()
                        cmdElimina.Enabled = False
                    Else
                        Throw New System.Exception("Errore in condizione di delete")
                    End If
                End If
            Catch ex As Exception
                MsgBox("Errore in fase di eliminazione dati: " + ex.Message)
            Finally
                PdfViewer.FileName = ""
            End Try
        End If
    End Sub

    ''' <summary>
    ''' A left press opens MenuElimina at the mouse position, so the delete choices come from the
    ''' menu items rather than from the Click handler.
    ''' </summary>
    Private Sub cmdElimina_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles cmdElimina.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            MenuElimina.Show(cmdElimina, e.Location)
        End If
    End Sub

    Private Sub cmdElimina_Click(sender As Object, e As System.EventArgs) Handles cmdElimina.Click

    End Sub

    ''' <summary>
    ''' Shows the sync dialog modally and disposes it in Finally even if ShowDialog throws;
    ''' exceptions are swallowed.
    ''' </summary>
    Private Sub cmdSincronizzaDati_Click(sender As Object, e As System.EventArgs) Handles cmdSincronizzaDati.Click
        Dim frmSynch As New FrmSyncData

        Try
            frmSynch.ShowDialog()
        Catch ex As Exception

        Finally
            frmSynch.Dispose()
            frmSynch = Nothing
        End Try

    End Sub


    ''' <summary>
    ''' Adds a SendTo shortcut named after the configured TipoDocumento that targets this
    ''' executable. An existing shortcut is kept, and errors are ignored.
    ''' </summary>
    Private Sub AddLinkExeToSendTo()
        Dim oShortcut As Shortcut
        Try
            Dim sendToPath As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.SendTo)
            Dim shortcutFilePath As String = Path.Combine( _
                        sendToPath, "TDocClient - " & ModConfig.ConfigExe.TipoDocumento & ".lnk")
            If Not ModUtility.FileExists(shortcutFilePath) Then
                oShortcut = New Shortcut(shortcutFilePath)
                oShortcut.WindowStyle = Shortcut.ShortcutWindowsStyle.NormalNoFocus
                oShortcut.Description = "TDocClient - " & ModConfig.ConfigExe.TipoDocumento
                oShortcut.TargetPath = Application.ExecutablePath
                oShortcut.Save()
            End If

        Catch ex As Exception

        Finally
            oShortcut = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Turns a command line into a pipe-separated list where a quoted part stays one item,
    ''' recursing on the remainder. Example: `a b "c d" e` gives "a|b|" and then recurses on `"c d"
    ''' e`; that yields "c d|" and recurses on "e", so the result is "a|b|c d|e".
    ''' </summary>
    Private Function TrattaCommandLine(ByVal sCmdLine As String) As String
        Dim iPos As Integer
        Dim sCmd As String
        Dim sReturn As String
        Dim sRet As String
        Try
            sRet = ""
            iPos = 1
            sCmd = sCmdLine
            If Mid(sCmd, 1, 1) <> """" Then
                iPos = InStr(sCmd, """", CompareMethod.Text)
                If iPos > 0 Then
                    sRet = sRet + Replace(Trim(Mid(sCmd, 1, iPos - 1)), " ", "|", , , CompareMethod.Text) + "|"
                    sCmd = Mid(sCmd, iPos)
                    sRet = sRet + TrattaCommandLine(sCmd)
                Else
                    ' With no quote left, every space becomes a pipe, so consecutive spaces
                    ' produce empty items between pipes.
                    sRet = Replace(sCmd, " ", "|", , , CompareMethod.Text)
                End If
            Else
                ' iPos is the closing quote's position counted from the second character. When the
                ' quote is at or next to the end (iPos + 2 >= length), the quoted text is the last
                ' item; for `"x y"`, iPos is 4 and the length 5, giving "x y".
                iPos = InStr(Mid(sCmd, 2), """", CompareMethod.Text)

                If iPos + 2 >= Len(sCmd) Then
                    sRet = sRet + Mid(sCmd, 2, iPos - 1)
                Else
                    sRet = sRet + Mid(sCmd, 2, iPos - 1) + "|"
                    sCmd = Trim(Mid(sCmd, iPos + 2))
                    sRet = sRet + TrattaCommandLine(sCmd)
                End If
            End If
            sReturn = Trim(sRet)
        Catch ex As Exception
            ' Any error makes the whole result an empty string.
            sReturn = ""
        End Try
        Return sReturn

    End Function

    Public Function FileInUse(ByVal sFile As String) As Boolean
        Dim Result As Boolean = False
        If System.IO.File.Exists(sFile) Then
            Try
                Result = False

            Catch ex As Exception
                Result = True
            End Try

        End If
        Return Result
    End Function


    ''' <summary>
    ''' Counts the selected rows not yet transferred, asks for confirmation with a singular or
    ''' plural message, then deletes them and moves their files like EliminaTrasf_Click.
    ''' </summary>
    Private Sub cmdDelFiles_Click(sender As Object, e As System.EventArgs) Handles cmdDelFiles.Click
        Dim bContinue As Boolean
        Dim sMsg As String = ""
        Dim DsCheckIn As New DataSet
        Dim iCheck As Integer
        Dim i As Integer
        Dim sFileName As String = ""
        Dim sIDSel As String = ""
        Dim drDoc As DataRow
        Dim oRow() As DataRow
        Dim filesTrasf As String = ""
        iCheck = 0
        i = 0
        drDoc = Nothing
        Try

            For Each drDoc In oTblDocument.Rows
                ' Column 1 is the selection flag compared as the text "True", and column 5 is the
                ' document state.
                If drDoc(1) = "True" And drDoc(5) <> ModTurboDoc.StatoDocumento.DocumentoTrasferito Then
                    iCheck = iCheck + 1
                End If
            Next


            Select Case iCheck
                Case 0
                    sMsg = "Non sono stati selezionati documenti da eliminare"
                Case 1
                    sMsg = "E' stato selezionato 1 documento da eliminare. Procedere?"
                Case Else
                    sMsg = "Sono stati selezionati " & iCheck.ToString & " documenti da eliminare. Procedere?"
            End Select
            ' With nothing selected only an information message is shown and no row is touched.
            If iCheck = 0 Then
                MsgBox(sMsg, vbDefaultButton2 + vbInformation)
            Else
                If MsgBox(sMsg, MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then

                    ' Rows are removed one at a time, rewriting the client XML after each, so a
                    ' failure leaves the file consistent with the rows already deleted.
                    oRow = oTblDocument.Select("Sel = True and Stato <> '2'")
                    For Each drDoc In oRow
                        sFileName = drDoc.Item(4).ToString
                        ModDBXML.RemoveFromGrdXMLByTable(oTblDocument, drDoc)
                        oTblDocument.WriteXml(ModConfig.sPathRoot & ModConfig.XMLCLIENTDB)

                        If ModUtility.DirExist(ModConfig.sPathRoot & ModConfig.ConfigExe.Societa & "\DocSendTo\") Then
                            If ModUtility.FileExists(ModConfig.sPathRoot & ModConfig.ConfigExe.Societa & "\DocSendTo\" & sFileName) Then
                                If Not ModUtility.DirExist(ModConfig.sPathRoot & ModConfig.ConfigExe.Societa & "\DocEliminati\") Then
                                    ModUtility.MakeDirectory(ModConfig.sPathRoot & ModConfig.ConfigExe.Societa & "\DocEliminati\")
                                End If

                                File.Copy(ModConfig.sPathRoot & ModConfig.ConfigExe.Societa & "\DocSendTo\" & sFileName, ModConfig.sPathRoot & ModConfig.ConfigExe.Societa & "\DocEliminati\" & sFileName, True)
                                File.Delete(ModConfig.sPathRoot & ModConfig.ConfigExe.Societa & "\DocSendTo\" & sFileName)
                            End If
                        End If

                    Next
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally

            ' Runs even after an error. An empty table deletes the client XML and clears the form,
            ' and the grid then reloads or clears the viewer as in EliminaTrasf_Click.
            If oTblDocument.Rows.Count = 0 Then
                ModUtility.DeleteFile(ModConfig.sPathRoot & ModConfig.XMLCLIENTDB)
                cmdPulisci.PerformClick()
                cmdElimina.Enabled = False
                bContinue = False
            End If

            GrdFiles.Rebind(True)
            GrdFiles.SelectedRows.Clear()
            If Not ModUtility.C2Str(GrdFiles.Columns(4).Text) = "" Then
                LoadDocument(0)
            Else
                PdfViewer.FileName = ""
            End If
        End Try

    End Sub

    ''' <summary>
    ''' A header click on any column but the first, with rows present, clears the text boxes and
    ''' enables sorting. It sets GridSorted, which AfterSort resets.
    ''' </summary>
    Private Sub GrdFiles_HeadClick(sender As Object, e As C1.Win.C1TrueDBGrid.ColEventArgs) Handles GrdFiles.HeadClick
        Try
            If GrdFiles.RowCount > 0 Then
                If Not e.ColIndex = 0 Then
                    GridSorted = True
                    PulisciTxt()
                    GrdFiles.AllowSort = True

                End If
            End If
        Catch ex As Exception
            MsgBox("Errore imprevisto in fase di Ordinamento: " & ex.Message)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' After a sort the first row becomes current and its document is loaded; an empty grid is
    ''' skipped and keeps GridSorted unchanged.
    ''' </summary>
    Private Sub GrdFiles_AfterSort(sender As Object, e As C1.Win.C1TrueDBGrid.FilterEventArgs) Handles GrdFiles.AfterSort
        Try
            If GrdFiles.RowCount < 1 Then Exit Sub

            GrdFiles.Row = 0
            LoadDocument(0)
            GridSorted = False
        Catch ex As Exception
            MsgBox("Errore imprevisto in fase di post-ordinamento: " & ex.Message)
        Finally
        End Try
    End Sub

End Class
