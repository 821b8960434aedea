' Holds the display, colour, visibility, export and window-size settings for a list as plain
' properties, each backed by a private field with its own default. Every setter only stores the
' value it gets, with no range check, clamping or change event, so consistency between related
' flags such as a Visible and an Enabled pair is left to whoever sets them. Three enums give the
' named choices for the view style, the SQL editor style and the export mode. Two helper functions
' build a Color from separate RGB components or from one packed integer.
Imports peltaRel.ModUtility


Namespace ListSetting


    ''' <summary>
    ''' Nothing here is Shared, so each instance carries its own copy of every setting, and two
    ''' lists configured from separate instances do not affect each other.
    ''' </summary>
    Public Class ClsSettingList

        ''' <summary>
        ''' The values are set explicitly to 0 and 1, so ViewNormal is also what an uninitialised
        ''' field of this enum would hold.
        ''' </summary>
        Public Enum ListViewStyle
            ViewNormal = 0
            ViewFullForm = 1
        End Enum

        Private oViewStyleList As ListViewStyle = ListViewStyle.ViewNormal

        ''' <summary>
        ''' Numbering starts at 1, so a field of this enum left at its zero default would hold no
        ''' named member; the field below is therefore initialised to Standard explicitly.
        ''' </summary>
        Public Enum ListViewEditorSql
            Standard = 1
            Advanced = 2
        End Enum

        Private oTypeEditorSql As ListViewEditorSql = ListViewEditorSql.Standard


        ''' <summary>
        ''' The zoom starts at 100, and the ZoomList setter accepts any integer, including 0 or a
        ''' negative value.
        ''' </summary>
        Private iZoomList As Integer = 100

        Private bFilterWithDropdown As Boolean = False

        ''' <summary>
        ''' VB does not range-check enum values, so this setter also accepts an integer cast to
        ''' ListViewStyle that matches no member.
        ''' </summary>
        Public Property ViewStyleList As ListViewStyle
            Get
                Return oViewStyleList
            End Get
            Set(value As ListViewStyle)
                oViewStyleList = value
            End Set
        End Property

        Public Property ViewStyleEditorSql As ListViewEditorSql
            Get
                Return oTypeEditorSql
            End Get
            Set(value As ListViewEditorSql)
                oTypeEditorSql = value
            End Set
        End Property

        Public Property ZoomList As Integer
            Get
                Return iZoomList
            End Get
            Set(value As Integer)
                iZoomList = value
            End Set
        End Property

        Public Property FilterWithDropdown As Boolean
            Get
                Return bFilterWithDropdown
            End Get
            Set(value As Boolean)
                bFilterWithDropdown = value
            End Set
        End Property

#Region "Colore riga selezionata"

        ''' <summary>
        ''' The selected row defaults to white text on a royal blue background; each background
        ''' colour in this class is paired with a matching font colour.
        ''' </summary>
        Private oColorRowSelected As Color = Color.RoyalBlue

        Private oColorFontRowSelected As Color = Color.White

#End Region

#Region "Colore livello"

        'Livello 1
        Private oColorLevel_1 As Color = Color.Gray
        ''' <summary>
        ''' Level 1 is white on gray, level 2 black on silver and level 3 black on white; the class
        ''' only stores these pairs and does not decide which rows belong to which level.
        ''' </summary>
        Private oColorFontLevel_1 As Color = Color.White

        'Livello 2
        Private oColorLevel_2 As Color = Color.Silver
        Private oColorFontLevel_2 As Color = Color.Black

        'Livello 3
        Private oColorLevel_3 As Color = Color.White
        Private oColorFontLevel_3 As Color = Color.Black

#End Region

#Region "Alternating Rows"

        ''' <summary>
        ''' Alternating rows are off by default, but their two colours are still stored and can be
        ''' read or changed while the flag is false.
        ''' </summary>
        Private bAlternatingRows As Boolean = False
        Private oColorAlternatingRows As Color = Color.AliceBlue
        Private oColorFontAlternatingRows As Color = Color.Black

