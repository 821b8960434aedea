Partial Class FrmList
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmdConferma As System.Windows.Forms.Button
    Friend WithEvents cmdEsci As System.Windows.Forms.Button
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents PnlConfigList As System.Windows.Forms.Panel
    Friend WithEvents lblInfoList As System.Windows.Forms.Label
    Friend WithEvents lblInfoID As System.Windows.Forms.Label
    Friend WithEvents lblInfoCaption As System.Windows.Forms.Label
    Friend WithEvents lblInfoFilelds As System.Windows.Forms.Label
    Friend WithEvents PnlInfoSettingQuery As System.Windows.Forms.Panel
    Friend WithEvents lblCopyClipboard As System.Windows.Forms.LinkLabel
    Friend WithEvents txtQuerySql As System.Windows.Forms.TextBox
    Friend WithEvents MnuSql As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdEditorSQL As System.Windows.Forms.ToolStripButton
    Friend WithEvents Separator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblInfoQuery As System.Windows.Forms.Label
    Friend WithEvents lblValueInfoCaption As System.Windows.Forms.Label
    Friend WithEvents lblValueInfoID As System.Windows.Forms.Label
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents mnuConfigList As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdBackToList As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdPrintConfigList As System.Windows.Forms.ToolStripButton
    Friend WithEvents PrintDocument As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents MnuStripList As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CmdAperturaAutomaticaList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CmdConfigColsList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CmdConfigList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CmdSalvaConNomeList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CmdSalvaList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CmdEliminaList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Separator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents pnlExport As System.Windows.Forms.Panel
    Friend WithEvents lblmsgExport As System.Windows.Forms.Label
    Friend WithEvents PrgBarExport As System.Windows.Forms.ProgressBar
    Friend WithEvents chkValueInfoLstStandard As System.Windows.Forms.CheckBox
    Friend WithEvents lblListIsStandard As System.Windows.Forms.Label

    Friend WithEvents lblValueInfoFilelds As System.Windows.Forms.Label
    Friend WithEvents cmdSelDeselAll As System.Windows.Forms.Button
    Friend WithEvents TimerSearchString As System.Windows.Forms.Timer
    Friend WithEvents ImgListGrd As System.Windows.Forms.ImageList
    Friend WithEvents PnlInfoSettingList As System.Windows.Forms.Panel

    Friend WithEvents PnlMain As System.Windows.Forms.Panel
    Friend WithEvents PnlHeader As System.Windows.Forms.Panel
    Friend WithEvents mnuList As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdFiltroList As System.Windows.Forms.ToolStripButton
    Friend WithEvents Separator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdGroupColumns As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdSetting As System.Windows.Forms.ToolStripButton
    Friend WithEvents Separator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MnuCboExport As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents cmdExportToExcel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdExportToPDF As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Separator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CntList As System.Windows.Forms.SplitContainer
    Friend WithEvents cboLayoutList As System.Windows.Forms.ComboBox
    Friend WithEvents pnlInfoList As System.Windows.Forms.Panel
    Friend WithEvents GrdList As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents lblNumRst As System.Windows.Forms.Label
    Friend WithEvents lblNumRstFilter As System.Windows.Forms.Label
    Friend WithEvents lblOrderBy As Windows.Forms.Label
End Class
