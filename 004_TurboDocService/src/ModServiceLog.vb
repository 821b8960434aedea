''' <summary>
''' Appends one event line to a plain-text log file, writing a header row first when the file is
''' newly created. Both rows use sColumnsSep and pass their first four columns through
''' FormattaString at widths 15, 15, 25 and 25, so event columns line up under the header.
''' </summary>
Module ModServiceLog
    Private sColumnsSep As String = " | "
    Public Enum EventLevel
        Informazione = 0
        Avviso = 1
        Errore = 2
    End Enum
    Public Sub WriteEventLog(ByVal sFileEventLog As String, ByVal iLivello As Integer, ByVal sProgetto As String _
                           , ByVal sFunzione As String, sEvent As String)
        Dim oFile As IO.FileStream = Nothing, bNewFile As Boolean
        Dim sLabelLog As String
        Dim sLivello As String, sDateTimeEvent As String, sFormatEvent As String
        Dim oW As IO.StreamWriter = Nothing, dNow As Date
        sLabelLog = ""
        Try
            ' The existence check sets both the open mode and whether the header is written, so
            ' the header appears only at the top of a new file.
            If IO.File.Exists(sFileEventLog) Then
                oFile = New IO.FileStream(sFileEventLog, IO.FileMode.Append, IO.FileAccess.Write)
                bNewFile = False
            Else
                oFile = New IO.FileStream(sFileEventLog, IO.FileMode.Create, IO.FileAccess.Write)
                bNewFile = True
            End If
            oW = New IO.StreamWriter(oFile)
            If bNewFile Then
                ' Scrive intestazione
                sLabelLog = FormattaString("Livello", 15) & sColumnsSep &
                                FormattaString("Data e Ora", 15) & sColumnsSep & FormattaString("Progetto", 25) & sColumnsSep & FormattaString("Funzione", 25) & sColumnsSep & "Descrizione Evento"
                oW.WriteLine(sLabelLog)
            End If
            ' iLivello is a plain Integer matched against EventLevel values; any other number,
            ' such as 5, leaves the level column empty.
            Select Case iLivello
                Case EventLevel.Informazione
                    sLivello = "Informazione"
                Case EventLevel.Avviso
                    sLivello = "Avviso"
                Case EventLevel.Errore
                    sLivello = "Errore"
                Case Else
                    sLivello = ""
            End Select
            dNow = Now()
            ' "G" formats with the current culture, so the date-time text depends on the machine's
            ' regional settings.
            sDateTimeEvent = dNow.ToString("G")
            sFormatEvent = FormattaString(sLivello, 15) & sColumnsSep & FormattaString(sDateTimeEvent, 15) & sColumnsSep &
                                FormattaString(sProgetto, 25) & sColumnsSep & FormattaString(sFunzione, 25) & sColumnsSep & sEvent
            oW.WriteLine(sFormatEvent)
        Catch ex As Exception
        Finally
            ' The empty Catch drops any exception from the Try block, so a failed write does not
            ' reach the caller; the writer is closed before its stream.
            If oW IsNot Nothing Then oW.Close()
            If oFile IsNot Nothing Then oFile.Close()
        End Try
    End Sub
End Module
