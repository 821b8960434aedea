Partial Class Main
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.prgBarImport = New System.Windows.Forms.ProgressBar
        Me.cmdSelDesel = New System.Windows.Forms.Button
        Me.cmdPulisci = New System.Windows.Forms.Button
        Me.txtPath = New System.Windows.Forms.TextBox
        Me.lblSelDoc = New System.Windows.Forms.Label
        Me.cmdEsci = New System.Windows.Forms.Button
        Me.cmdExport = New System.Windows.Forms.Button
        Me.cmdTrasmetti = New System.Windows.Forms.Button
        Me.SplitPrincipale = New System.Windows.Forms.SplitContainer
        Me.SplitSecondario = New System.Windows.Forms.SplitContainer
        Me.GrdFiles = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
        Me.BoxDocument = New System.Windows.Forms.GroupBox
        Me.BoxList = New System.Windows.Forms.Panel
        Me.cmdCloseLst = New System.Windows.Forms.Button
        Me.GrdList = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
        Me.CmdLst = New System.Windows.Forms.Button
        Me.PdfViewer = New PDFView.PDFViewer
        Me.WebBr = New System.Windows.Forms.WebBrowser
        Me.CmdConfigura = New System.Windows.Forms.Button
        Me.TimerCheckSetting = New System.Windows.Forms.Timer(Me.components)
        Me.TimerFocus = New System.Windows.Forms.Timer(Me.components)
        Me.ChkSaveTransfer = New System.Windows.Forms.CheckBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdElimina = New System.Windows.Forms.Button
        Me.cmdDelFiles = New System.Windows.Forms.Button
        Me.cmdSincronizzaDati = New System.Windows.Forms.Button
        Me.CmdF3 = New System.Windows.Forms.Button
        Me.CmdF2 = New System.Windows.Forms.Button
        Me.CmdCarica = New System.Windows.Forms.Button
        Me.cmdSelFile = New System.Windows.Forms.Button
        Me.cmdSelPath = New System.Windows.Forms.Button
        Me.cbFiltri = New System.Windows.Forms.ComboBox
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuElimina = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.Elimina_Trasf = New System.Windows.Forms.ToolStripMenuItem
        Me.Elimina_Storico = New System.Windows.Forms.ToolStripMenuItem
        Me.Elimina_all = New System.Windows.Forms.ToolStripMenuItem
        Me.BtnSearch = New System.Windows.Forms.Button
        Me.CheckBoxHD = New System.Windows.Forms.CheckBox
        Me.cmdScanner = New System.Windows.Forms.Button
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.CmdRipristina = New System.Windows.Forms.Button
        Me.SplitPrincipale.Panel1.SuspendLayout()
        Me.SplitPrincipale.Panel2.SuspendLayout()
        Me.SplitPrincipale.SuspendLayout()
        Me.SplitSecondario.Panel1.SuspendLayout()
        Me.SplitSecondario.Panel2.SuspendLayout()
        Me.SplitSecondario.SuspendLayout()
        CType(Me.GrdFiles, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BoxDocument.SuspendLayout()
        Me.BoxList.SuspendLayout()
        CType(Me.GrdList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuElimina.SuspendLayout()
        Me.SuspendLayout()
        '
        'prgBarImport
        '
        Me.prgBarImport.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.prgBarImport.Location = New System.Drawing.Point(12, 626)
        Me.prgBarImport.Name = "prgBarImport"
        Me.prgBarImport.Size = New System.Drawing.Size(1039, 13)
        Me.prgBarImport.TabIndex = 93
        '
        'cmdSelDesel
        '
        Me.cmdSelDesel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdSelDesel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSelDesel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSelDesel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelDesel.Location = New System.Drawing.Point(406, 653)
        Me.cmdSelDesel.Name = "cmdSelDesel"
        Me.cmdSelDesel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSelDesel.Size = New System.Drawing.Size(126, 25)
        Me.cmdSelDesel.TabIndex = 92
        Me.cmdSelDesel.Text = "&Seleziona\Deseleziona Tutti"
        Me.cmdSelDesel.UseVisualStyleBackColor = False
        '
        'cmdPulisci
        '
        Me.cmdPulisci.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdPulisci.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPulisci.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPulisci.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPulisci.Location = New System.Drawing.Point(208, 653)
        Me.cmdPulisci.Name = "cmdPulisci"
        Me.cmdPulisci.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPulisci.Size = New System.Drawing.Size(92, 25)
        Me.cmdPulisci.TabIndex = 91
        Me.cmdPulisci.Text = "&Pulisci"
        Me.ToolTip1.SetToolTip(Me.cmdPulisci, "Annulla tutte le modifiche")
        Me.cmdPulisci.UseVisualStyleBackColor = False
        '
        'txtPath
        '
        Me.txtPath.AcceptsReturn = True
        Me.txtPath.BackColor = System.Drawing.SystemColors.Window
        Me.txtPath.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPath.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPath.Location = New System.Drawing.Point(137, 13)
        Me.txtPath.MaxLength = 0
        Me.txtPath.Name = "txtPath"
        Me.txtPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPath.Size = New System.Drawing.Size(322, 20)
        Me.txtPath.TabIndex = 89
        Me.ToolTip1.SetToolTip(Me.txtPath, "Selezionare il percorso per il caricamento dei documenti da trasmettere")
        '
        'lblSelDoc
        '
        Me.lblSelDoc.BackColor = System.Drawing.SystemColors.Control
        Me.lblSelDoc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSelDoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelDoc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSelDoc.Location = New System.Drawing.Point(12, 16)
        Me.lblSelDoc.Name = "lblSelDoc"
        Me.lblSelDoc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSelDoc.Size = New System.Drawing.Size(145, 16)
        Me.lblSelDoc.TabIndex = 88
        Me.lblSelDoc.Text = "Selezione Documenti"
        '
        'cmdEsci
        '
        Me.cmdEsci.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEsci.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEsci.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEsci.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEsci.Location = New System.Drawing.Point(958, 653)
        Me.cmdEsci.Name = "cmdEsci"
        Me.cmdEsci.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEsci.Size = New System.Drawing.Size(92, 25)
        Me.cmdEsci.TabIndex = 87
        Me.cmdEsci.Text = "&Esci"
        Me.ToolTip1.SetToolTip(Me.cmdEsci, "Termina elaborazione")
        Me.cmdEsci.UseVisualStyleBackColor = False
        '
        'cmdExport
        '
        Me.cmdExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdExport.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExport.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExport.Location = New System.Drawing.Point(12, 653)
        Me.cmdExport.Name = "cmdExport"
        Me.cmdExport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExport.Size = New System.Drawing.Size(92, 25)
        Me.cmdExport.TabIndex = 86
        Me.cmdExport.Text = "&Salva"
        Me.ToolTip1.SetToolTip(Me.cmdExport, "Esegue Salvataggio dati localmente")
        Me.cmdExport.UseVisualStyleBackColor = False
        '
        'cmdTrasmetti
        '
        Me.cmdTrasmetti.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdTrasmetti.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTrasmetti.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTrasmetti.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTrasmetti.Location = New System.Drawing.Point(110, 653)
        Me.cmdTrasmetti.Name = "cmdTrasmetti"
        Me.cmdTrasmetti.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTrasmetti.Size = New System.Drawing.Size(92, 25)
        Me.cmdTrasmetti.TabIndex = 96
        Me.cmdTrasmetti.Text = "&Trasmetti"
        Me.ToolTip1.SetToolTip(Me.cmdTrasmetti, "Trasmette i documenti selezionati al server remoto")
        Me.cmdTrasmetti.UseVisualStyleBackColor = False
        '
        'SplitPrincipale
        '
        Me.SplitPrincipale.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitPrincipale.Location = New System.Drawing.Point(12, 44)
        Me.SplitPrincipale.Name = "SplitPrincipale"
        '
        'SplitPrincipale.Panel1
        '
        Me.SplitPrincipale.Panel1.Controls.Add(Me.SplitSecondario)
        '
        'SplitPrincipale.Panel2
        '
        Me.SplitPrincipale.Panel2.Controls.Add(Me.PdfViewer)
        Me.SplitPrincipale.Panel2.Controls.Add(Me.WebBr)
        Me.SplitPrincipale.Size = New System.Drawing.Size(1039, 576)
        Me.SplitPrincipale.SplitterDistance = 674
        Me.SplitPrincipale.TabIndex = 99
        '
        'SplitSecondario
        '
        Me.SplitSecondario.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitSecondario.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitSecondario.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitSecondario.Location = New System.Drawing.Point(0, 0)
        Me.SplitSecondario.Name = "SplitSecondario"
        Me.SplitSecondario.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitSecondario.Panel1
        '
        Me.SplitSecondario.Panel1.Controls.Add(Me.GrdFiles)
        '
        'SplitSecondario.Panel2
        '
        Me.SplitSecondario.Panel2.Controls.Add(Me.BoxDocument)
        Me.SplitSecondario.Size = New System.Drawing.Size(674, 576)
        Me.SplitSecondario.SplitterDistance = 284
        Me.SplitSecondario.TabIndex = 0
        '
        'GrdFiles
        '
        Me.GrdFiles.AllowColMove = False
        Me.GrdFiles.AllowColSelect = False
        Me.GrdFiles.AlternatingRows = True
        Me.GrdFiles.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrdFiles.Caption = "Lista File"
        Me.GrdFiles.DirectionAfterEnter = C1.Win.C1TrueDBGrid.DirectionAfterEnterEnum.MoveNone
        Me.GrdFiles.ExtendRightColumn = True
        Me.GrdFiles.FetchRowStyles = True
        Me.GrdFiles.GroupByCaption = "Drag a column header here to group by that column"
        Me.GrdFiles.Images.Add(CType(resources.GetObject("GrdFiles.Images"), System.Drawing.Image))
        Me.GrdFiles.Location = New System.Drawing.Point(3, 3)
        Me.GrdFiles.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.DottedRowBorder
        Me.GrdFiles.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.GrdFiles.Name = "GrdFiles"
        Me.GrdFiles.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.GrdFiles.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.GrdFiles.PreviewInfo.ZoomFactor = 75
        Me.GrdFiles.PrintInfo.PageSettings = CType(resources.GetObject("GrdFiles.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.GrdFiles.RecordSelectors = False
        Me.GrdFiles.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GrdFiles.Size = New System.Drawing.Size(666, 276)
        Me.GrdFiles.TabIndex = 98
        Me.GrdFiles.Text = "C1TrueDBGrid1"
        Me.GrdFiles.PropBag = resources.GetString("GrdFiles.PropBag")
        '
        'BoxDocument
        '
        Me.BoxDocument.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BoxDocument.Controls.Add(Me.BoxList)
        Me.BoxDocument.Controls.Add(Me.CmdLst)
        Me.BoxDocument.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoxDocument.Location = New System.Drawing.Point(3, 3)
        Me.BoxDocument.Name = "BoxDocument"
        Me.BoxDocument.Size = New System.Drawing.Size(666, 277)
        Me.BoxDocument.TabIndex = 12
        Me.BoxDocument.TabStop = False
        Me.BoxDocument.Text = "Dati Documento"
        '
        'BoxList
        '
        Me.BoxList.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.BoxList.Controls.Add(Me.cmdCloseLst)
        Me.BoxList.Controls.Add(Me.GrdList)
        Me.BoxList.Location = New System.Drawing.Point(53, 70)
        Me.BoxList.Name = "BoxList"
        Me.BoxList.Size = New System.Drawing.Size(434, 133)
        Me.BoxList.TabIndex = 104
        Me.BoxList.Visible = False
        '
        'cmdCloseLst
        '
        Me.cmdCloseLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCloseLst.BackgroundImage = CType(resources.GetObject("cmdCloseLst.BackgroundImage"), System.Drawing.Image)
        Me.cmdCloseLst.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdCloseLst.Location = New System.Drawing.Point(412, 1)
        Me.cmdCloseLst.Name = "cmdCloseLst"
        Me.cmdCloseLst.Size = New System.Drawing.Size(19, 19)
        Me.cmdCloseLst.TabIndex = 52
        Me.cmdCloseLst.UseVisualStyleBackColor = True
        '
        'GrdList
        '
        Me.GrdList.AllowColMove = False
        Me.GrdList.AllowFilter = False
        Me.GrdList.AllowUpdate = False
        Me.GrdList.AlternatingRows = True
        Me.GrdList.Caption = "Lista Fornitori"
        Me.GrdList.CaptionHeight = 21
        Me.GrdList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrdList.ExtendRightColumn = True
        Me.GrdList.FilterBar = True
        Me.GrdList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrdList.GroupByCaption = "Drag a column header here to group by that column"
        Me.GrdList.Images.Add(CType(resources.GetObject("GrdList.Images"), System.Drawing.Image))
        Me.GrdList.Images.Add(CType(resources.GetObject("GrdList.Images1"), System.Drawing.Image))
        Me.GrdList.Location = New System.Drawing.Point(0, 0)
        Me.GrdList.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRow
        Me.GrdList.Name = "GrdList"
        Me.GrdList.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.GrdList.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.GrdList.PreviewInfo.ZoomFactor = 75
        Me.GrdList.PrintInfo.PageSettings = CType(resources.GetObject("GrdList.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.GrdList.Size = New System.Drawing.Size(434, 133)
        Me.GrdList.TabIndex = 47
        Me.GrdList.Text = "C1TrueDBGrid1"
        Me.GrdList.PropBag = resources.GetString("GrdList.PropBag")
        '
        'CmdLst
        '
        Me.CmdLst.Location = New System.Drawing.Point(625, 58)
        Me.CmdLst.Name = "CmdLst"
        Me.CmdLst.Size = New System.Drawing.Size(25, 23)
        Me.CmdLst.TabIndex = 98
        Me.CmdLst.TabStop = False
        Me.CmdLst.Text = "..."
        Me.CmdLst.UseVisualStyleBackColor = True
        Me.CmdLst.Visible = False
        '
        'PdfViewer
        '
        Me.PdfViewer.AllowBookmarks = False
        Me.PdfViewer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PdfViewer.FileName = Nothing
        Me.PdfViewer.Location = New System.Drawing.Point(0, 0)
        Me.PdfViewer.LockOut = False
        Me.PdfViewer.Name = "PdfViewer"
        Me.PdfViewer.PDFViewMode = PDFView.PDFViewModes.SinglePage
        Me.PdfViewer.SetArea = 0
        Me.PdfViewer.Size = New System.Drawing.Size(361, 576)
        Me.PdfViewer.TabIndex = 100
        Me.PdfViewer.UseXPDF = False
        Me.PdfViewer.Zoom = 100
        '
        'WebBr
        '
        Me.WebBr.AllowWebBrowserDrop = False
        Me.WebBr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WebBr.CausesValidation = False
        Me.WebBr.IsWebBrowserContextMenuEnabled = False
        Me.WebBr.Location = New System.Drawing.Point(-10, 3)
        Me.WebBr.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBr.Name = "WebBr"
        Me.WebBr.Size = New System.Drawing.Size(368, 30)
        Me.WebBr.TabIndex = 99
        Me.WebBr.Visible = False
        Me.WebBr.WebBrowserShortcutsEnabled = False
        '
        'CmdConfigura
        '
        Me.CmdConfigura.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmdConfigura.BackColor = System.Drawing.SystemColors.Control
        Me.CmdConfigura.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdConfigura.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdConfigura.Location = New System.Drawing.Point(959, 653)
        Me.CmdConfigura.Name = "CmdConfigura"
        Me.CmdConfigura.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdConfigura.Size = New System.Drawing.Size(92, 25)
        Me.CmdConfigura.TabIndex = 101
        Me.CmdConfigura.Text = "&Configura"
        Me.CmdConfigura.UseVisualStyleBackColor = False
        Me.CmdConfigura.Visible = False
        '
        'TimerFocus
        '
        Me.TimerFocus.Interval = 250
        '
        'ChkSaveTransfer
        '
        Me.ChkSaveTransfer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ChkSaveTransfer.AutoSize = True
        Me.ChkSaveTransfer.Checked = True
        Me.ChkSaveTransfer.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkSaveTransfer.Location = New System.Drawing.Point(652, 656)
        Me.ChkSaveTransfer.Name = "ChkSaveTransfer"
        Me.ChkSaveTransfer.Size = New System.Drawing.Size(168, 17)
        Me.ChkSaveTransfer.TabIndex = 104
        Me.ChkSaveTransfer.Text = "Conserva Documenti Trasferiti"
        Me.ChkSaveTransfer.UseVisualStyleBackColor = True
        '
        'cmdElimina
        '
        Me.cmdElimina.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdElimina.BackColor = System.Drawing.SystemColors.Control
        Me.cmdElimina.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdElimina.Enabled = False
        Me.cmdElimina.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdElimina.Location = New System.Drawing.Point(834, 653)
        Me.cmdElimina.Name = "cmdElimina"
        Me.cmdElimina.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdElimina.Size = New System.Drawing.Size(106, 25)
        Me.cmdElimina.TabIndex = 105
        Me.cmdElimina.Text = "&Elimina DB locale"
        Me.ToolTip1.SetToolTip(Me.cmdElimina, "Elimina database locale")
        Me.cmdElimina.UseVisualStyleBackColor = False
        '
        'cmdDelFiles
        '
        Me.cmdDelFiles.BackgroundImage = CType(resources.GetObject("cmdDelFiles.BackgroundImage"), System.Drawing.Image)
        Me.cmdDelFiles.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.cmdDelFiles.Location = New System.Drawing.Point(762, 10)
        Me.cmdDelFiles.Name = "cmdDelFiles"
        Me.cmdDelFiles.Size = New System.Drawing.Size(30, 28)
        Me.cmdDelFiles.TabIndex = 107
        Me.cmdDelFiles.Text = "..."
        Me.ToolTip1.SetToolTip(Me.cmdDelFiles, "Elimina documenti selezionati")
        Me.cmdDelFiles.UseVisualStyleBackColor = True
        '
        'cmdSincronizzaDati
        '
        Me.cmdSincronizzaDati.BackgroundImage = CType(resources.GetObject("cmdSincronizzaDati.BackgroundImage"), System.Drawing.Image)
        Me.cmdSincronizzaDati.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.cmdSincronizzaDati.Location = New System.Drawing.Point(798, 10)
        Me.cmdSincronizzaDati.Name = "cmdSincronizzaDati"
        Me.cmdSincronizzaDati.Size = New System.Drawing.Size(30, 28)
        Me.cmdSincronizzaDati.TabIndex = 106
        Me.cmdSincronizzaDati.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.cmdSincronizzaDati, "Sincronizza Dati")
        Me.cmdSincronizzaDati.UseVisualStyleBackColor = True
        '
        'CmdF3
        '
        Me.CmdF3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CmdF3.BackgroundImage = My.Resources.Resources._1rightarrow
        Me.CmdF3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CmdF3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdF3.Location = New System.Drawing.Point(601, 645)
        Me.CmdF3.Name = "CmdF3"
        Me.CmdF3.Size = New System.Drawing.Size(45, 39)
        Me.CmdF3.TabIndex = 103
        Me.CmdF3.Text = "F3"
        Me.ToolTip1.SetToolTip(Me.CmdF3, "Documento Successivo")
        Me.CmdF3.UseVisualStyleBackColor = True
        '
        'CmdF2
        '
        Me.CmdF2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CmdF2.BackgroundImage = My.Resources.Resources._1leftarrow
        Me.CmdF2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CmdF2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdF2.Location = New System.Drawing.Point(550, 645)
        Me.CmdF2.Name = "CmdF2"
        Me.CmdF2.Size = New System.Drawing.Size(45, 39)
        Me.CmdF2.TabIndex = 102
        Me.CmdF2.Text = "F2"
        Me.ToolTip1.SetToolTip(Me.CmdF2, "Documento Precedente")
        Me.CmdF2.UseVisualStyleBackColor = True
        '
        'CmdCarica
        '
        Me.CmdCarica.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmdCarica.BackgroundImage = My.Resources.Resources._Drive_firewire
        Me.CmdCarica.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.CmdCarica.Location = New System.Drawing.Point(1021, 10)
        Me.CmdCarica.Name = "CmdCarica"
        Me.CmdCarica.Size = New System.Drawing.Size(30, 28)
        Me.CmdCarica.TabIndex = 100
        Me.CmdCarica.Text = "..."
        Me.ToolTip1.SetToolTip(Me.CmdCarica, "Carica Salvataggio Precedente")
        Me.CmdCarica.UseVisualStyleBackColor = True
        '
        'cmdSelFile
        '
        Me.cmdSelFile.BackgroundImage = CType(resources.GetObject("cmdSelFile.BackgroundImage"), System.Drawing.Image)
        Me.cmdSelFile.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.cmdSelFile.Location = New System.Drawing.Point(726, 10)
        Me.cmdSelFile.Name = "cmdSelFile"
        Me.cmdSelFile.Size = New System.Drawing.Size(30, 28)
        Me.cmdSelFile.TabIndex = 94
        Me.cmdSelFile.Text = "..."
        Me.ToolTip1.SetToolTip(Me.cmdSelFile, "Carica Singolo Documento")
        Me.cmdSelFile.UseVisualStyleBackColor = True
        '
        'cmdSelPath
        '
        Me.cmdSelPath.BackgroundImage = CType(resources.GetObject("cmdSelPath.BackgroundImage"), System.Drawing.Image)
        Me.cmdSelPath.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.cmdSelPath.Location = New System.Drawing.Point(690, 10)
        Me.cmdSelPath.Name = "cmdSelPath"
        Me.cmdSelPath.Size = New System.Drawing.Size(30, 28)
        Me.cmdSelPath.TabIndex = 90
        Me.cmdSelPath.Text = "..."
        Me.ToolTip1.SetToolTip(Me.cmdSelPath, "Carica tutti i Documenti da cartella")
        Me.cmdSelPath.UseVisualStyleBackColor = True
        '
        'cbFiltri
        '
        Me.cbFiltri.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbFiltri.Items.AddRange(New Object() {"Tutti i documenti", "Documenti da Trasmettere", "Documenti Trasmessi", "Documenti in Errore", "Documenti Storicizzati"})
        Me.cbFiltri.Location = New System.Drawing.Point(465, 13)
        Me.cbFiltri.Name = "cbFiltri"
        Me.cbFiltri.Size = New System.Drawing.Size(221, 21)
        Me.cbFiltri.TabIndex = 109
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(181, 22)
        Me.ToolStripMenuItem2.Text = "ToolStripMenuItem2"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(181, 22)
        Me.ToolStripMenuItem3.Text = "ToolStripMenuItem3"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(32, 19)
        Me.ToolStripMenuItem4.Text = "ToolStripMenuItem4"
        '
        'MenuElimina
        '
        Me.MenuElimina.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Elimina_Trasf, Me.Elimina_Storico, Me.Elimina_all})
        Me.MenuElimina.Name = "MenuElimina"
        Me.MenuElimina.Size = New System.Drawing.Size(243, 70)
        '
        'Elimina_Trasf
        '
        Me.Elimina_Trasf.Name = "Elimina_Trasf"
        Me.Elimina_Trasf.Size = New System.Drawing.Size(242, 22)
        Me.Elimina_Trasf.Text = "Elimina records trasferiti"
        '
        'Elimina_Storico
        '
        Me.Elimina_Storico.Name = "Elimina_Storico"
        Me.Elimina_Storico.Size = New System.Drawing.Size(242, 22)
        Me.Elimina_Storico.Text = "Elimina records storico generale"
        '
        'Elimina_all
        '
        Me.Elimina_all.Name = "Elimina_all"
        Me.Elimina_all.Size = New System.Drawing.Size(242, 22)
        Me.Elimina_all.Text = "Elimina tutto"
        '
        'BtnSearch
        '
        Me.BtnSearch.Image = CType(resources.GetObject("BtnSearch.Image"), System.Drawing.Image)
        Me.BtnSearch.Location = New System.Drawing.Point(834, 10)
        Me.BtnSearch.Name = "BtnSearch"
        Me.BtnSearch.Size = New System.Drawing.Size(30, 28)
        Me.BtnSearch.TabIndex = 111
        Me.BtnSearch.UseVisualStyleBackColor = True
        '
        'CheckBoxHD
        '
        Me.CheckBoxHD.Appearance = System.Windows.Forms.Appearance.Button
        Me.CheckBoxHD.Checked = True
        Me.CheckBoxHD.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxHD.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CheckBoxHD.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Control
        Me.CheckBoxHD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxHD.Image = CType(resources.GetObject("CheckBoxHD.Image"), System.Drawing.Image)
        Me.CheckBoxHD.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckBoxHD.Location = New System.Drawing.Point(922, 10)
        Me.CheckBoxHD.Name = "CheckBoxHD"
        Me.CheckBoxHD.Size = New System.Drawing.Size(56, 28)
        Me.CheckBoxHD.TabIndex = 110
        Me.CheckBoxHD.UseVisualStyleBackColor = True
        '
        'cmdScanner
        '
        Me.cmdScanner.BackgroundImage = CType(resources.GetObject("cmdScanner.BackgroundImage"), System.Drawing.Image)
        Me.cmdScanner.Location = New System.Drawing.Point(984, 10)
        Me.cmdScanner.Name = "cmdScanner"
        Me.cmdScanner.Size = New System.Drawing.Size(30, 28)
        Me.cmdScanner.TabIndex = 108
        Me.cmdScanner.UseVisualStyleBackColor = True
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "1352798868_calendar.ico")
        '
        'CmdRipristina
        '
        Me.CmdRipristina.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CmdRipristina.BackColor = System.Drawing.SystemColors.Control
        Me.CmdRipristina.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdRipristina.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdRipristina.Location = New System.Drawing.Point(306, 653)
        Me.CmdRipristina.Name = "CmdRipristina"
        Me.CmdRipristina.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdRipristina.Size = New System.Drawing.Size(92, 25)
        Me.CmdRipristina.TabIndex = 112
        Me.CmdRipristina.Text = "&Ripristina"
        Me.ToolTip1.SetToolTip(Me.CmdRipristina, "Ripristina dumento")
        Me.CmdRipristina.UseVisualStyleBackColor = False
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1062, 688)
        Me.Controls.Add(Me.CmdRipristina)
        Me.Controls.Add(Me.BtnSearch)
        Me.Controls.Add(Me.CheckBoxHD)
        Me.Controls.Add(Me.cmdElimina)
        Me.Controls.Add(Me.cbFiltri)
        Me.Controls.Add(Me.cmdScanner)
        Me.Controls.Add(Me.cmdDelFiles)
        Me.Controls.Add(Me.cmdSincronizzaDati)
        Me.Controls.Add(Me.ChkSaveTransfer)
        Me.Controls.Add(Me.CmdF3)
        Me.Controls.Add(Me.CmdF2)
        Me.Controls.Add(Me.CmdCarica)
        Me.Controls.Add(Me.SplitPrincipale)
        Me.Controls.Add(Me.cmdTrasmetti)
        Me.Controls.Add(Me.cmdSelFile)
        Me.Controls.Add(Me.prgBarImport)
        Me.Controls.Add(Me.cmdSelDesel)
        Me.Controls.Add(Me.cmdPulisci)
        Me.Controls.Add(Me.cmdSelPath)
        Me.Controls.Add(Me.txtPath)
        Me.Controls.Add(Me.lblSelDoc)
        Me.Controls.Add(Me.cmdEsci)
        Me.Controls.Add(Me.cmdExport)
        Me.Controls.Add(Me.CmdConfigura)
        Me.KeyPreview = True
        Me.Name = "Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TurboDoc Client Remoto"
        Me.SplitPrincipale.Panel1.ResumeLayout(False)
        Me.SplitPrincipale.Panel2.ResumeLayout(False)
        Me.SplitPrincipale.ResumeLayout(False)
        Me.SplitSecondario.Panel1.ResumeLayout(False)
        Me.SplitSecondario.Panel2.ResumeLayout(False)
        Me.SplitSecondario.ResumeLayout(False)
        CType(Me.GrdFiles, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BoxDocument.ResumeLayout(False)
        Me.BoxList.ResumeLayout(False)
        CType(Me.GrdList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuElimina.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