#End Region

        ''' <summary>
        ''' Row dividers are the one grid-appearance flag in this class that defaults to true.
        ''' </summary>
        Private bShowRowDividerGrid As Boolean = True

#Region "Colore riga selezionata"

        ''' <summary>
        ''' Checked rows get their own pair of colours, black on sky blue, kept apart from the
        ''' selected-row pair above.
        ''' </summary>
        Private oColorCheckedRows As Color = Color.SkyBlue
        Private oColorFontCheckedRows As Color = Color.Black

#End Region

#Region "Colore riga Ricerca"

        ''' <summary>
        ''' Highlighting of found words is off by default; when it is turned on, the stored pair
        ''' gives white text on green.
        ''' </summary>
        Private bHighlightWordFind As Boolean = False

        Private oColorHighlightWordFind As Color = Color.Green

        Private oColorFontHighlightWordFind As Color = Color.White

#End Region

        ''' <summary>
        ''' ToolsQuery defaults to false and, like every other flag here, is changed only through
        ''' its property.
        ''' </summary>
        Private bToolsQuery As Boolean = False

#Region "Property generiche"

        ''' <summary>
        ''' All the general flags in this region default to true except bConfigColumns, which starts
        ''' false.
        ''' </summary>
        Private bEnabledFilter As Boolean = True

        Private bEnabledGroup As Boolean = True

        Private bVisibleConfigColumns As Boolean = True

        Private bEnabledConfigColumns As Boolean = True

        'Configura solo le colonne senza salvatare altre proprietà
        Private bConfigColumns As Boolean = False

        Private bEnabledExport As Boolean = True

        Private bEnabledSetting As Boolean = True

        Public Property ColorRowSelected As Color
            Get
                Return oColorRowSelected
            End Get
            Set(value As Color)
                oColorRowSelected = value
            End Set
        End Property

        Public Property ColorFontRowSelected As Color
            Get
                Return oColorFontRowSelected
            End Get
            Set(value As Color)
                oColorFontRowSelected = value
            End Set
        End Property

        Public Property ColorLevel_1 As Color
            Get
                Return oColorLevel_1
            End Get
            Set(value As Color)
                oColorLevel_1 = value
            End Set
        End Property

        Public Property ColorFontLevel_1 As Color
            Get
                Return oColorFontLevel_1
            End Get
            Set(value As Color)
                oColorFontLevel_1 = value
            End Set
        End Property

        Public Property ColorLevel_2 As Color
            Get
                Return oColorLevel_2
            End Get
            Set(value As Color)
                oColorLevel_2 = value
            End Set
        End Property

        Public Property ColorFontLevel_2 As Color
            Get
                Return oColorFontLevel_2
            End Get
            Set(value As Color)
                oColorFontLevel_2 = value
            End Set
        End Property

        Public Property ColorLevel_3 As Color
            Get
                Return oColorLevel_3
            End Get
            Set(value As Color)
                oColorLevel_3 = value
            End Set
        End Property

        Public Property ColorFontLevel_3 As Color
            Get
                Return oColorFontLevel_3
            End Get
            Set(value As Color)
                oColorFontLevel_3 = value
            End Set
        End Property

        Public Property AlternatingRows As Boolean
            Get
                Return bAlternatingRows
            End Get
            Set(value As Boolean)
                bAlternatingRows = value
            End Set
        End Property

        Public Property ColorAlternatingRows As Color
            Get
                Return oColorAlternatingRows
            End Get
            Set(value As Color)
                oColorAlternatingRows = value
            End Set
        End Property

        Public Property ColorFontAlternatingRows As Color
            Get
                Return oColorFontAlternatingRows
            End Get
            Set(value As Color)
                oColorFontAlternatingRows = value
            End Set
        End Property

        Public Property ShowRowDividerGrid As Boolean
            Get
                Return bShowRowDividerGrid
            End Get
            Set(value As Boolean)
                bShowRowDividerGrid = value
            End Set
        End Property

        Public Property ColorCheckedRows As Color
            Get
                Return oColorCheckedRows
            End Get
            Set(value As Color)
                oColorCheckedRows = value
            End Set
        End Property

        Public Property ColorFontCheckedRows As Color
            Get
                Return oColorFontCheckedRows
            End Get
            Set(value As Color)
                oColorFontCheckedRows = value
            End Set
        End Property

        Public Property HighlightWordFind As Boolean
            Get
                Return bHighlightWordFind
            End Get
            Set(value As Boolean)
                bHighlightWordFind = value
            End Set
        End Property

        Public Property ColorHighlightWordFind As Color
            Get
                Return oColorHighlightWordFind
            End Get
            Set(value As Color)
                oColorHighlightWordFind = value
            End Set
        End Property

        Public Property ColorFontHighlightWordFind As Color
            Get
                Return oColorFontHighlightWordFind
            End Get
            Set(value As Color)
                oColorFontHighlightWordFind = value
            End Set
        End Property

        Public Property ToolsQuery As Boolean
            Get
                Return bToolsQuery
            End Get
            Set(value As Boolean)
                bToolsQuery = value
            End Set
        End Property

        Public Property EnabledFilter As Boolean
            Get
                Return bEnabledFilter
            End Get
            Set(value As Boolean)
                bEnabledFilter = value
            End Set
        End Property

        Public Property EnabledGroup As Boolean
            Get
                Return bEnabledGroup
            End Get
            Set(value As Boolean)
                bEnabledGroup = value
            End Set
        End Property

        Public Property VisibleConfigColumns As Boolean
            Get
                Return bVisibleConfigColumns
            End Get
            Set(value As Boolean)
                bVisibleConfigColumns = value
            End Set
        End Property

        Public Property EnabledConfigColumns As Boolean
            Get
                Return bEnabledConfigColumns
            End Get
            Set(value As Boolean)
                bEnabledConfigColumns = value
            End Set
        End Property

        Public Property ConfigColumns As Boolean
            Get
                Return bConfigColumns
            End Get
            Set(value As Boolean)
                bConfigColumns = value
            End Set
        End Property

        Public Property EnabledExport As Boolean
            Get
                Return bEnabledExport
            End Get
            Set(value As Boolean)
                bEnabledExport = value
            End Set
        End Property

        Public Property EnabledSetting As Boolean
            Get
                Return bEnabledSetting
            End Get
            Set(value As Boolean)
                bEnabledSetting = value
            End Set
        End Property

#End Region

#Region "Visible"

        ''' <summary>
        ''' Dim at class level declares a private field, so these behave exactly like the Private
        ''' fields above.
        ''' </summary>
        Dim bVisibleFilter As Boolean = True

        Dim bVisibleGroup As Boolean = True

        'Configura il Report delle colonne attivate nella griglia in formato tabellare
        Dim bVisiblePrintConfigList As Boolean = False

        'Per attivare o disattivare il pulsante di preview sulla toolbar
        Dim bEnabledPrintConfigList As Boolean = True

        ''' <summary>
        ''' The export, Excel, PDF, setting, zoom and menu visibility flags all start true; only the
        ''' print-config report above starts hidden.
        ''' </summary>
        Dim bVisibleExport As Boolean = True

        Dim bVisibleExportToExcel As Boolean = True

        Dim bVisibleExportToPDF As Boolean = True

        Dim bVisibleSetting As Boolean = True

        Dim bVisibleZoom As Boolean = True

        Dim bVisibleMenuListSetting As Boolean = True

        Public Property VisibleFilter As Boolean
            Get
                Return bVisibleFilter
            End Get
            Set(value As Boolean)
                bVisibleFilter = value
            End Set
        End Property

        Public Property VisibleGroup As Boolean
            Get
                Return bVisibleGroup
            End Get
            Set(value As Boolean)
                bVisibleGroup = value
            End Set
        End Property

        Public Property VisiblePrintConfigList As Boolean
            Get
                Return bVisiblePrintConfigList
            End Get
            Set(value As Boolean)
                bVisiblePrintConfigList = value
            End Set
        End Property

        Public Property EnabledPrintConfigList As Boolean
            Get
                Return bEnabledPrintConfigList
            End Get
            Set(value As Boolean)
                bEnabledPrintConfigList = value
            End Set
        End Property

        Public Property VisibleExport As Boolean
            Get
                Return bVisibleExport
            End Get
            Set(value As Boolean)
                bVisibleExport = value
            End Set
        End Property

        Public Property VisibleExportToExcel As Boolean
            Get
                Return bVisibleExportToExcel
            End Get
            Set(value As Boolean)
                bVisibleExportToExcel = value
            End Set
        End Property

        Public Property VisibleExportToPDF As Boolean
            Get
                Return bVisibleExportToPDF
            End Get
            Set(value As Boolean)
                bVisibleExportToPDF = value
            End Set
        End Property

        Public Property VisibleSetting As Boolean
            Get
                Return bVisibleSetting
            End Get
            Set(value As Boolean)
                bVisibleSetting = value
            End Set
        End Property

        Public Property VisibleZoom As Boolean
            Get
                Return bVisibleZoom
            End Get
            Set(value As Boolean)
                bVisibleZoom = value
            End Set
        End Property

        Public Property VisibleMenuListSetting As Boolean
            Get
                Return bVisibleMenuListSetting
            End Get
            Set(value As Boolean)
                bVisibleMenuListSetting = value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' This initialiser runs once for each new instance: it reads the application's directory
        ''' at that moment and passes it through FormattaDirectory from ModUtility, and the result
        ''' stays fixed until PathExportList is assigned.
        ''' </summary>
        Private sPathExportList As String = modUtility.FormattaDirectory(My.Application.Info.DirectoryPath)

