<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSearch
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblCampo = New System.Windows.Forms.Label
        Me.cboCampo = New System.Windows.Forms.ComboBox
        Me.lblTipo = New System.Windows.Forms.Label
        Me.cboTipo = New System.Windows.Forms.ComboBox
        Me.lblValore = New System.Windows.Forms.Label
        Me.txtValore = New System.Windows.Forms.TextBox
        Me.cmdCerca = New System.Windows.Forms.Button
        Me.cmdAnnulla = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblCampo
        '
        Me.lblCampo.AutoSize = True
        Me.lblCampo.Location = New System.Drawing.Point(12, 15)
        Me.lblCampo.Name = "lblCampo"
        Me.lblCampo.Text = "Campo"
        '
        'cboCampo
        '
        Me.cboCampo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCampo.Location = New System.Drawing.Point(90, 12)
        Me.cboCampo.Name = "cboCampo"
        Me.cboCampo.Size = New System.Drawing.Size(220, 21)
        Me.cboCampo.TabIndex = 0
        '
        'lblTipo
        '
        Me.lblTipo.AutoSize = True
        Me.lblTipo.Location = New System.Drawing.Point(12, 42)
        Me.lblTipo.Name = "lblTipo"
        Me.lblTipo.Text = "Ricerca"
        '
        'cboTipo
        '
        Me.cboTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTipo.Items.AddRange(New Object() {"Uguale a", "Contiene", "Inizia con"})
        Me.cboTipo.Location = New System.Drawing.Point(90, 39)
        Me.cboTipo.Name = "cboTipo"
        Me.cboTipo.Size = New System.Drawing.Size(220, 21)
        Me.cboTipo.TabIndex = 1
        '
        'lblValore
        '
        Me.lblValore.AutoSize = True
        Me.lblValore.Location = New System.Drawing.Point(12, 69)
        Me.lblValore.Name = "lblValore"
        Me.lblValore.Text = "Valore"
        '
        'txtValore
        '
        Me.txtValore.Location = New System.Drawing.Point(90, 66)
        Me.txtValore.Name = "txtValore"
        Me.txtValore.Size = New System.Drawing.Size(220, 20)
        Me.txtValore.TabIndex = 2
        '
        'cmdCerca
        '
        Me.cmdCerca.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdCerca.Location = New System.Drawing.Point(154, 98)
        Me.cmdCerca.Name = "cmdCerca"
        Me.cmdCerca.Size = New System.Drawing.Size(75, 25)
        Me.cmdCerca.TabIndex = 3
        Me.cmdCerca.Text = "&Cerca"
        '
        'cmdAnnulla
        '
        Me.cmdAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdAnnulla.Location = New System.Drawing.Point(235, 98)
        Me.cmdAnnulla.Name = "cmdAnnulla"
        Me.cmdAnnulla.Size = New System.Drawing.Size(75, 25)
        Me.cmdAnnulla.TabIndex = 4
        Me.cmdAnnulla.Text = "&Annulla"
        '
        'FrmSearch
        '
        Me.AcceptButton = Me.cmdCerca
        Me.CancelButton = Me.cmdAnnulla
        Me.ClientSize = New System.Drawing.Size(324, 135)
        Me.Controls.Add(Me.lblCampo)
        Me.Controls.Add(Me.cboCampo)
        Me.Controls.Add(Me.lblTipo)
        Me.Controls.Add(Me.cboTipo)
        Me.Controls.Add(Me.lblValore)
        Me.Controls.Add(Me.txtValore)
        Me.Controls.Add(Me.cmdCerca)
        Me.Controls.Add(Me.cmdAnnulla)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmSearch"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Ricerca"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblCampo As System.Windows.Forms.Label
    Friend WithEvents cboCampo As System.Windows.Forms.ComboBox
    Friend WithEvents lblTipo As System.Windows.Forms.Label
    Friend WithEvents cboTipo As System.Windows.Forms.ComboBox
    Friend WithEvents lblValore As System.Windows.Forms.Label
    Friend WithEvents txtValore As System.Windows.Forms.TextBox
    Friend WithEvents cmdCerca As System.Windows.Forms.Button
    Friend WithEvents cmdAnnulla As System.Windows.Forms.Button
End Class
