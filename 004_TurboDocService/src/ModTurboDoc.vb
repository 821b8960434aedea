Imports System.Data.OleDb
Imports System.IO
Imports System.Data.SqlClient

Module ModTurboDoc

    Public Const AUTHENTICATION_KEY As String = "<AUTHENTICATION_KEY>"
    Public Const KNG_UID As String = "<KNG_UID>"
    Public Const KNG_PWD As String = "<KNG_PWD>"

    Private Enum TipoCampoTDoc
        Null = -1
        Testo = 0
        Data = 1
        Numerico = 2
        Combo = 3
        IntervalloNumeri = 4
        IntervalloDate = 5
        IntervalloCaratteri = 6
        CodiceTabella = 7
        CodiceLista = 8
    End Enum

    Public Enum StatoDocumento
        DocumentoNuovo = 0
        DocumentoParcheggiato = 1
        DocumentoFascicolato = -2
        DocumentoArchiviato = 3
        DocumentoEliminato = 4
        DocumentoSospeso = 5
        DocumentoQualificato = 6
        DocumentoArchiviatoKing = 7
        DocumentoImportato = 8
        DocumentoParcheggiatoWeb = 9
        DocumentoParcheggiatoWebInc = 2
        DocumentoWeb = -1
    End Enum

    Public Structure StrParamListNet
        Dim TipoList As String
        Dim ConnectionInfo As DBAdoNet.ClsDBAdoNet
        Dim ConnectionExe As DBAdoNet.ClsDBAdoNet
        Dim ParentFrm As Object
        Dim ControlList As Object
        Dim NumLista As Integer
        Dim CaptionList As String
        Dim QuerySql As String
        Dim OptionalReturnField As String
        Dim WhereQuerySql As String
        Dim Multiscelta As Boolean
        Dim ReturnItems(,) As String
        Dim KeyFields As String
        Dim ReturnField As String
        Dim FieldsInvisible As String
    End Structure

    Public Structure StrutCampoDoc
        Dim FldDatabase As String
        Dim LabelCampo As String
        Dim Identificativo As String
        Dim Obbligatorio As Boolean
        Dim Stampa As Boolean
        Dim IDLista As Integer
        Dim IDTipoCampo As Integer
        Dim LstValueFld As String
        Dim Parent As String
        Dim ValueDocument As String
    End Structure

    ''' <summary>
    ''' Confirms that a document type is configured in TDocumenti and enabled for the Web. Returns
    ''' True only when a row exists and its WebAttivo flag is set. Otherwise it returns False, with
    ''' the reason in Italian in sError. Only the first row is looked at.
    ''' </summary>
    Public Function ExistTipoDocumento(ByRef oConnection As DBAdoNet.ClsDBAdoNet, ByVal TipoDocumento As String, ByRef sError As String) As Boolean
        Dim oDataTable As DataTable = Nothing
        Dim oDataRow As DataRow = Nothing
        Dim Query As String
        Dim Index As Integer

        Try
            ' GetInfoStructDocument uses the same column list. This method reads the row by column
            ' name, and only WebAttivo is used. Single quotes in the type are doubled so the value
            ' stays inside the SQL literal.
            Query = "SELECT id,TipoDoc,NumProt,DataProt,Numdoc,DataDoc,campokey1,campokey2,campokey3,campokey4," & _
            "CampoKey5,FlagDupKey,dato1,dato2,dato3,dato4,tabd0,tabd1,tabd2," & _
            "0 AS SaveFormatColor,0 AS SaveFormatBN,Partenza,Obbligatori,Storico,Lista1,Lista2,Lista3,Lista4,Lista5,Lista6,Lista7,Obb1,Obb2,Obb3,Obb4,Obb5,Obb6,Obb7,Obb8,Obb9,Obb10,Obb11,Obb12,Obb13,Obb14," & _
            "Stp1,Stp2,Stp3,Stp4,Stp5,Stp6,Stp7,Stp8,Stp9,Riservato,0 AS IdFincatura,UffDef,Zoom," & _
            "campokey6,campokey7,campokey8,campokey9,CampoKey10,Lista8,Lista9,Lista10,Lista11,Lista12,Obb15,Obb16,Obb17,Obb18,Obb19,Stp10,Stp11,Stp12,Stp13,Stp14,PthImg," & _
            "TCAMPO_1,TCAMPO_2,TCAMPO_3,TCAMPO_4,TCAMPO_5,TCAMPO_6,TCAMPO_7,TCAMPO_8,TCAMPO_9,TCAMPO_10,TCAMPO_11,TCAMPO_12,TCAMPO_13,TCAMPO_14,TCAMPO_15,TCAMPO_16,TCAMPO_17,TCAMPO_18,TCAMPO_19,TCAMPO_20,TCAMPO_21," & _
            "COMBO_1,COMBO_2,COMBO_3,COMBO_4,COMBO_5,COMBO_6,COMBO_7,COMBO_8,COMBO_9,COMBO_10," & _
            "StatoTDoc,ParentFld_1,ParentFld_2,ParentFld_3,ParentFld_4,ParentFld_5,ParentFld_6,ParentFld_7,ParentFld_8,ParentFld_9,ParentFld_10," & _
            "ParentFld_11,ParentFld_12,ParentFld_13,ParentFld_14,ParentFld_15,ParentFld_16,ParentFld_17,ParentFld_18,ParentFld_19,ParentFld_20,ParentFld_21,WebAttivo," & _
            "StoricoAttributi,StoricoImmagini,StoricoAllegati,FlgGestNoteDoc FROM TDocumenti WHERE TipoDoc='" & Replace(TipoDocumento, "'", "''") & "'"


            ' ExecuteSql reports failure through its return value and DescriptionError. The text
            ' is rethrown so the Catch block passes it to the caller in sError, the pattern used
            ' throughout this module.
            If Not oConnection.ExecuteSql(Query, oDataTable) Then
                Throw New Exception(oConnection.DescriptionError)
            End If

            ' An unknown type gives zero rows, and that becomes a readable message instead of an
            ' index failure at Rows(0).
            If oDataTable.Rows.Count = 0 Then
                Throw New Exception("Il tipo documento '" & TipoDocumento & "' non è gestito in TurboDoc")
            End If

            oDataRow = oDataTable.Rows(0)

            ' C2Bool of WebAttivo is compared with 0, so a false or empty flag rejects the type
            ' even though the type exists.
            If C2Bool(oDataRow("WebAttivo")) = 0 Then
                Throw New Exception("Il tipo documento '" & TipoDocumento & "' non è attivo per il Web")

            End If

            ExistTipoDocumento = True
        Catch ex As Exception
            sError = ex.Message
            ExistTipoDocumento = False
        End Try

    End Function

    ''' <summary>
    ''' Loads the single TDocumenti row that configures a document type into oDataSet. Exactly one
    ''' row is required. On any failure oDataSet is set to Nothing, so callers must test the return
    ''' value before touching the dataset.
    ''' </summary>
    Public Function GetInfoStructDocument(ByRef oConnection As DBAdoNet.ClsDBAdoNet, ByVal sTipoDoc As String, ByRef oDataSet As DataSet, ByRef sError As String) As Boolean
        Dim Query As String

        Try

            ' GetStructDocument reads this row by ordinal position, so the order of this list is a
            ' contract. Lista1 is ordinal 24, Obb1 is 31, Stp1 is 45, campokey6 is 58, TCAMPO_1 is
            ' 79, COMBO_1 is 100, ParentFld_1 is 111 and FlgGestNoteDoc is 136. Adding or removing
            ' a column before any of these shifts every later index used there.
            Query = "SELECT id,TipoDoc,NumProt,DataProt,Numdoc,DataDoc,campokey1,campokey2,campokey3,campokey4," & _
            "CampoKey5,FlagDupKey,dato1,dato2,dato3,dato4,tabd0,tabd1,tabd2," & _
            "0 AS SaveFormatColor,0 AS SaveFormatBN,Partenza,Obbligatori,Storico,Lista1,Lista2,Lista3,Lista4,Lista5,Lista6,Lista7,Obb1,Obb2,Obb3,Obb4,Obb5,Obb6,Obb7,Obb8,Obb9,Obb10,Obb11,Obb12,Obb13,Obb14," & _
            "Stp1,Stp2,Stp3,Stp4,Stp5,Stp6,Stp7,Stp8,Stp9,Riservato,0 AS IdFincatura,UffDef,Zoom," & _
            "campokey6,campokey7,campokey8,campokey9,CampoKey10,Lista8,Lista9,Lista10,Lista11,Lista12,Obb15,Obb16,Obb17,Obb18,Obb19,Stp10,Stp11,Stp12,Stp13,Stp14,PthImg," & _
            "TCAMPO_1,TCAMPO_2,TCAMPO_3,TCAMPO_4,TCAMPO_5,TCAMPO_6,TCAMPO_7,TCAMPO_8,TCAMPO_9,TCAMPO_10,TCAMPO_11,TCAMPO_12,TCAMPO_13,TCAMPO_14,TCAMPO_15,TCAMPO_16,TCAMPO_17,TCAMPO_18,TCAMPO_19,TCAMPO_20,TCAMPO_21," & _
            "COMBO_1,COMBO_2,COMBO_3,COMBO_4,COMBO_5,COMBO_6,COMBO_7,COMBO_8,COMBO_9,COMBO_10," & _
            "StatoTDoc,ParentFld_1,ParentFld_2,ParentFld_3,ParentFld_4,ParentFld_5,ParentFld_6,ParentFld_7,ParentFld_8,ParentFld_9,ParentFld_10," & _
            "ParentFld_11,ParentFld_12,ParentFld_13,ParentFld_14,ParentFld_15,ParentFld_16,ParentFld_17,ParentFld_18,ParentFld_19,ParentFld_20,ParentFld_21,WebAttivo," & _
            "StoricoAttributi,StoricoImmagini,StoricoAllegati,FlgGestNoteDoc FROM TDocumenti WHERE TipoDoc='" & Replace(sTipoDoc, "'", "''") & "'"


            If Not oConnection.ExecuteSql(Query, oDataSet, "ExecuteSql") Then
                Throw New Exception(oConnection.DescriptionError)
            End If

            ' Rows.Count <> 1 rejects both a missing type and a type defined more than once, so
            ' GetStructDocument can take Rows(0) without further checks.
            If oDataSet.Tables(0).Rows.Count <> 1 Then
                Throw New Exception("Impossibile determinare la struttura del tipo documento '" & sTipoDoc & "'")
            End If

            GetInfoStructDocument = True

        Catch ex As Exception
            sError = ex.Message
            oDataSet = Nothing
            GetInfoStructDocument = False
        End Try

    End Function

    ''' <summary>
    ''' Turns the configuration row of a document type into a 22-entry array, one entry per field,
    ''' in a fixed order. The order is: protocol number and date, document number and date, keys 1
    ''' to 9, Oggetto (CampoKey10), four extra data fields, three extra lists and NoteDoc. Each
    ''' entry takes its label, required, print, list, type, combo and parent settings from fixed
    ''' ordinals of the row that GetInfoStructDocument returns. ValueDocument is left empty for the
    ''' caller or AutoCompleteFieldsDocument to fill.
    ''' </summary>
    Public Function GetStructDocument(ByRef oConnection As DBAdoNet.ClsDBAdoNet, ByVal sTipoDoc As String, ByRef oStrutCampiDoc() As StrutCampoDoc, ByRef sError As String) As Boolean


        Dim Index As Integer
        Dim InfostructDoc As DataSet = Nothing
        Dim rowStructDoc As DataRow = Nothing
        Dim Errore As String = ""

        Try

            ' The inner error message is rethrown unchanged, so sError holds exactly what
            ' GetInfoStructDocument reported.
            If (Not GetInfoStructDocument(oConnection, sTipoDoc, InfostructDoc, Errore)) Then
                Throw New Exception(Errore)
            End If

            ' GetInfoStructDocument guarantees exactly one row, so Rows(0) is the configuration of
            ' the type.
            rowStructDoc = InfostructDoc.Tables(0).Rows(0)

            ' ReDim without Preserve discards whatever array the caller passed. An upper bound of
            ' 21 gives indices 0 to 21, the 22 entries filled below.
            ReDim oStrutCampiDoc(21)

            ' Each block first resets its entry with Nothing, so no value from a previous use of
            ' that slot survives. The protocol number and protocol date are always required and
            ' never have a list.
            Index = 0
            oStrutCampiDoc(Index) = Nothing
            oStrutCampiDoc(Index).Identificativo = "N° protocollo"
            oStrutCampiDoc(Index).FldDatabase = "NumProt"
            oStrutCampiDoc(Index).LabelCampo = rowStructDoc(2).ToString
            oStrutCampiDoc(Index).Stampa = rowStructDoc(45)
            ' TCAMPO_n sits at ordinal 78 + n and ParentFld_n at 110 + n, so a field's parent is
            ' always 32 ordinals after its type. Here they are 79 (TCAMPO_1) and 111
            ' (ParentFld_1).
            oStrutCampiDoc(Index).IDTipoCampo = rowStructDoc(79)
            oStrutCampiDoc(Index).Parent = C2Str(rowStructDoc(79 + 32))
            oStrutCampiDoc(Index).Obbligatorio = True
            oStrutCampiDoc(Index).IDLista = 0
            oStrutCampiDoc(Index).LstValueFld = ""
            oStrutCampiDoc(Index).ValueDocument = ""


            ' The protocol date takes its label from DataProt (ordinal 3), its print flag from
            ' Stp2 (46), its type from TCAMPO_2 (80) and its parent from ParentFld_2 (112).
            Index = Index + 1
            oStrutCampiDoc(Index) = Nothing
            oStrutCampiDoc(Index).Identificativo = "Data protocollo"
            oStrutCampiDoc(Index).FldDatabase = "DataProt"
            oStrutCampiDoc(Index).LabelCampo = rowStructDoc(3).ToString
            oStrutCampiDoc(Index).Stampa = rowStructDoc(46)
            oStrutCampiDoc(Index).IDTipoCampo = rowStructDoc(80)
            oStrutCampiDoc(Index).Parent = C2Str(rowStructDoc(80 + 32))
            oStrutCampiDoc(Index).Obbligatorio = True
            oStrutCampiDoc(Index).IDLista = 0
            oStrutCampiDoc(Index).LstValueFld = ""
            oStrutCampiDoc(Index).ValueDocument = ""

            ' The document number is the first entry whose required flag comes from the
            ' configuration, Obb1 (ordinal 31). Its list comes from Lista1 (ordinal 24).
            Index = Index + 1
            oStrutCampiDoc(Index) = Nothing
            oStrutCampiDoc(Index).Identificativo = "N° documento"
            oStrutCampiDoc(Index).FldDatabase = "Numdoc"
            oStrutCampiDoc(Index).LabelCampo = rowStructDoc(4).ToString
            oStrutCampiDoc(Index).Obbligatorio = rowStructDoc(31)
            oStrutCampiDoc(Index).Stampa = rowStructDoc(47)
            oStrutCampiDoc(Index).IDLista = C2Int(rowStructDoc(24))
            oStrutCampiDoc(Index).IDTipoCampo = rowStructDoc(81)
            oStrutCampiDoc(Index).Parent = C2Str(rowStructDoc(81 + 32))
            oStrutCampiDoc(Index).LstValueFld = ""
            oStrutCampiDoc(Index).ValueDocument = ""

            ' The document date uses Obb2 (32), Stp4 (48), Lista2 (25) and TCAMPO_4 (82), with its
            ' parent at 82 + 32 = 114.
            Index = Index + 1
            oStrutCampiDoc(Index) = Nothing
            oStrutCampiDoc(Index).Identificativo = "Data documento"
            oStrutCampiDoc(Index).FldDatabase = "DataDoc"
            oStrutCampiDoc(Index).LabelCampo = rowStructDoc(5).ToString
            oStrutCampiDoc(Index).Obbligatorio = rowStructDoc(32)
            oStrutCampiDoc(Index).Stampa = rowStructDoc(48)
            oStrutCampiDoc(Index).IDLista = C2Int(rowStructDoc(25))
            oStrutCampiDoc(Index).IDTipoCampo = rowStructDoc(82)
            oStrutCampiDoc(Index).Parent = C2Str(rowStructDoc(82 + 32))
            oStrutCampiDoc(Index).LstValueFld = ""
            oStrutCampiDoc(Index).ValueDocument = ""

            ' Keys 1 to 5 take their required flags from Obb3 to Obb7 (33 to 37) and their print
            ' flags from Stp5 to Stp9 (49 to 53). Key 1 reads IDLista from ordinal 24 and key 2
            ' from ordinal 25, the same ordinals read by the document number and document date
            ' entries. Keys 3 to 5 use 26 to 28.
            Index = Index + 1
            oStrutCampiDoc(Index) = Nothing
            oStrutCampiDoc(Index).Identificativo = "1° Chiave"
            oStrutCampiDoc(Index).FldDatabase = "campokey1"
            oStrutCampiDoc(Index).LabelCampo = rowStructDoc(6).ToString
            oStrutCampiDoc(Index).Obbligatorio = rowStructDoc(33)
            oStrutCampiDoc(Index).Stampa = rowStructDoc(49)
            oStrutCampiDoc(Index).IDLista = C2Int(rowStructDoc(24))
            oStrutCampiDoc(Index).IDTipoCampo = rowStructDoc(83)
            ' COMBO_1 (ordinal 100) holds the list data of the first key. CheckTipoValueFields
            ' reads it as a ';'-terminated list for combos or as a 'low-high' range for interval
            ' types, and AutoCompleteFieldsDocument reads it as a column name of the field's list.
            oStrutCampiDoc(Index).LstValueFld = rowStructDoc(100)
            oStrutCampiDoc(Index).Parent = C2Str(rowStructDoc(83 + 32))
            oStrutCampiDoc(Index).ValueDocument = ""

            Index = Index + 1
            oStrutCampiDoc(Index) = Nothing
            oStrutCampiDoc(Index).Identificativo = "2° Chiave"
            oStrutCampiDoc(Index).FldDatabase = "campokey2"
            oStrutCampiDoc(Index).LabelCampo = rowStructDoc(7).ToString
            oStrutCampiDoc(Index).Obbligatorio = rowStructDoc(34)
            oStrutCampiDoc(Index).Stampa = rowStructDoc(50)
            oStrutCampiDoc(Index).IDLista = C2Int(rowStructDoc(25))
            oStrutCampiDoc(Index).IDTipoCampo = rowStructDoc(84)
            oStrutCampiDoc(Index).LstValueFld = rowStructDoc(101)
            oStrutCampiDoc(Index).Parent = C2Str(rowStructDoc(84 + 32))
            oStrutCampiDoc(Index).ValueDocument = ""

            Index = Index + 1
            oStrutCampiDoc(Index) = Nothing
            oStrutCampiDoc(Index).Identificativo = "3° Chiave"
            oStrutCampiDoc(Index).FldDatabase = "campokey3"
            oStrutCampiDoc(Index).LabelCampo = rowStructDoc(8).ToString
            oStrutCampiDoc(Index).Obbligatorio = rowStructDoc(35)
            oStrutCampiDoc(Index).Stampa = rowStructDoc(51)
            oStrutCampiDoc(Index).IDLista = C2Int(rowStructDoc(26))
            oStrutCampiDoc(Index).IDTipoCampo = rowStructDoc(85)
            oStrutCampiDoc(Index).LstValueFld = rowStructDoc(102)
            oStrutCampiDoc(Index).Parent = C2Str(rowStructDoc(85 + 32))
            oStrutCampiDoc(Index).ValueDocument = ""

            Index = Index + 1
            oStrutCampiDoc(Index) = Nothing
            oStrutCampiDoc(Index).Identificativo = "4° Chiave"
            oStrutCampiDoc(Index).FldDatabase = "campokey4"
            oStrutCampiDoc(Index).LabelCampo = rowStructDoc(9).ToString
            oStrutCampiDoc(Index).Obbligatorio = rowStructDoc(36)
            oStrutCampiDoc(Index).Stampa = rowStructDoc(52)
            oStrutCampiDoc(Index).IDLista = C2Int(rowStructDoc(27))
            oStrutCampiDoc(Index).IDTipoCampo = rowStructDoc(86)
            oStrutCampiDoc(Index).LstValueFld = rowStructDoc(103)
            oStrutCampiDoc(Index).Parent = C2Str(rowStructDoc(86 + 32))
            oStrutCampiDoc(Index).ValueDocument = ""

            Index = Index + 1
            oStrutCampiDoc(Index) = Nothing
            oStrutCampiDoc(Index).Identificativo = "5° Chiave"
            oStrutCampiDoc(Index).FldDatabase = "campokey5"
            oStrutCampiDoc(Index).LabelCampo = rowStructDoc(10).ToString
            oStrutCampiDoc(Index).Obbligatorio = rowStructDoc(37)
            oStrutCampiDoc(Index).Stampa = rowStructDoc(53)
            oStrutCampiDoc(Index).IDLista = C2Int(rowStructDoc(28))
            oStrutCampiDoc(Index).IDTipoCampo = rowStructDoc(87)
            oStrutCampiDoc(Index).LstValueFld = rowStructDoc(104)
            oStrutCampiDoc(Index).Parent = C2Str(rowStructDoc(87 + 32))
            oStrutCampiDoc(Index).ValueDocument = ""

            ' Keys 6 to 9 sit later in the row. Their labels are at ordinals 58 to 61, required
            ' flags Obb8 to Obb11 at 38 to 41, print flags Stp10 to Stp13 at 73 to 76, and lists
            ' at 29, 30, 63 and 64.
            Index = Index + 1
            oStrutCampiDoc(Index) = Nothing
            oStrutCampiDoc(Index).Identificativo = "6° Chiave"
            oStrutCampiDoc(Index).FldDatabase = "campokey6"
            oStrutCampiDoc(Index).LabelCampo = rowStructDoc(58).ToString
            oStrutCampiDoc(Index).Obbligatorio = rowStructDoc(38)
            oStrutCampiDoc(Index).Stampa = rowStructDoc(73)
            oStrutCampiDoc(Index).IDLista = C2Int(rowStructDoc(29))
            oStrutCampiDoc(Index).IDTipoCampo = rowStructDoc(88)
            oStrutCampiDoc(Index).LstValueFld = rowStructDoc(105)
            oStrutCampiDoc(Index).Parent = C2Str(rowStructDoc(88 + 32))
            oStrutCampiDoc(Index).ValueDocument = ""

            Index = Index + 1
            oStrutCampiDoc(Index) = Nothing
            oStrutCampiDoc(Index).Identificativo = "7° Chiave"
            oStrutCampiDoc(Index).FldDatabase = "campokey7"
            oStrutCampiDoc(Index).LabelCampo = rowStructDoc(59).ToString
            oStrutCampiDoc(Index).Obbligatorio = rowStructDoc(39)
            oStrutCampiDoc(Index).Stampa = rowStructDoc(74)
            oStrutCampiDoc(Index).IDLista = C2Int(rowStructDoc(30))
            oStrutCampiDoc(Index).IDTipoCampo = rowStructDoc(89)
            oStrutCampiDoc(Index).LstValueFld = rowStructDoc(106)
            oStrutCampiDoc(Index).Parent = C2Str(rowStructDoc(89 + 32))
            oStrutCampiDoc(Index).ValueDocument = ""

            Index = Index + 1
            oStrutCampiDoc(Index) = Nothing
            oStrutCampiDoc(Index).Identificativo = "8° Chiave"
            oStrutCampiDoc(Index).FldDatabase = "campokey8"
            oStrutCampiDoc(Index).LabelCampo = rowStructDoc(60).ToString
            oStrutCampiDoc(Index).Obbligatorio = rowStructDoc(40)
            oStrutCampiDoc(Index).Stampa = rowStructDoc(75)
            oStrutCampiDoc(Index).IDLista = C2Int(rowStructDoc(63))
            oStrutCampiDoc(Index).IDTipoCampo = rowStructDoc(90)
            oStrutCampiDoc(Index).LstValueFld = rowStructDoc(107)
            oStrutCampiDoc(Index).Parent = C2Str(rowStructDoc(90 + 32))
            oStrutCampiDoc(Index).ValueDocument = ""

            Index = Index + 1
            oStrutCampiDoc(Index) = Nothing
            oStrutCampiDoc(Index).Identificativo = "9° Chiave"
            oStrutCampiDoc(Index).FldDatabase = "campokey9"
            oStrutCampiDoc(Index).LabelCampo = rowStructDoc(61).ToString
            oStrutCampiDoc(Index).Obbligatorio = rowStructDoc(41)
            oStrutCampiDoc(Index).Stampa = rowStructDoc(76)
            oStrutCampiDoc(Index).IDLista = C2Int(rowStructDoc(64))
            oStrutCampiDoc(Index).IDTipoCampo = rowStructDoc(91)
            oStrutCampiDoc(Index).LstValueFld = rowStructDoc(108)
            oStrutCampiDoc(Index).Parent = C2Str(rowStructDoc(91 + 32))
            oStrutCampiDoc(Index).ValueDocument = ""

            ' Oggetto is stored in CampoKey10. It uses label 62, Obb12 (42), Stp14 (77), Lista10
            ' (65), TCAMPO_14 (92), COMBO_10 (109) and ParentFld_14 (124).
            Index = Index + 1
            oStrutCampiDoc(Index) = Nothing
            oStrutCampiDoc(Index).Identificativo = "Oggetto"
            oStrutCampiDoc(Index).FldDatabase = "CampoKey10"
            oStrutCampiDoc(Index).LabelCampo = rowStructDoc(62).ToString
            oStrutCampiDoc(Index).Obbligatorio = rowStructDoc(42)
            oStrutCampiDoc(Index).Stampa = rowStructDoc(77)
            oStrutCampiDoc(Index).IDLista = C2Int(rowStructDoc(65))
            oStrutCampiDoc(Index).IDTipoCampo = rowStructDoc(92)
            oStrutCampiDoc(Index).LstValueFld = rowStructDoc(109)
            oStrutCampiDoc(Index).Parent = C2Str(rowStructDoc(92 + 32))
            oStrutCampiDoc(Index).ValueDocument = ""

            ' The four extra data fields are never printed and have no list or combo data. Their
            ' required flags come from Obb13 and Obb14 (43, 44), then jump to Obb15 and Obb16 (68,
            ' 69), because the row lists Obb15 onwards after the later key columns.
            Index = Index + 1
            oStrutCampiDoc(Index) = Nothing
            oStrutCampiDoc(Index).Identificativo = "1° Dato aggiuntivo"
            oStrutCampiDoc(Index).FldDatabase = "dato1"
            oStrutCampiDoc(Index).LabelCampo = rowStructDoc(12).ToString
            oStrutCampiDoc(Index).IDTipoCampo = rowStructDoc(93)
            oStrutCampiDoc(Index).Parent = C2Str(rowStructDoc(93 + 32))
            oStrutCampiDoc(Index).Obbligatorio = rowStructDoc(43)
            oStrutCampiDoc(Index).Stampa = False
            oStrutCampiDoc(Index).IDLista = 0
            oStrutCampiDoc(Index).LstValueFld = ""
            oStrutCampiDoc(Index).ValueDocument = ""

            Index = Index + 1
            oStrutCampiDoc(Index) = Nothing
            oStrutCampiDoc(Index).Identificativo = "2° Dato aggiuntivo"
            oStrutCampiDoc(Index).FldDatabase = "dato2"
            oStrutCampiDoc(Index).LabelCampo = rowStructDoc(13).ToString
            oStrutCampiDoc(Index).IDTipoCampo = rowStructDoc(94)
            oStrutCampiDoc(Index).Parent = C2Str(rowStructDoc(94 + 32))
            oStrutCampiDoc(Index).Obbligatorio = rowStructDoc(44)
            oStrutCampiDoc(Index).Stampa = False
            oStrutCampiDoc(Index).IDLista = 0
            oStrutCampiDoc(Index).LstValueFld = ""
            oStrutCampiDoc(Index).ValueDocument = ""

            Index = Index + 1
            oStrutCampiDoc(Index) = Nothing
            oStrutCampiDoc(Index).Identificativo = "3° Dato aggiuntivo"
            oStrutCampiDoc(Index).FldDatabase = "dato3"
            oStrutCampiDoc(Index).LabelCampo = rowStructDoc(14).ToString
            oStrutCampiDoc(Index).IDTipoCampo = rowStructDoc(95)
            oStrutCampiDoc(Index).Parent = C2Str(rowStructDoc(95 + 32))
            oStrutCampiDoc(Index).Obbligatorio = rowStructDoc(68)
            oStrutCampiDoc(Index).Stampa = False
            oStrutCampiDoc(Index).IDLista = 0
            oStrutCampiDoc(Index).LstValueFld = ""
            oStrutCampiDoc(Index).ValueDocument = ""

            Index = Index + 1
            oStrutCampiDoc(Index) = Nothing
            oStrutCampiDoc(Index).Identificativo = "4° Dato aggiuntivo"
            oStrutCampiDoc(Index).FldDatabase = "dato4"
            oStrutCampiDoc(Index).LabelCampo = rowStructDoc(15).ToString
            oStrutCampiDoc(Index).IDTipoCampo = rowStructDoc(96)
            oStrutCampiDoc(Index).Parent = C2Str(rowStructDoc(96 + 32))
            oStrutCampiDoc(Index).Obbligatorio = rowStructDoc(69)
            oStrutCampiDoc(Index).Stampa = False
            oStrutCampiDoc(Index).IDLista = 0
            oStrutCampiDoc(Index).LstValueFld = ""
            oStrutCampiDoc(Index).ValueDocument = ""

            ' The three extra list fields (tabd0 to tabd2) follow the same pattern. Their required
            ' flags are Obb17 to Obb19 (70 to 72) and their types TCAMPO_19 to TCAMPO_21 (97 to
            ' 99); IDLista stays 0.
            Index = Index + 1
            oStrutCampiDoc(Index) = Nothing
            oStrutCampiDoc(Index).Identificativo = "1° Lista aggiuntiva"
            oStrutCampiDoc(Index).FldDatabase = "tabd0"
            oStrutCampiDoc(Index).LabelCampo = rowStructDoc(16).ToString
            oStrutCampiDoc(Index).IDTipoCampo = rowStructDoc(97)
            oStrutCampiDoc(Index).Parent = C2Str(rowStructDoc(97 + 32))
            oStrutCampiDoc(Index).Obbligatorio = rowStructDoc(70)
            oStrutCampiDoc(Index).Stampa = False
            oStrutCampiDoc(Index).IDLista = 0
            oStrutCampiDoc(Index).LstValueFld = ""
            oStrutCampiDoc(Index).ValueDocument = ""

            Index = Index + 1
            oStrutCampiDoc(Index) = Nothing
            oStrutCampiDoc(Index).Identificativo = "2° Lista aggiuntiva"
            oStrutCampiDoc(Index).FldDatabase = "tabd1"
            oStrutCampiDoc(Index).LabelCampo = rowStructDoc(17).ToString
            oStrutCampiDoc(Index).IDTipoCampo = rowStructDoc(98)
            oStrutCampiDoc(Index).Parent = C2Str(rowStructDoc(98 + 32))
            oStrutCampiDoc(Index).Obbligatorio = rowStructDoc(71)
            oStrutCampiDoc(Index).Stampa = False
            oStrutCampiDoc(Index).IDLista = 0
            oStrutCampiDoc(Index).LstValueFld = ""
            oStrutCampiDoc(Index).ValueDocument = ""

            Index = Index + 1
            oStrutCampiDoc(Index) = Nothing
            oStrutCampiDoc(Index).Identificativo = "3° Lista aggiuntiva"
            oStrutCampiDoc(Index).FldDatabase = "tabd2"
            oStrutCampiDoc(Index).LabelCampo = rowStructDoc(18).ToString
            oStrutCampiDoc(Index).IDTipoCampo = rowStructDoc(99)
            oStrutCampiDoc(Index).Parent = C2Str(rowStructDoc(99 + 32))
            oStrutCampiDoc(Index).Obbligatorio = rowStructDoc(72)
            oStrutCampiDoc(Index).Stampa = False
            oStrutCampiDoc(Index).IDLista = 0
            oStrutCampiDoc(Index).LstValueFld = ""
            oStrutCampiDoc(Index).ValueDocument = ""

            ' NoteDoc has no configured label or type: LabelCampo is the literal "NoteDoc", the
            ' type is 0 (Testo) and there is no parent. Its required flag comes from
            ' FlgGestNoteDoc (ordinal 136). CheckValueFieldDocument skips the required test for
            ' the label NoteDoc, so in this module the flag never makes the note mandatory.
            Index = Index + 1
            oStrutCampiDoc(Index) = Nothing
            oStrutCampiDoc(Index).Identificativo = "NoteDoc"
            oStrutCampiDoc(Index).FldDatabase = "NoteDoc"
            oStrutCampiDoc(Index).LabelCampo = "NoteDoc"
            oStrutCampiDoc(Index).IDTipoCampo = 0
            oStrutCampiDoc(Index).Parent = ""
            oStrutCampiDoc(Index).Obbligatorio = C2Bool(rowStructDoc(136))
            oStrutCampiDoc(Index).Stampa = False
            oStrutCampiDoc(Index).IDLista = 0
            oStrutCampiDoc(Index).LstValueFld = ""
            oStrutCampiDoc(Index).ValueDocument = ""

            ' The caller's array is completely filled only when True is returned. After an
            ' exception it may hold only the entries built before the failure.
            GetStructDocument = True

        Catch ex As Exception
            sError = ex.Message
            GetStructDocument = False
        End Try

    End Function


    ''' <summary>
    ''' Works out the protocol year and date for a Web user. If the user's Protocollo value is
    ''' nonzero, the [Data Sistema] stored for that user is the protocol date; otherwise, and when
    ''' the user is not found, the current date and time are used. sProtocollo receives the year of
    ''' that date as text. bTipoProtGen receives the TipoProtocollo setting, which GetNumProtocollo
    ''' uses to choose between one shared counter and one counter per document type. Returns False
    ''' on failure, with no message.
    ''' </summary>
    Public Function GetInfoProtocollo(ByRef oConnection As DBAdoNet.ClsDBAdoNet, ByVal iUserWebID As Integer, ByVal sTipoDoc As String, ByRef bTipoProtGen As Boolean, _
                                          ByRef sProtocollo As String, ByRef sDataProtocollo As String) As Boolean
        Dim Err As String = ""
        Dim dtbTmp As DataTable = Nothing
        Dim drwTmp As DataRow = Nothing
        Dim iProtocollo As Integer
        Dim dDataProtocollo As Date = Now

        Try
            Dim Query As String
            ' The out parameters get defaults first. After a failure they hold the current year,
            ' an empty date and False, unless a later step had already changed them.
            bTipoProtGen = False
            iProtocollo = 0
            dDataProtocollo = Now
            sProtocollo = Year(dDataProtocollo)
            sDataProtocollo = ""

            'ritorna i dati dell'utente
            Query = "SELECT Protocollo,[Data Sistema] AS DataSistema FROM Utenti WHERE ID = " & iUserWebID
            If Not oConnection.ExecuteSql(Query, dtbTmp) Then
                Throw New Exception(oConnection.DescriptionError)
            End If
            ' With no matching user the defaults stay in place, so numbering falls back to the
            ' current date and time.
            If dtbTmp.Rows.Count > 0 Then
                drwTmp = dtbTmp.Rows(0)
                iProtocollo = C2Int(drwTmp("Protocollo"))
                If iProtocollo = 0 Then
                    dDataProtocollo = Now
                Else
                    dDataProtocollo = drwTmp("DataSistema")
                End If
            End If

            'ritorna i dati sull'impostazione del numero protocollo
            Query = "SELECT TipoProtocollo FROM Impostazioni"
            ' TipoProtocollo from the first Impostazioni row is assigned to a Boolean. With no
            ' rows, bTipoProtGen stays False, which means numbering per document type.
            If Not oConnection.ExecuteSql(Query, dtbTmp) Then
                Throw New Exception(oConnection.DescriptionError)
            End If
            If dtbTmp.Rows.Count > 0 Then
                drwTmp = dtbTmp.Rows(0)
                bTipoProtGen = drwTmp("TipoProtocollo")
            End If
            ' The year is taken again here because dDataProtocollo may now be the user's stored
            ' date. FormattaData receives the date as text, with DateTime.MinValue as its second
            ' argument.
            sProtocollo = Year(dDataProtocollo)
            sDataProtocollo = FormattaData(dDataProtocollo.ToString, DateTime.MinValue)
            GetInfoProtocollo = True

        Catch ex As Exception
            GetInfoProtocollo = False

        Finally
            If Not drwTmp Is Nothing Then
                drwTmp = Nothing
            End If
            If Not dtbTmp Is Nothing Then
                dtbTmp = Nothing
            End If
        End Try

    End Function

    ''' <summary>
    ''' Computes the next protocol number as the highest NumProt in DOCUMENTI for protocol year
    ''' sProtocollo, plus one. When bTipoProtGen is False the search is limited to sTipoDoc, so each
    ''' document type counts on its own; when True, all types share one sequence. For example, a
    ''' highest number of 41 gives 42, and a year with no documents gives 1. Returns -1 on any
    ''' failure.
    ''' </summary>
    Public Function GetNumProtocollo(ByRef oConnection As DBAdoNet.ClsDBAdoNet, ByVal sTipoDoc As String, ByVal bTipoProtGen As Boolean, _
                                     ByVal sProtocollo As String) As Integer

        Dim Err As String = ""
        Dim dtbTmp As DataTable = Nothing
        Dim iNumProt As Integer = 0

        Try
            Dim Query As String

            Query = "SELECT MAX(NumProt) AS NUMPROTOCOLLO FROM DOCUMENTI"
            Query = Query & " WHERE TipoProt='" & Replace(sProtocollo, "'", "''") & "'"

            If Not bTipoProtGen Then
                Query = Query & " AND TipoDoc='" & Replace(sTipoDoc, "'", "''") & "'"
            End If

            If Not oConnection.ExecuteSql(Query, dtbTmp) Then
                Throw New Exception(oConnection.DescriptionError)
            End If

            ' An aggregate query without GROUP BY returns exactly one row, so any other count
            ' means the result cannot be trusted.
            If Not (dtbTmp.Rows.Count = 1) Then
                Throw New Exception("Impossibile recuperare le informazioni relative al Numero Protocollo")
            End If

            ' MAX over no matching rows yields a single NULL. Mapping it to 0 makes the first
            ' number of a year 1.
            iNumProt = IIf(IsDBNull(dtbTmp.Rows(0)("NUMPROTOCOLLO")), 0, dtbTmp.Rows(0)("NUMPROTOCOLLO"))
            GetNumProtocollo = iNumProt + 1
        Catch ex As Exception
            GetNumProtocollo = -1
        Finally
            If Not dtbTmp Is Nothing Then
                dtbTmp = Nothing
            End If
        End Try

    End Function


    ''' <summary>
    ''' Proposes the next DOCUMENTI ID as the highest existing ID plus one, so 120 gives 121. It
    ''' only reads; nothing is inserted. Returns -1, with the message in sErr, when the query fails.
    ''' </summary>
    Public Function GetIDDocumento(ByRef oConnection As DBAdoNet.ClsDBAdoNet, ByRef sErr As String) As Integer

        Dim Err As String = ""
        Dim dtbTmp As DataTable = Nothing

        Try
            Dim Query As String

            Query = "SELECT MAX(ID) AS MAXID FROM DOCUMENTI"

            If Not oConnection.ExecuteSql(Query, dtbTmp) Then
                Throw New Exception(oConnection.DescriptionError)
            End If

            ' MAX over an empty table still returns one row holding NULL, so this branch is taken.
            ' The result for an empty table then depends on how C2Lng converts that NULL.
            If dtbTmp.Rows.Count > 0 Then
                GetIDDocumento = C2Lng(dtbTmp.Rows(0)("MAXID")) + 1
            Else
                GetIDDocumento = 1
            End If
        Catch ex As Exception
            sErr = ex.Message
            GetIDDocumento = -1
        Finally
            If Not dtbTmp Is Nothing Then
                dtbTmp = Nothing
            End If
        End Try

    End Function

    ''' <summary>
    ''' Returns the Volumi_New row of the volume that is open (StatoVolume = 0) and flagged as
    ''' current. Exactly one such row is expected. None, several, or a failed query all give
    ''' Nothing, so callers must test for Nothing before reading columns.
    ''' </summary>
    Public Function GetVolumeAttivo(ByRef oConnection As DBAdoNet.ClsDBAdoNet) As DataRow

        Dim sErrDesc As String = ""
        Dim dtbTmp As DataTable = Nothing

        Try
            Dim Query As String


            Query = "SELECT * FROM Volumi_New WHERE StatoVolume=0"
            ' GetSQLBool writes True in the form the connected database expects, so the same query
            ' text works on each server type the connection supports.
            Query = Query & " AND VolumeCorrente=" & oConnection.GetSQLBool(True)

            If Not oConnection.ExecuteSql(Query, dtbTmp) Then
                Throw New Exception(oConnection.DescriptionError)
            End If

            If Not (dtbTmp.Rows.Count = 1) Then
                ' Err.Raise throws into the Catch block, which turns any count other than one into
                ' a Nothing result.
                Err.Raise(1000, , sErrDesc)
            End If

            GetVolumeAttivo = dtbTmp.Rows(0)

        Catch ex As Exception
            GetVolumeAttivo = Nothing
        Finally
            If Not dtbTmp Is Nothing Then
                dtbTmp = Nothing
            End If
        End Try

    End Function

    ''' <summary>
    ''' Looks up the Utenti ID of a user name. Returns -1 both when the query fails and when the
    ''' name matches zero users or several. The message built here is discarded, so -1 is the only
    ''' failure signal.
    ''' </summary>
    Public Function GetIDUser(ByRef oConnection As DBAdoNet.ClsDBAdoNet, ByVal Username As String) As Integer

        Dim Err As String = ""
        Dim dtbTmp As DataTable = Nothing

        Try
            Dim Query As String

            ' Single quotes are doubled, so a name containing an apostrophe still forms a valid
            ' literal.
            Query = "SELECT ID FROM Utenti WHERE Utente ='" & Replace(Username, "'", "''") & "'"

            If Not oConnection.ExecuteSql(Query, dtbTmp) Then
                Throw New Exception(oConnection.DescriptionError)
            End If

            If Not (dtbTmp.Rows.Count = 1) Then
                Throw New Exception("Utente non abilitato in TurboDoc")
            End If

            GetIDUser = dtbTmp.Rows(0)("ID")
        Catch ex As Exception
            GetIDUser = -1
        Finally
            If Not dtbTmp Is Nothing Then
                dtbTmp = Nothing
            End If
        End Try

    End Function

    ''' <summary>
    ''' Fills fields whose value derives from another field. For each entry with a Parent, it finds
    ''' the entry whose Identificativo equals that Parent and loads that entry's list
    ''' (GetParameterList, then GetResultList). It then finds the list rows whose column named by
    ''' the parent's LstValueFld equals the parent's ValueDocument. The column named by the child's
    ''' LstValueFld, taken from the first such row, becomes the child's ValueDocument. A child whose
    ''' parent is not found, or that has no matching row, keeps its value. Any failure stops the
    ''' whole pass and returns False.
    ''' </summary>
    Public Function AutoCompleteFieldsDocument(ByRef oConnection As DBAdoNet.ClsDBAdoNet, ByRef oStrutCampiDoc() As StrutCampoDoc, ByRef sError As String) As Boolean

        Dim Index As Integer
        Dim oParamList As StrParamListNet
        Dim Value As String = ""
        Dim Errore As String = ""
        Dim ListDataSet As DataSet = Nothing
        Dim ListDataTable As DataTable = Nothing
        Dim ListDataRowList() As DataRow = Nothing
        Dim Conditions As String = ""
        Dim StrutCampoParent As StrutCampoDoc

        Try

            ' Index follows the position of the outer For Each. StrutCampoDoc is a structure, so
            ' StrutFld is only a copy, and the result must be written through
            ' oStrutCampiDoc(Index).
            Index = 0

            For Each StrutFld As StrutCampoDoc In oStrutCampiDoc

                If (C2Str(StrutFld.Parent) <> "") Then

                    ' The inner loop reads the array as it is at that moment. A parent that was
                    ' itself filled earlier in this pass, at a lower index, contributes its new
                    ' value; a parent placed after its child is read with its old value.
                    For Each pStrFld As StrutCampoDoc In oStrutCampiDoc
                        If pStrFld.Identificativo = C2Str(StrutFld.Parent) Then
                            ' GetParameterList replaces the whole structure and clears
                            ' ConnectionInfo and NumLista. That is why both are set again before
                            ' every call.
                            oParamList.ConnectionInfo = oConnection
                            oParamList.NumLista = pStrFld.IDLista

                            If Not GetParameterList(oParamList, Errore) Then
                                Throw New Exception(Errore)
                            End If

                            If Not GetResultList(oParamList, ListDataSet, Errore) Then
                                Throw New Exception(Errore)
                            End If

                            ListDataTable = ListDataSet.Tables(0)

                            If (ListDataTable.Rows.Count > 0) Then
                                ' Columns(name) gives Nothing for an unknown name, so a parent
                                ' LstValueFld that is not a column of the list result ends in an
                                ' exception and a False result.
                                Dim sDataType As String = ListDataTable.Columns(pStrFld.LstValueFld).DataType.Name
                                ' String columns are compared as quoted text with quotes doubled.
                                ' Other columns compare the bare value, and only when that value
                                ' is numeric. For example, a parent value of 12 gives the filter
                                ' COL=12 on a numeric column and COL='12' on a String column.
                                If sDataType = System.Type.GetType("System.String").Name Then
                                    Conditions = pStrFld.LstValueFld & "='" & Replace(pStrFld.ValueDocument, "'", "''") & "'"
                                ElseIf IsNumeric(pStrFld.ValueDocument) Then
                                    ' An empty or non-numeric value matches no row of a numeric column.
                                    Conditions = pStrFld.LstValueFld & "=" & pStrFld.ValueDocument & ""
                                End If

                                ' An empty Conditions means the parent value could not be
                                ' compared. No lookup is made, and the child keeps its value.
                                If Conditions <> "" Then
                                    ListDataRowList = ListDataTable.Select(Conditions)
                                    If (ListDataRowList.Length > 0) Then
                                        Value = ListDataRowList(0).Item(StrutFld.LstValueFld).ToString()
                                        oStrutCampiDoc(Index).ValueDocument = Value
                                    End If
                                End If
                            Else

                            End If

                            ' Conditions is cleared so the next child cannot reuse this filter.
                            ' Exit For stops at the first entry carrying the parent's name.
                            Conditions = ""
                            ListDataRowList = Nothing
                            Exit For
                        End If

                    Next

                End If

                Index = Index + 1
            Next

            AutoCompleteFieldsDocument = True

        Catch ex As Exception
            sError = ex.Message
            AutoCompleteFieldsDocument = False
        End Try
    End Function

    ''' <summary>
    ''' Validates every configured field of a document, meaning every entry with a non-empty
    ''' LabelCampo. Required fields must have a value, and any non-empty value must also fit its
    ''' type according to CheckTipoValueFields. All problems are gathered into one message returned
    ''' in sError with False. True means no problem was found.
    ''' </summary>
    Public Function CheckValueFieldDocument(ByVal oStrutCampiDoc() As StrutCampoDoc, ByRef sError As String) As Boolean

        Dim ErroreCampo As String
        Dim Errori As String
        Dim Index As Integer

        Try

            Errori = ""

            For Index = 0 To oStrutCampiDoc.Length - 1
                If oStrutCampiDoc(Index).LabelCampo <> "" Then
                    ' The NoteDoc entry is excluded by its label, after trimming and ignoring
                    ' case, so it is never reported as a missing required field. Its value, if
                    ' any, still goes through the type check in the Else branch.
                    If oStrutCampiDoc(Index).Obbligatorio And Trim(UCase(oStrutCampiDoc(Index).LabelCampo)) <> "NOTEDOC" Then
                        If oStrutCampiDoc(Index).ValueDocument = "" Then
                            ErroreCampo = "Il campo '" & oStrutCampiDoc(Index).LabelCampo & "' obbligatorio non è valorizzato."
                            ' The first message is added as it is, and each later one is preceded
                            ' by ", ". All fields are reported in a single pass rather than
                            ' stopping at the first.
                            Errori = Errori & IIf(Errori <> "", ", ", "") & ErroreCampo
                        Else
                            ErroreCampo = ""
                            If Not CheckTipoValueFields(oStrutCampiDoc(Index), ErroreCampo) Then
                                Errori = Errori & IIf(Errori <> "", ", ", "") & ErroreCampo
                            End If
                        End If
                    Else
                        'conttrollo che il valore inserito sia del tipo corretto
                        If oStrutCampiDoc(Index).ValueDocument <> "" Then
                            ErroreCampo = ""
                            If Not CheckTipoValueFields(oStrutCampiDoc(Index), ErroreCampo) Then
                                Errori = Errori & IIf(Errori <> "", ", ", "") & ErroreCampo
                            End If
                        End If
                    End If
                End If
            Next

            ' Throwing the collected text routes it through the Catch block into sError.
            If Errori <> "" Then
                Throw New Exception(Errori)
            End If

            CheckValueFieldDocument = True

        Catch ex As Exception
            sError = ex.Message
            CheckValueFieldDocument = False
        End Try

    End Function

    ''' <summary>
    ''' Checks one field value against its TipoCampoTDoc type and the range or list data in
    ''' LstValueFld. Each failed rule throws a message naming the field, which the Catch block
    ''' returns in sError with False. Empty values pass every rule, since required fields are
    ''' checked by CheckValueFieldDocument.
    ''' </summary>
    Private Function CheckTipoValueFields(ByVal oStrFld As StrutCampoDoc, ByRef sError As String) As Boolean
        Dim LimitRange() As String = New String() {}
        Try

            Select Case oStrFld.IDTipoCampo
                Case TipoCampoTDoc.Data
                    If Not (oStrFld.ValueDocument = "") Then
                        ' Dots are turned into colons before IsDate, so a time written as 10.30 is
                        ' judged as 10:30. IsDate reads the value with the current culture.
                        If Not IsDate(oStrFld.ValueDocument.Replace(".", ":")) Then
                            Throw New Exception("Il campo '" & oStrFld.LabelCampo & "' deve contenere una data.")
                        End If
                    End If
                Case TipoCampoTDoc.Numerico
                    If Not (Trim(oStrFld.ValueDocument) = "") Then
                        If Not IsNumeric(oStrFld.ValueDocument) Then
                            Throw New Exception("Il campo '" & oStrFld.LabelCampo & "' deve contenere un numero.")
                        End If
                    End If
                Case TipoCampoTDoc.Combo
                    If Not (Trim(oStrFld.ValueDocument) = "") Then
                        ' LstValueFld lists the allowed values, each followed by ';'. The value
                        ' plus ';' is searched for in that text, ignoring case. With the list
                        ' "A;B;C;", the value "b" is accepted and "D" is rejected. The last value
                        ' is accepted only if the list also ends with ';'.
                        If InStr(oStrFld.LstValueFld, oStrFld.ValueDocument & ";", CompareMethod.Text) = 0 Then
                            Throw New Exception("Il campo '" & oStrFld.LabelCampo & "' deve contenere un valore tra '" & oStrFld.LstValueFld & "'.")
                        End If
                    End If
                Case TipoCampoTDoc.IntervalloNumeri
                    If Not (Trim(oStrFld.ValueDocument) = "") Then
                        If IsNumeric(oStrFld.ValueDocument) Then
                            ' LstValueFld holds "low-high". With "10-20", 15 passes, 9 and 25
                            ' fail, and the bounds 10 and 20 themselves pass. A non-numeric value
                            ' fails with the same message.
                            LimitRange = Split(oStrFld.LstValueFld, "-", , CompareMethod.Text)
                            If (C2Dbl(oStrFld.ValueDocument) < C2Dbl(LimitRange(0)) Or C2Dbl(oStrFld.ValueDocument) > C2Dbl(LimitRange(1))) Then
                                Throw New Exception("Il campo '" & oStrFld.LabelCampo & "' deve contenere un valore tra '" & oStrFld.LstValueFld & "'.")
                            End If
                        Else
                            Throw New Exception("Il campo '" & oStrFld.LabelCampo & "' deve contenere un valore tra '" & oStrFld.LstValueFld & "'.")
                        End If
                    End If
                Case TipoCampoTDoc.IntervalloDate
                    ' The check runs only when both the value and the range are present. With an
                    ' empty range, no date test is made at all, not even IsDate.
                    If Not (Trim(oStrFld.ValueDocument) = "") And Not (Trim(oStrFld.LstValueFld) = "") Then
                        If IsDate(oStrFld.ValueDocument) Then
                            LimitRange = Split(oStrFld.LstValueFld, "-", , CompareMethod.Text)
                            ' The range is split on '-' and both parts are converted with CDate.
                            ' The bounds are inclusive, because DateTime.Compare returns 0 for
                            ' equal dates.
                            If DateTime.Compare(CDate(oStrFld.ValueDocument), CDate(LimitRange(0))) < 0 Or DateTime.Compare(CDate(oStrFld.ValueDocument), CDate(LimitRange(1))) > 0 Then
                                Throw New Exception("Il campo '" & oStrFld.LabelCampo & "' deve contenere un valore tra '" & oStrFld.LstValueFld & "'.")
                            End If
                        Else
                            Throw New Exception("Il campo '" & oStrFld.LabelCampo & "' deve contenere di tipo data tra '" & oStrFld.LstValueFld & "'.")
                        End If
                    End If
                Case TipoCampoTDoc.IntervalloCaratteri
                    If Not (Trim(oStrFld.ValueDocument) = "") Then
                        LimitRange = Split(oStrFld.LstValueFld, "-", , CompareMethod.Text)
                        ' The text is compared in upper case against the split bounds. With "A-M",
                        ' "c" passes as "C" and "z" fails as "Z".
                        If UCase(C2Str(oStrFld.ValueDocument)) < UCase(C2Str(LimitRange(0))) Or UCase(C2Str(oStrFld.ValueDocument)) > UCase(C2Str(LimitRange(1))) Then
                            Throw New Exception("Il campo '" & oStrFld.LabelCampo & "' deve contenere un valore tra '" & oStrFld.LstValueFld & "'.")
                        End If
                    End If
                ' Codes 7 and 8, cancelled fields (-1) and plain text (0) accept any value.
                Case TipoCampoTDoc.CodiceTabella
                    'controllo di ricerca
                Case TipoCampoTDoc.CodiceLista
                    'controllo di ricrca sulla lista selezionata
                Case TipoCampoTDoc.Null
                    'Il campo è stato cancellato
                Case TipoCampoTDoc.Testo
                    'nessun controllo particolare sul valore
                Case Else
                    ' Any other code, including one that TipoCampoTDoc does not declare, is
                    ' reported as an error.
                    Throw New Exception("Tipo campo non presente in TurbDoc")
            End Select

            CheckTipoValueFields = True

        Catch ex As Exception
            sError = ex.Message
            CheckTipoValueFields = False
        End Try
    End Function

    ''' <summary>
    ''' Reads the definition of list NumLista from Lists joined to ListOrders and rewrites oPrmList
    ''' with what GetResultList needs. Only lists enabled for the Web are accepted. A "T" list runs
    ''' the SQL stored with the list. A "K" list reads every row of the table named in NomeTab.
    ''' InComune lists run against the ComuneTDoc database on the same server; others use
    ''' ConnectionInfo.
    ''' </summary>
    Public Function GetParameterList(ByRef oPrmList As StrParamListNet, ByRef sError As String) As Boolean
        Dim oConnectionExe As DBAdoNet.ClsDBAdoNet
        Dim rowList As DataRow
        Dim dtbList As DataTable = Nothing
        Dim rtnPrmList As StrParamListNet
        Dim Err As String = ""

        Try
            ' The query text is built in Err. rowList is later read by these ordinals: 1 is
            ' Caption, 2 is RetNumber, 3 is SQL and 16 is NomeTab.
            Err = "SELECT Lists.ID,Lists.Caption,Lists.RetNumber,Lists.SQL,Lists.StatoList,Lists.TipoList, Lists.IsSQL,Lists.InComune,"
            Err = Err & " Lists.Type,Lists.Standard,Lists.LayoutID,"
            Err = Err & " ListOrders.ListID,ListOrders.Caption AS CaptionListOrders ,ListOrders.Type,ListOrders.SQLOrder,"
            Err = Err & " Lists.AttivaWeb, Lists.NomeTab "
            Err = Err & " FROM Lists INNER JOIN ListOrders ON Lists.ID=ListOrders.ListID "
            Err = Err & " WHERE Lists.ID=" & oPrmList.NumLista
            Err = Err & " ORDER BY Lists.Caption"

            If Not oPrmList.ConnectionInfo.ExecuteSql(Err, dtbList) Then
                Throw New Exception(oPrmList.ConnectionInfo.DescriptionError)
            End If


            ' Because of the INNER JOIN, the list needs exactly one ListOrders row. None and
            ' several are both reported as a missing list.
            If dtbList.Rows.Count <> 1 Then
                Throw New Exception("Lista non presente in TurboDoc")
            End If

            rowList = dtbList.Rows(0)

            If C2Bool(rowList("AttivaWeb")) = 0 Then
                Throw New Exception("Lista non attiva per il WEB")
            End If


            ' Only "T" and "K" are accepted. Both branches choose the connection the same way;
            ' they differ in when it is opened and in what query is run.
            If rowList("TipoList") = "T" Then
                If C2Bool(rowList("InComune")) <> 0 Then
                    ' The shared database is reached through a new connection object. It copies
                    ' server type, server name, database path and credentials from ConnectionInfo
                    ' and changes only the database name.
                    oConnectionExe = New DBAdoNet.ClsDBAdoNet
                    oConnectionExe.ServerType = oPrmList.ConnectionInfo.ServerType
                    oConnectionExe.ServerName = oPrmList.ConnectionInfo.ServerName
                    oConnectionExe.PathDatabase = oPrmList.ConnectionInfo.PathDatabase
                    oConnectionExe.Database = "ComuneTDoc"
                    oConnectionExe.Username = oPrmList.ConnectionInfo.Username
                    oConnectionExe.Password = oPrmList.ConnectionInfo.Password
                Else
                    oConnectionExe = oPrmList.ConnectionInfo
                End If

            ElseIf rowList("TipoList") = "K" Then
                If C2Bool(rowList("InComune")) <> 0 Then
                    oConnectionExe = New DBAdoNet.ClsDBAdoNet
                    oConnectionExe.ServerType = oPrmList.ConnectionInfo.ServerType
                    oConnectionExe.ServerName = oPrmList.ConnectionInfo.ServerName
                    oConnectionExe.PathDatabase = oPrmList.ConnectionInfo.PathDatabase
                    oConnectionExe.Database = "ComuneTDoc"
                    oConnectionExe.Username = oPrmList.ConnectionInfo.Username
                    oConnectionExe.Password = oPrmList.ConnectionInfo.Password
                Else
                    oConnectionExe = oPrmList.ConnectionInfo
                End If

                ' A "K" list opens its connection here because TableExist below needs it. A "T"
                ' list is opened later by GetResultList.
                If oConnectionExe.ConnectionState = DBAdoNet.ClsDBAdoNet.TConnectionState.ConnectionOff Then
                    oConnectionExe.OpenConnection()
                End If

            Else
                Throw New Exception("Parameteri lista non validi")
            End If

            ' rtnPrmList starts from default values. Everything not set below, including
            ' ConnectionInfo, NumLista and ReturnItems, is empty once it replaces oPrmList.
            rtnPrmList.TipoList = rowList("TipoList")

            If rowList("TipoList") = "K" Then
                ' NomeTab (ordinal 16) must name an existing table, and that table's whole content
                ' becomes the list.
                If Not oConnectionExe.TableExist(rowList(16)) Then
                    Throw New Exception("Tabella temporanea della lista '" & rowList(1) & "' non presente.")
                End If
                rtnPrmList.QuerySql = "SELECT * FROM " & rowList(16)
            Else
                rtnPrmList.QuerySql = rowList(3)
            End If

            rtnPrmList.CaptionList = rowList(1)
            rtnPrmList.ReturnField = rowList(2)
            rtnPrmList.FieldsInvisible = ""
            rtnPrmList.ConnectionExe = oConnectionExe
            rtnPrmList.Multiscelta = False
            rtnPrmList.OptionalReturnField = ""
            ' KeyFields and ReturnField both take RetNumber (ordinal 2).
            rtnPrmList.KeyFields = rowList(2)

            oPrmList = rtnPrmList
            GetParameterList = True
        Catch ex As Exception
            sError = ex.Message
            GetParameterList = False
        End Try
    End Function

    ''' <summary>
    ''' Runs the list query prepared by GetParameterList on ConnectionExe, opening that connection
    ''' first when it is off, and returns the result in oDataSet. ConnectionExe must already be set,
    ''' so GetParameterList has to run first. On failure oDataSet is Nothing and sError holds the
    ''' message.
    ''' </summary>
    Public Function GetResultList(ByVal oParamList As StrParamListNet, ByRef oDataSet As DataSet, ByRef sError As String) As Boolean

        Try
            If oParamList.ConnectionExe.ConnectionState = DBAdoNet.ClsDBAdoNet.TConnectionState.ConnectionOff Then
                If Not oParamList.ConnectionExe.OpenConnection() Then
                    Throw New Exception(oParamList.ConnectionExe.DescriptionError)
                End If
            End If

            If Not oParamList.ConnectionExe.ExecuteSql(oParamList.QuerySql, oDataSet, "ExecuteSql") Then
                Throw New Exception(oParamList.ConnectionExe.DescriptionError)
            End If

            GetResultList = True

        Catch ex As Exception
            sError = ex.Message
            oDataSet = Nothing
            GetResultList = False
        End Try

    End Function

    ''' <summary>
    ''' Builds the invoice table for "Fattura di Vendita" (FTV) or "Fattura di Acquisto" (FTA). A
    ''' positive iIndexStorico loads exactly that saved history. Otherwise, if saved histories
    ''' exist, rows come from TmpQualifica when it holds rows of this type, or else from the latest
    ''' history, and documents not yet in the table are then appended. If no history exists,
    ''' documents are read directly from DOCUMENTI. oTableDocument is replaced only on success.
    ''' </summary>
    Public Function EstraiFatture_Extended_New(ByRef oConnection As DBAdoNet.ClsDBAdoNet, ByVal sCodiceDoc As String, _
                                       ByVal iIndexStorico As Integer, ByRef oTableDocument As DataTable, ByRef sError As String) As Boolean
        Dim dtbDocumenti As DataTable = Nothing
        Dim Err As String = ""
        Dim bQua As Boolean

        Try
            Dim sTipoDoc As String = ""

            If sCodiceDoc = "Fattura di Vendita" Then
                sTipoDoc = "FTV"
            ElseIf sCodiceDoc = "Fattura di Acquisto" Then
                sTipoDoc = "FTA"
            Else
                Throw New Exception("Tipologia Documento non valida")
            End If

            '---> CREO LA STRUTTURA DELLA TABELLA
            If Not LoadStrutturaTabella(dtbDocumenti, sTipoDoc, Err) Then
                Throw New Exception("LoadStrutturaTabella" & Err)
            End If

            If iIndexStorico > 0 Then
                'Carica documenti da storico input
                If Not LoadFattureDaCronologia_New(oConnection, dtbDocumenti, sTipoDoc, iIndexStorico, Err) Then
                    Throw New Exception("LoadFattureDaCronologia_New:" & Err)
                End If
            Else
                'Carica documenti da ultimo storico disponibile
                iIndexStorico = GetLastIDStoricoQualifica(oConnection, sTipoDoc)
                'carica la cronologia
                If ExistStoricoFatture(oConnection, sTipoDoc) Then
                    bQua = True
                    'controllo se ci sono fatture in temporanea
                    If ExistFattureInTmpQualifica(oConnection, sTipoDoc) Then
                        bQua = True
                        If Not LoadFattureDaTemporanea_New(oConnection, dtbDocumenti, sTipoDoc, iIndexStorico, Err) Then
                            Throw New Exception("LoadFattureDaTemporanea_New:" & Err)
                        End If
                    Else
                        ' With histories present, an empty TmpQualifica and a latest id of 0,
                        ' nothing is loaded here, and only the new documents below are added.
                        If iIndexStorico > 0 Then
                            If Not LoadFattureDaCronologia_New(oConnection, dtbDocumenti, sTipoDoc, iIndexStorico, Err) Then
                                Throw New Exception("LoadFattureDaCronologia_New:" & Err)
                            End If
                        End If
                    End If
                Else
                    'carica le fatture dalla tabella DOCUMENTI
                    bQua = False
                    ' Here and in LoadFattureNuove_New, the description sCodiceDoc is passed
                    ' instead of the FTV/FTA code, and it is matched against TipoDoc in the query.
                    If Not LoadFattureDaTblDocumenti_New(oConnection, dtbDocumenti, sCodiceDoc, Err) Then
                        Throw New Exception("LoadFattureDaTblDocumenti_New:" & Err)
                    End If
                End If

                ' bQua is True only on the history branch. The DOCUMENTI branch already returns
                ' every document in the selected states, so nothing needs to be appended.
                If bQua Then
                    ' Carica le fatture presenti su Turbodoc delle quali non è stata eseguita la qualifica
                    If Not LoadFattureNuove_New(oConnection, dtbDocumenti, sCodiceDoc, Err) Then
                        Throw New Exception("LoadFattureNuove_New:" & Err)
                    End If
                End If
            End If

            oTableDocument = dtbDocumenti
            EstraiFatture_Extended_New = True
        Catch ex As Exception
            sError = ex.Message
            EstraiFatture_Extended_New = False
        End Try
    End Function


    ''' <summary>
    ''' Creates the empty "Documenti" table with the 17 columns that every loader fills through
    ''' AddNewRowDocument and that SalvaStoricoQualifica reads by name. A column renamed here must
    ''' be renamed in both places. Any table previously held in oTblDocument is dropped.
    ''' </summary>
    Private Function LoadStrutturaTabella(ByRef oTblDocument As DataTable, ByVal sTipoDoc As String, ByRef sError As String) As Boolean

        Try
            oTblDocument = Nothing
            oTblDocument = New DataTable("Documenti")

            'IDDocument
            Dim oRow As DataColumn = Nothing

            oRow = New DataColumn
            oRow.ColumnName = "IDDocument"
            oRow.Caption = "IDDocument"
            oRow.DataType = System.Type.GetType("System.Int32")
            oTblDocument.Columns.Add(oRow)

            'Sospeso
            oRow = Nothing
            oRow = New DataColumn
            oRow.ColumnName = "Sospeso"
            oRow.Caption = "Sosp."
            oRow.DataType = System.Type.GetType("System.Boolean")
            oTblDocument.Columns.Add(oRow)

            'NumProt
            oRow = Nothing
            oRow = New DataColumn
            oRow.ColumnName = "NumProt"
            oRow.Caption = "N. Prot."
            oRow.DataType = System.Type.GetType("System.Int32")
            oTblDocument.Columns.Add(oRow)

            'Causale
            oRow = Nothing
            oRow = New DataColumn
            oRow.ColumnName = "Causale"
            oRow.Caption = "Causale"
            oRow.DataType = System.Type.GetType("System.String")
            oTblDocument.Columns.Add(oRow)

            'NumDoc
            oRow = Nothing
            oRow = New DataColumn
            oRow.ColumnName = "NumDoc"
            oRow.Caption = "Num. Doc."
            oRow.DataType = System.Type.GetType("System.String")
            oTblDocument.Columns.Add(oRow)

            'DataDoc
            oRow = Nothing
            oRow = New DataColumn
            oRow.ColumnName = "DataDoc"
            oRow.Caption = "Data Doc."
            oRow.DataType = System.Type.GetType("System.String")
            oTblDocument.Columns.Add(oRow)

            'DataReg
            oRow = Nothing
            oRow = New DataColumn
            oRow.ColumnName = "DataReg"
            oRow.Caption = "Data Reg."
            oRow.DataType = System.Type.GetType("System.String")
            oTblDocument.Columns.Add(oRow)

            'Importo
            oRow = Nothing
            oRow = New DataColumn
            oRow.ColumnName = "Importo"
            oRow.Caption = "Importo"
            oRow.DataType = System.Type.GetType("System.String")
            oTblDocument.Columns.Add(oRow)

            'CodiceCliFor
            oRow = Nothing
            oRow = New DataColumn
            oRow.ColumnName = "CodiceCliFor"
            ' For a type other than FTV or FTA no caption is set, so the caption stays equal to
            ' the column name.
            If sTipoDoc = "FTV" Then
                oRow.Caption = "Cliente"
            ElseIf sTipoDoc = "FTA" Then
                oRow.Caption = "Fornitore"
            End If
            oRow.DataType = System.Type.GetType("System.String")
            oTblDocument.Columns.Add(oRow)

            'Denominazione
            oRow = Nothing
            oRow = New DataColumn
            oRow.ColumnName = "Denominazione"
            oRow.Caption = "Denominazione"
            oRow.DataType = System.Type.GetType("System.String")
            oTblDocument.Columns.Add(oRow)

            '*** AGGIUNTCA 4/09/2008  PER INSERIMENTO DI UN CAMPO DI DATABASE NOTE DOCUMENTO
            oRow = New DataColumn
            oRow.ColumnName = "NoteDoc"
            oRow.Caption = "Note Documento"
            oRow.DataType = System.Type.GetType("System.String")
            oTblDocument.Columns.Add(oRow)

            ' XmlDoc holds the XMLDoc text of documents read from DOCUMENTI. Rows loaded from
            ' TmpQualifica or from a history leave it empty.
            oRow = New DataColumn
            oRow.ColumnName = "XmlDoc"
            oRow.Caption = "Xml Document"
            oRow.DataType = System.Type.GetType("System.String")
            oTblDocument.Columns.Add(oRow)

            'Volume
            oRow = Nothing
            oRow = New DataColumn
            oRow.ColumnName = "Volume"
            oRow.Caption = "Volume"
            oRow.DataType = System.Type.GetType("System.Int32")
            oTblDocument.Columns.Add(oRow)

            'NomeFile
            oRow = New DataColumn
            oRow.ColumnName = "NomeFile"
            oRow.Caption = "Nome File"
            oRow.DataType = System.Type.GetType("System.String")
            oTblDocument.Columns.Add(oRow)

            'HashKey
            oRow = New DataColumn
            ' HashKey receives GetHash of the stored image bytes, and stays empty when the
            ' document has no image.
            oRow.ColumnName = "HashKey"
            oRow.Caption = "Chiave di Hash"
            oRow.DataType = System.Type.GetType("System.String")
            oTblDocument.Columns.Add(oRow)

            'IndexDuplicato
            oRow = Nothing
            ' IndexDuplicato comes from TmpQualifica or from a history. Documents read from
            ' DOCUMENTI get 0.
            oRow = New DataColumn
            oRow.ColumnName = "IndexDuplicato"
            oRow.Caption = "IndexDuplicato"
            oRow.DataType = System.Type.GetType("System.Int32")
            oTblDocument.Columns.Add(oRow)

            'IndexStorico
            oRow = Nothing
            ' IndexStorico is the history id a row was loaded with, and 0 for rows read from
            ' DOCUMENTI. When SalvaStoricoQualifica finds a value above 0, it copies the image
            ' from that history; otherwise it copies it from ArchivioImg.
            oRow = New DataColumn
            oRow.ColumnName = "IndexStorico"
            oRow.Caption = "IndexStorico"
            oRow.DataType = System.Type.GetType("System.Int32")
            oTblDocument.Columns.Add(oRow)

            LoadStrutturaTabella = True
        Catch ex As Exception
            sError = ex.Message
            LoadStrutturaTabella = False
        End Try
    End Function

    ''' <summary>
    ''' Appends one row built from the given values; the column names must match
    ''' LoadStrutturaTabella. A failure, such as a value that does not convert to its column type,
    ''' returns False without detail, and callers turn it into the message "AddNewRowDocument".
    ''' </summary>
    Private Function AddNewRowDocument(ByRef oTblDocument As DataTable, ByVal IDDocument As Integer, ByVal Sospeso As Boolean, ByVal NumProt As Integer, ByVal Causale As String, _
                                       ByVal NumDoc As String, ByVal DataDoc As String, ByVal DataReg As String, ByVal Importo As String, ByVal CodCliFor As String, _
                                       ByVal Denominazione As String, ByVal sXmlDoc As String, ByVal NoteDoc As String, ByVal iVolume As Integer, ByVal sNomeFile As String, _
                                       ByVal sHashKey As String, ByVal IndexDuplicato As Integer, ByVal IndexStorico As Integer) As Boolean
        Dim oRowEmpty As DataRow = Nothing
        Dim oRow As DataRow = Nothing

        Try
            oRowEmpty = Nothing

            oRowEmpty = oTblDocument.NewRow()

            oRowEmpty("IDDocument") = IDDocument
            oRowEmpty("Sospeso") = Sospeso
            oRowEmpty("NumProt") = NumProt
            oRowEmpty("Causale") = Causale
            oRowEmpty("NumDoc") = NumDoc
            oRowEmpty("DataDoc") = DataDoc
            oRowEmpty("DataReg") = DataReg
            oRowEmpty("Importo") = Importo
            oRowEmpty("CodiceCliFor") = CodCliFor
            oRowEmpty("Denominazione") = Denominazione
            '*** AGGIUNTO 4/09/2008
            oRowEmpty("NoteDoc") = NoteDoc
            oRowEmpty("XmlDoc") = sXmlDoc

            oRowEmpty("Volume") = iVolume
            oRowEmpty("NomeFile") = sNomeFile

            oRowEmpty("HashKey") = sHashKey
            oRowEmpty("IndexDuplicato") = IndexDuplicato
            oRowEmpty("IndexStorico") = IndexStorico

            oTblDocument.Rows.Add(oRowEmpty)
            AddNewRowDocument = True
        Catch ex As Exception
            AddNewRowDocument = False
        End Try
    End Function

    ''' <summary>
    ''' Returns the highest IDStorico saved in Storico_Qualifica_Test for a type, or -1 when an
    ''' exception is thrown. SalvaStoricoQualifica adds one to it to obtain the id of a new history.
    ''' </summary>
    Private Function GetLastIDStoricoQualifica(ByRef oConnection As DBAdoNet.ClsDBAdoNet, ByVal sTipoDoc As String) As Integer
        Dim Err As String = ""
        Dim dtbStorico As DataTable = Nothing
        Dim iMaxID As Integer

        Try
            Dim Query As String
            iMaxID = 0
            Query = "SELECT MAX(IDStorico) AS MAXID FROM Storico_Qualifica_Test"
            Query = Query & " WHERE TipoDoc='" & Replace(sTipoDoc, "'", "''") & "'"
            oConnection.ExecuteSql(Query, dtbStorico)
            If dtbStorico.Rows.Count > 0 Then
                iMaxID = C2Int(dtbStorico.Rows(0)("MAXID"))
            End If
            GetLastIDStoricoQualifica = iMaxID
        Catch ex As Exception
            GetLastIDStoricoQualifica = -1
        Finally
            If Not dtbStorico Is Nothing Then
                dtbStorico = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Tells whether TmpQualifica exists and holds at least one row of the type. A missing table
    ''' and a zero count both throw internally and end as False.
    ''' </summary>
    Private Function ExistFattureInTmpQualifica(ByRef oConnection As DBAdoNet.ClsDBAdoNet, ByVal sTipoDoc As String) As Boolean
        Dim dtbTemporanea As DataTable = Nothing
        Try
            Dim Query As String

            'controllo che esista la tabella TmpQualifica
            If Not oConnection.TableExist("TmpQualifica") Then Throw New Exception
            'Verifico che esistano fatture in TmpQualifica
            Query = "SELECT Count(IDDoc) AS NumFatt FROM TmpQualifica WHERE TipoDoc='" & Replace(sTipoDoc, "'", "''") & "'"
            oConnection.ExecuteSql(Query, dtbTemporanea)
            If dtbTemporanea.Rows.Count < 1 Then Throw New Exception
            If dtbTemporanea.Rows(0)("NumFatt") < 1 Then Throw New Exception
            ExistFattureInTmpQualifica = True
        Catch ex As Exception
            ExistFattureInTmpQualifica = False
        Finally
            If Not dtbTemporanea Is Nothing Then
                dtbTemporanea = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Loads the rows saved in TmpQualifica for a type into oTblDocument, one row per document,
    ''' together with the image name and a hash of the image. Every row is tagged with iIDStorico in
    ''' IndexStorico.
    ''' </summary>
    Private Function LoadFattureDaTemporanea_New(ByRef oConnection As DBAdoNet.ClsDBAdoNet, ByRef oTblDocument As DataTable, ByVal sTipoDoc As String, ByVal iIDStorico As Integer, ByRef sError As String) As Boolean
        Dim IDDocument As Integer
        Dim IndexDuplicato As Integer
        Dim NumProt As Integer
        Dim Sospeso As Boolean
        Dim Causale As String
        Dim NumDoc As String
        Dim DataDoc As String
        Dim DataReg As String
        Dim Importo As String
        Dim CodCliFor As String
        Dim Denominazione As String
        Dim iVolume As Integer
        Dim sNomeFile As String
        Dim Record() As Object = Nothing
        Dim ErrTmp As Object = Nothing
        Dim dtbDocumenti As DataTable = Nothing
        Dim drwDocument As DataRow = Nothing
        Dim i As Integer
        Dim iNumDocumenti As Integer

        Dim sHashKey As String
        Dim sNoteDoc As String
        Dim sXmlDoc As String

        Try
            Dim SQ As String, Query As String
            Dim SQLCommand As String

            'testo wlogica di richiamo
            If iIDStorico > 0 Then
                ' With a history id, the image comes from Storico_Qualifica_Img. TipoDoc is
                ' qualified with TmpQualifica because that image table also has a TipoDoc column.
                ' Without a history id, FileASCII from ArchivioImg is renamed ImgFile so that the
                ' loop reads a single column name.
                SQLCommand = "SELECT TmpQualifica.TipoDoc,IDDoc,StatoDoc,NumProt,Causale,NumDoc,DataDoc, "
                SQLCommand = SQLCommand & "DataReg,Importo,CodCliFor,DenomCliFor,IndexDuplicato,Volume,TmpQualifica.NomeFileImg,NoteDoc,ImgFile"
                SQLCommand = SQLCommand & " FROM TmpQualifica LEFT JOIN Storico_Qualifica_Img ON TmpQualifica.IDDoc = Storico_Qualifica_Img.IDDocumento"
                SQLCommand = SQLCommand & " WHERE TmpQualifica.TipoDoc='" & Replace(sTipoDoc, "'", "''") & "'"
                SQLCommand = SQLCommand & " AND  IDStorico=" & iIDStorico & ""
            Else
                SQLCommand = "SELECT TipoDoc,IDDoc,StatoDoc,NumProt,Causale,NumDoc,DataDoc, "
                SQLCommand = SQLCommand & "DataReg,Importo,CodCliFor,DenomCliFor,IndexDuplicato,Volume,NomeFileImg,NoteDoc,FileASCII AS ImgFile"
                SQLCommand = SQLCommand & " FROM TmpQualifica LEFT JOIN ArchivioImg ON TmpQualifica.IDDoc = ArchivioImg.IDDocumento"
                SQLCommand = SQLCommand & " WHERE TipoDoc='" & Replace(sTipoDoc, "'", "''") & "'"
            End If

            ' FTA sorts by supplier code, then date, number and protocol. FTV sorts by number,
            ' date and protocol.
            If sTipoDoc = "FTA" Then
                SQLCommand = SQLCommand & " ORDER BY CodCliFor,DataDoc,NumDoc,NumProt"
            ElseIf sTipoDoc = "FTV" Then
                SQLCommand = SQLCommand & " ORDER BY NumDoc,DataDoc,NumProt"
            End If

            oConnection.ExecuteSql(SQLCommand, dtbDocumenti)
            iNumDocumenti = dtbDocumenti.Rows.Count
            SQ = ""
            If iNumDocumenti > 0 Then
                For i = 0 To iNumDocumenti - 1
                    'Iniz. Var.
                    drwDocument = dtbDocumenti.Rows(i)
                    IDDocument = drwDocument("IDDoc")
                    ' Only the stored state DocumentoSospeso (5) marks a row as suspended; every
                    ' other state reads as not suspended.
                    Sospeso = IIf(drwDocument("StatoDoc") = StatoDocumento.DocumentoSospeso, True, False)
                    NumProt = drwDocument("NumProt")
                    Causale = ""

                    ' Causale is copied only when its text is non-empty, so NULL and an empty
                    ' value both become "".
                    If Not (C2Str(drwDocument("Causale").ToString()) = "") Then
                        Causale = drwDocument("Causale")
                    End If
                    NumDoc = drwDocument("NumDoc").ToString()

                    DataDoc = FormattaData(drwDocument("DataDoc").ToString(), DateTime.MinValue)
                    DataReg = FormattaData(drwDocument("DataReg").ToString(), DateTime.MinValue)
                    Importo = drwDocument("Importo").ToString()
                    CodCliFor = drwDocument("CodCliFor").ToString()
                    Denominazione = ""

                    ' The denomination is kept only when a customer or supplier code is present;
                    ' without a code it stays empty even if a name is stored.
                    If Not (drwDocument("CodCliFor").ToString() = "") Then
                        Denominazione = drwDocument("DenomCliFor").ToString()
                    End If

                    sNoteDoc = C2Str(drwDocument("NoteDoc").ToString())
                    sXmlDoc = ""

                    iVolume = C2Int(drwDocument("Volume"))

                    sNomeFile = ""
                    sHashKey = ""

                    ' The name and hash are read only when image bytes exist. A document without
                    ' an image gets an empty NomeFile and HashKey.
                    If Not IsDBNull(drwDocument("ImgFile")) Then
                        sNomeFile = drwDocument("NomeFileImg").ToString()

                        sHashKey = ""
                        sHashKey = GetHash(drwDocument("ImgFile"), sHashKey)
                    End If

                    IndexDuplicato = drwDocument("IndexDuplicato")

                    ' A row that fails to append aborts the load, but rows already appended stay
                    ' in oTblDocument.
                    If Not AddNewRowDocument(oTblDocument, IDDocument, Sospeso, NumProt, Causale, NumDoc, DataDoc, DataReg, Importo, CodCliFor, Denominazione, sXmlDoc, sNoteDoc, iVolume, sNomeFile, sHashKey, IndexDuplicato, iIDStorico) Then
                        Throw New Exception("AddNewRowDocument")
                    End If

                Next i
            End If

            LoadFattureDaTemporanea_New = True
        Catch ex As Exception
            sError = ex.Message
            LoadFattureDaTemporanea_New = False
        Finally
            If Not dtbDocumenti Is Nothing Then
                dtbDocumenti = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Tells whether at least one saved history of the type exists in Storico_Qualifica_Test. A
    ''' missing table or a count below 1 gives False.
    ''' </summary>
    Private Function ExistStoricoFatture(ByRef oConnection As DBAdoNet.ClsDBAdoNet, ByVal sTipoDoc As String) As Boolean
        Dim dtbStorico As DataTable = Nothing
        Dim Err As String
        Try
            Dim Query As String

            'Controllo che esista tabella Storico_Qualifica_Test
            If Not oConnection.TableExist("Storico_Qualifica_Test") Then Throw New Exception
            'Controllo che esistano delle fatture all'interno del cronologico
            Query = "SELECT Count(IDStorico) AS NumCrono FROM Storico_Qualifica_Test WHERE TipoDoc='" & Replace(sTipoDoc, "'", "''") & "'"
            oConnection.ExecuteSql(Query, dtbStorico)
            If dtbStorico.Rows.Count < 1 Then Throw New Exception
            If dtbStorico.Rows(0)("NumCrono") < 1 Then Throw New Exception
            ExistStoricoFatture = True
        Catch ex As Exception
            ExistStoricoFatture = False
        Finally
            If Not dtbStorico Is Nothing Then
                dtbStorico = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Loads the detail rows of one saved history (iIDStorico) for a type into oTblDocument, with
    ''' the images saved in that same history. Each row gets iIDStorico in IndexStorico, so saving
    ''' again copies the images from this history.
    ''' </summary>
    Public Function LoadFattureDaCronologia_New(ByRef oConnection As DBAdoNet.ClsDBAdoNet, ByRef oTblDocument As DataTable, ByVal sTipoDoc As String, ByVal iIDStorico As Integer, ByRef sError As String) As Boolean


        Dim IDDocument As Integer
        Dim IndexDuplicato As Integer
        Dim NumProt As Integer
        Dim Sospeso As Boolean
        Dim Causale As String
        Dim NumDoc As String
        Dim DataDoc As String
        Dim DataReg As String
        Dim Importo As String
        Dim CodCliFor As String
        Dim Denominazione As String
        Dim iVolume As Integer
        Dim sNomeFile As String
        Dim Record() As Object = Nothing
        Dim ErrTmp As Object = Nothing
        Dim dtbDocumenti As DataTable = Nothing
        Dim drwDocument As DataRow = Nothing
        Dim i As Integer
        Dim iNumDocumenti As Integer

        Dim sHashKey As String
        Dim sNoteDoc As String
        Dim sXmlDoc As String

        Dim ComandiSql As String = ""

        Try
            Dim SQ As String, Query As String
            Dim SQLCommand As String

            SQLCommand = "SELECT Storico_Qualifica_Dett.TipoDoc,IDDoc,StatoDoc,NumProt,Causale,NumDoc,DataDoc, "
            SQLCommand = SQLCommand & "DataReg,Importo,CodCliFor,DenomCliFor,IndexDuplicato,Volume,NoteDoc,Storico_Qualifica_Dett.NomeFileImg,ImgFile"
            ' The image join matches both the document id and the history id, because
            ' SalvaStoricoQualifica saves a document's image again with every history.
            SQLCommand = SQLCommand & " FROM Storico_Qualifica_Dett LEFT JOIN Storico_Qualifica_Img ON Storico_Qualifica_Dett.IDDoc=Storico_Qualifica_Img.IDDocumento  AND Storico_Qualifica_Dett.IDStorico=Storico_Qualifica_Img.IDStorico"
            SQLCommand = SQLCommand & " WHERE Storico_Qualifica_Dett.IDStorico=" & iIDStorico & " AND Storico_Qualifica_Dett.TipoDoc='" & Replace(sTipoDoc, "'", "''") & "'"

            ' For FTA this load sorts by number before date, while the TmpQualifica load sorts by
            ' date first.
            If sTipoDoc = "FTA" Then
                SQLCommand = SQLCommand & " ORDER BY CodCliFor,NumDoc,DataDoc,NumProt"
            ElseIf sTipoDoc = "FTV" Then
                SQLCommand = SQLCommand & " ORDER BY NumDoc,DataDoc,NumProt"
            End If

            oConnection.ExecuteSql(SQLCommand, dtbDocumenti)
            iNumDocumenti = dtbDocumenti.Rows.Count
            Dim x As Integer = 0
            SQ = ""
            If iNumDocumenti > 0 Then
                ' x is 0, so every row is read, starting from the first.
                For i = x To iNumDocumenti - 1
                    'Iniz. Var.
                    drwDocument = dtbDocumenti.Rows(i)
                    IDDocument = drwDocument("IDDoc")
                    ' As in the TmpQualifica load, only state 5 (DocumentoSospeso) marks a row as
                    ' suspended.
                    Sospeso = IIf(drwDocument("StatoDoc") = StatoDocumento.DocumentoSospeso, True, False)
                    NumProt = drwDocument("NumProt")
                    Causale = ""

                    If Not (C2Str(drwDocument("Causale").ToString()) = "") Then
                        Causale = drwDocument("Causale")
                    End If
                    NumDoc = drwDocument("NumDoc").ToString()

                    DataDoc = FormattaData(drwDocument("DataDoc").ToString(), DateTime.MinValue)
                    DataReg = FormattaData(drwDocument("DataReg").ToString(), DateTime.MinValue)
                    Importo = drwDocument("Importo").ToString()
                    CodCliFor = drwDocument("CodCliFor").ToString()
                    Denominazione = ""

                    If Not (drwDocument("CodCliFor").ToString() = "") Then
                        Denominazione = drwDocument("DenomCliFor").ToString()
                    End If

                    sNoteDoc = C2Str(drwDocument("NoteDoc").ToString())
                    ' History rows carry no XML, so XmlDoc is empty.
                    sXmlDoc = ""

                    iVolume = C2Int(drwDocument("Volume"))

                    sNomeFile = ""
                    sHashKey = ""

                    If Not IsDBNull(drwDocument("ImgFile")) Then
                        sNomeFile = drwDocument("NomeFileImg").ToString()

                        sHashKey = ""
                        sHashKey = GetHash(drwDocument("ImgFile"), sHashKey)
                    End If

                    IndexDuplicato = drwDocument("IndexDuplicato")

                    If Not AddNewRowDocument(oTblDocument, IDDocument, Sospeso, NumProt, Causale, NumDoc, DataDoc, DataReg, Importo, CodCliFor, Denominazione, sXmlDoc, sNoteDoc, iVolume, sNomeFile, sHashKey, IndexDuplicato, iIDStorico) Then
                        Throw New Exception("AddNewRowDocument")
                    End If

                Next i
            End If

            LoadFattureDaCronologia_New = True
        Catch ex As Exception
            sError = ex.Message
            LoadFattureDaCronologia_New = False
        Finally
            If Not dtbDocumenti Is Nothing Then
                dtbDocumenti = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Reads documents of the given type from DOCUMENTI in the states DocumentoParcheggiato (1),
    ''' DocumentoQualificato (6), DocumentoSospeso (5) or DocumentoParcheggiatoWeb (9), with the
    ''' image from ArchivioImg. DATI columns are renamed to the names the table uses: campokey1 as
    ''' CodCliFor, campokey2 as DenomCliFor, campokey5 as Causale, dato2 as Importo and DataRegDoc
    ''' as DataReg. Every row gets IndexDuplicato 0 and IndexStorico 0.
    ''' </summary>
    Private Function LoadFattureDaTblDocumenti_New(ByRef oConnection As DBAdoNet.ClsDBAdoNet, ByRef oTblDocument As DataTable, ByVal sTipoDoc As String, ByRef sError As String) As Boolean
        Dim IDDocument As Integer
        Dim IndexDuplicato As Integer
        Dim NumProt As Integer
        Dim Causale As String
        Dim NumDoc As String
        Dim DataDoc As String
        Dim DataReg As String
        Dim Importo As String
        Dim CodCliFor As String
        Dim Denominazione As String
        Dim Sospeso As Boolean
        Dim iVolume As Integer
        Dim sNomeFile As String
        Dim Record() As Object = Nothing
        Dim ErrTmp As Object = Nothing
        Dim dtbDocumenti As DataTable = Nothing
        Dim drwDocument As DataRow = Nothing
        Dim i As Integer
        Dim iNumDocumenti As Integer

        Dim sHashKey As String
        Dim sNoteDoc As String
        Dim sXmlDoc As String

        Try
            Dim SQ As String, Query As String
            Dim SQLCommand As String

            SQLCommand = "SELECT DOCUMENTI.ID AS IDDocument,NumProt,campokey1 AS CodCliFor,campokey2 AS DenomCliFor, campokey5 AS Causale,"
            SQLCommand = SQLCommand & "NumDoc,DataDoc,dato2 AS Importo,DataRegDoc AS DataReg,XMLDoc,NoteDoc, "
            SQLCommand = SQLCommand & "Volume,NomeFile,FileASCII"
            SQLCommand = SQLCommand & " FROM (DOCUMENTI LEFT JOIN DATI ON DOCUMENTI.ID=DATI.IdProt) LEFT JOIN ArchivioImg ON DOCUMENTI.ID=ArchivioImg.IDDocumento"
            SQLCommand = SQLCommand & " WHERE TipoDoc='" & Replace(sTipoDoc, "'", "''") & "' "
            ' The enum members are concatenated as their numbers, so the filter reads StatoDoc=1
            ' OR StatoDoc=6 OR StatoDoc=5 OR StatoDoc=9.
            SQLCommand = SQLCommand & "AND  (StatoDoc=" & StatoDocumento.DocumentoParcheggiato & " OR StatoDoc=" & StatoDocumento.DocumentoQualificato & " OR StatoDoc=" & StatoDocumento.DocumentoSospeso & " OR StatoDoc=" & StatoDocumento.DocumentoParcheggiatoWeb & ")"

            ' Ordering is added only when sTipoDoc is exactly "FTA" or "FTV". Any other value
            ' leaves the rows in the order the database returns them.
            If sTipoDoc = "FTA" Then
                SQLCommand = SQLCommand & " ORDER BY CodCliFor,DataDoc,NumDoc,NumProt"
            ElseIf sTipoDoc = "FTV" Then
                SQLCommand = SQLCommand & " ORDER BY NumDoc,DataDoc,NumProt"
            End If

            oConnection.ExecuteSql(SQLCommand, dtbDocumenti)

            iNumDocumenti = dtbDocumenti.Rows.Count

            If iNumDocumenti > 0 Then
                For i = 0 To iNumDocumenti - 1
                    'Iniz. Var.
                    drwDocument = dtbDocumenti.Rows(i)
                    IDDocument = drwDocument("IDDocument")
                    ' Rows from DOCUMENTI always start as not suspended, whatever their StatoDoc,
                    ' even DocumentoSospeso.
                    Sospeso = False
                    NumProt = drwDocument("NumProt")
                    Causale = ""

                    If Not (C2Str(drwDocument("Causale").ToString()) = "") Then
                        Causale = drwDocument("Causale")
                    End If
                    NumDoc = drwDocument("NumDoc").ToString()

                    DataDoc = FormattaData(drwDocument("DataDoc").ToString(), DateTime.MinValue)
                    DataReg = FormattaData(drwDocument("DataReg").ToString(), DateTime.MinValue)
                    CodCliFor = drwDocument("CodCliFor").ToString()
                    Denominazione = ""

                    If Not (drwDocument("CodCliFor").ToString() = "") Then
                        Denominazione = drwDocument("DenomCliFor").ToString()
                    End If

                    Importo = drwDocument("Importo").ToString()

                    sNoteDoc = C2Str(drwDocument("NoteDoc").ToString())
                    sXmlDoc = C2Str(drwDocument("XMLDoc").ToString())

                    iVolume = C2Int(drwDocument("Volume"))

                    sNomeFile = ""
                    sHashKey = ""

                    If Not IsDBNull(drwDocument("FileASCII")) Then
                        sNomeFile = drwDocument("NomeFile").ToString()

                        sHashKey = ""
                        sHashKey = GetHash(drwDocument("FileASCII"), sHashKey)
                    End If

                    ' Rows read here have no duplicate index and no history, so both values are 0,
                    ' and SalvaStoricoQualifica therefore takes their images from ArchivioImg.
                    IndexDuplicato = 0
                    Dim iStorico As Integer = 0

                    If Not AddNewRowDocument(oTblDocument, IDDocument, Sospeso, NumProt, Causale, NumDoc, DataDoc, DataReg, Importo, CodCliFor, Denominazione, sXmlDoc, sNoteDoc, iVolume, sNomeFile, sHashKey, IndexDuplicato, iStorico) Then
                        Throw New Exception("AddNewRowDocument")
                    End If
                Next i
            End If

            LoadFattureDaTblDocumenti_New = True
        Catch ex As Exception
            sError = ex.Message
            LoadFattureDaTblDocumenti_New = False
        Finally
            If Not dtbDocumenti Is Nothing Then
                dtbDocumenti = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Appends documents from DOCUMENTI that are in the same states as in
    ''' LoadFattureDaTblDocumenti_New and not yet in oTblDocument, ordered by protocol number. The
    ''' ids already present are collected first and excluded with NOT IN, so a document loaded from
    ''' TmpQualifica or from a history is not added twice.
    ''' </summary>
    Private Function LoadFattureNuove_New(ByRef oConnection As DBAdoNet.ClsDBAdoNet, ByRef oTblDocument As DataTable, ByVal sTipoDoc As String, ByRef sError As String) As Boolean
        Dim IDDocument As Integer
        Dim IndexDuplicato As Integer
        Dim NumProt As Integer
        Dim Causale As String
        Dim NumDoc As String
        Dim DataDoc As String
        Dim DataReg As String
        Dim Importo As String
        Dim CodCliFor As String
        Dim Denominazione As String
        Dim Sospeso As Boolean
        Dim iVolume As Integer
        Dim sNomeFile As String
        Dim Record() As Object = Nothing
        Dim dtbDocumenti As DataTable = Nothing
        Dim drwDocument As DataRow = Nothing
        Dim i As Integer
        Dim iNumDocumenti As Integer
        Dim sListaIDDoc As String
        Dim sHashKey As String
        Dim sNoteDoc As String
        Dim sXmlDoc As String

        Dim Ok As Boolean

        Try
            Dim SQ As String, Query As String
            Dim SQLCommand As String

            'Recupero gli id dei doc gia inseriti
            sListaIDDoc = ""
            ' The id list is built from every row of the table. Rows with IDDocument 12 and 15
            ' give "12,15"; an empty table gives "", and then no exclusion is added.
            For i = 0 To oTblDocument.Rows.Count - 1
                If IsNumeric(oTblDocument.Rows(i)("IDDocument")) Then
                    sListaIDDoc = sListaIDDoc & IIf(sListaIDDoc <> "", ",", "") & oTblDocument.Rows(i)("IDDocument")
                End If
            Next

            SQLCommand = "SELECT DOCUMENTI.ID AS IDDocument,NumProt,campokey1 AS CodCliFor,campokey2 AS DenomCliFor, campokey5 AS Causale,"
            SQLCommand = SQLCommand & "NumDoc,DataDoc,dato2 AS Importo,DataRegDoc AS DataReg,XMLDoc,NoteDoc, "
            SQLCommand = SQLCommand & "Volume,NomeFile,FileASCII"
            SQLCommand = SQLCommand & " FROM (DOCUMENTI LEFT JOIN DATI ON DOCUMENTI.ID=DATI.IdProt) LEFT JOIN ArchivioImg ON DOCUMENTI.ID=ArchivioImg.IDDocumento"
            SQLCommand = SQLCommand & " WHERE TipoDoc='" & Replace(sTipoDoc, "'", "''") & "' "
            SQLCommand = SQLCommand & "AND  (StatoDoc=" & StatoDocumento.DocumentoParcheggiato & " OR StatoDoc=" & StatoDocumento.DocumentoQualificato & " OR StatoDoc=" & StatoDocumento.DocumentoSospeso & " OR StatoDoc=" & StatoDocumento.DocumentoParcheggiatoWeb & ")"
            If sListaIDDoc <> "" Then
                SQLCommand = SQLCommand & " AND DOCUMENTI.ID NOT IN(" & sListaIDDoc & ")"
            End If
            SQLCommand = SQLCommand & " ORDER BY NumProt"

            oConnection.ExecuteSql(SQLCommand, dtbDocumenti)

            iNumDocumenti = dtbDocumenti.Rows.Count
            If iNumDocumenti > 0 Then
                Dim iIndex As Integer = oTblDocument.Rows.Count
                For i = 0 To iNumDocumenti - 1
                    'Iniz. Var.
                    drwDocument = dtbDocumenti.Rows(i)
                    IDDocument = drwDocument("IDDocument")
                    Sospeso = False
                    NumProt = drwDocument("NumProt")
                    Causale = ""

                    If Not (C2Str(drwDocument("Causale").ToString()) = "") Then
                        Causale = drwDocument("Causale")
                    End If
                    NumDoc = drwDocument("NumDoc").ToString()

                    DataDoc = FormattaData(drwDocument("DataDoc").ToString(), DateTime.MinValue)
                    DataReg = FormattaData(drwDocument("DataReg").ToString(), DateTime.MinValue)
                    CodCliFor = drwDocument("CodCliFor").ToString()
                    Denominazione = ""

                    If Not (drwDocument("CodCliFor").ToString() = "") Then
                        Denominazione = drwDocument("DenomCliFor").ToString()
                    End If

                    Importo = drwDocument("Importo").ToString()

                    sNoteDoc = C2Str(drwDocument("NoteDoc").ToString())
                    sXmlDoc = C2Str(drwDocument("XMLDoc").ToString())

                    iVolume = C2Int(drwDocument("Volume"))

                    sNomeFile = ""
                    sHashKey = ""

                    If Not IsDBNull(drwDocument("FileASCII")) Then
                        sNomeFile = drwDocument("NomeFile").ToString()

                        sHashKey = ""
                        sHashKey = GetHash(drwDocument("FileASCII"), sHashKey)
                    End If

                    IndexDuplicato = 0
                    Dim iStorico As Integer = 0

                    If Not AddNewRowDocument(oTblDocument, IDDocument, Sospeso, NumProt, Causale, NumDoc, DataDoc, DataReg, Importo, CodCliFor, Denominazione, sXmlDoc, sNoteDoc, iVolume, sNomeFile, sHashKey, IndexDuplicato, iStorico) Then
                        Throw New Exception("AddNewRowDocument")
                    End If
                Next i
            End If

            LoadFattureNuove_New = True
        Catch ex As Exception
            sError = ex.Message
            LoadFattureNuove_New = False
        Finally
            If Not dtbDocumenti Is Nothing Then
                dtbDocumenti = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Saves the current invoice table as a new history of the type and rewrites TmpQualifica with
    ''' the same rows. First the latest history is deleted when its id is above 1, and a header row
    ''' is inserted with the next id. Then each table row gets a detail row and its image. Finally,
    ''' the TmpQualifica rows of the type are replaced in one batch. A detail insert that fails
    ''' stops the save, with the message in sError.
    ''' </summary>
    Public Function SalvaStoricoQualifica(ByRef oConnection As DBAdoNet.ClsDBAdoNet, ByVal UserTurboDoc As String, ByVal sTipoDoc As String, _
                                          ByVal sTipoStorico As String, ByVal sCommento As String, ByRef oTblDocument As DataTable, ByRef sError As String) As Boolean
        Dim Err(4) As String
        Dim Sts(4) As Object
        Dim dtb As DataTable = Nothing
        Dim drw As DataRow = Nothing
        Dim bSaveAuto As Boolean
        Dim iIDStorico As Integer
        Dim drwStorico As DataRow = Nothing
        Dim iIndexStorico As Integer
        Dim iIDDocumento As Integer
        Dim iIDStoricoImg As Integer
        Dim bImgStorico As Boolean
        Try
            Dim Query As String
            Dim sTmpQura As String
            Dim QueryTMP1 As String
            sTmpQura = ""
            bSaveAuto = False

            If sTipoStorico <> "U" Then
                bSaveAuto = True
            End If
            'determino il last ID dello storico
            iIDStorico = GetLastIDStoricoQualifica(oConnection, sTipoDoc)
            ' With histories 1, 2 and 3, the latest id is 3, so history 3 is deleted and the new
            ' history gets 2 + 1 = 3. With only history 1 nothing is deleted and the new history
            ' is 2. History 1 is never deleted here.
            If iIDStorico > 1 Then
                ClearStoricoQualifica(oConnection, sTipoDoc, iIDStorico)
            End If


            'inserisce i dati dello storico in uso
            iIDStorico = GetLastIDStoricoQualifica(oConnection, sTipoDoc) + 1
            ' The id is read again after the delete, so the deleted number is reused. An id of 1
            ' means no history existed yet, and that first save always gets the comment
            ' "Salvataggio Automatico - Prequalifica". Later saves keep the caller's comment, or
            ' use "Salvataggio Automatico" when it is empty.
            If iIDStorico = 1 Then
                sCommento = "Salvataggio Automatico - Prequalifica"
            Else
                If sCommento <> "" Then
                    sCommento = sCommento & ""
                Else
                    sCommento = "Salvataggio Automatico"
                End If
            End If

            Query = "INSERT INTO Storico_Qualifica_Test ("
            Query = Query & "IDStorico,Utente,NoteStorico,DataOraStorico,TipoDoc,SaveAuto,TipoStorico) "
            Query = Query & " VALUES ("
            Query = Query & "" & iIDStorico & ", "
            Query = Query & "'" & Replace(UserTurboDoc, "'", "''") & "',"
            Query = Query & "'" & Replace(sCommento, "'", "''") & "',"
            ' GetSQLDateTime and GetSQLBool format the current time and the flag in the form the
            ' connected database expects.
            Query = Query & oConnection.GetSQLDateTime(Now) & ","
            Query = Query & "'" & Replace(sTipoDoc, "'", "''") & "',"
            Query = Query & oConnection.GetSQLBool(bSaveAuto) & ","
            Query = Query & "'" & Replace(sTipoStorico, "'", "''") & "'" 'tipoStorico U-utente A-automatico I-input
            Query = Query & ")"
            oConnection.ExecuteSql(Query, 0)
            ' Each table row produces a detail row in Storico_Qualifica_Dett, an image row in
            ' Storico_Qualifica_Img when an image is found, and one INSERT statement collected for
            ' TmpQualifica.
            For iIndexStorico = 0 To oTblDocument.Rows.Count - 1
                drwStorico = oTblDocument.Rows(iIndexStorico)
                iIDDocumento = drwStorico("IDDocument")
                iIDStoricoImg = C2Int(drwStorico("IndexStorico"))

                Query = "INSERT INTO Storico_Qualifica_Dett ("
                Query = Query & "IDStorico,TipoDoc, IDDoc, NumProt, StatoDoc, Causale, NumDoc, DataDoc,"
                Query = Query & "DataReg,Importo,CodCliFor,DenomCliFor,IndexDuplicato,Volume,NomeFileImg,NoteDoc) "
                Query = Query & " VALUES ("
                Query = Query & "" & iIDStorico & ", "
                Query = Query & "'" & Replace(sTipoDoc, "'", "''") & "', "
                Query = Query & "" & iIDDocumento & ", "
                Query = Query & "" & CLng(drwStorico("NumProt")) & ", "
                ' The Sospeso flag is written back as a state. True becomes DocumentoSospeso (5)
                ' and False becomes DocumentoParcheggiato (1), so any other original state is not
                ' kept.
                Query = Query & "" & IIf(drwStorico("Sospeso"), StatoDocumento.DocumentoSospeso, StatoDocumento.DocumentoParcheggiato) & ", "
                Query = Query & "'" & ApiciQuerySql(drwStorico("Causale").ToString()) & "', "
                Query = Query & "'" & ApiciQuerySql(drwStorico("NumDoc").ToString()) & "', "
                ' Dates pass through FormattaData and are stored as quoted text. ApiciQuerySql is
                ' applied to the text values before they are placed between quotes.
                Query = Query & "'" & ApiciQuerySql(FormattaData(drwStorico("DataDoc").ToString(), DateTime.MinValue)) & "',"
                Query = Query & "'" & ApiciQuerySql(FormattaData(drwStorico("DataReg").ToString(), DateTime.MinValue)) & "', "
                Query = Query & "'" & ApiciQuerySql(drwStorico("Importo").ToString()) & "', "
                Query = Query & "'" & ApiciQuerySql(drwStorico("CodiceCliFor").ToString()) & "', "
                Query = Query & "'" & ApiciQuerySql(drwStorico("Denominazione").ToString()) & "', "
                Query = Query & "" & CLng(drwStorico("IndexDuplicato")) & ", "
                Query = Query & "" & CLng(drwStorico("Volume")) & ", "
                Query = Query & "'" & ApiciQuerySql(drwStorico("NomeFile")) & "', "
                Query = Query & "'" & Replace(drwStorico("NoteDoc").ToString(), "'", "''") & "'"
                Query = Query & ")"

                ' A row the history refuses stops the save before TmpQualifica is emptied.
                If Not oConnection.ExecuteSql(Query, 0) Then Throw New Exception(oConnection.DescriptionError)
                'inserisco l'immagine corrispondente
                bImgStorico = False
                ' A row that comes from a saved history copies its image from that history.
                Dim sTemp As String = IIf(iIDStoricoImg > 0, "C", "")

                If sTemp = "C" Then
                    bImgStorico = True
                Else
                    bImgStorico = False
                End If

                Dim NomeFileTmp As String = ""
                Dim ContenutoFileTmp As Byte() = Nothing

                ' For a row loaded from a history, the image is read from Storico_Qualifica_Img
                ' for that history id and document. If none is found, ContenutoFileTmp stays
                ' Nothing and no image is saved.
                If bImgStorico Then
                    'estraggo l'img della fattura
                    Query = "SELECT * FROM Storico_Qualifica_Img WHERE IDStorico=" & iIDStoricoImg & " AND IDDocumento= " & iIDDocumento
                    oConnection.ExecuteSql(Query, dtb)
                    If dtb.Rows.Count > 0 Then
                        drw = dtb.Rows(0)
                        NomeFileTmp = drw("NomeFileImg")
                        ContenutoFileTmp = drw("ImgFile")
                    End If
                Else
                    ' For a row read from DOCUMENTI, FileASCII is read through an OleDb adapter
                    ' with a parameter, so ConnectionDB must be an OleDb connection here. A NULL
                    ' FileASCII leaves ContenutoFileTmp as Nothing.
                    NomeFileTmp = drwStorico("NomeFile")
                    'estraggo l'img del documento
                    Dim oAdapter As New OleDb.OleDbDataAdapter("SELECT FileASCII FROM ArchivioImg WHERE IDDocumento=?", oConnection.ConnectionDB)
                    Dim oDsImg As New DataSet()
                    oAdapter.SelectCommand.Parameters.AddWithValue("IDDocumento", iIDDocumento)
                    oAdapter.Fill(oDsImg, "ArchivioImg")
                    If oDsImg.Tables(0).Rows.Count > 0 AndAlso Not IsDBNull(oDsImg.Tables(0).Rows(0)("FileASCII")) Then ContenutoFileTmp = oDsImg.Tables(0).Rows(0)("FileASCII")
                End If

                ' The image goes through InsertRow, with the column names in Err and the values in
                ' Sts, so the bytes are passed as a value rather than written into the SQL text.
                If Not ContenutoFileTmp Is Nothing Then
                    Err(0) = "IDStorico"
                    Err(1) = "TipoDoc"
                    Err(2) = "IDDocumento"
                    Err(3) = "NomeFileImg"
                    Err(4) = "ImgFile"

                    Sts(0) = iIDStorico
                    Sts(1) = sTipoDoc
                    Sts(2) = iIDDocumento
                    Sts(3) = NomeFileTmp
                    Sts(4) = ContenutoFileTmp

                    oConnection.InsertRow("Storico_Qualifica_Img", Err, Sts)
                End If

                'inserisci elemento in tmpqualifica
                QueryTMP1 = "INSERT INTO TmpQualifica (TipoDoc,IDDoc,NumProt,StatoDoc,Causale,NumDoc,DataDoc, "
                ' TmpQualifica gets the same columns as the detail row except IDStorico, and its
                ' text values are trimmed before being quoted.
                QueryTMP1 = QueryTMP1 & "DataReg,Importo,CodCliFor,DenomCliFor,IndexDuplicato,Volume,NomeFileImg,NoteDoc) "
                QueryTMP1 = QueryTMP1 & " VALUES ("
                QueryTMP1 = QueryTMP1 & "'" & Replace(sTipoDoc, "'", "''") & "', "
                QueryTMP1 = QueryTMP1 & "" & iIDDocumento & ", "
                QueryTMP1 = QueryTMP1 & "" & CLng(drwStorico("NumProt")) & ", "
                QueryTMP1 = QueryTMP1 & "" & IIf(drwStorico("Sospeso"), StatoDocumento.DocumentoSospeso, StatoDocumento.DocumentoParcheggiato) & ", "
                QueryTMP1 = QueryTMP1 & "'" & ApiciQuerySql(Trim(drwStorico("Causale"))) & "', "
                QueryTMP1 = QueryTMP1 & "'" & ApiciQuerySql(Trim(drwStorico("NumDoc"))) & "', "
                QueryTMP1 = QueryTMP1 & "'" & ApiciQuerySql(FormattaData(Trim(drwStorico("DataDoc").ToString()), DateTime.MinValue)) & "',"
                QueryTMP1 = QueryTMP1 & "'" & ApiciQuerySql(FormattaData(Trim(drwStorico("DataReg").ToString()), DateTime.MinValue)) & "', "
                QueryTMP1 = QueryTMP1 & "'" & ApiciQuerySql(Trim(drwStorico("Importo"))) & "', "
                QueryTMP1 = QueryTMP1 & "'" & ApiciQuerySql(Trim(drwStorico("CodiceCliFor"))) & "', "
                QueryTMP1 = QueryTMP1 & "'" & ApiciQuerySql(Trim(drwStorico("Denominazione"))) & "', "
                QueryTMP1 = QueryTMP1 & "" & CLng(drwStorico("IndexDuplicato")) & ", "
                QueryTMP1 = QueryTMP1 & "" & CLng(drwStorico("Volume")) & ", "
                QueryTMP1 = QueryTMP1 & "'" & ApiciQuerySql(drwStorico("NomeFile")) & "', "
                QueryTMP1 = QueryTMP1 & "'" & ApiciQuerySql(Trim(drwStorico("NoteDoc"))) & "'"
                QueryTMP1 = QueryTMP1 & ")"
                ' Statements are joined with ";" and run only after every row has been written to
                ' the history.
                sTmpQura = IIf(sTmpQura <> "", sTmpQura & ";", "") & QueryTMP1
            Next iIndexStorico

            'Reinserisco dati in TmpQualifica
            If sTmpQura <> "" Then
                'cancello il cotenuto della tabella Com.TmpQualifica
                Query = "DELETE FROM TmpQualifica WHERE TipoDoc='" & Replace(sTipoDoc, "'", "''") & "'"
                ' The old TmpQualifica rows of the type are deleted just before the batch runs.
                ' With an empty table sTmpQura is "", and TmpQualifica is left as it was.
                oConnection.ExecuteSql(Query, 0)
                If Not oConnection.ExecuteSql(sTmpQura, 0) Then Throw New Exception(oConnection.DescriptionError)
            End If

            SalvaStoricoQualifica = True
        Catch ex As Exception
            sError = ex.Message
            SalvaStoricoQualifica = False
        End Try


    End Function

    ''' <summary>
    ''' Deletes saved histories of a type from Storico_Qualifica_Test, Storico_Qualifica_Dett and
    ''' Storico_Qualifica_Img. A positive iIDStorico deletes that one history. Zero or less deletes
    ''' every history of the type, after listing their ids. False is returned only when an exception
    ''' is thrown.
    ''' </summary>
    Private Function ClearStoricoQualifica(ByRef oConnection As DBAdoNet.ClsDBAdoNet, ByVal sTipoDoc As String, ByVal iIDStorico As Integer) As Boolean
        Dim dtbStorico As DataTable = Nothing
        Dim drwStorico As DataRow = Nothing
        Try
            Dim Query As String
            Dim iCount As Integer
            Dim iIndex As Integer

            If iIDStorico > 0 Then
                Query = "DELETE FROM Storico_Qualifica_Test WHERE TipoDoc='" & Replace(sTipoDoc, "'", "''") & "'"
                Query = Query & " AND IDStorico=" & iIDStorico
                oConnection.ExecuteSql(Query, 0)
                Query = "DELETE FROM Storico_Qualifica_Dett WHERE TipoDoc='" & Replace(sTipoDoc, "'", "''") & "'"
                Query = Query & " AND IDStorico=" & iIDStorico
                oConnection.ExecuteSql(Query, 0)
                Query = "DELETE FROM Storico_Qualifica_Img WHERE TipoDoc='" & Replace(sTipoDoc, "'", "''") & "'"
                Query = Query & " AND IDStorico=" & iIDStorico
                oConnection.ExecuteSql(Query, 0)
            Else
                'cancello tutti gli storici della qualifica
                'creo la lista di tipoStoricoQualfica
                Dim strCampiTipoStoricoQualifica As String = ""

                Query = "SELECT IDStorico FROM Storico_Qualifica_Test WHERE TipoDoc='" & Replace(sTipoDoc, "'", "''") & "'"
                oConnection.ExecuteSql(Query, dtbStorico)
                iCount = dtbStorico.Rows.Count

                If iCount > 0 Then
                    For iIndex = 0 To iCount - 1
                        drwStorico = dtbStorico.Rows(iIndex)
                        strCampiTipoStoricoQualifica = strCampiTipoStoricoQualifica & drwStorico("IDStorico") & ","
                    Next
                End If
                dtbStorico = Nothing
                ' The id list is built with a trailing comma: ids 1, 2 and 3 give "1,2,3,", and
                ' Mid drops the last character to leave "1,2,3" for the IN clause.
                If Len(strCampiTipoStoricoQualifica) > 0 Then
                    'elimino vecchio cronologico
                    strCampiTipoStoricoQualifica = Mid(strCampiTipoStoricoQualifica, 1, Len(strCampiTipoStoricoQualifica) - 1)

                    Query = "DELETE FROM Storico_Qualifica_Test WHERE TipoDoc='" & Replace(sTipoDoc, "'", "''") & "'"
                    Query = Query & " AND IDStorico IN (" & strCampiTipoStoricoQualifica & ")"
                    oConnection.ExecuteSql(Query, 0)
                    Query = "DELETE FROM Storico_Qualifica_Dett WHERE TipoDoc='" & Replace(sTipoDoc, "'", "''") & "'"
                    Query = Query & " AND IDStorico IN (" & strCampiTipoStoricoQualifica & ")"
                    oConnection.ExecuteSql(Query, 0)
                    Query = "DELETE FROM Storico_Qualifica_Img WHERE TipoDoc='" & Replace(sTipoDoc, "'", "''") & "'"
                    Query = Query & " AND IDStorico IN (" & strCampiTipoStoricoQualifica & ")"
                    oConnection.ExecuteSql(Query, 0)
                End If
            End If
            ClearStoricoQualifica = True
        Catch ex As Exception
            ClearStoricoQualifica = False
        End Try
    End Function

End Module
