<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmConfigurazione
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmConfigurazione))
        Me.BoxServerExtern = New System.Windows.Forms.GroupBox
        Me.CmdCheckService = New System.Windows.Forms.Button
        Me.txtURLService = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtUserService = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtPasswordService = New System.Windows.Forms.MaskedTextBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.lblPath1 = New System.Windows.Forms.Label
        Me.cmdOpenFld1 = New System.Windows.Forms.Button
        Me.txtPathDoc = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.CboSoc = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.CboUtenti = New System.Windows.Forms.ComboBox
        Me.CboDocumenti = New System.Windows.Forms.ComboBox
        Me.LblUtenti = New System.Windows.Forms.Label
        Me.LblCodice = New System.Windows.Forms.Label
        Me.cmdEsci = New System.Windows.Forms.Button
        Me.cmdConferma = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cbSC = New System.Windows.Forms.CheckBox
        Me.cbCM = New System.Windows.Forms.CheckBox
        Me.cbCC = New System.Windows.Forms.CheckBox
        Me.BoxServerExtern.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'BoxServerExtern
        '
        Me.BoxServerExtern.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BoxServerExtern.Controls.Add(Me.CmdCheckService)
        Me.BoxServerExtern.Controls.Add(Me.txtURLService)
        Me.BoxServerExtern.Controls.Add(Me.Label20)
        Me.BoxServerExtern.Controls.Add(Me.txtUserService)
        Me.BoxServerExtern.Controls.Add(Me.Label8)
        Me.BoxServerExtern.Controls.Add(Me.Label17)
        Me.BoxServerExtern.Controls.Add(Me.txtPasswordService)
        Me.BoxServerExtern.Location = New System.Drawing.Point(12, 11)
        Me.BoxServerExtern.Name = "BoxServerExtern"
        Me.BoxServerExtern.Size = New System.Drawing.Size(585, 144)
        Me.BoxServerExtern.TabIndex = 18
        Me.BoxServerExtern.TabStop = False
        Me.BoxServerExtern.Text = "Connessione al Server (Rete Esterna)"
        '
        'CmdCheckService
        '
        Me.CmdCheckService.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CmdCheckService.Location = New System.Drawing.Point(92, 110)
        Me.CmdCheckService.Name = "CmdCheckService"
        Me.CmdCheckService.Size = New System.Drawing.Size(262, 25)
        Me.CmdCheckService.TabIndex = 27
        Me.CmdCheckService.Text = "Verifica Connesione Servizio"
        Me.CmdCheckService.UseVisualStyleBackColor = True
        '
        'txtURLService
        '
        Me.txtURLService.Location = New System.Drawing.Point(92, 27)
        Me.txtURLService.Name = "txtURLService"
        Me.txtURLService.Size = New System.Drawing.Size(479, 20)
        Me.txtURLService.TabIndex = 21
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(16, 30)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(72, 13)
        Me.Label20.TabIndex = 22
        Me.Label20.Text = "URL Servizio:"
        '
        'txtUserService
        '
        Me.txtUserService.Location = New System.Drawing.Point(92, 54)
        Me.txtUserService.Name = "txtUserService"
        Me.txtUserService.Size = New System.Drawing.Size(262, 20)
        Me.txtUserService.TabIndex = 17
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(16, 83)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(56, 13)
        Me.Label8.TabIndex = 20
        Me.Label8.Text = "Password:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(16, 57)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(42, 13)
        Me.Label17.TabIndex = 19
        Me.Label17.Text = "Utente:"
        '
        'txtPasswordService
        '
        Me.txtPasswordService.Location = New System.Drawing.Point(92, 80)
        Me.txtPasswordService.Name = "txtPasswordService"
        Me.txtPasswordService.Size = New System.Drawing.Size(262, 20)
        Me.txtPasswordService.TabIndex = 18
        Me.txtPasswordService.UseSystemPasswordChar = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.lblPath1)
        Me.GroupBox3.Controls.Add(Me.cmdOpenFld1)
        Me.GroupBox3.Controls.Add(Me.txtPathDoc)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 165)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(585, 79)
        Me.GroupBox3.TabIndex = 28
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Percorso Files Locale "
        '
        'lblPath1
        '
        Me.lblPath1.AutoSize = True
        Me.lblPath1.Location = New System.Drawing.Point(13, 20)
        Me.lblPath1.Name = "lblPath1"
        Me.lblPath1.Size = New System.Drawing.Size(254, 13)
        Me.lblPath1.TabIndex = 21
        Me.lblPath1.Text = "Selezionare il percorso base per la ricerca files .PDF "
        '
        'cmdOpenFld1
        '
        Me.cmdOpenFld1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdOpenFld1.Location = New System.Drawing.Point(540, 38)
        Me.cmdOpenFld1.Name = "cmdOpenFld1"
        Me.cmdOpenFld1.Size = New System.Drawing.Size(27, 23)
        Me.cmdOpenFld1.TabIndex = 19
        Me.cmdOpenFld1.UseVisualStyleBackColor = True
        '
        'txtPathDoc
        '
        Me.txtPathDoc.Location = New System.Drawing.Point(16, 41)
        Me.txtPathDoc.Name = "txtPathDoc"
        Me.txtPathDoc.Size = New System.Drawing.Size(518, 20)
        Me.txtPathDoc.TabIndex = 20
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.CboSoc)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.CboUtenti)
        Me.GroupBox2.Controls.Add(Me.CboDocumenti)
        Me.GroupBox2.Controls.Add(Me.LblUtenti)
        Me.GroupBox2.Controls.Add(Me.LblCodice)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 252)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(585, 79)
        Me.GroupBox2.TabIndex = 29
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Documenti "
        '
        'CboSoc
        '
        Me.CboSoc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboSoc.FormattingEnabled = True
        Me.CboSoc.Items.AddRange(New Object() {"ADMIN"})
        Me.CboSoc.Location = New System.Drawing.Point(195, 36)
        Me.CboSoc.Name = "CboSoc"
        Me.CboSoc.Size = New System.Drawing.Size(166, 21)
        Me.CboSoc.Sorted = True
        Me.CboSoc.TabIndex = 26
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(192, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(79, 13)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "Codice Società"
        '
        'CboUtenti
        '
        Me.CboUtenti.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboUtenti.FormattingEnabled = True
        Me.CboUtenti.Items.AddRange(New Object() {"ADMIN"})
        Me.CboUtenti.Location = New System.Drawing.Point(378, 36)
        Me.CboUtenti.Name = "CboUtenti"
        Me.CboUtenti.Size = New System.Drawing.Size(166, 21)
        Me.CboUtenti.Sorted = True
        Me.CboUtenti.TabIndex = 24
        '
        'CboDocumenti
        '
        Me.CboDocumenti.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboDocumenti.FormattingEnabled = True
        Me.CboDocumenti.Items.AddRange(New Object() {"Fattura di Acquisto"})
        Me.CboDocumenti.Location = New System.Drawing.Point(16, 36)
        Me.CboDocumenti.Name = "CboDocumenti"
        Me.CboDocumenti.Size = New System.Drawing.Size(166, 21)
        Me.CboDocumenti.Sorted = True
        Me.CboDocumenti.TabIndex = 23
        '
        'LblUtenti
        '
        Me.LblUtenti.AutoSize = True
        Me.LblUtenti.Location = New System.Drawing.Point(375, 20)
        Me.LblUtenti.Name = "LblUtenti"
        Me.LblUtenti.Size = New System.Drawing.Size(75, 13)
        Me.LblUtenti.TabIndex = 22
        Me.LblUtenti.Text = "Codice Utente"
        '
        'LblCodice
        '
        Me.LblCodice.AutoSize = True
        Me.LblCodice.Location = New System.Drawing.Point(13, 20)
        Me.LblCodice.Name = "LblCodice"
        Me.LblCodice.Size = New System.Drawing.Size(98, 13)
        Me.LblCodice.TabIndex = 21
        Me.LblCodice.Text = "Codice Documento"
        '
        'cmdEsci
        '
        Me.cmdEsci.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEsci.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEsci.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEsci.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEsci.Location = New System.Drawing.Point(477, 431)
        Me.cmdEsci.Name = "cmdEsci"
        Me.cmdEsci.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEsci.Size = New System.Drawing.Size(120, 25)
        Me.cmdEsci.TabIndex = 89
        Me.cmdEsci.Text = "&Esci"
        Me.cmdEsci.UseVisualStyleBackColor = False
        '
        'cmdConferma
        '
        Me.cmdConferma.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdConferma.BackColor = System.Drawing.SystemColors.Control
        Me.cmdConferma.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdConferma.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdConferma.Location = New System.Drawing.Point(12, 431)
        Me.cmdConferma.Name = "cmdConferma"
        Me.cmdConferma.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdConferma.Size = New System.Drawing.Size(120, 25)
        Me.cmdConferma.TabIndex = 88
        Me.cmdConferma.Text = "&Conferma"
        Me.cmdConferma.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cbSC)
        Me.GroupBox1.Controls.Add(Me.cbCM)
        Me.GroupBox1.Controls.Add(Me.cbCC)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 337)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(585, 73)
        Me.GroupBox1.TabIndex = 90
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Dati Aggiuntitivi"
        '
        'cbSC
        '
        Me.cbSC.AutoSize = True
        Me.cbSC.Location = New System.Drawing.Point(304, 32)
        Me.cbSC.Name = "cbSC"
        Me.cbSC.Size = New System.Drawing.Size(117, 17)
        Me.cbSC.TabIndex = 2
        Me.cbSC.Text = "Attiva Scadenziario"
        Me.cbSC.UseVisualStyleBackColor = True
        '
        'cbCM
        '
        Me.cbCM.AutoSize = True
        Me.cbCM.Location = New System.Drawing.Point(175, 32)
        Me.cbCM.Name = "cbCM"
        Me.cbCM.Size = New System.Drawing.Size(107, 17)
        Me.cbCM.TabIndex = 1
        Me.cbCM.Text = "Attiva Commessa"
        Me.cbCM.UseVisualStyleBackColor = True
        '
        'cbCC
        '
        Me.cbCC.AutoSize = True
        Me.cbCC.Location = New System.Drawing.Point(30, 32)
        Me.cbCC.Name = "cbCC"
        Me.cbCC.Size = New System.Drawing.Size(128, 17)
        Me.cbCC.TabIndex = 0
        Me.cbCC.Text = "Attiva Centro di Costo"
        Me.cbCC.UseVisualStyleBackColor = True
        '
        'FrmConfigurazione
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(609, 462)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.BoxServerExtern)
        Me.Controls.Add(Me.cmdEsci)
        Me.Controls.Add(Me.cmdConferma)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmConfigurazione"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Menù di Configurazione"
        Me.BoxServerExtern.ResumeLayout(False)
        Me.BoxServerExtern.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BoxServerExtern As System.Windows.Forms.GroupBox
    Friend WithEvents CmdCheckService As System.Windows.Forms.Button
    Friend WithEvents txtURLService As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtUserService As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtPasswordService As System.Windows.Forms.MaskedTextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblPath1 As System.Windows.Forms.Label
    Friend WithEvents cmdOpenFld1 As System.Windows.Forms.Button
    Friend WithEvents txtPathDoc As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents LblCodice As System.Windows.Forms.Label
    Public WithEvents cmdEsci As System.Windows.Forms.Button
    Public WithEvents cmdConferma As System.Windows.Forms.Button
    Friend WithEvents CboUtenti As System.Windows.Forms.ComboBox
    Friend WithEvents CboDocumenti As System.Windows.Forms.ComboBox
    Friend WithEvents LblUtenti As System.Windows.Forms.Label
    Friend WithEvents CboSoc As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cbSC As System.Windows.Forms.CheckBox
    Friend WithEvents cbCM As System.Windows.Forms.CheckBox
    Friend WithEvents cbCC As System.Windows.Forms.CheckBox

End Class
