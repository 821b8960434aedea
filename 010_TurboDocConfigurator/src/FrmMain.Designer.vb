<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMain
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
        Me.lblRootSite = New System.Windows.Forms.Label()
        Me.lstSiti = New System.Windows.Forms.ListView()
        Me.PnlFooter = New System.Windows.Forms.FlowLayoutPanel()
        Me.cmdEsci = New System.Windows.Forms.Button()
        Me.cmdVista = New System.Windows.Forms.Button()
        Me.cmdModifica = New System.Windows.Forms.Button()
        Me.cmdNuovo = New System.Windows.Forms.Button()
        Me.cmdImpostazioni = New System.Windows.Forms.Button()
        Me.PnlFooter.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblRootSite
        '
        Me.lblRootSite.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblRootSite.Name = "lblRootSite"
        Me.lblRootSite.Padding = New System.Windows.Forms.Padding(6)
        Me.lblRootSite.Size = New System.Drawing.Size(584, 28)
        '
        'lstSiti
        '
        Me.lstSiti.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstSiti.HideSelection = False
        Me.lstSiti.MultiSelect = False
        Me.lstSiti.Name = "lstSiti"
        Me.lstSiti.TabIndex = 0
        '
        'PnlFooter
        '
        Me.PnlFooter.Controls.Add(Me.cmdEsci)
        Me.PnlFooter.Controls.Add(Me.cmdVista)
        Me.PnlFooter.Controls.Add(Me.cmdModifica)
        Me.PnlFooter.Controls.Add(Me.cmdNuovo)
        Me.PnlFooter.Controls.Add(Me.cmdImpostazioni)
        Me.PnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PnlFooter.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.PnlFooter.Name = "PnlFooter"
        Me.PnlFooter.Size = New System.Drawing.Size(584, 36)
        '
        'cmdEsci
        '
        Me.cmdEsci.Name = "cmdEsci"
        Me.cmdEsci.Size = New System.Drawing.Size(90, 26)
        Me.cmdEsci.Text = "Esci"
        '
        'cmdVista
        '
        Me.cmdVista.Name = "cmdVista"
        Me.cmdVista.Size = New System.Drawing.Size(90, 26)
        Me.cmdVista.Text = "Vista"
        '
        'cmdModifica
        '
        Me.cmdModifica.Name = "cmdModifica"
        Me.cmdModifica.Size = New System.Drawing.Size(100, 26)
        Me.cmdModifica.Text = "Modifica Sito"
        '
        'cmdNuovo
        '
        Me.cmdNuovo.Name = "cmdNuovo"
        Me.cmdNuovo.Size = New System.Drawing.Size(100, 26)
        Me.cmdNuovo.Text = "Nuovo Sito"
        '
        'cmdImpostazioni
        '
        Me.cmdImpostazioni.Name = "cmdImpostazioni"
        Me.cmdImpostazioni.Size = New System.Drawing.Size(100, 26)
        Me.cmdImpostazioni.Text = "Impostazioni"
        '
        'FrmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 361)
        Me.Controls.Add(Me.lstSiti)
        Me.Controls.Add(Me.PnlFooter)
        Me.Controls.Add(Me.lblRootSite)
        Me.Name = "FrmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TurboDoc Configurator"
        Me.PnlFooter.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblRootSite As System.Windows.Forms.Label
    Friend WithEvents lstSiti As System.Windows.Forms.ListView
    Friend WithEvents PnlFooter As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents cmdEsci As System.Windows.Forms.Button
    Friend WithEvents cmdVista As System.Windows.Forms.Button
    Friend WithEvents cmdModifica As System.Windows.Forms.Button
    Friend WithEvents cmdNuovo As System.Windows.Forms.Button
    Friend WithEvents cmdImpostazioni As System.Windows.Forms.Button
End Class
