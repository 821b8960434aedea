' Builds the list of document types offered on the web site. The first entry is always a combined
' "Tutti" type that uses the "Multi" structure. After it comes one entry for each TDocumenti row
' whose web-active flag is set. Rows are fetched through the web service client, and each field
' structure comes from GetStrutturaDoc. Every failure is raised as an error, then turned into a
' False result with its text in sDescErr.
Imports System.Data.OleDb
Imports Microsoft.VisualBasic
Imports System.Web
Imports System
Imports System.Data


Imports TurboDocWebSite.TdWS23
Imports System.ServiceModel
Imports System.Xml.Serialization
Imports System.Web.UI.WebControls
Imports System.Web.UI
Partial Public Class ClsTurboDoc



    ''' <summary>
    ''' Used as the column index of the web-active flag in each returned row, so it must match the
    ''' position of WebAttivo in the query's select list.
    ''' </summary>
    Const TC_TD_WEBATTIVO As Integer = 132
    '22/05/2012
    Public Function GetDocumentiWeb(ByRef CollDocumentiWeb As Collection, ByRef CollStrDocWeb As Collection, ByRef sDescErr As String) As Boolean
        Dim x As DocComp = Nothing
        Dim m As StrutCampoDoc() = Nothing
        Dim wsConnection As Cls_WS_Client = Nothing
        Dim sError As String = ""
        Dim dT_userDB As DataTable = Nothing
        Dim sQuery As String
        Dim r As Object
        Dim sSession As String = ""
        ' Both collections are replaced before any work starts, so on a False result the caller
        ' sees empty or partly filled collections.
        CollDocumentiWeb = New Collection
        CollStrDocWeb = New Collection
        Try


            x = New DocComp
            x.NomeDoc = "Tutti"
            If GetStrutturaDoc("Multi", m, sError) = False Then
                Err.Raise(1000, , sError)
            End If
            x.StrutDoc = m
            ' Keys are "K_" plus the type name. Collection.Add throws on a duplicate key, so a
            ' TDocumenti row named "Tutti" or a repeated name ends in the Catch.
            CollDocumentiWeb.Add(x, "K_" & x.NomeDoc)

            'OTTENGO TUTTI I DOC VISIBILI
            wsConnection = New Cls_WS_Client(sUrlService, sUserService, sPasswordService)

            sQuery = "SELECT  id,TipoDoc,NumProt,DataProt,Numdoc,DataDoc,campokey1,campokey2,campokey3,campokey4,CampoKey5,0 AS FlagDupKey," & _
                    "dato1,dato2,dato3,dato4,tabd0,tabd1,tabd2,0 AS SaveFormatColor,0 AS SaveFormatBN,0 AS Partenza,0 AS Obbligatori," & _
                            "Storico,Lista1,Lista2,Lista3,Lista4,Lista5,Lista6,Lista7,Obb1,Obb2,Obb3,Obb4,Obb5,Obb6," & _
                            "Obb7,Obb8,Obb9,Obb10,Obb11,Obb12,Obb13,Obb14,Stp1,Stp2,Stp3,Stp4,Stp5,Stp6,Stp7,Stp8,Stp9," & _
                            "Riservato,0 AS IdFincatura,UffDef,Zoom,campokey6,campokey7,campokey8,campokey9,CampoKey10," & _
                            "Lista8,Lista9,Lista10,Lista11,Lista12,Obb15,Obb16,Obb17,Obb18,Obb19,Stp10,Stp11,Stp12,Stp13,Stp14," & _
                            "PthImg,TCAMPO_1,TCAMPO_2,TCAMPO_3,TCAMPO_4,TCAMPO_5,TCAMPO_6,TCAMPO_7,TCAMPO_8,TCAMPO_9,TCAMPO_10," & _
                            "TCAMPO_11,TCAMPO_12,TCAMPO_13,TCAMPO_14,TCAMPO_15,TCAMPO_16,TCAMPO_17,TCAMPO_18,TCAMPO_19,TCAMPO_20,TCAMPO_21," & _
                            "COMBO_1,COMBO_2,COMBO_3,COMBO_4,COMBO_5,COMBO_6,COMBO_7,COMBO_8,COMBO_9,COMBO_10,StatoTDoc,ParentFld_1," & _
                            "ParentFld_2,ParentFld_3,ParentFld_4,ParentFld_5,ParentFld_6,ParentFld_7,ParentFld_8,ParentFld_9,ParentFld_10," & _
                            "ParentFld_11,ParentFld_12,ParentFld_13,ParentFld_14,ParentFld_15,ParentFld_16,ParentFld_17,ParentFld_18," & _
                            "ParentFld_19,ParentFld_20,ParentFld_21,WebAttivo,StoricoAttributi,StoricoImmagini,StoricoAllegati,FlgGestNoteDoc" & _
                            " FROM TDocumenti"


            ' On failure, sSession carries the service's error text, which is raised as the error
            ' message.
            If Not wsConnection.WebService.ExecuteSqlDataTable(wsConnection.auth, "ComuneTDoc", sQuery, dT_userDB, sSession) Then

                Err.Raise(1000, , sSession)

            End If

            '20121102
            For Each r In dT_userDB.Rows

                ' Rows whose flag is not set are skipped entirely and appear in neither
                ' collection.
                If C2Bool(r(TC_TD_WEBATTIVO)) Then

                    ' The raw row is keyed by TipoDoc (column 1), using the same "K_" scheme as
                    ' the DocComp entries, so both collections can be looked up by type name.
                    CollStrDocWeb.Add(r, "K_" & r(1))

                    x = New DocComp
                    x.NomeDoc = r(1)
                    If GetStrutturaDoc(x.NomeDoc, m, sError) = False Then
                        Err.Raise(1000, , sError)
                    End If
                    x.StrutDoc = m
                    CollDocumentiWeb.Add(x, "K_" & x.NomeDoc)


                End If
            Next

            GetDocumentiWeb = True


        Catch ex As Exception
            ' Err.Description holds the text passed to Err.Raise, or the message of any other
            ' exception caught here.
            sDescErr = Err.Description
            GetDocumentiWeb = False
        Finally
            wsConnection = Nothing
        End Try
    End Function


End Class
