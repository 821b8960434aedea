''' <summary>
''' Tests for OCR_Pdf, each built on a fresh Harness that shows the control on a form with the
''' tessdata path already set. A test loads a generated PDF with OpenPDF, or passes a generated
''' bitmap to DoScanFromImg or the host drag. It then drives the mouse on Panel2 or the host panel,
''' or starts a whole-image scan. Attendi pumps messages until JobDone or Errore arrives, and the
''' test checks the words, errors, progress values and the isWorking and isData flags. The Using
''' block disposes the form and deletes the harness's temporary folder.
''' </summary>
Public Class OcrJobTests

    <Fact>
    Public Sub CheckOCR_FindsTheLanguageAndReportsAMissingFolder()
        Using h As New Harness()
            Dim errore As String = Nothing
            Assert.True(h.Ocr.CheckOCR(errore))
            h.Ocr.PathOCR = "/nonesiste/tessdata"
            ' PathOCR now points at a folder that does not exist, so CheckOCR fails and writes a
            ' message naming that path into its ByRef argument.
            Assert.False(h.Ocr.CheckOCR(errore))
            Assert.Contains("/nonesiste/tessdata", errore)
        End Using
    End Sub

    <Fact>
    Public Sub OpenPDF_RendersPage1At4x()
        Using h As New Harness()
            Assert.True(h.Ocr.OpenPDF(h.Pdf("Fattura numero 4711")), h.Ocr.GetLastDllError)
            ' The page is 595 x 842 points, so a 4x render gives 2380 x 3368 pixels.
            Assert.Equal(595 * 4, h.Ocr.m_imageOrig.Width)
            Assert.Equal(842 * 4, h.Ocr.m_imageOrig.Height)
            ' The text starts 72 points from the left, its first line about 70 from the top.
            Dim p = Harness.PuntoScuro(h.Ocr.m_imageOrig, 0, True)
            Assert.InRange(p.X, 72 * 4, 76 * 4)
            Assert.InRange(p.Y, 50 * 4, 80 * 4)
            ' The scroll area of Panel2 must equal the displayed image, or part of the page could
            ' not be scrolled to.
            Assert.Equal(h.Ocr.m_image.Size, h.Panel2.AutoScrollMinSize)
        End Using
    End Sub

    <Fact>
    Public Sub DraggedRectangle_ReadsTheWordsInIt()
        Using h As New Harness()
            Assert.True(h.Ocr.OpenPDF(h.Pdf("Fattura numero 4711", "Totale 99")))
            ' The first line only: 60 to 400 points across, 50 to 85 down.
            Harness.Mouse(h.Panel2, "Down", 60 * 4, 50 * 4)
            Harness.Mouse(h.Panel2, "Move", 400 * 4, 85 * 4)
            Harness.Mouse(h.Panel2, "Up", 400 * 4, 85 * 4)
            Assert.Equal("Fattura numero 4711", h.Attendi())
            ' Harness keeps only values raised on the form's thread, so this also proves the final
            ' 100 arrives there.
            Assert.Contains(100, h.Progressi)
        End Using
    End Sub

    <Fact>
    Public Sub DoubleClick_ReadsTheLineUnderIt()
        Using h As New Harness()
            Assert.True(h.Ocr.OpenPDF(h.Pdf("Fattura", "Importo")))
            ' A point on the ink of the second line (from 95 points down).
            Dim p = Harness.PuntoScuro(h.Ocr.m_image, 95 * 4)
            p.Y += 20
            ' The events follow a real double click: down and up, then a second down with two
            ' clicks, DoubleClick, and up.
            Harness.Mouse(h.Panel2, "Down", p.X, p.Y)
            Harness.Mouse(h.Panel2, "Up", p.X, p.Y)
            Harness.Mouse(h.Panel2, "Down", p.X, p.Y, 2)
            Harness.Mouse(h.Panel2, "DoubleClick", p.X, p.Y, 2)
            Harness.Mouse(h.Panel2, "Up", p.X, p.Y, 2)
            Assert.Equal("Importo", h.Attendi())
            ' The scan's markers are disposed when the next selection starts, not only taken off the panel.
            Dim oPunti = h.Panel2.Controls.OfType(Of PictureBox)().Where(Function(c) c.Width = 3).ToList()
            Assert.NotEmpty(oPunti)
            Harness.Mouse(h.Panel2, "Down", p.X, p.Y)
            Assert.All(oPunti, Sub(c) Assert.True(c.IsDisposed))
        End Using
    End Sub

    <Fact>
    Public Sub DoubleClick_OnBlankPaper_RaisesErrore()
        Using h As New Harness()
            Assert.True(h.Ocr.OpenPDF(h.Pdf("Fattura")))
            ' The point 1000,2000 in pixels is 250,500 points, far below the single line at 72
            ' points, so there is no ink there.
            Harness.Mouse(h.Panel2, "Down", 1000, 2000)
            Harness.Mouse(h.Panel2, "DoubleClick", 1000, 2000, 2)
            ' Exactly one error is raised, and the control is no longer busy afterwards.
            Assert.Equal({"Non è stato individuato il colore del testo!"}, h.Errori.ToArray())
            Assert.False(h.Ocr.isWorking)
        End Using
    End Sub

    <Fact>
    Public Sub ClickOnHostBitmap_NearTheLeftEdge_ReadsTheLineAsNumber()
        Using h As New Harness()
            Dim b = Harness.Immagine("4711", "0815")
            ' The click falls within 11 pixels of the left edge, 8 pixels left of the first ink.
            Dim p = Harness.PuntoScuro(b, 0, True)
            ' The bitmap draws from x = 0, but the glyph's side bearing puts the first ink a
            ' little to the right; moving 8 pixels left, but not below 1, keeps the click inside
            ' the margin.
            p.X = Math.Max(1, p.X - 8)
            Assert.InRange(p.X, 1, 10)
            Assert.True(h.Ocr.DoScanFromImg(b, h.Host, New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0), TelsaVo.OCR_Pdf.TipoCampo.NUMERO), h.Ocr.GetLastDllError)
            ' Only the clicked line is returned; the second line, 80 pixels lower, is not.
            Assert.Equal("4711", h.Attendi())
        End Using
    End Sub

    <Fact>
    Public Sub WholeImage_DateWhitelist()
        Using h As New Harness()
            ' With no mouse argument the whole image is read; the DATA field type keeps only the
            ' date, so "Data" is dropped.
            Assert.True(h.Ocr.DoScanFromImg(Harness.Immagine("Data 12/03/2024"), h.Host, TelsaVo.OCR_Pdf.TipoCampo.DATA))
            Assert.Equal("12/03/2024", h.Attendi())
        End Using
    End Sub

    <Fact>
    Public Sub WholeImage_IsData_TurnsLettersIntoDigitsOnce()
        Using h As New Harness()
            h.Ocr.isData = True
            Assert.True(h.Ocr.DoScanFromImg(Harness.Immagine("I2/D3/2024"), h.Host))
            Assert.Equal("12/03/2024", h.Attendi())
            Assert.False(h.Ocr.isData)
        End Using
    End Sub

    <Fact>
    Public Sub HostDrag_ReadsTheRectangleAsDecimal()
        Using h As New Harness()
            ' From (0,10) to (590,75) on the 600 x 120 bitmap covers the one line drawn at y = 20.
            ' Only the number survives the DECIMALE reading.
            h.Trascina(Harness.Immagine("Totale 1.234,56"), 0, 10, 590, 75)
            Assert.Equal("1.234,56", h.Attendi())
        End Using
    End Sub

    <Fact>
    Public Sub HostDrag_OnAScrolledPanel_IsNarrowedBetweenTheRules()
        Using h As New Harness()
            ' A box with its rules only around the amount, and other figures beside it on the line.
            Dim b As New Bitmap(600, 400)
            Using g = Graphics.FromImage(b), f As New Font("DejaVu Sans", 36)
                g.Clear(Color.White)
                g.DrawLine(New Pen(Color.Black, 2), 150, 200, 150, 300)
                g.DrawLine(New Pen(Color.Black, 2), 450, 200, 450, 300)
                g.DrawString("77", f, Brushes.Black, 20, 215)
                g.DrawString("1.234,56", f, Brushes.Black, 170, 215)
                g.DrawString("99", f, Brushes.Black, 480, 215)
            End Using
            h.Host.AutoScroll = True
            h.Host.AutoScrollMinSize = New Size(600, 600)
            ' The panel is scrolled 150 pixels down. The drag from y = 70 to 140 must therefore
            ' land on bitmap rows 220 to 290, where the amount and the rules are.
            h.Host.AutoScrollPosition = New Point(0, 150)
            h.Trascina(b, 0, 70, 590, 140)
            Assert.Equal("1.234,56", h.Attendi())
        End Using
    End Sub

    <Fact>
    Public Sub HostDragOutsideTheImage_IsANullRectangle()
        Using h As New Harness()
            Dim b = Harness.Immagine("1.234,56")
            ' The drag starts at x = 700, beyond the 600-pixel-wide bitmap.
            h.Trascina(b, 700, 10, 800, 60)
            Assert.Equal("Rettangolo Nullo", h.Ocr.GetLastDllError)
            Assert.Null(h.Risultati)
            Assert.False(h.Ocr.isWorking)
        End Using
    End Sub

    <Fact>
    Public Sub OpenPDF_OnAFileThatIsNotAPdf_Fails()
        Using h As New Harness()
            ' FileTesto writes plain text under a .pdf name.
            Assert.False(h.Ocr.OpenPDF(h.FileTesto()))
            Assert.Equal("Impossibile caricare il documento!", h.Ocr.GetLastDllError)
        End Using
    End Sub

End Class
