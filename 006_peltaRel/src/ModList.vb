''' <summary>
''' Loads a list's settings from the system tables, then builds and runs the list's SQL.
''' LoadParamListStandard reads the Lists row for the list number and picks the row for the
''' requested layout. It takes the default sort from GetOrderByList, then replaces sort and window
''' geometry with the user's saved ListsUsers row, and stores everything on the ClsConfigList
''' object. ExecuteQueryList later uses those ParamList values: it appends the caller's WHERE, lets
''' GestioneEccezioniListe rewrite the statement for the accounts list (LIST_CONTI), adds ORDER BY
''' and fills a DataSet. Failures become False returns, and some functions also pass Err.Number back
''' through iErrNumber.
''' </summary>
Module ModList
    'Costanti *****************************************************************
    ' Codici del Conto
    Public Const LIST_CONTI As Integer = 39
    ' ********************************************************************
    Public Function LoadParamListStandard(ByVal oConfigList As ConfigList.ClsConfigList, ByVal oConInfoList As DBConnection.ClsDBConnection, ByVal oConExecuteList As DBConnection.ClsDBConnection, ByRef iErrNumber As Integer) As Boolean
        Dim myAdapter As System.Data.OleDb.OleDbDataAdapter = Nothing
        Dim myData As DataSet = Nothing

        Try
            ' Reset first so a caller that gets True never sees an error code left over from an
            ' earlier call.
            iErrNumber = 0

            'Se la connessione è chiusa proviamo ad aprirla.
            If oConInfoList.ConnectionState = DBConnection.ClsDBConnection.TConnectionState.ConnectionOff Then
                If Not oConInfoList.OpenConnection(oConInfoList) Then
                    ' Raising jumps to the Catch, which copies 1000 into iErrNumber and returns
                    ' False.
                    Err.Raise(1000, , )
                End If
            End If

            ' If the connection is in any state other than On, nothing is loaded, yet the function
            ' still returns True.
            If oConInfoList.ConnectionState = DBConnection.ClsDBConnection.TConnectionState.ConnectionOn Then

                'Controlliamo sulla tabella di sistema Lists
                'Listanet prevede i Layout se non viene specificato il Layout assumiamo che sia 1
                Dim sSql As String = "SELECT ID,LayoutID,Lists.Caption,InComune,RetNumber,[Sql],[Standard] FROM Lists WHERE ID= " & oConfigList.ParamList.NumberList
                myAdapter = New System.Data.OleDb.OleDbDataAdapter(sSql, oConInfoList.ConnectionDB)

                myData = New DataSet()
                myAdapter.Fill(myData, "ListLayout")

                Dim rs As DataRowCollection = myData.Tables("ListLayout").Rows
                ' An unknown list number raises 1000 here, so callers can tell it apart from
                ' layout or database errors.
                If rs.Count = 0 Then Err.Raise(1000, , )

                oConfigList.ListLayout = myData
                ' The Lists query filters only on ID, so several layout rows can come back and the
                ' layout is chosen here. If no row has the requested LayoutID, indexing
                ' selectedRows(0) throws and the function returns False.
                Dim selectedRows As DataRow() = myData.Tables("ListLayout").Select("LayoutID=" & oConfigList.ParamList.LayoutID)
                oConfigList.ParamList.Caption = selectedRows(0).Item("Caption")
                oConfigList.ParamList.QuerySql = selectedRows(0).Item("Sql")
                oConfigList.ParamList.ReturnField = selectedRows(0).Item("RetNumber")
                ' ModUtility.C2Bool's result is tested against zero and turned into a Boolean, so
                ' any non-zero InComune value means true.
                oConfigList.ParamList.UseAlternativeDatabase = IIf(ModUtility.C2Bool(selectedRows(0).Item("InComune")) <> 0, True, False)
                oConfigList.ParamList.IsStandard = IIf(ModUtility.C2Bool(selectedRows(0).Item("Standard")) <> 0, True, False)

                'Imposto l'order by di default della lista
                oConfigList.ParamList.OrderBy = GetOrderByList(oConInfoList, oConfigList.ParamList.NumberList)

                'Carichiamo i settaggi salvati (larghezze colonne, collezione)
                Dim sFormID As String = ""
                If oConfigList.Parent IsNot Nothing Then
                    sFormID = oConfigList.Parent.Name.ToString
                End If
                ' FormID goes in as a positional OleDb "?" parameter, filled by the AddWithValue
                ' call below. With no parent form, an empty FormID is matched.
                sSql = "SELECT ListID,UserID,FormID,LayoutID,sOrder,CurLayout,Pos_Left,Pos_Top,Width,Height,flagFiltroDescr,NomeCampo,IdTipoRicerca FROM ListsUsers WHERE ListID=" & oConfigList.ParamList.NumberList & " AND UserID =" & oConfigList.UserId & " AND FormID=? AND LayoutID=" & oConfigList.ParamList.LayoutID
                myAdapter = New System.Data.OleDb.OleDbDataAdapter(sSql, oConInfoList.ConnectionDB)
                myAdapter.SelectCommand.Parameters.AddWithValue("FormID", sFormID)
                myData = New DataSet
                myAdapter.Fill(myData, "ListsUsers")
                rs = myData.Tables("ListsUsers").Rows
                ' The saved row wins over the default sort chosen just above. An empty or null
                ' sOrder becomes "", which removes the default ORDER BY.
                If rs.Count > 0 Then
                    oConfigList.ParamList.OrderBy = rs(0).Item("sOrder").ToString
                    ' A null in any of these columns turns into an empty string, which CInt
                    ' rejects. That sends control to the Catch and the whole load fails.
                    oConfigList.SettingList.LeftList = CInt(rs(0).Item("Pos_Left").ToString)
                    oConfigList.SettingList.TopList = CInt(rs(0).Item("Pos_Top").ToString)
                    oConfigList.SettingList.HeightList = CInt(rs(0).Item("Height").ToString)
                    oConfigList.SettingList.WidthList = CInt(rs(0).Item("Width").ToString)
                End If

                'Se la lista usa un database alternativo lo propago all'oggetto Execute
                oConExecuteList.UseAlternativeDatabase = oConfigList.ParamList.UseAlternativeDatabase
            End If

            LoadParamListStandard = True
        Catch ex As Exception
            ' For exceptions raised with Err.Raise this is 1000. For exceptions thrown by ADO.NET
            ' it is the number VB assigns to the exception.
            iErrNumber = Err.Number
            LoadParamListStandard = False
        Finally
            If Not myAdapter Is Nothing Then
                myAdapter.Dispose()
                myAdapter = Nothing
            End If
            If Not myData Is Nothing Then
                myData.Dispose()
                myData = Nothing
            End If
        End Try
    End Function

    Public Function LoadParamListAdvanced(ByVal oConfigList As ConfigList.ClsConfigList, ByVal oConInfoList As DBConnection.ClsDBConnection, ByVal oConExecuteList As DBConnection.ClsDBConnection, ByRef iErrNumber As Integer) As Boolean
        Try

            LoadParamListAdvanced = True
        Catch ex As Exception
            iErrNumber = Err.Number
            LoadParamListAdvanced = False
        End Try

    End Function

    Public Function CheckParamList(ByVal oParamList As StrList.ClsList, ByRef iErrNumber As Integer) As Boolean
        'Questa funzione controlla che i parametri inseriti siano sufficenti 
        'all'esecuzione della funzione;

        Try
            CheckParamList = True
        Catch ex As Exception
            iErrNumber = Err.Number
            CheckParamList = False
        End Try
    End Function

    Public Function ExecuteQueryList(ByVal oParmList As StrList.ClsList, ByVal ConnectionExecuteList As OleDb.OleDbConnection, ByRef oDataSet As DataSet) As Boolean
        Dim myAdapter As System.Data.OleDb.OleDbDataAdapter = Nothing
        Dim sErrMsg As String = ""

        Try
            Dim sQuerySQL As String = oParmList.QuerySql
            Dim sWhere As String = oParmList.WhereQuerySql

            'Aggiungo ilWhere se giA' presente nella query
            If sWhere <> "" Then
                ' Any occurrence of WHERE in the statement counts, and then the extra condition is
                ' joined with AND.
                If InStr(UCase(sQuerySQL), "WHERE", CompareMethod.Text) > 0 Then
                    sQuerySQL = sQuerySQL & " AND " & sWhere
                Else
                    sQuerySQL = sQuerySQL & " WHERE " & sWhere
                End If
            End If

            'Effettuo eventuali cambiamenti alle query della 37 e 39 in base alla ricerca per chiave
            If GestioneEccezioniListe(oParmList, sErrMsg) = True Then
                sQuerySQL = sErrMsg
            End If

            ' ORDER BY is appended last, after any rewrite, so it always follows the WHERE clause.
            If oParmList.OrderBy <> "" Then
                sQuerySQL = sQuerySQL & " ORDER BY " & oParmList.OrderBy
            End If

            myAdapter = New System.Data.OleDb.OleDbDataAdapter(sQuerySQL, ConnectionExecuteList)
            oDataSet = Nothing
            oDataSet = New DataSet()
            myAdapter.Fill(oDataSet, "ResultList")
            ExecuteQueryList = True
        Catch ex As Exception
            ' No error number is returned here. oDataSet may already be the new empty DataSet if
            ' Fill was what failed.
            ExecuteQueryList = False
        Finally
            If Not myAdapter Is Nothing Then
                myAdapter.Dispose()
                myAdapter = Nothing
            End If
        End Try
    End Function

    'Gestione eccezioni da effettuare per le query che agiscono diversamente
    'dallo standard della sm
    Private Function GestioneEccezioniListe(ByVal oParmList As StrList.ClsList, ByRef sNewQuerySql As String) As Boolean
        Dim posIniFrom As Integer
        Dim posIniWhere As Integer
        Dim sNewWhere As String = ""
        Dim sOriginalQuerySql As String
        Dim sOriginalWhere As String

        Try
            Dim iNumList As Integer = oParmList.NumberList

            Select Case iNumList
                Case LIST_CONTI

                    sNewWhere = ""
                    sOriginalQuerySql = oParmList.QuerySql
                    sOriginalWhere = oParmList.WhereQuerySql

                    ' InStr is 1-based, so 0 means the keyword is absent. Only the first FROM is
                    ' used as the split point.
                    posIniFrom = InStr(UCase(sOriginalQuerySql), "FROM", CompareMethod.Text)
                    posIniWhere = InStr(UCase(sOriginalQuerySql), "WHERE", CompareMethod.Text)

                    'Aggiungo ilWhere se giA' presente nella query
                    If sOriginalWhere <> "" Then
                        If posIniWhere > 0 Then
                            sOriginalQuerySql = sOriginalQuerySql & " AND " & sOriginalWhere
                        Else
                            sOriginalQuerySql = sOriginalQuerySql & " WHERE " & sOriginalWhere
                        End If
                    End If
                    ' The accounts condition joins the caller's WHERE, if one was just added, with AND.
                    posIniWhere = InStr(UCase(sOriginalQuerySql), "WHERE", CompareMethod.Text)

                    If posIniFrom > 0 Then
                        ' The text before FROM gets two computed columns inserted in front of it.
                        ' For example, with LenMastro 2 and LenConto 3, Mastro is the first 2
                        ' characters of CodCto and Conto the first 5.
                        sNewWhere = Mid(sOriginalQuerySql, 1, posIniFrom - 1) & ", Left(CodCto," & ModFunzKing.StrConti.LenMastro & ") AS Mastro " & _
                                    ",Left(CodCto," & ModFunzKing.StrConti.LenMastro + ModFunzKing.StrConti.LenConto & ") AS Conto "
                        ' posIniWhere here reflects the statement after the caller's filter was
                        ' appended, so the choice is between starting a WHERE and extending one.
                        If posIniWhere < 1 Then

                            'Metto la condizione di where sui conti a sconto
                            sNewWhere = sNewWhere & Mid(sOriginalQuerySql, posIniFrom) _
                                      & " WHERE Right(Left(CodCto," & ModFunzKing.StrConti.LenTot & ")," & _
                                      ModFunzKing.StrConti.LenSconto & ") <> '" & _
                                      New String("0"c, ModFunzKing.StrConti.LenSconto) & "' "
                        Else

                            'Metto la condizione di where sui conti a sconto
                            sNewWhere = sNewWhere & Mid(sOriginalQuerySql, posIniFrom) _
                                      & " AND Right(Left(CodCto," & ModFunzKing.StrConti.LenTot & ")," & _
                                      ModFunzKing.StrConti.LenSconto & ") <> '" & _
                                      New String("0"c, ModFunzKing.StrConti.LenSconto) & "' "
                        End If
                    Else
                        ' A statement without FROM cannot be split, so the rewrite is abandoned
                        ' and the caller keeps its own query.
                        Err.Raise(1000, , )
                    End If

                Case Else
                    sNewWhere = ""
            End Select

            'Solo se la stringa è vuota viene sollevato l'errore
            If sNewWhere = "" Then
                ' Lists outside the Select Case reach here with an empty string, so the function
                ' returns False and the caller's query is used unchanged.
                Err.Raise(1000, , )
            End If

            sNewQuerySql = sNewWhere
            GestioneEccezioniListe = True
        Catch ex As Exception
            ' Blanking the output means a False return never carries a partial statement back to
            ' ExecuteQueryList.
            sNewQuerySql = ""
            GestioneEccezioniListe = False
        End Try
    End Function

    Public Function LoadInformazioniSupplementari(ByVal oConfigList As ConfigList.ClsConfigList, ByVal oConInfoList As DBConnection.ClsDBConnection, ByVal oConExecuteList As DBConnection.ClsDBConnection, ByRef iErrNumber As Integer) As Boolean
        Try

            'Valido per tutte le liste
            Dim iNumList As Integer = oConfigList.ParamList.NumberList

            ' Only the accounts list needs extra data. For every other number the Select Case does
            ' nothing and the function returns True.
            Select Case iNumList
                Case LIST_CONTI
                    ' The account structure and the descriptions are loaded in this order. The
                    ' first loader that fails raises, and the second one is skipped.
                    If Not ModFunzKing.LoadStrutturaConti(oConInfoList) Then
                        Err.Raise(1000, , )
                    End If

                    If Not ModFunzKing.LoadDescrizioneConti(oConInfoList) Then
                        Err.Raise(1000, , )
                    End If
            End Select

            LoadInformazioniSupplementari = True
        Catch ex As Exception
            ' Unlike the parameter loaders, this Catch leaves iErrNumber as the caller passed it.
            LoadInformazioniSupplementari = False
        End Try
    End Function

    Public Function SaveLayout() As Boolean
        Try

            SaveLayout = True
        Catch ex As Exception
            SaveLayout = False
        End Try
    End Function

    Public Function DeleteLayout() As Boolean
        Try

            DeleteLayout = True
        Catch ex As Exception
            DeleteLayout = False
        End Try
    End Function

    Public Function GetOrderByList(ByVal oConInfoList As DBConnection.ClsDBConnection, ByVal iIDList As Integer) As String
        Dim sOrder As String = ""
        Dim sSql As String
        Dim rs As DataRowCollection
        Dim rsLevel As DataRow()
        Dim myAdapter As System.Data.OleDb.OleDbDataAdapter = Nothing
        Dim myData As DataSet = Nothing

        Try

            ' With a closed connection no query runs and the empty sOrder is returned.
            If oConInfoList.ConnectionState = DBConnection.ClsDBConnection.TConnectionState.ConnectionOn Then

                'Carico l'ordinamento di default valido per tutti gli utenti
                sSql = "SELECT ListID,Caption,Type,Caption,SQLOrder FROM ListOrders WHERE ListID=" & iIDList
                myAdapter = New System.Data.OleDb.OleDbDataAdapter(sSql, oConInfoList.ConnectionDB)

                myData = New DataSet()
                myAdapter.Fill(myData, "ListOrders")

                rs = myData.Tables("ListOrders").Rows
                ' A list with no ListOrders rows raises, and the Catch returns "", so the list
                ' runs without ORDER BY.
                If rs.Count = 0 Then Err.Raise(1000, , )

                ' An empty filter keeps every row. The sort argument orders them by Type
                ' ascending.
                rsLevel = myData.Tables("ListOrders").Select("", "Type")
                sOrder = ""
                For Each RowCheck As DataRow In rsLevel
                    sOrder = IIf(sOrder <> "", sOrder & ",", "") & RowCheck("SQLOrder")
                    ' Exit For stops after the first row, so only the SQLOrder of the lowest Type
                    ' is returned. For example, rows with Type 2 "Name" and Type 1 "Code" give
                    ' "Code".
                    Exit For
                Next
            End If

            GetOrderByList = sOrder
        Catch ex As Exception
            GetOrderByList = ""
        Finally
            If Not myAdapter Is Nothing Then
                myAdapter.Dispose()
                myAdapter = Nothing
            End If
            If Not myData Is Nothing Then
                myData.Dispose()
                myData = Nothing
            End If
        End Try
    End Function
End Module
