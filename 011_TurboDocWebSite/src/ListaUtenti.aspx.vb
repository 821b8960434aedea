' Lets the user tick the recipients to send to. On the first load it fills CheckUser from the
' pipe-separated user string given by GetUtentiTD and pre-ticks the names already found in the
' session's semicolon-separated IndDaSend. On OK it writes the ticked names back to IndDaSend and
' calls the client function SelezioneEffettuata.
Imports System.Web
Imports System.Web.UI.WebControls
Imports System.Web.UI

Partial Public Class ListaUtenti
    Inherits System.Web.UI.Page
    Dim IWCL As New ModGeneral.GenClass
    Dim sDest As String
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If IWCL.CheckSession = False Then
            Response.Redirect("SessionEnded.htm")
            Response.End()
            Exit Sub
        End If

        ' Filling only on the first load lets postbacks keep the user's ticks.
        If IsPostBack = False Then

            sDest = IWCL.objSession.IndDaSend
            Me.CheckUser.Items.Clear()
            Dim R As String = IWCL.ObjClsTDoc.GetUtentiTD
            Dim i As Integer
            Dim Y As Integer

            If R <> "" Then
                ' For "a||b", the empty piece is skipped; Y follows the list index apart from i,
                ' so ticks land on the right item.
                Dim s() As String = R.Split("|"c)
                Y = 0
                For i = 0 To UBound(s)
                    If s(i) <> "" Then
                        Me.CheckUser.Items.Add(New ListItem("<BR>" & HttpUtility.HtmlEncode(s(i)) & "&nbsp", s(i)))
                        ' Wrapping both sides in ";" matches whole names without case: "b;c"
                        ' becomes ";b;c;", which contains ";b;" but not ";bc;".
                        If InStr(";" & sDest & ";", ";" & Trim(s(i)) & ";", CompareMethod.Text) > 0 Then Me.CheckUser.Items(Y).Selected = True
                        Y += 1
                    End If
                Next
            End If
        End If
    End Sub

    Protected Sub CmdOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdOk.Click
        Dim i As Integer

        sDest = ""
        For i = 0 To CheckUser.Items.Count - 1
            ' Each ticked name is followed by ";", so ticking a and b gives "a;b;".
            If CheckUser.Items(i).Selected Then sDest = sDest & Trim(Replace(Replace(CheckUser.Items(i).Value, "<BR>", ""), "&nbsp", "")) & ";"
        Next
        IWCL.objSession.IndDaSend = sDest

        System.Web.UI.ScriptManager.RegisterStartupScript(Me.Page, Me.GetType, "xxx", "SelezioneEffettuata();", True)

    End Sub
End Class
