' Declares the state shared by this partial class: fixed grid column positions, the bounds of the
' index-field columns, search memory, loading and event-lock flags, and the data sets behind the
' list. The constructor only calls InitializeComponent, so every field starts from its initializer
' here.
Partial Public Class Main

#Region "Attributi"

    ''' <summary>
    ''' Column indexes 0 to 7 give a fixed order, so each constant must match the grid's real column
    ''' layout.
    ''' </summary>
    Private Const COL_BTN_SCAD As Integer = 0
    Private Const COL_SEL As Integer = 1
    Private Const COL_PROGDOC As Integer = 2
    Private Const COL_PATHFILE As Integer = 3
    Private Const COL_NOMEFILE As Integer = 4
    Private Const COL_STATO As Integer = 5
    Private Const COL_DESCSTATO As Integer = 6  ' attributo statico inserito per le colonne del grid per problemi sulla visibility della colonna stato 
    Private Const COL_SCAD As Integer = 7
    Private Const SCAD_SEPARATOR As String = "||"   'separatore di stringa della colonna scadenza 

    ''' <summary>
    ''' The first and last index-field columns, set by LoadStrutturaTabella.
    ''' </summary>
    Private COL_Frist As Integer = 0
    Private COL_Last As Integer = 0

    Private iNumDocSel As Integer
    Private objFrmWait As FrmWait = Nothing
    Private bMouseClickGrid As Boolean = False
    Private oLastControlFocus As Object = Nothing
    Private oListFld As ModConfig.StrList
    ''' <summary>
    ''' In Visual Basic, assigning Nothing to a Boolean yields False, so this flag starts cleared.
    ''' </summary>
    Private bLockEvent As Boolean = Nothing
    Private oDataSetList As System.Data.DataSet = Nothing
    Private CollTableDatabase As Collection = Nothing


    Private bTrasfDocument As Boolean
    Private GridSorted As Boolean = False
    Private bLoadingGrid As Boolean
    Private oTblDocument As DataTable
    Private oDataView As DataView
    Private InHistory As Boolean = False

    Public bExecuteInBackground As Boolean
    Public bGestTxtEdit As Boolean = False
    Public GeneralFilter As String = ""
    Public MyActualRow As Integer = 0
    Public MemFieldSearch As String = ""
    Public MemStrSearch As String = ""
    ''' <summary>
    ''' The search type index is kept as a string, starting at "0".
    ''' </summary>
    Public MemIdxTipoSearch As String = "0"
    Public GeneralFromF8 As Boolean = False
    Private bStoCaricando As Boolean = False

    Private txtSearch As TextBox
    Private GenColumnsSearch As String = ""
    Private Rec As Collection = Nothing

    ''' <summary>
    ''' The next search position starts at 1, not 0.
    ''' </summary>
    Private NextSearchIdx As Integer = 1

    Private FldSearch As String
    Private OriginalRow As Integer = 0
    Dim dsListaCodice As DataSet = Nothing

#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
