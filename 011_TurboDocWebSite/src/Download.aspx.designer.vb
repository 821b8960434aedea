Option Strict On
Option Explicit On


Partial Public Class Download

    '''<summary>
    '''Controllo Head1.
    '''</summary>
    '''<remarks>
    '''Campo generato automaticamente.
    '''Modifica per spostare la dichiarazione del campo dal file di progettazione al file code-behind.
    '''</remarks>
    Protected WithEvents Head1 As Global.System.Web.UI.HtmlControls.HtmlHead

    '''<summary>
    '''Controllo FrmDownload.
    '''</summary>
    '''<remarks>
    '''Campo generato automaticamente.
    '''Modifica per spostare la dichiarazione del campo dal file di progettazione al file code-behind.
    '''</remarks>
    Protected WithEvents FrmDownload As Global.System.Web.UI.HtmlControls.HtmlForm
End Class
