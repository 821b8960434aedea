Imports System
Imports System.Web.UI.WebControls
Imports System.Web
Imports Microsoft.VisualBasic
Imports ModGeneral

''' <summary>
''' Holds the handler that writes the logout entry to the log and then destroys the session.
''' </summary>
Public Class DoLogout
    Inherits System.Web.UI.Page
    Dim IWCL As New GenClass

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim Msg As String = ""

        Try

            ' Logs and tears down only on the first request, so a postback of this page does not
            ' log a second logout.
            If Not IsPostBack Then

                ' The log write has its own Try so that a logging failure is traced and the
                ' session is still destroyed below.
                Try
                    IWCL.ObjClsTDoc.WriteLog(5, "LogOut Effettuato", IWCL.objSession.UserWebName, Request.ServerVariables("REMOTE_ADDR"), "", "", 0)
                Catch logEx As Exception
                    System.Diagnostics.Trace.TraceError(logEx.ToString())
                End Try

                ' Runs after the log write because the log entry reads UserWebName from
                ' objSession.
                IWCL.DistruggiSessione()

            End If

        Catch ex As Exception
        End Try

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Disabling the timer on its first tick makes it fire only once.
        Timer1.Enabled = False
    End Sub
End Class
