<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OCR_Pdf
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OCR_Pdf))
        Me.vs1 = New AxVSPDFViewerX.AxVSPDFViewer()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.picLoc = New System.Windows.Forms.PictureBox()
        CType(Me.vs1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.picLoc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'vs1
        '
        Me.vs1.Location = New System.Drawing.Point(350, 115)
        Me.vs1.Name = "vs1"
        Me.vs1.OcxState = CType(resources.GetObject("vs1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.vs1.Size = New System.Drawing.Size(75, 23)
        Me.vs1.TabIndex = 0
        Me.vs1.Visible = False
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Panel2.Controls.Add(Me.picLoc)
        Me.Panel2.Location = New System.Drawing.Point(3, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(744, 568)
        Me.Panel2.TabIndex = 1
        '
        'picLoc
        '
        Me.picLoc.Location = New System.Drawing.Point(328, 263)
        Me.picLoc.Name = "picLoc"
        Me.picLoc.Size = New System.Drawing.Size(89, 43)
        Me.picLoc.TabIndex = 1
        Me.picLoc.TabStop = False
        Me.picLoc.Visible = False
        '
        'OCR_Pdf
        '
        Me.Controls.Add(Me.vs1)
        Me.Controls.Add(Me.Panel2)
        Me.Name = "OCR_Pdf"
        Me.Size = New System.Drawing.Size(750, 574)
        CType(Me.vs1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        CType(Me.picLoc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents vs1 As AxVSPDFViewerX.AxVSPDFViewer
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents picLoc As System.Windows.Forms.PictureBox
End Class
