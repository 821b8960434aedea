' Reads text from a user-chosen part of a page image with the Tesseract OCR engine (tessnet2).
' OpenPDF renders page one of a PDF into m_imageOrig at pFact scale, and MakeThumb derives the
' displayed m_image from it. A drag builds sPoint from the mouse handlers, while a double-click or
' click grows a box around the text under the cursor through a pixel scan (ScanAltezzaOld,
' ScanAltezzaImg). The DoScanning methods turn that box into m_imageOrig pixels and start
' Tesseract, whose completion handler Done hands the words to FillResultMethod on the form's
' thread, which fills lstResult and raises JobDone. isWorking blocks a second job while one runs,
' and bPainting, bDoubleClick and sPoint carry state from one mouse event to the next.
Imports tessnet2
Imports System.Runtime.InteropServices
Imports System.Drawing.Imaging
Imports System.Linq
Partial Public Class OCR_Pdf

#Region "ScanningPDF"
    ''' <summary>
    ''' Holds a box as four edge coordinates (left, top, right, bottom), unlike the
    ''' position-plus-size Rectangle values the scanning code works with.
    ''' </summary>
    Public Structure RECT
        Public left As Int32
        Public top As Int32
        Public right As Int32
        Public bottom As Int32
    End Structure

    ''' <summary>
    ''' Full-resolution page bitmap, drawn at pFact pixels per page unit. Every DoOCR call reads
    ''' from it, and so do the ScanAltezzaImg and GetVerticalRows scans. m_image is only the scaled
    ''' copy shown in Panel2.
    ''' </summary>
    Public m_imageOrig As Bitmap

#End Region

#Region "VARIE"

    Private Const TRACCIA_PUNTI As Boolean = True
    ''' <summary>
    ''' When True, DoPaintImage draws m_imageOrig on top of m_image after drawing m_image.
    ''' </summary>
    Private Const TRACCIA_IMG As Boolean = True
