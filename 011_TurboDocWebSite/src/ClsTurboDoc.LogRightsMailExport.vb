Imports System.IO
Imports System.Data.SqlClient
Imports System.Xml.Serialization

Imports System.Web.Mail
Imports System.Web
Imports VB = Microsoft.VisualBasic

Partial Public Class ClsTurboDoc

    ''' <summary>
    ''' Expects sLogWeb to hold eight pipe-separated fields in the same order as the LogWeb columns:
    ''' company code, type, operation, file name, document ID, user, date-time and IP address. Any
    ''' failure returns False with no error text. This includes a record with fewer than eight
    ''' fields, a conversion error or a False from ExecuteSql.
    ''' </summary>
    Public Function InsertLogWeb(ByVal sLogWeb As String) As Boolean
        Dim Cls_WS As Cls_WS_Client = Nothing
        Dim sSql As String
        Dim sErr As String = ""
        Dim vettData() As String
        Try
            ' Fields are split on every '|' with no escaping, so a value that contains '|' shifts
            ' all later columns. A missing index throws, and the Catch turns that into False.
            vettData = sLogWeb.Split("|"c)

            ' Every method here builds its own web-service client from the class-level URL and
            ' credentials, and drops the reference in Finally.
            Cls_WS = New Cls_WS_Client(sUrlService, sUserService, sPasswordService)

            sSql = "INSERT INTO LogWeb(CodSocieta ,Tipo, Operazione, NomeFile, IDDoc, Utente, DataOra, IndirizzoIP) VALUES ("
            sSql = sSql & "'" & Apici(vettData(0)) & "',"
            sSql = sSql & "'" & Apici(vettData(1)) & "',"
            sSql = sSql & "'" & Apici(vettData(2)) & "',"
            ' The quote for the IDDoc value is opened at the end of this line and closed on the
            ' next one, so the document ID is sent as a quoted literal like the text fields.
            sSql = sSql & "'" & Apici(vettData(3)) & "','"
            sSql = sSql & "" & Apici(vettData(4)) & "',"
            sSql = sSql & "'" & Apici(vettData(5)) & "',"
            ' The date-time is appended without quotes, so whatever GetSQLDateTime returns must
            ' already be a complete SQL literal.
            sSql = sSql & "" & GetSQLDateTime(vettData(6)) & ","
            sSql = sSql & "'" & Apici(vettData(7)) & "')"

            ' Log statements go to the fixed "ComuneTDOC" database, not sDatabase. A service
            ' failure is raised as error 1000 so that the Catch handles it.
            If Cls_WS.WebService.ExecuteSql(Cls_WS.auth, "ComuneTDOC", sSql, sErr) = False Then
                Err.Raise(1000, , sErr)
            End If

            Return True

        Catch ex As Exception
            Return False
        Finally
            Cls_WS = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Replaces one user's web rights in two separate service calls: a DELETE of every DirittiWeb
    ''' row for vRights(0), then a single INSERT. vRights needs at least seven elements: user,
    ''' ConfSend, DistTest, LimitaUpload, MaxUpload, InserimentoMulti and RicercaMultiUtente. If the
    ''' INSERT fails after the DELETE succeeded, the user has no rights row, and the message is
    ''' returned in sErr.
    ''' </summary>
    Public Function InserisciDiritti(ByVal vRights() As String, ByRef sErr As String) As Boolean
        Dim Cls_WS As Cls_WS_Client = Nothing
        Dim sSql As String
        Dim sErrore As String = ""
        Try
            Cls_WS = New Cls_WS_Client(sUrlService, sUserService, sPasswordService)

            sSql = "DELETE DirittiWeb WHERE Utente = '" & Apici(vRights(0)) & "'"
            If Cls_WS.WebService.ExecuteSql(Cls_WS.auth, "ComuneTDOC", sSql, sErrore) = False Then
                Err.Raise(1000, , sErrore)
            End If


            ' MaxUpload is listed only when vRights(4) is numeric. For example, "50" gives seven
            ' columns with 50 written as is, while "" gives six columns and MaxUpload is left out
            ' of the INSERT.
            If IsNumeric(vRights(4)) = True Then
                sSql = " INSERT INTO DirittiWeb(Utente,ConfSend,DistTest,LimitaUpload,MaxUpload,InserimentoMulti,RicercaMultiUtente) VALUES ("
            Else
                sSql = " INSERT INTO DirittiWeb(Utente,ConfSend,DistTest,LimitaUpload,InserimentoMulti,RicercaMultiUtente) VALUES ("
            End If

            sSql = sSql & "'" & Apici(vRights(0)) & "',"
            sSql = sSql & "" & GetSQLBool(vRights(1)) & ","
            sSql = sSql & "" & GetSQLBool(vRights(2)) & ","
            sSql = sSql & "" & GetSQLBool(vRights(3)) & ","

            ' This must test the same condition as the column-list choice above, so that the
            ' number of values matches the number of columns.
            If IsNumeric(vRights(4)) = True Then
                sSql = sSql & "" & vRights(4) & ","
            End If

            sSql = sSql & "" & GetSQLBool(vRights(5)) & ","
            sSql = sSql & "" & GetSQLBool(vRights(6)) & ""
            sSql = sSql & ")"

            If Cls_WS.WebService.ExecuteSql(Cls_WS.auth, "ComuneTDOC", sSql, sErrore) = False Then
                Err.Raise(1000, , sErrore)
            End If
            Return True
        Catch ex As Exception
            ' A VB Catch also fills Err, so Err.Description gives the message of whichever
            ' exception was caught, including the service text raised above.
            sErr = Err.Description
            Return False
        Finally
            Cls_WS = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Runs a query built entirely by the caller against ComuneTDOC and fills ds through the ByRef
    ''' parameter. On failure the service message is returned in sErr.
    ''' </summary>
    Public Function GetLogWeb(ByVal sSql As String, ByRef ds As DataSet, ByRef sErr As String) As Boolean
        Dim Cls_WS As Cls_WS_Client = Nothing
        Dim sErrore As String = ""
        Try
            Cls_WS = New Cls_WS_Client(sUrlService, sUserService, sPasswordService)

            If Cls_WS.WebService.ExecuteSqlDataSet(Cls_WS.auth, "ComuneTDOC", sSql, ds, sErrore) = False Then
                Err.Raise(1000, , sErrore)
            End If
            Return True
        Catch ex As Exception
            sErr = Err.Description
            Return False
        Finally
            Cls_WS = Nothing
        End Try
    End Function

    ''' <summary>
    ''' No return type is declared, so True or False comes back as Object. For each recipient name,
    ''' one Posta row is inserted. The row links the recipient's ID to the document and the sender,
    ''' sets both status fields to 0, and stores sTextMail as the note.
    ''' </summary>
    Public Function InviaMailDaWeb(ByVal CollListaUtenti As VB.Collection, ByVal IDMittente As Integer, ByVal sDestinatario As String, ByVal iIDDocumento As Integer, ByVal sOggetto As String, ByVal sTextMail As String, ByRef sDescErr As String)
        Dim Cls_WS As Cls_WS_Client = Nothing
        Dim sErrore As String = ""
        Dim vettUte As Object
        Dim p As Integer
        Dim iIDUtente As Integer
        Dim Utente As Object
        Dim sSql As String
        Try
            Cls_WS = New Cls_WS_Client(sUrlService, sUserService, sPasswordService)
            ' Recipients are separated by semicolons. For example, "a; b;;" gives "a", " b", ""
            ' and "". Trimmed blanks are skipped, so stray or trailing separators are harmless.
            vettUte = Split(sDestinatario, ";", -1, CompareMethod.Text)
            For p = 0 To UBound(vettUte)
                If Trim(vettUte(p)) <> "" Then
                    ' Users are looked up under the key "K_" plus the trimmed name, and element 0
                    ' of the stored item is taken as the user ID. An unknown name throws and stops
                    ' the loop. Rows already inserted for earlier recipients stay, and the
                    ' function returns False with the message in sDescErr.
                    Utente = CollListaUtenti("K_" & Trim(vettUte(p)))
                    iIDUtente = Utente(0)
                    sSql = "INSERT INTO Posta(Utente,Documento,Mittente,StatoMittente,StatoDestinatario,Nota) "
                    sSql = sSql & " VALUES(" & iIDUtente & ", " & iIDDocumento & "," & IDMittente & " ,0,0,'" & Apici(sTextMail) & "')"
                    ' Mail rows go to sDatabase, unlike the log and rights tables, which use
                    ' ComuneTDOC.
                    If Not Cls_WS.WebService.ExecuteSql(Cls_WS.auth, sDatabase, sSql, sErrore) Then Err.Raise(1000, , sErrore)
                End If
            Next
            Return True
        Catch ex As Exception
            sDescErr = Err.Description
            Return False
        Finally
            Cls_WS = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Reads every user ordered by ID and returns the Utente column joined with a "||" after each
    ''' name. For example, two users give "a||b||".
    ''' </summary>
    Public Function GetUtentiTurboDoc(ByRef sUte As String, ByRef sDescErr As String) As Boolean
        Dim Cls_WS As Cls_WS_Client = Nothing
        Dim tblVolTemp As DataTable
        Dim sErrore As String = ""
        Dim sSql As String
        Dim Utente As Object
        Dim sRet As String = ""


        tblVolTemp = Nothing
        sSql = ""
        Try
            Cls_WS = New Cls_WS_Client(sUrlService, sUserService, sPasswordService)

            sSql = "SELECT ID,Utente,PassWord,NomeCognome,Supervisore,Protocollo,[Data Sistema],FileFoto,StatoUte,WebAttivo,PWDCodificata,UserKing FROM UTENTI ORDER BY ID"

            If Cls_WS.WebService.ExecuteSqlDataTable(Cls_WS.auth, "ComuneTDOC", sSql, tblVolTemp, sErrore) = False Then
                Err.Raise(1000, , sErrore)
            End If
            ' Each row is read late-bound. Index 1 is the second selected column, Utente.
            For Each Utente In tblVolTemp.Rows
                sRet = sRet & Utente(1) & "||"
            Next
            Return True
        Catch ex As Exception
            sDescErr = Err.Description
            Return False
        Finally
            ' sUte is set in Finally, so the caller always gets whatever was collected, which is
            ' an empty string if the query failed.
            sUte = sRet
            Cls_WS = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Builds a search over Documenti (alias D) left-joined to Dati and returns the result in
    ''' oDataSetSql. The first item of StrutColl must be an array of StrutCampoDoc giving each
    ''' field's column, filter text and display names. The WHERE clause is built in order: per-field
    ''' filters, document state, the StatoDoc&lt;&gt;4 condition, document type, last modifier and
    ''' modification dates. Each step adds " AND " only when something is already there. The service
    ''' is called only after the query text is complete.
    ''' </summary>
    Public Function RicercaToFile(ByVal StrutColl As VB.Collection, ByVal oStatoDoc As String, ByVal SelDoc As String, ByRef oDataSetSql As DataSet, ByRef sDescErr As String, ByRef sUtenteWeb As String, _
                          ByVal sDataDaMod As String, ByVal sDataAMod As String, Optional ByVal sOrdine As String = "") As Boolean

        Dim Cls_WS As Cls_WS_Client = Nothing
        Dim sErrore As String = ""
        Dim vStrut() As StrutCampoDoc

        Dim p As Integer
        Dim sSql As String
        Dim sWhereCampo As String
        Dim sCampoDoc As String
        Dim bMultiSel As Boolean
        Dim sSelect As String
        Dim sCampoVideo As String
        Dim vettTipo() As String
        Dim IDUtente As Integer

        Dim sFiltroCampo As String
        Dim sWhereDato As String
        Dim iTypeValue As Integer
        Dim sTabella As String

        'Gestione strutture con sezioni

        Try
            vStrut = StrutColl.Item(1)


            sWhereCampo = ""
            sWhereDato = ""
            ' A '|' in SelDoc means several document types were chosen. Result columns are then
            ' titled with Identificativo instead of LabelCampo, and the type filter becomes an IN
            ' list.
            bMultiSel = (InStr(SelDoc, "|", CompareMethod.Text) > 0)
            sSelect = "TipoDoc as [Tipo Documento] "
            ' Indices run from 0 to TC_TD_SAVEFORMABN inclusive, so vStrut needs at least
            ' TC_TD_SAVEFORMABN + 1 entries.
            For p = 0 To TC_TD_SAVEFORMABN
                sCampoDoc = vStrut(p).CampoDB
                sFiltroCampo = vStrut(p).TextRic
                If bMultiSel = True Then
                    sCampoVideo = vStrut(p).Identificativo
                Else
                    sCampoVideo = vStrut(p).LabelCampo
                End If
                ' An empty filter, a lone double quote or two single quotes all count as no filter
                ' for that field.
                If sFiltroCampo <> "" AndAlso (sFiltroCampo <> Chr(34)) AndAlso (sFiltroCampo <> "''") Then
                    iTypeValue = TipoValoreCampo(sCampoDoc, iTypeValue)
                    ' Like "dato#" matches exactly one digit. So "dato3" becomes "Dati.dato3" and
                    ' "lista1" becomes "Dati.lista1", while "dato10" or any other column gets the
                    ' prefix "D.".
                    sTabella = IIf(sCampoDoc.ToLower Like "dato#" Or sCampoDoc.ToLower Like "lista#", "Dati.", "D.")
                    ' Filters that contain a comparison sign have their single quotes removed
                    ' before AnalizzaFiltroCampo sees them. Other filters are passed unchanged.
                    If InStr(sFiltroCampo, "<", CompareMethod.Text) > 0 Or InStr(sFiltroCampo, ">", CompareMethod.Text) > 0 Then
                        sWhereDato = AnalizzaFiltroCampo(sTabella & sCampoDoc, Replace(sFiltroCampo, "'", ""), iTypeValue)
                        sWhereCampo = IIf(sWhereCampo <> "", sWhereCampo & " AND ", "") & sWhereDato
                    Else
                        sWhereDato = AnalizzaFiltroCampo(sTabella & sCampoDoc, sFiltroCampo, iTypeValue)
                        sWhereCampo = IIf(sWhereCampo <> "", sWhereCampo & " AND ", "") & sWhereDato
                    End If
                End If

                ' A field is added to the SELECT only when it has a display name. NUMPROT and
                ' DATAPROT are never added by this loop, whatever their case.
                If sCampoVideo <> "" Then
                    If UCase(sCampoDoc) <> "NUMPROT" And Not UCase(sCampoDoc) = "DATAPROT" Then
                        sSelect = sSelect & "," & sCampoDoc & " AS [ " & sCampoVideo & "]"
                    End If
                End If
            Next p
            sSelect = sSelect & ",NomeFileImg as [Nome File Documento] "

            ' Each listed state adds its StatoDoc condition, and "Documento Web" accepts either 9
            ' or 2. "Tutti" and any unlisted text add none.
            Select Case Trim(oStatoDoc)
                Case "Tutti"

                Case "Parcheggiato"
                    sWhereCampo = IIf(Len(sWhereCampo) > 0, sWhereCampo & " AND ", "")
                    sWhereCampo = sWhereCampo & " (StatoDoc=" & 1 & ") "
                Case "Fascicolato"
                    sWhereCampo = IIf(Len(sWhereCampo) > 0, sWhereCampo & " AND ", "")
                    sWhereCampo = sWhereCampo & " (StatoDoc=" & -2 & ") "
                Case "Archiviato"
                    sWhereCampo = IIf(Len(sWhereCampo) > 0, sWhereCampo & " AND ", "")
                    sWhereCampo = sWhereCampo & " (StatoDoc=" & 3 & ") "
                Case "Sospeso"
                    sWhereCampo = IIf(Len(sWhereCampo) > 0, sWhereCampo & " AND ", "")
                    sWhereCampo = sWhereCampo & " (StatoDoc=" & 5 & ") "
                Case "Qualificato"
                    sWhereCampo = IIf(Len(sWhereCampo) > 0, sWhereCampo & " AND ", "")
                    sWhereCampo = sWhereCampo & " (StatoDoc=" & 6 & ") "
                Case "Archiviato Gestionale"
                    sWhereCampo = IIf(Len(sWhereCampo) > 0, sWhereCampo & " AND ", "")
                    sWhereCampo = sWhereCampo & " (StatoDoc=" & 7 & ") "
                Case "Documento Web"
                    sWhereCampo = IIf(Len(sWhereCampo) > 0, sWhereCampo & " AND ", "")
                    sWhereCampo = sWhereCampo & " (StatoDoc=" & 9 & " OR StatoDoc=" & 2 & ") "
                Case "Parcheggiato Web"
                    sWhereCampo = IIf(Len(sWhereCampo) > 0, sWhereCampo & " AND ", "")
                    sWhereCampo = sWhereCampo & " (StatoDoc=" & 9 & ") "
                Case "Parcheggiato Web da completare"
                    sWhereCampo = IIf(Len(sWhereCampo) > 0, sWhereCampo & " AND ", "")
                    sWhereCampo = sWhereCampo & " (StatoDoc=" & 2 & ") "
            End Select
            ' This condition is added for every state, so the WHERE clause is never empty from
            ' here on. That is why the type clauses below begin directly with " AND".
            sWhereCampo = IIf(Len(sWhereCampo) > 0, sWhereCampo & " AND ", "")
            sWhereCampo = sWhereCampo & " (StatoDoc<>" & 4 & ") "
            If InStr(SelDoc, "|", CompareMethod.Text) > 0 Then
                vettTipo = SelDoc.Split("|"c)
                sWhereCampo = sWhereCampo & " AND TipoDoc IN ( "
                For p = 0 To UBound(vettTipo)
                    sWhereCampo = sWhereCampo & "'" & Apici(vettTipo(p)) & "', "
                Next p

                ' Removes the ", " left by the last pass of the loop. For example, "A|B" becomes
                ' "TipoDoc IN ( 'A', 'B')".
                sWhereCampo = VB.Left(sWhereCampo, Len(sWhereCampo) - 2)
                sWhereCampo = sWhereCampo & ")"
            Else
                sWhereCampo = sWhereCampo & " AND TipoDoc = '" & Apici(SelDoc) & "'"
            End If

            If sUtenteWeb <> "" Then

                ' Only a positive ID adds the last-modifier filter. Any other result leaves the
                ' search unfiltered by user.
                IDUtente = GetIDUser(sUtenteWeb)

                If IDUtente > 0 Then
                    sWhereCampo = IIf(Len(sWhereCampo) > 0, sWhereCampo & " AND ", "")
                    sWhereCampo = sWhereCampo & " (IdUteUltMod=" & IDUtente & ") "

                End If
            End If

            ' If both dates are valid, the filter is an inclusive BETWEEN. If only one is valid,
            ' the filter is equality to that date. If neither is valid, no date filter is added.
            If IsDate(sDataDaMod) And IsDate(sDataAMod) = True Then

                sWhereCampo = IIf(Len(sWhereCampo) > 0, sWhereCampo & " AND ", "")
                sWhereCampo = sWhereCampo & " (DataUltMod BETWEEN " & GetSQLDate(sDataDaMod) & " AND " & GetSQLDate(sDataAMod) & ") "

            ElseIf IsDate(sDataDaMod) = True Then

                sWhereCampo = IIf(Len(sWhereCampo) > 0, sWhereCampo & " AND ", "")
                sWhereCampo = sWhereCampo & " (DataUltMod=" & GetSQLDate(sDataDaMod) & ") "

            ElseIf IsDate(sDataAMod) = True Then
                sWhereCampo = IIf(Len(sWhereCampo) > 0, sWhereCampo & " AND ", "")
                sWhereCampo = sWhereCampo & " (DataUltMod=" & GetSQLDate(sDataAMod) & ") "

            End If

            sSql = "SELECT " & sSelect & " FROM Documenti D LEFT JOIN Dati ON D.id = Dati.idProt "
            sSql = sSql & IIf(Len(sWhereCampo) > 0, " WHERE " & sWhereCampo, "")


            ' sOrdine is appended verbatim as the ORDER BY expression.
            If sOrdine <> "" Then
                sSql = sSql & " ORDER BY " & sOrdine
            End If

            Cls_WS = New Cls_WS_Client(sUrlService, sUserService, sPasswordService)

            If Cls_WS.WebService.ExecuteSqlDataSet(Cls_WS.auth, sDatabase, sSql, oDataSetSql, sErrore) = False Then
                Err.Raise(1000, , sErrore)
            End If
            Return True

        Catch ex As Exception
            sDescErr = Err.Description
            Return False
        Finally
            Cls_WS = Nothing
        End Try

    End Function

End Class
