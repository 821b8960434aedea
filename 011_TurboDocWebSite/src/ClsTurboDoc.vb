' Wraps a remote SQL web service for a document-management web site. Each public method builds a
' Cls_WS_Client from the URL, user and password read in the constructor and sends a fixed SELECT
' against the ComuneTDOC database. The returned DataTable becomes a Boolean, an ID, or a
' Collection keyed "K_" plus a user or company code. A failed call is turned into an exception by
' Err.Raise, so one Catch reports Err.Description through a ByRef error argument. List methods
' hand back their collection in Finally, and GetSocietaWeb relies on UserWebName being set first.
Imports System.Data.SqlClient
Imports System.Configuration

Imports System.IO


Partial Public Class ClsTurboDoc

    ''' <summary>
    ''' Filled once in New from AppSettings; every method passes these three values to a new
    ''' Cls_WS_Client of its own.
    ''' </summary>
    Private sUrlService As String
    Private sUserService As String
    Private sPasswordService As String


    Const STR_CREATE = 1
    Const STR_MODIFY = 2
    Const STR_SENDTO = 3
    Const STR_ROLLBACK = 4

    Const DOCINSERIMENTO = 1
    Const DOCEDIT = 2
    Const DOCARCHIVIAZIONE = 3
    Const DOCVISUALIZZAZIONE = 4

    Const CONST_SCAMPI_F = "D.id,Count(DISTINCT I.ID)as Img,Count(DISTINCT A.ID) AS Allegati,  D.TipoDoc, D.StatoDoc, " & _
                           "D.campokey3, D.campokey2,D.NumDoc,D.DataDoc,DA.dato2,D.campokey5,D.NumProt, D.DataProt, D.Oggetto,D.campokey1,D.campokey4,D.campokey6,D.campokey7,D.campokey8, " & _
                           "D.campokey9, DA.dato1, DA.dato3, DA.dato4, DA.lista1, DA.lista2, DA.lista3,D.NomeFileImg,cast(D.NoteDoc AS nvarchar(MAX)) AS NoteDoc"

    ''' <summary>
    ''' Same columns as CONST_SCAMPI_F in a different order, with a leading space before D.id.
    ''' </summary>
    Const CONST_SCAMPI = " D.id,Count(DISTINCT I.ID)as Img,Count(DISTINCT A.ID) AS Allegati,  D.TipoDoc, D.StatoDoc,  " & _
                         "D.NumDoc, D.DataDoc,  D.campokey1,D.campokey2,D.campokey3,D.campokey4,D.campokey5,  " & _
                        "D.campokey6, D.campokey7, D.campokey8, D.campokey9, D.NumProt, D.DataProt, D.Oggetto,  " & _
                        "DA.dato1, DA.dato2, DA.dato3, DA.dato4, DA.lista1, DA.lista2, DA.lista3,D.NomeFileImg,cast(D.NoteDoc AS nvarchar(MAX)) AS NoteDoc "

    ''' <summary>
    ''' Column list for the document-type table. The "0 AS" entries always yield zero and hold a
    ''' fixed position, so the TC_TD_* constants below stay valid as zero-based indexes into this
    ''' list.
    ''' </summary>
    Const TC_TD_LISTACAMPI = "id,TipoDoc,NumProt,DataProt,Numdoc,DataDoc,campokey1,campokey2,campokey3,campokey4,CampoKey5,0 AS FlagDupKey,dato1,dato2,dato3,dato4,tabd0,tabd1,tabd2,0 AS SaveFormatColor,0 AS SaveFormatBN,0 AS Partenza,0 AS Obbligatori,Storico,Lista1,Lista2,Lista3,Lista4,Lista5,Lista6,Lista7,Obb1,Obb2,Obb3,Obb4,Obb5,Obb6,Obb7,Obb8,Obb9,Obb10,Obb11,Obb12,Obb13,Obb14,Stp1,Stp2,Stp3,Stp4,Stp5,Stp6,Stp7,Stp8,Stp9,Riservato,0 AS IdFincatura,UffDef,Zoom,campokey6,campokey7,campokey8,campokey9,CampoKey10,Lista8,Lista9,Lista10,Lista11,Lista12,Obb15,Obb16,Obb17,Obb18,Obb19,Stp10,Stp11,Stp12,Stp13,Stp14,PthImg,TCAMPO_1,TCAMPO_2,TCAMPO_3,TCAMPO_4,TCAMPO_5,TCAMPO_6,TCAMPO_7,TCAMPO_8,TCAMPO_9,TCAMPO_10,TCAMPO_11,TCAMPO_12,TCAMPO_13,TCAMPO_14,TCAMPO_15,TCAMPO_16,TCAMPO_17,TCAMPO_18,TCAMPO_19,TCAMPO_20,TCAMPO_21,COMBO_1,COMBO_2,COMBO_3,COMBO_4,COMBO_5,COMBO_6,COMBO_7,COMBO_8,COMBO_9,COMBO_10,StatoTDoc,ParentFld_1,ParentFld_2,ParentFld_3,ParentFld_4,ParentFld_5,ParentFld_6,ParentFld_7,ParentFld_8,ParentFld_9,ParentFld_10,ParentFld_11,ParentFld_12,ParentFld_13,ParentFld_14,ParentFld_15,ParentFld_16,ParentFld_17,ParentFld_18,ParentFld_19,ParentFld_20,ParentFld_21,WebAttivo,StoricoAttributi,StoricoImmagini,StoricoAllegati,FlgGestNoteDoc"


    ''' <summary>
    ''' Zero-based positions in TC_TD_LISTACAMPI. Reordering or inserting a column there shifts
    ''' every later constant; for example, TC_TD_KEY6 is 58 because campokey6 directly follows Zoom
    ''' at 57.
    ''' </summary>
    Const TC_TD_FLD_ID = 0
    Const TC_TD_TIPODOC = 1
    Const TC_TD_NUMPROT = 2


    Const TC_TD_DATAPROT = 3
    Const TC_TD_NUMDOC = 4
    Const TC_TD_DATADOC = 5
    Const TC_TD_KEY1 = 6
    Const TC_TD_KEY2 = 7
    Const TC_TD_KEY3 = 8
    Const TC_TD_KEY4 = 9
    Const TC_TD_KEY6 = 58
    Const TC_TD_KEY7 = 59
    Const TC_TD_KEY8 = 60
    Const TC_TD_KEY9 = 61
    Const TC_TD_KEY10 = 62

    ''' <summary>
    ''' dato1..dato4 and tabd0..tabd2 occupy the run 12 to 18, right after the literal FlagDupKey at
    ''' 11.
    ''' </summary>
    Const TC_TD_DATO1 = 12
    Const TC_TD_DATO2 = 13
    Const TC_TD_DATO3 = 14
    Const TC_TD_DATO4 = 15
    Const TC_TD_TAB0 = 16
    Const TC_TD_TAB1 = 17
    Const TC_TD_TAB2 = 18
    ''' <summary>
    ''' Lista1..Lista7 are contiguous at 24..30, while Lista8..Lista12 come later at 63..67, after
    ''' CampoKey10.
    ''' </summary>
    Const TC_TD_LISTA1 = 24
    Const TC_TD_LISTA2 = 25
    Const TC_TD_LISTA3 = 26
    Const TC_TD_LISTA4 = 27
    Const TC_TD_LISTA5 = 28
    Const TC_TD_LISTA6 = 29
    Const TC_TD_LISTA7 = 30

    Const TC_TD_LISTA8 = 63
    Const TC_TD_LISTA9 = 64
    Const TC_TD_LISTA10 = 65
    Const TC_TD_LISTA11 = 66
    Const TC_TD_LISTA12 = 67

    ''' <summary>
    ''' These cover positions 31 to 44, the first run of Obb columns that starts right after Lista7
    ''' at 30; the constants from 68 to 72 index the second run after Lista12.
    ''' </summary>
    Const TC_TD_OBB3 = 31
    Const TC_TD_OBB4 = 32
    Const TC_TD_OBB5 = 33
    Const TC_TD_OBB6 = 34
    Const TC_TD_OBB7 = 35
    Const TC_TD_OBB8 = 36
    Const TC_TD_OBB9 = 37
    Const TC_TD_OBB10 = 38
    Const TC_TD_OBB11 = 39
    Const TC_TD_OBB12 = 40
    Const TC_TD_OBB13 = 41
    Const TC_TD_OBB14 = 42
    Const TC_TD_OBB15 = 43
    Const TC_TD_OBB16 = 44

    Const TC_TD_OBB17 = 68
    Const TC_TD_OBB18 = 69
    Const TC_TD_OBB19 = 70
    Const TC_TD_OBB20 = 71
    Const TC_TD_OBB21 = 72

    Const TC_TD_STP1 = 45
    Const TC_TD_STP2 = 46
    Const TC_TD_STP3 = 47
    Const TC_TD_STP4 = 48
    Const TC_TD_STP5 = 49
    Const TC_TD_STP6 = 50
    Const TC_TD_STP7 = 51
    Const TC_TD_STP8 = 52
    Const TC_TD_STP9 = 53

    Const TC_TD_STP10 = 73
    Const TC_TD_STP11 = 74
    Const TC_TD_STP12 = 75
    Const TC_TD_STP13 = 76
    Const TC_TD_STP14 = 77

    ''' <summary>
    ''' TCAMPO_1..TCAMPO_21 follow PthImg (78), so each constant is 78 plus its suffix.
    ''' </summary>
    Const TC_TD_TCAMPO_1 = 79
    Const TC_TD_TCAMPO_2 = 80
    Const TC_TD_TCAMPO_3 = 81
    Const TC_TD_TCAMPO_4 = 82
    Const TC_TD_TCAMPO_5 = 83
    Const TC_TD_TCAMPO_6 = 84
    Const TC_TD_TCAMPO_7 = 85
    Const TC_TD_TCAMPO_8 = 86
    Const TC_TD_TCAMPO_9 = 87
    Const TC_TD_TCAMPO_10 = 88
    Const TC_TD_TCAMPO_11 = 89
    Const TC_TD_TCAMPO_12 = 90
    Const TC_TD_TCAMPO_13 = 91
    Const TC_TD_TCAMPO_14 = 92
    Const TC_TD_TCAMPO_15 = 93
    Const TC_TD_TCAMPO_16 = 94
    Const TC_TD_TCAMPO_17 = 95
    Const TC_TD_TCAMPO_18 = 96
    Const TC_TD_TCAMPO_19 = 97
    Const TC_TD_TCAMPO_20 = 98
    Const TC_TD_TCAMPO_21 = 99

    Const TC_TD_COMBO_1 = 100
    Const TC_TD_COMBO_2 = 101
    Const TC_TD_COMBO_3 = 102
    Const TC_TD_COMBO_4 = 103
    Const TC_TD_COMBO_5 = 104
    Const TC_TD_COMBO_6 = 105
    Const TC_TD_COMBO_7 = 106
    Const TC_TD_COMBO_8 = 107
    Const TC_TD_COMBO_9 = 108
    Const TC_TD_COMBO_10 = 109

    ''' <summary>
    ''' ParentFld_n sits at 110 plus n, right after StatoTDoc.
    ''' </summary>
    Const TC_TD_PARENTFLD1 = 111
    Const TC_TD_PARENTFLD2 = 112
    Const TC_TD_PARENTFLD3 = 113
    Const TC_TD_PARENTFLD4 = 114
    Const TC_TD_PARENTFLD5 = 115
    Const TC_TD_PARENTFLD6 = 116
    Const TC_TD_PARENTFLD7 = 117
    Const TC_TD_PARENTFLD8 = 118
    Const TC_TD_PARENTFLD9 = 119
    Const TC_TD_PARENTFLD10 = 120
    Const TC_TD_PARENTFLD11 = 121
    Const TC_TD_PARENTFLD12 = 122
    Const TC_TD_PARENTFLD13 = 123
    Const TC_TD_PARENTFLD14 = 124
    Const TC_TD_PARENTFLD15 = 125
    Const TC_TD_PARENTFLD16 = 126
    Const TC_TD_PARENTFLD17 = 127
    Const TC_TD_PARENTFLD18 = 128
    Const TC_TD_PARENTFLD19 = 129
    Const TC_TD_PARENTFLD20 = 130
    Const TC_TD_PARENTFLD21 = 131

    Const TC_TD_STATODOC = 110

    Const TC_TD_STORICOATTRIBUTI = 133
    Const TC_TD_STORICOIMMAGINI = 134
    Const TC_TD_STORICOALLEGATI = 135

    ''' <summary>
    ''' Partenza (21) and, below, SaveFormatColor (19) and IdFincatura (55) are literal "0 AS"
    ''' columns, so reads through these indexes always return 0.
    ''' </summary>
    Const TC_TD_PARTENZA = 21
    Const TC_TD_OBBLIGATORI = 22
    Const TC_TD_RISERVATO = 54
    Const TC_TD_UFFDEF = 56
    Const TC_TD_ZOOM = 57
    Const TC_TD_PTHIMG = 78

    Const TC_TD_IDFINCATURA = 55
    Const TC_TD_SAVEFORMATCOLOR = 19
    ''' <summary>
    ''' Index 136 is the last entry of the list, FlgGestNoteDoc.
    ''' </summary>
    Const TC_TD_NOTEDOC = 136


    ''' <summary>
    ''' Set only through the write-only properties below; this file reads sUserWebName, in
    ''' GetSocietaWeb.
    ''' </summary>
    Private oInfoDocument As Object
    Private iUserWebID As Integer
    Private sUserWebName As String
    Private sDatabase As String

    ''' <summary>
    ''' info sul documento(titolo, id documento, path ecc)
    ''' </summary>
    Public WriteOnly Property InfoDocument() As Object
        Set(ByVal value As Object)
            oInfoDocument = value
        End Set
    End Property

    Public WriteOnly Property UserWebID() As Integer
        Set(ByVal value As Integer)
            iUserWebID = value
        End Set
    End Property

    Public WriteOnly Property UserWebName() As String
        Set(ByVal value As String)
            sUserWebName = value
        End Set
    End Property

    ''' <summary>
    ''' Stored in a String field though typed Object, so a value that is set is converted to a
    ''' string implicitly.
    ''' </summary>
    Public Property Database As Object
        Get
            Database = sDatabase
        End Get
        Set(value As Object)
            sDatabase = value

        End Set
    End Property

    Sub New()
        ' ToString on a missing key throws, so construction fails unless all three settings exist.
        sUrlService = System.Configuration.ConfigurationSettings.AppSettings("UrlService").ToString
        sUserService = System.Configuration.ConfigurationSettings.AppSettings("UserService").ToString
        sPasswordService = System.Configuration.ConfigurationSettings.AppSettings("PasswordService").ToString
    End Sub

    Public Function TestWebService(ByRef sErr As String) As Boolean
        Dim oWs As Cls_WS_Client
        Dim sMsg As String = ""

        Try
            oWs = New Cls_WS_Client(sUrlService, sUserService, sPasswordService)
            ' A False result becomes an exception, so the Catch copies the service's message into
            ' sErr.
            If oWs.WebService.TestService(oWs.auth, sMsg) = False Then
                Err.Raise(1000, , sMsg)

            End If
            Return True
        Catch ex As Exception
            ' Err.Description holds the message of the caught exception, whether it was raised
            ' above or thrown by the client.
            sErr = Err.Description
            Return False
        Finally
            oWs = Nothing
        End Try
    End Function

    Public Function GetUtentiWeb(ByRef CollUtenti As Object, ByRef sErr As Object) As Boolean
        Dim DtsrLib As DataTable = Nothing
        Dim oWs As Cls_WS_Client
        Dim sMsg As String = ""
        Dim sSQL As String = ""
        Dim oRow As Object
        Dim sValoreInsert(2) As String
        Dim oCollUtenti As Collection = Nothing
        oRow = Nothing
        Try
            oWs = New Cls_WS_Client(sUrlService, sUserService, sPasswordService)
            ' Column order matters below: index 9 is WebAttivo, and indexes 0 to 2 are ID, Utente
            ' and PassWord.
            sSQL = "SELECT ID," & _
                "Utente," & _
                "PassWord," & _
                "NomeCognome," & _
                "Supervisore," & _
                "Protocollo," & _
                "[Data Sistema]," & _
                "FileFoto," & _
                "StatoUte,WebAttivo,PWDCodificata,UserKing" & _
                " FROM UTENTI ORDER BY ID"
            If oWs.WebService.ExecuteSqlDataTable(oWs.auth, "ComuneTDOC", sSQL, DtsrLib, sMsg) = False Then
                Err.Raise(1000, , sMsg)
            End If
            oCollUtenti = New Collection
            For Each oRow In DtsrLib.Rows
                ' Only users flagged for web access are added; the rest are skipped silently.
                If ModUtility.C2Bool(oRow(9)) Then
                    sValoreInsert(0) = oRow(0)
                    sValoreInsert(1) = oRow(1)

                    ' This flag decides whether the stored password is first decoded with
                    ' CryptDecryptStringa. Both branches then re-encrypt with Crypto.Encrypt under
                    ' Crypto.ChiaveProcesso, so every entry carries the password in that one form.
                    If ModUtility.C2Bool(oRow(TC_TD_KEY5)) Then
                        sValoreInsert(2) = Crypto.Encrypt(ModUtility.CryptDecryptStringa(oRow(2), False), Crypto.ChiaveProcesso)
                    Else
                        sValoreInsert(2) = Crypto.Encrypt(oRow(2), Crypto.ChiaveProcesso)
                    End If
                    ' The key is "K_" plus the user name. A second row with the same name makes
                    ' Add throw, so the function returns False and keeps the users added so far.
                    oCollUtenti.Add(sValoreInsert, "K_" & sValoreInsert(1), Nothing, Nothing)
                    ' A new array is needed because Add stores the array reference; reusing one
                    ' array would make every entry show the last user's values.
                    sValoreInsert = New String(2) {}
                End If
            Next

            Return True
        Catch ex As Exception
            sErr = Err.Description
            Return False
        Finally
            ' Runs on success and on failure. The caller gets Nothing if the query failed, or the
            ' partial collection if the loop failed.
            CollUtenti = oCollUtenti
            DtsrLib = Nothing
            oWs = Nothing
        End Try
    End Function

    Public Function GetUtentiWebSoc(ByVal sCodSoc As String, ByRef CollUtenti As Collection, ByRef sErr As String) As Boolean
        Dim DtsrLib As DataTable = Nothing
        Dim oWs As Cls_WS_Client
        Dim sMsg As String = ""
        Dim sSQL As String = ""
        Dim oRow As DataRow
        Dim sValoreInsert(2) As String
        Dim oCollUtenti As Collection = Nothing
        oRow = Nothing
        Try
            oWs = New Cls_WS_Client(sUrlService, sUserService, sPasswordService)

            ' Quotes are doubled so that a code containing an apostrophe stays inside the SQL
            ' literal. Each entry is a user name keyed "K_" plus that name.
            sSQL = "SELECT Utente FROM UserSoc WHERE Societa='" & Replace(sCodSoc, "'", "''") & "'"
            If oWs.WebService.ExecuteSqlDataTable(oWs.auth, "ComuneTDOC", sSQL, DtsrLib, sMsg) = False Then
                Err.Raise(1000, , sMsg)
            End If
            oCollUtenti = New Collection
            For Each oRow In DtsrLib.Rows
                oCollUtenti.Add(oRow("Utente"), "K_" & oRow("Utente"), Nothing, Nothing)
            Next

            Return True
        Catch ex As Exception
            sErr = Err.Description
            Return False
        Finally
            CollUtenti = oCollUtenti
            DtsrLib = Nothing
            oWs = Nothing
        End Try
    End Function

    Public Function UserIsAdministrator(ByVal sUser) As Boolean
        Dim Dtsr As DataTable = Nothing
        Dim oWs As Cls_WS_Client
        Dim sMsg As String = ""
        Dim sSQL As String = ""

        Try

            oWs = New Cls_WS_Client(sUrlService, sUserService, sPasswordService)

            ' Appending "" turns a Nothing argument into an empty string before Replace runs.
            sSQL = "SELECT  Supervisore FROM UTENTI WHERE Utente='" & Replace(CStr(sUser & ""), "'", "''") & "'"

            If oWs.WebService.ExecuteSqlDataTable(oWs.auth, "ComuneTDoc", sSQL, Dtsr, sMsg) = False Then
                Err.Raise(1000, , sMsg)
            End If

            ' Zero or several matching users are treated as an error, so the result is False
            ' rather than a guess.
            If Dtsr.Rows.Count <> 1 Then
                Err.Raise(1000, , "")
            End If
            ' The Supervisore value is converted to Boolean on return; a DBNull there throws and
            ' is also reported as False.
            Return Dtsr.Rows(0).Item("Supervisore")


        Catch ex As Exception
            Return False
        Finally
            Dtsr = Nothing
            oWs = Nothing
        End Try

    End Function

    Public Function GetIDUser(ByVal sUser As String) As Integer
        Dim Dtsr As DataTable = Nothing
        Dim oWs As Cls_WS_Client
        Dim sMsg As String = ""
        Dim sSQL As String = ""

        Try

            oWs = New Cls_WS_Client(sUrlService, sUserService, sPasswordService)

            sSQL = "SELECT ID FROM UTENTI WHERE Utente='" & Replace(sUser, "'", "''") & "'"

            If oWs.WebService.ExecuteSqlDataTable(oWs.auth, "ComuneTDoc", sSQL, Dtsr, sMsg) = False Then
                Err.Raise(1000, , sMsg)
            End If

            ' Missing or ambiguous users, and any service failure, all come back as -1, so callers
            ' cannot tell them apart.
            If Dtsr.Rows.Count <> 1 Then
                Err.Raise(1000, , "")
            End If
            Return Dtsr.Rows(0).Item("ID")

        Catch ex As Exception
            Return -1
        Finally
            Dtsr = Nothing
            oWs = Nothing
        End Try
    End Function

    Public Function GetDirittiUtentiWeb(ByRef CollDirittiUtentiWeb As Collection, ByRef sDescErr As String) As Boolean
        Dim DtsrLib As DataTable = Nothing
        Dim oWs As Cls_WS_Client
        Dim sMsg As String = ""
        Dim oCollDirittiUtentiWeb As Collection = Nothing
        Try
            oWs = New Cls_WS_Client(sUrlService, sUserService, sPasswordService)
            ' The whole DataRow is stored, so callers read rights such as ConfSend or MaxUpload by
            ' column name.
            Dim sSQL = "SELECT ID,Utente,ConfSend,DistTest,LimitaUpload,MaxUpload,InserimentoMulti,RicercaMultiUtente FROM DirittiWeb ORDER BY ID"
            If oWs.WebService.ExecuteSqlDataTable(oWs.auth, "ComuneTDOC", sSQL, DtsrLib, sMsg) = False Then
                Err.Raise(1000, , sMsg)
            End If
            oCollDirittiUtentiWeb = New Collection
            For Each oRow As Object In DtsrLib.Rows
                ' Keyed by user name; a duplicate name throws, and the caller gets the rows added
                ' before it.
                oCollDirittiUtentiWeb.Add(oRow, "K_" & oRow("Utente"), Nothing, Nothing)
            Next
            Return True
        Catch ex As Exception
            sDescErr = Err.Description
            Return False
        Finally
            CollDirittiUtentiWeb = oCollDirittiUtentiWeb
            oWs = Nothing
        End Try
    End Function

    Public Function GetSocietaWeb(ByRef CollSocietaWeb As Collection, ByRef sDescErr As String) As Boolean
        Dim oRows As Object = Nothing
        Dim oWs As Cls_WS_Client
        Dim sMsg As String = ""
        Dim sSQL As String = ""
        Dim MyKeys(1) As String
        Dim CollSociet As Collection = Nothing
        Dim DatRead As DataTable = Nothing
        Dim oSocieta As Societa = Nothing

        sMsg = ""
        CollSociet = New Collection
        Try
            oWs = New Cls_WS_Client(sUrlService, sUserService, sPasswordService)

            ' Precondition: UserWebName must be set. The subquery limits companies to those linked
            ' to that user in UserSoc.
            sSQL = "SELECT ID,Descrizione,Versione,IsKing,StatoSoc,WebAttivo FROM LstSoc WHERE ID IN(SELECT Societa FROM UserSoc WHERE Utente='" & Replace(sUserWebName, "'", "''") & "') ORDER BY ID"


            If oWs.WebService.ExecuteSqlDataTable(oWs.auth, "ComuneTDOC", sSQL, DatRead, sMsg) = False Then
                Err.Raise(1000, , sMsg)
            End If

            For Each oRows In DatRead.Rows
                ' Index 5 is WebAttivo, so companies not enabled for the web are left out.
                If C2Bool(oRows(5)) Then
                    oSocieta = Nothing
                    ' A new Societa is created per row so that each collection entry is a distinct
                    ' object.
                    oSocieta = New Societa
                    oSocieta.CodiceSoc = oRows(0)
                    oSocieta.Descrizione = oRows(1)
                    CollSociet.Add(oSocieta, "K_" & oSocieta.CodiceSoc, Nothing, Nothing)
                End If
            Next
            Return True
        Catch ex As Exception
            sDescErr = Err.Description
            Return False
        Finally
            ' CollSociet is created before the Try block, so the caller always receives a
            ' collection, which is empty if the query failed.
            CollSocietaWeb = CollSociet
            oWs = Nothing
        End Try
    End Function

End Class
