Imports peltaRel.ConfigList
Imports peltaRel.ListSetting
Imports peltaRel.DBConnection
Namespace ListNet
''' <summary>
''' Runs one list: it loads the parameters for the list type, runs the query, shows FrmList modally
''' and keeps the choice or the error for the caller.
''' </summary>
Public Class ClsListNet
    Private oItemListResult(,) As String 'V3.120     'matrice di ritorno della funzione di scelta
    Private oItemListSetting(,) As String 'V3.200  'Matrice per la selezione dei campi da visualizzare
    Private oErrorInfo As StrError              'Oggetto errore del sistema
    Private sErrorDescription As String = ""    'Descrizione dell'errore
    Private iErrorNumber As Integer = 0         'Numero dell'errore

    Public Enum DialogLisResult
        ErrorList = -1
        Cancel = 0
        Confirm = 1
    End Enum
    Public Sub New()
        ' Empty two-dimensional arrays, so ItemListResult is never Nothing before the first
        ' confirmed choice.
        ReDim oItemListResult(-1, -1)
        ReDim oItemListSetting(-1, -1) 'V3.200
    End Sub

    Public ReadOnly Property ItemListResult() As String(,) 'V3.120
        Get
            ItemListResult = oItemListResult
        End Get
    End Property


    Public WriteOnly Property ItemListSetting() As String(,) 'V3.200
        Set(ByVal value As String(,))
            oItemListSetting = value
        End Set
    End Property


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

    Public Function ShowList(ByVal oConfigList As ClsConfigList, ByVal oConInfoList As ClsDBConnection, ByVal oConExecuteList As ClsDBConnection) As DialogLisResult
        Dim iErrorCode As Integer = 0
        Dim bExecuteQuery As Boolean = True  'V3.400
        Dim DataSetList As DataSet
        ShowList = DialogLisResult.Cancel
        Try

            ' The COM wrapper sets COMClass before calling, so only an unset value is switched to
            ' NETClass.
            If oListCallFrom = ListCall.NONEClass Then
                oListCallFrom = ListCall.NETClass
            End If

            'Setta le variabili private della struttura della lista se esistono o crea nuove
            LoadSettingList(oConfigList)

            Select Case oConfigList.ListType
                Case ClsConfigList.TypeList.Standard
                    ' A False result raises the loader's code, which the Catch turns into
                    ' ErrorList.
                    If LoadParamListStandard(oConfigList, oConInfoList, oConExecuteList, iErrorCode) = False Then Err.Raise(iErrorCode)
                Case ClsConfigList.TypeList.Advanced
                    If LoadParamListAdvanced(oConfigList, oConInfoList, oConExecuteList, iErrorCode) = False Then Err.Raise(iErrorCode)
                Case ClsConfigList.TypeList.RunTime
                    If CheckParamList(oConfigList.ParamList, iErrorCode) = False Then Err.Raise(iErrorCode)
                Case ClsConfigList.TypeList.ViewData
                    'Se è una lista solo da lanciare carica solo le informazioni suplementari
                    bExecuteQuery = False

                Case Else
                    ' Also reached when ListType was never set, since it then reads as 0.
                    Err.Raise(1004)
            End Select

            If bExecuteQuery Then
                'Serve solo nel caso non si è partito da query statica
                LoadInformazioniSupplementari(oConfigList, oConInfoList, oConExecuteList, iErrorCode)

                ' Every connection failure is reported as 9999. The 1000 raised inside
                ' ConnectConnectionExecuteList is caught there and never reaches this point.
                If ConnectConnectionExecuteList(oConExecuteList) = False Then
                    Err.Raise(9999)
                End If

                DataSetList = Nothing
                If ExecuteQueryList(oConfigList.ParamList, oConExecuteList.ConnectionDB, DataSetList) = False Then
                    'in questa fase non devo gestire campi variabili   
                    'in quella successiva devo sostituire la descrizione a seconda
                    'di chi chiama la lista singola multipla 
                    Err.Raise(1003)
                End If
            Else
                ' ViewData opens no execute connection and shows the DataSet already stored in
                ' ParamList.
                DataSetList = oConfigList.ParamList.DataSetList
            End If

            'Chiamo il form per la visualizzazione della lista
            Dim oFrmList As New FrmList
            ' The dialog is centred only when both are negative. With Left -1 and Top 100, the
            ' given values are applied as they are.
            If oConfigList.SettingList.LeftList < 0 And oConfigList.SettingList.TopList < 0 Then
                oFrmList.StartPosition = FormStartPosition.CenterScreen
            Else
                oFrmList.Left = oConfigList.SettingList.LeftList
                oFrmList.Top = oConfigList.SettingList.TopList
            End If

            oFrmList.ConInfoList = oConInfoList
            oFrmList.ConExecuteList = oConExecuteList
            oFrmList.DataSetList = DataSetList
            oFrmList.ConfigList = oConfigList

            'Assegna la mascra per la selezione dei campi
            oFrmList.ItemListSetting = oItemListSetting 'V3.200 

            oFrmList.ShowDialog()
            'Gestisco il ritorn del risultato
            'In base agli item selezionati gestisce il codice da tornare al programama chiamante
            If oFrmList.FormResult = FrmList.DialogFormResult.Confirm Then
                oItemListResult = oFrmList.ItemListResult 'V3.120
                ShowList = DialogLisResult.Confirm
            Else
                ShowList = DialogLisResult.Cancel
            End If

            oFrmList.Dispose()
            oFrmList = Nothing

        Catch ex As Exception
            oErrorInfo = GetErrorInformations(Err)
            sErrorDescription = oErrorInfo.Description
            iErrorNumber = oErrorInfo.Number
            ShowList = DialogLisResult.ErrorList
        End Try

    End Function

    ''' <summary>
    ''' Creates default settings only when none are set, so settings from the caller are kept. The
    ''' new object is stored on the caller's ClsConfigList, whose LeftList and TopList ShowList
    ''' reads later.
    ''' </summary>
    Private Function LoadSettingList(ByRef oConfigList As ClsConfigList) As Boolean
        Try
            If oConfigList.SettingList Is Nothing Then
                Dim oSetting As New ClsSettingList
                oConfigList.SettingList = oSetting
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Function ConnectConnectionExecuteList(ByVal oConExecuteList As ClsDBConnection) As Boolean
        Try
            If oConExecuteList.OpenConnection(oConExecuteList) = False Then
                Err.Raise(1000)
            End If

            If oConExecuteList.ConnectionState = ClsDBConnection.TConnectionState.ConnectionOn Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Closes the info connection first. If that throws, the execute connection stays open and
    ''' False is returned.
    ''' </summary>
    Public Function DisconnectList(ByVal oConInfoList As ClsDBConnection, ByVal oConExecuteList As ClsDBConnection) As Boolean
        Try
            oConInfoList.CloseConnection()
            oConExecuteList.CloseConnection()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Sub Dispose()
        Me.Finalize()
    End Sub

End Class
End Namespace
