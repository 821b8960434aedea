Imports System.ComponentModel
Imports C1.Win.C1TrueDBGrid

Partial Public Class FrmList
    Inherits System.Windows.Forms.Form

#Region "Dichiarazione di tutte le Classi Utilizzate"

#End Region

#Region "Proprieta"

    Public WriteOnly Property DataSetList() As System.Data.DataSet
        ' Restituisce o imposta il dataset esterno se c'è
        Set(ByVal Value As System.Data.DataSet)
            ' For list types other than Standard and ViewData, the query fills this dataset during
            ' load.
            oDataSetList = Value
        End Set
    End Property
    ''' <summary>
    ''' Read after the form closes to learn how it was dismissed.
    ''' </summary>
    Public ReadOnly Property FormResult() As DialogFormResult
        ' Restituisce il FormResult alla scomparsa del form di inserimento della lista
        Get
            FormResult = oFormResult
        End Get
    End Property
    Public WriteOnly Property ConfigList() As peltaRel.ConfigList.ClsConfigList
        ' Imposta la classe istanziata della ConfigList
        Set(ByVal Value As peltaRel.ConfigList.ClsConfigList)
            ' ParamList and SettingList are cached from the ConfigList, so this property must be
            ' set before the form loads. Passing Nothing throws here.
            oConfigList = Value
            oParmList = oConfigList.ParamList
            oSettingList = oConfigList.SettingList
        End Set
    End Property
    Public WriteOnly Property ConExecuteList() As DBConnection.ClsDBConnection
        ' Restituisce o imposta il ConnectionDB della classe AdoDB se c'è
        Set(ByVal Value As DBConnection.ClsDBConnection)
            oConExecuteList = Value
        End Set

    End Property
    Public WriteOnly Property ConInfoList() As DBConnection.ClsDBConnection
        ' Restituisce o imposta il ConnectionDB della classe AdoDB se c'è
        Set(ByVal Value As DBConnection.ClsDBConnection)
            oConInfoList = Value
        End Set
    End Property

    ''' <summary>
    ''' Read after the form closes to get the rows the user selected.
    ''' </summary>
    Public ReadOnly Property ItemListResult() As String(,)
        ' Restituisce a chi apre il form della lista gli elementi selezionati 
        Get
            ItemListResult = oItemListResult
        End Get

    End Property
    Public WriteOnly Property ItemListSetting() As String(,)
        ' Imposta eventuali elementi selezionati come opzione dello sviluppatore 
        Set(ByVal Value As String(,))
            ' Rows to preselect; these are applied by SetItemList during load.
            oItemListSetting = Value
        End Set
    End Property

#End Region

#Region "Procedure Eventi"

    Private Sub FrmList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            bLoadingList = True
            TimerSearchString.Interval = 1000
            Me.Text = oParmList.Caption
            PnlConfigList.Visible = False
            PnlConfigList.Dock = DockStyle.Fill
            PnlMain.Visible = True
            PnlMain.Dock = DockStyle.Fill

            ' Salva le Propietà Originali che possono essere modificate
            For Each oColumn As C1DisplayColumn In GrdList.Splits(0).DisplayColumns
                ' The original widths, heights, record selector width and font size are captured
                ' here, before LoadSettingList runs, so they hold the designer values and not the
                ' ones set later.
                aColWidths.Add(CType(oColumn.Width, Single))
            Next
            iHeaderHeight = GrdList.Splits(0).ColumnCaptionHeight
            iRowHeight = GrdList.RowHeight
            iRecSelWidth = GrdList.RecordSelectorWidth
            sFontSize = GrdList.Styles("Normal").Font.Size
            ' Mette non visibile le Label sul report di ricerca
            lblNumRstFilter.Visible = False

            ' Disabilita l'ordinamento del'intero 
            GrdList.AllowSort = False

            LoadSettingList()
            LoadLayoutsList()

            ' Standard lists load the layout chosen in ParamList (the one the combo shows) and record
            ' the index of the last display column, which is -1 if the split has no columns. ViewData shows the supplied dataset without
            ' running the query. Every other type runs the query into oDataSetList first.
            If oConfigList.ListType = peltaRel.ConfigList.ClsConfigList.TypeList.Standard Then
                LoadLayoutList(oParmList.LayoutID, True)
                ' This is read after LoadLayoutList, so it counts the columns of the
                ' layout just loaded.
                iLstColLayout = GrdList.Splits(0).DisplayColumns.Count - 1
            Else
                If oConfigList.ListType = peltaRel.ConfigList.ClsConfigList.TypeList.ViewData Then
                    LoadDataSet(True)
                Else
                    ExecuteQueryList(oParmList, oConExecuteList.ConnectionDB, oDataSetList)
                    LoadDataSet(True)
                End If
            End If

            ' Gestione Raggruppamenti
            GroupColumnsLis()

            ' Set Item selected if there are
            SetItemList()

            Timer.Enabled = True

        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The flag is reset in Finally, so it is cleared even when loading fails. Any
            ' exception during load is shown to the user and the form still opens.
            bLoadingList = False
        End Try

    End Sub
