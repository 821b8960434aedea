Namespace ConfigList
''' <summary>
''' Holds what ShowList needs for one list: type, user, parameters, layout and display settings.
''' SettingList may be left Nothing; ClsListNet.ShowList then creates a default one.
''' </summary>
Public Class ClsConfigList
    'Variabili private
    Private oParent As Object                                   'Oggetto parent da cui si attiva la lista
    ''' <summary>
    ''' Stored as Object, so an unset ListType reads back as 0. That matches no TypeList value, and
    ''' ShowList raises error 1004.
    ''' </summary>
    Private eListType As Object
    Private bMultiscelta As Boolean
    'Variabili private da creare e settare per il layout della variabile
    Private iUserId As Integer                                  'Id Utente per il quale applicare il layout
    Private sUserName As String                                 'Nome utente per il quale applicare il layout
    Private iUserLevel As Integer                               'Livello dell'utente per il quale applicare il layout
    Private oParamList As peltaRel.StrList.ClsList            'Parametri per eseguire la lista
    Private oListLayout As DataSet                              'Dataset che contiene tutte le informaioni relative al layout della lista
    Private oSettingList As peltaRel.ListSetting.ClsSettingList   'Oggetto che contiene le varie impostazioni per la visualizzazione della lista
    ''' <summary>
    ''' Values start at 1, so an unset type is rejected. Standard and Advanced load the parameters
    ''' from the database. RunTime only checks the given ParamList. ViewData runs no query and shows
    ''' ParamList.DataSetList.
    ''' </summary>
    Public Enum TypeList
        Standard = 1
        Advanced = 2
        RunTime = 3
        ViewData = 4
    End Enum

#Region "Proprietà pubbliche controllo"
    'Setttaggio dell'oggetto parent da cui si ha la chiamata alla lista
    Public Property Parent() As Object
        Get
            Parent = oParent
        End Get
        Set(ByVal value As Object)
            oParent = value
        End Set
    End Property
    'Gestione del type list
    Public Property ListType() As TypeList
        Get
            ListType = eListType
        End Get
        Set(ByVal value As TypeList)
            eListType = value
        End Set
    End Property
    'Gestione Multiscelta
    Public Property Multiscelta() As Boolean
        Get
            Multiscelta = bMultiscelta
        End Get
        Set(ByVal value As Boolean)
            bMultiscelta = value
        End Set
    End Property
#End Region

#Region "Proprietà pubbliche utente"
    'Gestione Utente
    Public Property UserId() As Integer
        Get
            UserId = iUserId
        End Get
        Set(ByVal value As Integer)
            iUserId = value
        End Set
    End Property
    'Gestione nome Utente
    Public Property UserName() As String
        Get
            UserName = sUserName
        End Get
        Set(ByVal value As String)
            sUserName = value
        End Set
    End Property

    'Gestione livello Utente
    Public Property UserLevel() As Integer
        Get
            UserLevel = iUserLevel
        End Get
        Set(ByVal value As Integer)
            iUserLevel = value
        End Set
    End Property

#End Region

#Region "Proprietà Layout Lista"

    'Gestione stringa Parametri
    Public Property ParamList() As peltaRel.StrList.ClsList
        Get
            ParamList = oParamList
        End Get
        Set(ByVal value As peltaRel.StrList.ClsList)
            oParamList = value
        End Set
    End Property

    'Gestione layout lista
    Public Property ListLayout() As DataSet
        Get
            ListLayout = oListLayout
        End Get
        Set(ByVal value As DataSet)
            oListLayout = value
        End Set
    End Property

    'Gestione impostazioni lista
    Public Property SettingList() As peltaRel.ListSetting.ClsSettingList
        Get
            SettingList = oSettingList
        End Get
        Set(ByVal value As peltaRel.ListSetting.ClsSettingList)
            ' When both LeftList and TopList are negative, the dialog opens centred on screen.
            oSettingList = value
        End Set
    End Property
#End Region

End Class
End Namespace
