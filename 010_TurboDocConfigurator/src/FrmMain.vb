Imports System.DirectoryServices

''' <summary>
''' Main form: loads Config.xml, lists the sites installed under the root site and opens the
''' settings and the site forms.
''' </summary>
Public Class FrmMain

    Private Sub FrmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CreateConfigFile()
        ReadImpostazioni()
        LoadSiti()
    End Sub

    ''' <summary>
    ''' The virtual folders of the root site, each site without its "Service" folder. A root site
    ''' not yet created leaves the list empty.
    ''' </summary>
    Public Sub LoadSiti()
        lblRootSite.Text = "Sito radice: " & RootSite.NomeSito & "   " & RootSite.Tipo & "://" & RootSite.Server & ":" & RootSite.Porta & "/"
        lstSiti.View = IIf(iListView = 2, View.List, View.LargeIcon)
        lstSiti.Items.Clear()
        Try
            Dim lNomi As New List(Of String)
            For Each vDir As DirectoryEntry In New DirectoryEntry("IIS://" & RootSite.Server & "/W3SVC/" & getSiteIdByName(RootSite.Server, RootSite.NomeSito) & "/Root").Children
                If vDir.SchemaClassName = "IIsWebVirtualDir" Then lNomi.Add(vDir.Name)
            Next
            For Each sNome As String In lNomi
                If Not (sNome.EndsWith("Service") AndAlso lNomi.Contains(sNome.Substring(0, sNome.Length - 7))) Then lstSiti.Items.Add(sNome)
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmdImpostazioni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImpostazioni.Click
        Dim frm As New FrmImpostazioni
        frm.ShowDialog(Me)
        If frm.ResultForm Then LoadSiti()
    End Sub

    Private Sub cmdNuovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNuovo.Click
        ApriSito("I", "")
    End Sub

    Private Sub cmdModifica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdModifica.Click, lstSiti.DoubleClick
        If lstSiti.SelectedItems.Count > 0 Then ApriSito("V", lstSiti.SelectedItems(0).Text)
    End Sub

    Private Sub ApriSito(ByVal sStato As String, ByVal sSito As String)
        Dim frm As New FrmWebSite
        frm.StatoForm = sStato
        frm.SitoWeb = sSito
        frm.ShowDialog(Me)
        If frm.ResultForm Then LoadSiti()
    End Sub

    ''' <summary>Switches the list between icons (1) and list (2) and keeps the choice in Config.xml.</summary>
    Private Sub cmdVista_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVista.Click
        iListView = IIf(iListView = 2, 1, 2)
        UpdateTabConfig("Setting", "ListView", iListView)
        LoadSiti()
    End Sub

    Private Sub cmdEsci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEsci.Click
        Me.Close()
    End Sub

End Class
