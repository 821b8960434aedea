Option Strict On
Option Explicit On


Partial Public Class Login

    '''<summary>
    '''Controllo frmLogin.
    '''</summary>
    '''<remarks>
    '''Campo generato automaticamente.
    '''Modifica per spostare la dichiarazione del campo dal file di progettazione al file code-behind.
    '''</remarks>
    Protected WithEvents frmLogin As Global.System.Web.UI.HtmlControls.HtmlForm

    '''<summary>
    '''Controllo txtUser.
    '''</summary>
    '''<remarks>
    '''Campo generato automaticamente.
    '''Modifica per spostare la dichiarazione del campo dal file di progettazione al file code-behind.
    '''</remarks>
    Protected WithEvents txtUser As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Controllo TxtPwd.
    '''</summary>
    '''<remarks>
    '''Campo generato automaticamente.
    '''Modifica per spostare la dichiarazione del campo dal file di progettazione al file code-behind.
    '''</remarks>
    Protected WithEvents TxtPwd As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Controllo CmdLogin.
    '''</summary>
    '''<remarks>
    '''Campo generato automaticamente.
    '''Modifica per spostare la dichiarazione del campo dal file di progettazione al file code-behind.
    '''</remarks>
    Protected WithEvents CmdLogin As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''Controllo outMessagge.
    '''</summary>
    '''<remarks>
    '''Campo generato automaticamente.
    '''Modifica per spostare la dichiarazione del campo dal file di progettazione al file code-behind.
    '''</remarks>
    Protected WithEvents outMessagge As Global.System.Web.UI.HtmlControls.HtmlGenericControl
End Class
