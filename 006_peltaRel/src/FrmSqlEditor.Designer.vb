<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSqlEditor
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
        Me.txtQuerySql = New System.Windows.Forms.TextBox()
        Me.cmdConferma = New System.Windows.Forms.Button()
        Me.cmdAnnulla = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'txtQuerySql
        '
        Me.txtQuerySql.AcceptsReturn = True
        Me.txtQuerySql.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtQuerySql.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtQuerySql.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQuerySql.Location = New System.Drawing.Point(12, 43)
        Me.txtQuerySql.Multiline = True
        Me.txtQuerySql.Name = "txtQuerySql"
        Me.txtQuerySql.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtQuerySql.Size = New System.Drawing.Size(382, 158)
        Me.txtQuerySql.TabIndex = 43
        '
        'cmdConferma
        '
        Me.cmdConferma.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdConferma.Location = New System.Drawing.Point(400, 6)
        Me.cmdConferma.Name = "cmdConferma"
        Me.cmdConferma.Size = New System.Drawing.Size(100, 25)
        Me.cmdConferma.TabIndex = 41
        Me.cmdConferma.Text = "Conferma"
        Me.cmdConferma.UseVisualStyleBackColor = True
        '
        'cmdAnnulla
        '
        Me.cmdAnnulla.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAnnulla.Location = New System.Drawing.Point(400, 37)
        Me.cmdAnnulla.Name = "cmdAnnulla"
        Me.cmdAnnulla.Size = New System.Drawing.Size(100, 25)
        Me.cmdAnnulla.TabIndex = 42
        Me.cmdAnnulla.Text = "Annulla"
        Me.cmdAnnulla.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(239, 13)
        Me.Label1.TabIndex = 44
        Me.Label1.Text = "Digitare la frase SQL associata al layout corrente:"
        '
        'FrmSqlEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(512, 212)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtQuerySql)
        Me.Controls.Add(Me.cmdConferma)
        Me.Controls.Add(Me.cmdAnnulla)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmSqlEditor"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Lista"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents txtQuerySql As TextBox
    Friend WithEvents cmdConferma As Button
    Friend WithEvents cmdAnnulla As Button
    Friend WithEvents Label1 As Label
End Class
