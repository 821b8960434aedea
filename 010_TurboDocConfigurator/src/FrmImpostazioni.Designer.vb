<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmImpostazioni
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmImpostazioni))
        Me.PnlHeader = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblError = New System.Windows.Forms.Label()
        Me.lstError = New System.Windows.Forms.ListBox()
        Me.lblOp = New System.Windows.Forms.Label()
        Me.cmdEsci = New System.Windows.Forms.Button()
        Me.cmdConferma = New System.Windows.Forms.Button()
        Me.cmdIndietro = New System.Windows.Forms.Button()
        Me.PnlFooter = New System.Windows.Forms.Panel()
        Me.lblOperazione = New System.Windows.Forms.Label()
        Me.PnlProgress = New System.Windows.Forms.Panel()
        Me.prgBar = New System.Windows.Forms.ProgressBar()
        Me.lblDescOperazione = New System.Windows.Forms.Label()
        Me.PnlBody = New System.Windows.Forms.Panel()
        Me.TabImp = New System.Windows.Forms.TabControl()
        Me.TabGestSito = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtTipo = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtPorta = New System.Windows.Forms.TextBox()
        Me.txtIndirizzoIP = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtPathSito = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdSelPathSito = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtNomeSito = New System.Windows.Forms.TextBox()
        Me.TabPath = New System.Windows.Forms.TabPage()
        Me.txtPathServizioBase = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmdOpenFld2 = New System.Windows.Forms.Button()
        Me.txtPathSitoBase = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblPath1 = New System.Windows.Forms.Label()
        Me.cmdOpenFld = New System.Windows.Forms.Button()
        Me.TlpMain = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.PnlHeader.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlFooter.SuspendLayout()
        Me.PnlProgress.SuspendLayout()
        Me.PnlBody.SuspendLayout()
        Me.TabImp.SuspendLayout()
        Me.TabGestSito.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPath.SuspendLayout()
        Me.TlpMain.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'PnlHeader
        '
        Me.PnlHeader.BackColor = System.Drawing.Color.White
        Me.PnlHeader.Controls.Add(Me.Label7)
        Me.PnlHeader.Controls.Add(Me.PictureBox1)
        Me.PnlHeader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlHeader.Location = New System.Drawing.Point(3, 3)
        Me.PnlHeader.Name = "PnlHeader"
        Me.PnlHeader.Size = New System.Drawing.Size(627, 69)
        Me.PnlHeader.TabIndex = 2
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(9, 18)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(240, 25)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "Impostazioni Generali"
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(555, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(69, 63)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 2
        Me.PictureBox1.TabStop = False
        '
        'lblError
        '
        Me.lblError.AutoSize = True
        Me.lblError.Location = New System.Drawing.Point(28, 99)
        Me.lblError.Name = "lblError"
        Me.lblError.Size = New System.Drawing.Size(92, 13)
        Me.lblError.TabIndex = 36
        Me.lblError.Text = "Descrizione Errori:"
        '
        'lstError
        '
        Me.lstError.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstError.FormattingEnabled = True
        Me.lstError.Location = New System.Drawing.Point(31, 115)
        Me.lstError.Name = "lstError"
        Me.lstError.Size = New System.Drawing.Size(177, 121)
        Me.lstError.TabIndex = 35
        '
        'lblOp
        '
        Me.lblOp.AutoSize = True
        Me.lblOp.Location = New System.Drawing.Point(26, 19)
        Me.lblOp.Name = "lblOp"
        Me.lblOp.Size = New System.Drawing.Size(64, 13)
        Me.lblOp.TabIndex = 32
        Me.lblOp.Text = "Operazione:"
        '
        'cmdEsci
        '
        Me.cmdEsci.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEsci.Location = New System.Drawing.Point(524, 8)
        Me.cmdEsci.Name = "cmdEsci"
        Me.cmdEsci.Size = New System.Drawing.Size(100, 25)
        Me.cmdEsci.TabIndex = 25
        Me.cmdEsci.Text = "Esci"
        Me.cmdEsci.UseVisualStyleBackColor = True
        '
        'cmdConferma
        '
        Me.cmdConferma.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdConferma.Location = New System.Drawing.Point(3, 8)
        Me.cmdConferma.Name = "cmdConferma"
        Me.cmdConferma.Size = New System.Drawing.Size(100, 25)
        Me.cmdConferma.TabIndex = 26
        Me.cmdConferma.Text = "Conferma"
        Me.cmdConferma.UseVisualStyleBackColor = True
        '
        'cmdIndietro
        '
        Me.cmdIndietro.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdIndietro.Location = New System.Drawing.Point(4, 8)
        Me.cmdIndietro.Name = "cmdIndietro"
        Me.cmdIndietro.Size = New System.Drawing.Size(100, 25)
        Me.cmdIndietro.TabIndex = 27
        Me.cmdIndietro.Text = "Indietro"
        Me.cmdIndietro.UseVisualStyleBackColor = True
        '
        'PnlFooter
        '
        Me.PnlFooter.Controls.Add(Me.cmdEsci)
        Me.PnlFooter.Controls.Add(Me.cmdConferma)
        Me.PnlFooter.Controls.Add(Me.cmdIndietro)
        Me.PnlFooter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlFooter.Location = New System.Drawing.Point(3, 394)
        Me.PnlFooter.Name = "PnlFooter"
        Me.PnlFooter.Size = New System.Drawing.Size(627, 39)
        Me.PnlFooter.TabIndex = 1
        '
        'lblOperazione
        '
        Me.lblOperazione.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblOperazione.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOperazione.Location = New System.Drawing.Point(93, 18)
        Me.lblOperazione.Name = "lblOperazione"
        Me.lblOperazione.Size = New System.Drawing.Size(114, 18)
        Me.lblOperazione.TabIndex = 33
        '
        'PnlProgress
        '
        Me.PnlProgress.Controls.Add(Me.lblError)
        Me.PnlProgress.Controls.Add(Me.lstError)
        Me.PnlProgress.Controls.Add(Me.lblOp)
        Me.PnlProgress.Controls.Add(Me.prgBar)
        Me.PnlProgress.Controls.Add(Me.lblOperazione)
        Me.PnlProgress.Controls.Add(Me.lblDescOperazione)
        Me.PnlProgress.Location = New System.Drawing.Point(341, 3)
        Me.PnlProgress.Name = "PnlProgress"
        Me.PnlProgress.Size = New System.Drawing.Size(234, 275)
        Me.PnlProgress.TabIndex = 10
        '
        'prgBar
        '
        Me.prgBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.prgBar.Location = New System.Drawing.Point(29, 66)
        Me.prgBar.Name = "prgBar"
        Me.prgBar.Size = New System.Drawing.Size(179, 13)
        Me.prgBar.TabIndex = 31
        '
        'lblDescOperazione
        '
        Me.lblDescOperazione.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDescOperazione.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDescOperazione.Location = New System.Drawing.Point(29, 41)
        Me.lblDescOperazione.Name = "lblDescOperazione"
        Me.lblDescOperazione.Size = New System.Drawing.Size(178, 18)
        Me.lblDescOperazione.TabIndex = 34
        '
        'PnlBody
        '
        Me.PnlBody.Controls.Add(Me.TabImp)
        Me.PnlBody.Controls.Add(Me.PnlProgress)
        Me.PnlBody.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlBody.Location = New System.Drawing.Point(3, 78)
        Me.PnlBody.Name = "PnlBody"
        Me.PnlBody.Size = New System.Drawing.Size(627, 310)
        Me.PnlBody.TabIndex = 0
        '
        'TabImp
        '
        Me.TabImp.Controls.Add(Me.TabGestSito)
        Me.TabImp.Controls.Add(Me.TabPath)
        Me.TabImp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabImp.Location = New System.Drawing.Point(0, 0)
        Me.TabImp.Name = "TabImp"
        Me.TabImp.SelectedIndex = 0
        Me.TabImp.Size = New System.Drawing.Size(627, 310)
        Me.TabImp.TabIndex = 9
        '
        'TabGestSito
        '
        Me.TabGestSito.Controls.Add(Me.GroupBox2)
        Me.TabGestSito.Controls.Add(Me.GroupBox1)
        Me.TabGestSito.Controls.Add(Me.Label16)
        Me.TabGestSito.Controls.Add(Me.txtNomeSito)
        Me.TabGestSito.Location = New System.Drawing.Point(4, 22)
        Me.TabGestSito.Name = "TabGestSito"
        Me.TabGestSito.Padding = New System.Windows.Forms.Padding(3)
        Me.TabGestSito.Size = New System.Drawing.Size(619, 284)
        Me.TabGestSito.TabIndex = 0
        Me.TabGestSito.Text = "Gestione Sito"
        Me.TabGestSito.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtTipo)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.txtPorta)
        Me.GroupBox2.Controls.Add(Me.txtIndirizzoIP)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 165)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(577, 90)
        Me.GroupBox2.TabIndex = 61
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Binding"
        '
        'txtTipo
        '
        Me.txtTipo.Location = New System.Drawing.Point(25, 46)
        Me.txtTipo.MaxLength = 4
        Me.txtTipo.Name = "txtTipo"
        Me.txtTipo.ReadOnly = True
        Me.txtTipo.Size = New System.Drawing.Size(62, 20)
        Me.txtTipo.TabIndex = 31
        Me.txtTipo.Text = "http"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(22, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 13)
        Me.Label1.TabIndex = 30
        Me.Label1.Text = "Tipo:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(256, 30)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(35, 13)
        Me.Label12.TabIndex = 29
        Me.Label12.Text = "Porta:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(106, 30)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(48, 13)
        Me.Label13.TabIndex = 28
        Me.Label13.Text = "Indirizzo:"
        '
        'txtPorta
        '
        Me.txtPorta.Location = New System.Drawing.Point(259, 46)
        Me.txtPorta.MaxLength = 5
        Me.txtPorta.Name = "txtPorta"
        Me.txtPorta.Size = New System.Drawing.Size(84, 20)
        Me.txtPorta.TabIndex = 27
        Me.txtPorta.Text = "80"
        '
        'txtIndirizzoIP
        '
        Me.txtIndirizzoIP.Location = New System.Drawing.Point(109, 46)
        Me.txtIndirizzoIP.MaxLength = 15
        Me.txtIndirizzoIP.Name = "txtIndirizzoIP"
        Me.txtIndirizzoIP.Size = New System.Drawing.Size(123, 20)
        Me.txtIndirizzoIP.TabIndex = 26
        Me.txtIndirizzoIP.Text = "000.000.000.000"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtPathSito)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.cmdSelPathSito)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 70)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(577, 82)
        Me.GroupBox1.TabIndex = 60
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Directory Sito"
        '
        'txtPathSito
        '
        Me.txtPathSito.Location = New System.Drawing.Point(25, 43)
        Me.txtPathSito.Name = "txtPathSito"
        Me.txtPathSito.Size = New System.Drawing.Size(450, 20)
        Me.txtPathSito.TabIndex = 24
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(14, 27)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(73, 13)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "Percorso Sito:"
        '
        'cmdSelPathSito
        '
        Me.cmdSelPathSito.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdSelPathSito.Location = New System.Drawing.Point(481, 41)
        Me.cmdSelPathSito.Name = "cmdSelPathSito"
        Me.cmdSelPathSito.Size = New System.Drawing.Size(74, 23)
        Me.cmdSelPathSito.TabIndex = 23
        Me.cmdSelPathSito.Text = "Sfoglia..."
        Me.cmdSelPathSito.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(16, 15)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(59, 13)
        Me.Label16.TabIndex = 58
        Me.Label16.Text = "Nome Sito:"
        '
        'txtNomeSito
        '
        Me.txtNomeSito.Location = New System.Drawing.Point(16, 31)
        Me.txtNomeSito.Name = "txtNomeSito"
        Me.txtNomeSito.Size = New System.Drawing.Size(206, 20)
        Me.txtNomeSito.TabIndex = 59
        Me.txtNomeSito.Text = "TurboDocWeb"
        '
        'TabPath
        '
        Me.TabPath.Controls.Add(Me.txtPathServizioBase)
        Me.TabPath.Controls.Add(Me.Label4)
        Me.TabPath.Controls.Add(Me.Label5)
        Me.TabPath.Controls.Add(Me.cmdOpenFld2)
        Me.TabPath.Controls.Add(Me.txtPathSitoBase)
        Me.TabPath.Controls.Add(Me.Label2)
        Me.TabPath.Controls.Add(Me.lblPath1)
        Me.TabPath.Controls.Add(Me.cmdOpenFld)
        Me.TabPath.Location = New System.Drawing.Point(4, 22)
        Me.TabPath.Name = "TabPath"
        Me.TabPath.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPath.Size = New System.Drawing.Size(619, 284)
        Me.TabPath.TabIndex = 1
        Me.TabPath.Text = "Percorsi"
        Me.TabPath.UseVisualStyleBackColor = True
        '
        'txtPathServizioBase
        '
        Me.txtPathServizioBase.Location = New System.Drawing.Point(26, 112)
        Me.txtPathServizioBase.Name = "txtPathServizioBase"
        Me.txtPathServizioBase.Size = New System.Drawing.Size(493, 20)
        Me.txtPathServizioBase.TabIndex = 24
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(24, 136)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(325, 12)
        Me.Label4.TabIndex = 26
        Me.Label4.Text = "(Nel percorso indicato verrà indicato il percorso del servizio base di riferiment" & _
            "o)"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(15, 96)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(116, 13)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "Percorso Servizio Base"
        '
        'cmdOpenFld2
        '
        Me.cmdOpenFld2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdOpenFld2.Location = New System.Drawing.Point(525, 110)
        Me.cmdOpenFld2.Name = "cmdOpenFld2"
        Me.cmdOpenFld2.Size = New System.Drawing.Size(74, 23)
        Me.cmdOpenFld2.TabIndex = 23
        Me.cmdOpenFld2.Text = "Sfoglia..."
        Me.cmdOpenFld2.UseVisualStyleBackColor = True
        '
        'txtPathSitoBase
        '
        Me.txtPathSitoBase.Location = New System.Drawing.Point(26, 32)
        Me.txtPathSitoBase.Name = "txtPathSitoBase"
        Me.txtPathSitoBase.Size = New System.Drawing.Size(493, 20)
        Me.txtPathSitoBase.TabIndex = 20
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(24, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(307, 12)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "(Nel percorso indicato verrà indicato il percorso del sito base di riferimento)"
        '
        'lblPath1
        '
        Me.lblPath1.AutoSize = True
        Me.lblPath1.Location = New System.Drawing.Point(15, 16)
        Me.lblPath1.Name = "lblPath1"
        Me.lblPath1.Size = New System.Drawing.Size(97, 13)
        Me.lblPath1.TabIndex = 21
        Me.lblPath1.Text = "Percorso Sito Base"
        '
        'cmdOpenFld
        '
        Me.cmdOpenFld.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdOpenFld.Location = New System.Drawing.Point(525, 30)
        Me.cmdOpenFld.Name = "cmdOpenFld"
        Me.cmdOpenFld.Size = New System.Drawing.Size(74, 23)
        Me.cmdOpenFld.TabIndex = 19
        Me.cmdOpenFld.Text = "Sfoglia..."
        Me.cmdOpenFld.UseVisualStyleBackColor = True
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
        Me.TlpMain.Size = New System.Drawing.Size(633, 436)
        Me.TlpMain.TabIndex = 35
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.TextBox1)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.TextBox2)
        Me.GroupBox3.Controls.Add(Me.TextBox3)
        Me.GroupBox3.Location = New System.Drawing.Point(16, 165)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(577, 90)
        Me.GroupBox3.TabIndex = 61
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Binding"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(25, 46)
        Me.TextBox1.MaxLength = 4
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(62, 20)
        Me.TextBox1.TabIndex = 31
        Me.TextBox1.Text = "http"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(22, 30)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(31, 13)
        Me.Label6.TabIndex = 30
        Me.Label6.Text = "Tipo:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(256, 30)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(35, 13)
        Me.Label8.TabIndex = 29
        Me.Label8.Text = "Porta:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(106, 30)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(48, 13)
        Me.Label9.TabIndex = 28
        Me.Label9.Text = "Indirizzo:"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(259, 46)
        Me.TextBox2.MaxLength = 4
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(84, 20)
        Me.TextBox2.TabIndex = 27
        Me.TextBox2.Text = "80"
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(109, 46)
        Me.TextBox3.MaxLength = 15
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(123, 20)
        Me.TextBox3.TabIndex = 26
        Me.TextBox3.Text = "000.000.000.000"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.TextBox4)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.Button2)
        Me.GroupBox4.Location = New System.Drawing.Point(16, 70)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(577, 82)
        Me.GroupBox4.TabIndex = 60
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Directory Sito"
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(25, 43)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(450, 20)
        Me.TextBox4.TabIndex = 24
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(14, 27)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(73, 13)
        Me.Label10.TabIndex = 25
        Me.Label10.Text = "Percorso Sito:"
        '
        'Button2
        '
        Me.Button2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button2.Location = New System.Drawing.Point(481, 41)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(74, 23)
        Me.Button2.TabIndex = 23
        Me.Button2.Text = "Sfoglia..."
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(16, 15)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(59, 13)
        Me.Label11.TabIndex = 58
        Me.Label11.Text = "Nome Sito:"
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(16, 31)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(206, 20)
        Me.TextBox5.TabIndex = 59
        Me.TextBox5.Text = "TurboDocWeb"
        '
        'FrmImpostazioni
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(633, 436)
        Me.Controls.Add(Me.TlpMain)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmImpostazioni"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Impostazioni Generali"
        Me.PnlHeader.ResumeLayout(False)
        Me.PnlHeader.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlFooter.ResumeLayout(False)
        Me.PnlProgress.ResumeLayout(False)
        Me.PnlProgress.PerformLayout()
        Me.PnlBody.ResumeLayout(False)
        Me.TabImp.ResumeLayout(False)
        Me.TabGestSito.ResumeLayout(False)
        Me.TabGestSito.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPath.ResumeLayout(False)
        Me.TabPath.PerformLayout()
        Me.TlpMain.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PnlHeader As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblError As System.Windows.Forms.Label
    Friend WithEvents lstError As System.Windows.Forms.ListBox
    Friend WithEvents lblOp As System.Windows.Forms.Label
    Friend WithEvents cmdEsci As System.Windows.Forms.Button
    Friend WithEvents cmdConferma As System.Windows.Forms.Button
    Friend WithEvents cmdIndietro As System.Windows.Forms.Button
    Friend WithEvents PnlFooter As System.Windows.Forms.Panel
    Friend WithEvents lblOperazione As System.Windows.Forms.Label
    Friend WithEvents PnlProgress As System.Windows.Forms.Panel
    Friend WithEvents prgBar As System.Windows.Forms.ProgressBar
    Friend WithEvents lblDescOperazione As System.Windows.Forms.Label
    Friend WithEvents PnlBody As System.Windows.Forms.Panel
    Friend WithEvents TlpMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TabImp As System.Windows.Forms.TabControl
    Friend WithEvents TabGestSito As System.Windows.Forms.TabPage
    Friend WithEvents TabPath As System.Windows.Forms.TabPage
    Friend WithEvents txtPathSitoBase As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblPath1 As System.Windows.Forms.Label
    Friend WithEvents cmdOpenFld As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtTipo As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtPorta As System.Windows.Forms.TextBox
    Friend WithEvents txtIndirizzoIP As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtPathSito As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdSelPathSito As System.Windows.Forms.Button
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtNomeSito As System.Windows.Forms.TextBox
    Friend WithEvents txtPathServizioBase As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmdOpenFld2 As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox

End Class
