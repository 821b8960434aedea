''' <summary>
''' Settings dialog for the site configuration. On load it copies the current site values and the
''' two base paths from shared state into text boxes, and the browse buttons fill those boxes with
''' chosen folders. On confirm it first creates the web site, then writes the edited values back to
''' shared state and saves them. ResultForm lets the caller know whether that whole sequence
''' completed.
''' </summary>
Public Class FrmImpostazioni

    Dim bResultForm As Boolean

    Public ReadOnly Property ResultForm() As Boolean
        Get
            ResultForm = bResultForm
        End Get
    End Property

    Private Sub cmdEsci_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEsci.Click
        Me.Close()
    End Sub

    Private Sub FrmImpostazioni_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ' Reset on every load, so a reused form instance never reports an earlier success.
            bResultForm = False

            'aggiorna dati attuali
            txtNomeSito.Text = RootSite.NomeSito
            txtPathSito.Text = RootSite.PathSito
            ' An empty stored type is shown as "http", so confirming without editing saves "http"
            ' in place of the empty value.
            txtTipo.Text = IIf(RootSite.Tipo <> "", RootSite.Tipo, "http")
            txtIndirizzoIP.Text = RootSite.Server
            txtPorta.Text = RootSite.Porta
            txtPathSitoBase.Text = sPathSitoBase
            txtPathServizioBase.Text = sPathServizioBase

        Catch ex As Exception

        End Try

    End Sub

    Private Sub cmdConferma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConferma.Click
        Try

            ' The site is created before anything is stored, so on failure error 1000 reaches the
            ' Catch, which shows its text and leaves the form open with shared state unchanged.
            If CreateWebSite(txtNomeSito.Text, txtPathSito.Text, txtIndirizzoIP.Text, txtPorta.Text) = False Then
                Err.Raise(1000, Description:="Errore nella creazione del sito '" & txtNomeSito.Text & "'")
            End If

            'salva dati 
            RootSite.NomeSito = txtNomeSito.Text
            RootSite.PathSito = txtPathSito.Text
            RootSite.Tipo = txtTipo.Text
            RootSite.Server = txtIndirizzoIP.Text
            RootSite.Porta = txtPorta.Text
            sPathSitoBase = txtPathSitoBase.Text
            sPathServizioBase = txtPathServizioBase.Text

            SaveImpostazioni()
            ' Set only after SaveImpostazioni returns. If saving throws, the shared fields are
            ' already updated but ResultForm stays False.
            bResultForm = True
            MsgBox("Impostazioni salvate correttamente", vbInformation)
            Me.Close()

        Catch ex As Exception

            MsgBox(Err.Description, vbExclamation)

        End Try

    End Sub

    Private Sub cmdSelPathSito_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelPathSito.Click
        ' The current text is passed to OpenFolder, and its return value replaces the box
        ' contents.
        txtPathSito.Text = ModUtility.OpenFolder(sPathEXE, txtPathSito.Text, "Selezione percorso fisico del sito")
    End Sub

    Private Sub cmdOpenFld_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOpenFld.Click
        txtPathSitoBase.Text = ModUtility.OpenFolder(sPathEXE, txtPathSitoBase.Text, "Selezione percorso fisico del sito base")
    End Sub

    Private Sub cmdOpenFld2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOpenFld2.Click
        txtPathServizioBase.Text = ModUtility.OpenFolder(sPathEXE, txtPathServizioBase.Text, "Selezione percorso fisico del servizio base")
    End Sub

End Class
