' Builds and runs the document search query. Ricerca turns the per-field filters, document state,
' selected document types, last-modifying user and modification dates into one WHERE clause, adds
' an optional free-text clause from DAI_WHEREFREE, then groups, optionally orders and sends the
' SQL through a web-service client that fills a DataSet. Each field filter goes first through
' TipoValoreCampo to pick a value type, then through AnalizzaFiltroCampo to turn the user's syntax
' (commas, colon ranges, < and >, wildcards) into a bracketed OR group. Free text is matched
' against one string built from document columns by CaseNull and CaseDate. On any error Ricerca
' returns False and passes the message back through sDescErr instead of throwing.
Imports System.Web.UI.WebControls
Imports System.Text.RegularExpressions
Imports TurboDocWebSite.COM_BODY
Partial Public Class ClsTurboDoc

    ''' <summary>
    ''' The two invoice type names are compared with every entry of SelDoc; only when all selected
    ''' types are among them does Ricerca use the wider field list CONST_SCAMPI_F.
    ''' </summary>
    Private Const FATTURA_VENDITA As String = "Fattura di Vendita"
    Private Const FATTURA_ACQUISTO As String = "Fattura di Acquisto"
    ''' <summary>
    ''' Used as the nVarChar length for NumDoc and NumProt when they are cast to text for the free
    ''' search.
    ''' </summary>
    Private Const TC_TD_KEY5 As Integer = 10
    ''' <summary>
    ''' Last index of the field array scanned by Ricerca, so the array in StrutColl(1) needs at
    ''' least 21 entries (0 to 20).
    ''' </summary>
    Private Const TC_TD_SAVEFORMABN As Integer = 20