#Region "Export Lista"

        ''' <summary>
        ''' The export modes are numbered 0 to 2, in the order they are declared.
        ''' </summary>
        Public Enum TypeExport
            ExportNormal = 0
            ExportSelPath = 1
            ExportSelName = 2
        End Enum

        ''' <summary>
        ''' The default is ExportSelPath (1) rather than ExportNormal, even though ExportNormal is
        ''' the zero value.
        ''' </summary>
        Private iTypeExportList As TypeExport = TypeExport.ExportSelPath

        ''' <summary>
        ''' The setter stores the path exactly as given; the FormattaDirectory step is applied only
        ''' to the default value.
        ''' </summary>
        Public Property PathExportList As String
            Get
                Return sPathExportList
            End Get
            Set(value As String)
                sPathExportList = value
            End Set
        End Property

        Public Property TypeExportList As TypeExport
            Get
                Return iTypeExportList
            End Get
            Set(value As TypeExport)
                iTypeExportList = value
            End Set
        End Property
#End Region

#Region "Configurazione dimensioni"

        ''' <summary>
        ''' Both position values start at -1, and neither setter changes or checks what it receives.
        ''' </summary>
        Private iLeftList As Integer = -1
        Private iTopList As Integer = -1

        ''' <summary>
        ''' The default size is 600 high by 550 wide, so a list left at its defaults is taller than
        ''' it is wide.
        ''' </summary>
        Private iHeightList As Integer = 600
        Private iWidthList As Integer = 550

        Public Property LeftList As Integer
            Get
                Return iLeftList
            End Get
            Set(value As Integer)
                iLeftList = value
            End Set
        End Property

        Public Property TopList As Integer
            Get
                Return iTopList
            End Get
            Set(value As Integer)
                iTopList = value
            End Set
        End Property

        Public Property HeightList As Integer
            Get
                Return iHeightList
            End Get
            Set(value As Integer)
                iHeightList = value
            End Set
        End Property

        Public Property WidthList As Integer
            Get
                Return iWidthList
            End Get
            Set(value As Integer)
                iWidthList = value
            End Set
        End Property

        ''' <summary>
        ''' EnabledConfigList and VisibleConfigList both start true and are independent of each
        ''' other; neither setter touches the other flag.
        ''' </summary>
        Private bEnabledConfigList As Boolean = True
        Public Property EnabledConfigList As Boolean
            Get
                Return bEnabledConfigList
            End Get
            Set(value As Boolean)
                bEnabledConfigList = value
            End Set
        End Property

        Private bVisibleConfigList As Boolean = True
        Public Property VisibleConfigList As Boolean
            Get
                Return bVisibleConfigList
            End Get
            Set(value As Boolean)
                bVisibleConfigList = value
            End Set
        End Property

