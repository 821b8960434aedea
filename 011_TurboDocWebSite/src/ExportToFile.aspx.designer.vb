Option Strict On
Option Explicit On


Partial Public Class ExportToFile

    '''<summary>
    '''Controllo form1.
    '''</summary>
    '''<remarks>
    '''Campo generato automaticamente.
    '''Modifica per spostare la dichiarazione del campo dal file di progettazione al file code-behind.
    '''</remarks>
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    '''<summary>
    '''Controllo scriptManager.
    '''</summary>
    '''<remarks>
    '''Campo generato automaticamente.
    '''Modifica per spostare la dichiarazione del campo dal file di progettazione al file code-behind.
    '''</remarks>
    Protected WithEvents scriptManager As Global.System.Web.UI.ScriptManager

    '''<summary>
    '''Controllo UpdateProgress1.
    '''</summary>
    '''<remarks>
    '''Campo generato automaticamente.
    '''Modifica per spostare la dichiarazione del campo dal file di progettazione al file code-behind.
    '''</remarks>
    Protected WithEvents UpdateProgress1 As Global.System.Web.UI.UpdateProgress
End Class
