Option Strict On
Option Explicit On

Partial Public Class ErrorPage

    '''<summary>
    '''Controllo formErr.
    '''</summary>
    '''<remarks>
    '''Campo generato automaticamente.
    '''Modifica per spostare la dichiarazione del campo dal file di progettazione al file code-behind.
    '''</remarks>
    Protected WithEvents formErr As Global.System.Web.UI.HtmlControls.HtmlForm

    '''<summary>
    '''Controllo lblError.
    '''</summary>
    '''<remarks>
    '''Campo generato automaticamente.
    '''Modifica per spostare la dichiarazione del campo dal file di progettazione al file code-behind.
    '''</remarks>
    Protected WithEvents lblError As Global.System.Web.UI.WebControls.Label
End Class
