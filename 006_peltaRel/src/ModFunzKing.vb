' Loads an account-code layout and a lookup of account descriptions into module-level state.
' LoadStrutturaConti must run first, because LoadDescrizioneConti builds its filter from the
' lengths it stores; the two lookup functions then read only the in-memory collection, and any
' raised error or query failure surfaces as False.
Imports peltaRel.DBConnection

Module ModFunzKing
    Public StrConti As StrutturaConti
    Public CollDescConti As Collection
    Public Structure StrutturaConti
        Dim LenMastro As Integer
        Dim LenConto As Integer
        Dim LenSconto As Integer
        Dim LenTot As Integer
    End Structure
    Public Function LoadStrutturaConti(ByVal oConInfoList As ClsDBConnection) As Boolean
        Dim sSelectSql As String
        Dim oDTable As DataTable = Nothing
        Dim oDrow As DataRow
        Try
            sSelectSql = "SELECT LenMastro,LenConto,LenSconto FROM StrutCont"
            If Not oConInfoList.ExecuteSql(sSelectSql, oDTable) Then
                Err.Raise(ERR_PARM_NOT_VALID)
            End If

            If oDTable.Rows.Count < 1 Then
                Err.Raise(ERR_PARM_NOT_VALID)
            End If
            oDrow = oDTable.Rows(0)

            ' The lengths come from the first StrutCont row, and LenTot is their sum, e.g. 2, 2
            ' and 3 give 7.
            StrConti.LenMastro = C2Int(oDrow("LenMastro"))
            StrConti.LenConto = C2Int(oDrow("LenConto"))
            StrConti.LenSconto = C2Int(oDrow("LenSconto"))
            StrConti.LenTot = StrConti.LenMastro + StrConti.LenConto + StrConti.LenSconto

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Function LoadDescrizioneConti(ByVal oConExeList As ClsDBConnection) As Boolean
        Dim sSelectSql As String
        Dim oDTable As DataTable = Nothing
        Dim oDrow As DataRow
        Try
            ' Keeps codes whose last LenSconto characters within the first LenTot are all zeros:
            ' with lengths 2, 2 and 3 the filter is Right(Left(CodCto,7),3) = '000'.
            sSelectSql = "SELECT codCto,Descrizione FROM Conti WHERE Right(Left(CodCto," &
                         StrConti.LenTot & ")," & StrConti.LenSconto & ") = '" & New String("0"c, StrConti.LenSconto) & "' "

            If Not oConExeList.ExecuteSql(sSelectSql, oDTable) Then
                Err.Raise(ERR_PARM_NOT_VALID)
            End If

            If oDTable.Rows.Count < 1 Then
                Err.Raise(ERR_PARM_NOT_VALID)
            End If

            CollDescConti = Nothing
            CollDescConti = New Collection
            For Each oDrow In oDTable.Rows
                ' A repeated codCto makes Add throw, so the load returns False with the collection
                ' only partly filled.
                CollDescConti.Add(oDrow, "K_" & oDrow("codCto"))

            Next

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Falls back to returning the code itself when the key is missing or the collection was never
    ''' loaded.
    ''' </summary>
    Public Function GetDescrizioneConto(ByVal oConExeList As ClsDBConnection, ByVal sCodiceConto As String) As String
        Try
            Dim oDrow As DataRow = CollDescConti("K_" & sCodiceConto)
            Return oDrow("Descrizione")
        Catch ex As Exception
            Return sCodiceConto
        End Try
    End Function
    ''' <summary>
    ''' Same lookup and fallback as GetDescrizioneConto, using the same K_ key.
    ''' </summary>
    Public Function GetDescrizioneMastro(ByVal oConExeList As ClsDBConnection, ByVal sCodiceMastro As String) As String
        Try
            Dim oDrow As DataRow = CollDescConti("K_" & sCodiceMastro)
            Return oDrow("Descrizione")
        Catch ex As Exception
            Return sCodiceMastro
        End Try
    End Function
End Module
