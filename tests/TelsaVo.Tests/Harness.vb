''' <summary>
''' Hosts OCR_Pdf on a shown form, as a program does, records its events, and makes the PDF and
''' images with the text the tests read.
''' </summary>
Public Class Harness
    Implements IDisposable

    Public Const TESSDATA As String = "/usr/share/tesseract-ocr/5/tessdata"

    Public ReadOnly Form As New Form()
    Public WithEvents Ocr As New TelsaVo.OCR_Pdf()
    Public ReadOnly Host As New Panel()
    Public Risultati As Collection
    Public Errori As New List(Of String)
    Public Progressi As New List(Of Integer)
    Private ReadOnly tmp As String = Path.Combine(Path.GetTempPath(), "telsavo-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(tmp)
        Ocr.PathOCR = TESSDATA
        Host.SetBounds(0, 0, 600, 200)
        Form.ClientSize = New Size(1400, 900)
        Form.Controls.Add(Host)
        Form.Controls.Add(Ocr)
        Ocr.SetBounds(0, 200, 1400, 700)
        Form.Show()
        Application.DoEvents()
    End Sub

    Public ReadOnly Property Panel2 As Panel
        Get
            Return CType(Ocr.Controls("Panel2"), Panel)
        End Get
    End Property

    Private Sub Ocr_JobDone(ByVal r As Collection) Handles Ocr.JobDone
        Risultati = r
    End Sub

    Private Sub Ocr_Errore(ByVal m As String) Handles Ocr.Errore
        Errori.Add(m)
    End Sub

    Private Sub Ocr_ProgressBar(ByVal v As Integer) Handles Ocr.ProgressBar
        ' Kept only when it arrives on the form's thread, where a host may touch its controls.
        If Not Ocr.InvokeRequired Then Progressi.Add(v)
    End Sub

    ''' <summary>Pumps the form's messages until JobDone or an error arrives; the words read, joined.</summary>
    Public Function Attendi() As String
        Dim limite = DateTime.Now.AddSeconds(60)
        While Risultati Is Nothing And Errori.Count = 0 And DateTime.Now < limite
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        If Risultati Is Nothing Then Return Nothing
        Return String.Join(" ", Risultati.Cast(Of String)())
    End Function

    ''' <summary>Raises a mouse event on a control, so its handlers run as for the user's mouse.</summary>
    Public Shared Sub Mouse(ByVal c As Control, ByVal evento As String, ByVal x As Integer, ByVal y As Integer, Optional ByVal clicks As Integer = 1)
        Dim m = GetType(Control).GetMethod("OnMouse" & evento, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        m.Invoke(c, New Object() {New MouseEventArgs(MouseButtons.Left, clicks, x, y, 0)})
    End Sub

    ''' <summary>A drag over the host's panel on the bitmap, read as a decimal, as a host program does it.</summary>
    Public Sub Trascina(ByVal b As Bitmap, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer)
        Ocr.Pnl_MouseDown(b, Host, New MouseEventArgs(MouseButtons.Left, 1, x1, y1, 0))
        Ocr.Pnl_MouseMove(Host, New MouseEventArgs(MouseButtons.Left, 1, x2, y2, 0))
        Ocr.Pnl_MouseUp(Host, New MouseEventArgs(MouseButtons.Left, 1, x2, y2, 0), TelsaVo.OCR_Pdf.TipoCampo.DECIMALE)
    End Sub

    ''' <summary>One page of 595 x 842 points with each line of text in 24-point Times bold.</summary>
    Public Function Pdf(ByVal ParamArray righe() As String) As String
        Dim testo As New Text.StringBuilder("BT /F1 24 Tf 72 770 Td 40 TL")
        For Each r In righe
            testo.Append(" (" & r & ") Tj T*")
        Next
        testo.Append(" ET")
        Dim oggetti() As String = {
            "<< /Type /Catalog /Pages 2 0 R >>",
            "<< /Type /Pages /Kids [3 0 R] /Count 1 >>",
            "<< /Type /Page /Parent 2 0 R /MediaBox [0 0 595 842] /Contents 4 0 R /Resources << /Font << /F1 5 0 R >> >> >>",
            "<< /Length " & testo.Length & " >>" & vbLf & "stream" & vbLf & testo.ToString() & vbLf & "endstream",
            "<< /Type /Font /Subtype /Type1 /BaseFont /Times-Bold >>"}
        Dim pdfText As New Text.StringBuilder("%PDF-1.4" & vbLf)
        Dim offsets As New List(Of Integer)
        For i = 0 To oggetti.Length - 1
            offsets.Add(pdfText.Length)
            pdfText.Append((i + 1) & " 0 obj" & vbLf & oggetti(i) & vbLf & "endobj" & vbLf)
        Next
        Dim xref = pdfText.Length
        pdfText.Append("xref" & vbLf & "0 " & (oggetti.Length + 1) & vbLf & "0000000000 65535 f " & vbLf)
        For Each o In offsets
            pdfText.Append(o.ToString("0000000000") & " 00000 n " & vbLf)
        Next
        pdfText.Append("trailer" & vbLf & "<< /Size " & (oggetti.Length + 1) & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & xref & vbLf & "%%EOF" & vbLf)
        Dim file = Path.Combine(tmp, "doc.pdf")
        IO.File.WriteAllText(file, pdfText.ToString(), Text.Encoding.ASCII)
        Return file
    End Function

    ''' <summary>A white bitmap with each line of text in black from the left edge, 80 pixels apart.</summary>
    Public Shared Function Immagine(ByVal ParamArray righe() As String) As Bitmap
        Dim b As New Bitmap(600, 40 + 80 * righe.Length)
        Using g = Graphics.FromImage(b), f As New Font("DejaVu Sans", 36)
            g.Clear(Color.White)
            For i = 0 To righe.Length - 1
                g.DrawString(righe(i), f, Brushes.Black, 0, 20 + 80 * i)
            Next
        End Using
        Return b
    End Function

    ''' <summary>
    ''' The first dark pixel of the bitmap from row daY down, searching the rows from the top, or
    ''' the columns from the left.
    ''' </summary>
    Public Shared Function PuntoScuro(ByVal b As Bitmap, Optional ByVal daY As Integer = 0, Optional ByVal perColonne As Boolean = False) As Point
        For i = 0 To If(perColonne, b.Width, b.Height - daY) - 1
            For j = 0 To If(perColonne, b.Height - daY, b.Width) - 1
                Dim p = If(perColonne, New Point(i, daY + j), New Point(j, daY + i))
                If b.GetPixel(p.X, p.Y).R < 100 Then Return p
            Next
        Next
        Return Point.Empty
    End Function

    Public Function FileTesto() As String
        Dim file = Path.Combine(tmp, "non-pdf.pdf")
        IO.File.WriteAllText(file, "questo non è un PDF")
        Return file
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Form.Dispose()
        Directory.Delete(tmp, True)
    End Sub
End Class
