<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmWait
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmWait))
        Me.lblMsg = New System.Windows.Forms.Label
        Me.pnlWait = New System.Windows.Forms.Panel
        Me.PicCheck = New System.Windows.Forms.PictureBox
        Me.BackgroundRefresh = New System.ComponentModel.BackgroundWorker
        Me.PictureTrasf = New System.Windows.Forms.PictureBox
        Me.pnlWait.SuspendLayout()
        CType(Me.PicCheck, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureTrasf, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblMsg
        '
        Me.lblMsg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMsg.Location = New System.Drawing.Point(3, 4)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(285, 13)
        Me.lblMsg.TabIndex = 43
        Me.lblMsg.Text = "Elaborazione in corso ....."
        Me.lblMsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlWait
        '
        Me.pnlWait.BackColor = System.Drawing.Color.White
        Me.pnlWait.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlWait.Controls.Add(Me.PicCheck)
        Me.pnlWait.Controls.Add(Me.lblMsg)
        Me.pnlWait.Controls.Add(Me.PictureTrasf)
        Me.pnlWait.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlWait.Location = New System.Drawing.Point(0, 0)
        Me.pnlWait.Name = "pnlWait"
        Me.pnlWait.Size = New System.Drawing.Size(293, 62)
        Me.pnlWait.TabIndex = 47
        '
        'PicCheck
        '
        Me.PicCheck.Image = CType(resources.GetObject("PicCheck.Image"), System.Drawing.Image)
        Me.PicCheck.Location = New System.Drawing.Point(110, 20)
        Me.PicCheck.Name = "PicCheck"
        Me.PicCheck.Size = New System.Drawing.Size(49, 37)
        Me.PicCheck.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PicCheck.TabIndex = 44
        Me.PicCheck.TabStop = False
        '
        'BackgroundRefresh
        '
        Me.BackgroundRefresh.WorkerReportsProgress = True
        '
        'PictureTrasf
        '
        Me.PictureTrasf.Image = CType(resources.GetObject("PictureTrasf.Image"), System.Drawing.Image)
        Me.PictureTrasf.Location = New System.Drawing.Point(110, 20)
        Me.PictureTrasf.Name = "PictureTrasf"
        Me.PictureTrasf.Size = New System.Drawing.Size(49, 37)
        Me.PictureTrasf.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureTrasf.TabIndex = 45
        Me.PictureTrasf.TabStop = False
        '
        'FrmWait
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(293, 62)
        Me.Controls.Add(Me.pnlWait)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FrmWait"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmWait"
        Me.pnlWait.ResumeLayout(False)
        CType(Me.PicCheck, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureTrasf, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents pnlWait As System.Windows.Forms.Panel
    Friend WithEvents BackgroundRefresh As System.ComponentModel.BackgroundWorker
    Public WithEvents PicCheck As System.Windows.Forms.PictureBox
    Public WithEvents PictureTrasf As System.Windows.Forms.PictureBox
End Class
