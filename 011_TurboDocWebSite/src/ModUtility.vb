Imports Microsoft.VisualBasic
Imports System
Imports System.IO

Module ModUtility

    Public Const AzioneDopoMsgBox As String = "yesno_"

    ''' <summary>
    ''' Builds a client-side script block that shows str. Any exception yields an empty string, so
    ''' the page simply emits nothing.
    ''' </summary>
    Public Function ShowMsgBox(ByVal str As String, ByVal supportVB As Boolean, ByVal style As MsgBoxStyle) As String
        Try
            If supportVB Then
                ' Inside the VBScript literal a double quote would end the string early, so double
                ' quotes become single quotes. The literal text vbCrLf becomes an HTML line break.
                str = str.Replace("""", "'")
                str = str.Replace("vbCrLf", "<br/>")
                ' The numeric MsgBoxStyle value is passed as the VBScript MsgBox buttons/icon
                ' argument.
                Return "<script language=""vbscript"" type=""text/vbscript"" >MsgBox """ + str + """," + CInt(style).ToString + ", ""Message Box""</script>"
            Else
                ' The JavaScript string is delimited by single quotes, so single quotes in the
                ' text are turned into double quotes.
                str = str.Replace("'", """")
                Return "<script>window.alert('" + str + "')</script>"
            End If
        Catch ex As Exception
            Return ""
        End Try
    End Function
    Public Function ShowMsgBox(ByVal str As String) As String
        Try
            Return ShowMsgBox(str, False, MsgBoxStyle.Exclamation)
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' C2Dbl, C2Lng and C2Int convert loosely and return 0 whenever the conversion raises an error,
    ''' for example on "abc" or Nothing.
    ''' </summary>
    Public Function C2Dbl(ByVal v) As Double
        On Error GoTo exitf
        C2Dbl = CDbl(v)
        Exit Function
exitf:
        C2Dbl = 0
        v = "0"
    End Function
    Public Function C2Lng(ByVal v) As Long
        On Error GoTo exitf
        C2Lng = CLng(v)
        Exit Function
exitf:
        C2Lng = 0
        v = "0"
    End Function
    Public Function C2Int(ByVal v) As Integer
        On Error GoTo exitf
        C2Int = CInt(v)
        Exit Function
exitf:
        C2Int = 0
        v = "0"
    End Function
    ''' <summary>
    ''' Formats v as a 24-hour time; any formatting error gives an empty string.
    ''' </summary>
    Public Function C2Time(ByVal v) As String
        On Error GoTo exitf
        C2Time = Format(v, "H:mm:ss")
        Exit Function
exitf:
        C2Time = ""
        v = ""
    End Function
    Public Function C2Date(ByVal v) As String
        On Error GoTo exitf
        ' An empty or unconvertible value gives an empty string. Otherwise the result is the date
        ' as dd/MM/yyyy, the same shape FormattaData produces.
        If C2Str(v) <> "" Then
            C2Date = Format(CDate(v), "dd/MM/yyyy")
            Exit Function
        End If
exitf:
        C2Date = ""
        v = ""
    End Function
    Public Function C2Str(ByVal v) As String
        On Error GoTo exitf
        C2Str = CStr(v)
        Exit Function
exitf:
        C2Str = ""
        v = ""
    End Function
    Public Function C2Bit(ByVal v) As Integer
        Try
            ' Any value equal to True gives 1; False, or a comparison that throws, gives 0.
            Return CInt(IIf(v = True, 1, 0))
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' The result is a Double, so true comes back as -1 and false as 0.
    ''' </summary>
    Public Function C2Bool(ByVal v) As Double
        Try
            If UCase(TypeName(v)) = "STRING" Then
                v = LCase(v)
                ' The Italian and English words vero/falso/true/false are matched
                ' case-insensitively before falling back to CBool. An unconvertible value returns
                ' 0.
                If InStr(1, "-vero-falso-true-false-", "-" + v + "-") > 0 Then
                    C2Bool = IIf(InStr(1, "-vero-true-", "-" + v + "-") > 0, True, False)
                    Exit Function
                End If
            End If
            C2Bool = IIf(CBool(v) = True, True, False)

        Catch ex As Exception
            C2Bool = 0
            v = False
        End Try
    End Function
    ''' <summary>
    ''' bAzione True encodes and False decodes. Each character code c becomes c*2+3 and the output
    ''' is built in reverse order. Example: "AB" (65, 66) encodes to Chr(135) &amp; Chr(133), and
    ''' decoding computes (code-3)/2 to restore "AB".
    ''' </summary>
    Public Function CryptDecryptStringa(ByVal Stringa As String, ByVal bAzione As Boolean) As String
        Dim iNum As Integer
        Dim strRes As String
        Try
            strRes = ""
            If Stringa <> "" Then
                If bAzione = True Then
                    For iNum = 1 To Len(Stringa)
                        strRes = Chr((Asc(Mid(Stringa, iNum, 1)) * 2) + 3) & strRes
                    Next iNum
                Else
                    For iNum = 1 To Len(Stringa)
                        strRes = Chr(CInt((Asc(Mid(Stringa, iNum, 1)) - 3) / 2)) & strRes
                    Next iNum
                End If
            End If

            CryptDecryptStringa = strRes

        Catch ex As Exception
            CryptDecryptStringa = ""
        End Try
    End Function
    ''' <summary>
    ''' Turns loosely typed day input into a dd/MM/yyyy string, or "" on any failure. A dDateNow
    ''' left at its default means "use Now".
    ''' </summary>
    Public Function FormattaData(ByVal vNewValue As String, Optional ByVal dDateNow As DateTime = #12:00:00 AM#) As String

        Dim sDataRes As String
        sDataRes = ""

        Try

            If dDateNow = #12:00:00 AM# Then dDateNow = Now

            ' Each pass handles one input shape. Text with slashes that is not yet a date loses
            ' its slashes and is tried again. Example: "31/02/2023" becomes "31022023", then
            ' "31/02/2023", and the final CDate fails, giving "".
            Do

                If IsDate(vNewValue) Then
                    FormattaData = vNewValue
                    Exit Do
                End If

                If Len(vNewValue) = 0 Then
                    FormattaData = ""
                    Exit Do
                End If

                ' Eight digits are read as ddMMyyyy, so "25122023" becomes "25/12/2023".
                If Len(vNewValue) = 8 Then
                    FormattaData = vNewValue.Substring(0, 2) & "/" & Mid(vNewValue, 3, 2) & "/" & vNewValue.Substring(Len(vNewValue) - 4, 4)
                    Exit Do
                End If

                ' A day alone takes the month and year of dDateNow, so "5" becomes
                ' "5/<month>/<year>".
                If Len(vNewValue) <= 2 Then
                    FormattaData = vNewValue & "/" & Month(dDateNow) & "/" & Year(dDateNow)
                    Exit Do
                End If

                If Len(vNewValue) > 10 Then Err.Raise(1000)

                If InStr(vNewValue, "/") = 0 Then
                    sDataRes = vNewValue.Substring(0, 2) & "/" & vNewValue.Substring(2)

                    ' Four digits such as "2512" become "25/12/" plus the current year; this
                    ' branch uses Now, not dDateNow.
                    If Len(vNewValue.Substring(2)) <= 2 Then
                        vNewValue = vNewValue.Substring(0, 2) & "/" & vNewValue.Substring(2) & "/" & Year(Now)
                    Else
                        ' A two-digit month is assumed when it is 12 or less ("251223" becomes
                        ' "25/12/23"). Otherwise a one-digit month is used ("2592023" becomes
                        ' "25/9/2023").
                        If CDbl(vNewValue.Substring(2, 2)) <= 12 Then
                            vNewValue = vNewValue.Substring(0, 2) & "/" & vNewValue.Substring(2, 2) & "/" & vNewValue.Substring(4)
                        Else
                            vNewValue = vNewValue.Substring(0, 2) & "/" & vNewValue.Substring(2, 1) & "/" & vNewValue.Substring(3)
                        End If
                    End If
                    FormattaData = vNewValue
                    Exit Do
                End If

                vNewValue = Replace(vNewValue, "/", "", 1, -1, CompareMethod.Text)
            Loop

            FormattaData = Format(CDate(FormattaData), "dd/MM/yyyy")

        Catch ex As Exception
            FormattaData = ""
        End Try
    End Function
    Public Function GetSQLDate(ByVal vValue As Object) As String

        Dim sData() As String

        ' The dash form must have three parts. The first two are swapped and the result is parsed
        ' in the current culture. Example: "25-12-2023" is tried as "12/25/2023".
        If InStr(CStr(vValue), "-", CompareMethod.Text) > 0 Then

            sData = vValue.ToString.Replace("'", "").Trim.Split("-"c)

            If IsDate(sData(1) & "/" & sData(0) & "/" & sData(2)) Then
                GetSQLDate = "'" & Format(CDate(sData(1) & "/" & sData(0) & "/" & sData(2)), "MM-dd-yyyy") & "'"
            Else
                ' A dashed value that is not a valid date returns an empty string rather than
                ' NULL.
                GetSQLDate = ""
            End If

        ElseIf IsDate(vValue) = True Then
            ' Dates are emitted quoted as MM-dd-yyyy, and non-dates as the unquoted SQL keyword
            ' NULL.
            GetSQLDate = "'" & Format(CDate(vValue), "MM-dd-yyyy") & "'"
        Else
            GetSQLDate = "NULL"
        End If

    End Function
    Public Function GetSQLBool(ByVal bValue As Object) As String

        If UCase(C2Str(bValue)) = "FALSO" Then
            bValue = False
        ElseIf UCase(C2Str(bValue)) = "VERO" Then
            bValue = True
        End If

        ' Values other than the Italian words go through CBool. An unconvertible value throws to
        ' the caller because there is no handler here.
        GetSQLBool = If(CBool(bValue) = True, "1", "0")

    End Function
    Public Sub CaricaImmagine(ByRef Photo() As Byte, ByVal sPath As String)
        Dim SS
        Dim maxsize As Long
        ' The limit is 3 MB (3,145,728 bytes). Larger files leave Photo unchanged.
        maxsize = 1024 * 1024 * 3
        Try
            ' OpenOrCreate creates a missing file empty, which yields an empty Photo array. All
            ' errors are swallowed.
            SS = New FileStream(sPath, FileMode.OpenOrCreate, FileAccess.Read)
            If SS.Length > maxsize Then
                SS.dispose()
                Exit Sub
            End If
            ReDim Photo(SS.Length - 1)
            SS.Read(Photo, 0, Convert.ToInt32(SS.Length))
            SS.dispose()
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Returns True when there is nothing to delete as well as after a deletion; False only when an
    ''' exception occurs.
    ''' </summary>
    Public Function DeleteFile(ByVal sNomeFile As String) As Boolean
        Try
            If Len(sNomeFile) > 0 Then
                If Len(Dir(sNomeFile)) > 0 Then
                    Kill(sNomeFile)
                End If
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Sub SvuotaDir(ByVal directory As String)
        Try
            Dim nDirectory As New DirectoryInfo(directory)
            ' Only files directly in the folder are removed. A file that cannot be deleted is
            ' skipped, and subfolders stay.
            For Each mFile As FileInfo In nDirectory.GetFiles()
                Try
                    mFile.Delete()
                Catch
                End Try
            Next
        Catch ex As Exception
        End Try
    End Sub
    Public Function FileExists(ByVal sFileName As String) As Boolean
        ' VB string comparison treats Nothing as "", so the second test does not throw.
        If Not sFileName Is Nothing And sFileName <> "" Then
            Return File.Exists(sFileName)
        End If
        Return False
    End Function
    ''' <summary>True when the file exists in the folder where the upload controls keep the files they
    ''' receive (the temp folder's CuteWebUI): the only files that the pages read, park or delete by path.</summary>
    Public Function FileCaricato(ByVal sFileName As String) As Boolean
        ' GetFullPath resolves relative parts and ".." before the parent folder is compared, so
        ' files in subfolders of that folder do not match.
        Return FileExists(sFileName) AndAlso Path.GetDirectoryName(Path.GetFullPath(sFileName)) = Path.Combine(Path.GetTempPath(), "CuteWebUI")
    End Function
    Public Function Apici(ByVal Str)
        ' Doubles single quotes so that text can sit inside a SQL string literal. Nothing becomes
        ' "".
        Apici = Replace(C2Str(Str), "'", "''")
    End Function
    Public Function GetSQLDateTime(ByVal vValue As Object) As String
        If IsDate(vValue) = True Then
            GetSQLDateTime = "'" & Format(CDate(vValue), "MM-dd-yyyy HH:mm:ss") & "'"
            ' ":" in a format pattern is the culture's time separator, which can be "." in some
            ' cultures; this replace restores colons.
            GetSQLDateTime = Replace(GetSQLDateTime, ".", ":", 1, -1, CompareMethod.Text)
        Else
            GetSQLDateTime = "NULL"
        End If
    End Function
    ''' <summary>
    ''' There is no error handling, so a missing file or a read failure throws to the caller.
    ''' </summary>
    Public Function StreamFile(ByVal filename As String) As Byte()
        ' Open file for reading.
        Dim fs As New FileStream(filename, FileMode.Open, FileAccess.Read)
        ' Create a byte array of file stream length.
        Dim ImageData(fs.Length - 1) As Byte
        ' Read block of bytes from stream into the byte array.
        fs.Read(ImageData, 0, System.Convert.ToInt32(fs.Length))
        ' Close the file stream.
        fs.Close()
        ' Return the byte data.
        Return ImageData
    End Function
    Public Function AnalizzaTesto(ByVal sText As Object) As String
        Try
            ' AnalizzaTesto and FormattaText are inverses: stored text uses the case-insensitive
            ' token VBCRLF in place of line breaks.
            AnalizzaTesto = Replace(C2Str(sText), "VBCRLF", vbNewLine, 1, -1, CompareMethod.Text)
        Catch ex As Exception
            AnalizzaTesto = CStr(sText)
        End Try
    End Function
    Public Function FormattaText(ByVal sText As Object) As String
        Try
            FormattaText = Replace(C2Str(sText), vbNewLine, "VBCRLF", 1, -1, CompareMethod.Text)
        Catch ex As Exception
            FormattaText = CStr(sText)
        End Try
    End Function
    Public Function GetPathFile(ByVal sNomeFile As String, Optional ByVal bCheckFileExists As Boolean = False) As String
        Try
            GetPathFile = ""

            If bCheckFileExists = True AndAlso FileExists(sNomeFile) = False Then
                Throw New Exception
            End If

            Dim sPath As String

            ' Keeps everything up to and including the last backslash, so "C:\a\b.txt" gives
            ' "C:\a\". A name with no backslash gives "", which DirExist rejects.
            sPath = Left(sNomeFile, InStrRev(sNomeFile, "\", -1, CompareMethod.Text))

            If DirExist(sPath) = True Then
                ' Returns the folder only when it exists, always with a trailing backslash. A
                ' failed file check returns "".
                GetPathFile = FormattaDirectory(sPath)
            End If

        Catch ex As Exception
            GetPathFile = ""
        End Try
    End Function
    Public Function DirExist(ByVal sPath As String) As Boolean
        Try
            If sPath <> "" Then
                DirExist = Directory.Exists(sPath)
            Else
                DirExist = False
            End If
        Catch ex As Exception
            DirExist = False
        End Try
    End Function
    ''' <summary>
    ''' Trims the name and ensures a trailing backslash. An empty name stays empty.
    ''' </summary>
    Public Function FormattaDirectory(ByVal NomeDirectory As String) As String
        NomeDirectory = Trim(NomeDirectory)
        If NomeDirectory <> "" Then
            If Right(NomeDirectory, 1) <> "\" Then
                FormattaDirectory = NomeDirectory & "\"
            Else
                FormattaDirectory = NomeDirectory
            End If
        Else
            FormattaDirectory = NomeDirectory
        End If
    End Function

    ''' <summary>
    ''' Builds a Content-Disposition value with both a plain ASCII filename and a UTF-8
    ''' percent-encoded filename*.
    ''' </summary>
    Public Function IntestazioneDisposition(ByVal Tipo As String, ByVal Nome As String) As String
        If Nome Is Nothing Then Nome = ""
        Dim sAscii As String = ""
        For Each c As Char In Nome
            ' Control characters, non-ASCII characters, quotes and backslashes would break the
            ' quoted parameter, so each becomes "_".
            If AscW(c) < 32 OrElse AscW(c) > 126 OrElse c = """"c OrElse c = "\"c Then
                sAscii &= "_"
            Else
                sAscii &= c
            End If
        Next
        ' EscapeDataString leaves ' ( ) * unescaped, so they are encoded by hand. Example: "é
        ' a.pdf" gives "_ a.pdf" and "%C3%A9%20a.pdf".
        Dim sCodificato As String = Uri.EscapeDataString(Nome).Replace("'", "%27").Replace("(", "%28").Replace(")", "%29").Replace("*", "%2A")
        Return Tipo & "; filename=""" & sAscii & """; filename*=UTF-8''" & sCodificato
    End Function

End Module