#End Region

    ''' <summary>
    ''' Raised just before DoOCR is called, once the job has been marked as running.
    ''' </summary>
    Public Event StartJob()
    ''' <summary>
    ''' Raised with 0 when a job starts and again in FillResultMethod. In between it carries
    ''' Tesseract's percentages, which SetPercentMethod raises on the form's thread.
    ''' </summary>
    Public Event ProgressBar(ByVal Valore As Integer)
    ''' <summary>
    ''' Carries lstResult itself. The same Collection is cleared when the next job starts, so a
    ''' handler that keeps the reference will see it emptied.
    ''' </summary>
    Public Event JobDone(ByVal Risultati As Collection)
    ''' <summary>
    ''' Raised only through DoErrore, with LastDllError as the text when no message is passed.
    ''' </summary>
    Public Event Errore(ByVal Messaggio As String)

    ''' <summary>
    ''' Selects the character whitelist that SetTipoOcr applies. Pnl_MouseUp and both DoScanFromImg
    ''' overloads set it from their Tipo argument.
    ''' </summary>
    Private _TipoCampo As TipoCampo = TipoCampo.STRINGA

    ''' <summary>
    ''' Only reads the field. The type is changed through the Tipo argument of Pnl_MouseUp or
    ''' DoScanFromImg.
    ''' </summary>
    Public ReadOnly Property SetTipoCampo() As TipoCampo
        Get
            Return Me._TipoCampo
        End Get
    End Property

    ''' <summary>
    ''' Display copy built by MakeThumb, sized page units × zoomFact. Panel2 paints it, and
    ''' ScanAltezza and ScanAltezzaOld sample it in panel-content pixels.
    ''' </summary>
    Public m_image As Bitmap
    ''' <summary>
    ''' Words from the last OCR job, set in Done. It is set to Nothing whenever a new job or
    ''' selection starts. DoPaintImage draws one box per word while it is not Nothing.
    ''' </summary>
    Public m_words As List(Of Word)
    ''' <summary>
    ''' pFact is the render scale of m_imageOrig and zoomFact the scale of m_image. DoScanning
    ''' multiplies panel coordinates by pFact / zoomFact, so with both at 4 coordinates pass through
    ''' unchanged. With zoomFact 2, a panel x of 50 maps to image x 100.
    ''' </summary>
    Public pFact As Double = 4
    Public zoomFact As Double = 4
    ''' <summary>
    ''' Set by a double-click and by DoScanFromImg, so the mouse-up that follows does not also run a
    ''' drag OCR. While it is set, DoScanningFromImg skips the GetVerticalRows trimming. Done and
    ''' both mouse-up handlers clear it.
    ''' </summary>
    Public bDoubleClick As Boolean = False
    Private Img As Image
    Public Cfr As String
    ''' <summary>
    ''' Tesseract language code. CheckOCR looks for files named after it, and every Init call passes
    ''' it.
    ''' </summary>
    Public Lingua As String = "ita"
    Private bFromImage As Boolean = False
    Private _isWorking As Boolean = False
    ''' <summary>
    ''' Setting it also toggles Panel2.Enabled, so the built-in panel takes no new selection while
    ''' OCR runs. Every entry point that starts a job checks it first.
    ''' </summary>
    Public Property isWorking() As Boolean
        Get
            Return Me._isWorking
        End Get
        Set(ByVal value As Boolean)
            Me._isWorking = value
            Me.Panel2.Enabled = Not value
        End Set
    End Property

    ''' <summary>
    ''' When True, FillResultMethod passes each word through GetData. Done sets it back to False
    ''' after the result has been filled in, so it affects only one job.
    ''' </summary>
    Private _isData As Boolean = False
    ''' <summary>
    ''' Brush height in pixels; 0 switches brush mode off. When positive, Pnl_MouseDown centres the
    ''' start of the selection on the click and Pnl_MouseMove keeps the selection at least this
    ''' tall.
    ''' </summary>
    Private _UsaPennello As Integer = 0

    Public Property UsaPennello() As Integer
        Get
            Return Me._UsaPennello
        End Get
        Set(ByVal value As Integer)
            Me._UsaPennello = value
        End Set
    End Property

    Public Property isData() As Boolean
        Get
            Return Me._isData
        End Get
        Set(ByVal value As Boolean)
            Me._isData = value
        End Set
    End Property

    ''' <summary>
    ''' Optional override for the language folder. PathOCRLanguages falls back to the default folder
    ''' when it is Nothing or empty, because VB string comparison treats Nothing as "".
    ''' </summary>
    Private sPathOCR As String
    Public Property PathOCR() As String
        Get
            Return Me.sPathOCR
        End Get
        Set(ByVal value As String)
            Me.sPathOCR = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the message of the last exception caught in this class, not a Win32 error code.
    ''' </summary>
    Public ReadOnly Property GetLastDllError() As String
        Get
            Return LastDllError
        End Get
    End Property

    Public Enum TipoCampo
        STRINGA
        NUMERO
        DATA
        DECIMALE
    End Enum

    ''' <summary>
    ''' VB Collection of recognised strings, indexed from 1. It is cleared at the start of each job
    ''' and filled by FillResultMethod.
    ''' </summary>
    Private lstResult As New Collection
    ''' <summary>
    ''' Selection box in panel client coordinates, scroll offset included, as recorded from mouse
    ''' events. Each DoScanning method subtracts AutoScrollPosition before using it. A drag up or to
    ''' the left leaves a negative size.
    ''' </summary>
    Private sPoint As Rectangle

    ''' <summary>
    ''' True from MouseDown until mouse-up. MouseMove resizes the selection only while it is True,
    ''' and DoScanning returns without OCR when it is False.
    ''' </summary>
    Private bPainting As Boolean = False

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Costanti usate nella funzione Scansiona 
    Private Const MAX_WIDTH_CHAR As Integer = 18
    Private Const MAX_HEIGHT_CHAR As Integer = 15
    ''' <summary>
    ''' Smallest squared RGB distance from white that counts as text. Pure black scores 3×255² =
    ''' 195075 and grey (128,128,128) scores 3×127² = 48387, both above it; (170,170,170) scores
    ''' 3×85² = 21675, below it.
    ''' </summary>
    Private Const THRESHOLD As Long = 30000
    ''' <summary>
    ''' In ScanAltezza, a pixel whose squared distance from the sampled text colour is below this
    ''' counts as the same colour.
    ''' </summary>
    Private Const THRESHOLD_H As Long = 10000
    Private Const MAX_HEIGHT_CHAR_2 As Integer = 10
    Private Const MIN_HEIGHT_CHAR_2 As Integer = 10

    ''' <summary>
    ''' Message of the last caught exception. DoErrore falls back to it when called without a
    ''' message.
    ''' </summary>
    Private LastDllError As String

    ''' <summary>
    ''' Returns True only when the language folder exists, holds at least one file named Lingua plus
    ''' an extension, and Init does not throw. The two checked failures put an Italian message in
    ''' sDescErr. An exception returns False and leaves sDescErr empty.
    ''' </summary>
    Public Function CheckOCR(ByRef sDescErr As String) As Boolean
        Dim sPth As String
        Dim Orc As Tesseract
        Try
            sDescErr = ""
            sPth = Me.PathOCRLanguages
            If IO.Directory.Exists(sPth) Then
                Orc = New Tesseract()
                ' With Lingua "ita" the pattern is "ita.*", so a file such as ita.traineddata
                ' satisfies the check.
                If IO.Directory.GetFiles(sPth, Lingua & ".*").Length > 0 Then
                    Orc.Init(sPth, Lingua, False) ' traineddata must be present in tessdata folder
                    Return True
                Else
                    sDescErr = "Attenzione impossibile inizializzare l'oggetto OCR." & vbCrLf & "I file relativi alla lingua '" & Lingua & "' non sono presenti nel percorso '" & sPth & "'."
                    Return False
                End If
            Else
                sDescErr = "Attenzione impossibile inizializzare l'oggetto OCR." & vbCrLf & "Il percorso '" & sPth & "' non è valido."
                Return False
            End If
        Catch ex As Exception
            Return False
        Finally
            Orc = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Squared Euclidean distance between two colours over R, G and B, ignoring alpha, so the range
    ''' is 0 to 195075. For example, (200,210,220) against white gives 55² + 45² + 35² = 6275. The
    ''' value -1 is returned only after an exception.
    ''' </summary>
    Private Function Distanza(ByVal tL As Color, ByVal Cl As Color) As Long

        Try
            ' The channels are widened to Integer first. Byte minus Byte stays Byte in VB, so 10 −
            ' 20 would overflow.
            Dim DR As Long = Math.Abs(CInt(tL.R) - CInt(Cl.R))
            Dim DG As Long = Math.Abs(CInt(tL.G) - CInt(Cl.G))
            Dim DB As Long = Math.Abs(CInt(tL.B) - CInt(Cl.B))

            Dim dd = DR * DR + DG * DG + DB * DB
            Return dd
        Catch ex As Exception
            LastDllError = ex.Message
        End Try

        Return -1
    End Function

    ''' <summary>
    ''' isWorking is cleared (which re-enables Panel2) before Errore is raised, so a handler can
    ''' start a new job at once.
    ''' </summary>
    Private Sub DoErrore(Optional ByVal Messaggio As String = "")
        Me.isWorking = False
        If Messaggio = "" Then Messaggio = LastDllError
        RaiseEvent Errore(Messaggio)
    End Sub
    ''' <summary>
    ''' Disposes the DisegnaPunto markers, which Controls.Clear only takes off Panel2.
    ''' </summary>
    Private Sub LiberaPunti()
        ' Counting down keeps the indexes valid, because disposing a control removes it from
        ' Panel2.Controls. picLoc is skipped because it is reused.
        For i As Integer = Me.Panel2.Controls.Count - 1 To 0 Step -1
            If Me.Panel2.Controls(i) IsNot Me.picLoc Then Me.Panel2.Controls(i).Dispose()
        Next
    End Sub
    ''' <summary>
    ''' Draws a 3×3 marker as a child of Panel2, converted to panel coordinates. It stays until the
    ''' next LiberaPunti.
    ''' </summary>
    Private Sub DisegnaPunto(ByVal X As Long, ByVal Y As Long, ByVal Cl As Color)
        Dim bErr As Boolean = False
        Try
            Dim PB As New PictureBox()
            ' AutoScrollPosition is zero or negative once the panel scrolls, so adding it turns
            ' content coordinates into visible client coordinates. For example, content y 500 with
            ' scroll −300 gives 200.
            PB.Left = X + Me.Panel2.AutoScrollPosition.X
            PB.Top = Y + Me.Panel2.AutoScrollPosition.Y
            PB.Width = 3
            PB.Height = 3
            PB.BackColor = Cl
            PB.Visible = True
            Me.Panel2.Controls.Add(PB)
        Catch ex As Exception
            LastDllError = ex.Message
            DoErrore()
        End Try
    End Sub

    ''' <summary>
    ''' Finds the most text-like pixel near the click, then walks that single row left and then
    ''' right, putting red markers where the run of text-coloured pixels ends. It only places
    ''' markers and returns True. Any exception, including a click on blank paper, returns False
    ''' with the message in LastDllError.
    ''' </summary>
    Private Function ScanAltezza(ByVal SP As Rectangle, ByVal DoScansione As Boolean) As Boolean
        Dim SfC As Color = Color.White
        Dim Theshold As Long = 0
        Dim TL As Color

        Try
            ' Aggiusto l'offset con l;autoscroll
            SP.Y -= Me.Panel2.AutoScrollPosition.Y
            SP.X -= Me.Panel2.AutoScrollPosition.X
            ' The DisegnaPunto markers are disposed, and Controls.Clear takes picLoc off too, so
            ' picLoc is added back.
            LiberaPunti()
            Me.Panel2.Controls.Clear()
            Me.picLoc.Visible = False
            Me.Panel2.Controls.Add(Me.picLoc)

            Dim LeftX As Long = 0
            Dim Pos As Double = -1
            Dim Dist As Double = 0
            Dim LastPos As Long = -1
            Dim LastDist As Integer = 0
            Dim SommaDistTrovate As Long = 0

            ' CERCO IL SEGMENTO DI COLORE SCURO
            Dim I As Integer
            ' Keeps the pixel farthest from white within 9 columns of the click; for example, a
            ' click at x=100 samples 91 to 109. Columns outside the image are skipped.
            For I = SP.X - 9 To SP.X + 9
                If I > 0 And I < m_image.Width Then
                    Dim TL0 As Color = m_image.GetPixel(I, SP.Y)
                    Dim dist0 As Long = Distanza(TL0, SfC)
                    ' Theshold starts at 0, so after the loop it holds the largest distance from
                    ' white seen. TL and LeftX then hold that pixel's colour and column.
                    If dist0 > Theshold Then
                        Theshold = dist0
                        TL = TL0
                        LeftX = I
                    End If
                Else
                    Continue For
                End If
            Next

            ' A click on blank paper leaves the maximum below THRESHOLD. The exception is caught
            ' below and the method returns False.
            If Theshold < THRESHOLD Then Throw New System.Exception("Non è stato individuato il colore del testo!")

            ' traccio il punto
            DisegnaPunto(LeftX, SP.Y, Color.Blue)

            ' RICERCO LEFT SCANDENDO VERSO SX          
            Pos = -1
            Dist = 0
            LastPos = -1
            LastDist = 0
            SommaDistTrovate = 0

            Dim J As Long
            ' Dist counts the non-text pixels since the last text pixel, and Pos is the mean of
            ' the recorded gaps. A gap is recorded only when it is longer than the current mean.
            ' With recorded gaps of 2, 4 and 6, Pos = 4 and LastDist = 3, so the scan stops once a
            ' gap reaches 10 (more than 2.4 × 4). LastPos is then the last text-coloured column.
            For J = LeftX To 1 Step -1

                Dim Gl0 As Color = m_image.GetPixel(J, SP.Y)

                Dim dist0 As Long = Distanza(Gl0, TL)
                If Dist > Pos And LastDist > 2 Then
                    ' Esco quando trovo un dislivello....
                    If Dist > 2.4 * Pos And Pos > 0 Then
                        Exit For
                    End If
                End If

                ' A pixel close to TL ends the current gap and becomes the new LastPos.
                If dist0 < THRESHOLD_H Then

                    If Dist > Pos Then
                        If Dist > 2 * Pos And Pos > 0 Then
                            ' Qui non devo mai arrivarci.....
                        End If
                        If Dist > 0 Then
                            SommaDistTrovate += Dist
                            LastDist += 1
                            Pos = SommaDistTrovate / LastDist
                        End If
                    End If
                    Dist = 0
                    LastPos = J
                Else
                    Dist += 1
                End If

            Next

            ' LastPos is set at least once, because the first column scanned is LeftX, whose
            ' colour is TL itself.
            DisegnaPunto(LastPos, SP.Y, Color.Red)

            ' RICERCO LEFT SCANDENDO VERSO DX          
            Pos = -1
            Dist = 0
            LastPos = -1
            LastDist = 0
            SommaDistTrovate = 0

            ' Rightward pass with the gap statistics reset, using the same stopping rule.
            For J = LeftX To Me.m_image.Width - 1

                Dim Gl0 As Color = m_image.GetPixel(J, SP.Y)
                Dim dist0 As Long = Distanza(Gl0, TL)

                If Dist > Pos And LastDist > 2 Then
                    ' Esco quando trovo un dislivello....
                    If Dist > 2.4 * Pos And Pos > 0 Then
                        Exit For
                    End If
                End If

                If dist0 < THRESHOLD_H Then

                    If Dist > Pos Then
                        If Dist > 2 * Pos And Pos > 0 Then
                            ' Qui non devo mai arrivarci.....
                        End If
                        If Dist > 0 Then
                            SommaDistTrovate += Dist
                            LastDist += 1
                            Pos = SommaDistTrovate / LastDist
                        End If
                    End If
                    Dist = 0
                    LastPos = J
                Else
                    Dist += 1
                End If

            Next

            DisegnaPunto(LastPos, SP.Y, Color.Red)
            Return True
        Catch ex As Exception
            LastDllError = ex.Message
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Called from Panel2 double-clicks and works on m_image. It picks the darkest pixel within ±9
    ''' columns, then moves up and down from the click until it meets a row with no dark pixel,
    ''' giving the top and height. It then moves left and right until it finds a run of uniform
    ''' columns, giving the sides. The box is shown with picLoc and, when DoScansione is True, OCR
    ''' is run on it. Exceptions become False with LastDllError set.
    ''' </summary>
    Private Function ScanAltezzaOld(ByVal SP As Rectangle, ByVal DoScansione As Boolean) As Boolean
        Dim SfC As Color = Color.White
        Dim Theshold As Long = 0
        Dim TL As Color
        Dim bTL As Rectangle
        Dim Gl0 As Color

        Try
            ' Aggiusto l'offset con l;autoscroll
            SP.Y -= Me.Panel2.AutoScrollPosition.Y
            SP.X -= Me.Panel2.AutoScrollPosition.X
            LiberaPunti()
            Me.Panel2.Controls.Clear()
            Me.picLoc.Visible = False
            Me.Panel2.Controls.Add(Me.picLoc)

            Dim LeftX As Long = 0

            ' CERCO IL SEGMENTO DI COLORE SCURO
            Dim I As Integer
            For I = SP.X - 9 To SP.X + 9
                If I > 0 And I < m_image.Width Then
                    Dim TL0 As Color = m_image.GetPixel(I, SP.Y)
                    Dim dist0 As Long = Distanza(TL0, SfC)
                    If dist0 > Theshold Then
                        Theshold = dist0
                        TL = TL0
                        LeftX = I
                    End If
                Else
                    Continue For
                End If
            Next

            If Theshold < THRESHOLD Then Throw New System.Exception("Non è stato individuato il colore del testo!")

            ' traccio il punto
            DisegnaPunto(LeftX, SP.Y, Color.Blue)

            ' Long times Double is converted back to Long with banker's rounding. Pure black gives
            ' 195075 × 0.9 = 175567.5 → 175568, and from here on a pixel counts as dark only at
            ' 90% of the darkest sample's distance.
            Theshold *= 0.9

            Dim bUp As Boolean = False
            Dim TopY As Long = 0
            ' A row is dark if any pixel within SP.X ± 54 reaches the lowered threshold. The first
            ' row above the click with no such pixel ends the search, and the box top is placed 4
            ' rows above it. For text on rows 480–500, row 479 is light and the top becomes 475.
            ' Row 0 is never tested.
            For Y0 As Integer = SP.Y To 1 Step -1
                Dim bScuro As Boolean = False
                For X0 As Integer = SP.X - 54 To SP.X + 54
                    If X0 > 1 And X0 < m_image.Width Then
                        Gl0 = m_image.GetPixel(X0, Y0)
                        Dim dist0 As Long = Distanza(Gl0, SfC)
                        If dist0 >= Theshold Then
                            ' TopY holds a column, used only as the x of the yellow marker.
                            If bTL.Y < Y0 - 4 Then TopY = X0
                            bScuro = True
                            Exit For
                        End If
                    End If
                Next
                If bScuro Then Continue For
                bTL.Y = Y0 - 4

                bUp = True
                TL = Gl0
                Exit For
            Next

            If bUp = False Then Throw New System.Exception("Non è stato individuato il top")

            DisegnaPunto(TopY, bTL.Y, Color.Yellow)


            Dim BTMTopY As Long = 0
            Dim bDown As Boolean = False
            ' Downward search with a ±72 window. The height runs from the top to the first light
            ' row plus 6. Continuing the example, light row 501 gives (501 − 475) + 6 = 32.
            For Y0 As Integer = SP.Y To m_image.Height - 1
                Dim bScuro As Boolean = False
                For X0 As Integer = SP.X - 72 To SP.X + 72
                    If X0 > 1 And X0 < m_image.Width Then
                        Gl0 = m_image.GetPixel(X0, Y0)
                        Dim dist0 As Long = Distanza(Gl0, SfC)
                        If dist0 >= Theshold Then
                            If Y0 - bTL.Y + 6 > bTL.Height Then BTMTopY = X0
                            bScuro = True
                            Exit For
                        End If
                    End If
                Next
                If bScuro Then Continue For

                bTL.Height = (Y0 - bTL.Y) + 6
                bDown = True
                Exit For
            Next

            If bDown = False Then Throw New System.Exception("Non è stato individuato il bottom")

            DisegnaPunto(BTMTopY, bTL.Y + bTL.Height, Color.Red)

            ' CERCO IL LEFT
            Dim NPixcel As Integer = bTL.Height * 0.15
            Dim CntPixcel As Integer = 0

            ' A column is uniform when every interior pixel, from bTL.Y+1 to the bottom −2,
            ' exactly matches the pixel on the top row. Any other colour resets the count. BTMTopY
            ' keeps the first column of the current run, i.e. the one nearest the text. With a run
            ' starting at column 340 and NPixcel 5, the run completes at 336 and the left edge
            ' becomes 340 − 2 = 338.
            For X0 As Long = LeftX - 1 To 1 Step -1

                ' TOLGO 1 PER NON PRENDERE IL BORDO 
                TL = m_image.GetPixel(X0, bTL.Y)
                Dim bSalto As Boolean = False
                For Y0 As Integer = bTL.Y + 1 To bTL.Y + bTL.Height - 2
                    If Y0 > 1 And Y0 < m_image.Height Then
                        Gl0 = m_image.GetPixel(X0, Y0)
                        Dim dist0 As Long = Distanza(Gl0, TL)
                        If dist0 > 0 Then
                            ' SALTO
                            CntPixcel = 0
                            bSalto = True
                            Exit For
                        End If

                    End If
                Next
                If bSalto Then Continue For
                If CntPixcel = 0 Then BTMTopY = X0

                CntPixcel += 1

                ' bDown is reused here as the "edge found" flag for the left search.
                bDown = (CntPixcel = NPixcel)
                If bDown Then
                    ' oK
                    For Y0 As Integer = bTL.Y To bTL.Y + bTL.Height - 1
                        DisegnaPunto(BTMTopY, Y0, Color.Green)
                    Next
                    Exit For
                End If

            Next

            If bDown = False Then Throw New System.Exception("Non è stato individuato Left")


            bTL.X = BTMTopY - 2

            ' CERCO IL RIGHT
            BTMTopY = 0
            CntPixcel = 0
            ' Mirror of the left search. The width adds 2 so the right side sits 2 columns past
            ' the first uniform column.
            For X0 As Long = LeftX + 1 To Me.m_image.Width - 1

                TL = m_image.GetPixel(X0, bTL.Y)
                Dim bSalto As Boolean = False
                For Y0 As Integer = bTL.Y + 1 To bTL.Y + bTL.Height - 2
                    If Y0 > 1 And Y0 < m_image.Height Then
                        Gl0 = m_image.GetPixel(X0, Y0)
                        Dim dist0 As Long = Distanza(Gl0, TL)
                        If dist0 > 0 Then
                            ' SALTO
                            CntPixcel = 0
                            bSalto = True
                            Exit For
                        End If

                    End If
                Next
                If bSalto Then Continue For
                If CntPixcel = 0 Then BTMTopY = X0

                CntPixcel += 1

                bDown = (CntPixcel = NPixcel)
                If bDown Then
                    ' oK
                    For Y0 As Integer = bTL.Y To bTL.Y + bTL.Height - 1
                        DisegnaPunto(BTMTopY, Y0, Color.Purple)
                    Next
                    Exit For
                End If

            Next

            If bDown = False Then Throw New System.Exception("Non è stato individuato Right")

            bTL.Width = BTMTopY - bTL.X + 2

            ' The box is kept in content coordinates, so the scroll offset is added back to place
            ' picLoc in client coordinates.
            Me.picLoc.Top = bTL.Y + Me.Panel2.AutoScrollPosition.Y
            Me.picLoc.Height = bTL.Height
            Me.picLoc.Left = bTL.X + Me.Panel2.AutoScrollPosition.X
            Me.picLoc.Width = bTL.Width
            Me.picLoc.Visible = True

            ' sPoint is stored in client coordinates, like a mouse drag, because DoScanning
            ' subtracts the scroll offset again. DoScanning runs OCR only while bPainting is True,
            ' so this path depends on the preceding MouseDown having set it.
            If DoScansione = True Then

                ' Dump in sPoint
                sPoint.X = bTL.X + Me.Panel2.AutoScrollPosition.X
                sPoint.Y = bTL.Y + Me.Panel2.AutoScrollPosition.Y
                sPoint.Width = bTL.Width
                sPoint.Height = bTL.Height
                ' Eseguo lo scanning
                DoScanning()
                bPainting = False

            End If

            Return True
        Catch ex As Exception
            LastDllError = ex.Message
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Narrows SP, passed ByRef, by excluding vertical lines that cross it. A column counts as a
    ''' line when both its pixel on row SP.Y and its pixel on row SP.Y+SP.Height are at least
    ''' THRESHOLD from white. A line in the right half moves the right edge to 2 columns before it,
    ''' and a line in the left half moves the left edge to 2 columns after it; the lines nearest the
    ''' centre win. For SP.X 100 and width 200, lines at 110 and 280 give X 112 and width 166.
    ''' </summary>
    Private Function GetVerticalRows(ByVal pnl As Panel, ByRef SP As Rectangle)
        Dim SfC As Color = Color.White
        Dim Theshold As Long = 0

        Try
            Me.Panel2.Refresh()

            ' SP comes in image pixels: DoScanningFromImg has already taken off the scroll offset.
            pnl.Controls.Clear()
            Me.picLoc.Visible = False
            pnl.Controls.Add(Me.picLoc)

            Dim LeftX As Long = 0

            Dim SampleX As Integer

            ' CERCO LE RIGHE VERTICALI 
            Dim MiX = SP.X, MaX = SP.X + SP.Width
            ' The bound is inclusive, so the column just right of the box is sampled as well.
            For SampleX = MiX To SP.X + SP.Width
                If SampleX < Me.m_imageOrig.Width Then
                    Dim G As Color = Me.m_imageOrig.GetPixel(SampleX, SP.Y)
                    Dim dG As Long = Distanza(G, SfC)
                    If dG >= THRESHOLD Then
                        ' può esserci un bordo...
                        ' campiono sotto a SP.Y di un err
                        G = Me.m_imageOrig.GetPixel(SampleX, SP.Y + SP.Height)
                        dG = Distanza(G, SfC)
                        If dG >= THRESHOLD Then
                            ' OK TROVATO
                            If SampleX > SP.X + SP.Width \ 2 Then
                                ' Muovo X1
                                If SampleX - 2 < MaX Then
                                    MaX = SampleX - 2
                                    DisegnaPunto(SampleX, SP.Y, Color.BurlyWood)
                                End If
                            Else
                                If SampleX + 2 > MiX Then
                                    MiX = SampleX + 2
                                    DisegnaPunto(SampleX, SP.Y, Color.BurlyWood)
                                End If

                            End If

                        End If
                    End If
                End If
            Next
            ' SP is written back only on success. After an exception it stays as passed in, and
            ' the method returns False.
            SP.X = MiX
            SP.Width = MaX - SP.X
            Return True

        Catch ex As Exception
            bPainting = False
            isWorking = False
            LastDllError = ex.Message
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Same box search as ScanAltezzaOld, but it uses the caller's panel and m_imageOrig, searches
    ''' ±11 columns for the text colour, uses a ±54 window both up and down, and needs uniform
    ''' columns equal to 22% of the height. Reaching the image edge is tolerated: the box stops at
    ''' the last row, at column 0 on the left, or at the last column on the right. With DoScansione
    ''' it then starts OCR through DoScanningFromImg.
    ''' </summary>
    Private Function ScanAltezzaImg(ByVal pnl As Panel, ByVal SP As Rectangle, ByVal DoScansione As Boolean) As Boolean
        Dim SfC As Color = Color.White
        Dim Theshold As Long = 0
        Dim TL As Color
        Dim bTL As Rectangle
        Dim Gl0 As Color

        Try
            ' Aggiusto l'offset con l;autoscroll
            SP.Y -= pnl.AutoScrollPosition.Y
            SP.X -= pnl.AutoScrollPosition.X
            pnl.Controls.Clear()
            Me.picLoc.Visible = False
            pnl.Controls.Add(Me.picLoc)

            Dim LeftX As Long = 0

            Dim SampleX As Integer
            Dim SampleY As Integer

            ' CERCO IL SEGMENTO DI COLORE SCURO
            Dim I As Long
            For I = SP.X - 11 To SP.X + 11
                If I > 0 And I < m_imageOrig.Width Then
                    Dim TL0 As Color = m_imageOrig.GetPixel(I, SP.Y)
                    Dim dist0 As Long = Distanza(TL0, SfC)
                    If dist0 > Theshold Then
                        Theshold = dist0
                        TL = TL0
                        LeftX = I
                    End If
                Else
                    Continue For
                End If
            Next

            If Theshold < THRESHOLD Then Throw New System.Exception("Non è stato individuato il colore del testo!")

            ' traccio il punto
            DisegnaPunto(LeftX, SP.Y, Color.Blue)

            Theshold = 0.9 * Theshold

            Dim bUp As Boolean = False
            Dim TopY As Long = 0
            For SampleY = SP.Y To 1 Step -1
                Dim bScuro As Boolean = False
                For SampleX = SP.X - 54 To SP.X + 54
                    If SampleX > 1 And SampleX < m_imageOrig.Width Then
                        Gl0 = m_imageOrig.GetPixel(SampleX, SampleY)
                        Dim dist0 As Long = Distanza(Gl0, SfC)
                        If dist0 >= Theshold Then
                            If bTL.Y < SampleY - 4 Then TopY = SampleX
                            bScuro = True
                            Exit For
                        End If
                    End If
                Next
                If bScuro Then Continue For
                bTL.Y = SampleY - 4
                bUp = True
                TL = Gl0
                Exit For
            Next

            If bUp = False Then Throw New System.Exception("Non è stato individuato il top")

            DisegnaPunto(TopY, bTL.Y, Color.Yellow)

            Dim BTMTopY As Long = 0
            Dim bDown As Boolean = False

            ' Violet markers show the horizontal limits of the up/down search window.
            DisegnaPunto(SP.X - 54, SP.Y, Color.DarkViolet)
            DisegnaPunto(SP.X + 54, SP.Y, Color.DarkViolet)
            For SampleY = SP.Y To m_imageOrig.Height - 1
                Dim bScuro As Boolean = False
                For SampleX = SP.X - 54 To SP.X + 54
                    If SampleX > 1 And SampleX < m_imageOrig.Width Then
                        Gl0 = m_imageOrig.GetPixel(SampleX, SampleY)
                        Dim dist0 As Long = Distanza(Gl0, SfC)
                        If dist0 >= Theshold Then
                            If SampleY - bTL.Y + 6 > bTL.Height Then BTMTopY = SampleX
                            bScuro = True
                            Exit For
                        End If
                    End If
                Next
                If bScuro Then Continue For

                bTL.Height = (SampleY - bTL.Y) + 6
                bDown = True
                Exit For
            Next

            If bDown = False Then
                ' When a For loop runs to completion, its variable ends one past the last value.
                ' SampleY equal to Height therefore means every row down to the last was dark. The
                ' box then stops at the image bottom; for example, Height 1000 and top 950 give a
                ' height of 49.
                If SampleY = m_imageOrig.Height Then
                    bTL.Height = SampleY - bTL.Y - 1
                Else
                    Throw New System.Exception("Non è stato individuato il bottom")
                End If
            End If

            DisegnaPunto(BTMTopY, bTL.Y + bTL.Height, Color.Red)

            ' CERCO IL LEFT
            Dim NPixcel As Integer = bTL.Height * 0.22
            Dim CntPixcel0 As Integer = 0
            bDown = False
            ' A top row within 4 pixels of the image top makes bTL.Y negative (light row 1 gives
            ' −3). Clamping to 0 keeps the GetPixel calls on that row inside the image.
            If bTL.Y < 0 Then bTL.Y = 0
            For SampleX = LeftX - 1 To 1 Step -1
                TL = m_imageOrig.GetPixel(SampleX, bTL.Y)
                Dim bSalto As Boolean = False
                For SampleY = bTL.Y + 1 To bTL.Y + bTL.Height - 2
                    If SampleY > 1 And SampleY < m_imageOrig.Height Then
                        Gl0 = m_imageOrig.GetPixel(SampleX, SampleY)
                        Dim dist0 As Long = Distanza(Gl0, TL)
                        If dist0 > 0 Then
                            ' SALTO
                            CntPixcel0 = 0
                            bSalto = True
                            Exit For
                        End If
                    End If
                Next
                If bSalto Then Continue For
                If CntPixcel0 = 0 Then BTMTopY = SampleX

                CntPixcel0 += 1

                If CntPixcel0 = NPixcel Then
                    ' oK
                    bDown = True
                    For SampleY = bTL.Y To bTL.Y + bTL.Height - 1
                        DisegnaPunto(BTMTopY, SampleY, Color.Green)
                    Next
                    Exit For
                End If

            Next

            ' With no uniform run found to the left, the left edge becomes column 1 − 2 = −1,
            ' which the clamp below raises to 0.
            If bDown = False Then
                BTMTopY = 1
            End If

            bTL.X = BTMTopY - 2
            BTMTopY = 0
            CntPixcel0 = 0
            bDown = False
            If bTL.X < 0 Then bTL.X = 0
            ' CERCO il right

            For SampleX = LeftX + 1 To Me.m_imageOrig.Width - 1

                TL = m_imageOrig.GetPixel(SampleX, bTL.Y)
                Dim bSalto As Boolean = False
                For SampleY = bTL.Y + 1 To bTL.Y + bTL.Height - 2
                    If SampleY > 1 And SampleY < m_imageOrig.Height Then
                        Gl0 = m_imageOrig.GetPixel(SampleX, SampleY)
                        Dim dist0 As Long = Distanza(Gl0, TL)
                        If dist0 > 0 Then
                            ' SALTO
                            CntPixcel0 = 0
                            bSalto = True
                            Exit For
                        End If
                    End If
                Next
                If bSalto Then Continue For
                If CntPixcel0 = 0 Then BTMTopY = SampleX

                CntPixcel0 += 1

                If CntPixcel0 = NPixcel Then
                    ' oK
                    bDown = True

                    For SampleY = bTL.Y To bTL.Y + bTL.Height - 1
                        DisegnaPunto(BTMTopY, SampleY, Color.Purple)
                    Next
                    Exit For
                End If

            Next
            If bDown = False Then
                ' As above, SampleX equal to Width means the scan reached the last column. The
                ' right side then becomes Width − 2, so the width works out to Width − bTL.X and
                ' the box ends exactly at the image edge.
                If SampleX = Me.m_imageOrig.Width Then
                    BTMTopY = SampleX - 2
                Else
                    Throw New System.Exception("Non è stato individuato Right")
                End If
            End If
            bTL.Width = BTMTopY - bTL.X + 2


            Me.picLoc.BackColor = Color.FromArgb(60, 255, 10, 0)
            Me.picLoc.Top = bTL.Y + pnl.AutoScrollPosition.Y
            Me.picLoc.Height = bTL.Height
            Me.picLoc.Left = bTL.X + pnl.AutoScrollPosition.X
            Me.picLoc.Width = bTL.Width
            Me.picLoc.Visible = True
            pnl.Controls.Add(Me.picLoc)

            If DoScansione = True Then

                ' Dump in sPoint
                sPoint.X = bTL.X + pnl.AutoScrollPosition.X
                sPoint.Y = bTL.Y + pnl.AutoScrollPosition.Y
                sPoint.Width = bTL.Width
                sPoint.Height = bTL.Height
                ' sPoint is trimmed so it does not extend past m_imageOrig before
                ' DoScanningFromImg subtracts the scroll offset.
                If sPoint.Y + sPoint.Height > Me.m_imageOrig.Height Then sPoint.Height = Me.m_imageOrig.Height - sPoint.Y
                If sPoint.X + sPoint.Width > Me.m_imageOrig.Width Then sPoint.Width = Me.m_imageOrig.Width - sPoint.X
                ' Eseguo lo scanning
                If Not Me.DoScanningFromImg(pnl) Then Throw New System.Exception(LastDllError)
                bPainting = False

            End If

            Return True
        Catch ex As Exception
            bPainting = False
            isWorking = False
            LastDllError = ex.Message
            Return False
        End Try

    End Function

    Public Function App_Path() As String
        Dim p As String

        p = AppDomain.CurrentDomain.BaseDirectory
        Return p
    End Function

    ''' <summary>
    ''' CheckOCR and every Tesseract Init call use this folder. It is sPathOCR when that is
    ''' non-empty, otherwise the tessnet folder under the application base directory.
    ''' </summary>
    Public Function PathOCRLanguages() As String
        If sPathOCR <> "" Then
            Return sPathOCR
        Else
            Return AppDomain.CurrentDomain.BaseDirectory & "tessnet" ' gets the base directory of your application
        End If
    End Function

    ''' <summary>
    ''' Delegate to fill the result to the GUI
    ''' </summary>
    Private Delegate Sub FillResult()
    ''' <summary>
    ''' Used with Invoke so that progress reaches ProgressBar handlers on the form's thread.
    ''' </summary>
    Private Delegate Sub SetPercent(ByVal percent As Integer)
    ''' <summary>
    ''' Invoke runs SetPercentMethod on the thread that owns the form and waits until it has
    ''' finished.
    ''' </summary>
    Private Sub ocr_ProgressEvent(ByVal percent As Integer)
        Me.Invoke(New SetPercent(AddressOf SetPercentMethod), percent)
    End Sub

    ''' <summary>
    ''' Runs OCR on the Panel2 selection. It needs no job running, bPainting True and a loaded
    ''' m_image; otherwise it returns False. sPoint is turned into content coordinates and scaled
    ''' from m_image pixels to m_imageOrig pixels, and no whitelist is applied here. True means only
    ''' that DoOCR was called without an exception; the words arrive later through Done.
    ''' </summary>
    Private Function DoScanning() As Boolean

        Dim bErr As Boolean = False

        If Me.isWorking = True Then Return False
        If Me.bPainting = False Then Exit Function
        If Me.m_image Is Nothing Then Exit Function

        Dim SP As Rectangle

        Dim Bmp As Bitmap = Nothing

        Try

            SP = Me.sPoint
            SP.X -= Me.Panel2.AutoScrollPosition.X
            SP.Y -= Me.Panel2.AutoScrollPosition.Y

            If SP.Width > 0 And SP.Height > 0 Then

                ' RIPORTO IN PROPORZIONE
                SP.X = SP.X / Me.zoomFact * Me.pFact
                SP.Y = SP.Y / Me.zoomFact * Me.pFact
                SP.Width = SP.Width / Me.zoomFact * Me.pFact
                SP.Height = SP.Height / Me.zoomFact * Me.pFact
            End If

            ' Clearing the old results before starting stops DoPaintImage from drawing the
            ' previous job's word boxes.
            Me.lstResult.Clear()
            m_words = Nothing
            RaiseEvent ProgressBar(0)
            Dim ocr As New Tesseract()
            ocr.Init(Me.PathOCRLanguages(), Lingua, False) ' traineddata must be present in tessdata folder
            AddHandler ocr.ProgressEvent, New Tesseract.ProgressHandler(AddressOf ocr_ProgressEvent)
            ' OcrDone is assigned rather than added, so Done is the only completion callback on
            ' this instance.
            ocr.OcrDone = New Tesseract.OcrDoneHandler(AddressOf Done)

            If SP.Width > 0 And SP.Height > 0 Then

                Try
                    Me.isWorking = True
                    RaiseEvent StartJob()
                    ' The list DoOCR returns is not used; the words reach the form through Done,
                    ' so bErr records only that the call did not throw.
                    ocr.DoOCR(m_imageOrig, SP)
                    bErr = True
                Catch ex As Exception
                    Me.isWorking = False
                End Try

            Else
                Me.isWorking = False
            End If

            Bmp = Nothing

            Return bErr

        Catch ex As Exception
            LastDllError = ex.Message
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Runs OCR on a selection drawn over the caller's panel, treating panel coordinates as
    ''' m_imageOrig pixels with no zoom scaling. Drag selections are trimmed by GetVerticalRows
    ''' first. The whitelist follows _TipoCampo, and the box is clamped to the image before OCR
    ''' starts. Any failure, including an empty box, clears isWorking, stores the message and
    ''' returns False.
    ''' </summary>
    Private Function DoScanningFromImg(ByVal Pnl As Panel) As Boolean

        Dim bErr As Boolean = False

        If Me.isWorking = True Then Return False

        Dim SP As Rectangle

        Try

            SP = Me.sPoint
            SP.X -= Pnl.AutoScrollPosition.X
            SP.Y -= Pnl.AutoScrollPosition.Y

            ' On the double-click path the box already came from ScanAltezzaImg, so only drag
            ' selections are trimmed at vertical lines.
            If Not Me.bDoubleClick Then
                ' CORREGGO IL RETTANGOLO
                Me.GetVerticalRows(Pnl, SP)
            End If

            Me.lstResult.Clear()
            m_words = Nothing
            RaiseEvent ProgressBar(0)
            Dim ocr As New Tesseract()
            SetTipoOcr(ocr)

            ocr.Init(Me.PathOCRLanguages(), Lingua, False) ' traineddata must be present in tessdata folder
            AddHandler ocr.ProgressEvent, New Tesseract.ProgressHandler(AddressOf ocr_ProgressEvent)
            ocr.OcrDone = New Tesseract.OcrDoneHandler(AddressOf Done)

            Try
                Me.isWorking = True
                RaiseEvent StartJob()
                ' Sizes are trimmed before a negative X or Y is raised to 0, so a box that starts
                ' outside the image shifts instead of shrinking. X −5 with width 100 becomes
                ' 0..100.
                If (SP.Y + SP.Height) > Me.m_imageOrig.Height Then SP.Height = Me.m_imageOrig.Height - SP.Y
                If (SP.X + SP.Width) > Me.m_imageOrig.Width Then SP.Width = Me.m_imageOrig.Width - SP.X
                If SP.X < 0 Then SP.X = 0
                If SP.Y < 0 Then SP.Y = 0
                If SP.Width > 0 And SP.Height > 0 Then
                    ocr.DoOCR(m_imageOrig, SP)
                    bErr = True
                Else
                    Throw New System.Exception("Rettangolo Nullo")
                End If
            Catch ex As Exception
                ' Passes the message on to the outer handler, which resets isWorking and stores it
                ' in LastDllError.
                Throw New System.Exception(ex.Message)
            End Try


            Return bErr

        Catch ex As Exception
            Me.isWorking = False
            LastDllError = ex.Message
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Drops both bitmaps and the words, disposes the markers and leaves Panel2 holding only a
    ''' hidden picLoc. The repaint that follows draws nothing, because DoPaintImage checks both
    ''' bitmaps for Nothing.
    ''' </summary>
    Public Sub ClearAll()
        ' azzero tutto
        m_image = Nothing
        m_imageOrig = Nothing
        m_words = Nothing
        LiberaPunti()
        Me.Panel2.Controls.Clear()
        Me.picLoc.Visible = False
        Me.Panel2.Controls.Add(Me.picLoc)
        Me.Panel2.Refresh()
        Me.lstResult.Clear()
    End Sub

    ''' <summary>
    ''' Sets Tesseract's tessedit_char_whitelist from _TipoCampo. NUMERO allows digits only, DATA
    ''' digits with / and -, and DECIMALE digits with comma and point. Every other type, STRINGA
    ''' included, sets the variable to an empty string.
    ''' </summary>
    Private Sub SetTipoOcr(ByRef Ocr As Tesseract)

        If Me._TipoCampo = TipoCampo.NUMERO Then
            Ocr.SetVariable("tessedit_char_whitelist", "0123456789")
        ElseIf Me._TipoCampo = TipoCampo.DATA Then
            Ocr.SetVariable("tessedit_char_whitelist", "0123456789/-")
        ElseIf Me._TipoCampo = TipoCampo.DECIMALE Then
            Ocr.SetVariable("tessedit_char_whitelist", "0123456789,.")
        Else
            Ocr.SetVariable("tessedit_char_whitelist", "")
        End If

    End Sub

    ''' <summary>
    ''' Whole-image OCR for the three-argument DoScanFromImg, with the same Tesseract setup as
    ''' DoScanningFromImg. Rectangle.Empty is passed instead of a selection. A start failure clears
    ''' isWorking and returns False.
    ''' </summary>
    Private Function DoScanningFromImgAll(ByVal Pnl As Panel) As Boolean

        Dim bErr As Boolean = False

        If Me.isWorking = True Then Return False

        Try
            Me.lstResult.Clear()
            m_words = Nothing
            RaiseEvent ProgressBar(0)
            Dim ocr As New Tesseract()
            SetTipoOcr(ocr)
            ocr.Init(Me.PathOCRLanguages(), Lingua, False) ' traineddata must be present in tessdata folder
            AddHandler ocr.ProgressEvent, New Tesseract.ProgressHandler(AddressOf ocr_ProgressEvent)
            ocr.OcrDone = New Tesseract.OcrDoneHandler(AddressOf Done)

            Try
                Me.isWorking = True
                RaiseEvent StartJob()
                ocr.DoOCR(m_imageOrig, Rectangle.Empty)
                bErr = True
            Catch ex As Exception
                Me.isWorking = False
            End Try

            Return bErr

        Catch ex As Exception
            LastDllError = ex.Message
            Return False
        End Try

    End Function

    ''' <summary>
    ''' All drawing goes through DoPaintImage, so bitmaps and word boxes follow the scroll position.
    ''' </summary>
    Private Sub Panel2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel2.Paint
        DoPaintImage(e)

    End Sub

    ''' <summary>
    ''' bDoubleClick is set before scanning, so the mouse-up that follows skips its own drag OCR.
    ''' ScanAltezzaOld receives client coordinates and removes the scroll offset itself.
    ''' </summary>
    Private Sub Panel2_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel2.MouseDoubleClick
        If Me.isWorking Then Exit Sub
        bDoubleClick = True

        Dim SP As New Rectangle()

        SP.X = e.X
        SP.Y = e.Y

        If Not Me.ScanAltezzaOld(SP, True) Then DoErrore()

    End Sub

    ''' <summary>
    ''' Starts a new drag. Markers are disposed, picLoc is put back after Clear removed it, and
    ''' sPoint is anchored at the click with zero size. The FromArgb alpha of 60 out of 255 makes
    ''' the selection overlay translucent.
    ''' </summary>
    Private Sub Panel2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel2.MouseDown
        If Me.isWorking Then Exit Sub
        LiberaPunti()
        Me.Panel2.Controls.Clear()
        Me.Panel2.Controls.Add(Me.picLoc)

        bPainting = True
        sPoint.X = e.X
        sPoint.Y = e.Y
        sPoint.Width = 0
        sPoint.Height = 0
        picLoc.BackColor = Color.FromArgb(60, 255, 10, 0)
        picLoc.Left = e.X
        picLoc.Top = e.Y
        picLoc.Width = 0
        picLoc.Height = 0
        picLoc.Visible = True
        m_words = Nothing

    End Sub

    ''' <summary>
    ''' Mouse-up for a caller's panel. After a drag it records Tipo and runs DoScanningFromImg. The
    ''' returned flag is not acted on here, so a failure shows only through LastDllError. After a
    ''' click or double-click scan it only clears bDoubleClick.
    ''' </summary>
    Public Sub Pnl_MouseUp(ByVal Pnl As Panel, ByVal e As MouseEventArgs, Optional ByVal Tipo As TipoCampo = TipoCampo.STRINGA)

        If Not bDoubleClick Then

            picLoc.Width = 0
            picLoc.Height = 0
            picLoc.Visible = False
            Pnl.Refresh()

            Me._TipoCampo = Tipo
            If (sPoint.Width > 0) And (sPoint.Height) Then
                If Me.DoScanningFromImg(Pnl) Then
                Else
                End If
            End If

            ' Ends the drag, so later MouseMove events no longer resize the selection.
            bPainting = False

        End If

        ' Reset after every mouse-up, so the next drag is trimmed by GetVerticalRows again.
        bDoubleClick = False

    End Sub

    ''' <summary>
    ''' Panel2 version of the mouse-up: a finished drag runs DoScanning on the zoomed view, and
    ''' bDoubleClick is cleared either way.
    ''' </summary>
    Private Sub Panel2_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel2.MouseUp
        If Not bDoubleClick Then

            picLoc.Width = 0
            picLoc.Height = 0
            picLoc.Visible = False
            Me.Panel2.Refresh()

            If (sPoint.Width > 0) And (sPoint.Height) Then
                If Me.DoScanning() Then
                Else
                End If
            End If

            bPainting = False

        End If

        bDoubleClick = False

    End Sub

    ''' <summary>
    ''' Resizes the selection from its anchor while the left button is held. The form title shows
    ''' the current width.
    ''' </summary>
    Private Sub Panel2_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel2.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left And bPainting = True Then

            sPoint.Width = e.X - sPoint.X
            sPoint.Height = e.Y - sPoint.Y
            picLoc.Width = sPoint.Width
            picLoc.Height = sPoint.Height
            Me.Text = picLoc.Width.ToString

        End If
    End Sub

    ''' <summary>
    ''' Draws m_image at the scroll offset, then m_imageOrig on top when TRACCIA_IMG is set, then
    ''' one rectangle per recognised word. Empty words get a red shade taken from their confidence
    ''' and a 2-pixel pen; other words use (255, 128, confidence). Exceptions are swallowed, so a
    ''' failing step ends that paint pass silently.
    ''' </summary>
    Private Sub DoPaintImage(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim SP As Rectangle
        Try
            If Me.m_image IsNot Nothing Then
                Dim Pen As New Pen(Color.Red)

                SP = sPoint
                SP.X -= Me.Panel2.AutoScrollPosition.X
                SP.Y -= Me.Panel2.AutoScrollPosition.Y

                e.Graphics.DrawImage(Me.m_image, Me.Panel2.AutoScrollPosition.X, Me.Panel2.AutoScrollPosition.Y)
            End If

            ' SE ABILITATO DISEGNA IL PDF ORIGINAL
            If Me.m_imageOrig IsNot Nothing And TRACCIA_IMG Then
                Dim Pen As New Pen(Color.Red)

                SP = sPoint
                SP.X -= Me.Panel2.AutoScrollPosition.X
                SP.Y -= Me.Panel2.AutoScrollPosition.Y

                e.Graphics.DrawImage(Me.m_imageOrig, Me.Panel2.AutoScrollPosition.X, Me.Panel2.AutoScrollPosition.Y)
            End If


            If Me.m_words IsNot Nothing Then

                For Each word As Word In Me.m_words

                    Dim Pen As Pen = Nothing

                    If word.Text = "" Then
                        Pen = New Pen(Color.FromArgb(CInt(word.Confidence), 0, 0))
                        Pen.Width = 2
                    Else
                        Pen = New Pen(Color.FromArgb(255, 128, CInt(word.Confidence)))
                    End If
                    ' Word coordinates are relative to the OCR region in m_imageOrig pixels.
                    ' Dividing by pFact / zoomFact returns them to display scale before sPoint is
                    ' added. With pFact 4 and zoomFact 2, a word Left of 40 is drawn at sPoint.X +
                    ' 20.
                    e.Graphics.DrawRectangle(Pen, CInt(((word.Left) / (Me.pFact / zoomFact)) + Me.sPoint.X) _
                                                , CInt(((word.Top) / (Me.pFact / Me.zoomFact)) + Me.sPoint.Y) _
                                                , CInt((word.Right - word.Left) / (Me.pFact / Me.zoomFact)) _
                                                , CInt((word.Bottom - word.Top) / (Me.pFact / Me.zoomFact)))
                Next

            End If

        Catch ex As Exception

        End Try


    End Sub


    ''' <summary>
    ''' Mouse-move for a caller's panel. Any non-zero brush size shows an I-beam cursor. During a
    ''' drag the selection follows the mouse, and in brush mode its height is raised to at least the
    ''' brush size.
    ''' </summary>
    Public Sub Pnl_MouseMove(ByVal Pnl As Panel, ByVal e As System.Windows.Forms.MouseEventArgs)

        If Me._UsaPennello Then
            Pnl.Cursor = Cursors.IBeam
        Else
            Pnl.Cursor = Cursors.Default
        End If

        If e.Button = Windows.Forms.MouseButtons.Left And bPainting = True Then
            If Me._UsaPennello > 0 Then
                sPoint.Width = e.X - sPoint.X
                sPoint.Height = e.Y - sPoint.Y

                ' A brush of 20 with a drag of only 5 pixels down gives height 20. An upward drag,
                ' which has a negative height, is raised the same way.
                If sPoint.Height < Me._UsaPennello Then sPoint.Height = Me._UsaPennello

                picLoc.Width = sPoint.Width
                picLoc.Height = sPoint.Height

            Else
                sPoint.Width = e.X - sPoint.X
                sPoint.Height = e.Y - sPoint.Y

                picLoc.Width = sPoint.Width
                picLoc.Height = sPoint.Height

            End If
            picLoc.BackColor = Color.FromArgb(60, 255, 10, 0)
            picLoc.Visible = True

        End If
    End Sub

    ''' <summary>
    ''' Starts a selection on a caller's panel and stores the bitmap that DoScanningFromImg will
    ''' read. In brush mode the anchor moves up by half the brush using integer division: brush 20
    ''' with a click at y 100 starts at 90, so the stripe is centred on the click.
    ''' </summary>
    Public Sub Pnl_MouseDown(ByRef ImgB As Bitmap, ByVal Pnl As Panel, ByVal e As System.Windows.Forms.MouseEventArgs)

        If Me.isWorking Then Exit Sub
        m_imageOrig = ImgB

        Pnl.Controls.Clear()
        Pnl.Controls.Add(Me.picLoc)

        bPainting = True
        sPoint.X = e.X
        sPoint.Y = e.Y
        sPoint.Width = 0
        sPoint.Height = 0

        If Me._UsaPennello > 0 Then
            sPoint.Y -= Me._UsaPennello \ 2
        End If

        picLoc.BackColor = Color.FromArgb(60, 255, 10, 0)
        picLoc.Left = e.X
        picLoc.Top = sPoint.Y
        picLoc.Width = 0

        picLoc.Height = 0

        picLoc.Visible = True
        m_words = Nothing

    End Sub

    ''' <summary>
    ''' Single-click box scan on a caller's bitmap. It stores the bitmap and type and sets
    ''' bDoubleClick so the following Pnl_MouseUp does not run a drag OCR. ScanAltezzaImg then finds
    ''' the text box and starts OCR. It returns True once OCR has started, and the words arrive
    ''' later through JobDone. A failure raises Errore through DoErrore and returns False.
    ''' </summary>
    Public Function DoScanFromImg(ByRef ImgB As Bitmap, ByVal Pnl As Panel, ByVal e As MouseEventArgs, Optional ByVal Tipo As TipoCampo = TipoCampo.STRINGA) As Boolean

        bFromImage = True

        If Me.isWorking Then Return False

        Me._TipoCampo = Tipo

        Pnl.Controls.Clear()
        picLoc.Visible = False
        Pnl.Controls.Add(Me.picLoc)

        m_imageOrig = ImgB
        bDoubleClick = True

        Dim SP As New Rectangle()

        SP.X = e.X
        SP.Y = e.Y

        ' Adding picLoc to Panel2 takes it off Pnl, since a control has only one parent.
        ' ScanAltezzaImg later adds it back to Pnl.
        Me.Panel2.Controls.Clear()
        Me.picLoc.Visible = False
        Me.Panel2.Controls.Add(Me.picLoc)
        If Not Me.ScanAltezzaImg(Pnl, SP, True) Then
            DoErrore()
            Return False
        End If

        Return True

    End Function

#Region "SCAN ALL"
    ''' <summary>
    ''' Whole-image counterpart of the click overload: the same setup, then OCR on the entire bitmap
    ''' through DoScanningFromImgAll.
    ''' </summary>
    Public Function DoScanFromImg(ByRef ImgB As Bitmap, ByVal Pnl As Panel, Optional ByVal Tipo As TipoCampo = TipoCampo.STRINGA) As Boolean

        bFromImage = True

        If Me.isWorking Then Return False

        Me._TipoCampo = Tipo

        Pnl.Controls.Clear()
        picLoc.Visible = False
        Pnl.Controls.Add(Me.picLoc)

        m_imageOrig = ImgB
        bDoubleClick = True

        If Not Me.DoScanningFromImgAll(Pnl) Then
            DoErrore()
            Return False
        Else
            Return True
        End If

    End Function
#End Region

    ''' <summary>
    ''' Loads the PDF in vs1 and renders page 1 into a new 24-bit bitmap of page size × pFact; a
    ''' page of 595 × 842 with pFact 4 gives 2380 × 3368. Old results are then cleared and MakeThumb
    ''' builds the display copy. Failures return False with the message in LastDllError.
    ''' </summary>
    Public Function OpenPDF(ByVal Pth As String) As Boolean

        Try

            If Not Me.vs1.Load(Pth, "") Then Throw New System.Exception("Impossibile caricare il documento!")
            Me.vs1.CurrentPage = 1

            Dim pw As Double, ph As Double
            Dim zx As Double
            Dim zy As Double
            pw = Me.vs1.pageWidth()
            ph = Me.vs1.pageHeight()
            zx = Me.pFact
            zy = Me.pFact

            m_imageOrig = New Bitmap(CInt(pw * Me.pFact), CInt(ph * Me.pFact), PixelFormat.Format24bppRgb)
            Dim Gr As Graphics = Graphics.FromImage(m_imageOrig)
            ' The bitmap starts white, matching the white reference that every scan measures
            ' distances from.
            Gr.Clear(Color.White)
            Gr.Dispose()

            ' LockBits exposes the pixel buffer, so vs1 writes rows straight into it using Scan0
            ' and Stride. Format24bppRgb stores bytes in B, G, R order, which is why the BGR pixel
            ' format is requested. UnlockBits must come before the bitmap is used again.
            Dim bmpData As BitmapData = m_imageOrig.LockBits(New Rectangle(0, 0, CInt(pw * Me.pFact), CInt(ph * Me.pFact)), System.Drawing.Imaging.ImageLockMode.ReadWrite, m_imageOrig.PixelFormat)
            Me.vs1.paintPageToBitmapScan(bmpData.Width, bmpData.Height, bmpData.Stride, VSPDFViewerX.TxVSPDFPixelFormat.pixelFormat24bppBGR, bmpData.Scan0, zx, 0, 0, zy, 0, 0, 1)

            m_imageOrig.UnlockBits(bmpData)
            ' A fixed 96 dpi makes DrawImage(image, x, y) draw the bitmap at one screen pixel per
            ' image pixel.
            m_imageOrig.SetResolution(96, 96)

            Me.lstResult.Clear()
            m_words = Nothing
            MakeThumb()
            Return True
        Catch ex As Exception
            LastDllError = ex.Message
            Return False
        End Try


    End Function

    ''' <summary>
    ''' ocr is done, let's get the result and display it
    ''' the result is delivered to another thread - we need a delegate 
    ''' for a synchronized call to a windows forms control
    ''' </summary>
    ''' <param name="words"></param>
    Private Sub Done(ByVal words As List(Of Word))
        ' Stores the words, then Invoke runs FillResultMethod on the form's thread and waits for
        ' it. Only after that is _isData reset, so the date cleanup covers exactly the job that
        ' just finished.
        Try
            bDoubleClick = False
            m_words = words
            Me.Invoke(New FillResult(AddressOf FillResultMethod))
            _isData = False
        Catch ex As Exception
            LastDllError = ex.Message
            DoErrore()
        End Try
    End Sub

    Private Sub SetPercentMethod(ByVal percent As Integer)
        RaiseEvent ProgressBar(percent)
    End Sub

    Private Function GetData(ByVal Ttxt As String) As String
        Try
            Ttxt = Replace(Ttxt, "D", "0")
            Ttxt = Replace(Ttxt, "I", "1")
        Catch ex As Exception

        End Try

        Return Ttxt
    End Function

    ''' <summary>
    ''' Fills the result to the GUI
    ''' </summary>
    Private Sub FillResultMethod()
        ' Adds one string per word, in Tesseract's order, including empty texts. isWorking is
        ' cleared before JobDone, so a handler can start the next job. The final refresh draws the
        ' word boxes.
        Try
            Dim I As Integer
            Dim Ttxt As String = ""
            RaiseEvent ProgressBar(0)
            For I = 0 To Me.m_words.Count - 1
                Ttxt = Me.m_words(I).Text
                If _isData = True Then
                    Ttxt = GetData(Ttxt)
                End If
                lstResult.Add(Ttxt)
            Next


            Me.isWorking = False
            RaiseEvent JobDone(lstResult)
            Panel2.Refresh()
        Catch ex As Exception
            LastDllError = ex.Message
            Me.isWorking = False
        End Try
    End Sub
    ' Make thumbnail
    Private Sub MakeThumb()
        ' Scales m_imageOrig back to page units and then by zoomFact. For example, 2380 px wide
        ' with pFact 4 and zoomFact 2 gives 595 × 2 = 1190. AutoScrollMinSize is set to that size
        ' so Panel2's scrollbars cover the whole page.
        Try
            Dim W0 As Integer, H0 As Integer
            W0 = CInt(m_imageOrig.Width / pFact)
            H0 = CInt(m_imageOrig.Height / pFact)
            m_image = Nothing
            m_image = New Bitmap(m_imageOrig, CInt(W0 * zoomFact), CInt(H0 * zoomFact))
            m_image.SetResolution(96, 96)
            Me.Panel2.AutoScrollMinSize = Me.m_image.Size
            Me.Panel2.Refresh()
        Catch ex As Exception
            LastDllError = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Any key released on the form repaints Panel2 and hides the selection overlay.
    ''' </summary>
    Private Sub OCR_Pdf_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
            Me.Panel2.Refresh()
            Me.picLoc.Visible = False
        Catch ex As Exception
            LastDllError = ex.Message
            DoErrore()
        End Try
    End Sub

    Private Sub OCR_Pdf_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        vs1.setActivationCode("YOUR_ACTIVATION_CODE", "licensee@company.example")
    End Sub
End Class
