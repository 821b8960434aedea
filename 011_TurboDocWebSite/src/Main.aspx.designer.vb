Option Strict On
Option Explicit On


Partial Public Class Main

    '''<summary>
    '''RicAva control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents RicAva As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''CmdRicAva control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents CmdRicAva As Global.System.Web.UI.HtmlControls.HtmlAnchor

    '''<summary>
    '''ImgRicAva control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ImgRicAva As Global.System.Web.UI.HtmlControls.HtmlImage

    '''<summary>
    '''frmMain control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents frmMain As Global.System.Web.UI.HtmlControls.HtmlForm

    '''<summary>
    '''scriptManager control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents scriptManager As Global.System.Web.UI.ScriptManager

    '''<summary>
    '''PannelloHeader control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents PannelloHeader As Global.System.Web.UI.UpdatePanel

    '''<summary>
    '''lastAccess control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lastAccess As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''CboSoc control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents CboSoc As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''CmdSelSoc control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents CmdSelSoc As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''outMessagge control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents outMessagge As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''CboDoc control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents CboDoc As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''PannelloContenuto control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents PannelloContenuto As Global.System.Web.UI.UpdatePanel

    '''<summary>
    '''CmdRefreshIns control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents CmdRefreshIns As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''Insert control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Insert As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''CmdInserimento control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents CmdInserimento As Global.System.Web.UI.HtmlControls.HtmlAnchor

    '''<summary>
    '''ImgIns control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ImgIns As Global.System.Web.UI.HtmlControls.HtmlImage

    '''<summary>
    '''Li1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Li1 As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''CmdInserimentoMulti control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents CmdInserimentoMulti As Global.System.Web.UI.HtmlControls.HtmlAnchor

    '''<summary>
    '''ImginsMulti control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ImginsMulti As Global.System.Web.UI.HtmlControls.HtmlImage

    '''<summary>
    '''Ric control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Ric As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''CmdRicerca control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents CmdRicerca As Global.System.Web.UI.HtmlControls.HtmlAnchor

    '''<summary>
    '''ImgRic control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ImgRic As Global.System.Web.UI.HtmlControls.HtmlImage

    '''<summary>
    '''Qual control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Qual As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''CmdQualifica control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents CmdQualifica As Global.System.Web.UI.HtmlControls.HtmlAnchor

    '''<summary>
    '''ImgQual control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ImgQual As Global.System.Web.UI.HtmlControls.HtmlImage

    '''<summary>
    '''QualTest control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents QualTest As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''CmdQualTest control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents CmdQualTest As Global.System.Web.UI.HtmlControls.HtmlAnchor

    '''<summary>
    '''ImgQualT control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ImgQualT As Global.System.Web.UI.HtmlControls.HtmlImage

    '''<summary>
    '''AdminPage control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents AdminPage As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''CmdAdmin control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents CmdAdmin As Global.System.Web.UI.HtmlControls.HtmlAnchor

    '''<summary>
    '''ImgAdmin control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ImgAdmin As Global.System.Web.UI.HtmlControls.HtmlImage

    '''<summary>
    '''FrameContenuto control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents FrameContenuto As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''HDocSel control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents HDocSel As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''HSocSel control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents HSocSel As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''CboLock control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents CboLock As Global.System.Web.UI.WebControls.HiddenField
End Class