#End Region

#Region "Funzioni"

    Private Function ConfigColumns() As Boolean
        Try
            Dim iFor As Integer
            Dim oColumn As C1DataColumn
            Dim oDisplayColumn As C1DisplayColumn
            Dim sLstNomiFields, nomeCampoCodMastroMod, nomeCampoCodContoMod As String
            Dim sConsBaseMastro As String = ""
            Dim sConsBaseConto As String = ""

            ' Updates are allowed on the whole grid so that the selection column can be edited.
            ' Every other visible column is locked below.
            GrdList.AllowUpdate = True
            ' Carica la lista dei nomi dei campi non  visibili
            sLstNomiFields = ""
            If oParmList.FieldsInvisible <> "" Then
                sLstNomiFields = GetLstNomiFields(GetFieldsInvisible())
            End If

            ' Per Nascondere Colonne associate ai campi della query
            ' Cicla per tutte le colonne visibili della griglia
            For Each oDisplayColumn In GrdList.Splits(0).DisplayColumns

                ' Auto adattamento colonne
                oDisplayColumn.AutoSize()

                ' Mette visibile la ColumnDispaySel di selezione
                ' e tutti i campi della query che non è stato richiesto di non farli vedere

                ' Mette visibile la ColumnDispaySel di selezione
                If oDisplayColumn.Name = GRD_Column_SEL Then
                    ' The selection column is shown only for multi-select lists.
                    oDisplayColumn.Visible = oConfigList.Multiscelta
                    oDisplayColumn.Locked = False
                Else
                    oDisplayColumn.Locked = True
                End If

                ' Ricerca se ci sono campi nascosti nella ListaLayout collezione della query
                If sLstNomiFields <> "" Then
                    ' The test is a case-insensitive substring search in the joined list of hidden
                    ' field names, so a column is hidden whenever its name appears anywhere inside
                    ' that string.
                    If InStr(sLstNomiFields, oDisplayColumn.Name, CompareMethod.Text) > 0 Then
                        oDisplayColumn.Visible = False
                        oDisplayColumn.Locked = False
                    End If
                End If

                ' Aggiunta per aver il numero delle colonne
                iFor += 1

                'visualizzazione conti e mastri
                If oParmList.NumberList = 39 Then
                    '(se è la lista dei conti mette i colori dei livelli e i codici in nero)
                    If oDisplayColumn.Name = "Codice" Then
                        nomeCampoCodMastroMod = oDisplayColumn.DataColumn.Text
                        sConsBaseMastro = ""
                        sConsBaseConto = ""
                        oDisplayColumn.DataColumn.GroupInfo.OutlineMode = OutlineModeEnum.StartExpanded
                    Else
                        If oDisplayColumn.Name = "Mastro" Then
                            oDisplayColumn.DataColumn.GroupInfo.Interval = GroupIntervalEnum.Alphabet
                            oDisplayColumn.DataColumn.GroupInfo.HeaderText = "{1}  : {0}" + sConsBaseMastro
                            oDisplayColumn.DataColumn.GroupInfo.OutlineMode = OutlineModeEnum.StartExpanded
                        Else
                            If oDisplayColumn.Name = "Conto" Then
                                oDisplayColumn.DataColumn.GroupInfo.Interval = GroupIntervalEnum.Alphabet
                                oDisplayColumn.DataColumn.GroupInfo.HeaderText = "{1} : {0}" + sConsBaseConto
                                oDisplayColumn.DataColumn.GroupInfo.OutlineMode = OutlineModeEnum.StartExpanded
                                oDisplayColumn.GroupHeaderStyle.BackColor = oSettingList.ColorLevel_2
                            End If
                        End If
                    End If
                End If

                ' With HighlightWordFind on, every column is drawn through owner draw.
                oDisplayColumn.OwnerDraw = oSettingList.HighlightWordFind
            Next

            ' The filter dropdown is turned on for every data column, including hidden ones.
            If oSettingList.FilterWithDropdown Then
                For Each oColumn In GrdList.Columns
                    oColumn.FilterDropdown = True
                Next
            End If

            GrdList.ExtendRightColumn = True

            ConfigColumns = True

        Catch ex As Exception
            ' On failure, the columns already processed keep their changes.
            ConfigColumns = False
        End Try
    End Function

    Private Function LoadLayoutsList() As Boolean
        Try

            ' The DataSource is cleared first so that assigning the same table again rebinds the
            ' combo. ValueMember must be set before SelectedValue can pick the saved layout.
            cboLayoutList.DataSource = Nothing
            cboLayoutList.DataSource = oConfigList.ListLayout.Tables("ListLayout")
            cboLayoutList.DisplayMember = "Caption"
            cboLayoutList.ValueMember = "LayoutID"
            cboLayoutList.SelectedValue = oConfigList.ParamList.LayoutID

            ' With fewer than two layouts there is nothing to choose, so the layout panel is
            ' collapsed. It is also collapsed on any error.
            If cboLayoutList.Items.Count < 2 Then
                CntList.Panel1Collapsed = True
            Else
                CntList.Panel1Collapsed = False
                CntList.SplitterDistance = 25
            End If
            CntList.IsSplitterFixed = True

            LoadLayoutListMenu()

            LoadLayoutsList = True
        Catch ex As Exception
            CntList.Panel1Collapsed = True
            LoadLayoutsList = False
        End Try
    End Function

    Private Function LoadSettingList() As Boolean
        Try

            Me.Height = oSettingList.HeightList
            Me.Width = oSettingList.WidthList

            ' Abilita all'utente lo zoom della griglia
            cboZoom.Visible = oSettingList.VisibleZoom
            If oSettingList.VisibleZoom Then
                ' The zoom is clamped to 50 to 200 and written back to the settings. For example,
                ' 30 becomes 50 and 250 becomes 200, shown as "50 %" and "200 %".
                If oSettingList.ZoomList < 50 Then
                    oSettingList.ZoomList = 50
                ElseIf oSettingList.ZoomList > 200 Then
                    oSettingList.ZoomList = 200
                End If
                cboZoom.Text = oSettingList.ZoomList & " %"

                If cboZoom.Text = "" Then cboZoom.Text = "100 %"

                'incapsulata nella funzione ZoomGrd, era necessaria sia questa valorizzazione che la chiamata alla funzione ZoomGrd per far
                'funzionare le 2 linee precedenti (lenValidation.zoom = oSetting.ZoomList and lenValidation.Text = oSetting.ZoomList & " %")
                'quindi ? sostituito tutto con la sola chiamata a questa funzione
                ZoomGrd(GetPercentGrid(CStr(cboZoom.SelectedItem)), True)
            Else
                ' With zoom hidden, the stored zoom is forced to 100.
                oSettingList.ZoomList = 100
                ZoomGrd(GetPercentGrid("100 %"), True)
            End If

            ' Controlla se c'è il Report Menu
            If Not oSettingList.VisibleMenuListSetting Then MnuStripList.Visible = oSettingList.VisibleMenuListSetting

            'aggiunto il riallineamento tra cmdFiltroList e cmdFiltroList_1 in quanto da task questo allineamento 
            'veniva fatto solo successivamente al click della prima ma non appena si andava in modifica si 
            'perdeva questo allineamento
            cmdFiltroList.Enabled = oSettingList.EnabledFilter
            ' Each command exists twice, on the menu strip and in the context menu (the _1 copy).
            ' Both must always be set together or they drift apart.
            cmdFiltroList_1.Enabled = oSettingList.EnabledFilter
            'modifica dell'allineamento tra cmdGroupColumns e cmdGroupColumns_1
            cmdGroupColumns.Enabled = oSettingList.EnabledGroup
            cmdGroupColumns_1.Enabled = oSettingList.EnabledGroup
            'modifica dell'allineamento tra MnuCboExport e MnuCboExport_1
            MnuCboExport.Enabled = oSettingList.EnabledExport
            MnuCboExport_1.Enabled = oSettingList.EnabledExport
            'modifica dell'allineamento tra cmdSetting  e cmdSetting_1
            cmdSetting.Enabled = oSettingList.EnabledSetting
            cmdSetting_1.Enabled = oSettingList.EnabledSetting

            ' modifica visibilità di cmdFiltroList e cmdFiltroList_1
            cmdFiltroList.Visible = oSettingList.VisibleFilter
            cmdFiltroList_1.Visible = oSettingList.VisibleFilter
            Separator1.Visible = oSettingList.VisibleFilter
            '   modifica visibilità di cmdGroupColumns e cmdGroupColumns_1
            cmdGroupColumns.Visible = oSettingList.VisibleGroup
            cmdGroupColumns_1.Visible = oSettingList.VisibleGroup
            Separator2.Visible = oSettingList.VisibleGroup
            '  modifica visibilità di MnuCboExport e MnuCboExport_1
            MnuCboExport.Visible = oSettingList.VisibleExport
            MnuCboExport_1.Visible = oSettingList.VisibleExport
            Separator3.Visible = oSettingList.VisibleExport

            ' configurazione ListaLayout e colonne
            CmdConfigList.Visible = oSettingList.VisibleConfigList
            If Not oSettingList.VisibleConfigList Then
                ' A hidden command is also recorded as disabled in the settings.
                oSettingList.EnabledConfigList = False
            End If
            CmdConfigList.Enabled = oSettingList.EnabledConfigList

            CmdConfigColsList.Visible = oSettingList.VisibleConfigColumns
            If Not oSettingList.VisibleConfigColumns Then
                oSettingList.EnabledConfigColumns = False
                ' Column configuration turns off when it is hidden or disabled. Since AllowColMove
                ' follows it, columns cannot be moved in either case.
                oSettingList.ConfigColumns = False
            Else
                If Not oSettingList.EnabledConfigColumns Then
                    oSettingList.ConfigColumns = False
                End If
            End If
            CmdConfigColsList.Enabled = oSettingList.EnabledConfigColumns
            CmdConfigColsList.Checked = oSettingList.ConfigColumns
            GrdList.AllowColMove = oSettingList.ConfigColumns

            'Esportazioni: File Excel e PDF.
            If Not oSettingList.VisibleExport Or (Not oSettingList.VisibleExportToExcel And Not oSettingList.VisibleExportToPDF) Then
                'Se entrambi sono non visibili... non deve poter esser abilitata l'esportazione..
                cmdExportToExcel.Enabled = False
                cmdExportToExcel_1.Enabled = False
                cmdExportToPDF.Enabled = False
                cmdExportToPDF_1.Enabled = False
            Else
                cmdExportToExcel.Visible = oSettingList.VisibleExportToExcel
                cmdExportToExcel_1.Visible = oSettingList.VisibleExportToExcel
                cmdExportToPDF.Visible = oSettingList.VisibleExportToPDF
                cmdExportToPDF_1.Visible = oSettingList.VisibleExportToPDF
            End If

            'Opzioni di Setting.
            cmdSetting.Visible = oSettingList.VisibleSetting
            cmdSetting_1.Visible = oSettingList.VisibleSetting

            ' Settaggi Alternating Rows
            GrdList.AlternatingRows = oSettingList.AlternatingRows
            GrdList.EvenRowStyle.BackColor = oSettingList.ColorAlternatingRows
            GrdList.EvenRowStyle.ForeColor = oSettingList.ColorFontAlternatingRows

            ' Settaggi della riga selezionata
            GrdList.SelectedStyle.BackColor = oSettingList.ColorRowSelected
            GrdList.SelectedStyle.ForeColor = oSettingList.ColorFontRowSelected

            ' Riga evidenziata dove si mette il mouse
            GrdList.HighLightRowStyle.ForeColor = oSettingList.ColorFontRowSelected
            GrdList.HighLightRowStyle.BackColor = oSettingList.ColorRowSelected

            If oSettingList.ShowRowDividerGrid Then GrdList.RowDivider.Style = LineStyleEnum.Single Else GrdList.RowDivider.Style = LineStyleEnum.None

            'controllo caso di lista a selezione multipla
            'Imposto la visibilità del bottone seleziona/deseleziona tutto
            cmdSelDeselAll.Visible = oConfigList.Multiscelta
            cmdSelDeselAll.Text = "Seleziona Tutto"
            ' Tag holds the select-all state and starts as False, matching the "Seleziona Tutto"
            ' text.
            cmdSelDeselAll.Tag = False

            cmdPrintConfigList.Visible = oSettingList.VisiblePrintConfigList
            If oSettingList.VisiblePrintConfigList Then
                ' Enabled is applied only when the button is visible.
                cmdPrintConfigList.Enabled = oSettingList.EnabledPrintConfigList
            End If

            ' Editor di Query Sql
            MnuSql.Enabled = oSettingList.ToolsQuery

            ' Set in visualizzazione in Full Form se questa viene scelta
            If oSettingList.ViewStyleList = ListSetting.ClsSettingList.ListViewStyle.ViewFullForm Then
                ' In full-form view the grid fills the form, and cmdMnuList is brought in front of
                ' it to keep the menu reachable.
                CntList.BringToFront()
                CntList.Dock = DockStyle.Fill
                GrdList.BringToFront()
                GrdList.Dock = DockStyle.Fill
                cmdMnuList.Visible = True
                cmdMnuList.BringToFront()
            Else
                cmdMnuList.Visible = False
            End If

            ' Posizione del Report Search
            Dim oP As Point = GrdList.Location
            ' This places the button one pixel inside the grid's top-left corner.
            oP.X += 1
            oP.Y += 1
            cmdMnuList.Location = oP

            'non permette il raggruppa colonna per le gerarchie contabili
            'ma non capisco perchè si deve richiamare questa proprietà nella pagina gestita dall'utente...
            If oParmList.NumberList = 39 Then
                cmdGroupColumns.Enabled = False
                cmdGroupColumns_1.Enabled = False
            End If

            LoadSettingList = True
        Catch ex As Exception
            LoadSettingList = False
        End Try
    End Function

    ''' <summary>
    ''' The menu is rebuilt in a fixed order: the four commands at indexes 0 to 3, the separator at
    ''' 4, and the layouts from index 5, one per row of ListLayout.
    ''' </summary>
    Private Function LoadLayoutListMenu() As Boolean
        Try
            ' Pulisce il menu
            CmdConfigList.DropDownItems.Clear()
            Dim iIndex As Integer = 0

            Dim oToolMenuItem As ToolStripMenuItem
            Dim sItem As String

            ' Item Salva con Nome...
            oToolMenuItem = New ToolStripMenuItem
            oToolMenuItem.Text = "Salva con nome..."
            oToolMenuItem.Name = "CmdSalvaConNome"
            oToolMenuItem.ToolTipText = "Salva con nome..."
            CmdConfigList.DropDownItems.Insert(iIndex, oToolMenuItem)
            AddHandler oToolMenuItem.Click, AddressOf CmdGeneral_Click
            iIndex = iIndex + 1

            ' Item Query Sql
            oToolMenuItem = New ToolStripMenuItem
            oToolMenuItem.Text = "Edit Query Sql"
            oToolMenuItem.Name = "CmdEditQuerySql"
            oToolMenuItem.ToolTipText = "Edit Query Sql"
            ' Follows ToolsQuery, the same setting as MnuSql.
            oToolMenuItem.Enabled = oSettingList.ToolsQuery
            CmdConfigList.DropDownItems.Insert(iIndex, oToolMenuItem)
            AddHandler oToolMenuItem.Click, AddressOf CmdGeneral_Click
            iIndex = iIndex + 1

            ' Item Salva
            oToolMenuItem = New ToolStripMenuItem
            oToolMenuItem.Text = "Salva"
            oToolMenuItem.Name = "CmdSalva"
            oToolMenuItem.ToolTipText = "Salva"
            CmdConfigList.DropDownItems.Insert(iIndex, oToolMenuItem)
            AddHandler oToolMenuItem.Click, AddressOf CmdGeneral_Click
            iIndex = iIndex + 1

            ' Item Elimina
            oToolMenuItem = New ToolStripMenuItem
            oToolMenuItem.Text = "Elimina"
            oToolMenuItem.Name = "CmdElimina"
            oToolMenuItem.ToolTipText = "Elimina"
            CmdConfigList.DropDownItems.Insert(iIndex, oToolMenuItem)
            AddHandler oToolMenuItem.Click, AddressOf CmdGeneral_Click
            iIndex = iIndex + 1

            ' Aggiunge la linea
            Dim MnuToolSeparatorCmdSalva1 As ToolStripSeparator
            MnuToolSeparatorCmdSalva1 = New ToolStripSeparator()
            CmdConfigList.DropDown.Items.Insert(iIndex, MnuToolSeparatorCmdSalva1)

            ' Carica gli Item delle Lista Layout
            Dim oDt As DataTable = oConfigList.ListLayout.Tables("ListLayout")

            For Each ResultRow As DataRow In oDt.Rows
                iIndex = iIndex + 1
                ' The caption is read by column position (the third column), while the name and
                ' tag use the LayoutID column by name.
                sItem = System.Convert.ToString(ResultRow.Item(2))
                ' Creazione nuovo voce di menu da inserire
                oToolMenuItem = Nothing
                oToolMenuItem = New ToolStripMenuItem
                oToolMenuItem.Text = sItem
                oToolMenuItem.Name = "Cmd" & ResultRow.Item("LayoutID")
                oToolMenuItem.ToolTipText = sItem
                ' The click handler for a layout item reads the LayoutID from Tag. An empty
                ' ListLayout table leaves only the four commands and the separator.
                oToolMenuItem.Tag = ResultRow.Item("LayoutID")
                CmdConfigList.DropDown.Items.Insert(iIndex, oToolMenuItem)
                AddHandler oToolMenuItem.Click, AddressOf CmdLayoutList_Click
            Next

            LoadLayoutListMenu = True
        Catch ex As Exception
            LoadLayoutListMenu = False
        End Try
    End Function
#End Region

#Region "Pulsanti Menu"

    Private Sub CmdGeneral_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Try
            Dim oMenu As ToolStripMenuItem = sender
            ' These names must match the Name values set in LoadLayoutListMenu. Renaming a menu
            ' item there without changing it here silently disables that command.
            Select Case oMenu.Name
                Case "CmdSalvaConNome"
                    SaveList(True)
                Case "CmdEditQuerySql"
                    LoadEditorSql()
                Case "CmdSalva"
                    SaveList(False)
                Case "CmdElimina"
                    EliminaList()
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
#End Region

End Class
