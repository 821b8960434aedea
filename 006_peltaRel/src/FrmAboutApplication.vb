' Fills the About dialog with the assembly's application info when the form loads, and closes the
' dialog when OK is clicked; the System.IO import serves the title fallback below.
Imports System.IO

Public NotInheritable Class FrmAboutApplication

    Private Sub FrmAboutApplication_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim sTitleApp As String

        ' Formatta il testo della finestra di dialogo in base alle informazioni dell'applicazione
        If My.Application.Info.Title <> "" Then
            sTitleApp = My.Application.Info.Title
        Else
            ' With no Title attribute set, the assembly name is used with its last dot suffix
            ' removed, so an assembly named "Tools.Viewer" would be shown as "Tools".
            sTitleApp = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If

        Me.Text = String.Format("Informazioni su {0}", sTitleApp)
        Me.LabelProductName.Text = My.Application.Info.ProductName
        Me.LabelVersion.Text = String.Format("Versione {0}", My.Application.Info.Version.ToString)
        Me.LabelCopyright.Text = My.Application.Info.Copyright
        Me.LabelCompanyName.Text = My.Application.Info.CompanyName
        Me.TextBoxDescription.Text = My.Application.Info.Description

    End Sub

    Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub
End Class
