<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSyncData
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmSyncData))
        Me.ColError = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PnlHeader = New System.Windows.Forms.Panel
        Me.lblTitleFrm = New System.Windows.Forms.Label
        Me.PnlFooter = New System.Windows.Forms.Panel
        Me.cmdAnnulla = New System.Windows.Forms.Button
        Me.Stato = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TimerLoadDati = New System.Windows.Forms.Timer(Me.components)
        Me.Nome = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TlpMain = New System.Windows.Forms.TableLayoutPanel
        Me.PnlBody = New System.Windows.Forms.Panel
        Me.PrgBarSync = New System.Windows.Forms.ProgressBar
        Me.lblInfoSync = New System.Windows.Forms.Label
        Me.GrdDati = New System.Windows.Forms.DataGridView
        Me.ColListID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Sel = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.cmdSincronizzaDati = New System.Windows.Forms.Button
        Me.ImgFrm = New System.Windows.Forms.PictureBox
        Me.PnlHeader.SuspendLayout()
        Me.PnlFooter.SuspendLayout()
        Me.TlpMain.SuspendLayout()
        Me.PnlBody.SuspendLayout()
        CType(Me.GrdDati, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgFrm, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ColError
        '
        Me.ColError.HeaderText = "Error"
        Me.ColError.Name = "ColError"
        Me.ColError.Visible = False
        '
        'PnlHeader
        '
        Me.PnlHeader.BackColor = System.Drawing.Color.White
        Me.PnlHeader.Controls.Add(Me.ImgFrm)
        Me.PnlHeader.Controls.Add(Me.lblTitleFrm)
        Me.PnlHeader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlHeader.Location = New System.Drawing.Point(3, 3)
        Me.PnlHeader.Name = "PnlHeader"
        Me.PnlHeader.Size = New System.Drawing.Size(739, 69)
        Me.PnlHeader.TabIndex = 2
        '
        'lblTitleFrm
        '
        Me.lblTitleFrm.AutoSize = True
        Me.lblTitleFrm.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitleFrm.Location = New System.Drawing.Point(9, 23)
        Me.lblTitleFrm.Name = "lblTitleFrm"
        Me.lblTitleFrm.Size = New System.Drawing.Size(238, 25)
        Me.lblTitleFrm.TabIndex = 6
        Me.lblTitleFrm.Text = "Sincronizza Dati Web"
        '
        'PnlFooter
        '
        Me.PnlFooter.Controls.Add(Me.cmdSincronizzaDati)
        Me.PnlFooter.Controls.Add(Me.cmdAnnulla)
        Me.PnlFooter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlFooter.Location = New System.Drawing.Point(3, 386)
        Me.PnlFooter.Name = "PnlFooter"
        Me.PnlFooter.Size = New System.Drawing.Size(739, 39)
        Me.PnlFooter.TabIndex = 1
        '
        'cmdAnnulla
        '
        Me.cmdAnnulla.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAnnulla.Location = New System.Drawing.Point(616, 5)
        Me.cmdAnnulla.Name = "cmdAnnulla"
        Me.cmdAnnulla.Size = New System.Drawing.Size(115, 30)
        Me.cmdAnnulla.TabIndex = 25
        Me.cmdAnnulla.Text = "Annulla"
        Me.cmdAnnulla.UseVisualStyleBackColor = True
        '
        'Stato
        '
        Me.Stato.HeaderText = "Stato"
        Me.Stato.Name = "Stato"
        Me.Stato.Width = 150
        '
        'TimerLoadDati
        '
        '
        'Nome
        '
        Me.Nome.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Nome.HeaderText = "Nome"
        Me.Nome.Name = "Nome"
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
        Me.TlpMain.Size = New System.Drawing.Size(745, 428)
        Me.TlpMain.TabIndex = 61
        '
        'PnlBody
        '
        Me.PnlBody.Controls.Add(Me.PrgBarSync)
        Me.PnlBody.Controls.Add(Me.lblInfoSync)
        Me.PnlBody.Controls.Add(Me.GrdDati)
        Me.PnlBody.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlBody.Location = New System.Drawing.Point(3, 78)
        Me.PnlBody.Name = "PnlBody"
        Me.PnlBody.Size = New System.Drawing.Size(739, 302)
        Me.PnlBody.TabIndex = 0
        '
        'PrgBarSync
        '
        Me.PrgBarSync.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PrgBarSync.Location = New System.Drawing.Point(9, 286)
        Me.PrgBarSync.Name = "PrgBarSync"
        Me.PrgBarSync.Size = New System.Drawing.Size(722, 13)
        Me.PrgBarSync.TabIndex = 35
        '
        'lblInfoSync
        '
        Me.lblInfoSync.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfoSync.AutoSize = True
        Me.lblInfoSync.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoSync.Location = New System.Drawing.Point(497, 6)
        Me.lblInfoSync.Name = "lblInfoSync"
        Me.lblInfoSync.Size = New System.Drawing.Size(233, 13)
        Me.lblInfoSync.TabIndex = 71
        Me.lblInfoSync.Text = "Ultima Sincronizzazione: __ / __ / ____"
        Me.lblInfoSync.Visible = False
        '
        'GrdDati
        '
        Me.GrdDati.AllowUserToAddRows = False
        Me.GrdDati.AllowUserToDeleteRows = False
        Me.GrdDati.AllowUserToResizeColumns = False
        Me.GrdDati.AllowUserToResizeRows = False
        Me.GrdDati.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrdDati.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GrdDati.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColListID, Me.Sel, Me.Nome, Me.Stato, Me.ColError})
        Me.GrdDati.Location = New System.Drawing.Point(9, 23)
        Me.GrdDati.MultiSelect = False
        Me.GrdDati.Name = "GrdDati"
        Me.GrdDati.RowHeadersWidth = 4
        Me.GrdDati.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GrdDati.Size = New System.Drawing.Size(722, 260)
        Me.GrdDati.TabIndex = 70
        '
        'ColListID
        '
        Me.ColListID.HeaderText = "List ID"
        Me.ColListID.Name = "ColListID"
        Me.ColListID.Visible = False
        '
        'Sel
        '
        Me.Sel.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.Sel.HeaderText = "Sel."
        Me.Sel.Name = "Sel"
        Me.Sel.Width = 31
        '
        'cmdSincronizzaDati
        '
        Me.cmdSincronizzaDati.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdSincronizzaDati.Image = CType(resources.GetObject("cmdSincronizzaDati.Image"), System.Drawing.Image)
        Me.cmdSincronizzaDati.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSincronizzaDati.Location = New System.Drawing.Point(9, 5)
        Me.cmdSincronizzaDati.Name = "cmdSincronizzaDati"
        Me.cmdSincronizzaDati.Size = New System.Drawing.Size(115, 30)
        Me.cmdSincronizzaDati.TabIndex = 34
        Me.cmdSincronizzaDati.Text = "Sincronizza Dati"
        Me.cmdSincronizzaDati.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSincronizzaDati.UseVisualStyleBackColor = True
        '
        'ImgFrm
        '
        Me.ImgFrm.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ImgFrm.Image = CType(resources.GetObject("ImgFrm.Image"), System.Drawing.Image)
        Me.ImgFrm.Location = New System.Drawing.Point(667, 3)
        Me.ImgFrm.Name = "ImgFrm"
        Me.ImgFrm.Size = New System.Drawing.Size(69, 63)
        Me.ImgFrm.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.ImgFrm.TabIndex = 7
        Me.ImgFrm.TabStop = False
        '
        'FrmSyncData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(745, 428)
        Me.Controls.Add(Me.TlpMain)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmSyncData"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmSyncData"
        Me.PnlHeader.ResumeLayout(False)
        Me.PnlHeader.PerformLayout()
        Me.PnlFooter.ResumeLayout(False)
        Me.TlpMain.ResumeLayout(False)
        Me.PnlBody.ResumeLayout(False)
        Me.PnlBody.PerformLayout()
        CType(Me.GrdDati, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgFrm, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ColError As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PnlHeader As System.Windows.Forms.Panel
    Friend WithEvents ImgFrm As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitleFrm As System.Windows.Forms.Label
    Friend WithEvents PnlFooter As System.Windows.Forms.Panel
    Friend WithEvents cmdSincronizzaDati As System.Windows.Forms.Button
    Friend WithEvents cmdAnnulla As System.Windows.Forms.Button
    Friend WithEvents Stato As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TimerLoadDati As System.Windows.Forms.Timer
    Friend WithEvents Nome As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TlpMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PnlBody As System.Windows.Forms.Panel
    Friend WithEvents PrgBarSync As System.Windows.Forms.ProgressBar
    Friend WithEvents lblInfoSync As System.Windows.Forms.Label
    Friend WithEvents GrdDati As System.Windows.Forms.DataGridView
    Friend WithEvents ColListID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Sel As System.Windows.Forms.DataGridViewCheckBoxColumn
End Class
