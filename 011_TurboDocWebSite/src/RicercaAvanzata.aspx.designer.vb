Option Strict On
Option Explicit On

Partial Public Class RicercaAvanzata

    '''<summary>
    '''Controllo FrmRicercaAvanzata.
    '''</summary>
    '''<remarks>
    '''Campo generato automaticamente.
    '''Per modificarlo, spostare la dichiarazione del campo dal file di progettazione al file code-behind.
    '''</remarks>
    Protected WithEvents FrmRicercaAvanzata As Global.System.Web.UI.HtmlControls.HtmlForm

    '''<summary>
    '''Controllo ScriptManager.
    '''</summary>
    '''<remarks>
    '''Campo generato automaticamente.
    '''Per modificarlo, spostare la dichiarazione del campo dal file di progettazione al file code-behind.
    '''</remarks>
    Protected WithEvents ScriptManager As Global.System.Web.UI.ScriptManager

    '''<summary>
    '''Controllo UpdatePanel.
    '''</summary>
    '''<remarks>
    '''Campo generato automaticamente.
    '''Per modificarlo, spostare la dichiarazione del campo dal file di progettazione al file code-behind.
    '''</remarks>
    Protected WithEvents UpdatePanel As Global.System.Web.UI.UpdatePanel

    '''<summary>
    '''Controllo PnlListDoc.
    '''</summary>
    '''<remarks>
    '''Campo generato automaticamente.
    '''Per modificarlo, spostare la dichiarazione del campo dal file di progettazione al file code-behind.
    '''</remarks>
    Protected WithEvents PnlListDoc As Global.System.Web.UI.WebControls.Panel

    '''<summary>
    '''Controllo Table1.
    '''</summary>
    '''<remarks>
    '''Campo generato automaticamente.
    '''Per modificarlo, spostare la dichiarazione del campo dal file di progettazione al file code-behind.
    '''</remarks>
    Protected WithEvents Table1 As Global.System.Web.UI.WebControls.Table

    '''<summary>
    '''Controllo ListDoc.
    '''</summary>
    '''<remarks>
    '''Campo generato automaticamente.
    '''Per modificarlo, spostare la dichiarazione del campo dal file di progettazione al file code-behind.
    '''</remarks>
    Protected WithEvents ListDoc As Global.System.Web.UI.WebControls.CheckBoxList

    '''<summary>
    '''Controllo UpdateProgress1.
    '''</summary>
    '''<remarks>
    '''Campo generato automaticamente.
    '''Per modificarlo, spostare la dichiarazione del campo dal file di progettazione al file code-behind.
    '''</remarks>
    Protected WithEvents UpdateProgress1 As Global.System.Web.UI.UpdateProgress

    '''<summary>
    '''Controllo PannelloRicerca.
    '''</summary>
    '''<remarks>
    '''Campo generato automaticamente.
    '''Per modificarlo, spostare la dichiarazione del campo dal file di progettazione al file code-behind.
    '''</remarks>
    Protected WithEvents PannelloRicerca As Global.System.Web.UI.UpdatePanel

    '''<summary>
    '''Controllo FrameRicerca.
    '''</summary>
    '''<remarks>
    '''Campo generato automaticamente.
    '''Per modificarlo, spostare la dichiarazione del campo dal file di progettazione al file code-behind.
    '''</remarks>
    Protected WithEvents FrameRicerca As Global.System.Web.UI.HtmlControls.HtmlGenericControl
End Class
