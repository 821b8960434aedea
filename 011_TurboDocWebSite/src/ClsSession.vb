Option Explicit On

''' <summary>
''' A bag of per-user values: each property reads or writes one private field, with no validation,
''' side effects or locking. The Allegati page uses SocietaWeb and PhotoTmp from it.
''' </summary>
Public Class ClsSession
    ''' <summary>
    ''' String fields start as "", so callers can compare with "" without a null check; sParamRic is
    ''' the exception and starts as Nothing.
    ''' </summary>
    Private sUserWebName As String = ""
    Private sSocietaWeb As String = ""
    Private sDocumentoSelezWeb As String = ""
    Private sDocumentoWeb As String = ""
    ''' <summary>
    ''' Boolean flags all start False and are independent; nothing here stops two of them being True
    ''' at once.
    ''' </summary>
    Private bLimitUploadUser As Boolean = False
    Private bDistTest As Boolean = False
    Private bInsertMulti As Boolean = False
    Private bConfSend As Boolean = False
    ''' <summary>
    ''' Typed Object so that any structure can be stored; readers must cast it back to the type they
    ''' expect.
    ''' </summary>
    Private oStrutRic As Object = Nothing
    ''' <summary>
    ''' Has no initializer, so it is Nothing until Context is set.
    ''' </summary>
    Private oContext As System.Web.HttpContext
    Private sParamRic As String = Nothing
    ''' <summary>
    ''' A Visual Basic Collection, whose items are indexed from 1; it is Nothing until assigned, so
    ''' callers must assign it before adding items.
    ''' </summary>
    Private oStrutColl As Microsoft.VisualBasic.Collection = Nothing
    Private oDataSetRicerca As Data.DataSet = Nothing
    ''' <summary>
    ''' Arrays are reference types: the setter keeps the caller's array and the getter returns that
    ''' same instance, so changes made through one reference show in every reader.
    ''' </summary>
    Private oPhotoTmp As Byte() = Nothing
    Private oPhotoDoc As Byte() = Nothing
    Private bSend As Boolean = False
    Private bVariazione As Boolean = False
    Private bInserimento As Boolean = False
    Private oAllegati As Microsoft.VisualBasic.Collection = Nothing
    Private sOldFileName As String = ""
    Private sOldFileNameAllegato As String = ""
    ''' <summary>
    ''' Integer, so it holds ids only up to 2147483647; assigning a larger Long raises an
    ''' OverflowException.
    ''' </summary>
    Private iIDDocDaSend As Integer = 0
    Private sIndDaSend As String = ""
    Private bDownloadInCorso As Boolean = False
    Private sNomeFile As String = ""
    Private oRowSel() As Object = Nothing
    Private iRowSelcted As Integer = 0
    Private iIDSel As Integer = 0
    Private sOrderBy As String = ""
    ''' <summary>
    ''' The paging values are kept separately; setting PagCorr does not recompute RecordInizio or
    ''' TotPagine, so callers must keep them consistent.
    ''' </summary>
    Private iPagCorr As Integer = 0
    Private iRecordInizio As Integer = 0
    Private iTotPagine As Integer = 0
    Private bRefreshGrd As Boolean = False
    Private bExportGrd As Boolean = False

    Public Property UserWebName() As String
        Get
            Return sUserWebName
        End Get
        Set(ByVal Value As String)
            sUserWebName = Value
        End Set
    End Property
    ''' <summary>
    ''' Passed by the Allegati page to GetDocumentDB when it fetches an attachment.
    ''' </summary>
    Public Property SocietaWeb() As String
        Get
            Return sSocietaWeb
        End Get
        Set(ByVal Value As String)
            sSocietaWeb = Value
        End Set
    End Property
    Public Property DocumentoSelezWeb() As String
        Get
            Return sDocumentoSelezWeb
        End Get
        Set(ByVal Value As String)
            sDocumentoSelezWeb = Value
        End Set
    End Property
    Public Property DocumentoWeb() As String
        Get
            Return sDocumentoWeb
        End Get
        Set(ByVal Value As String)
            sDocumentoWeb = Value
        End Set
    End Property

    Public Property LimitUploadUser() As Boolean
        Get
            Return bLimitUploadUser
        End Get
        Set(ByVal value As Boolean)
            bLimitUploadUser = value
        End Set
    End Property
    Public Property DistTest() As Boolean
        Get
            Return bDistTest
        End Get
        Set(ByVal value As Boolean)
            bDistTest = value
        End Set
    End Property

    Public Property InsertMulti() As Boolean
        Get
            Return bInsertMulti
        End Get
        Set(ByVal value As Boolean)
            bInsertMulti = value
        End Set
    End Property
    Public Property ConfSend() As Boolean
        Get
            Return bConfSend
        End Get
        Set(ByVal value As Boolean)
            bConfSend = value
        End Set
    End Property
    ''' <summary>
    ''' Returns the stored reference itself, not a copy.
    ''' </summary>
    Public Property StrutRic() As Object
        Get
            Return oStrutRic
        End Get
        Set(ByVal value As Object)
            oStrutRic = value
        End Set
    End Property
    Public Property Context() As System.Web.HttpContext
        Get
            Return oContext
        End Get
        Set(ByVal value As System.Web.HttpContext)
            oContext = value
        End Set
    End Property
    Public Property ParamRic() As String
        Get
            Return sParamRic
        End Get
        Set(ByVal value As String)
            sParamRic = value
        End Set
    End Property
    ''' <summary>
    ''' Nothing until assigned; the getter never creates a collection.
    ''' </summary>
    Public Property StrutColl() As Microsoft.VisualBasic.Collection
        Get
            Return oStrutColl
        End Get
        Set(ByVal value As Microsoft.VisualBasic.Collection)
            oStrutColl = value
        End Set
    End Property
    ''' <summary>
    ''' Dataset contenente il risultato della ricerca
    ''' </summary>
    Public Property DataSetRicerca() As Data.DataSet
        Get
            Return oDataSetRicerca
        End Get
        Set(ByVal value As Data.DataSet)
            oDataSetRicerca = value
        End Set
    End Property
    ''' <summary>
    ''' The Allegati page writes the attachment bytes here just before pointing its preview frame at
    ''' Preview.Aspx; each new write replaces the previous array, so only the latest one is held.
    ''' </summary>
    Public Property PhotoTmp() As Byte()
        Get
            Return oPhotoTmp
        End Get
        Set(ByVal value As Byte())
            oPhotoTmp = value
        End Set
    End Property
    ''' <summary>
    ''' Separate from PhotoTmp; writing one leaves the other untouched.
    ''' </summary>
    Public Property PhotoDoc() As Byte()
        Get
            Return oPhotoDoc
        End Get
        Set(ByVal value As Byte())
            oPhotoDoc = value
        End Set
    End Property
    ''' <summary>
    ''' Send, Variazione and Inserimento are plain flags with no link between them.
    ''' </summary>
    Public Property Send() As Boolean
        Get
            Return bSend
        End Get
        Set(ByVal value As Boolean)
            bSend = value
        End Set
    End Property
    Public Property Variazione() As Boolean
        Get
            Return bVariazione
        End Get
        Set(ByVal value As Boolean)
            bVariazione = value
        End Set
    End Property
    Public Property Inserimento() As Boolean
        Get
            Return bInserimento
        End Get
        Set(ByVal value As Boolean)
            bInserimento = value
        End Set
    End Property
    ''' <summary>
    ''' Collection dove vengono inseriti gli allegati dell'utente in caso di
    ''' invio di più documenti
    ''' </summary>
    Public Property Allegati() As Microsoft.VisualBasic.Collection
        Get
            Return oAllegati
        End Get
        Set(ByVal value As Microsoft.VisualBasic.Collection)
            oAllegati = value
        End Set
    End Property
    Public Property OldFileName() As String
        Get
            Return sOldFileName
        End Get
        Set(ByVal Value As String)
            sOldFileName = Value
        End Set
    End Property

    Public Property OldFileNameAllegato() As String
        Get
            Return sOldFileNameAllegato
        End Get
        Set(ByVal Value As String)
            sOldFileNameAllegato = Value
        End Set
    End Property
    ''' <summary>
    ''' Defaults to 0 and, like the other fields, is only changed through its setter.
    ''' </summary>
    Public Property IDDocDaSend() As Integer
        Get
            Return iIDDocDaSend
        End Get
        Set(ByVal value As Integer)
            iIDDocDaSend = value
        End Set
    End Property
    Public Property IndDaSend() As String
        Get
            Return sIndDaSend
        End Get
        Set(ByVal Value As String)
            sIndDaSend = Value
        End Set
    End Property
    ''' <summary>
    ''' Determina se si deve aprire il prompt del download file
    ''' </summary>
    Public Property DownloadInCorso() As Boolean
        Get
            Return bDownloadInCorso
        End Get
        Set(ByVal value As Boolean)
            bDownloadInCorso = value
        End Set
    End Property
    Public Property NomeFile() As String
        Get
            Return sNomeFile
        End Get
        Set(ByVal Value As String)
            sNomeFile = Value
        End Set
    End Property
    ''' <summary>
    ''' Nothing until set; the array is returned by reference, so element changes affect the stored
    ''' row.
    ''' </summary>
    Public Property RowSel() As Object()
        Get
            Return oRowSel
        End Get
        Set(ByVal Value As Object())
            oRowSel = Value
        End Set
    End Property
    ''' <summary>
    ''' Memebro che conserva l'ultima riga della griglia selezionata
    ''' </summary>
    Public Property RowSelcted() As Integer
        Get
            Return iRowSelcted
        End Get
        Set(ByVal Value As Integer)
            iRowSelcted = Value
        End Set
    End Property
    Public Property IDSel() As Integer
        Get
            Return iIDSel
        End Get
        Set(ByVal Value As Integer)
            iIDSel = Value
        End Set
    End Property
    ''' <summary>
    ''' campo con il quale ordinare le colonne nella griglia
    ''' </summary>
    Public Property OrderBy() As String
        Get
            Return sOrderBy
        End Get
        Set(ByVal Value As String)
            sOrderBy = Value
        End Set
    End Property
    Public Property PagCorr() As Integer
        Get
            Return iPagCorr
        End Get
        Set(ByVal value As Integer)
            iPagCorr = value
        End Set
    End Property
    ''' <summary>
    ''' indica il record dal quale cominciare a visualizzare i record
    ''' </summary>
    Public Property RecordInizio() As Integer
        Get
            Return iRecordInizio
        End Get
        Set(ByVal value As Integer)
            iRecordInizio = value
        End Set
    End Property
    Public Property TotPagine() As Integer
        Get
            Return iTotPagine
        End Get
        Set(ByVal value As Integer)
            iTotPagine = value
        End Set
    End Property
    ''' <summary>
    ''' RefreshGrd and ExportGrd start False and stay set until a caller clears them.
    ''' </summary>
    Public Property RefreshGrd() As Boolean
        Get
            Return bRefreshGrd
        End Get
        Set(ByVal value As Boolean)
            bRefreshGrd = value
        End Set
    End Property
    Public Property ExportGrd() As Boolean
        Get
            Return bExportGrd
        End Get
        Set(ByVal value As Boolean)
            bExportGrd = value
        End Set
    End Property
End Class
