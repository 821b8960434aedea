Imports peltaRel.ConfigList
Imports peltaRel.ListNet
Imports peltaRel.ListSetting
Imports peltaRel.DBConnection
Imports peltaRel.StrList
Namespace ListCOM
''' <summary>
''' Registered COM clients find this class by these three GUIDs, so changing them breaks existing
''' callers.
''' </summary>
<ComClass(ClsListCOM.ClassId, ClsListCOM.InterfaceId, ClsListCOM.EventsId)> _
    Public Class ClsListCOM
        'Eventuali eventi da trasmettere (in questa versione non presenti)
        'Componente che ha riferimento a tutta la gestione delle liste in Dot.Net
        'questa funzione si appoggia a tale libreria e mi serve solo per esporre
        'eventuali funzionalità in late binding 


        'Riferimenti ai GUID
        Public Const ClassId As String = "083b930e-944e-4b54-af1c-bca0c9da8ab9"
        Public Const InterfaceId As String = "fb267716-6eee-411b-a552-b9bd22b7aaa7"
        Public Const EventsId As String = "5cb5d8a8-8adc-43c4-a347-9f3cffc10114"

        'Variabili private
        Dim objClsListNet As peltaRel.ListNet.ClsListNet
        Dim oErrorInfo As StrError
        Dim sErrorDescription As String = ""
        Dim iErrorNumber As Integer = 0
        ''' <summary>
        ''' Start as empty two-dimensional arrays, so a COM caller gets an array and never Nothing
        ''' before the first confirmed choice.
        ''' </summary>
        Dim oItemListResult(-1, -1) As String
        Dim oItemListSetting(-1, -1) As String

        'Valori di ritorno della funzione ShowList
        Enum DialogLisResult
            ''' <summary>
            ''' ErrorList, Cancel and Confirm must keep the numbers of ClsListNet.DialogLisResult,
            ''' because ShowList matches that result against these values. ErrorListCom marks an
            ''' exception raised in this wrapper.
            ''' </summary>
            ErrorListCom = -2
            ErrorList = -1
            Cancel = 0
            Confirm = 1
        End Enum
        ''' <summary>
        ''' Written only when ShowList fails, so read it only after an error result. A later success
        ''' leaves the old value.
        ''' </summary>
        Public ReadOnly Property ErrorDescription() As String
            Get
                ErrorDescription = sErrorDescription
            End Get
        End Property

        Public ReadOnly Property ErrorNumber() As Integer
            Get
                ErrorNumber = iErrorNumber
            End Get
        End Property
        Public ReadOnly Property ItemListResult() As String(,)
            Get
                ItemListResult = oItemListResult
            End Get
        End Property
        Public WriteOnly Property ItemListSetting() As String(,)
            Set(ByVal value As String(,))
                oItemListSetting = value
            End Set
        End Property

        Public ReadOnly Property VersionComponet() As String
            Get
                VersionComponet = My.Application.Info.Version.ToString()
            End Get
        End Property


        Public Sub New()
            'creo l'istanza per lavorare con la libreria ListNed
            objClsListNet = New peltaRel.ListNet.ClsListNet
        End Sub
        'Funzione per la chimate della lista primitiva
        Public Function ShowList(ByVal oConfigList As ConfigList.ClsConfigList, ByVal oConInfoList As ClsDBConnection, ByVal oConExecuteList As ClsDBConnection) As DialogLisResult 'V3.120
            Try

                'Devo settare Preventivamente gli oggetto della connesione per far si che all'apetura della lista non faccia le tabille di sistema
                'In quanto non saprei gestire l'evento in COM
                oListCallFrom = ListCall.COMClass

                objClsListNet.ItemListSetting = oItemListSetting  'V3.200
                'Lancia il form della lista passando gli oggetti necessari ad eseguire la lista
                'In caso di errore la libreria esegue la messagebox di visualizzazione che può essere mascherata se il codice 
                'non usa la proprietà visual del form altrimenti saranno sempre visibili gli errori
                Select Case objClsListNet.ShowList(oConfigList, oConInfoList, oConExecuteList)
                    ' A Cancel result matches no case and leaves the function with its default
                    ' value 0, which is Cancel.
                    Case ClsListCOM.DialogLisResult.Confirm
                        ' The result is copied only on Confirm, so after Cancel or an error the
                        ' previous choice is still returned.
                        oItemListResult = objClsListNet.ItemListResult
                        Return ClsListCOM.DialogLisResult.Confirm
                    Case ClsListCOM.DialogLisResult.ErrorList
                        'Gestisco l'errore inibendo la messagebox di visualizzazione 
                        iErrorNumber = objClsListNet.ErrorNumber
                        sErrorDescription = objClsListNet.ErrorDescription
                        Return ClsListCOM.DialogLisResult.ErrorList
                End Select

            Catch ex As Exception
                iErrorNumber = Err.Number
                sErrorDescription = Err.Description
                Return ClsListCOM.DialogLisResult.ErrorListCom
            End Try
        End Function

        ''' <summary>
        ''' Also releases the library instance, so any later ShowList on this object ends in the
        ''' Catch with ErrorListCom. If closing throws, the instance is kept and False is returned.
        ''' </summary>
        Public Function DisconnectList(ByVal oConInfoList As ClsDBConnection, ByVal oConExecuteList As ClsDBConnection) As Boolean
            Try
                'Dealloco lo spazio della connessione disconnettendo
                objClsListNet.DisconnectList(oConInfoList, oConExecuteList)
                objClsListNet = Nothing

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function


    End Class

End Namespace
