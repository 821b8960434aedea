' Holds the document status values, the workflow key and document-type names passed to TurboDoc,
' and a pair of text helpers. FormattaText encodes CR/LF pairs as the literal token "VBCRLF", and
' AnalizzaTesto turns that token back into CR/LF.
Imports Microsoft.VisualBasic

Module ModTurboDoc

    Public Enum StatoDocumento As Integer
        DocumentoError = -1
        DocumentoNuovo = 0
        ''' <summary>
        ''' Shares the value 0 with DocumentoNuovo, so a status of 0 compares equal to both names.
        ''' </summary>
        DocumentoInserito = 0
        DocumentoXml = 1
        DocumentoTrasferito = 2
    End Enum

    ' * Id del Workflow
    Public Const WORKFLOW_KEY As String = "WFLOWTDOC"


    ' * Tipi documento
    Public Const FATTURA_VENDITA As String = "Fattura di Vendita"
    Public Const FATTURA_ACQUISTO As String = "Fattura di Acquisto"

    ''' <summary>
    ''' Reverses FormattaText: "aVBCRLFb" becomes "a", CR/LF, "b". The comparison is text-based, so
    ''' "vbcrlf" in any case is also converted. Nothing is treated as an empty string.
    ''' </summary>
    Public Function AnalizzaTesto(ByVal sText As String) As String
        Try
            If sText Is Nothing Then sText = ""
            AnalizzaTesto = Replace(C2Str(sText), "VBCRLF", ControlChars.CrLf, , , CompareMethod.Text)
        Catch ex As Exception
            AnalizzaTesto = sText
        End Try
    End Function

    ''' <summary>
    ''' Whitespace-only or Nothing input returns "", so blank text is never sent as spaces.
    ''' Otherwise "a", CR/LF, "b" becomes "aVBCRLFb".
    ''' </summary>
    Public Function FormattaText(ByVal sText As String) As String
        Try
            If Trim(sText) = "" Then
                FormattaText = ""
            Else
                FormattaText = Replace(C2Str(sText), ControlChars.CrLf, "VBCRLF", , , CompareMethod.Text)
            End If
        Catch ex As Exception
            FormattaText = sText
        End Try
    End Function

End Module
