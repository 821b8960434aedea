Option Strict On
Option Explicit On


Partial Public Class Preview

    '''<summary>
    '''Controllo FrmPreview.
    '''</summary>
    '''<remarks>
    '''Campo generato automaticamente.
    '''Per la modifica, spostare la dichiarazione di campo dal file di progettazione al file code-behind.
    '''</remarks>
    Protected WithEvents FrmPreview As Global.System.Web.UI.HtmlControls.HtmlForm

    '''<summary>
    '''Controllo scriptManager.
    '''</summary>
    '''<remarks>
    '''Campo generato automaticamente.
    '''Per la modifica, spostare la dichiarazione di campo dal file di progettazione al file code-behind.
    '''</remarks>
    Protected WithEvents scriptManager As Global.System.Web.UI.ScriptManager
End Class
