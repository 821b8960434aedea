<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmList
    Inherits System.Windows.Forms.Form

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cboZoom As System.Windows.Forms.ComboBox
    Friend WithEvents cmdMnuList As System.Windows.Forms.Button
    Friend WithEvents MnuStripMnuMain As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmdFiltroList_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdGroupColumns_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MnuCboExport_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdExportToExcel_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdExportToPDF_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdSetting_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer As System.Windows.Forms.Timer
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator

    'Constants for Table Display

    'Variable module
    Private bLoadingList As Boolean                         'Flag Visualization Status: False = Modify Status intented ; True = Loading from DLL... 
    Private iRowHeight As Integer                           'Line Height Grid
    Private iHeaderHeight As Integer                        'Height Header Grid
    Private iRecSelWidth As Integer
    Private sFontSize As Single
    Private aColWidths As New ArrayList()                   'ArrayList of Columns Widths of grid

    ''' <summary>
    ''' This is created in the field initializer, which runs before InitializeComponent, and it is
    ''' not added to components. WithEvents lets its DoWork, ProgressChanged and RunWorkerCompleted
    ''' handlers attach through Handles clauses.
    ''' </summary>
    Private WithEvents BackgroundWorkerExport As System.ComponentModel.BackgroundWorker = New System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' This starts as String.Empty rather than Nothing, so its Length and concatenation work before
    ''' the first key is typed.
    ''' </summary>
    Private sSearchString As String = String.Empty
    Private iLastPosXGrid As Integer
    Private iLastPosYGrid As Integer
    Private sPathExport As String                           'Path File Export
    Private iLstColLayout As Integer                        'Num Columns

    Private oDataSetList As DataSet                         'DataSet List
    Private oDataBinding As BindingSource                   'Binding Source List
    Private oFormResult As DialogFormResult                 'Result Dialog Form

    Private oParmList As StrList.ClsList                    'Class Structure Parameters List
    Private oConfigList As ConfigList.ClsConfigList         'Class Structure Setting List of Configuration
    Private oSettingList As ListSetting.ClsSettingList      'Class Structure Setting List

    Private oConExecuteList As DBConnection.ClsDBConnection 'Connects to the database for Execute Query SQL Management
    Private oConInfoList As DBConnection.ClsDBConnection    'Connects to the database For InfoQuery
    ''' <summary>
    ''' A -1 upper bound in each dimension gives an empty two-dimensional array rather than Nothing,
    ''' so Length is 0 and GetUpperBound returns -1 before any result is loaded. Code reading this
    ''' array can skip a Nothing check.
    ''' </summary>
    Private oItemListResult(,) As String = New String(-1, -1) {}   'Array Result List
    ''' <summary>
    ''' This is empty in the same way as the result array, and must stay non-Nothing for the same
    ''' reason.
    ''' </summary>
    Private oItemListSetting(,) As String = New String(-1, -1) {}  'Array Settings List

    ''' <summary>
    ''' Every control field is Nothing until InitializeComponent has run, so no code that touches
    ''' them may come before this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Dispose run even if disposing the components throws, so the
        ' window handle and controls are still released.
        Try
            ' When disposing is False the call comes from the finalizer, and the managed
            ' components may already be finalized, so only the base class cleanup runs.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
