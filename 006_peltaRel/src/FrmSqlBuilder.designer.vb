<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSqlBuilder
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmSqlBuilder))
        Me._treeMenu = New System.Windows.Forms.ContextMenu
        Me._tmHideTable = New System.Windows.Forms.MenuItem
        Me._tmShowTables = New System.Windows.Forms.MenuItem
        Me._imgList = New System.Windows.Forms.ImageList(Me.components)
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.pnlLoad = New System.Windows.Forms.Panel
        Me.lblmsgLoading = New System.Windows.Forms.Label
        Me.PrgBarLoad = New System.Windows.Forms.ProgressBar
        Me._tree = New System.Windows.Forms.TreeView
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.GrdSql = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
        Me._txtSql = New System.Windows.Forms.TextBox
        Me.TimerLoad = New System.Windows.Forms.Timer(Me.components)
        Me.tblMain = New System.Windows.Forms.TableLayoutPanel
        Me._toolbar = New System.Windows.Forms.ToolBar
        Me._tbConnString = New System.Windows.Forms.ToolBarButton
        Me._tbProperties = New System.Windows.Forms.ToolBarButton
        Me._tbGroupBy = New System.Windows.Forms.ToolBarButton
        Me._tbSep1 = New System.Windows.Forms.ToolBarButton
        Me._tbCheckSql = New System.Windows.Forms.ToolBarButton
        Me._tbViewResults = New System.Windows.Forms.ToolBarButton
        Me._tbSep2 = New System.Windows.Forms.ToolBarButton
        Me._tbClearQuery = New System.Windows.Forms.ToolBarButton
        Me.pnlFooter = New System.Windows.Forms.Panel
        Me.cmdConferma = New System.Windows.Forms.Button
        Me.cmdEsci = New System.Windows.Forms.Button
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.pnlLoad.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.GrdSql, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tblMain.SuspendLayout()
        Me.pnlFooter.SuspendLayout()
        Me.SuspendLayout()
        '
        '_treeMenu
        '
        Me._treeMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me._tmHideTable, Me._tmShowTables})
        '
        '_tmHideTable
        '
        Me._tmHideTable.Index = 0
        Me._tmHideTable.Text = "Hide this table"
        '
        '_tmShowTables
        '
        Me._tmShowTables.Index = 1
        Me._tmShowTables.Text = "Show all tables"
        '
        '_imgList
        '
        Me._imgList.ImageStream = CType(resources.GetObject("_imgList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me._imgList.TransparentColor = System.Drawing.Color.Red
        Me._imgList.Images.SetKeyName(0, "")
        Me._imgList.Images.SetKeyName(1, "")
        Me._imgList.Images.SetKeyName(2, "")
        Me._imgList.Images.SetKeyName(3, "")
        Me._imgList.Images.SetKeyName(4, "")
        Me._imgList.Images.SetKeyName(5, "")
        Me._imgList.Images.SetKeyName(6, "")
        Me._imgList.Images.SetKeyName(7, "")
        Me._imgList.Images.SetKeyName(8, "")
        Me._imgList.Images.SetKeyName(9, "")
        Me._imgList.Images.SetKeyName(10, "")
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 33)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.pnlLoad)
        Me.SplitContainer1.Panel1.Controls.Add(Me._tree)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel2)
        Me.SplitContainer1.Size = New System.Drawing.Size(784, 450)
        Me.SplitContainer1.SplitterDistance = 261
        Me.SplitContainer1.TabIndex = 44
        '
        'pnlLoad
        '
        Me.pnlLoad.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pnlLoad.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlLoad.Controls.Add(Me.lblmsgLoading)
        Me.pnlLoad.Controls.Add(Me.PrgBarLoad)
        Me.pnlLoad.Location = New System.Drawing.Point(3, 172)
        Me.pnlLoad.Name = "pnlLoad"
        Me.pnlLoad.Size = New System.Drawing.Size(255, 39)
        Me.pnlLoad.TabIndex = 66
        Me.pnlLoad.Visible = False
        '
        'lblmsgLoading
        '
        Me.lblmsgLoading.AutoSize = True
        Me.lblmsgLoading.Location = New System.Drawing.Point(67, 21)
        Me.lblmsgLoading.Name = "lblmsgLoading"
        Me.lblmsgLoading.Size = New System.Drawing.Size(124, 13)
        Me.lblmsgLoading.TabIndex = 43
        Me.lblmsgLoading.Text = "Caricamento in corso ....."
        '
        'PrgBarLoad
        '
        Me.PrgBarLoad.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PrgBarLoad.Location = New System.Drawing.Point(31, 2)
        Me.PrgBarLoad.Name = "PrgBarLoad"
        Me.PrgBarLoad.Size = New System.Drawing.Size(191, 15)
        Me.PrgBarLoad.TabIndex = 42
        '
        '_tree
        '
        Me._tree.ContextMenu = Me._treeMenu
        Me._tree.Dock = System.Windows.Forms.DockStyle.Fill
        Me._tree.ImageIndex = 0
        Me._tree.ImageList = Me._imgList
        Me._tree.Location = New System.Drawing.Point(0, 0)
        Me._tree.Name = "_tree"
        Me._tree.SelectedImageIndex = 0
        Me._tree.Size = New System.Drawing.Size(261, 450)
        Me._tree.TabIndex = 38
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.GrdSql)
        Me.Panel2.Controls.Add(Me._txtSql)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(519, 450)
        Me.Panel2.TabIndex = 42
        '
        'GrdSql
        '
        Me.GrdSql.AllowDrag = True
        Me.GrdSql.AllowDrop = True
        Me.GrdSql.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.GrdSql.GroupByCaption = "Drag a column header here to group by that column"
        Me.GrdSql.Images.Add(CType(resources.GetObject("GrdSql.Images"), System.Drawing.Image))
        Me.GrdSql.Location = New System.Drawing.Point(0, 0)
        Me.GrdSql.Name = "GrdSql"
        Me.GrdSql.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.GrdSql.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.GrdSql.PreviewInfo.ZoomFactor = 75
        Me.GrdSql.PrintInfo.PageSettings = CType(resources.GetObject("GrdSql.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.GrdSql.Size = New System.Drawing.Size(514, 226)
        Me.GrdSql.TabIndex = 42
        Me.GrdSql.Text = "C1TrueDBGrid1"
        Me.GrdSql.PropBag = resources.GetString("GrdSql.PropBag")
        '
        '_txtSql
        '
        Me._txtSql.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._txtSql.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._txtSql.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtSql.Location = New System.Drawing.Point(0, 232)
        Me._txtSql.Multiline = True
        Me._txtSql.Name = "_txtSql"
        Me._txtSql.ReadOnly = True
        Me._txtSql.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me._txtSql.Size = New System.Drawing.Size(514, 218)
        Me._txtSql.TabIndex = 40
        Me._txtSql.WordWrap = False
        '
        'TimerLoad
        '
        '
        'tblMain
        '
        Me.tblMain.ColumnCount = 1
        Me.tblMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tblMain.Controls.Add(Me._toolbar, 0, 0)
        Me.tblMain.Controls.Add(Me.SplitContainer1, 0, 1)
        Me.tblMain.Controls.Add(Me.pnlFooter, 0, 2)
        Me.tblMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblMain.Location = New System.Drawing.Point(0, 0)
        Me.tblMain.Name = "tblMain"
        Me.tblMain.RowCount = 3
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblMain.Size = New System.Drawing.Size(784, 515)
        Me.tblMain.TabIndex = 67
        '
        '_toolbar
        '
        Me._toolbar.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me._toolbar.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me._tbConnString, Me._tbProperties, Me._tbGroupBy, Me._tbSep1, Me._tbCheckSql, Me._tbViewResults, Me._tbSep2, Me._tbClearQuery})
        Me._toolbar.DropDownArrows = True
        Me._toolbar.ImageList = Me._imgList
        Me._toolbar.Location = New System.Drawing.Point(3, 3)
        Me._toolbar.Name = "_toolbar"
        Me._toolbar.ShowToolTips = True
        Me._toolbar.Size = New System.Drawing.Size(784, 28)
        Me._toolbar.TabIndex = 44
        '
        '_tbConnString
        '
        Me._tbConnString.ImageIndex = 0
        Me._tbConnString.Name = "_tbConnString"
        Me._tbConnString.ToolTipText = "Connection String"
        '
        '_tbProperties
        '
        Me._tbProperties.ImageIndex = 3
        Me._tbProperties.Name = "_tbProperties"
        Me._tbProperties.ToolTipText = "Properties"
        '
        '_tbGroupBy
        '
        Me._tbGroupBy.ImageIndex = 4
        Me._tbGroupBy.Name = "_tbGroupBy"
        Me._tbGroupBy.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me._tbGroupBy.ToolTipText = "Group By"
        '
        '_tbSep1
        '
        Me._tbSep1.Name = "_tbSep1"
        Me._tbSep1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        '_tbCheckSql
        '
        Me._tbCheckSql.Enabled = False
        Me._tbCheckSql.ImageIndex = 6
        Me._tbCheckSql.Name = "_tbCheckSql"
        Me._tbCheckSql.ToolTipText = "Check SQL Statement"
        '
        '_tbViewResults
        '
        Me._tbViewResults.Enabled = False
        Me._tbViewResults.ImageIndex = 5
        Me._tbViewResults.Name = "_tbViewResults"
        Me._tbViewResults.ToolTipText = "View Results"
        '
        '_tbSep2
        '
        Me._tbSep2.Name = "_tbSep2"
        Me._tbSep2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        '_tbClearQuery
        '
        Me._tbClearQuery.Enabled = False
        Me._tbClearQuery.ImageIndex = 8
        Me._tbClearQuery.Name = "_tbClearQuery"
        Me._tbClearQuery.ToolTipText = "Clear Query"
        '
        'pnlFooter
        '
        Me.pnlFooter.Controls.Add(Me.cmdConferma)
        Me.pnlFooter.Controls.Add(Me.cmdEsci)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlFooter.Location = New System.Drawing.Point(3, 489)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(784, 23)
        Me.pnlFooter.TabIndex = 45
        '
        'cmdConferma
        '
        Me.cmdConferma.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmdConferma.Location = New System.Drawing.Point(0, -1)
        Me.cmdConferma.Name = "cmdConferma"
        Me.cmdConferma.Size = New System.Drawing.Size(125, 25)
        Me.cmdConferma.TabIndex = 2
        Me.cmdConferma.Text = "Conferma"
        Me.cmdConferma.UseVisualStyleBackColor = True
        '
        'cmdEsci
        '
        Me.cmdEsci.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.cmdEsci.Location = New System.Drawing.Point(654, -1)
        Me.cmdEsci.Name = "cmdEsci"
        Me.cmdEsci.Size = New System.Drawing.Size(125, 25)
        Me.cmdEsci.TabIndex = 3
        Me.cmdEsci.Text = "Esci"
        Me.cmdEsci.UseVisualStyleBackColor = True
        '
        'FrmSqlBuilder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 515)
        Me.Controls.Add(Me.tblMain)
        Me.Name = "FrmSqlBuilder"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Sql Editor"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.pnlLoad.ResumeLayout(False)
        Me.pnlLoad.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.GrdSql, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tblMain.ResumeLayout(False)
        Me.tblMain.PerformLayout()
        Me.pnlFooter.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents _treeMenu As System.Windows.Forms.ContextMenu
    Private WithEvents _tmHideTable As System.Windows.Forms.MenuItem
    Private WithEvents _tmShowTables As System.Windows.Forms.MenuItem
    Private WithEvents _imgList As System.Windows.Forms.ImageList
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Private WithEvents _tree As System.Windows.Forms.TreeView
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GrdSql As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Private WithEvents _txtSql As System.Windows.Forms.TextBox
    Friend WithEvents pnlLoad As System.Windows.Forms.Panel
    Friend WithEvents lblmsgLoading As System.Windows.Forms.Label
    Friend WithEvents PrgBarLoad As System.Windows.Forms.ProgressBar
    Friend WithEvents TimerLoad As System.Windows.Forms.Timer
    Friend WithEvents tblMain As System.Windows.Forms.TableLayoutPanel
    Private WithEvents _toolbar As System.Windows.Forms.ToolBar
    Private WithEvents _tbConnString As System.Windows.Forms.ToolBarButton
    Private WithEvents _tbProperties As System.Windows.Forms.ToolBarButton
    Private WithEvents _tbGroupBy As System.Windows.Forms.ToolBarButton
    Private WithEvents _tbSep1 As System.Windows.Forms.ToolBarButton
    Private WithEvents _tbCheckSql As System.Windows.Forms.ToolBarButton
    Private WithEvents _tbViewResults As System.Windows.Forms.ToolBarButton
    Private WithEvents _tbSep2 As System.Windows.Forms.ToolBarButton
    Private WithEvents _tbClearQuery As System.Windows.Forms.ToolBarButton
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents cmdConferma As System.Windows.Forms.Button
    Friend WithEvents cmdEsci As System.Windows.Forms.Button
End Class
