Partial Class FrmList
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata tramite Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmList))
        Me.cmdConferma = New System.Windows.Forms.Button()
        Me.cmdEsci = New System.Windows.Forms.Button()
        Me.MnuStripList = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CmdAperturaAutomaticaList = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdConfigColsList = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdConfigList = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdSalvaConNomeList = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdSalvaList = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdEliminaList = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.Separator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.pnlFooter = New System.Windows.Forms.Panel()
        Me.cmdSelDeselAll = New System.Windows.Forms.Button()
        Me.pnlExport = New System.Windows.Forms.Panel()
        Me.lblmsgExport = New System.Windows.Forms.Label()
        Me.PrgBarExport = New System.Windows.Forms.ProgressBar()
        Me.PnlConfigList = New System.Windows.Forms.Panel()
        Me.mnuConfigList = New System.Windows.Forms.ToolStrip()
        Me.cmdBackToList = New System.Windows.Forms.ToolStripButton()
        Me.cmdPrintConfigList = New System.Windows.Forms.ToolStripButton()
        Me.PnlInfoSettingList = New System.Windows.Forms.Panel()
        Me.chkValueInfoLstStandard = New System.Windows.Forms.CheckBox()
        Me.lblListIsStandard = New System.Windows.Forms.Label()
        Me.lblValueInfoFilelds = New System.Windows.Forms.Label()
        Me.lblValueInfoCaption = New System.Windows.Forms.Label()
        Me.lblValueInfoID = New System.Windows.Forms.Label()
        Me.lblInfoList = New System.Windows.Forms.Label()
        Me.lblInfoID = New System.Windows.Forms.Label()
        Me.lblInfoCaption = New System.Windows.Forms.Label()
        Me.lblInfoFilelds = New System.Windows.Forms.Label()
        Me.PnlInfoSettingQuery = New System.Windows.Forms.Panel()
        Me.lblCopyClipboard = New System.Windows.Forms.LinkLabel()
        Me.txtQuerySql = New System.Windows.Forms.TextBox()
        Me.MnuSql = New System.Windows.Forms.ToolStrip()
        Me.cmdEditorSQL = New System.Windows.Forms.ToolStripButton()
        Me.Separator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.lblInfoQuery = New System.Windows.Forms.Label()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.PrintDocument = New System.Drawing.Printing.PrintDocument()
        Me.PrintPreviewDialog = New System.Windows.Forms.PrintPreviewDialog()
        Me.TimerSearchString = New System.Windows.Forms.Timer(Me.components)
        Me.ImgListGrd = New System.Windows.Forms.ImageList(Me.components)
        Me.PnlMain = New System.Windows.Forms.Panel()
        Me.PnlHeader = New System.Windows.Forms.Panel()
        Me.mnuList = New System.Windows.Forms.ToolStrip()
        Me.cmdFiltroList = New System.Windows.Forms.ToolStripButton()
        Me.Separator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdGroupColumns = New System.Windows.Forms.ToolStripButton()
        Me.cmdSetting = New System.Windows.Forms.ToolStripButton()
        Me.Separator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnuCboExport = New System.Windows.Forms.ToolStripDropDownButton()
        Me.cmdExportToExcel = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdExportToPDF = New System.Windows.Forms.ToolStripMenuItem()
        Me.Separator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.CntList = New System.Windows.Forms.SplitContainer()
        Me.cboLayoutList = New System.Windows.Forms.ComboBox()
        Me.cmdMnuList = New System.Windows.Forms.Button()
        Me.pnlInfoList = New System.Windows.Forms.Panel()
        Me.lblOrderBy = New System.Windows.Forms.Label()
        Me.lblNumRstFilter = New System.Windows.Forms.Label()
        Me.lblNumRst = New System.Windows.Forms.Label()
        Me.cboZoom = New System.Windows.Forms.ComboBox()
        Me.GrdList = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.MnuStripMnuMain = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmdFiltroList_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdGroupColumns_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnuCboExport_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdExportToExcel_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdExportToPDF_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdSetting_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Timer = New System.Windows.Forms.Timer(Me.components)
        Me.MnuStripList.SuspendLayout()
        Me.pnlFooter.SuspendLayout()
        Me.pnlExport.SuspendLayout()
        Me.PnlConfigList.SuspendLayout()
        Me.mnuConfigList.SuspendLayout()
        Me.PnlInfoSettingList.SuspendLayout()
        Me.PnlInfoSettingQuery.SuspendLayout()
        Me.MnuSql.SuspendLayout()
        Me.PnlMain.SuspendLayout()
        Me.PnlHeader.SuspendLayout()
        Me.mnuList.SuspendLayout()
        Me.CntList.Panel1.SuspendLayout()
        Me.CntList.Panel2.SuspendLayout()
        Me.CntList.SuspendLayout()
        Me.pnlInfoList.SuspendLayout()
        CType(Me.GrdList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MnuStripMnuMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdConferma
        '
        Me.cmdConferma.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmdConferma.Location = New System.Drawing.Point(5, 3)
        Me.cmdConferma.Name = "cmdConferma"
        Me.cmdConferma.Size = New System.Drawing.Size(125, 25)
        Me.cmdConferma.TabIndex = 1
        Me.cmdConferma.Text = "Conferma"
        Me.cmdConferma.UseVisualStyleBackColor = True
        '
        'cmdEsci
        '
        Me.cmdEsci.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.cmdEsci.Location = New System.Drawing.Point(362, 3)
        Me.cmdEsci.Name = "cmdEsci"
        Me.cmdEsci.Size = New System.Drawing.Size(125, 25)
        Me.cmdEsci.TabIndex = 3
        Me.cmdEsci.Text = "Esci"
        Me.cmdEsci.UseVisualStyleBackColor = True
        '
        'MnuStripList
        '
        Me.MnuStripList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CmdAperturaAutomaticaList, Me.CmdConfigColsList, Me.CmdConfigList, Me.Separator5})
        Me.MnuStripList.Name = "MnuStripList"
        Me.MnuStripList.ShowCheckMargin = True
        Me.MnuStripList.ShowImageMargin = False
        Me.MnuStripList.Size = New System.Drawing.Size(202, 76)
        '
        'CmdAperturaAutomaticaList
        '
        Me.CmdAperturaAutomaticaList.Name = "CmdAperturaAutomaticaList"
        Me.CmdAperturaAutomaticaList.Size = New System.Drawing.Size(201, 22)
        Me.CmdAperturaAutomaticaList.Text = "Apertura automatica"
        Me.CmdAperturaAutomaticaList.Visible = False
        '
        'CmdConfigColsList
        '
        Me.CmdConfigColsList.Name = "CmdConfigColsList"
        Me.CmdConfigColsList.Size = New System.Drawing.Size(201, 22)
        Me.CmdConfigColsList.Text = "Configurazione colonne"
        Me.CmdConfigColsList.Visible = False
        '
        'CmdConfigList
        '
        Me.CmdConfigList.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CmdSalvaConNomeList, Me.CmdSalvaList, Me.CmdEliminaList, Me.ToolStripSeparator4})
        Me.CmdConfigList.Name = "CmdConfigList"
        Me.CmdConfigList.Size = New System.Drawing.Size(201, 22)
        Me.CmdConfigList.Text = "Configurazioni possibili"
        '
        'CmdSalvaConNomeList
        '
        Me.CmdSalvaConNomeList.Name = "CmdSalvaConNomeList"
        Me.CmdSalvaConNomeList.Size = New System.Drawing.Size(167, 22)
        Me.CmdSalvaConNomeList.Text = "Salva con nome..."
        '
        'CmdSalvaList
        '
        Me.CmdSalvaList.Name = "CmdSalvaList"
        Me.CmdSalvaList.Size = New System.Drawing.Size(167, 22)
        Me.CmdSalvaList.Text = "Salva"
        '
        'CmdEliminaList
        '
        Me.CmdEliminaList.Name = "CmdEliminaList"
        Me.CmdEliminaList.Size = New System.Drawing.Size(167, 22)
        Me.CmdEliminaList.Text = "Elimina"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(164, 6)
        '
        'Separator5
        '
        Me.Separator5.Name = "Separator5"
        Me.Separator5.Size = New System.Drawing.Size(198, 6)
        '
        'pnlFooter
        '
        Me.pnlFooter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlFooter.Controls.Add(Me.cmdSelDeselAll)
        Me.pnlFooter.Controls.Add(Me.cmdConferma)
        Me.pnlFooter.Controls.Add(Me.cmdEsci)
        Me.pnlFooter.Location = New System.Drawing.Point(0, 404)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(491, 30)
        Me.pnlFooter.TabIndex = 2
        '
        'cmdSelDeselAll
        '
        Me.cmdSelDeselAll.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmdSelDeselAll.Location = New System.Drawing.Point(136, 3)
        Me.cmdSelDeselAll.Name = "cmdSelDeselAll"
        Me.cmdSelDeselAll.Size = New System.Drawing.Size(125, 25)
        Me.cmdSelDeselAll.TabIndex = 2
        Me.cmdSelDeselAll.Text = "Seleziona \ Deseleziona Tutto"
        Me.cmdSelDeselAll.UseVisualStyleBackColor = True
        '
        'pnlExport
        '
        Me.pnlExport.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pnlExport.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlExport.Controls.Add(Me.lblmsgExport)
        Me.pnlExport.Controls.Add(Me.PrgBarExport)
        Me.pnlExport.Location = New System.Drawing.Point(-147, 489)
        Me.pnlExport.Name = "pnlExport"
        Me.pnlExport.Size = New System.Drawing.Size(273, 39)
        Me.pnlExport.TabIndex = 65
        Me.pnlExport.Visible = False
        '
        'lblmsgExport
        '
        Me.lblmsgExport.AutoSize = True
        Me.lblmsgExport.Location = New System.Drawing.Point(67, 21)
        Me.lblmsgExport.Name = "lblmsgExport"
        Me.lblmsgExport.Size = New System.Drawing.Size(126, 13)
        Me.lblmsgExport.TabIndex = 43
        Me.lblmsgExport.Text = "Esportazione in corso ....."
        '
        'PrgBarExport
        '
        Me.PrgBarExport.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PrgBarExport.Location = New System.Drawing.Point(40, 2)
        Me.PrgBarExport.Name = "PrgBarExport"
        Me.PrgBarExport.Size = New System.Drawing.Size(191, 15)
        Me.PrgBarExport.TabIndex = 42
        '
        'PnlConfigList
        '
        Me.PnlConfigList.Controls.Add(Me.mnuConfigList)
        Me.PnlConfigList.Controls.Add(Me.PnlInfoSettingList)
        Me.PnlConfigList.Controls.Add(Me.PnlInfoSettingQuery)
        Me.PnlConfigList.Location = New System.Drawing.Point(557, 28)
        Me.PnlConfigList.Name = "PnlConfigList"
        Me.PnlConfigList.Size = New System.Drawing.Size(370, 492)
        Me.PnlConfigList.TabIndex = 4
        '
        'mnuConfigList
        '
        Me.mnuConfigList.AutoSize = False
        Me.mnuConfigList.BackColor = System.Drawing.Color.Transparent
        Me.mnuConfigList.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.mnuConfigList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdBackToList, Me.cmdPrintConfigList})
        Me.mnuConfigList.Location = New System.Drawing.Point(0, 0)
        Me.mnuConfigList.Name = "mnuConfigList"
        Me.mnuConfigList.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.mnuConfigList.Size = New System.Drawing.Size(370, 32)
        Me.mnuConfigList.TabIndex = 42
        Me.mnuConfigList.Text = "ToolStrip1"
        '
        'cmdBackToList
        '
        Me.cmdBackToList.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.cmdBackToList.AutoSize = False
        Me.cmdBackToList.Image = CType(resources.GetObject("cmdBackToList.Image"), System.Drawing.Image)
        Me.cmdBackToList.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdBackToList.Name = "cmdBackToList"
        Me.cmdBackToList.Size = New System.Drawing.Size(125, 25)
        Me.cmdBackToList.Text = "Torna alla Lista"
        '
        'cmdPrintConfigList
        '
        Me.cmdPrintConfigList.Image = CType(resources.GetObject("cmdPrintConfigList.Image"), System.Drawing.Image)
        Me.cmdPrintConfigList.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdPrintConfigList.Name = "cmdPrintConfigList"
        Me.cmdPrintConfigList.Size = New System.Drawing.Size(135, 29)
        Me.cmdPrintConfigList.Text = "Stampa Scheda Lista"
        Me.cmdPrintConfigList.ToolTipText = "Stampa Scheda Lista"
        '
        'PnlInfoSettingList
        '
        Me.PnlInfoSettingList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PnlInfoSettingList.BackColor = System.Drawing.Color.White
        Me.PnlInfoSettingList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PnlInfoSettingList.Controls.Add(Me.chkValueInfoLstStandard)
        Me.PnlInfoSettingList.Controls.Add(Me.lblListIsStandard)
        Me.PnlInfoSettingList.Controls.Add(Me.lblValueInfoFilelds)
        Me.PnlInfoSettingList.Controls.Add(Me.lblValueInfoCaption)
        Me.PnlInfoSettingList.Controls.Add(Me.lblValueInfoID)
        Me.PnlInfoSettingList.Controls.Add(Me.lblInfoList)
        Me.PnlInfoSettingList.Controls.Add(Me.lblInfoID)
        Me.PnlInfoSettingList.Controls.Add(Me.lblInfoCaption)
        Me.PnlInfoSettingList.Controls.Add(Me.lblInfoFilelds)
        Me.PnlInfoSettingList.Location = New System.Drawing.Point(12, 37)
        Me.PnlInfoSettingList.Name = "PnlInfoSettingList"
        Me.PnlInfoSettingList.Size = New System.Drawing.Size(347, 262)
        Me.PnlInfoSettingList.TabIndex = 40
        '
        'chkValueInfoLstStandard
        '
        Me.chkValueInfoLstStandard.AutoSize = True
        Me.chkValueInfoLstStandard.Enabled = False
        Me.chkValueInfoLstStandard.Location = New System.Drawing.Point(140, 128)
        Me.chkValueInfoLstStandard.Name = "chkValueInfoLstStandard"
        Me.chkValueInfoLstStandard.Size = New System.Drawing.Size(15, 14)
        Me.chkValueInfoLstStandard.TabIndex = 38
        Me.chkValueInfoLstStandard.UseVisualStyleBackColor = True
        '
        'lblListIsStandard
        '
        Me.lblListIsStandard.AutoSize = True
        Me.lblListIsStandard.BackColor = System.Drawing.Color.White
        Me.lblListIsStandard.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblListIsStandard.Location = New System.Drawing.Point(12, 129)
        Me.lblListIsStandard.Name = "lblListIsStandard"
        Me.lblListIsStandard.Size = New System.Drawing.Size(89, 13)
        Me.lblListIsStandard.TabIndex = 37
        Me.lblListIsStandard.Text = "Lista Standard"
        '
        'lblValueInfoFilelds
        '
        Me.lblValueInfoFilelds.AutoSize = True
        Me.lblValueInfoFilelds.Location = New System.Drawing.Point(137, 94)
        Me.lblValueInfoFilelds.Name = "lblValueInfoFilelds"
        Me.lblValueInfoFilelds.Size = New System.Drawing.Size(54, 13)
        Me.lblValueInfoFilelds.TabIndex = 36
        Me.lblValueInfoFilelds.Text = "InfoFilelds"
        '
        'lblValueInfoCaption
        '
        Me.lblValueInfoCaption.AutoSize = True
        Me.lblValueInfoCaption.Location = New System.Drawing.Point(137, 63)
        Me.lblValueInfoCaption.Name = "lblValueInfoCaption"
        Me.lblValueInfoCaption.Size = New System.Drawing.Size(88, 13)
        Me.lblValueInfoCaption.TabIndex = 35
        Me.lblValueInfoCaption.Text = "ValueInfoCaption"
        '
        'lblValueInfoID
        '
        Me.lblValueInfoID.AutoSize = True
        Me.lblValueInfoID.Location = New System.Drawing.Point(137, 32)
        Me.lblValueInfoID.Name = "lblValueInfoID"
        Me.lblValueInfoID.Size = New System.Drawing.Size(63, 13)
        Me.lblValueInfoID.TabIndex = 34
        Me.lblValueInfoID.Text = "ValueInfoID"
        '
        'lblInfoList
        '
        Me.lblInfoList.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.lblInfoList.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblInfoList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoList.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblInfoList.Location = New System.Drawing.Point(0, 0)
        Me.lblInfoList.Name = "lblInfoList"
        Me.lblInfoList.Size = New System.Drawing.Size(345, 22)
        Me.lblInfoList.TabIndex = 33
        Me.lblInfoList.Text = "Informazioni Lista"
        Me.lblInfoList.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInfoID
        '
        Me.lblInfoID.AutoSize = True
        Me.lblInfoID.BackColor = System.Drawing.Color.White
        Me.lblInfoID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblInfoID.Location = New System.Drawing.Point(12, 32)
        Me.lblInfoID.Name = "lblInfoID"
        Me.lblInfoID.Size = New System.Drawing.Size(85, 13)
        Me.lblInfoID.TabIndex = 17
        Me.lblInfoID.Text = "Lista Numero:"
        '
        'lblInfoCaption
        '
        Me.lblInfoCaption.AutoSize = True
        Me.lblInfoCaption.BackColor = System.Drawing.Color.White
        Me.lblInfoCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblInfoCaption.Location = New System.Drawing.Point(12, 63)
        Me.lblInfoCaption.Name = "lblInfoCaption"
        Me.lblInfoCaption.Size = New System.Drawing.Size(77, 13)
        Me.lblInfoCaption.TabIndex = 18
        Me.lblInfoCaption.Text = "Descrizione:"
        '
        'lblInfoFilelds
        '
        Me.lblInfoFilelds.AutoSize = True
        Me.lblInfoFilelds.BackColor = System.Drawing.Color.White
        Me.lblInfoFilelds.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblInfoFilelds.Location = New System.Drawing.Point(12, 94)
        Me.lblInfoFilelds.Name = "lblInfoFilelds"
        Me.lblInfoFilelds.Size = New System.Drawing.Size(102, 13)
        Me.lblInfoFilelds.TabIndex = 19
        Me.lblInfoFilelds.Text = "Campo restituito:"
        '
        'PnlInfoSettingQuery
        '
        Me.PnlInfoSettingQuery.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PnlInfoSettingQuery.BackColor = System.Drawing.Color.White
        Me.PnlInfoSettingQuery.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PnlInfoSettingQuery.Controls.Add(Me.lblCopyClipboard)
        Me.PnlInfoSettingQuery.Controls.Add(Me.txtQuerySql)
        Me.PnlInfoSettingQuery.Controls.Add(Me.MnuSql)
        Me.PnlInfoSettingQuery.Controls.Add(Me.lblInfoQuery)
        Me.PnlInfoSettingQuery.Location = New System.Drawing.Point(12, 305)
        Me.PnlInfoSettingQuery.Name = "PnlInfoSettingQuery"
        Me.PnlInfoSettingQuery.Size = New System.Drawing.Size(346, 162)
        Me.PnlInfoSettingQuery.TabIndex = 39
        '
        'lblCopyClipboard
        '
        Me.lblCopyClipboard.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCopyClipboard.AutoSize = True
        Me.lblCopyClipboard.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.lblCopyClipboard.Location = New System.Drawing.Point(252, 5)
        Me.lblCopyClipboard.Name = "lblCopyClipboard"
        Me.lblCopyClipboard.Size = New System.Drawing.Size(90, 13)
        Me.lblCopyClipboard.TabIndex = 38
        Me.lblCopyClipboard.TabStop = True
        Me.lblCopyClipboard.Text = "Copy to Clipboard"
        Me.lblCopyClipboard.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'txtQuerySql
        '
        Me.txtQuerySql.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtQuerySql.BackColor = System.Drawing.Color.White
        Me.txtQuerySql.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQuerySql.Location = New System.Drawing.Point(7, 61)
        Me.txtQuerySql.Multiline = True
        Me.txtQuerySql.Name = "txtQuerySql"
        Me.txtQuerySql.ReadOnly = True
        Me.txtQuerySql.Size = New System.Drawing.Size(334, 93)
        Me.txtQuerySql.TabIndex = 37
        '
        'MnuSql
        '
        Me.MnuSql.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MnuSql.AutoSize = False
        Me.MnuSql.BackColor = System.Drawing.Color.Transparent
        Me.MnuSql.Dock = System.Windows.Forms.DockStyle.None
        Me.MnuSql.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.MnuSql.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdEditorSQL, Me.Separator4})
        Me.MnuSql.Location = New System.Drawing.Point(3, 28)
        Me.MnuSql.Name = "MnuSql"
        Me.MnuSql.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.MnuSql.Size = New System.Drawing.Size(338, 29)
        Me.MnuSql.TabIndex = 34
        Me.MnuSql.Text = "ToolStrip1"
        '
        'cmdEditorSQL
        '
        Me.cmdEditorSQL.Image = CType(resources.GetObject("cmdEditorSQL.Image"), System.Drawing.Image)
        Me.cmdEditorSQL.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdEditorSQL.Name = "cmdEditorSQL"
        Me.cmdEditorSQL.Size = New System.Drawing.Size(101, 26)
        Me.cmdEditorSQL.Text = "Edit Query Sql"
        '
        'Separator4
        '
        Me.Separator4.Name = "Separator4"
        Me.Separator4.Size = New System.Drawing.Size(6, 29)
        '
        'lblInfoQuery
        '
        Me.lblInfoQuery.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.lblInfoQuery.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblInfoQuery.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoQuery.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblInfoQuery.Location = New System.Drawing.Point(0, 0)
        Me.lblInfoQuery.Name = "lblInfoQuery"
        Me.lblInfoQuery.Size = New System.Drawing.Size(344, 22)
        Me.lblInfoQuery.TabIndex = 33
        Me.lblInfoQuery.Text = "Query SQL"
        Me.lblInfoQuery.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PrintDocument
        '
        '
        'PrintPreviewDialog
        '
        Me.PrintPreviewDialog.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog.Enabled = True
        Me.PrintPreviewDialog.Icon = CType(resources.GetObject("PrintPreviewDialog.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog.Visible = False
        '
        'TimerSearchString
        '
        '
        'ImgListGrd
        '
        Me.ImgListGrd.ImageStream = CType(resources.GetObject("ImgListGrd.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImgListGrd.TransparentColor = System.Drawing.Color.Transparent
        Me.ImgListGrd.Images.SetKeyName(0, "arrow-top-sharp-thin.png")
        Me.ImgListGrd.Images.SetKeyName(1, "arrow-down-sharp-thin.png")
        '
        'PnlMain
        '
        Me.PnlMain.Controls.Add(Me.PnlHeader)
        Me.PnlMain.Controls.Add(Me.CntList)
        Me.PnlMain.Controls.Add(Me.pnlFooter)
        Me.PnlMain.Location = New System.Drawing.Point(26, 28)
        Me.PnlMain.Name = "PnlMain"
        Me.PnlMain.Size = New System.Drawing.Size(491, 436)
        Me.PnlMain.TabIndex = 5
        '
        'PnlHeader
        '
        Me.PnlHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PnlHeader.Controls.Add(Me.mnuList)
        Me.PnlHeader.Location = New System.Drawing.Point(3, 3)
        Me.PnlHeader.Name = "PnlHeader"
        Me.PnlHeader.Size = New System.Drawing.Size(486, 29)
        Me.PnlHeader.TabIndex = 68
        '
        'mnuList
        '
        Me.mnuList.AutoSize = False
        Me.mnuList.BackColor = System.Drawing.Color.Transparent
        Me.mnuList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mnuList.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.mnuList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdFiltroList, Me.Separator1, Me.cmdGroupColumns, Me.cmdSetting, Me.Separator2, Me.MnuCboExport, Me.Separator3})
        Me.mnuList.Location = New System.Drawing.Point(0, 0)
        Me.mnuList.Name = "mnuList"
        Me.mnuList.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.mnuList.Size = New System.Drawing.Size(486, 29)
        Me.mnuList.TabIndex = 36
        Me.mnuList.Text = "ToolStrip1"
        '
        'cmdFiltroList
        '
        Me.cmdFiltroList.AutoSize = False
        Me.cmdFiltroList.Image = CType(resources.GetObject("cmdFiltroList.Image"), System.Drawing.Image)
        Me.cmdFiltroList.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdFiltroList.Name = "cmdFiltroList"
        Me.cmdFiltroList.Size = New System.Drawing.Size(90, 25)
        Me.cmdFiltroList.Text = "Filtro"
        '
        'Separator1
        '
        Me.Separator1.Name = "Separator1"
        Me.Separator1.Size = New System.Drawing.Size(6, 29)
        '
        'cmdGroupColumns
        '
        Me.cmdGroupColumns.AutoSize = False
        Me.cmdGroupColumns.Image = CType(resources.GetObject("cmdGroupColumns.Image"), System.Drawing.Image)
        Me.cmdGroupColumns.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdGroupColumns.Name = "cmdGroupColumns"
        Me.cmdGroupColumns.Size = New System.Drawing.Size(90, 25)
        Me.cmdGroupColumns.Text = "Gruppi"
        '
        'cmdSetting
        '
        Me.cmdSetting.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.cmdSetting.AutoSize = False
        Me.cmdSetting.Image = CType(resources.GetObject("cmdSetting.Image"), System.Drawing.Image)
        Me.cmdSetting.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdSetting.Name = "cmdSetting"
        Me.cmdSetting.Size = New System.Drawing.Size(125, 25)
        Me.cmdSetting.Text = "Impostazioni"
        Me.cmdSetting.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'Separator2
        '
        Me.Separator2.Name = "Separator2"
        Me.Separator2.Size = New System.Drawing.Size(6, 29)
        '
        'MnuCboExport
        '
        Me.MnuCboExport.AutoSize = False
        Me.MnuCboExport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdExportToExcel, Me.cmdExportToPDF})
        Me.MnuCboExport.Image = CType(resources.GetObject("MnuCboExport.Image"), System.Drawing.Image)
        Me.MnuCboExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MnuCboExport.Name = "MnuCboExport"
        Me.MnuCboExport.Size = New System.Drawing.Size(110, 25)
        Me.MnuCboExport.Text = "Esporta in ..."
        '
        'cmdExportToExcel
        '
        Me.cmdExportToExcel.Image = CType(resources.GetObject("cmdExportToExcel.Image"), System.Drawing.Image)
        Me.cmdExportToExcel.Name = "cmdExportToExcel"
        Me.cmdExportToExcel.Size = New System.Drawing.Size(152, 22)
        Me.cmdExportToExcel.Text = "EXCEL"
        Me.cmdExportToExcel.ToolTipText = "Excel"
        '
        'cmdExportToPDF
        '
        Me.cmdExportToPDF.Image = CType(resources.GetObject("cmdExportToPDF.Image"), System.Drawing.Image)
        Me.cmdExportToPDF.Name = "cmdExportToPDF"
        Me.cmdExportToPDF.Size = New System.Drawing.Size(152, 22)
        Me.cmdExportToPDF.Text = "PDF"
        Me.cmdExportToPDF.ToolTipText = "Pdf"
        '
        'Separator3
        '
        Me.Separator3.Name = "Separator3"
        Me.Separator3.Size = New System.Drawing.Size(6, 29)
        '
        'CntList
        '
        Me.CntList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CntList.Location = New System.Drawing.Point(2, 36)
        Me.CntList.Name = "CntList"
        Me.CntList.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'CntList.Panel1
        '
        Me.CntList.Panel1.Controls.Add(Me.cboLayoutList)
        '
        'CntList.Panel2
        '
        Me.CntList.Panel2.Controls.Add(Me.cmdMnuList)
        Me.CntList.Panel2.Controls.Add(Me.pnlInfoList)
        Me.CntList.Panel2.Controls.Add(Me.GrdList)
        Me.CntList.Size = New System.Drawing.Size(487, 367)
        Me.CntList.SplitterDistance = 27
        Me.CntList.SplitterWidth = 1
        Me.CntList.TabIndex = 67
        '
        'cboLayoutList
        '
        Me.cboLayoutList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboLayoutList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLayoutList.FormattingEnabled = True
        Me.cboLayoutList.Location = New System.Drawing.Point(5, 2)
        Me.cboLayoutList.Name = "cboLayoutList"
        Me.cboLayoutList.Size = New System.Drawing.Size(478, 21)
        Me.cboLayoutList.TabIndex = 67
        '
        'cmdMnuList
        '
        Me.cmdMnuList.BackgroundImage = CType(resources.GetObject("cmdMnuList.BackgroundImage"), System.Drawing.Image)
        Me.cmdMnuList.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.cmdMnuList.Location = New System.Drawing.Point(6, 6)
        Me.cmdMnuList.Name = "cmdMnuList"
        Me.cmdMnuList.Size = New System.Drawing.Size(16, 16)
        Me.cmdMnuList.TabIndex = 0
        Me.cmdMnuList.UseVisualStyleBackColor = True
        '
        'pnlInfoList
        '
        Me.pnlInfoList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlInfoList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlInfoList.Controls.Add(Me.lblOrderBy)
        Me.pnlInfoList.Controls.Add(Me.lblNumRstFilter)
        Me.pnlInfoList.Controls.Add(Me.lblNumRst)
        Me.pnlInfoList.Controls.Add(Me.cboZoom)
        Me.pnlInfoList.Location = New System.Drawing.Point(5, 313)
        Me.pnlInfoList.Name = "pnlInfoList"
        Me.pnlInfoList.Size = New System.Drawing.Size(478, 23)
        Me.pnlInfoList.TabIndex = 66
        '
        'lblOrderBy
        '
        Me.lblOrderBy.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblOrderBy.BackColor = System.Drawing.Color.Transparent
        Me.lblOrderBy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblOrderBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrderBy.Location = New System.Drawing.Point(72, 3)
        Me.lblOrderBy.Name = "lblOrderBy"
        Me.lblOrderBy.Size = New System.Drawing.Size(139, 15)
        Me.lblOrderBy.TabIndex = 64
        Me.lblOrderBy.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblOrderBy.Visible = False
        '
        'lblNumRstFilter
        '
        Me.lblNumRstFilter.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblNumRstFilter.BackColor = System.Drawing.Color.Transparent
        Me.lblNumRstFilter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNumRstFilter.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumRstFilter.Location = New System.Drawing.Point(217, 4)
        Me.lblNumRstFilter.Name = "lblNumRstFilter"
        Me.lblNumRstFilter.Size = New System.Drawing.Size(125, 15)
        Me.lblNumRstFilter.TabIndex = 63
        Me.lblNumRstFilter.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNumRst
        '
        Me.lblNumRst.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblNumRst.BackColor = System.Drawing.Color.Transparent
        Me.lblNumRst.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNumRst.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumRst.Location = New System.Drawing.Point(348, 4)
        Me.lblNumRst.Name = "lblNumRst"
        Me.lblNumRst.Size = New System.Drawing.Size(125, 15)
        Me.lblNumRst.TabIndex = 61
        Me.lblNumRst.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboZoom
        '
        Me.cboZoom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboZoom.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboZoom.FormattingEnabled = True
        Me.cboZoom.Items.AddRange(New Object() {"50 %", "75 %", "100 %", "125 %", "150 %", "175 %", "200 %"})
        Me.cboZoom.Location = New System.Drawing.Point(4, 2)
        Me.cboZoom.Name = "cboZoom"
        Me.cboZoom.Size = New System.Drawing.Size(62, 17)
        Me.cboZoom.TabIndex = 62
        '
        'GrdList
        '
        Me.GrdList.AllowUpdate = False
        Me.GrdList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrdList.CaptionHeight = 0
        Me.GrdList.DirectionAfterEnter = C1.Win.C1TrueDBGrid.DirectionAfterEnterEnum.MoveNone
        Me.GrdList.FetchRowStyles = True
        Me.GrdList.GroupByCaption = ""
        Me.GrdList.Images.Add(CType(resources.GetObject("GrdList.Images"), System.Drawing.Image))
        Me.GrdList.Location = New System.Drawing.Point(5, 5)
        Me.GrdList.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.DottedRowBorder
        Me.GrdList.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.GrdList.Name = "GrdList"
        Me.GrdList.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.GrdList.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.GrdList.PreviewInfo.ZoomFactor = 75.0R
        Me.GrdList.PrintInfo.PageSettings = CType(resources.GetObject("GrdList.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.GrdList.ScrollTips = True
        Me.GrdList.Size = New System.Drawing.Size(478, 304)
        Me.GrdList.TabIndex = 0
        Me.GrdList.PropBag = resources.GetString("GrdList.PropBag")
        '
        'MnuStripMnuMain
        '
        Me.MnuStripMnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdFiltroList_1, Me.ToolStripSeparator1, Me.cmdGroupColumns_1, Me.ToolStripSeparator2, Me.MnuCboExport_1, Me.ToolStripSeparator3, Me.cmdSetting_1})
        Me.MnuStripMnuMain.Name = "ContextMenuStrip1"
        Me.MnuStripMnuMain.Size = New System.Drawing.Size(143, 110)
        '
        'cmdFiltroList_1
        '
        Me.cmdFiltroList_1.Image = CType(resources.GetObject("cmdFiltroList_1.Image"), System.Drawing.Image)
        Me.cmdFiltroList_1.Name = "cmdFiltroList_1"
        Me.cmdFiltroList_1.Size = New System.Drawing.Size(142, 22)
        Me.cmdFiltroList_1.Text = "Filtro"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(139, 6)
        '
        'cmdGroupColumns_1
        '
        Me.cmdGroupColumns_1.Image = CType(resources.GetObject("cmdGroupColumns_1.Image"), System.Drawing.Image)
        Me.cmdGroupColumns_1.Name = "cmdGroupColumns_1"
        Me.cmdGroupColumns_1.Size = New System.Drawing.Size(142, 22)
        Me.cmdGroupColumns_1.Text = "Gruppi"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(139, 6)
        '
        'MnuCboExport_1
        '
        Me.MnuCboExport_1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdExportToExcel_1, Me.cmdExportToPDF_1})
        Me.MnuCboExport_1.Image = CType(resources.GetObject("MnuCboExport_1.Image"), System.Drawing.Image)
        Me.MnuCboExport_1.Name = "MnuCboExport_1"
        Me.MnuCboExport_1.Size = New System.Drawing.Size(142, 22)
        Me.MnuCboExport_1.Text = "Esporta in ..."
        '
        'cmdExportToExcel_1
        '
        Me.cmdExportToExcel_1.Image = CType(resources.GetObject("cmdExportToExcel_1.Image"), System.Drawing.Image)
        Me.cmdExportToExcel_1.Name = "cmdExportToExcel_1"
        Me.cmdExportToExcel_1.Size = New System.Drawing.Size(152, 22)
        Me.cmdExportToExcel_1.Text = "EXCEL"
        '
        'cmdExportToPDF_1
        '
        Me.cmdExportToPDF_1.Image = CType(resources.GetObject("cmdExportToPDF_1.Image"), System.Drawing.Image)
        Me.cmdExportToPDF_1.Name = "cmdExportToPDF_1"
        Me.cmdExportToPDF_1.Size = New System.Drawing.Size(152, 22)
        Me.cmdExportToPDF_1.Text = "PDF"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(139, 6)
        '
        'cmdSetting_1
        '
        Me.cmdSetting_1.Image = CType(resources.GetObject("cmdSetting_1.Image"), System.Drawing.Image)
        Me.cmdSetting_1.Name = "cmdSetting_1"
        Me.cmdSetting_1.Size = New System.Drawing.Size(142, 22)
        Me.cmdSetting_1.Text = "Impostazioni"
        '
        'Timer
        '
        '
        'FrmList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(534, 562)
        Me.Controls.Add(Me.pnlExport)
        Me.Controls.Add(Me.PnlConfigList)
        Me.Controls.Add(Me.PnlMain)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "FrmList"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "FrmList"
        Me.MnuStripList.ResumeLayout(False)
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlExport.ResumeLayout(False)
        Me.pnlExport.PerformLayout()
        Me.PnlConfigList.ResumeLayout(False)
        Me.mnuConfigList.ResumeLayout(False)
        Me.mnuConfigList.PerformLayout()
        Me.PnlInfoSettingList.ResumeLayout(False)
        Me.PnlInfoSettingList.PerformLayout()
        Me.PnlInfoSettingQuery.ResumeLayout(False)
        Me.PnlInfoSettingQuery.PerformLayout()
        Me.MnuSql.ResumeLayout(False)
        Me.MnuSql.PerformLayout()
        Me.PnlMain.ResumeLayout(False)
        Me.PnlHeader.ResumeLayout(False)
        Me.mnuList.ResumeLayout(False)
        Me.mnuList.PerformLayout()
        Me.CntList.Panel1.ResumeLayout(False)
        Me.CntList.Panel2.ResumeLayout(False)
        Me.CntList.ResumeLayout(False)
        Me.pnlInfoList.ResumeLayout(False)
        CType(Me.GrdList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MnuStripMnuMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
