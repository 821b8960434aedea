''' <summary>
''' Search dialog of the document grid: the field to search (one of the visible columns), the kind of
''' match (0 equal to, 1 contains, 2 starts with) and the text; Cerca closes it with OK.
''' </summary>
Public Class FrmSearch

    ''' <summary>
    ''' Set with the visible column names, each led by a pipe ("|NomeFile|Stato"), which become the
    ''' choices; read back as the field chosen.
    ''' </summary>
    Public Property SearchField() As String
        Get
            Return cboCampo.Text
        End Get
        Set(ByVal value As String)
            cboCampo.Items.Clear()
            For Each sCampo As String In Split(value, "|")
                If sCampo <> "" Then cboCampo.Items.Add(sCampo)
            Next
            If cboCampo.Items.Count > 0 Then cboCampo.SelectedIndex = 0
        End Set
    End Property

    ''' <summary>The field chosen when the dialog opens, when it is among the choices.</summary>
    Public WriteOnly Property SelectedRowField() As String
        Set(ByVal value As String)
            If cboCampo.Items.Contains(value) Then cboCampo.SelectedItem = value
        End Set
    End Property

    Public Property SrcValue() As String
        Get
            Return txtValore.Text
        End Get
        Set(ByVal value As String)
            txtValore.Text = value
        End Set
    End Property

    ''' <summary>The kind of match as text: "0" equal to, "1" contains, "2" starts with.</summary>
    Public Property SrcTipo() As String
        Get
            Return CStr(Math.Max(cboTipo.SelectedIndex, 0))
        End Get
        Set(ByVal value As String)
            cboTipo.SelectedIndex = Math.Min(Math.Max(CInt(Val(value)), 0), cboTipo.Items.Count - 1)
        End Set
    End Property

    Private Sub FrmSearch_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        txtValore.Focus()
    End Sub

End Class
