Imports System
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Web
Imports System.Web.Security
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls
Imports Microsoft.VisualBasic
Imports ModGeneral

Public Class Login
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' User collection keyed "K_" plus user name; element 2 of each entry holds the encrypted
    ''' password.
    ''' </summary>
    Private collUtenti As Collection
    ''' <summary>
    ''' True only after a successful login; Page_Unload disposes ObjClsTDoc when it is still False.
    ''' </summary>
    Private bLogInOk As Boolean
    Dim IWCL As New GenClass

    ''' <summary>
    ''' Allows the login page only for ReturnURL targets Main.aspx or Default.aspx, or none.
    ''' "/main.aspx?x=1" loses its query at Chr(63) and matches "/MAIN.ASPX".
    ''' </summary>
    Private Function GestRetUrl() As Boolean
        Dim URL As String
        Dim sapp As String()

        If Not (Request("ReturnURL") Is Nothing) Then

            URL = Request("ReturnURL")
            If URL.Contains(Chr(63)) Then
                sapp = URL.Split(Chr(63))
                URL = sapp(0)
            End If

            Select Case URL.ToUpper
                Case "/MAIN.ASPX", "/DEFAULT.ASPX"
                    Return True
                ' Coming from a logout, the client is sent back to Default.aspx rather than shown
                ' the login form.
                Case "/DOLOGOUT.ASPX"
                    Response.Redirect("Default.aspx")
                ' Any other protected page means the session has expired, so the client goes to
                ' SessionEnded.htm and loading stops.
                Case Else
                    Response.Redirect("SessionEnded.htm")
                    Response.End()
                    Return False
            End Select
        Else
            Return True
        End If
    End Function

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim Msg As String = ""

        Try
            If Not GestRetUrl() Then Exit Sub

            bLogInOk = False

            If Not Me.Page.IsPostBack Then
                'Creo oggetto di TurboDoc
                IWCL.ObjClsTDoc = New ClsTurboDocWeb

                If IWCL.ObjClsTDoc.TestWebService(Msg) = False Then
                    Err.Raise(1000, Description:=Msg)
                End If

                ' If the users load and the request is already authenticated, the form is skipped
                ' and the user is sent to the return page.
                If IWCL.ObjClsTDoc.GetUtentiWeb() Then
                    If Me.Page.User.Identity.IsAuthenticated Then
                        FormsAuthentication.RedirectFromLoginPage(Me.Page.User.Identity.Name, True)
                    End If
                End If

            End If

        Catch ex As Exception
            outMessagge.InnerText = Msg

        End Try

    End Sub

    Protected Sub CmdLogin_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CmdLogin.Click

        Dim Ris As Object
        Dim errMsg As String

        Try
            errMsg = txtUser.Text
            ' An empty user name throws, so the Catch shows the generic "missing" message.
            If errMsg = "" Then
                Throw New Exception("")
            End If

            collUtenti = IWCL.ObjClsTDoc.Utenti

            If collUtenti Is Nothing Then
                Err.Raise(1000, Description:="Nessun Utente Abilitato")
            End If
            If txtUser.Text <> "" Then

                If IWCL.objSession Is Nothing Then
                    IWCL.objSession = New ClsSession
                End If

                ' A name missing from the Collection makes Item throw, which the Catch also
                ' reports.
                Ris = collUtenti.Item("K_" & txtUser.Text)
                If Not Ris Is Nothing Then
                    ' The stored password is decrypted with ChiaveProcesso and compared as an
                    ' exact, case-sensitive string with the one typed.
                    If Crypto.Decrypt(Ris(2), Crypto.ChiaveProcesso) = TxtPwd.Text Then
                        IWCL.objSession.UserWebName = txtUser.Text

                        ' True makes the authentication cookie persistent.
                        FormsAuthentication.RedirectFromLoginPage(txtUser.Text, True)

                        ' Successes and both kinds of failure are logged with code 0, the user
                        ' name and the client address.
                        IWCL.ObjClsTDoc.WriteLog(0, "LogIn Effettuato", txtUser.Text, Request.ServerVariables("REMOTE_ADDR"), "", "", 0)
                        bLogInOk = True
                    Else
                        outMessagge.InnerText = "Password Errata"
                        IWCL.ObjClsTDoc.WriteLog(0, "LogIn Fallito Pwd Errata", txtUser.Text, Request.ServerVariables("REMOTE_ADDR"), "", "", 0)
                    End If
                Else
                    outMessagge.InnerText = "UserName Errato"
                    IWCL.ObjClsTDoc.WriteLog(0, "LogIn Fallito User Errato", txtUser.Text, Request.ServerVariables("REMOTE_ADDR"), "", "", 0)
                End If
            Else
                outMessagge.InnerText = "Inserire Utente"
            End If

        Catch ex As Exception
            outMessagge.InnerText = "UserName Errato o mancante"

        End Try

    End Sub

    ''' <summary>
    ''' Disposes the TurboDoc object unless this request completed a login.
    ''' </summary>
    Private Sub Page_Unload(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Unload
        If bLogInOk = False Then
            If IWCL.ObjClsTDoc Is Nothing = False Then
                IWCL.ObjClsTDoc.Dispose()
            End If
        End If
    End Sub
End Class
