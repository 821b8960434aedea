''' <summary>
''' Dialog that asks for a list name. Confirm accepts a non-blank name, stores it and closes the
''' form, while Cancel only closes it, and FormResult and NameList expose the outcome for reading
''' after the form has closed. On load it walks the whole control tree and attaches an Enter-key
''' handler to every text box.
''' </summary>
Public Class FrmSaveListDialog
    Public Enum DialogFormResult
        Cancel = 0
        Confirm = 1
    End Enum

    ''' <summary>
    ''' Without an explicit assignment this holds 0, so closing the form any other way reports
    ''' Cancel.
    ''' </summary>
    Dim oFormResult As DialogFormResult
    Dim sNameList As String

    Public ReadOnly Property FormResult() As DialogFormResult
        Get
            FormResult = oFormResult
        End Get
    End Property

    Public ReadOnly Property NameList() As String
        Get
            NameList = sNameList
        End Get
    End Property

    Private Sub cmdAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdAnnulla.Click
        oFormResult = DialogFormResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdConferma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConferma.Click
        Try
            ' A name of only spaces is rejected, but a valid name is stored untrimmed, so " A "
            ' stays " A ".
            If Trim(txtNameList.Text) = "" Then
                Throw New Exception("Attenzione inserire un none litsa per la configurazione.")
            Else
                oFormResult = DialogFormResult.Confirm
                sNameList = txtNameList.Text
                Me.Close()
            End If

        Catch Ex As Exception
            ' The throw only routes the warning here, and the form stays open so the user can
            ' retry.
            MsgBox_EX(Ex.Message, MsgBoxStyle.Exclamation, "")
        End Try


    End Sub


    Private Sub FrmSaveListDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        LoadControlForm()
    End Sub

    Private Sub LoadControlForm()
        Call LoadControlTextBox(Controls)

    End Sub

    Private Function LoadControlTextBox(ByRef Contenitore As Object) As Boolean
        Try
            For Each ObjControl As Object In Contenitore
                ' Recurses into child containers first so nested text boxes also get the handler.
                ' The late-bound access to Controls needs Option Strict Off.
                If ObjControl.Controls.Count > 0 Then LoadControlTextBox(ObjControl.Controls)
                ' TypeName matches the exact runtime type name, so types derived from TextBox are
                ' skipped.
                Select Case TypeName(ObjControl)
                    Case "TextBox"
                        Dim TXTControl As TextBox = CType(ObjControl, TextBox)
                        AddHandler TXTControl.KeyDown, AddressOf Me.HandleTextBoxKeyDown
                End Select
            Next

            Return True
        Catch ex As Exception
            ' Any failure stops the walk. LoadControlForm discards this result.
            Return False
        End Try
    End Function

    Private Sub HandleTextBoxKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            ' Enter calls SendKeyTab, and other keys pass through untouched.
            SendKeyTab()
        End If
    End Sub

End Class
