' Stand-in for ComponentOne True DBGrid (C1.Win.C1TrueDBGrid): ExportToPDF, handed on to PDFsharp.
' The visible columns and the rows shown are written as a table, page after page (A4 landscape).

Imports PdfSharp.Drawing
Imports PdfSharp.Fonts
Imports PdfSharp.Pdf

Namespace BaseGrid

    Partial Public Class Frame

        ''' <summary>Writes the visible columns and the rows of the list to a PDF file.</summary>
        Public Sub ExportToPDF(ByVal fileName As String)
            SystemFontResolver.Register()
            Dim cols As List(Of Integer) = ExportColumns()
            Dim rows As List(Of Integer) = ExportRows(RowSelectorEnum.AllRows)
            Dim fHead As New XFont(SystemFontResolver.Family, 8, XFontStyleEx.Bold)
            Dim fCell As New XFont(SystemFontResolver.Family, 8, XFontStyleEx.Regular)
            Dim dMargin As Double = 30, dLine As Double = 13
            Using doc As New PdfDocument
                Dim page As PdfPage = Nothing
                Dim gfx As XGraphics = Nothing
                Dim y As Double = 0
                Dim widths As New List(Of Double)
                Dim iRow As Integer = -1
                Do
                    If page Is Nothing OrElse y + dLine > page.Height.Point - dMargin Then
                        If gfx IsNot Nothing Then gfx.Dispose()
                        page = doc.AddPage()
                        page.Orientation = PdfSharp.PageOrientation.Landscape
                        gfx = XGraphics.FromPdfPage(page)
                        If widths.Count = 0 Then
                            Dim dTot As Double = 0
                            For Each c As Integer In cols
                                dTot += Math.Max(InnerGrid.Columns(c).Width, 20)
                            Next
                            For Each c As Integer In cols
                                widths.Add((page.Width.Point - 2 * dMargin) * Math.Max(InnerGrid.Columns(c).Width, 20) / Math.Max(dTot, 1))
                            Next
                        End If
                        y = dMargin
                        Dim xh As Double = dMargin
                        For i As Integer = 0 To cols.Count - 1
                            gfx.DrawRectangle(XBrushes.LightGray, xh, y, widths(i), dLine)
                            DrawClipped(gfx, Columns(cols(i)).Caption, fHead, xh, y, widths(i), dLine)
                            xh += widths(i)
                        Next
                        y += dLine
                    End If
                    iRow += 1
                    If iRow >= rows.Count Then Exit Do
                    Dim x As Double = dMargin
                    For i As Integer = 0 To cols.Count - 1
                        DrawClipped(gfx, CellText(rows(iRow), cols(i)), fCell, x, y, widths(i), dLine)
                        x += widths(i)
                    Next
                    gfx.DrawLine(XPens.LightGray, dMargin, y + dLine, page.Width.Point - dMargin, y + dLine)
                    y += dLine
                Loop
                If gfx IsNot Nothing Then gfx.Dispose()
                doc.Save(fileName)
            End Using
        End Sub

        Private Shared Sub DrawClipped(ByVal gfx As XGraphics, ByVal s As String, ByVal f As XFont, ByVal x As Double, ByVal y As Double, ByVal w As Double, ByVal h As Double)
            If String.IsNullOrEmpty(s) Then Exit Sub
            While s.Length > 1 AndAlso gfx.MeasureString(s, f).Width > w - 4
                s = s.Substring(0, s.Length - 1)
            End While
            gfx.DrawString(s, f, XBrushes.Black, New XRect(x + 2, y, w - 4, h), XStringFormats.CenterLeft)
        End Sub

    End Class

    ''' <summary>
    ''' PDFsharp finds no fonts by itself outside Windows: this hands it the system's DejaVu Sans
    ''' (or the first TrueType font fc-match names), unless a resolver is already set.
    ''' </summary>
    Friend Class SystemFontResolver
        Implements IFontResolver
        Friend Const Family As String = "GridSans"
        Private Shared ReadOnly oLock As New Object
        Private ReadOnly oFiles As New Dictionary(Of String, String)

        Friend Shared Sub Register()
            SyncLock oLock
                If GlobalFontSettings.FontResolver Is Nothing Then GlobalFontSettings.FontResolver = New SystemFontResolver
            End SyncLock
        End Sub

        Private Sub New()
            oFiles("regular") = FindFont("DejaVuSans.ttf", "sans")
            oFiles("bold") = FindFont("DejaVuSans-Bold.ttf", "sans:bold")
        End Sub

        Private Shared Function FindFont(ByVal sName As String, ByVal sPattern As String) As String
            ' The fixed font folders are checked first, then the system font folder. If no file is
            ' found, fc-match is asked. If none of these gives a file, the constructor throws, and
            ' Register leaves no resolver set.
            For Each sDir As String In {"/usr/share/fonts/truetype/dejavu", "/usr/share/fonts/TTF", "/usr/share/fonts/dejavu", Environment.GetFolderPath(Environment.SpecialFolder.Fonts)}
                If Not String.IsNullOrEmpty(sDir) AndAlso System.IO.File.Exists(System.IO.Path.Combine(sDir, sName)) Then Return System.IO.Path.Combine(sDir, sName)
            Next
            Try
                Dim psi As New Diagnostics.ProcessStartInfo("fc-match", "-f %{file} " & sPattern) With {.UseShellExecute = False, .RedirectStandardOutput = True}
                Using p As Diagnostics.Process = Diagnostics.Process.Start(psi)
                    Dim s As String = p.StandardOutput.ReadToEnd().Trim()
                    p.WaitForExit()
                    If System.IO.File.Exists(s) Then Return s
                End Using
            Catch ex As Exception
            End Try
            Throw New System.IO.FileNotFoundException("Nessun font TrueType trovato per l'esportazione PDF.")
        End Function

        Public Function ResolveTypeface(ByVal familyName As String, ByVal bold As Boolean, ByVal italic As Boolean) As FontResolverInfo Implements IFontResolver.ResolveTypeface
            ' Every request resolves to the same regular or bold face. The family name and the
            ' italic flag are ignored, so italic text is drawn upright.
            Return New FontResolverInfo(If(bold, "bold", "regular"))
        End Function

        Public Function GetFont(ByVal faceName As String) As Byte() Implements IFontResolver.GetFont
            Return System.IO.File.ReadAllBytes(oFiles(faceName))
        End Function
    End Class

End Namespace
