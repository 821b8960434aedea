' Example for 002 TelsaVo: a form that hosts OCR_Pdf as a program does. It checks the OCR
' installation, opens page 1 of the PDF given as the first argument, and lists what is read from
' each rectangle dragged over the page or each line double-clicked, also on the console.
' Arguments: <file.pdf> [language data folder, default /usr/share/tesseract-ocr/5/tessdata]
Module Program
    Private WithEvents Ocr As New TelsaVo.OCR_Pdf()
    Private ReadOnly Avanzamento As New ProgressBar()
    Private ReadOnly Letti As New ListBox()
    Private ReadOnly Stato As New Label()

    Sub Main(ByVal args As String())
        Dim frm As New Form()
        frm.Text = "TelsaVo - " & args(0)
        frm.ClientSize = New Size(1000, 760)
        Ocr.Dock = DockStyle.Fill
        Letti.Dock = DockStyle.Right
        Letti.Width = 250
        Avanzamento.Dock = DockStyle.Bottom
        Stato.Dock = DockStyle.Bottom
        frm.Controls.AddRange(New Control() {Ocr, Letti, Avanzamento, Stato})
        Ocr.PathOCR = If(args.Length > 1, args(1), "/usr/share/tesseract-ocr/5/tessdata")
        AddHandler frm.Shown, Sub()
                                  Dim sErr As String = ""
                                  If Not Ocr.CheckOCR(sErr) Then
                                      Stato.Text = sErr
                                  ElseIf Ocr.OpenPDF(args(0)) Then
                                      Stato.Text = "Trascinare un rettangolo o fare doppio clic su una riga."
                                  Else
                                      Stato.Text = Ocr.GetLastDllError
                                  End If
                              End Sub
        Application.Run(frm)
    End Sub

    Private Sub Ocr_JobDone(ByVal Risultati As Collection) Handles Ocr.JobDone
        Dim testo As String = String.Join(" ", Risultati.Cast(Of String)())
        Letti.Items.Add(testo)
        Console.WriteLine(testo)
    End Sub

    Private Sub Ocr_ProgressBar(ByVal Valore As Integer) Handles Ocr.ProgressBar
        Avanzamento.Value = Valore
    End Sub

    Private Sub Ocr_Errore(ByVal Messaggio As String) Handles Ocr.Errore
        Stato.Text = Messaggio
        Console.WriteLine("Errore: " & Messaggio)
    End Sub
End Module
