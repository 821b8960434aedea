<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCampiAggiuntivi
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
        Me.components = New System.ComponentModel.Container()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CmdCalcolo = New System.Windows.Forms.Button()
        Me.lbl = New System.Windows.Forms.Label()
        Me.PnlTotDoc = New System.Windows.Forms.TextBox()
        Me.GrdScad = New System.Windows.Forms.DataGridView()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.NumPeriodRate = New System.Windows.Forms.NumericUpDown()
        Me.ChkFineMese = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtDataPrimaScad = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.NumScads = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmdGenera = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbTipoScad = New System.Windows.Forms.ComboBox()
        Me.cmdConferma = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtCC = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtCM = New System.Windows.Forms.TextBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.cmdListCM = New System.Windows.Forms.Button()
        Me.CmdListCC = New System.Windows.Forms.Button()
        Me.PnlCom = New System.Windows.Forms.TextBox()
        Me.PnlCdC = New System.Windows.Forms.TextBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.lblRiferimenti = New System.Windows.Forms.Label()
        Me.lblDataDoc = New System.Windows.Forms.Label()
        Me.lblNumDoc = New System.Windows.Forms.Label()
        Me.lblTipoDoc = New System.Windows.Forms.Label()
        Me.TimerLoad = New System.Windows.Forms.Timer(Me.components)
        Me.CntScad = New System.Windows.Forms.SplitContainer()
        Me.PnlCmd = New System.Windows.Forms.Panel()
        Me.GroupBox1.SuspendLayout()
        CType(Me.GrdScad, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.NumPeriodRate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumScads, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.CntScad.Panel1.SuspendLayout()
        Me.CntScad.Panel2.SuspendLayout()
        Me.CntScad.SuspendLayout()
        Me.PnlCmd.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CmdCalcolo)
        Me.GroupBox1.Controls.Add(Me.lbl)
        Me.GroupBox1.Controls.Add(Me.PnlTotDoc)
        Me.GroupBox1.Controls.Add(Me.GrdScad)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(591, 211)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Gestione Scadenziario"
        '
        'CmdCalcolo
        '
        Me.CmdCalcolo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmdCalcolo.Location = New System.Drawing.Point(454, 182)
        Me.CmdCalcolo.Name = "CmdCalcolo"
        Me.CmdCalcolo.Size = New System.Drawing.Size(128, 23)
        Me.CmdCalcolo.TabIndex = 4
        Me.CmdCalcolo.TabStop = False
        Me.CmdCalcolo.Text = "Calcolo Automatico"
        Me.CmdCalcolo.UseVisualStyleBackColor = True
        '
        'lbl
        '
        Me.lbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl.AutoSize = True
        Me.lbl.Location = New System.Drawing.Point(312, 16)
        Me.lbl.Name = "lbl"
        Me.lbl.Size = New System.Drawing.Size(95, 13)
        Me.lbl.TabIndex = 2
        Me.lbl.Text = "Totale Documento"
        '
        'PnlTotDoc
        '
        Me.PnlTotDoc.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PnlTotDoc.BackColor = System.Drawing.SystemColors.Info
        Me.PnlTotDoc.Location = New System.Drawing.Point(413, 14)
        Me.PnlTotDoc.Name = "PnlTotDoc"
        Me.PnlTotDoc.Size = New System.Drawing.Size(169, 20)
        Me.PnlTotDoc.TabIndex = 5
        '
        'GrdScad
        '
        Me.GrdScad.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrdScad.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.GrdScad.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GrdScad.Location = New System.Drawing.Point(15, 40)
        Me.GrdScad.Name = "GrdScad"
        Me.GrdScad.Size = New System.Drawing.Size(567, 139)
        Me.GrdScad.TabIndex = 12
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.NumPeriodRate)
        Me.GroupBox2.Controls.Add(Me.ChkFineMese)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtDataPrimaScad)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.NumScads)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.cmdGenera)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.cbTipoScad)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(206, 211)
        Me.GroupBox2.TabIndex = 7
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Scadenze"
        '
        'NumPeriodRate
        '
        Me.NumPeriodRate.Location = New System.Drawing.Point(12, 117)
        Me.NumPeriodRate.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.NumPeriodRate.Name = "NumPeriodRate"
        Me.NumPeriodRate.Size = New System.Drawing.Size(103, 20)
        Me.NumPeriodRate.TabIndex = 11
        Me.NumPeriodRate.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'ChkFineMese
        '
        Me.ChkFineMese.AutoSize = True
        Me.ChkFineMese.Checked = True
        Me.ChkFineMese.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkFineMese.Location = New System.Drawing.Point(124, 118)
        Me.ChkFineMese.Name = "ChkFineMese"
        Me.ChkFineMese.Size = New System.Drawing.Size(74, 17)
        Me.ChkFineMese.TabIndex = 12
        Me.ChkFineMese.Text = "Fine mese"
        Me.ChkFineMese.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 101)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(77, 13)
        Me.Label2.TabIndex = 105
        Me.Label2.Text = "Periodicità rate"
        '
        'txtDataPrimaScad
        '
        Me.txtDataPrimaScad.Location = New System.Drawing.Point(12, 78)
        Me.txtDataPrimaScad.Name = "txtDataPrimaScad"
        Me.txtDataPrimaScad.Size = New System.Drawing.Size(103, 20)
        Me.txtDataPrimaScad.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(9, 61)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(107, 13)
        Me.Label6.TabIndex = 103
        Me.Label6.Text = "Data prima scadenza"
        '
        'NumScads
        '
        Me.NumScads.Location = New System.Drawing.Point(125, 79)
        Me.NumScads.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NumScads.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumScads.Name = "NumScads"
        Me.NumScads.Size = New System.Drawing.Size(69, 20)
        Me.NumScads.TabIndex = 10
        Me.NumScads.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(122, 61)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 13)
        Me.Label5.TabIndex = 100
        Me.Label5.Text = "Numero Scad"
        '
        'cmdGenera
        '
        Me.cmdGenera.Location = New System.Drawing.Point(12, 150)
        Me.cmdGenera.Name = "cmdGenera"
        Me.cmdGenera.Size = New System.Drawing.Size(182, 23)
        Me.cmdGenera.TabIndex = 13
        Me.cmdGenera.Text = "Genera"
        Me.cmdGenera.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 13)
        Me.Label1.TabIndex = 99
        Me.Label1.Text = "Tipo Scad"
        '
        'cbTipoScad
        '
        Me.cbTipoScad.FormattingEnabled = True
        Me.cbTipoScad.Items.AddRange(New Object() {"RB", "RD", "BO"})
        Me.cbTipoScad.Location = New System.Drawing.Point(12, 37)
        Me.cbTipoScad.Name = "cbTipoScad"
        Me.cbTipoScad.Size = New System.Drawing.Size(103, 21)
        Me.cbTipoScad.TabIndex = 8
        '
        'cmdConferma
        '
        Me.cmdConferma.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdConferma.Location = New System.Drawing.Point(3, 2)
        Me.cmdConferma.Name = "cmdConferma"
        Me.cmdConferma.Size = New System.Drawing.Size(137, 26)
        Me.cmdConferma.TabIndex = 15
        Me.cmdConferma.Text = "Conferma"
        Me.cmdConferma.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(19, 33)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(79, 13)
        Me.Label3.TabIndex = 102
        Me.Label3.Text = "Centro di Costo"
        '
        'txtCC
        '
        Me.txtCC.Location = New System.Drawing.Point(22, 49)
        Me.txtCC.Name = "txtCC"
        Me.txtCC.Size = New System.Drawing.Size(75, 20)
        Me.txtCC.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(19, 72)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(58, 13)
        Me.Label4.TabIndex = 104
        Me.Label4.Text = "Commessa"
        '
        'txtCM
        '
        Me.txtCM.Location = New System.Drawing.Point(22, 88)
        Me.txtCM.Name = "txtCM"
        Me.txtCM.Size = New System.Drawing.Size(75, 20)
        Me.txtCM.TabIndex = 2
        '
        'Button3
        '
        Me.Button3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button3.Location = New System.Drawing.Point(660, 2)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(137, 26)
        Me.Button3.TabIndex = 16
        Me.Button3.Text = "Annulla"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.cmdListCM)
        Me.GroupBox3.Controls.Add(Me.CmdListCC)
        Me.GroupBox3.Controls.Add(Me.PnlCom)
        Me.GroupBox3.Controls.Add(Me.PnlCdC)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.txtCC)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.txtCM)
        Me.GroupBox3.Location = New System.Drawing.Point(494, 11)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(318, 148)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Centri di Costo e Commesse"
        '
        'cmdListCM
        '
        Me.cmdListCM.Location = New System.Drawing.Point(99, 85)
        Me.cmdListCM.Name = "cmdListCM"
        Me.cmdListCM.Size = New System.Drawing.Size(25, 23)
        Me.cmdListCM.TabIndex = 4
        Me.cmdListCM.TabStop = False
        Me.cmdListCM.Text = "..."
        Me.cmdListCM.UseVisualStyleBackColor = True
        Me.cmdListCM.Visible = False
        '
        'CmdListCC
        '
        Me.CmdListCC.Location = New System.Drawing.Point(99, 49)
        Me.CmdListCC.Name = "CmdListCC"
        Me.CmdListCC.Size = New System.Drawing.Size(25, 20)
        Me.CmdListCC.TabIndex = 2
        Me.CmdListCC.TabStop = False
        Me.CmdListCC.Text = "..."
        Me.CmdListCC.UseVisualStyleBackColor = True
        Me.CmdListCC.Visible = False
        '
        'PnlCom
        '
        Me.PnlCom.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.PnlCom.Location = New System.Drawing.Point(130, 88)
        Me.PnlCom.Name = "PnlCom"
        Me.PnlCom.Size = New System.Drawing.Size(186, 20)
        Me.PnlCom.TabIndex = 106
        Me.PnlCom.TabStop = False
        '
        'PnlCdC
        '
        Me.PnlCdC.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.PnlCdC.Location = New System.Drawing.Point(130, 49)
        Me.PnlCdC.Name = "PnlCdC"
        Me.PnlCdC.Size = New System.Drawing.Size(186, 20)
        Me.PnlCdC.TabIndex = 105
        Me.PnlCdC.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.lblRiferimenti)
        Me.GroupBox4.Controls.Add(Me.lblDataDoc)
        Me.GroupBox4.Controls.Add(Me.lblNumDoc)
        Me.GroupBox4.Controls.Add(Me.lblTipoDoc)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 11)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(476, 148)
        Me.GroupBox4.TabIndex = 107
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Dati generali del documento"
        '
        'lblRiferimenti
        '
        Me.lblRiferimenti.AutoSize = True
        Me.lblRiferimenti.Location = New System.Drawing.Point(20, 104)
        Me.lblRiferimenti.Name = "lblRiferimenti"
        Me.lblRiferimenti.Size = New System.Drawing.Size(62, 13)
        Me.lblRiferimenti.TabIndex = 3
        Me.lblRiferimenti.Text = "Riefrimenti: "
        '
        'lblDataDoc
        '
        Me.lblDataDoc.AutoSize = True
        Me.lblDataDoc.Location = New System.Drawing.Point(20, 79)
        Me.lblDataDoc.Name = "lblDataDoc"
        Me.lblDataDoc.Size = New System.Drawing.Size(92, 13)
        Me.lblDataDoc.TabIndex = 2
        Me.lblDataDoc.Text = "Data documento: "
        '
        'lblNumDoc
        '
        Me.lblNumDoc.AutoSize = True
        Me.lblNumDoc.Location = New System.Drawing.Point(20, 54)
        Me.lblNumDoc.Name = "lblNumDoc"
        Me.lblNumDoc.Size = New System.Drawing.Size(106, 13)
        Me.lblNumDoc.TabIndex = 1
        Me.lblNumDoc.Text = "Numero documento: "
        '
        'lblTipoDoc
        '
        Me.lblTipoDoc.AutoSize = True
        Me.lblTipoDoc.Location = New System.Drawing.Point(20, 29)
        Me.lblTipoDoc.Name = "lblTipoDoc"
        Me.lblTipoDoc.Size = New System.Drawing.Size(90, 13)
        Me.lblTipoDoc.TabIndex = 0
        Me.lblTipoDoc.Text = "Tipo documento: "
        '
        'CntScad
        '
        Me.CntScad.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CntScad.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.CntScad.IsSplitterFixed = True
        Me.CntScad.Location = New System.Drawing.Point(11, 165)
        Me.CntScad.Name = "CntScad"
        '
        'CntScad.Panel1
        '
        Me.CntScad.Panel1.Controls.Add(Me.GroupBox2)
        '
        'CntScad.Panel2
        '
        Me.CntScad.Panel2.Controls.Add(Me.GroupBox1)
        Me.CntScad.Size = New System.Drawing.Size(801, 211)
        Me.CntScad.SplitterDistance = 206
        Me.CntScad.TabIndex = 3
        '
        'PnlCmd
        '
        Me.PnlCmd.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PnlCmd.Controls.Add(Me.cmdConferma)
        Me.PnlCmd.Controls.Add(Me.Button3)
        Me.PnlCmd.Location = New System.Drawing.Point(12, 382)
        Me.PnlCmd.Name = "PnlCmd"
        Me.PnlCmd.Size = New System.Drawing.Size(800, 33)
        Me.PnlCmd.TabIndex = 14
        '
        'FrmCampiAggiuntivi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(822, 422)
        Me.Controls.Add(Me.PnlCmd)
        Me.Controls.Add(Me.CntScad)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(700, 450)
        Me.Name = "FrmCampiAggiuntivi"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Scadenziario - Centri di Costo e Commesse"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.GrdScad, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.NumPeriodRate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumScads, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.CntScad.Panel1.ResumeLayout(False)
        Me.CntScad.Panel2.ResumeLayout(False)
        Me.CntScad.ResumeLayout(False)
        Me.PnlCmd.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CmdCalcolo As System.Windows.Forms.Button
    Friend WithEvents lbl As System.Windows.Forms.Label
    Friend WithEvents PnlTotDoc As System.Windows.Forms.TextBox
    Friend WithEvents GrdScad As System.Windows.Forms.DataGridView
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtCM As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtCC As System.Windows.Forms.TextBox
    Friend WithEvents cmdConferma As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdGenera As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbTipoScad As System.Windows.Forms.ComboBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents NumScads As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents lblRiferimenti As System.Windows.Forms.Label
    Friend WithEvents lblDataDoc As System.Windows.Forms.Label
    Friend WithEvents lblNumDoc As System.Windows.Forms.Label
    Friend WithEvents lblTipoDoc As System.Windows.Forms.Label
    Friend WithEvents txtDataPrimaScad As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PnlCom As System.Windows.Forms.TextBox
    Friend WithEvents PnlCdC As System.Windows.Forms.TextBox
    Friend WithEvents CmdListCC As System.Windows.Forms.Button
    Friend WithEvents cmdListCM As System.Windows.Forms.Button
    Friend WithEvents ChkFineMese As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents NumPeriodRate As System.Windows.Forms.NumericUpDown
    Friend WithEvents TimerLoad As System.Windows.Forms.Timer
    Friend WithEvents CntScad As System.Windows.Forms.SplitContainer
    Friend WithEvents PnlCmd As System.Windows.Forms.Panel
End Class