#End Region

        'Procedura che converte il colore RGB in Color
        Public Function ConvertColorRGB_To_Color(ByVal iRed As Integer, ByVal iGreen As Integer, ByVal iBlue As Integer) As Color

            ' Each channel is forced into 0 to 255 before the Color is built, so out-of-range
            ' input is clamped rather than rejected: (300, -5, 128) becomes (255, 0, 128).
            Try

                If iRed < 0 Then iRed = 0
                If iRed > 255 Then iRed = 255

                If iGreen < 0 Then iGreen = 0
                If iGreen > 255 Then iGreen = 255

                If iBlue < 0 Then iBlue = 0
                If iBlue > 255 Then iBlue = 255

                ' The three-argument FromArgb overload always sets alpha to 255, so the result is
                ' fully opaque.
                Return Color.FromArgb(iRed, iGreen, iBlue)

            Catch ex As Exception
                Return Color.FromArgb(0, 0, 0)
            End Try

        End Function

        'Procedura che converte il colore Hex in Color
        Public Function ConvertColorHex_To_Color(ByVal iColorHex As Integer) As Color

            ' The integer is taken as a packed colour value and goes straight to Color.FromArgb,
            ' with no clamping or masking.
            Try

                ' The single-integer FromArgb reads the value as 0xAARRGGBB: &HFF00FF00 gives
                ' opaque green, while &H0000FF00 gives the same green with alpha 0. The result is
                ' assigned to the function name, so it is returned when End Function is reached.
                ConvertColorHex_To_Color = Color.FromArgb(iColorHex)

            Catch ex As Exception
                Return Color.FromArgb(0, 0, 0)
            End Try

        End Function
    End Class
End Namespace
