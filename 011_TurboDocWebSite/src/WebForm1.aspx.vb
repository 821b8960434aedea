Imports System
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports Microsoft.VisualBasic
Imports ModGeneral

Public Class WebForm1
    Inherits System.Web.UI.Page
    Dim IWCL As New GenClass

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        If Not IWCL.CheckSession Then
            Response.Redirect("SessionEnded.htm")
            Response.End()
            Exit Sub
        End If

        ' Send marks a finished send: run the matching client refresh, reset the flag, blank the
        ' frame and close the popup.
        If IWCL.objSession.Send Then

            ' Variazione takes priority over Inserimento; each is reset so that its script runs
            ' only once.
            If IWCL.objSession.Variazione Then
                ScriptManager.RegisterStartupScript(Me.Page, Me.GetType, "xxx", "RefreshGrd();", True)
                IWCL.objSession.Variazione = False
            ElseIf IWCL.objSession.Inserimento Then
                IWCL.objSession.Inserimento = False
                ScriptManager.RegisterStartupScript(Me.Page, Me.GetType, "yyy", "RefreshIns();", True)
            End If

            IWCL.objSession.Send = False

            FrmSendMail.Attributes("Src") = "ABOUT:BLANK"
            UpdatePanelSend.Update()
            Me.ModalPopupExtender.Hide()
        Else
            ' Otherwise the frame loads SendMail.aspx and the modal popup opens.
            FrmSendMail.Attributes("Src") = "SendMail.aspx"
            UpdatePanelSend.Update()
            Me.ModalPopupExtender.Show()
        End If

    End Sub


End Class