#Region "ricerca"
    ''' <summary>
    ''' Risultato receives the rows; the return value tells success, and sDescErr holds the message
    ''' on failure. SelDoc is one document type or several joined by "|".
    ''' </summary>
    Public Function Ricerca(ByVal StrutColl As Collection, ByVal oStatoDoc As String, ByVal SelDoc As String, ByRef Risultato As DataSet, ByRef sDescErr As String, ByRef sUtenteWeb As String, ByVal sDataDaMod As String, ByVal sDataAMod As String, Optional ByVal sOrdine As String = "", Optional ByVal sRicFree As String = "", Optional ByVal iRicMode As Integer = 0) As Boolean
        '******************************************************************************
        '   ROUTINE: Ricerca
        '   Data: 12/04/05
        '******************************************************************************
        ' Si ricerca in base ai parametri impostati dall'utente

        Dim i As Integer
        Dim idUser As Integer
        Dim cli As Cls_WS_Client
        Dim rtn As Boolean
        Dim ErrorDescription As String = ""
        Dim sFieldList As String
        Dim sNomeCampoDb As String
        Dim sValoreRic As String
        Dim sSQL As String
        Dim strucC() As StrutCampoDoc
        Dim stringWhere As String
        Dim StringWhere2 As String = ""
        Dim iTypeValue As Integer
        Dim bViewAll As Boolean
        Try
            Dim strWhereTemp As String = ""
            ' The field array is the first item of a 1-based VB Collection.
            strucC = StrutColl(1)
            stringWhere = ""
            strWhereTemp = ""
            i = 0
            ' Fields with an empty TextRic add nothing; each filled field adds its own bracketed
            ' group, joined to the others with AND.
            Do While i <= TC_TD_SAVEFORMABN
                If strucC(i).TextRic <> "" Then 'se c'? qualcosa da cercare 
                    sNomeCampoDb = strucC(i).CampoDB 'il campo db dove effettuare la ricerca
                    sValoreRic = strucC(i).TextRic
                    If sValoreRic <> "" Then
                        ' The previous iTypeValue is passed in, so a field name TipoValoreCampo
                        ' does not know inherits the type of the last known field.
                        iTypeValue = TipoValoreCampo(sNomeCampoDb, iTypeValue)
                        ' The additional-data fields are columns of Dati, joined as DA.
                        Dim sTabella As String = IIf(sNomeCampoDb.ToLower Like "dato#" Or sNomeCampoDb.ToLower Like "lista#", "DA.", "D.")
                        ' Values containing < or > have their single quotes removed before
                        ' parsing; other values keep them, and AnalizzaFiltroCampo doubles them.
                        If InStr(sValoreRic, "<", CompareMethod.Text) > 0 Or InStr(sValoreRic, ">", CompareMethod.Text) > 0 Then
                            strWhereTemp = AnalizzaFiltroCampo(sTabella & sNomeCampoDb, Replace(sValoreRic, "'", ""), iTypeValue)
                            stringWhere = IIf(stringWhere <> "", stringWhere & " AND ", "") & strWhereTemp
                        Else
                            strWhereTemp = AnalizzaFiltroCampo(sTabella & sNomeCampoDb, sValoreRic, iTypeValue)
                            stringWhere = IIf(stringWhere <> "", stringWhere & " AND ", "") & strWhereTemp
                        End If
                    End If
                End If
                i = i + 1
            Loop


            'gestione dello statoDoc
            Dim stato As String
            ' Only the listed state names add a condition; "Tutti" or any unknown text leaves the
            ' state unfiltered.
            stato = Trim(oStatoDoc)
            Select Case stato
                Case "Tutti"
                    'caso normale non imposto nulla 
                Case "Parcheggiato"
                    ' Each IIf either adds " AND " after existing conditions or resets the string
                    ' to empty, so the first condition never starts with AND.
                    stringWhere = IIf(Len(stringWhere) > 0, stringWhere & " AND ", "")
                    stringWhere = stringWhere & " (StatoDoc=1) "
                Case "Fascicolato"
                    stringWhere = IIf(Len(stringWhere) > 0, stringWhere & " AND ", "")
                    stringWhere = stringWhere & " (StatoDoc=-2) "
                Case "Archiviato"
                    stringWhere = IIf(Len(stringWhere) > 0, stringWhere & " AND ", "")
                    stringWhere = stringWhere & " (StatoDoc=3) "
                Case "Sospeso"
                    stringWhere = IIf(Len(stringWhere) > 0, stringWhere & " AND ", "")
                    stringWhere = stringWhere & " (StatoDoc=5) "
                Case "Qualificato"
                    stringWhere = IIf(Len(stringWhere) > 0, stringWhere & " AND ", "")
                    stringWhere = stringWhere & " (StatoDoc=6) "
                Case "Archiviato Gestionale"
                    stringWhere = IIf(Len(stringWhere) > 0, stringWhere & " AND ", "")
                    stringWhere = stringWhere & " (StatoDoc=7) "

                Case "Documento Web"
                    stringWhere = IIf(Len(stringWhere) > 0, stringWhere & " AND ", "")
                    ' "Documento Web" covers both web states, 9 and 2, that the next two cases
                    ' select one at a time.
                    stringWhere = stringWhere & " (StatoDoc=9 OR StatoDoc=2) "
                Case "Parcheggiato Web"
                    stringWhere = IIf(Len(stringWhere) > 0, stringWhere & " AND ", "")
                    stringWhere = stringWhere & " (StatoDoc=9) "
                Case "Parcheggiato Web da completare"
                    stringWhere = IIf(Len(stringWhere) > 0, stringWhere & " AND ", "")
                    stringWhere = stringWhere & " (StatoDoc=2) "
            End Select
            'per evitare bug con gli allegati-img che sono stati promossi a documento
            stringWhere = IIf(Len(stringWhere) > 0, stringWhere & " AND ", "")
            ' From here stringWhere is never empty, which is why the type filters below can start
            ' with " AND " without a check.
            stringWhere = stringWhere & " (StatoDoc<>4) "
            'agguinta alla WHERE per rimuovere gli allegati che risultano cancellati
            stringWhere = stringWhere & " AND TD.WebAttivo <> 0 "
            'SCELTA DELLO STATO
            ' la listDoc puo contenere un item in selezione o pi?
            'documenti separati dal carattere "|"
            'per capire se sono qui perch? ho cliccato in tutti  o 
            'su un solo tipodocumento sfrutto la logica che:
            If InStr(SelDoc, "|", CompareMethod.Text) > 0 Then
                'ci sono pi? item selezionati. allora i parametri da cercare
                'saranno come dei or
                Dim vett() As String = SelDoc.Split("|")
                ' Example: SelDoc "A|B" builds " AND D.TipoDoc IN ( 'A', 'B', ", then the last two
                ' characters are cut and ")" is added, giving " AND D.TipoDoc IN ( 'A', 'B')".
                stringWhere = stringWhere & " AND D.TipoDoc IN ( "
                For i = 0 To UBound(vett)
                    stringWhere = stringWhere & "'" & Replace(vett(i), "'", "''") & "', "
                Next
                'rimuovo lo spazio e la virgola finali
                stringWhere = Left(stringWhere, Len(stringWhere) - 2)
                'aggiungo la parentesi chiusta di gruppo
                stringWhere = stringWhere & ")"
            Else
                ' Quotes in the type name are doubled so the name stays inside the SQL string
                ' literal.
                stringWhere = stringWhere & " AND D.TipoDoc = '" & Replace(SelDoc, "'", "''") & "'"
            End If
            'filtro sull'utente che ha effettuato l'ultima modifica
            If sUtenteWeb <> "" Then
                ' The user filter is added only when GetIDUser returns a positive id; otherwise
                ' the search runs for all users.
                idUser = GetIDUser(sUtenteWeb)
                If idUser > 0 Then
                    stringWhere = IIf(Len(stringWhere) > 0, stringWhere & " AND ", "")
                    stringWhere = stringWhere & " (IdUteUltMod=" & idUser & ") "
                End If
            End If
            'filtro sulla data di ultima modifica
            If IsDate(sDataDaMod) And IsDate(sDataAMod) Then
                stringWhere = IIf(Len(stringWhere) > 0, stringWhere & " AND ", "")
                stringWhere = stringWhere & " (DataUltMod BETWEEN " & ModUtility.GetSQLDate(sDataDaMod) & " AND " & ModUtility.GetSQLDate(sDataAMod) & ") "
            ElseIf IsDate(sDataDaMod) Then
                stringWhere = IIf(Len(stringWhere) > 0, stringWhere & " AND ", "")
                stringWhere = stringWhere & " (DataUltMod=" & ModUtility.GetSQLDate(sDataDaMod) & ") "
            ElseIf IsDate(sDataAMod) Then
                stringWhere = IIf(Len(stringWhere) > 0, stringWhere & " AND ", "")
                stringWhere = stringWhere & " (DataUltMod=" & ModUtility.GetSQLDate(sDataAMod) & ") "
            End If
            ' bViewAll starts True and turns False at the first selected type that is neither
            ' invoice type.
            bViewAll = True
            For i = 0 To SelDoc.Split("|").GetUpperBound(0)
                If SelDoc.Split("|").GetValue(i) <> FATTURA_ACQUISTO And SelDoc.Split("|").GetValue(i) <> FATTURA_VENDITA Then
                    bViewAll = False
                    Exit For
                End If
            Next

            'Verifica se gli oggetti sono solo fattura di acquisto e fattura di vendita
            If bViewAll = True Then
                sFieldList = CONST_SCAMPI_F
            Else
                sFieldList = CONST_SCAMPI
            End If

            'verifico se l'utente ha chiesto una ricerca Free
            StringWhere2 = DAI_WHEREFREE(sRicFree, iRicMode)

            ' Dati is joined twice; the filters and the grouping use the DA alias. The joins to
            ' Allegati_New and ArchivioImg can repeat a document once per attachment or image row,
            ' which the GROUP BY below folds back to one row per document.
            sSQL = "SELECT " & sFieldList & " FROM Documenti D LEFT JOIN Dati ON D.id = Dati.idProt "
            sSQL = sSQL & "INNER JOIN ComuneTDOC.dbo.TDocumenti as TD on TD.TipoDoc= D.TipoDoc "
            sSQL = sSQL & "LEFT JOIN Allegati_New AS A ON D.id = A.IdDocumento "
            sSQL = sSQL & "LEFT JOIN ArchivioImg AS I ON D.id = I.IdDocumento "
            sSQL = sSQL & "LEFT JOIN Dati AS DA ON D.id = DA.IdProt "

            ' In mode 0 the free clause is a plain condition ANDed into the WHERE; in other modes
            ' it can be an INNER JOIN on a list of words, so it is placed after the joins and
            ' before WHERE.
            If StringWhere2.Trim <> "" Then
                If iRicMode = 0 Then
                    sSQL = sSQL & IIf(Len(stringWhere) > 0, " WHERE " & stringWhere, "")
                    sSQL = sSQL & IIf(Len(stringWhere) > 0, " AND (" & StringWhere2 & ") ", " WHERE (" & StringWhere2 & ") ")
                Else
                    sSQL = sSQL & StringWhere2
                    sSQL = sSQL & IIf(Len(stringWhere) > 0, " WHERE " & stringWhere, "")
                End If

            Else
                sSQL = sSQL & IIf(Len(stringWhere) > 0, " WHERE " & stringWhere, "")
            End If

            ' The grouping columns are listed one by one, so a column added to the field list may
            ' need adding here as well.
            sSQL = sSQL & " Group By D.id, D.TipoDoc, D.StatoDoc, D.NumProt, D.DataProt, D.NumDoc "
            'IListo aggiunti i campi ancora mancanti sotto per poter patire le froup by
            sSQL = sSQL & " ,D.DataDoc,  D.campokey1,D.campokey2,D.campokey3,D.campokey4,D.campokey5, "
            sSQL = sSQL & " D.campokey6, D.campokey7, D.campokey8, D.campokey9, D.Oggetto, "
            sSQL = sSQL & " DA.dato1, DA.dato2, DA.dato3, DA.dato4, DA.lista1, DA.lista2, DA.lista3,D.NomeFileImg,cast(D.NoteDoc AS nvarchar(MAX)) "

            If sOrdine <> "" Then
                ' The sort text is checked before being placed after ORDER BY; a rejected value
                ' raises an error that the Catch turns into a False result.
                If Not OrdinamentoValido(sOrdine) Then
                    Err.Raise(1000, , "Ordinamento non valido")
                End If
                sSQL = sSQL & " ORDER BY " & sOrdine
            End If

            cli = New Cls_WS_Client(sUrlService, sUserService, sPasswordService)
            ' ExecuteSqlDataSet fills Risultato directly; a False result carries its message in
            ' ErrorDescription, which is raised so the Catch reports it through sDescErr.
            rtn = cli.WebService.ExecuteSqlDataSet(cli.auth, sDatabase, sSQL, Risultato, ErrorDescription)
            If Not rtn Then
                Err.Raise(1000, , ErrorDescription)
            End If

            Ricerca = True
        Catch er As Exception
            ' Inside a VB Catch the Err object holds the caught exception, so Err.Description is
            ' its message.
            sDescErr = Err.Description
            Ricerca = False
        Finally
            cli = Nothing
        End Try
    End Function
    '****************************************************************************** 
    '-----------------------------------------------------------------------------------------------
    ' Restituisce la stringa di ricerca free
    Private Function DAI_WHEREFREE(ByVal sRicFree As String, ByVal iRicMode As Integer) As String

        ' sCicle puts a space between concatenated columns so a word cannot run across two fields.
        Dim sSQL As String = ""
        Dim sCicle As String
        sCicle = " + ' ' + "
        Try
            ' Quotes are doubled for the SQL literal and % is removed so the user cannot add
            ' wildcards of their own.
            sRicFree = sRicFree.Replace("'", "''")
            sRicFree = sRicFree.Replace("%", "")
            If sRicFree.Trim <> "" Then

                'costruzione di PatIndex per la ricerca dati Campi AlFANUMERICI
                If iRicMode = 0 Then
                    ' Mode 0 turns spaces into %, so the words must appear in the given order:
                    ' "rossi mario" becomes the pattern '%rossi%mario%'.
                    sSQL = "(PATINDEX('%" & sRicFree.Trim.Replace(" ", "%") & "%', ("
                Else
                    sSQL = "(("
                    If sRicFree.Trim.IndexOf(" ") > 0 Then
                        'Genera join per utilizzo LIKE con values per ricerca su parole
                        Dim vSplit As String
                        vSplit = ""
                        ' With more than one word, each word becomes a row of a derived table
                        ' List, and the join keeps a document when its text matches any one word.
                        Dim sSplit() As String = Split(sRicFree.Trim, " ", -1, CompareMethod.Text)
                        Dim i As Integer
                        For i = 0 To sSplit.Length - 1
                            ' Two spaces in a row leave an empty word, which would match every document.
                            If sSplit(i) = "" Then Continue For
                            If i = 0 Then
                                vSplit = "SELECT '%" & sSplit(i) & "%' Col "
                            Else
                                vSplit = vSplit & "UNION SELECT '%" & sSplit(i) & "%' "
                            End If
                        Next
                        vSplit = " INNER JOIN (" & vSplit & ") List ON "
                        sSQL = vSplit & sSQL
                    End If
                End If

                ' CaseNull and CaseDate map NULL to an empty string, since one NULL column would
                ' make the whole concatenation NULL.
                sSQL = sSQL & CaseNull("D.TipoDoc", False)
                ' NumDoc and NumProt are cast to nVarChar(10) so they can be joined with the text
                ' columns.
                sSQL = sSQL & sCicle & CaseNull("D.NumDoc", True, TC_TD_KEY5)
                sSQL = sSQL & sCicle & CaseDate("D.DataDoc")
                sSQL = sSQL & sCicle & CaseNull("D.campokey1", False)
                sSQL = sSQL & sCicle & CaseNull("D.campokey2", False)
                sSQL = sSQL & sCicle & CaseNull("D.campokey3", False)
                sSQL = sSQL & sCicle & CaseNull("D.campokey4", False)
                sSQL = sSQL & sCicle & CaseNull("D.campokey5", False)
                sSQL = sSQL & sCicle & CaseNull("D.campokey6", False)
                sSQL = sSQL & sCicle & CaseNull("D.campokey7", False)
                sSQL = sSQL & sCicle & CaseNull("D.campokey8", False)
                sSQL = sSQL & sCicle & CaseNull("D.campokey9", False)
                sSQL = sSQL & sCicle & CaseNull("D.Oggetto", False)
                sSQL = sSQL & sCicle & CaseNull("D.NumProt", True, TC_TD_KEY5)
                ' A length of -1 makes CaseNull cast NoteDoc to nVarChar(MAX), so long notes are
                ' searched whole.
                sSQL = sSQL & sCicle & CaseNull("D.NoteDoc", True, -1)
                sSQL = sSQL & ") "
                If iRicMode = 0 Then
                    ' PATINDEX returns the position of the first match or 0, so "> 0" means the
                    ' pattern was found.
                    sSQL = sSQL & ") > 0) "
                Else
                    ' A single word is compared with a fixed LIKE; several words are compared with
                    ' the Col column of the joined List table.
                    If sRicFree.Trim.IndexOf(" ") < 0 Then
                        sSQL = sSQL & "LIKE '%" & sRicFree.Trim & "%')"
                    Else
                        sSQL = sSQL & "LIKE List.Col) "
                    End If
                End If
            End If
            DAI_WHEREFREE = sSQL
        Catch ex As Exception
            ' Any error yields an empty clause, and Ricerca then runs without the free search.
            DAI_WHEREFREE = ""
        End Try
    End Function
    '-----------------------------------------------------------------------------------------------
    ' Verifica che l'ordinamento sia un elenco di colonne con eventuale ASC/DESC
    Private Function OrdinamentoValido(ByVal sOrdine As String) As Boolean
        Dim sItem As String
        For Each sItem In sOrdine.Split(","c)
            ' Each comma-separated item must be a plain or bracketed name, optionally dotted, with
            ' an optional ASC or DESC. "D.DataDoc DESC, [Num Prot]" passes; "DataDoc + 1" or an
            ' empty item after a trailing comma fails.
            If Not Regex.IsMatch(sItem, "^\s*(\[[^\]]+\]|\w+)(\.(\[[^\]]+\]|\w+))*(\s+(ASC|DESC))?\s*$", RegexOptions.IgnoreCase) Then
                Return False
            End If
        Next
        Return True
    End Function
    '-----------------------------------------------------------------------------------------------
    ' Ricostruisce il campo data come stringa:  Anno + ' ' + Mese + ' ' + Giorno

    Private Function CaseDate(ByVal sNomeCampo As String) As String
        Dim sSql As String = ""
        Dim sSqlCampo As String = ""

        Dim sCicle As String
        sCicle = " + ' ' + "
        Try
            ' Year, month and day are cast without leading zeros, so month 3 gives "3", not "03";
            ' the parts are joined with spaces and NULL dates become an empty string.
            sSqlCampo = "CAST(YEAR(" & sNomeCampo & ") AS nVarChar(4))"
            sSqlCampo = sSqlCampo & sCicle & "CAST(MONTH(" & sNomeCampo & ") AS nVarChar(2))"
            sSqlCampo = sSqlCampo & sCicle & "CAST(DAY(" & sNomeCampo & ") AS nVarChar(2))"
            sSql = " CASE WHEN " & sNomeCampo & " IS NULL THEN '' ELSE CAST(" & sSqlCampo & " AS nVarChar(10)) END "
            CaseDate = sSql
        Catch ex As Exception
            CaseDate = ""
        End Try
    End Function
    '-----------------------------------------------------------------------------------------------

    ' Converte in Stringa una colonna numerica della datatable
    Private Function CaseNull(ByVal sNomeCampo As String, ByVal bCast As Boolean, Optional ByVal lLen As Integer = 0) As String
        Dim sSql As String = ""
        Try
            If bCast Then
                'Utilizzare VarChar solo su campi che possono avere massimo la dimensione indicata
                sSql = " CASE WHEN " & sNomeCampo & " IS NULL THEN '' ELSE CAST(" & sNomeCampo & " AS nVarChar(" & IIf(lLen = -1, "MAX", lLen) & ")) END "
            Else
                sSql = " CASE WHEN " & sNomeCampo & " IS NULL THEN '' ELSE " & sNomeCampo & " END "
            End If
            CaseNull = sSql
        Catch ex As Exception
            CaseNull = ""
        End Try
    End Function

    '-----------------------------------------------------------------------------------
    ' The value type of a field's filter, as Ricerca and RicercaToFile hand it to AnalizzaFiltroCampo.
    ' iTypeValue is not reset between fields, so a field name outside these
    ' cases keeps the type of the last matched field, or 0 before any match.
    Private Function TipoValoreCampo(ByVal sNomeCampoDb As String, ByVal iTypeValue As Integer) As Integer
        ' The name is lowered first, so the match ignores case. Type 3 has no case of its own in
        ' AnalizzaFiltroCampo and is handled by the Case Else branches there.
        Select Case sNomeCampoDb.ToLower
            Case "numprot", "numdoc"
                iTypeValue = 3
            Case "dataprot", "datadoc"
                iTypeValue = 2
            Case "campokey1", "campokey2", "campokey3", "campokey4", "campokey5", "campokey6", "campokey7", "campokey8", "campokey9", "oggetto"
                iTypeValue = 1
        End Select
        Return iTypeValue
    End Function

    ''' <summary>
    ''' Turns one field's filter text into a bracketed OR group. Example: field D.NumProt, type 3,
    ''' value "10:20,35" gives "(D.NumProt BETWEEN 10 AND 20 OR D.NumProt LIKE '%35%')".
    ''' </summary>
    Private Function AnalizzaFiltroCampo(ByVal sNomeCampo As String, ByVal sValueCampo As String, ByVal iType As Integer) As String
        Dim arrValue() As String
        Dim j As Integer
        Dim vRet As String = ""
        Dim sAnd As String = ""
        Dim vData As String = "" 'data di supporto per le gestioni delle date corrette in formato Sql
        Try
            ' Commas separate alternatives; each one becomes a separate condition on the same
            ' field.
            arrValue = Split(sValueCampo, ",", -1, CompareMethod.Text)
            vRet = ""
            For j = 0 To UBound(arrValue)
                sAnd = ""
                Dim sIt As String = Replace(arrValue(j), "'", "''")
                ' An empty alternative, as after a trailing comma, adds no condition.
                If sIt = "" Then Continue For
                Dim iSeparate As Integer
                iSeparate = InStr(sIt, ":")
                ' A colon marks a range: text bounds are quoted, date bounds go through
                ' GetSQLDate, and other bounds are read with Val.
                If iSeparate > 0 Then 'si tratta di una ricerca nel range
                    sAnd = sAnd & " BETWEEN "
                    Select Case iType
                        Case 1
                            sAnd = sAnd & "'" & Mid(sIt, 1, InStr(sIt, ":") - 1) & "'"
                            sAnd = sAnd & " AND "
                            sAnd = sAnd & "'" & Mid(sIt, InStr(sIt, ":") + 1) & "'"
                        Case 2
                            vData = ModUtility.GetSQLDate(Mid(sIt, 1, InStr(sIt, ":") - 1))
                            If vData.Trim <> "" Then
                                sAnd = sAnd & vData
                            End If
                            vData = ModUtility.GetSQLDate(Mid(sIt, InStr(sIt, ":") + 1))
                            If vData.Trim <> "" Then
                                sAnd = sAnd & " AND " & vData
                            End If

                        Case Else
                            ' Val reads only the leading number, so a bound that is not numeric
                            ' becomes 0.
                            sAnd = sAnd & Val(Trim(Mid(sIt, 1, InStr(sIt, ":") - 1)))
                            sAnd = sAnd & " AND "
                            sAnd = sAnd & Val(Trim(Mid(sIt, InStr(sIt, ":") + 1)))

                    End Select
                Else
                    ' The empty-string check above keeps this Substring call from failing. A
                    ' leading > or < is copied into the SQL as the comparison operator.
                    If (sIt.Substring(0, 1)) = ">" Or (sIt.Substring(0, 1)) = "<" Then
                        sAnd = sAnd & sIt.Substring(0, 1)
                        Select Case iType
                            Case 1
                                sAnd = sAnd & "'" & Mid(sIt, 2) & "'"
                            Case 2
                                vData = ModUtility.GetSQLDate(Mid(sIt, 2))
                                If vData.Trim <> "" Then
                                    sAnd = sAnd & vData
                                End If
                            Case Else
                                sAnd = sAnd & Val(Mid(sIt, 2))
                        End Select
                    Else
                        If InStr(sIt, "*") > 0 Or InStr(sIt, "?") > 0 And iType = 1 Then
                            sAnd = sAnd & " LIKE '" & Replace(Replace(sIt, "*", "%"), "?", "_") & "'"
                        Else
                            'in qusto caso si tratta di una ricerca di uguaglianza
                            'perche si sta ricerncado in un range oppure esplicitamente un doc particolare
                            Select Case iType
                                ' Type 0 is reached only before any known field has set a type;
                                ' only then is a plain value matched by exact equality.
                                Case 0

                                    sAnd = sAnd & "="
                                    sAnd = sAnd & "'" & sIt & "'"
                                Case 2
                                    vData = ModUtility.GetSQLDate(sIt)
                                    If vData.Trim <> "" Then
                                        vData = "=" & vData
                                        sAnd = sAnd & vData
                                    End If
                                ' For text and numeric types a plain value is a substring match,
                                ' so "35" also finds 135 or 350.
                                Case Else
                                    sAnd = sAnd & " LIKE "
                                    sAnd = sAnd & "'%" & sIt & "%'"
                            End Select
                        End If
                    End If
                End If
                ' Every alternative is written as the full field name plus its condition, then "
                ' OR ", so the field is repeated for each alternative.
                vRet = vRet & sNomeCampo & sAnd & " OR "
            Next
            ' Drops the trailing " OR " (4 characters) left by the loop; the brackets keep the
            ' alternatives together when the caller joins this filter to others with AND.
            If vRet.Length > 0 Then vRet = "(" & vRet.Substring(0, Len(vRet) - 4) & ")"
            AnalizzaFiltroCampo = vRet
        Catch ex As Exception
            ' On error the field adds an empty filter string to the caller's WHERE.
            AnalizzaFiltroCampo = ""
        End Try
    End Function
    '****************************************************************************** 

#End Region
End Class
