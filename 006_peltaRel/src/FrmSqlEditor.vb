''' <summary>
''' Lets the user edit a SQL query and accepts it only after it runs successfully. The caller sets
''' ConfigList, whose ParamList.QuerySql fills the text box on Load, and ConExecuteList, which runs
''' the query on confirm. After the form closes, the caller reads FormResult and, when that is
''' Confirm, StrQuerySql.
''' </summary>
Public Class FrmSqlEditor
    Private oParmLists As StrList.ClsList
    Private oConfigList As ConfigList.ClsConfigList
    Private oSettingList As ListSetting.ClsSettingList
    Private oConExecuteList As DBConnection.ClsDBConnection
    ''' <summary>
    ''' Starts at 0, which is Cancel, so closing the window by any means other than the two buttons
    ''' reads as cancelled.
    ''' </summary>
    Private oFormResult As DialogFormResult
    ''' <summary>
    ''' Set only on confirm, so it stays Nothing after a cancel.
    ''' </summary>
    Private oStrQuerySql As String
    Public WriteOnly Property ConfigList As ConfigList.ClsConfigList
        Set(ByVal value As ConfigList.ClsConfigList)
            oConfigList = value
            oParmLists = oConfigList.ParamList
            oSettingList = oConfigList.SettingList
        End Set
    End Property
    Public WriteOnly Property ConExecuteList As DBConnection.ClsDBConnection
        Set(ByVal value As DBConnection.ClsDBConnection)
            oConExecuteList = value
        End Set
    End Property
    Public ReadOnly Property FormResult As DialogFormResult
        Get
            Return oFormResult
        End Get
    End Property
    Public ReadOnly Property StrQuerySql As String
        Get
            Return oStrQuerySql
        End Get
    End Property
    Private Sub cmdAnnulla_Click(sender As Object, e As EventArgs) Handles cmdAnnulla.Click
        oFormResult = DialogFormResult.Cancel
        Me.Close()
    End Sub
    Private Sub cmdConferma_Click(sender As Object, e As EventArgs) Handles cmdConferma.Click
        Dim sErrorList As String = ""
        Try
            ' A failing query shows its error text and leaves the form open, so FormResult and
            ' StrQuerySql keep their earlier values.
            If Not CheckQuerySql(sErrorList) Then
                Throw New Exception(sErrorList)
            End If
            oFormResult = DialogFormResult.Confirm
            oStrQuerySql = txtQuerySql.Text
            Me.Close()
        Catch ex As Exception
            MsgBox_EX("Attenzione impossibile confermare la query." & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "")
        End Try
    End Sub
    ''' <summary>
    ''' Running the text as SQL is the validation: any failure, including ConExecuteList not being
    ''' set, becomes False with the message in sErrorList.
    ''' </summary>
    Private Function CheckQuerySql(ByRef sErrorList As String) As Boolean
        Try
            If Not oConExecuteList.ExecuteSql(txtQuerySql.Text) Then
                Throw New Exception(oConExecuteList.DescriptionError)
            End If
            Return True
        Catch ex As Exception
            sErrorList = ex.Message
            Return False
        End Try
    End Function
    Private Sub FrmSqlEditor_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadStrutturaQuery()
    End Sub
    Private Sub LoadStrutturaQuery()
        Try
            txtQuerySql.Text = oConfigList.ParamList.QuerySql

        Catch ex As Exception

        End Try
    End Sub
    Public Enum DialogFormResult
        Cancel = 0
        Confirm = 1
    End Enum
End Class
