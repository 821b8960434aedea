<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main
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

    Friend WithEvents cmdSelFile As System.Windows.Forms.Button
    Friend WithEvents prgBarImport As System.Windows.Forms.ProgressBar
    Friend WithEvents cmdSelPath As System.Windows.Forms.Button
    Friend WithEvents SplitPrincipale As System.Windows.Forms.SplitContainer
    Friend WithEvents GrdFiles As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents WebBr As System.Windows.Forms.WebBrowser
    Friend WithEvents SplitSecondario As System.Windows.Forms.SplitContainer
    Friend WithEvents CmdCarica As System.Windows.Forms.Button
    Friend WithEvents TimerCheckSetting As System.Windows.Forms.Timer
    Friend WithEvents BoxDocument As System.Windows.Forms.GroupBox
    Friend WithEvents CmdF2 As System.Windows.Forms.Button
    Friend WithEvents CmdF3 As System.Windows.Forms.Button
    Friend WithEvents BoxList As System.Windows.Forms.Panel
    Friend WithEvents cmdCloseLst As System.Windows.Forms.Button
    Friend WithEvents GrdList As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents TimerFocus As System.Windows.Forms.Timer
    Friend WithEvents ChkSaveTransfer As System.Windows.Forms.CheckBox
    Friend WithEvents CmdLst As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmdSincronizzaDati As System.Windows.Forms.Button
    Friend WithEvents cmdDelFiles As System.Windows.Forms.Button
    Friend WithEvents PdfViewer As PDFView.PDFViewer
    Friend WithEvents cmdScanner As System.Windows.Forms.Button
    Friend WithEvents cbFiltri As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBoxHD As System.Windows.Forms.CheckBox
    Friend WithEvents BtnSearch As System.Windows.Forms.Button
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuElimina As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Elimina_Trasf As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Elimina_Storico As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Elimina_all As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList

End Class
