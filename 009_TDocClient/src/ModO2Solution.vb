' PDF files or streams are validated and normalized with the PDF4NET library. CheckPDFDocument
' opens the document and rejects it if its security settings forbid modification, if the library
' had to repair it, or if extracting the first page throws. NormalizePDFDocument rebuilds the
' document by copying every page into a new PDFDocument with fixed document information. The file
' overload saves the result to a Norm subfolder, and the stream overload returns it as bytes. With
' its check enabled, normalization runs only when CheckPDFDocument fails; a document that passes
' is left as it is.
Imports Microsoft.VisualBasic
Imports System.ServiceModel
Imports O2S.Components.PDF4NET
Imports O2S.Components.PDF4NET.Graphics
Imports O2S.Components.PDF4NET.Graphics.Shapes
Imports O2S.Components.PDF4NET.Graphics.Fonts
Imports PDFView
Imports System.Drawing.Imaging
Imports System.IO

Module ModO2Solution

#Region " PDF4NET SERIAL NUMBER "
    ''' <summary>
    ''' Assigned to SerialNumber on every PDFDocument that the normalize routines create.
    ''' </summary>
    Public PDF4NET_SerialNumber As String = "YOUR-PDF4NET-SERIAL-NUMBER"
#End Region

    ' ** Gestione del PDf
    ' Verifica che il documento possa essere utilizzato da TurbDoc
    Public Function CheckPDFDocument(ByVal sFilePDF As String, _
                                     Optional ByRef sDescErr As String = "") As Boolean
        Dim oPDFFile As PDFFile.PDFFile = Nothing

        Try
            oPDFFile = PDFFile.PDFFile.FromFile(sFilePDF)
            '
            If Not oPDFFile.SecurityManager Is Nothing Then
                If Not oPDFFile.SecurityManager.AllowModifyDocument Then
                    Throw New Exception("Impossibile modificare il file.")
                End If
            End If
            '
            If oPDFFile.IsRepaired Then
                Throw New Exception("Documento riparato da O2Solution")
            End If
            '
            oPDFFile.ExtractPage(0)
            oPDFFile.Close()
            ' Clearing the variable after Close keeps the Finally block from closing the file a
            ' second time.
            oPDFFile = Nothing
            '
            Return True
            '
        Catch ex As Exception
            ' Err.Description carries the caught exception's message, e.g. "Impossibile modificare
            ' il file." for a protected document.
            sDescErr = Err.Description
            Return False
        Finally
            If Not oPDFFile Is Nothing Then
                oPDFFile.Close()
            End If
            oPDFFile = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same checks as the file overload but reads the document from oStreamFile; the stream is
    ''' handed to the library and not closed here.
    ''' </summary>
    Public Function CheckPDFDocument(ByVal oStreamFile As Stream, _
                                     Optional ByRef sDescErr As String = "") As Boolean
        Dim oPDFFile As O2S.Components.PDF4NET.PDFFile.PDFFile = Nothing

        Try
            oPDFFile = PDFFile.PDFFile.FromStream(oStreamFile)
            '
            If Not oPDFFile.SecurityManager Is Nothing Then
                If Not oPDFFile.SecurityManager.AllowModifyDocument Then
                    Throw New Exception("Impossibile modificare il file.")
                End If
            End If
            '
            If oPDFFile.IsRepaired Then
                Throw New Exception("Documento riparato da O2Solution")
            End If
            '
            oPDFFile.ExtractPage(0)
            oPDFFile.Close()
            oPDFFile = Nothing
            '
            Return True
            '
        Catch ex As Exception
            sDescErr = Err.Description
            Return False
        Finally
            If Not oPDFFile Is Nothing Then
                oPDFFile.Close()
            End If
            oPDFFile = Nothing
        End Try
    End Function

    ' Normalizza il documento passato
    Public Function NormalizePDFDocument(ByRef sFilePDF As String, _
                                         Optional ByVal bCheckPDFDocument As Boolean = True, _
                                         Optional ByRef sDescErr As String = "") As Boolean
        Dim oPDFFile As PDFFile.PDFFile = Nothing
        Dim oNewPDF As PDFDocument
        Dim oPDFDocInfo As PDFDocumentInformation
        Dim oPDFPage As PDFFile.PDFImportedPage = Nothing
        Dim bCheck As Boolean
        Dim sError As String = ""
        Dim sPathPDF As String
        Dim sNomePDF As String
        Dim nPage As Integer
        '
        Try
            ' ----------------------------------------
            ' Verifica la validita del PDF in ingresso
            ' ----------------------------------------
            bCheck = True
            If bCheckPDFDocument Then
                ' A True from the check clears bCheck, so a valid document is not rebuilt and the
                ' function returns True without writing a file. Rebuilding happens when the check
                ' fails or when bCheckPDFDocument is False.
                If CheckPDFDocument(sFilePDF, sError) Then bCheck = False
            End If
            '
            If bCheck Then
                ' Estarrae le componenti del file PDF
                sPathPDF = GetPathFile(sFilePDF, False)
                ' sFilePDF is ByRef but never reassigned, so after the call it still names the
                ' original file, not the normalized copy.
                sNomePDF = GetNomeFile(sFilePDF, False)
                ' Procede con la creazione del documento
                ' --------------------------------------
                oPDFFile = PDFFile.PDFFile.FromFile(sFilePDF)
                oNewPDF = New PDFDocument
                ' Only this file overload fixes the output version; the stream overload keeps the
                ' library default.
                oNewPDF.PDFVersion = PDFVersion.PDF13
                oNewPDF.SerialNumber = PDF4NET_SerialNumber
                ' Aggiunge tutte le pagine del documento
                For nPage = 0 To oPDFFile.PagesCount - 1
                    oPDFPage = oPDFFile.ExtractPage(nPage)
                    oNewPDF.Pages.Add(oPDFPage)
                Next
                '
                oPDFFile.Close()
                oPDFFile = Nothing
                ' Preparo il documento informativo
                oPDFDocInfo = New PDFDocumentInformation
                oPDFDocInfo.Author = "Mivovex"
                ' The document information is replaced completely, so the original author and
                ' title are not carried over.
                oPDFDocInfo.CreationDate = Now
                oPDFDocInfo.Creator = "TDocClient"
                oNewPDF.DocumentInformation = oPDFDocInfo
                ' Salva il nuovo file
                oNewPDF.Save(sPathPDF & "Norm\" & sNomePDF)
            End If
            '
            Return True
            '
        Catch ex As Exception
            ' Unlike CheckPDFDocument, this reports ex.Message directly.
            sDescErr = ex.Message
            Return False
        Finally
            oPDFDocInfo = Nothing
            If Not oPDFFile Is Nothing Then
                oPDFFile.Close()
            End If
            oPDFFile = Nothing
            oNewPDF = Nothing
            oPDFPage = Nothing
        End Try
    End Function

    ' Normalizza il documento passato
    Public Function NormalizePDFDocument(ByVal oStreamFile As Stream, _
                                         ByRef oByteStreamFile() As Byte, _
                                         Optional ByVal bCheckPDFDocument As Boolean = True, _
                                         Optional ByRef sDescErr As String = "") As Boolean
        Dim oPDFFile As O2S.Components.PDF4NET.PDFFile.PDFFile
        Dim oNewPDF As O2S.Components.PDF4NET.PDFDocument
        Dim oPDFDocInfo As O2S.Components.PDF4NET.PDFDocumentInformation
        Dim oPDFPage As PDFFile.PDFImportedPage = Nothing
        Dim bCheck As Boolean
        Dim sError As String = ""
        Dim nPage As Integer
        '
        Try
            ' ----------------------------------------
            ' Verifica la validita del PDF in ingresso
            ' ----------------------------------------
            bCheck = True
            If bCheckPDFDocument Then
                ' The check and the rebuild both read from the same oStreamFile.
                If CheckPDFDocument(oStreamFile, sError) Then bCheck = False
            End If
            '
            If bCheck Then
                ' Procede con la creazione del documento
                ' --------------------------------------
                oPDFFile = O2S.Components.PDF4NET.PDFFile.PDFFile.FromStream(oStreamFile)
                oNewPDF = New O2S.Components.PDF4NET.PDFDocument
                ' No PDFVersion is set here, unlike the file overload.
                oNewPDF.SerialNumber = PDF4NET_SerialNumber
                ' Aggiunge tutte le pagine del documento
                For nPage = 0 To oPDFFile.PagesCount - 1
                    oPDFPage = oPDFFile.ExtractPage(nPage)
                    oNewPDF.Pages.Add(oPDFPage)
                Next
                '
                oPDFFile.Close()
                oPDFFile = Nothing
                ' Preparo il documento informativo
                oPDFDocInfo = New O2S.Components.PDF4NET.PDFDocumentInformation
                oPDFDocInfo.Author = "Mivovex"
                oPDFDocInfo.CreationDate = Now
                oPDFDocInfo.Creator = "TDocClient"
                ' The result is returned only through oByteStreamFile; when no rebuild happens,
                ' that argument is left exactly as the caller passed it.
                oNewPDF.DocumentInformation = oPDFDocInfo
                ' Salva il nuovo file
                oByteStreamFile = oNewPDF.GetPDFAsByteArray
            End If
            '
            Return True
            '
        Catch ex As Exception
            sDescErr = ex.Message
            Return False
        Finally
            oPDFDocInfo = Nothing
            oPDFFile = Nothing
            oNewPDF = Nothing
            oPDFPage = Nothing
        End Try
    End Function

End Module
