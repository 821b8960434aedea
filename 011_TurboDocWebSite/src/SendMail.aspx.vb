' Lets the user mail a document from a web page. On load it checks the session, fills the subject
' from the session's document id and name, and applies a recipient passed back through the
' session. The recipient button saves the typed address to the session and opens a user list in a
' modal frame. Sending passes sender, recipient, document id, subject and body to the send call
' and sets session flags from the result.
Imports System.Web.UI
Public Class SendMail
    Inherits System.Web.UI.Page

    Dim IWCL As New ModGeneral.GenClass
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If IWCL.CheckSession = False Then
            Response.Redirect("SessionEnded.htm")
            Response.End()
            Exit Sub
        End If


        ' Filling the subject only on first load keeps user edits across postbacks.
        If Not IsPostBack Then
            TxtOggetto.Text = IWCL.objSession.IDDocDaSend & " - " & IWCL.objSession.DocumentoWeb
        End If
        Dim Dest As String = IWCL.objSession.IndDaSend
        If Dest <> "" Then
            txtDest.Text = Dest
            ' Clearing the session value applies a returned recipient once, so later postbacks
            ' keep what was typed.
            IWCL.objSession.IndDaSend = ""
        End If
    End Sub

    Protected Sub BtnSend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnSend.Click
        Dim Risp As Integer = 0
        Dim retError As String = ""
        Try
            Me.txtIdDoc.Text = IWCL.objSession.IDDocDaSend
            If Me.txtDest.Text = "" Then
                Err.Raise(1001, , "Nessun destinatario selezionato.")
            End If

            ' CInt throws if the session document id is not numeric, and the Catch below handles
            ' it.
            Dim res As Boolean = IWCL.ObjClsTDoc.SendMail(IWCL.objSession.UserWebName, txtDest.Text, CInt(Me.txtIdDoc.Text), Me.TxtOggetto.Text, TxtTesto.Text, retError)

            If res = False Then
                IWCL.objSession.Inserimento = False
                IWCL.objSession.Variazione = False
                IWCL.objSession.Send = False
                Err.Raise(1001, , retError)
            Else
                IWCL.objSession.Send = True
                ScriptManager.RegisterStartupScript(Me.Page, Me.GetType(), "xxx", "InserimentoAvvenuto();", True)
            End If
        Catch ex As Exception
            ' Err.Description holds the caught exception's message, including the Err.Raise texts
            ' above.
            Me.lblErr.Text = Err.Description
        End Try
    End Sub

    Private Sub CmdA_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdA.Click
        TxtOggetto.Text = IWCL.objSession.IDDocDaSend & " - " & IWCL.objSession.DocumentoWeb
        IWCL.objSession.IndDaSend = txtDest.Text
        FrmListaUte.Attributes("Src") = "ListaUtenti.aspx?"
        ModalPopupExtender.Show()
    End Sub

    Protected Sub CancelButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CancelButton.Click
        ' Cancel runs the same client script as a successful send.
        ScriptManager.RegisterStartupScript(Me.Page, Me.GetType(), "xxx", "InserimentoAvvenuto();", True)
        ModalPopupExtender.Hide()
    End Sub
End Class
