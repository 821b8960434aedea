''' <summary>
''' A wait dialog shows one of two pictures, chosen by the current operation, along with a status
''' message. A background worker loops while the loading flag is true and keeps reporting random
''' progress values. Each report refreshes the matching picture on the UI thread. When the worker
''' completes, the label changes to a finished message. Closing the form clears the flag, so the
''' loop ends at its next check.
''' </summary>
Public Class FrmWait
    Private bLoading As Boolean = False
    Private random As New Random()
    Private oOperazione As Operazione
    Private sMessageWaiting As String = "Elaborazione in corso ....."

    Public Enum Operazione
        CheckSetting = 1
        TrasfDocument = 2
    End Enum

    Public WriteOnly Property OperazioneForm() As Operazione

        Set(ByVal value As Operazione)
            ' The value is stored so that later refreshes pick the same picture that is brought to
            ' the front here.
            oOperazione = value

            If value = Operazione.CheckSetting Then
                Me.PicCheck.BringToFront()
            ElseIf value = Operazione.TrasfDocument Then
                Me.PictureTrasf.BringToFront()
            End If

        End Set

    End Property

    Public WriteOnly Property Loading() As String

        Set(ByVal value As String)
            ' CBool parses strings such as "True" or "False", and any other text raises
            ' InvalidCastException.
            bLoading = CBool(value)

            If bLoading Then
            Else
            End If

        End Set

    End Property

    Public WriteOnly Property MessageWaiting() As String

        Set(ByVal value As String)
            ' The text is also kept in the field so that Load can reapply it to the label.
            sMessageWaiting = value
            lblMsg.Text = sMessageWaiting
        End Set

    End Property

    Private Sub FrmWait_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The flag is cleared before disposing, so the worker loop exits on its next test.
        bLoading = False
        BackgroundRefresh.Dispose()
    End Sub

    Private Sub FrmWait_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Application.DoEvents()

        lblMsg.Text = sMessageWaiting

    End Sub

    Private Sub BackgroundRefresh_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundRefresh.DoWork
        Dim I As Integer

        ' Fake Loading Form
        While bLoading = True

            ' The random number only triggers a ProgressChanged event, and RefreshLoading ignores
            ' it.
            I = random.Next()

            BackgroundRefresh.ReportProgress(I)

        End While

    End Sub
    Private Sub BackgroundRefresh_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundRefresh.ProgressChanged
        RefreshLoading()

    End Sub

    Private Sub RefreshLoading()

        Try
            If oOperazione = Operazione.TrasfDocument Then
                PictureTrasf.Refresh()
            Else
                PicCheck.Refresh()
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub BackgroundRefresh_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundRefresh.RunWorkerCompleted
        StopWait()

    End Sub
    Private Sub StopWait()
        lblMsg.Text = "Elaborazione Conclusa"

    End Sub
End Class
