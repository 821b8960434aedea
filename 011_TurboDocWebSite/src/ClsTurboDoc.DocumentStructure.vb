' Builds the list of field descriptors that defines a document type's data-entry layout, reading
' that type's settings from the TDocumenti table through a web service client. GetStrutturaDoc
' queries one TDocumenti row for the requested type. It then fills a fixed sequence of
' StrutCampoDoc entries: protocol number and date, document number and date, nine keys, Oggetto,
' four additional data fields, three additional lists and NoteDoc. Each entry gets its label,
' mandatory, print, list, field-type, preset-value and parent settings from that row, read by
' column ordinal. The type "Multi" skips the query and gets fixed default labels, with only the
' protocol number and date mandatory. Results go back through ByRef arguments with a Boolean
' success flag, not through exceptions.
Imports System.Drawing.Printing
Imports System.Web
Imports System.Drawing.Imaging
Imports System.Data
Imports System.Web.UI.WebControls
Imports CuteWebUI
Imports System.Web.Security.Membership

Imports System.Data.Common
Imports System.Web.Script.Services
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports System.Web.UI

Imports Telerik.Web.UI
Imports ICSharpCode.SharpZipLib.Zip
Imports System.Data.OleDb
Imports System.Web.UI.WebControls.WebControl


Partial Public Class ClsTurboDoc

    ''' <summary>
    ''' Returns True and hands back the filled array in StrutCampiDoc, or returns False with the
    ''' message in sDescErr. All row access goes late-bound through an Object, so column values are
    ''' converted to the member types implicitly at run time. A value the target member cannot take
    ''' therefore throws and ends in the outer Catch.
    ''' </summary>
    Private Function GetStrutturaDoc(ByVal sTipoDoc As String, ByRef StrutCampiDoc() As StrutCampoDoc, ByRef sDescErr As String) As Boolean
        Dim BDocMulti As Boolean
        Dim i As Integer
        Dim ds As System.Data.DataTable = Nothing
        Dim oRec As Object = Nothing
        ' The upper bound is TC_TD_OBBLIGATORI - 1, so the array has TC_TD_OBBLIGATORI slots. The
        ' code below fills indexes 0 through 21, which is 22 entries, so that constant must be at
        ' least 22 or the last assignments throw and the method returns False. Any slots past 21
        ' keep their default.
        Dim strutCampi(TC_TD_OBBLIGATORI - 1) As StrutCampoDoc
        Dim sSql As String
        Dim WSC As Cls_WS_Client = Nothing


        ' sErr never reaches sDescErr: the Err.Raise that carries it is caught by the inner Catch,
        ' which raises its own message instead.
        Dim sErr As String = ""

        Try
            ' The inner Try covers only the lookup. Any failure here becomes the single
            ' invalid-type message before field building starts, whether it is the service call, a
            ' missing or duplicated row, or a table that did not come back.
            Try


                ' This is an exact string comparison, case-sensitive under the default Option
                ' Compare Binary. Only the literal "Multi" selects the default layout; any other
                ' spelling is looked up in TDocumenti like a normal type.
                BDocMulti = (sTipoDoc = "Multi")

                ' In the Multi case nothing is queried and oRec stays Nothing, so every later read
                ' of oRec sits inside a Not BDocMulti branch.
                If BDocMulti = False Then

                    ' Singolo TD
                    WSC = New Cls_WS_Client(sUrlService, sUserService, sPasswordService)

                    ' Entries are later read by position, so column order matters. For example,
                    ' oRec(6) is campokey1 because id, TipoDoc, NumProt, DataProt, Numdoc and
                    ' DataDoc take ordinals 0 to 5. The constant "0 AS ..." columns hold their
                    ' places so later columns keep fixed ordinals for the TC_TD_* indexes used
                    ' below. Adding, removing or reordering a column shifts every index after it.
                    ' Single quotes in sTipoDoc are doubled to keep the value inside the SQL
                    ' literal, e.g. Ord'ine becomes Ord''ine.
                    sSql = "SELECT id,TipoDoc,NumProt,DataProt,Numdoc,DataDoc,campokey1,campokey2,campokey3,campokey4" _
                    & ",CampoKey5,0 AS FlagDupKey,dato1,dato2,dato3,dato4,tabd0,tabd1,tabd2,0 AS SaveFormatColor,0 AS SaveFormatBN,0 AS Partenza,0 AS Obbligatori" _
                    & ",Storico,Lista1,Lista2,Lista3,Lista4,Lista5,Lista6,Lista7,Obb1,Obb2,Obb3,Obb4,Obb5,Obb6,Obb7,Obb8,Obb9,Obb10,Obb11,Obb12,Obb13,Obb14" _
                    & ",Stp1,Stp2,Stp3,Stp4,Stp5,Stp6,Stp7,Stp8,Stp9,Riservato,0 AS IdFincatura" _
                    & ",UffDef,Zoom,campokey6,campokey7,campokey8,campokey9,CampoKey10,Lista8,Lista9,Lista10,Lista11,Lista12,Obb15,Obb16,Obb17,Obb18,Obb19" _
                    & ",Stp10,Stp11,Stp12,Stp13,Stp14,PthImg,TCAMPO_1,TCAMPO_2,TCAMPO_3,TCAMPO_4,TCAMPO_5,TCAMPO_6,TCAMPO_7,TCAMPO_8,TCAMPO_9,TCAMPO_10" _
                    & ",TCAMPO_11,TCAMPO_12,TCAMPO_13,TCAMPO_14,TCAMPO_15,TCAMPO_16,TCAMPO_17,TCAMPO_18,TCAMPO_19,TCAMPO_20,TCAMPO_21,COMBO_1,COMBO_2,COMBO_3" _
                    & ",COMBO_4,COMBO_5,COMBO_6,COMBO_7,COMBO_8,COMBO_9,COMBO_10,StatoTDoc,ParentFld_1,ParentFld_2,ParentFld_3" _
                    & ",ParentFld_4,ParentFld_5,ParentFld_6,ParentFld_7,ParentFld_8,ParentFld_9,ParentFld_10,ParentFld_11" _
                    & ",ParentFld_12,ParentFld_13,ParentFld_14,ParentFld_15,ParentFld_16,ParentFld_17,ParentFld_18,ParentFld_19,ParentFld_20,ParentFld_21,WebAttivo,StoricoAttributi,StoricoImmagini" _
                    & ",StoricoAllegati,FlgGestNoteDoc FROM TDocumenti WHERE TipoDoc='" & Replace(sTipoDoc, "'", "''") & "'"

                    ' Runs the query through the web service, which fills ds by reference. A False
                    ' return carries its reason in sErr and is turned into a raised error.
                    If WSC.WebService.ExecuteSqlDataTable(WSC.auth, "ComuneTDoc", sSql, ds, sErr) = False Then
                        Err.Raise(1000, , sErr)
                    End If


                    ' Exactly one row is accepted. Zero rows (an unknown type) and several rows (a
                    ' duplicated TipoDoc) both raise, and both end up as the generic invalid-type
                    ' message.
                    If ds.Rows.Count = 1 Then
                        oRec = ds.Rows(0)

                    Else
                        Err.Raise(1000, , "")
                    End If


                End If

            Catch ex As Exception
                ' Every lookup failure is reported with this one message naming the requested
                ' type; the outer Catch copies it into sDescErr.
                Err.Raise(1000, , "Attenzione il tipo documento '" & sTipoDoc & "' selezionato non è valido")
            End Try

            ' From here i is advanced by one before each entry, so every entry sits at a fixed
            ' position. The layout is: 0 protocol number, 1 protocol date, 2 document number, 3
            ' document date, 4 to 12 keys 1 to 9, 13 Oggetto, 14 to 17 additional data, 18 to 20
            ' additional lists, 21 NoteDoc. Changing this sequence changes what each position
            ' means in the returned array.
            i = 0
            strutCampi(i) = New StrutCampoDoc()

            strutCampi(i).Identificativo = "N° protocollo"
            strutCampi(i).CampoDB = "NumProt"

            If Not BDocMulti Then
                ' The label is taken from the NumProt column itself (ordinal 2 in the SELECT), so
                ' here that column's content is used as display text.
                strutCampi(i).LabelCampo = oRec(2).ToString

                ' Print flag, field type and parent come from the first slot of the Stp, TCAMPO
                ' and ParentFld constant groups. Each later entry moves one slot further along
                ' these groups.
                strutCampi(i).Stampa = oRec(TC_TD_STP1)
                strutCampi(i).IDTipoCampo = oRec(TC_TD_TCAMPO_1)
                strutCampi(i).Parent = ModUtility.C2Str(oRec(TC_TD_PARENTFLD1))
            Else
                strutCampi(i).LabelCampo = "N° protocollo"
                strutCampi(i).Stampa = False
                ' In the Multi layout, date entries get field type "1" and all other entries "0".
                strutCampi(i).IDTipoCampo = "0"
                strutCampi(i).Parent = ""
            End If

            ' Protocol number and date are mandatory in both layouts. Obb1 and Obb2 are selected,
            ' but this method does not read them.
            strutCampi(i).Obbligatorio = True
            strutCampi(i).IDLista = 0
            strutCampi(i).Value = ""


            ' DATA PROTOCOLLO
            i = i + 1
            strutCampi(i) = New StrutCampoDoc()
            ' Default senza valori
            strutCampi(i).Identificativo = "Data protocollo"
            strutCampi(i).CampoDB = "DataProt"
            If Not BDocMulti Then
                strutCampi(i).LabelCampo = oRec(3).ToString
                strutCampi(i).Stampa = oRec(TC_TD_STP2)
                strutCampi(i).IDTipoCampo = oRec(TC_TD_TCAMPO_2)
                strutCampi(i).Parent = ModUtility.C2Str(oRec(TC_TD_PARENTFLD2))
            Else
                strutCampi(i).LabelCampo = "Data protocollo"
                strutCampi(i).Stampa = False
                strutCampi(i).IDTipoCampo = "1"
                strutCampi(i).Parent = ""
            End If

            strutCampi(i).Obbligatorio = True
            strutCampi(i).IDLista = 0
            strutCampi(i).Value = ""

            ' Campo N° Doc
            i = i + 1
            strutCampi(i) = New StrutCampoDoc()
            ' Default senza valori
            strutCampi(i).Identificativo = "N° documento"
            ' Document number is the first entry whose mandatory flag comes from the row
            ' (TC_TD_OBB3). From here to Oggetto, the Obb, Stp, TCAMPO and ParentFld constants all
            ' advance by one per entry, e.g. key 1 uses slot 5 of each.
            strutCampi(i).CampoDB = "Numdoc"
            If Not BDocMulti Then
                strutCampi(i).LabelCampo = oRec(4).ToString
                strutCampi(i).Obbligatorio = oRec(TC_TD_OBB3)
                strutCampi(i).Stampa = oRec(TC_TD_STP3)
                strutCampi(i).IDLista = 0
                strutCampi(i).IDTipoCampo = oRec(TC_TD_TCAMPO_3)
                strutCampi(i).Parent = ModUtility.C2Str(oRec(TC_TD_PARENTFLD3))
            Else
                strutCampi(i).LabelCampo = "N° documento:"
                strutCampi(i).Obbligatorio = False
                strutCampi(i).Stampa = False
                strutCampi(i).IDLista = 0
                strutCampi(i).IDTipoCampo = "0"
                strutCampi(i).Parent = ""
            End If
            strutCampi(i).Value = ""

            ' Campo Data Doc
            i = i + 1
            strutCampi(i) = New StrutCampoDoc()
            ' Default senza valori
            strutCampi(i).Identificativo = "Data documento"
            strutCampi(i).CampoDB = "DataDoc"
            If Not BDocMulti Then
                strutCampi(i).LabelCampo = oRec(5).ToString
                strutCampi(i).Obbligatorio = oRec(TC_TD_OBB4)
                strutCampi(i).Stampa = oRec(TC_TD_STP4)
                strutCampi(i).IDLista = 0
                strutCampi(i).IDTipoCampo = oRec(TC_TD_TCAMPO_4)
                strutCampi(i).Parent = ModUtility.C2Str(oRec(TC_TD_PARENTFLD4))
            Else
                strutCampi(i).LabelCampo = "Data documento"
                strutCampi(i).Obbligatorio = False
                strutCampi(i).Stampa = False
                strutCampi(i).IDLista = 0
                strutCampi(i).IDTipoCampo = "1"
                strutCampi(i).Parent = ""
            End If
            strutCampi(i).Value = ""

            ' Campo Chiave 1
            i = i + 1
            strutCampi(i) = New StrutCampoDoc()
            ' Default senza valori
            strutCampi(i).Identificativo = "1° Chiave"
            ' Key entries differ from the fixed ones in two ways. IDLista is read from the type's
            ' Lista column through C2Int, and Value is preloaded from the matching COMBO column.
            ' The Multi layout leaves these at 0 and empty.
            strutCampi(i).CampoDB = "campokey1"
            If Not BDocMulti Then
                strutCampi(i).LabelCampo = oRec(6).ToString
                strutCampi(i).Obbligatorio = oRec(TC_TD_OBB5)
                strutCampi(i).Stampa = oRec(TC_TD_STP5)
                ' Only the list id goes through C2Int. The Obb, Stp, TCAMPO and COMBO reads rely
                ' on implicit conversion of the raw row value.
                strutCampi(i).IDLista = ModUtility.C2Int(oRec(TC_TD_LISTA1))
                strutCampi(i).IDTipoCampo = oRec(TC_TD_TCAMPO_5)
                strutCampi(i).Value = oRec(TC_TD_COMBO_1)
                strutCampi(i).Parent = ModUtility.C2Str(oRec(TC_TD_PARENTFLD5))
            Else
                strutCampi(i).LabelCampo = "1° Chiave"
                strutCampi(i).Obbligatorio = False
                strutCampi(i).Stampa = False
                strutCampi(i).IDLista = 0
                strutCampi(i).IDTipoCampo = "0"
                strutCampi(i).Value = ""
                strutCampi(i).Parent = ""
            End If

            ' Campo Chiave 2
            i = i + 1
            strutCampi(i) = New StrutCampoDoc()
            ' Default senza valori
            strutCampi(i).Identificativo = "2° Chiave"
            strutCampi(i).CampoDB = "campokey2"
            If Not BDocMulti Then
                strutCampi(i).LabelCampo = oRec(7).ToString
                strutCampi(i).Obbligatorio = oRec(TC_TD_OBB6)
                strutCampi(i).Stampa = oRec(TC_TD_STP6)
                strutCampi(i).IDLista = ModUtility.C2Int(oRec(TC_TD_LISTA2))
                strutCampi(i).IDTipoCampo = oRec(TC_TD_TCAMPO_6)
                strutCampi(i).Value = oRec(TC_TD_COMBO_2)
                strutCampi(i).Parent = ModUtility.C2Str(oRec(TC_TD_PARENTFLD6))
            Else
                strutCampi(i).LabelCampo = "2° Chiave"
                strutCampi(i).Obbligatorio = False
                strutCampi(i).Stampa = False
                strutCampi(i).IDLista = 0
                strutCampi(i).IDTipoCampo = "0"
                strutCampi(i).Value = ""
                strutCampi(i).Parent = ""
            End If

            ' Campo Chiave 3

            i = i + 1
            strutCampi(i) = New StrutCampoDoc()
            ' Default senza valori
            strutCampi(i).Identificativo = "3° Chiave"
            strutCampi(i).CampoDB = "campokey3"
            If Not BDocMulti Then
                strutCampi(i).LabelCampo = oRec(8).ToString
                strutCampi(i).Obbligatorio = oRec(TC_TD_OBB7)
                strutCampi(i).Stampa = oRec(TC_TD_STP7)
                strutCampi(i).IDLista = ModUtility.C2Int(oRec(TC_TD_LISTA3))
                strutCampi(i).IDTipoCampo = oRec(TC_TD_TCAMPO_7)
                strutCampi(i).Value = oRec(TC_TD_COMBO_3)
                strutCampi(i).Parent = ModUtility.C2Str(oRec(TC_TD_PARENTFLD7))
            Else
                strutCampi(i).LabelCampo = "3° Chiave"
                strutCampi(i).Obbligatorio = False
                strutCampi(i).Stampa = False
                strutCampi(i).IDLista = 0
                strutCampi(i).IDTipoCampo = "0"
                strutCampi(i).Value = ""
                strutCampi(i).Parent = ""
            End If

            ' Campo Chiave 4

            i = i + 1
            strutCampi(i) = New StrutCampoDoc()
            ' Default senza valori
            strutCampi(i).Identificativo = "4° Chiave"
            strutCampi(i).CampoDB = "campokey4"
            If Not BDocMulti Then
                strutCampi(i).LabelCampo = oRec(9).ToString
                strutCampi(i).Obbligatorio = oRec(TC_TD_OBB8)
                strutCampi(i).Stampa = oRec(TC_TD_STP8)
                strutCampi(i).IDLista = ModUtility.C2Int(oRec(TC_TD_LISTA4))
                strutCampi(i).IDTipoCampo = oRec(TC_TD_TCAMPO_8)
                strutCampi(i).Value = oRec(TC_TD_COMBO_4)
                strutCampi(i).Parent = ModUtility.C2Str(oRec(TC_TD_PARENTFLD8))
            Else
                strutCampi(i).LabelCampo = "4° Chiave"
                strutCampi(i).Obbligatorio = False
                strutCampi(i).Stampa = False
                strutCampi(i).IDLista = 0
                strutCampi(i).IDTipoCampo = "0"
                strutCampi(i).Value = ""
                strutCampi(i).Parent = ""
            End If

            ' Campo Chiave 5

            i = i + 1
            strutCampi(i) = New StrutCampoDoc()
            ' Default senza valori
            strutCampi(i).Identificativo = "5° Chiave"
            strutCampi(i).CampoDB = "campokey5"
            If Not BDocMulti Then
                ' From key 5 on, the label index is a TC_TD_KEY* constant instead of a literal
                ' ordinal. In the SELECT, campokey6 to campokey9 and CampoKey10 come after UffDef
                ' and Zoom, so their positions do not follow on from the first five keys.
                strutCampi(i).LabelCampo = oRec(TC_TD_KEY5).ToString
                strutCampi(i).Obbligatorio = oRec(TC_TD_OBB9)
                strutCampi(i).Stampa = oRec(TC_TD_STP9)
                strutCampi(i).IDLista = ModUtility.C2Int(oRec(TC_TD_LISTA5))
                strutCampi(i).IDTipoCampo = oRec(TC_TD_TCAMPO_9)
                strutCampi(i).Value = oRec(TC_TD_COMBO_5)
                strutCampi(i).Parent = ModUtility.C2Str(oRec(TC_TD_PARENTFLD9))
            Else
                strutCampi(i).LabelCampo = "5° Chiave"
                strutCampi(i).Obbligatorio = False
                strutCampi(i).Stampa = False
                strutCampi(i).IDLista = 0
                strutCampi(i).IDTipoCampo = "0"
                strutCampi(i).Value = ""
                strutCampi(i).Parent = ""
            End If

            ' Campo Chiave 6

            i = i + 1
            strutCampi(i) = New StrutCampoDoc()
            ' Default senza valori
            strutCampi(i).Identificativo = "6° Chiave"
            strutCampi(i).CampoDB = "campokey6"
            If Not BDocMulti Then
                strutCampi(i).LabelCampo = oRec(TC_TD_KEY6).ToString
                strutCampi(i).Obbligatorio = oRec(TC_TD_OBB10)
                strutCampi(i).Stampa = oRec(TC_TD_STP10)
                strutCampi(i).IDLista = ModUtility.C2Int(oRec(TC_TD_LISTA6))
                strutCampi(i).IDTipoCampo = oRec(TC_TD_TCAMPO_10)
                strutCampi(i).Value = oRec(TC_TD_COMBO_6)
                strutCampi(i).Parent = ModUtility.C2Str(oRec(TC_TD_PARENTFLD10))
            Else
                strutCampi(i).LabelCampo = "6° Chiave"
                strutCampi(i).Obbligatorio = False
                strutCampi(i).Stampa = False
                strutCampi(i).IDLista = 0
                strutCampi(i).IDTipoCampo = "0"
                strutCampi(i).Value = ""
                strutCampi(i).Parent = ""
            End If


            ' Campo Chiave 7

            i = i + 1
            strutCampi(i) = New StrutCampoDoc()
            ' Default senza valori
            strutCampi(i).Identificativo = "7° Chiave"
            strutCampi(i).CampoDB = "campokey7"
            If Not BDocMulti Then
                strutCampi(i).LabelCampo = oRec(TC_TD_KEY7).ToString
                strutCampi(i).Obbligatorio = oRec(TC_TD_OBB11)
                strutCampi(i).Stampa = oRec(TC_TD_STP11)
                strutCampi(i).IDLista = ModUtility.C2Int(oRec(TC_TD_LISTA7))
                strutCampi(i).IDTipoCampo = oRec(TC_TD_TCAMPO_11)
                strutCampi(i).Value = oRec(TC_TD_COMBO_7)
                strutCampi(i).Parent = ModUtility.C2Str(oRec(TC_TD_PARENTFLD11))
            Else
                strutCampi(i).LabelCampo = "7° Chiave"
                strutCampi(i).Obbligatorio = False
                strutCampi(i).Stampa = False
                strutCampi(i).IDLista = 0
                strutCampi(i).IDTipoCampo = "0"
                strutCampi(i).Value = ""
                strutCampi(i).Parent = ""
            End If


            ' Campo Chiave 8

            i = i + 1
            strutCampi(i) = New StrutCampoDoc()
            ' Default senza valori
            strutCampi(i).Identificativo = "8° Chiave"
            strutCampi(i).CampoDB = "campokey8"
            If Not BDocMulti Then
                strutCampi(i).LabelCampo = oRec(TC_TD_KEY8).ToString
                strutCampi(i).Obbligatorio = oRec(TC_TD_OBB12)
                strutCampi(i).Stampa = oRec(TC_TD_STP12)
                strutCampi(i).IDLista = ModUtility.C2Int(oRec(TC_TD_LISTA8))
                strutCampi(i).IDTipoCampo = oRec(TC_TD_TCAMPO_12)
                strutCampi(i).Value = oRec(TC_TD_COMBO_8)
                strutCampi(i).Parent = ModUtility.C2Str(oRec(TC_TD_PARENTFLD12))
            Else
                strutCampi(i).LabelCampo = "8° Chiave"
                strutCampi(i).Obbligatorio = False
                strutCampi(i).Stampa = False
                strutCampi(i).IDLista = 0
                strutCampi(i).IDTipoCampo = "0"
                strutCampi(i).Value = ""
                strutCampi(i).Parent = ""
            End If


            ' Campo Chiave 9

            i = i + 1
            strutCampi(i) = New StrutCampoDoc()
            ' Default senza valori
            strutCampi(i).Identificativo = "9° Chiave"
            strutCampi(i).CampoDB = "campokey9"
            If Not BDocMulti Then
                strutCampi(i).LabelCampo = oRec(TC_TD_KEY9).ToString
                strutCampi(i).Obbligatorio = oRec(TC_TD_OBB13)
                strutCampi(i).Stampa = oRec(TC_TD_STP13)
                strutCampi(i).IDLista = ModUtility.C2Int(oRec(TC_TD_LISTA9))
                strutCampi(i).IDTipoCampo = oRec(TC_TD_TCAMPO_13)
                strutCampi(i).Value = oRec(TC_TD_COMBO_9)
                strutCampi(i).Parent = ModUtility.C2Str(oRec(TC_TD_PARENTFLD13))
            Else
                strutCampi(i).LabelCampo = "9° Chiave"
                strutCampi(i).Obbligatorio = False
                strutCampi(i).Stampa = False
                strutCampi(i).IDLista = 0
                strutCampi(i).IDTipoCampo = "0"
                strutCampi(i).Value = ""
                strutCampi(i).Parent = ""
            End If

            ' Oggetto
            i = i + 1
            strutCampi(i) = New StrutCampoDoc()
            ' Default senza valori
            strutCampi(i).Identificativo = "Oggetto"
            ' Oggetto uses the tenth slot of the key, Lista and COMBO constant groups
            ' (TC_TD_KEY10, TC_TD_LISTA10, TC_TD_COMBO_10). Its CampoDB, however, is "Oggetto",
            ' not a campokey name.
            strutCampi(i).CampoDB = "Oggetto"
            If Not BDocMulti Then
                strutCampi(i).LabelCampo = oRec(TC_TD_KEY10).ToString
                strutCampi(i).Obbligatorio = oRec(TC_TD_OBB14)
                strutCampi(i).Stampa = oRec(TC_TD_STP14)
                strutCampi(i).IDLista = ModUtility.C2Int(oRec(TC_TD_LISTA10))
                strutCampi(i).IDTipoCampo = oRec(TC_TD_TCAMPO_14)
                strutCampi(i).Value = oRec(TC_TD_COMBO_10)
                strutCampi(i).Parent = ModUtility.C2Str(oRec(TC_TD_PARENTFLD14))
            Else
                strutCampi(i).LabelCampo = "Oggetto"
                strutCampi(i).Obbligatorio = False
                strutCampi(i).Stampa = False
                strutCampi(i).IDLista = 0
                strutCampi(i).IDTipoCampo = "0"
                strutCampi(i).Value = ""
                strutCampi(i).Parent = ""
            End If


            ' Primo Dato Aggiuntivo
            i = i + 1
            strutCampi(i) = New StrutCampoDoc()
            ' Default senza valori
            strutCampi(i).Identificativo = "1° Dato aggiuntivo"
            ' Additional data entries never print and have no list or preset value in either
            ' layout. Only the label, field type, parent and mandatory flag depend on the row,
            ' read from the TC_TD_DATO*, TCAMPO_15 to 18, ParentFld 15 to 18 and Obb 15 to 18
            ' slots.
            strutCampi(i).CampoDB = "dato1"

            If Not BDocMulti Then
                strutCampi(i).LabelCampo = oRec(TC_TD_DATO1).ToString
                strutCampi(i).IDTipoCampo = oRec(TC_TD_TCAMPO_15)
                strutCampi(i).Parent = ModUtility.C2Str(oRec(TC_TD_PARENTFLD15))
                strutCampi(i).Obbligatorio = oRec(TC_TD_OBB15)
            Else
                strutCampi(i).LabelCampo = "1° Dato aggiuntivo"
                strutCampi(i).IDTipoCampo = "0"
                strutCampi(i).Parent = ""
                strutCampi(i).Obbligatorio = False
            End If
            ' Set after the branch so that both layouts share the same print, list and value
            ' settings.
            strutCampi(i).Stampa = False
            strutCampi(i).IDLista = 0
            strutCampi(i).Value = ""

            ' Secondo Dato Aggiuntivo
            i = i + 1
            strutCampi(i) = New StrutCampoDoc()
            ' Default senza valori
            strutCampi(i).Identificativo = "2° Dato aggiuntivo"
            strutCampi(i).CampoDB = "dato2"
            If Not BDocMulti Then
                strutCampi(i).LabelCampo = oRec(TC_TD_DATO2).ToString
                strutCampi(i).IDTipoCampo = oRec(TC_TD_TCAMPO_16)
                strutCampi(i).Parent = ModUtility.C2Str(oRec(TC_TD_PARENTFLD16))
                strutCampi(i).Obbligatorio = oRec(TC_TD_OBB16)
            Else
                strutCampi(i).LabelCampo = "2° Dato aggiuntivo"
                strutCampi(i).IDTipoCampo = "0"
                strutCampi(i).Parent = ""
                strutCampi(i).Obbligatorio = False
            End If
            strutCampi(i).Stampa = False
            strutCampi(i).IDLista = 0
            strutCampi(i).Value = ""

            ' Terzo Dato Aggiuntivo
            i = i + 1
            strutCampi(i) = New StrutCampoDoc()
            ' Default senza valori
            strutCampi(i).Identificativo = "3° Dato aggiuntivo"
            strutCampi(i).CampoDB = "dato3"
            If Not BDocMulti Then
                strutCampi(i).LabelCampo = oRec(TC_TD_DATO3).ToString
                strutCampi(i).IDTipoCampo = oRec(TC_TD_TCAMPO_17)
                strutCampi(i).Parent = ModUtility.C2Str(oRec(TC_TD_PARENTFLD17))
                strutCampi(i).Obbligatorio = oRec(TC_TD_OBB17)
            Else
                strutCampi(i).LabelCampo = "3° Dato aggiuntivo"
                strutCampi(i).IDTipoCampo = "0"
                strutCampi(i).Parent = ""
                strutCampi(i).Obbligatorio = False
            End If
            strutCampi(i).Stampa = False
            strutCampi(i).IDLista = 0
            strutCampi(i).Value = ""

            ' Quarto Dato Aggiuntivo
            i = i + 1
            strutCampi(i) = New StrutCampoDoc()
            ' Default senza valori
            strutCampi(i).Identificativo = "4° Dato aggiuntivo"
            strutCampi(i).CampoDB = "dato4"
            If Not BDocMulti Then
                strutCampi(i).LabelCampo = oRec(TC_TD_DATO4).ToString
                strutCampi(i).IDTipoCampo = oRec(TC_TD_TCAMPO_18)
                strutCampi(i).Parent = ModUtility.C2Str(oRec(TC_TD_PARENTFLD18))
                strutCampi(i).Obbligatorio = oRec(TC_TD_OBB18)
            Else
                strutCampi(i).LabelCampo = "4° Dato aggiuntivo"
                strutCampi(i).IDTipoCampo = "0"
                strutCampi(i).Parent = ""
                strutCampi(i).Obbligatorio = False
            End If
            strutCampi(i).Stampa = False
            strutCampi(i).IDLista = 0
            strutCampi(i).Value = ""

            ' 1° Lista Agg
            i = i + 1
            strutCampi(i) = New StrutCampoDoc()
            ' Default senza valori
            strutCampi(i).Identificativo = "1° Lista aggiuntiva"
            ' List entries take their labels from the TC_TD_TAB0 to TC_TD_TAB2 columns. The
            ' TC_TD_LISTA* columns feed the key entries' IDLista above and are not used for these
            ' entries, whose IDLista stays 0.
            strutCampi(i).CampoDB = "lista1"
            If Not BDocMulti Then
                strutCampi(i).LabelCampo = oRec(TC_TD_TAB0).ToString
                strutCampi(i).IDTipoCampo = oRec(TC_TD_TCAMPO_19)
                strutCampi(i).Parent = ModUtility.C2Str(oRec(TC_TD_PARENTFLD19))
                strutCampi(i).Obbligatorio = oRec(TC_TD_OBB19)
            Else
                strutCampi(i).LabelCampo = "1° Lista aggiuntiva"
                strutCampi(i).IDTipoCampo = "0"
                strutCampi(i).Parent = ""
                strutCampi(i).Obbligatorio = False
            End If
            strutCampi(i).Stampa = False
            strutCampi(i).IDLista = 0
            strutCampi(i).Value = ""

            ' 2° Lista Agg
            i = i + 1
            strutCampi(i) = New StrutCampoDoc()
            ' Default senza valori
            strutCampi(i).Identificativo = "2° Lista aggiuntiva"
            strutCampi(i).CampoDB = "lista2"
            If Not BDocMulti Then
                strutCampi(i).LabelCampo = oRec(TC_TD_TAB1).ToString
                strutCampi(i).IDTipoCampo = oRec(TC_TD_TCAMPO_20)
                strutCampi(i).Parent = ModUtility.C2Str(oRec(TC_TD_PARENTFLD20))
                strutCampi(i).Obbligatorio = oRec(TC_TD_OBB20)
            Else
                strutCampi(i).LabelCampo = "2° Lista aggiuntiva"
                strutCampi(i).IDTipoCampo = "0"
                strutCampi(i).Parent = ""
                strutCampi(i).Obbligatorio = False
            End If
            strutCampi(i).Stampa = False
            strutCampi(i).IDLista = 0
            strutCampi(i).Value = ""

            ' 3° Lista Agg
            i = i + 1
            strutCampi(i) = New StrutCampoDoc()
            ' Default senza valori
            strutCampi(i).Identificativo = "3° Lista aggiuntiva"
            strutCampi(i).CampoDB = "lista3"
            If Not BDocMulti Then
                strutCampi(i).LabelCampo = oRec(TC_TD_TAB2).ToString
                strutCampi(i).IDTipoCampo = oRec(TC_TD_TCAMPO_21)
                strutCampi(i).Parent = ModUtility.C2Str(oRec(TC_TD_PARENTFLD21))
                strutCampi(i).Obbligatorio = oRec(TC_TD_OBB21)
            Else
                strutCampi(i).LabelCampo = "3° Lista aggiuntiva"
                strutCampi(i).IDTipoCampo = "0"
                strutCampi(i).Parent = ""
                strutCampi(i).Obbligatorio = False
            End If
            ' Unlike the other two list entries, Stampa is not assigned for this one, so it keeps
            ' whatever New StrutCampoDoc() gives it.
            strutCampi(i).IDLista = 0
            strutCampi(i).Value = ""

            ' NoteDoc is the last entry, at index 21. Its label, field type and parent are the
            ' same in both layouts; only the mandatory flag depends on the document type.
            i = i + 1
            strutCampi(i) = New StrutCampoDoc()
            strutCampi(i).Identificativo = "NoteDoc"
            strutCampi(i).CampoDB = "NoteDoc"
            strutCampi(i).LabelCampo = "NoteDoc"

            strutCampi(i).IDTipoCampo = "0"
            strutCampi(i).Parent = ""
            If Not BDocMulti Then

                ' The note field becomes mandatory when the C2Bool conversion of the TC_TD_NOTEDOC
                ' column does not compare equal to 0.
                strutCampi(i).Obbligatorio = (C2Bool(oRec(TC_TD_NOTEDOC)) <> 0)
            Else
                strutCampi(i).Obbligatorio = False
            End If
            strutCampi(i).IDLista = 0
            strutCampi(i).Value = ""

            ' Assigned only after all 22 entries are built, so a failure partway through leaves
            ' the caller's array as it was instead of half-filled.
            StrutCampiDoc = strutCampi
            GetStrutturaDoc = True

        Catch ex As Exception
            ' This holds the message of whatever was caught. It is the invalid-type text for
            ' lookup failures, or the runtime error text for a failed conversion or an
            ' out-of-range index while building entries.
            sDescErr = Err.Description

            ' sDescErr is only written on this path; on success the caller's value is left
            ' unchanged.
            GetStrutturaDoc = False
        Finally
            ' Drops the client reference after both success and failure; in the Multi path it was
            ' never created and is already Nothing.
            WSC = Nothing
        End Try

    End Function


End Class
