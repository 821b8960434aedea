''' <summary>
''' Splits a SQL SELECT statement into its clauses by plain text search and derives the list of
''' table names from the FROM clause. GetStrutturaQuerySQL fills a QuerySQL structure, and
''' GetListTableQuery calls it and works only on its SqlFROM part.
''' </summary>
Module ModGestQuerySql
    ''' <summary>
    ''' Each clause runs from its keyword, which it keeps, to the next keyword present in the fixed
    ''' order SELECT, FROM, WHERE, GROUP BY, HAVING, ORDER BY, or to the end. For SELECT a FROM t
    ''' WHERE x=1 ORDER BY a this yields 'SELECT a', 'FROM t', 'WHERE x=1' and 'ORDER BY a', with
    ''' GROUP BY and HAVING empty.
    ''' </summary>
    Public Function GetStrutturaQuerySQL(ByVal sSql As String, ByRef oSqlQuery As QuerySQL) As Boolean
        Dim iStartSelect As Integer
        Dim iStartFrom As Integer
        Dim iStartWhere As Integer
        Dim iStartGrupBy As Integer
        Dim iStartHaving As Integer
        Dim iStartOrderBy As Integer

        Dim GetStartPos As Integer
        Dim GetEndPos As Integer
        Dim sStrErrori As String = ""
        Dim sDescrizioneErrore As String = ""

        Try
            ' InStr with CompareMethod.Text finds the first match ignoring case and returns 0 when
            ' the keyword is absent.
            iStartSelect = InStr(sSql, "SELECT", CompareMethod.Text)
            iStartFrom = InStr(sSql, "FROM", CompareMethod.Text)
            iStartWhere = InStr(sSql, "WHERE", CompareMethod.Text)
            iStartGrupBy = InStr(sSql, "GROUP BY", CompareMethod.Text)
            iStartHaving = InStr(sSql, "HAVING", CompareMethod.Text)
            iStartOrderBy = InStr(sSql, "ORDER BY", CompareMethod.Text)

            If (iStartSelect = 0) Then
                Err.Raise(ERR_PARM_NOT_VALID)
            End If

            '****************************************************************
            'SQL - SELECT *****
            GetStartPos = iStartSelect
            ' When FROM is absent the length here is negative, Mid throws, and the function
            ' returns False just as the later FROM check would.
            GetEndPos = iStartFrom
            oSqlQuery.SqlSELECT = Trim(Mid(sSql, GetStartPos, GetEndPos - GetStartPos))

            '****************************************************************
            'SQL - FROM *****
            If (iStartFrom = 0) Then
                Err.Raise(ERR_PARM_NOT_VALID)
            End If
            GetStartPos = iStartFrom
            If (iStartWhere > 0) Then
                GetEndPos = iStartWhere
            ElseIf (iStartGrupBy > 0) Then
                GetEndPos = iStartGrupBy
            ElseIf (iStartHaving > 0) Then
                GetEndPos = iStartHaving
            ElseIf (iStartOrderBy > 0) Then
                GetEndPos = iStartOrderBy
            Else
                ' Len + 1 makes the Mid length reach the last character.
                GetEndPos = Len(sSql) + 1
            End If
            oSqlQuery.SqlFROM = Trim(Mid(sSql, GetStartPos, GetEndPos - GetStartPos))

            '****************************************************************
            'SQL - WHERE 
            If (iStartWhere > 0) Then
                GetStartPos = iStartWhere
                If (iStartGrupBy > 0) Then
                    GetEndPos = iStartGrupBy
                ElseIf (iStartHaving > 0) Then
                    GetEndPos = iStartHaving
                ElseIf (iStartOrderBy > 0) Then
                    GetEndPos = iStartOrderBy
                Else
                    GetEndPos = Len(sSql) + 1
                End If
                oSqlQuery.SqlWHERE = Trim(Mid(sSql, GetStartPos, GetEndPos - GetStartPos))
            Else
                oSqlQuery.SqlWHERE = ""
            End If


            '****************************************************************
            'SQL - GRUOP BY
            If (iStartGrupBy > 0) Then
                GetStartPos = iStartGrupBy
                If (iStartHaving > 0) Then
                    GetEndPos = iStartHaving
                ElseIf (iStartOrderBy > 0) Then
                    GetEndPos = iStartOrderBy
                Else
                    GetEndPos = Len(sSql) + 1
                End If
                oSqlQuery.SqlGROUPBY = Trim(Mid(sSql, GetStartPos, GetEndPos - GetStartPos))
            Else
                oSqlQuery.SqlGROUPBY = ""
            End If

            '****************************************************************
            'SQL - HAVING
            If (iStartHaving > 0) Then
                GetStartPos = iStartHaving
                If (iStartOrderBy > 0) Then
                    GetEndPos = iStartOrderBy
                Else
                    GetEndPos = Len(sSql) + 1
                End If
                oSqlQuery.SqlHAVING = Trim(Mid(sSql, GetStartPos, GetEndPos - GetStartPos))
            Else
                oSqlQuery.SqlHAVING = ""
            End If

            '****************************************************************
            'SQL - ORDER BY 
            If (iStartOrderBy > 0) Then
                GetStartPos = iStartOrderBy
                GetEndPos = Len(sSql) + 1
                oSqlQuery.SqlORDERBY = Trim(Mid(sSql, GetStartPos, GetEndPos - GetStartPos))
            Else
                oSqlQuery.SqlORDERBY = ""
            End If


            ' On failure, the fields already assigned stay in oSqlQuery.
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Returns the table names from the FROM clause, or an empty array if anything throws.
    ''' </summary>
    Public Function GetListTableQuery(ByVal sQuerySql As String) As String()
        Dim customTableNameList As String()
        Dim iCutCount As Integer
        Dim iPosFinale As Integer
        Dim oQuery As QuerySQL
        Dim sTableList As String
        customTableNameList = New String(-1) {}
        oQuery = Nothing

        Try
            If Not GetStrutturaQuerySQL(sQuerySql, oQuery) Then
            End If

            sTableList = oQuery.SqlFROM
            ' Drops the leading FROM keyword, matched case-insensitively.
            sTableList = Trim(Replace(sTableList, "FROM ", "", , , CompareMethod.Text))

            ' Joins become '-' and ON becomes '*': FROM a INNER JOIN b ON a.id=b.id turns into
            ' 'a-b*a.id=b.id', the tail after '*' is cut, and the result is {'a','b'}.
            If InStr(sTableList, "JOIN", CompareMethod.Text) > 0 Then
                sTableList = Replace(sTableList, " INNER JOIN ", "-", , , CompareMethod.Text)
                sTableList = Replace(sTableList, " LEFT JOIN ", "-", , , CompareMethod.Text)
                sTableList = Replace(sTableList, " ON ", "*", , , CompareMethod.Text)
                iCutCount = NumOccorenzeChar(sTableList, "*")

                ' Removes the single ON condition in one step.
                If iCutCount = 1 Then
                    iPosFinale = InStr(sTableList, "*", CompareMethod.Text) - 1
                    sTableList = Mid(sTableList, 1, iPosFinale)
                End If
            End If
            sTableList = Replace(sTableList, " ", "", , , CompareMethod.Text)
            ' Without JOIN there is no '-', so a comma list such as 'a, b' comes back as the
            ' single element 'a,b'.
            customTableNameList = sTableList.Split("-"c)
            ' With more than one JOIN each name still carries its ON condition after "*".
            For i As Integer = 0 To customTableNameList.Length - 1
                customTableNameList(i) = customTableNameList(i).Split("*"c)(0)
            Next
            Return customTableNameList
        Catch ex As Exception
            Return New String(-1) {}
        End Try
    End Function
    ''' <summary>
    ''' Clause texts from GetStrutturaQuerySQL, each starting with its own keyword and empty when
    ''' the clause is absent.
    ''' </summary>
    Public Structure QuerySQL
        Dim SqlSELECT As String
        Dim SqlFROM As String
        Dim SqlWHERE As String
        Dim SqlGROUPBY As String
        Dim SqlHAVING As String
        Dim SqlORDERBY As String
    End Structure
End Module
