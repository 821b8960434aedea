<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmDialog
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
        Me.lbl_Message = New System.Windows.Forms.Label
        Me.cmdSi = New System.Windows.Forms.Button
        Me.cmdNo = New System.Windows.Forms.Button
        Me.cmdSiTutti = New System.Windows.Forms.Button
        Me.cmdNoTutti = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lbl_Message
        '
        Me.lbl_Message.Location = New System.Drawing.Point(12, 12)
        Me.lbl_Message.Name = "lbl_Message"
        Me.lbl_Message.Size = New System.Drawing.Size(396, 48)
        Me.lbl_Message.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdSi
        '
        Me.cmdSi.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.cmdSi.Location = New System.Drawing.Point(12, 70)
        Me.cmdSi.Name = "cmdSi"
        Me.cmdSi.Size = New System.Drawing.Size(93, 25)
        Me.cmdSi.TabIndex = 0
        Me.cmdSi.Text = "&Sì"
        '
        'cmdNo
        '
        Me.cmdNo.DialogResult = System.Windows.Forms.DialogResult.No
        Me.cmdNo.Location = New System.Drawing.Point(111, 70)
        Me.cmdNo.Name = "cmdNo"
        Me.cmdNo.Size = New System.Drawing.Size(93, 25)
        Me.cmdNo.TabIndex = 1
        Me.cmdNo.Text = "&No"
        '
        'cmdSiTutti
        '
        Me.cmdSiTutti.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdSiTutti.Location = New System.Drawing.Point(216, 70)
        Me.cmdSiTutti.Name = "cmdSiTutti"
        Me.cmdSiTutti.Size = New System.Drawing.Size(93, 25)
        Me.cmdSiTutti.TabIndex = 2
        Me.cmdSiTutti.Text = "Sì a &tutti"
        '
        'cmdNoTutti
        '
        Me.cmdNoTutti.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdNoTutti.Location = New System.Drawing.Point(315, 70)
        Me.cmdNoTutti.Name = "cmdNoTutti"
        Me.cmdNoTutti.Size = New System.Drawing.Size(93, 25)
        Me.cmdNoTutti.TabIndex = 3
        Me.cmdNoTutti.Text = "No a t&utti"
        '
        'FrmDialog
        '
        Me.AcceptButton = Me.cmdSi
        Me.CancelButton = Me.cmdNoTutti
        Me.ClientSize = New System.Drawing.Size(420, 106)
        Me.Controls.Add(Me.lbl_Message)
        Me.Controls.Add(Me.cmdSi)
        Me.Controls.Add(Me.cmdNo)
        Me.Controls.Add(Me.cmdSiTutti)
        Me.Controls.Add(Me.cmdNoTutti)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmDialog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TDocClient"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lbl_Message As System.Windows.Forms.Label
    Friend WithEvents cmdSi As System.Windows.Forms.Button
    Friend WithEvents cmdNo As System.Windows.Forms.Button
    Friend WithEvents cmdSiTutti As System.Windows.Forms.Button
    Friend WithEvents cmdNoTutti As System.Windows.Forms.Button
End Class
