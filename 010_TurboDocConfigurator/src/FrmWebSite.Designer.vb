<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmWebSite
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmWebSite))
        Me.TlpMain = New System.Windows.Forms.TableLayoutPanel
        Me.PnlBody = New System.Windows.Forms.Panel
        Me.TabCnt = New System.Windows.Forms.TabControl
        Me.TabPagSito = New System.Windows.Forms.TabPage
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.chkCopyFromServizioBase = New System.Windows.Forms.CheckBox
        Me.txtPathService = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.cmdSelPathServizio = New System.Windows.Forms.Button
        Me.chkCopyFromSitoBase = New System.Windows.Forms.CheckBox
        Me.txtPathSito = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.cmdSelPathSito = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblLinkSito = New System.Windows.Forms.LinkLabel
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.TxtAliasSito = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblLinkRootSite = New System.Windows.Forms.LinkLabel
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtTipo = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtPorta = New System.Windows.Forms.TextBox
        Me.txtIndirizzo = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtNomeSito = New System.Windows.Forms.TextBox
        Me.TabPagService = New System.Windows.Forms.TabPage
        Me.CmdInstallWebService = New System.Windows.Forms.Button
        Me.CmdTestService = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.txtServiceUser = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtServicePwd = New System.Windows.Forms.MaskedTextBox
        Me.TabPagArchivio = New System.Windows.Forms.TabPage
        Me.OptServerRemoto = New System.Windows.Forms.RadioButton
        Me.OptServerLocale = New System.Windows.Forms.RadioButton
        Me.CmdTestConnection = New System.Windows.Forms.Button
        Me.BoxServerRemoto = New System.Windows.Forms.GroupBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtPortaServer = New System.Windows.Forms.TextBox
        Me.txtIPServer = New System.Windows.Forms.TextBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.MaskedTextBox1 = New System.Windows.Forms.MaskedTextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.BoxServerLocale = New System.Windows.Forms.GroupBox
        Me.cmdAggSever = New System.Windows.Forms.Button
        Me.txtMasterUser = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtMasterPassword = New System.Windows.Forms.MaskedTextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.cboServer = New System.Windows.Forms.ComboBox
        Me.PnlFooter = New System.Windows.Forms.Panel
        Me.cmdAnnulla = New System.Windows.Forms.Button
        Me.cmdConferma = New System.Windows.Forms.Button
        Me.PnlHeader = New System.Windows.Forms.Panel
        Me.ImgFrm = New System.Windows.Forms.PictureBox
        Me.lblTitleFrm = New System.Windows.Forms.Label
        Me.TlpMain.SuspendLayout()
        Me.PnlBody.SuspendLayout()
        Me.TabCnt.SuspendLayout()
        Me.TabPagSito.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPagService.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabPagArchivio.SuspendLayout()
        Me.BoxServerRemoto.SuspendLayout()
        Me.BoxServerLocale.SuspendLayout()
        Me.PnlFooter.SuspendLayout()
        Me.PnlHeader.SuspendLayout()
        CType(Me.ImgFrm, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TlpMain
        '
        Me.TlpMain.ColumnCount = 1
        Me.TlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TlpMain.Controls.Add(Me.PnlBody, 0, 1)
        Me.TlpMain.Controls.Add(Me.PnlFooter, 0, 2)
        Me.TlpMain.Controls.Add(Me.PnlHeader, 0, 0)
        Me.TlpMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TlpMain.Location = New System.Drawing.Point(0, 0)
        Me.TlpMain.Name = "TlpMain"
        Me.TlpMain.RowCount = 3
        Me.TlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 75.0!))
        Me.TlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.TlpMain.Size = New System.Drawing.Size(622, 616)
        Me.TlpMain.TabIndex = 44
        '
        'PnlBody
        '
        Me.PnlBody.Controls.Add(Me.TabCnt)
        Me.PnlBody.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlBody.Location = New System.Drawing.Point(3, 78)
        Me.PnlBody.Name = "PnlBody"
        Me.PnlBody.Size = New System.Drawing.Size(616, 490)
        Me.PnlBody.TabIndex = 0
        '
        'TabCnt
        '
        Me.TabCnt.Controls.Add(Me.TabPagSito)
        Me.TabCnt.Controls.Add(Me.TabPagService)
        Me.TabCnt.Controls.Add(Me.TabPagArchivio)
        Me.TabCnt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabCnt.Location = New System.Drawing.Point(0, 0)
        Me.TabCnt.Name = "TabCnt"
        Me.TabCnt.SelectedIndex = 0
        Me.TabCnt.Size = New System.Drawing.Size(616, 490)
        Me.TabCnt.TabIndex = 74
        '
        'TabPagSito
        '
        Me.TabPagSito.Controls.Add(Me.GroupBox4)
        Me.TabPagSito.Controls.Add(Me.GroupBox2)
        Me.TabPagSito.Controls.Add(Me.GroupBox1)
        Me.TabPagSito.Location = New System.Drawing.Point(4, 22)
        Me.TabPagSito.Name = "TabPagSito"
        Me.TabPagSito.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPagSito.Size = New System.Drawing.Size(608, 464)
        Me.TabPagSito.TabIndex = 0
        Me.TabPagSito.Text = "Configurazione Sito Web"
        Me.TabPagSito.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.chkCopyFromServizioBase)
        Me.GroupBox4.Controls.Add(Me.txtPathService)
        Me.GroupBox4.Controls.Add(Me.Label14)
        Me.GroupBox4.Controls.Add(Me.cmdSelPathServizio)
        Me.GroupBox4.Controls.Add(Me.chkCopyFromSitoBase)
        Me.GroupBox4.Controls.Add(Me.txtPathSito)
        Me.GroupBox4.Controls.Add(Me.Label18)
        Me.GroupBox4.Controls.Add(Me.cmdSelPathSito)
        Me.GroupBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(22, 254)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(554, 159)
        Me.GroupBox4.TabIndex = 74
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Informazioni Configurazione"
        '
        'chkCopyFromServizioBase
        '
        Me.chkCopyFromServizioBase.AutoSize = True
        Me.chkCopyFromServizioBase.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCopyFromServizioBase.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCopyFromServizioBase.Location = New System.Drawing.Point(7, 92)
        Me.chkCopyFromServizioBase.Name = "chkCopyFromServizioBase"
        Me.chkCopyFromServizioBase.Size = New System.Drawing.Size(194, 17)
        Me.chkCopyFromServizioBase.TabIndex = 73
        Me.chkCopyFromServizioBase.Text = "Crea Servizio Web da servizio Base"
        Me.chkCopyFromServizioBase.UseVisualStyleBackColor = True
        '
        'txtPathService
        '
        Me.txtPathService.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPathService.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPathService.Location = New System.Drawing.Point(22, 129)
        Me.txtPathService.Name = "txtPathService"
        Me.txtPathService.Size = New System.Drawing.Size(445, 20)
        Me.txtPathService.TabIndex = 71
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(8, 112)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(92, 13)
        Me.Label14.TabIndex = 72
        Me.Label14.Text = "Percorso Servizio:"
        '
        'cmdSelPathServizio
        '
        Me.cmdSelPathServizio.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdSelPathServizio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSelPathServizio.Location = New System.Drawing.Point(473, 127)
        Me.cmdSelPathServizio.Name = "cmdSelPathServizio"
        Me.cmdSelPathServizio.Size = New System.Drawing.Size(74, 23)
        Me.cmdSelPathServizio.TabIndex = 70
        Me.cmdSelPathServizio.Text = "Sfoglia..."
        Me.cmdSelPathServizio.UseVisualStyleBackColor = True
        '
        'chkCopyFromSitoBase
        '
        Me.chkCopyFromSitoBase.AutoSize = True
        Me.chkCopyFromSitoBase.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCopyFromSitoBase.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCopyFromSitoBase.Location = New System.Drawing.Point(8, 25)
        Me.chkCopyFromSitoBase.Name = "chkCopyFromSitoBase"
        Me.chkCopyFromSitoBase.Size = New System.Drawing.Size(158, 17)
        Me.chkCopyFromSitoBase.TabIndex = 69
        Me.chkCopyFromSitoBase.Text = "Crea Sito Web da Sito Base"
        Me.chkCopyFromSitoBase.UseVisualStyleBackColor = True
        '
        'txtPathSito
        '
        Me.txtPathSito.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPathSito.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPathSito.Location = New System.Drawing.Point(23, 62)
        Me.txtPathSito.Name = "txtPathSito"
        Me.txtPathSito.Size = New System.Drawing.Size(445, 20)
        Me.txtPathSito.TabIndex = 65
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(9, 45)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(73, 13)
        Me.Label18.TabIndex = 66
        Me.Label18.Text = "Percorso Sito:"
        '
        'cmdSelPathSito
        '
        Me.cmdSelPathSito.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdSelPathSito.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSelPathSito.Location = New System.Drawing.Point(474, 60)
        Me.cmdSelPathSito.Name = "cmdSelPathSito"
        Me.cmdSelPathSito.Size = New System.Drawing.Size(74, 23)
        Me.cmdSelPathSito.TabIndex = 64
        Me.cmdSelPathSito.Text = "Sfoglia..."
        Me.cmdSelPathSito.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblLinkSito)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.Label25)
        Me.GroupBox2.Controls.Add(Me.TxtAliasSito)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(22, 170)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(554, 78)
        Me.GroupBox2.TabIndex = 73
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Nuovo Sito Web"
        '
        'lblLinkSito
        '
        Me.lblLinkSito.AutoSize = True
        Me.lblLinkSito.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLinkSito.Location = New System.Drawing.Point(253, 43)
        Me.lblLinkSito.Name = "lblLinkSito"
        Me.lblLinkSito.Size = New System.Drawing.Size(59, 13)
        Me.lblLinkSito.TabIndex = 68
        Me.lblLinkSito.TabStop = True
        Me.lblLinkSito.Text = "Sito WEB2"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(243, 25)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(56, 13)
        Me.Label15.TabIndex = 67
        Me.Label15.Text = "Sito WEB:"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(9, 25)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(32, 13)
        Me.Label25.TabIndex = 63
        Me.Label25.Text = "Alias:"
        '
        'TxtAliasSito
        '
        Me.TxtAliasSito.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TxtAliasSito.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAliasSito.Location = New System.Drawing.Point(23, 43)
        Me.TxtAliasSito.Name = "TxtAliasSito"
        Me.TxtAliasSito.Size = New System.Drawing.Size(205, 20)
        Me.TxtAliasSito.TabIndex = 62
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblLinkRootSite)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.txtTipo)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.txtPorta)
        Me.GroupBox1.Controls.Add(Me.txtIndirizzo)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtNomeSito)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(22, 17)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(554, 147)
        Me.GroupBox1.TabIndex = 72
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Impostazione Sito Web"
        '
        'lblLinkRootSite
        '
        Me.lblLinkRootSite.AutoSize = True
        Me.lblLinkRootSite.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLinkRootSite.Location = New System.Drawing.Point(73, 121)
        Me.lblLinkRootSite.Name = "lblLinkRootSite"
        Me.lblLinkRootSite.Size = New System.Drawing.Size(59, 13)
        Me.lblLinkRootSite.TabIndex = 81
        Me.lblLinkRootSite.TabStop = True
        Me.lblLinkRootSite.Text = "Sito WEB1"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(8, 121)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(56, 13)
        Me.Label11.TabIndex = 80
        Me.Label11.Text = "Sito WEB:"
        '
        'txtTipo
        '
        Me.txtTipo.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTipo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTipo.Location = New System.Drawing.Point(20, 82)
        Me.txtTipo.MaxLength = 4
        Me.txtTipo.Name = "txtTipo"
        Me.txtTipo.ReadOnly = True
        Me.txtTipo.Size = New System.Drawing.Size(62, 20)
        Me.txtTipo.TabIndex = 79
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(9, 66)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(31, 13)
        Me.Label8.TabIndex = 78
        Me.Label8.Text = "Tipo:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(243, 66)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(35, 13)
        Me.Label9.TabIndex = 77
        Me.Label9.Text = "Porta:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(93, 66)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(48, 13)
        Me.Label10.TabIndex = 76
        Me.Label10.Text = "Indirizzo:"
        '
        'txtPorta
        '
        Me.txtPorta.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtPorta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPorta.Location = New System.Drawing.Point(256, 82)
        Me.txtPorta.MaxLength = 4
        Me.txtPorta.Name = "txtPorta"
        Me.txtPorta.ReadOnly = True
        Me.txtPorta.Size = New System.Drawing.Size(84, 20)
        Me.txtPorta.TabIndex = 75
        '
        'txtIndirizzo
        '
        Me.txtIndirizzo.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtIndirizzo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIndirizzo.Location = New System.Drawing.Point(105, 82)
        Me.txtIndirizzo.MaxLength = 15
        Me.txtIndirizzo.Name = "txtIndirizzo"
        Me.txtIndirizzo.ReadOnly = True
        Me.txtIndirizzo.Size = New System.Drawing.Size(123, 20)
        Me.txtIndirizzo.TabIndex = 74
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(9, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(59, 13)
        Me.Label5.TabIndex = 72
        Me.Label5.Text = "Nome Sito:"
        '
        'txtNomeSito
        '
        Me.txtNomeSito.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNomeSito.Location = New System.Drawing.Point(20, 32)
        Me.txtNomeSito.Name = "txtNomeSito"
        Me.txtNomeSito.ReadOnly = True
        Me.txtNomeSito.Size = New System.Drawing.Size(169, 20)
        Me.txtNomeSito.TabIndex = 73
        '
        'TabPagService
        '
        Me.TabPagService.Controls.Add(Me.CmdInstallWebService)
        Me.TabPagService.Controls.Add(Me.CmdTestService)
        Me.TabPagService.Controls.Add(Me.GroupBox3)
        Me.TabPagService.Location = New System.Drawing.Point(4, 22)
        Me.TabPagService.Name = "TabPagService"
        Me.TabPagService.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPagService.Size = New System.Drawing.Size(608, 464)
        Me.TabPagService.TabIndex = 2
        Me.TabPagService.Text = "Web Service"
        Me.TabPagService.UseVisualStyleBackColor = True
        '
        'CmdInstallWebService
        '
        Me.CmdInstallWebService.Location = New System.Drawing.Point(22, 141)
        Me.CmdInstallWebService.Name = "CmdInstallWebService"
        Me.CmdInstallWebService.Size = New System.Drawing.Size(164, 31)
        Me.CmdInstallWebService.TabIndex = 80
        Me.CmdInstallWebService.Text = "Installa Web Servizio"
        Me.CmdInstallWebService.UseVisualStyleBackColor = True
        Me.CmdInstallWebService.Visible = False
        '
        'CmdTestService
        '
        Me.CmdTestService.Location = New System.Drawing.Point(222, 141)
        Me.CmdTestService.Name = "CmdTestService"
        Me.CmdTestService.Size = New System.Drawing.Size(164, 31)
        Me.CmdTestService.TabIndex = 79
        Me.CmdTestService.Text = "Test Connesione Servizio"
        Me.CmdTestService.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtServiceUser)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.Controls.Add(Me.txtServicePwd)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(22, 17)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(541, 118)
        Me.GroupBox3.TabIndex = 78
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Impostazioni Web Service"
        '
        'txtServiceUser
        '
        Me.txtServiceUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtServiceUser.Location = New System.Drawing.Point(92, 26)
        Me.txtServiceUser.Name = "txtServiceUser"
        Me.txtServiceUser.Size = New System.Drawing.Size(262, 20)
        Me.txtServiceUser.TabIndex = 3
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(16, 55)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(56, 13)
        Me.Label16.TabIndex = 16
        Me.Label16.Text = "Password:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(16, 29)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(73, 13)
        Me.Label17.TabIndex = 15
        Me.Label17.Text = "Nome Utente:"
        '
        'txtServicePwd
        '
        Me.txtServicePwd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtServicePwd.Location = New System.Drawing.Point(92, 52)
        Me.txtServicePwd.Name = "txtServicePwd"
        Me.txtServicePwd.Size = New System.Drawing.Size(262, 20)
        Me.txtServicePwd.TabIndex = 4
        '
        'TabPagArchivio
        '
        Me.TabPagArchivio.Controls.Add(Me.OptServerRemoto)
        Me.TabPagArchivio.Controls.Add(Me.OptServerLocale)
        Me.TabPagArchivio.Controls.Add(Me.CmdTestConnection)
        Me.TabPagArchivio.Controls.Add(Me.BoxServerRemoto)
        Me.TabPagArchivio.Controls.Add(Me.BoxServerLocale)
        Me.TabPagArchivio.Location = New System.Drawing.Point(4, 22)
        Me.TabPagArchivio.Name = "TabPagArchivio"
        Me.TabPagArchivio.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPagArchivio.Size = New System.Drawing.Size(608, 464)
        Me.TabPagArchivio.TabIndex = 1
        Me.TabPagArchivio.Text = "Configurazione Archivio"
        Me.TabPagArchivio.UseVisualStyleBackColor = True
        '
        'OptServerRemoto
        '
        Me.OptServerRemoto.AutoSize = True
        Me.OptServerRemoto.Location = New System.Drawing.Point(38, 207)
        Me.OptServerRemoto.Name = "OptServerRemoto"
        Me.OptServerRemoto.Size = New System.Drawing.Size(14, 13)
        Me.OptServerRemoto.TabIndex = 75
        Me.OptServerRemoto.UseVisualStyleBackColor = True
        Me.OptServerRemoto.Visible = False
        '
        'OptServerLocale
        '
        Me.OptServerLocale.AutoSize = True
        Me.OptServerLocale.Checked = True
        Me.OptServerLocale.Location = New System.Drawing.Point(34, 16)
        Me.OptServerLocale.Name = "OptServerLocale"
        Me.OptServerLocale.Size = New System.Drawing.Size(14, 13)
        Me.OptServerLocale.TabIndex = 76
        Me.OptServerLocale.TabStop = True
        Me.OptServerLocale.UseVisualStyleBackColor = True
        '
        'CmdTestConnection
        '
        Me.CmdTestConnection.Location = New System.Drawing.Point(222, 141)
        Me.CmdTestConnection.Name = "CmdTestConnection"
        Me.CmdTestConnection.Size = New System.Drawing.Size(164, 31)
        Me.CmdTestConnection.TabIndex = 68
        Me.CmdTestConnection.Text = "Test Connesione"
        Me.CmdTestConnection.UseVisualStyleBackColor = True
        '
        'BoxServerRemoto
        '
        Me.BoxServerRemoto.Controls.Add(Me.Label12)
        Me.BoxServerRemoto.Controls.Add(Me.Label13)
        Me.BoxServerRemoto.Controls.Add(Me.txtPortaServer)
        Me.BoxServerRemoto.Controls.Add(Me.txtIPServer)
        Me.BoxServerRemoto.Controls.Add(Me.TextBox1)
        Me.BoxServerRemoto.Controls.Add(Me.TextBox2)
        Me.BoxServerRemoto.Controls.Add(Me.Label2)
        Me.BoxServerRemoto.Controls.Add(Me.Label3)
        Me.BoxServerRemoto.Controls.Add(Me.MaskedTextBox1)
        Me.BoxServerRemoto.Controls.Add(Me.Label4)
        Me.BoxServerRemoto.Location = New System.Drawing.Point(30, 209)
        Me.BoxServerRemoto.Name = "BoxServerRemoto"
        Me.BoxServerRemoto.Size = New System.Drawing.Size(542, 193)
        Me.BoxServerRemoto.TabIndex = 74
        Me.BoxServerRemoto.TabStop = False
        Me.BoxServerRemoto.Text = "     Connessione al Server Remoto"
        Me.BoxServerRemoto.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(16, 53)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(35, 13)
        Me.Label12.TabIndex = 25
        Me.Label12.Text = "Porta:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(16, 26)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(48, 13)
        Me.Label13.TabIndex = 24
        Me.Label13.Text = "Indirizzo:"
        '
        'txtPortaServer
        '
        Me.txtPortaServer.Location = New System.Drawing.Point(92, 53)
        Me.txtPortaServer.MaxLength = 4
        Me.txtPortaServer.Name = "txtPortaServer"
        Me.txtPortaServer.Size = New System.Drawing.Size(84, 20)
        Me.txtPortaServer.TabIndex = 23
        Me.txtPortaServer.Text = "8080"
        '
        'txtIPServer
        '
        Me.txtIPServer.Location = New System.Drawing.Point(92, 24)
        Me.txtIPServer.MaxLength = 15
        Me.txtIPServer.Name = "txtIPServer"
        Me.txtIPServer.Size = New System.Drawing.Size(133, 20)
        Me.txtIPServer.TabIndex = 22
        Me.txtIPServer.Text = "000.000.000.000"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(92, 98)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(262, 20)
        Me.TextBox1.TabIndex = 17
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(92, 129)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(262, 20)
        Me.TextBox2.TabIndex = 3
        Me.TextBox2.Text = "sa"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 158)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 13)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Password:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 132)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(73, 13)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Nome Utente:"
        '
        'MaskedTextBox1
        '
        Me.MaskedTextBox1.Location = New System.Drawing.Point(92, 155)
        Me.MaskedTextBox1.Name = "MaskedTextBox1"
        Me.MaskedTextBox1.Size = New System.Drawing.Size(262, 20)
        Me.MaskedTextBox1.TabIndex = 4
        Me.MaskedTextBox1.UseSystemPasswordChar = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(16, 105)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Nome Server:"
        '
        'BoxServerLocale
        '
        Me.BoxServerLocale.Controls.Add(Me.cmdAggSever)
        Me.BoxServerLocale.Controls.Add(Me.txtMasterUser)
        Me.BoxServerLocale.Controls.Add(Me.Label1)
        Me.BoxServerLocale.Controls.Add(Me.Label6)
        Me.BoxServerLocale.Controls.Add(Me.txtMasterPassword)
        Me.BoxServerLocale.Controls.Add(Me.Label7)
        Me.BoxServerLocale.Controls.Add(Me.cboServer)
        Me.BoxServerLocale.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoxServerLocale.Location = New System.Drawing.Point(22, 17)
        Me.BoxServerLocale.Name = "BoxServerLocale"
        Me.BoxServerLocale.Size = New System.Drawing.Size(541, 118)
        Me.BoxServerLocale.TabIndex = 77
        Me.BoxServerLocale.TabStop = False
        Me.BoxServerLocale.Text = "     Connessione al Server Locale"
        '
        'cmdAggSever
        '
        Me.cmdAggSever.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdAggSever.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAggSever.Location = New System.Drawing.Point(359, 21)
        Me.cmdAggSever.Name = "cmdAggSever"
        Me.cmdAggSever.Size = New System.Drawing.Size(27, 23)
        Me.cmdAggSever.TabIndex = 17
        Me.cmdAggSever.UseVisualStyleBackColor = True
        '
        'txtMasterUser
        '
        Me.txtMasterUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMasterUser.Location = New System.Drawing.Point(92, 50)
        Me.txtMasterUser.Name = "txtMasterUser"
        Me.txtMasterUser.Size = New System.Drawing.Size(262, 20)
        Me.txtMasterUser.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 79)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 13)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Password:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(16, 53)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(73, 13)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "Nome Utente:"
        '
        'txtMasterPassword
        '
        Me.txtMasterPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMasterPassword.Location = New System.Drawing.Point(92, 76)
        Me.txtMasterPassword.Name = "txtMasterPassword"
        Me.txtMasterPassword.Size = New System.Drawing.Size(262, 20)
        Me.txtMasterPassword.TabIndex = 4
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(16, 26)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 13)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "Nome Server:"
        '
        'cboServer
        '
        Me.cboServer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboServer.FormattingEnabled = True
        Me.cboServer.Location = New System.Drawing.Point(92, 23)
        Me.cboServer.Name = "cboServer"
        Me.cboServer.Size = New System.Drawing.Size(261, 21)
        Me.cboServer.TabIndex = 1
        '
        'PnlFooter
        '
        Me.PnlFooter.Controls.Add(Me.cmdAnnulla)
        Me.PnlFooter.Controls.Add(Me.cmdConferma)
        Me.PnlFooter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlFooter.Location = New System.Drawing.Point(3, 574)
        Me.PnlFooter.Name = "PnlFooter"
        Me.PnlFooter.Size = New System.Drawing.Size(616, 39)
        Me.PnlFooter.TabIndex = 1
        '
        'cmdAnnulla
        '
        Me.cmdAnnulla.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAnnulla.Location = New System.Drawing.Point(513, 8)
        Me.cmdAnnulla.Name = "cmdAnnulla"
        Me.cmdAnnulla.Size = New System.Drawing.Size(100, 25)
        Me.cmdAnnulla.TabIndex = 25
        Me.cmdAnnulla.Text = "Annulla"
        Me.cmdAnnulla.UseVisualStyleBackColor = True
        '
        'cmdConferma
        '
        Me.cmdConferma.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdConferma.Location = New System.Drawing.Point(3, 8)
        Me.cmdConferma.Name = "cmdConferma"
        Me.cmdConferma.Size = New System.Drawing.Size(155, 25)
        Me.cmdConferma.TabIndex = 26
        Me.cmdConferma.Text = "Avvia Creazione Sito"
        Me.cmdConferma.UseVisualStyleBackColor = True
        '
        'PnlHeader
        '
        Me.PnlHeader.BackColor = System.Drawing.Color.White
        Me.PnlHeader.Controls.Add(Me.ImgFrm)
        Me.PnlHeader.Controls.Add(Me.lblTitleFrm)
        Me.PnlHeader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlHeader.Location = New System.Drawing.Point(3, 3)
        Me.PnlHeader.Name = "PnlHeader"
        Me.PnlHeader.Size = New System.Drawing.Size(616, 69)
        Me.PnlHeader.TabIndex = 2
        '
        'ImgFrm
        '
        Me.ImgFrm.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ImgFrm.Image = CType(resources.GetObject("ImgFrm.Image"), System.Drawing.Image)
        Me.ImgFrm.Location = New System.Drawing.Point(544, 3)
        Me.ImgFrm.Name = "ImgFrm"
        Me.ImgFrm.Size = New System.Drawing.Size(69, 63)
        Me.ImgFrm.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.ImgFrm.TabIndex = 7
        Me.ImgFrm.TabStop = False
        '
        'lblTitleFrm
        '
        Me.lblTitleFrm.AutoSize = True
        Me.lblTitleFrm.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitleFrm.Location = New System.Drawing.Point(9, 23)
        Me.lblTitleFrm.Name = "lblTitleFrm"
        Me.lblTitleFrm.Size = New System.Drawing.Size(181, 25)
        Me.lblTitleFrm.TabIndex = 6
        Me.lblTitleFrm.Text = "Nuovo Sito Web"
        '
        'FrmWebSite
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(622, 616)
        Me.Controls.Add(Me.TlpMain)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmWebSite"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Nuovo Sito Web"
        Me.TlpMain.ResumeLayout(False)
        Me.PnlBody.ResumeLayout(False)
        Me.TabCnt.ResumeLayout(False)
        Me.TabPagSito.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPagService.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabPagArchivio.ResumeLayout(False)
        Me.TabPagArchivio.PerformLayout()
        Me.BoxServerRemoto.ResumeLayout(False)
        Me.BoxServerRemoto.PerformLayout()
        Me.BoxServerLocale.ResumeLayout(False)
        Me.BoxServerLocale.PerformLayout()
        Me.PnlFooter.ResumeLayout(False)
        Me.PnlHeader.ResumeLayout(False)
        Me.PnlHeader.PerformLayout()
        CType(Me.ImgFrm, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TlpMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PnlBody As System.Windows.Forms.Panel
    Friend WithEvents PnlFooter As System.Windows.Forms.Panel
    Friend WithEvents cmdAnnulla As System.Windows.Forms.Button
    Friend WithEvents cmdConferma As System.Windows.Forms.Button
    Friend WithEvents PnlHeader As System.Windows.Forms.Panel
    Friend WithEvents ImgFrm As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitleFrm As System.Windows.Forms.Label
    Friend WithEvents CmdTestConnection As System.Windows.Forms.Button
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents TxtAliasSito As System.Windows.Forms.TextBox
    Friend WithEvents TabCnt As System.Windows.Forms.TabControl
    Friend WithEvents TabPagSito As System.Windows.Forms.TabPage
    Friend WithEvents TabPagArchivio As System.Windows.Forms.TabPage
    Friend WithEvents BoxServerRemoto As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents MaskedTextBox1 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents OptServerLocale As System.Windows.Forms.RadioButton
    Friend WithEvents OptServerRemoto As System.Windows.Forms.RadioButton
    Friend WithEvents BoxServerLocale As System.Windows.Forms.GroupBox
    Friend WithEvents txtMasterUser As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtMasterPassword As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cboServer As System.Windows.Forms.ComboBox
    Friend WithEvents cmdAggSever As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtPortaServer As System.Windows.Forms.TextBox
    Friend WithEvents txtIPServer As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblLinkRootSite As System.Windows.Forms.LinkLabel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtTipo As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtPorta As System.Windows.Forms.TextBox
    Friend WithEvents txtIndirizzo As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtNomeSito As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblLinkSito As System.Windows.Forms.LinkLabel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents TabPagService As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtServiceUser As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtServicePwd As System.Windows.Forms.MaskedTextBox
    Friend WithEvents CmdTestService As System.Windows.Forms.Button
    Friend WithEvents CmdInstallWebService As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents chkCopyFromSitoBase As System.Windows.Forms.CheckBox
    Friend WithEvents txtPathSito As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cmdSelPathSito As System.Windows.Forms.Button
    Friend WithEvents chkCopyFromServizioBase As System.Windows.Forms.CheckBox
    Friend WithEvents txtPathService As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cmdSelPathServizio As System.Windows.Forms.Button
End Class
