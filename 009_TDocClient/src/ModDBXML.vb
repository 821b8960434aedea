''' <summary>
''' Keeps document lists as XML-backed DataSets. CreateDatabase_XML builds the tables and columns
''' from a collection of StrTable definitions and writes the file. The open functions load a file
''' with ReadXml, the row helpers edit the DataSet in memory, and CloseDatabase_XML writes it back.
''' OpenDatabase_XML also checks the first table's column count against CollFieldDocument and, when
''' the counts differ, UpgradeDBRecord adds the missing columns and rewrites the file. The row
''' helpers report failure with a message box and a False return, while the create and open
''' functions pass the message back through sError.
''' </summary>
Module ModDBXML

    Public Const COL_XML_BT_SCAD As Integer = 0
    Public Const COL_XML_SEL As Integer = 1
    Public Const COL_XML_PROGDOC As Integer = 2
    Public Const COL_XML_PATHFILE As Integer = 3
    Public Const COL_XML_NOMEFILE As Integer = 4
    Public Const COL_XML_STATO As Integer = 5
    Public Const COL_XML_DESCSTATO As Integer = 6
    Public Const COL_XML_SCAD As Integer = 7
    Public Const COL_XML_STORICO As Integer = 8

    ''' <summary>
    ''' These are writable fields, not constants. COL_XML_Frist starts at the highest column index
    ''' (8) and COL_XML_Last at the lowest (0).
    ''' </summary>
    Public COL_XML_Frist As Integer = COL_XML_STORICO
    Public COL_XML_Last As Integer = COL_XML_BT_SCAD

    ''' <summary>
    ''' One table definition for CreateDatabase_XML: the table name plus the column names, each
    ''' added as a string column.
    ''' </summary>
    Public Structure StrTable
        Public NomeTabella As String
        Public ListFields() As String
    End Structure

    ''' <summary>
    ''' Returns True when the file exists and False otherwise. The thrown message is discarded by
    ''' the catch, and with no declared type the result is a boxed Boolean.
    ''' </summary>
    Public Function ExistDatabase_XML(ByVal sFileDB As String)
        Try
            If Not FileExists(sFileDB) Then
                Throw New Exception("Database " & GetNomeFile(sFileDB, False) & " non presente")
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function CreateDatabase_XML(ByVal sFileDB As String, ByVal sNomeDB As String, ByVal CollTables As Collection, ByRef Ds As DataSet, ByRef sError As String) As Boolean

        Dim _sTable As String = ""
        Dim _ListFields() As String = New String(-1) {}
        Dim _StrTable As StrTable
        Dim _sField As String = ""

        Try
            ' An existing DataSet keeps its tables. A new table whose name is already present
            ' makes Creazione_Tabella fail.
            If Ds Is Nothing Then Ds = New DataSet
            '**************************************** Nome del DATASET *********************************************
            Ds.DataSetName = sNomeDB

            '**************************************** Aggiunta delle tabelle *********************************************
            For Each _StrTable In CollTables
                _sTable = _StrTable.NomeTabella
                _ListFields = _StrTable.ListFields

                ' Creazione_Tabella has already shown its message box, so this empty exception
                ' only aborts the loop. sError then ends up empty and no file is written.
                If Not Creazione_Tabella(Ds, _sTable) Then Throw New Exception("")

                For Each _sField In _ListFields
                    ' The result is ignored, so a column that fails only shows a message box, and
                    ' the file is still written with the remaining columns.
                    AddColumnTable(Ds, _sTable, _sField)
                Next
            Next
            '***************************************************************************************************************************

            Ds.WriteXml(sFileDB)
            Return True
        Catch ex As Exception
            sError = ex.Message
            Return False
        End Try
    End Function

    Public Function Creazione_Tabella(ByRef ds As DataSet, ByRef sTable As String) As Boolean
        Dim _res As Boolean = False
        Try
            ' Tables.Add throws on a duplicate name. The catch turns that into a message box and a
            ' False return.
            ds.Tables.Add(sTable)
            _res = True
        Catch ex As Exception
            MsgBox("Errore in Fase di Creazione Tabella: " & sTable, MsgBoxStyle.Critical)
        End Try
        Return _res
    End Function

    Private Function AddColumnTable(ByRef ds As DataSet, ByRef sTable As String, ByRef sColumn As String) As Boolean
        Dim _res As Boolean = False
        Try
            ' If sTable names no table, the indexer returns Nothing and the resulting exception is
            ' caught here.
            ds.Tables(sTable).Columns.Add(sColumn)
            _res = True
        Catch ex As Exception
            MsgBox("Errore in Fase di Creazione del Campo " & sColumn & " nella Tabella " & sTable, MsgBoxStyle.Critical)
        End Try
        Return _res
    End Function

    Public Function AddRigaTable(ByRef ds As DataSet, ByRef sTable As String, ByRef rowVals() As String) As Boolean
        Dim _res As Boolean = False
        Try
            ' Values fill the columns by position. Extra values make Add throw, and missing ones
            ' leave the trailing columns at their defaults.
            ds.Tables(sTable).Rows.Add(rowVals)
            _res = True
        Catch ex As Exception
            MsgBox("Errore in Fase di Aggiunta Riga (1) nella Tabella " & sTable & ": " & vbCrLf & ex.Message, MsgBoxStyle.Critical)
        End Try
        Return _res
    End Function

    Public Function AddRigaTable(ByRef oTable As DataTable, ByRef oRow As DataRow) As Boolean
        Dim _res As Boolean = False
        Try
            ' oRow must come from oTable.NewRow and not already belong to a table, otherwise Add
            ' throws.
            oTable.Rows.Add(oRow)
            _res = True
        Catch ex As Exception
            MsgBox("Errore in Fase di Aggiunta Riga (2) nella Tabella " & oTable.TableName, MsgBoxStyle.Critical)
        End Try
        Return _res
    End Function

    Public Function ClearTable(ByRef sTable As DataTable) As Boolean
        Dim _res As Boolean = False
        Try
            ' Only the rows are removed; the columns and table name stay.
            sTable.Rows.Clear()
            _res = True
        Catch ex As Exception
            MsgBox("Errore in Fase di clearing Righe nella Tabella " & sTable.TableName, MsgBoxStyle.Critical)
        End Try
        Return _res
    End Function

    Public Function RemoveRigaTable(ByRef ds As DataSet, ByRef sTable As String, ByRef iIdexRow As Integer) As Boolean
        Dim _res As Boolean = False
        Try
            ' The index is zero-based. An index outside 0 to Count-1 throws and is caught here.
            ds.Tables(sTable).Rows.RemoveAt(iIdexRow)
            _res = True
        Catch ex As Exception
            MsgBox("Errore in Fase di Eliminazione Riga nella Tabella " & sTable, MsgBoxStyle.Critical)
        End Try
        Return _res
    End Function


    Public Function RemoveFromGrdXML(ByRef ds As DataSet, ByRef sTable As String, ByRef Riga As DataRow) As Boolean
        Dim _res As Boolean = False
        Try
            ' Riga must be a row of the named table, otherwise Remove throws. A removed row is
            ' detached and can no longer be used through the table.
            ds.Tables(sTable).Rows.Remove(Riga)
            _res = True
        Catch ex As Exception
            MsgBox("Errore in Fase di Eliminazione Riga nella Tabella " & sTable & ":" & vbCrLf & ex.Message, MsgBoxStyle.Critical)
        End Try
        Return _res
    End Function

    Public Function RemoveFromGrdXMLByTable(ByRef sTable As DataTable, ByRef Riga As DataRow) As Boolean
        Try
            sTable.Rows.Remove(Riga)
            Return True
        Catch ex As Exception
            MsgBox("Errore in Fase di Eliminazione Riga nella Tabella " & sTable.TableName & ":" & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Only ds.Tables(0) is searched, whatever sTable holds. A row counts as a duplicate when its
    ''' path (index 3) and file name (index 4) both equal the incoming values.
    ''' </summary>
    Public Function RecordExistsInXML(ByRef ds As DataSet, ByRef sTable As String, ByRef rowVals() As String) As Boolean
        Dim _res As Boolean = False
        Dim _row As DataRow
        Try
            For Each _row In ds.Tables(0).Rows
                ' For example, a row holding "docs\" and "a.pdf" in items 3 and 4 matches rowVals
                ' with the same two strings, and the loop stops at the first match. Any exception
                ' leaves the result False.
                If _row.Item(3) = rowVals(3) And _row.Item(4) = rowVals(4) Then
                    _res = True
                    Exit For
                End If
            Next
        Catch ex As Exception
            MsgBox("Errore in fase di verifica duplicazione documenti::" & vbCrLf & ex.Message, MsgBoxStyle.Critical)
        End Try
        Return _res
    End Function


    Public Sub CloseDatabase_XML(ByVal sFileDB As String, ByRef Ds As DataSet)
        Try
            Ds.WriteXml(sFileDB)
            ' Because Ds is passed ByRef, the caller's reference is cleared only after a
            ' successful write. A failure is shown in a message box.
            Ds = Nothing
        Catch Ex As Exception
            MsgBox("Errore in Fase di Salvataggio Database " & GetNomeFile(sFileDB, False) & ":" & vbCrLf & Ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Public Function OpenDatabase_XML_Liste(ByVal sFileDB As String, ByRef Ds As DataSet, ByRef sError As String) As Boolean
        Try
            ' A DataSet passed in that already holds tables has the file read into it alongside
            ' its existing content.
            If Ds Is Nothing Then Ds = New DataSet

            If Not FileExists(sFileDB) Then
                Throw New Exception("Database " & GetNomeFile(sFileDB, False) & " non presente")
            End If
            Ds.ReadXml(sFileDB)

            Return True
        Catch ex As Exception
            sError = ex.Message
            Return False
        End Try
    End Function

    Public Function OpenDatabase_XML(ByVal sFileDB As String, ByRef Ds As DataSet, ByRef sError As String) As Boolean
        Try
            If Ds Is Nothing Then Ds = New DataSet

            If Not FileExists(sFileDB) Then
                Throw New Exception("Database " & GetNomeFile(sFileDB, False) & " non presente")
            End If
            Ds.ReadXml(sFileDB)
            ' The expected count is one less than the field collection, so 9 fields expect 8
            ' columns. An exception from the upgrade becomes sError and a False return, although
            ' Ds already holds the data read from the file.
            If Not Ds.Tables(0).Columns.Count = CollFieldDocument.Count - 1 Then UpgradeDBRecord(Ds, sFileDB)
            Return True
        Catch ex As Exception
            sError = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Each field label is turned into a column name by TrattaTextField, and any name not yet in
    ''' the first table is added with an empty default. Columns already present are left untouched.
    ''' The file is rewritten only after every field has been processed.
    ''' </summary>
    Private Sub UpgradeDBRecord(ByRef ds As DataSet, ByRef sFileDB As String)
        Dim sCampo As String = ""
        Dim StrField As StrField
        Dim DataColumn As DataColumn
        Try
            For Each StrField In CollFieldDocument
                sCampo = TrattaTextField(StrField.FldLabel, True)
                If Not sCampo = "" Then
                    DataColumn = ds.Tables(0).Columns(sCampo)
                    If DataColumn Is Nothing Then
                        DataColumn = New DataColumn
                        DataColumn.ColumnName = sCampo
                        ' Rows added later get an empty string here instead of DBNull.
                        DataColumn.DefaultValue = ""
                        ds.Tables(0).Columns.Add(DataColumn)
                        If UCase(sCampo) = "SCA" Then
                            ' Moving the new column to position 0 shifts every other column one
                            ' place right, so it lands at COL_XML_BT_SCAD.
                            DataColumn.SetOrdinal(0)
                        End If
                        If UCase(sCampo) = "SCADENZIARIO" Then
                            ' Position 7 is COL_XML_SCAD. SetOrdinal throws when the table has
                            ' fewer than 8 columns, and the exception reaches the caller through
                            ' the rethrow.
                            DataColumn.SetOrdinal(7)
                        End If

                    End If
                End If
            Next
            ' The file is written only when every column has been handled.
            ds.WriteXml(sFileDB)
        Catch ex As Exception
            ' The exception goes back to OpenDatabase_XML, whose catch turns it into sError.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' With bCryptoText True, every space becomes "-" and every "°" becomes "_", so "Num Doc"
    ''' becomes "Num-Doc". False reverses the mapping, which turns any "-" or "_" that was already
    ''' in the text into a space or "°".
    ''' </summary>
    Private Function TrattaTextField(ByVal sText As String, ByVal bCryptoText As Boolean) As String
        Dim _Ritorno As String

        Try
            _Ritorno = sText
            If bCryptoText = True Then
                ' A start of 1 and a count of -1 make Replace change every occurrence.
                _Ritorno = Replace(_Ritorno, " ", "-", 1, -1, CompareMethod.Text)
                _Ritorno = Replace(_Ritorno, "°", "_", 1, -1, CompareMethod.Text)
            Else
                _Ritorno = Replace(_Ritorno, "-", " ", 1, -1, CompareMethod.Text)
                _Ritorno = Replace(_Ritorno, "_", "°", 1, -1, CompareMethod.Text)
            End If
            Return _Ritorno
        Catch ex As Exception
            Return sText
        End Try
    End Function


End Module
