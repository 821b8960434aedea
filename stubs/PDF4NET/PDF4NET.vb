' Stand-in for the O2S.Components.PDF4NET library, which is not to be had here: only the members that
' 009's ModO2Solution calls (read a PDF, see whether it is protected or had to be repaired, take its
' pages into a new document, save it), doing the work with PDFsharp.
Imports System.Linq
Imports System.Collections.Generic
Imports PdfSharp.Pdf.IO
Imports SharpDocument = PdfSharp.Pdf.PdfDocument
Imports SharpPage = PdfSharp.Pdf.PdfPage

Namespace O2S.Components.PDF4NET

    Public Enum PDFVersion
        PDF13 = 13
    End Enum

    Public Class PDFDocumentInformation
        Public Property Author As String = ""
        Public Property Creator As String = ""
        Public Property CreationDate As Date = Now
    End Class

    Public Class PDFPageCollection
        Private ReadOnly oDoc As SharpDocument

        Friend Sub New(ByVal doc As SharpDocument)
            oDoc = doc
        End Sub

        ''' <summary>Imports the page into the document that owns this collection.</summary>
        Public Sub Add(ByVal page As PDFFile.PDFImportedPage)
            oDoc.AddPage(page.Page)
        End Sub
    End Class

    Public Class PDFDocument
        Private ReadOnly oDoc As New SharpDocument

        ''' <summary>The library's licence key: kept as given, nothing checks it.</summary>
        Public Property SerialNumber As String = ""
        Public Property DocumentInformation As PDFDocumentInformation
        Public ReadOnly Property Pages As PDFPageCollection

        Public Sub New()
            Pages = New PDFPageCollection(oDoc)
        End Sub

        Public Property PDFVersion As PDFVersion
            Get
                Return CType(oDoc.Version, PDFVersion)
            End Get
            Set(ByVal value As PDFVersion)
                oDoc.Version = CInt(value)
            End Set
        End Property

        Private Sub ApplyInformation()
            If DocumentInformation Is Nothing Then Exit Sub
            oDoc.Info.Author = DocumentInformation.Author
            oDoc.Info.Creator = DocumentInformation.Creator
            oDoc.Info.CreationDate = DocumentInformation.CreationDate
        End Sub

        Public Sub Save(ByVal sFileName As String)
            ApplyInformation()
            oDoc.Save(sFileName)
        End Sub

        Public Function GetPDFAsByteArray() As Byte()
            ApplyInformation()
            Using ms As New MemoryStream
                oDoc.Save(ms, False)
                Return ms.ToArray()
            End Using
        End Function
    End Class

End Namespace

Namespace O2S.Components.PDF4NET.PDFFile

    Public Class PDFSecurityManager
        Public ReadOnly Property AllowModifyDocument As Boolean

        Friend Sub New(ByVal bAllowModify As Boolean)
            AllowModifyDocument = bAllowModify
        End Sub
    End Class

    Public Class PDFImportedPage
        Friend ReadOnly Page As SharpPage

        Friend Sub New(ByVal oPage As SharpPage)
            Page = oPage
        End Sub
    End Class

    ''' <summary>An existing PDF opened for reading its pages.</summary>
    Public Class PDFFile
        Private oDoc As SharpDocument

        ''' <summary>Nothing for a file without encryption, as the library has it.</summary>
        Public ReadOnly Property SecurityManager As PDFSecurityManager
        ''' <summary>True when the cross-reference offset the file gives does not lead to its table,
        ''' so that the reader had to rebuild it.</summary>
        Public ReadOnly Property IsRepaired As Boolean

        Private Sub New(ByVal bytes() As Byte)
            IsRepaired = Not XRefIsSound(bytes)
            If IsRepaired Then bytes = RebuildXRef(bytes)
            oDoc = PdfReader.Open(New MemoryStream(bytes), PdfDocumentOpenMode.Import)
            If oDoc.SecuritySettings.IsEncrypted Then
                SecurityManager = New PDFSecurityManager(oDoc.SecuritySettings.PermitModifyDocument)
            End If
        End Sub

        Public Shared Function FromFile(ByVal sFileName As String) As PDFFile
            Return New PDFFile(File.ReadAllBytes(sFileName))
        End Function

        ''' <summary>Reads the whole stream from its start, so the same stream can be read again.</summary>
        Public Shared Function FromStream(ByVal oStream As Stream) As PDFFile
            Using ms As New MemoryStream
                If oStream.CanSeek Then oStream.Position = 0
                oStream.CopyTo(ms)
                Return New PDFFile(ms.ToArray())
            End Using
        End Function

        Public ReadOnly Property PagesCount As Integer
            Get
                Return oDoc.PageCount
            End Get
        End Property

        Public Function ExtractPage(ByVal iPage As Integer) As PDFImportedPage
            Return New PDFImportedPage(oDoc.Pages(iPage))
        End Function

        Public Sub Close()
            oDoc = Nothing
        End Sub

        ' Appends a cross-reference table made from the objects found in the file ("n g obj", the last of
        ' each number), with the last trailer less its /Prev, so that the reader finds every object.
        Private Shared Function RebuildXRef(ByVal bytes() As Byte) As Byte()
            Dim sText As String = System.Text.Encoding.GetEncoding(28591).GetString(bytes)
            Dim oOffsets As New SortedDictionary(Of Integer, Integer)
            For Each m As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(sText, "(?<![0-9])(\d+)\s+\d+\s+obj\b")
                oOffsets(CInt(m.Groups(1).Value)) = m.Index
            Next
            Dim iTrailer As Integer = sText.LastIndexOf("trailer", StringComparison.Ordinal)
            If iTrailer < 0 OrElse oOffsets.Count = 0 Then Return bytes
            Dim iEnd As Integer = sText.IndexOf("startxref", iTrailer, StringComparison.Ordinal)
            If iEnd < 0 Then iEnd = sText.Length
            Dim iSize As Integer = oOffsets.Keys.Max() + 1
            Dim sDict As String = sText.Substring(iTrailer + 7, iEnd - iTrailer - 7).Trim()
            sDict = System.Text.RegularExpressions.Regex.Replace(sDict, "/Prev\s+\d+", "")
            sDict = System.Text.RegularExpressions.Regex.Replace(sDict, "/Size\s+\d+", "/Size " & iSize)
            Dim sXRef As New System.Text.StringBuilder(vbLf & "xref" & vbLf & "0 " & iSize & vbLf)
            For n As Integer = 0 To iSize - 1
                If n > 0 AndAlso oOffsets.ContainsKey(n) Then
                    sXRef.Append(oOffsets(n).ToString("D10") & " 00000 n" & vbCrLf)
                Else
                    sXRef.Append("0000000000 65535 f" & vbCrLf)
                End If
            Next
            sXRef.Append("trailer" & vbLf & sDict & vbLf & "startxref" & vbLf & (bytes.Length + 1) & vbLf & "%%EOF" & vbLf)
            Return bytes.Concat(System.Text.Encoding.ASCII.GetBytes(sXRef.ToString())).ToArray()
        End Function

        ' The last "startxref" of the file gives the offset of its cross-reference table, or of its
        ' cross-reference stream object ("n g obj").
        Private Shared Function XRefIsSound(ByVal bytes() As Byte) As Boolean
            Dim sText As String = System.Text.Encoding.ASCII.GetString(bytes)
            Dim iPos As Integer = sText.LastIndexOf("startxref", StringComparison.Ordinal)
            If iPos < 0 Then Return False
            Dim sRest As String = sText.Substring(iPos + 9).TrimStart()
            Dim iLen As Integer = 0
            While iLen < sRest.Length AndAlso Char.IsDigit(sRest(iLen))
                iLen += 1
            End While
            Dim lOffset As Long
            If Not Long.TryParse(sRest.Substring(0, iLen), lOffset) OrElse lOffset >= bytes.Length Then Return False
            Dim sAt As String = sText.Substring(CInt(lOffset), Math.Min(40, bytes.Length - CInt(lOffset)))
            Return sAt.StartsWith("xref") OrElse System.Text.RegularExpressions.Regex.IsMatch(sAt, "^\d+\s+\d+\s+obj")
        End Function
    End Class

End Namespace
