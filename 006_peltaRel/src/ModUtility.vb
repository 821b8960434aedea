Imports System
Imports System.Net
Imports System.IO
Imports System.Security.Cryptography
Imports System.Threading
Imports Microsoft.Win32
Imports System.Reflection
Imports System.Windows.Forms


''' <summary>
''' Groups file, folder, conversion, dialog and formatting helpers that the rest of the program
''' calls directly; the module keeps no state of its own apart from the public oList object.
''' </summary>
Public Module ModUtility

    Const mciFudge = 4
    Public Const ConstPDFCreator = "PDFCreator"
    Public oList As Object = Nothing
    ''' <summary>
    ''' Sentinel made of control characters around a marker word, which ordinary input text is
    ''' unlikely to contain; IsMissing compares a value against it with Equals to tell "no value
    ''' passed" apart from Nothing or an empty string.
    ''' </summary>
    Public Const MissingValue6 As String = vbVerticalTab & vbFormFeed & "MissingValue" & vbVerticalTab

    ''' <summary>
    ''' Trims the path and ensures it ends in a backslash, so callers can append a file name
    ''' directly: " C:\Dati " becomes "C:\Dati\", while "C:\Dati\" is kept as is and an empty string
    ''' stays empty.
    ''' </summary>
    Public Function FormattaDirectory(ByVal NomeDirectory As String) As String
        Try
            NomeDirectory = Trim(NomeDirectory)
            If NomeDirectory <> vbNullString Then
                '-- Se l'ultimo carattere è diverso da slah allora lo inserisco
                If Right$(NomeDirectory, 1) <> "\" Then
                    FormattaDirectory = NomeDirectory & "\"
                Else
                    FormattaDirectory = NomeDirectory
                End If
            Else
                FormattaDirectory = NomeDirectory
            End If
        Catch ex As Exception
            FormattaDirectory = ""
            MsgBox_EX("Cartella : '" & NomeDirectory & "'" & vbCrLf & Err.Description, MsgBoxStyle.OkOnly, "")
        End Try
    End Function

    ''' <summary>
    ''' Deletes the file only if Dir finds it, and swallows every error, so a missing or locked file
    ''' is silently left alone; DeleteFile does the same but reports failure.
    ''' </summary>
    Public Sub FileDelete(ByVal sNomeFile As String)
        Try
            If Len(sNomeFile) > 0 Then
                If Len(Dir(sNomeFile, FileAttribute.Normal)) > 0 Then
                    Kill(sNomeFile)
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    Public Function FileExists(ByVal sFileName As String) As Boolean
        If Not sFileName Is Nothing And sFileName <> "" Then
            Return File.Exists(sFileName)
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' The trailing backslash is removed before the Dir lookup with the Directory attribute; the
    ''' result is True when Dir returns any name, and any error shows a message and yields False.
    ''' </summary>
    Public Function DirExist(ByVal sPath As String) As Boolean
        Try
            If sPath <> "" Then
                If Right(sPath, 1) = "\" Then
                    sPath = Mid(sPath, 1, Len(sPath) - 1)
                End If
                DirExist = IIf(Dir(sPath, FileAttribute.Directory) <> "", True, False)
            Else
                DirExist = False
            End If
        Catch ex As Exception
            MsgBox_EX(Err.Description, MsgBoxStyle.Exclamation, "")
            DirExist = False
        End Try
    End Function

    ''' <summary>
    ''' Returns True both when the folder already existed and when MkDir created it; any MkDir
    ''' failure, such as a missing parent or a bad name, yields False.
    ''' </summary>
    Public Function MakeDirectory(ByVal directory As String) As Boolean
        Try
            If Not DirExist(directory) Then
                MkDir(directory)
            End If
            MakeDirectory = True
        Catch ex As Exception
            MakeDirectory = False
        End Try
    End Function

    ''' <summary>
    ''' Deletes only the files directly inside the folder, leaving subfolders in place; because one
    ''' Try wraps the whole loop, the first file that cannot be deleted stops the rest.
    ''' </summary>
    Public Sub SvuotaDirectory(ByVal directory As String)
        Try
            If DirExist(directory) Then
                Dim di As DirectoryInfo = New DirectoryInfo(directory)
                Dim fi As FileInfo
                For Each fi In di.GetFiles()
                    fi.Delete()
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    Public Function FormattaNumeri(ByVal vValore As Object, ByVal iNumDec As Integer, ByVal iNumTotFormato As Integer)
    End Function

    ''' <summary>
    ''' Normalises typed date input to dd/MM/yyyy, filling missing parts from dDateNow; a Date
    ''' parameter left at its default equals midnight of the minimum date, which is why that value
    ''' is replaced by Now.
    ''' </summary>
    Public Function FormattaData(ByVal vNewValue As String, Optional ByVal dDateNow As Date = Nothing) As String
        Dim sThousand As String

        sThousand = ""
        Try
            vNewValue = C2Str(vNewValue)
            If dDateNow = #12:00:00 AM# Then
                dDateNow = Now()
            End If

            ' Each pass tries one shape of input; input with slashes that is not yet a valid date
            ' has its slashes stripped at the loop's end and is re-examined as bare digits on the
            ' next pass.
            Do While True
                If IsDate(vNewValue) Then
                    FormattaData = vNewValue
                    Exit Do
                End If
                If Len(vNewValue) = 0 Then
                    FormattaData = ""
                    Exit Do
                End If
                ' Eight digits are read as ddMMyyyy: "15062024" becomes "15/06/2024".
                If Len(vNewValue) = 8 Then
                    FormattaData = vNewValue.Substring(0, 2) & "/" & Mid(vNewValue, 3, 2) & "/" & vNewValue.Substring(Len(vNewValue) - 4, 4)
                    Exit Do
                End If
                ' One or two characters are taken as the day alone, with month and year from
                ' dDateNow: "5" in June 2024 gives "5/6/2024".
                If Len(vNewValue) <= 2 Then
                    FormattaData = vNewValue & "/" & Month(dDateNow) & "/" & Year(dDateNow)
                    Exit Do
                End If
                ' More than ten characters cannot be a date; the raised error lands in the Catch,
                ' which returns "".
                If Len(vNewValue) > 10 Then
                    Err.Raise(1000)
                End If
                If InStr(vNewValue, "/") = 0 Then
                    sThousand = vNewValue.Substring(0, 2) & "/" & vNewValue.Substring(2)

                    ' Two digits after the day are the month, with the year taken from dDateNow:
                    ' "1506" becomes "15/06/" followed by the current year.
                    If Len(vNewValue.Substring(2)) <= 2 Then 'La data contiene solo giorno e mese
                        vNewValue = vNewValue.Substring(0, 2) & "/" & vNewValue.Substring(2) & "/" & Year(dDateNow)
                    Else
                        ' The string is compared to 12 as a number; a two-digit month up to 12 is
                        ' kept ("150624" becomes "15/06/24"), otherwise only one digit is the
                        ' month ("15134" becomes "15/1/34").
                        If vNewValue.Substring(2, 2) <= 12 Then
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

            ' Every accepted shape is parsed by CDate with the current culture and reformatted;
            ' anything CDate rejects ends in the Catch and gives "".
            FormattaData = Format(CDate(FormattaData), "dd/MM/yyyy")
        Catch ex As Exception
            FormattaData = ""
        End Try
    End Function

    ''' <summary>
    ''' Normalises an amount typed with either separator: every dot becomes a comma, the last comma
    ''' is kept as the decimal separator and the others are dropped.
    ''' </summary>
    Public Function FormattaImporto(ByVal sImporto As String) As String
        Dim i As Integer
        Dim sThousand As String
        Dim sDecimal As String

        sThousand = sImporto
        Try
            sThousand = Replace(sThousand, ".", ",", 1, -1, CompareMethod.Text)
            If InStr(sThousand, ",", CompareMethod.Text) = 0 Then
                sThousand = Replace(sThousand, ".", ",", 1, -1, CompareMethod.Text)
            End If

            ' Worked case: "1.234,5" becomes "1,234,5", the last comma is at position 6, the part
            ' before it becomes "1234", and the text to parse is "1234,5"; under a culture with a
            ' comma decimal separator this formats as "1.234,50".
            i = InStrRev(sThousand, ",", -1, CompareMethod.Text)
            If i > 0 Then
                sDecimal = Mid(sThousand, 1, i - 1)
                sDecimal = Replace(sDecimal, ",", "", 1, -1, CompareMethod.Text)
                sDecimal = Replace(sDecimal, ".", "", 1, -1, CompareMethod.Text)
                sThousand = sDecimal & Mid(sThousand, i)
            End If
            FormattaImporto = Format(CDbl(sThousand), "##,##0.00")
        Catch ex As Exception
            ' On a parse failure the comma-converted text is returned instead of the original
            ' input.
            FormattaImporto = sThousand
        End Try
    End Function

    ''' <summary>
    ''' Builds an hh:mm:ss style string from a count of seconds; here the variable named iMin ends
    ''' up holding the hours and iHour the minutes, and they are printed in that order.
    ''' </summary>
    Public Function FormattaTime(ByVal iNumSecond As Long) As String
        Dim iMin As Integer
        Dim iHour As Integer
        Dim iSecond As Integer

        ' Trace for 3725 seconds: iMin is 62, iSecond is 5, iMin stays 62, and since it is over 59
        ' iHour becomes 62 Mod 60 = 2 and iMin 62 \ 60 = 1, giving "01:02:05"; for 125 seconds the
        ' result is "00:02:05".
        iMin = iNumSecond \ 60
        If iMin > 0 Then
            iSecond = iNumSecond - (iMin * 60)
            iMin = iNumSecond - iSecond
            iMin = iMin \ 60
            If iMin > 59 Then
                iHour = iMin Mod 60
                iMin = iMin \ 60
            Else
                iHour = iMin
                iMin = 0
            End If
        Else
            iSecond = iNumSecond
            iHour = 0 : iMin = 0
        End If

        FormattaTime = Format(iMin, "0#") & ":" & Format(iHour, "0#") & ":" & Format(iSecond, "0#")
    End Function

    ''' <summary>
    ''' Returns the part after the last backslash, for example "C:\a\b.txt" gives "b.txt"; with
    ''' bOnlyName the part from the last dot on is also cut, giving "b".
    ''' </summary>
    Public Function GetNomeFile(ByVal FName As String, Optional ByVal bOnlyName As Boolean = False) As String
        GetNomeFile = ""
        If FName = "" Then Exit Function

        If InStr(FName, "\") > 0 Then
            GetNomeFile = Mid(FName, InStrRev(FName, "\", -1, vbTextCompare) + 1)
            If bOnlyName Then
                GetNomeFile = Mid(GetNomeFile, 1, InStrRev(GetNomeFile, ".", -1, vbTextCompare) - 1)
            End If
        Else
            GetNomeFile = FName
            If bOnlyName Then
                GetNomeFile = Mid(GetNomeFile, 1, InStrRev(GetNomeFile, ".", -1, vbTextCompare) - 1)
            End If
        End If
    End Function

    ''' <summary>
    ''' The C2 converters turn an arbitrary value into the target type and replace any conversion
    ''' error with a neutral default (0 or ""), so callers never have to catch exceptions.
    ''' </summary>
    Public Function C2Dbl(v) As Double
        On Error GoTo L0
        C2Dbl = CDbl(v)
        Exit Function
L0:
        C2Dbl = 0
        v = "0"
    End Function

    Public Function C2Lng(v) As Long
        On Error GoTo L0
        C2Lng = CLng(v)
        Exit Function
L0:
        C2Lng = 0
        v = "0"
    End Function

    Public Function C2Int(v) As Integer
        On Error GoTo L0
        C2Int = CInt(v)
        Exit Function
L0:
        C2Int = 0
        v = "0"
    End Function

    Public Function C2Time(v) As String
        On Error GoTo L0
        C2Time = Format(v, "H:mm:ss")
        Exit Function
L0:
        C2Time = ""
        v = ""
    End Function

    ''' <summary>
    ''' Formats only non-empty values that CDate can parse as dd/MM/yyyy; an empty value jumps to
    ''' the same fallback as a failed parse and returns "".
    ''' </summary>
    Public Function C2Date(v) As String
        On Error GoTo L0
        If C2Str(v) <> "" Then
            C2Date = Format(CDate(v), "dd/MM/yyyy")
        Else
            GoTo L0
        End If
        Exit Function
L0:
        C2Date = ""
        v = ""
    End Function

    Public Function C2Str(v) As String
        On Error GoTo L0

        C2Str = CStr(v)
        Exit Function
L0:
        C2Str = ""
        v = ""
    End Function

    ''' <summary>
    ''' Maps a value that compares equal to True to 1 and anything else, including values that
    ''' cannot be compared, to 0.
    ''' </summary>
    Public Function C2Bit(ByVal v As Object) As Integer
        Try
            C2Bit = IIf(v = True, 1, 0)
        Catch ex As Exception
            C2Bit = 0
        End Try
    End Function

    ''' <summary>
    ''' Returns a Double that holds a VB Boolean, so true comes back as -1 and false as 0; the words
    ''' vero/true and falso/false are matched case-insensitively before CBool is tried, so "Vero"
    ''' gives -1 and "falso" gives 0.
    ''' </summary>
    Public Function C2Bool(ByVal v As Object) As Double
        Try
            If UCase(TypeName(v)) = "STRING" Then
                v = LCase(v)
                ' The dashes around both the word and the list make the match whole-word, so a
                ' fragment such as "ver" does not count as "vero".
                If InStr(1, "-vero-falso-true-false-", "-" & v & "-", vbTextCompare) > 0 Then
                    C2Bool = InStr(1, "-vero-true-", "-" & v & "-", vbTextCompare) > 0
                    Exit Function
                End If
            End If
            C2Bool = CBool(v)
        Catch ex As Exception
            C2Bool = False
            v = False
        End Try
    End Function

    ''' <summary>
    ''' Replaces DBNull with a default that suits the VariantType code and trims non-null strings;
    ''' any other value is returned unchanged, and any error returns Nothing.
    ''' </summary>
    Public Function xNull(ByVal vCampo As Object) As Object
        Try
            xNull = Nothing
            Dim iNumTypeField As Integer = VarType(vCampo)
            Dim iTypeField As Integer = 0
            ' VariantType 1 is Null; in that case the type code is read from the value's own Type
            ' member through late binding, and the flag makes the first Select below decide the
            ' default.
            If iNumTypeField = 1 Then
                iNumTypeField = vCampo.Type
                iTypeField = -1
            End If

            If IsDBNull(vCampo) Then
                If iTypeField Then
                    Select Case iNumTypeField
                        Case 7
                            xNull = CDate("0")
                        ' Integer, Boolean, Decimal and Long codes get 0, Date gets the date
                        ' parsed from "0", and String or Char codes get "".
                        Case 3, 11, 14, 20
                            xNull = 0
                        Case 8, 18
                            xNull = ""
                    End Select
                Else
                    Select Case iNumTypeField
                        Case 3, 11, 14, 20
                            xNull = 0
                        Case 7
                            xNull = CDate("0")
                        Case Else
                            xNull = ""
                    End Select
                End If
            Else
                Select Case iNumTypeField
                    Case 8
                        ' String values (code 8) are trimmed of surrounding spaces; every other
                        ' non-null value passes through untouched.
                        xNull = Trim(vCampo)
                    Case Else
                        xNull = vCampo
                End Select
            End If

            'Restituisci il valore formattato
        Catch ex As Exception
            xNull = Nothing
        End Try
    End Function

    ''' <summary>
    ''' A negative count makes the String constructor throw, which is turned into "".
    ''' </summary>
    Function NEWString(ByVal cCharString As Char, ByVal iNumChar As Integer) As String
        Try
            NEWString = New String(cCharString, iNumChar)
        Catch ex As Exception
            NEWString = ""
        End Try
    End Function

    Public Function IsMissing(ByVal oValue As Object) As Boolean
        Return MissingValue6.Equals(oValue)
    End Function

    Public Function IsEmpty(ByVal oValue As Object) As Boolean
        Return IsDBNull(oValue)
    End Function

    ''' <summary>
    ''' Opens a file or folder with the desktop's program for it: the shell's "open" on Windows,
    ''' xdg-open elsewhere (Mono hands no document to the desktop), with the path written with "/".
    ''' </summary>
    Public Function ApriConShell(ByVal sPath As String) As Process
        If Environment.OSVersion.Platform = PlatformID.Unix Then Return Process.Start("xdg-open", """" & sPath.Replace("\", "/") & """")
        Return Process.Start(sPath, "open")
    End Function

    ''' <summary>
    ''' Returns the folder of a file path, including its trailing backslash, only if that folder
    ''' exists; with bCheckExistsFile a missing file also yields "", as does a path without any
    ''' backslash.
    ''' </summary>
    Public Function GetPathFile(ByVal sNomeFile As String, Optional ByVal bCheckExistsFile As Boolean = False) As String
        Try
            GetPathFile = ""
            If bCheckExistsFile Then
                If Not FileExists(sNomeFile) Then
                    Err.Raise(1000)
                End If
            End If
            Dim sPath As String = Left(sNomeFile, InStrRev(sNomeFile, "\", -1, vbTextCompare))
            If DirExist(sPath) Then
                GetPathFile = FormattaDirectory(sPath)
            End If
        Catch ex As Exception
            GetPathFile = ""
        End Try
    End Function

    ''' <summary>
    ''' The new name is placed in the same folder as the original file; errors from File.Move, such
    ''' as a target that already exists, reach the caller.
    ''' </summary>
    Public Sub RinominaFile(ByVal sFile As String, ByVal sNewName As String)
        Dim sPath As String = IO.Path.GetDirectoryName(sFile)
        Dim destFile As String = System.IO.Path.Combine(sPath, sNewName)
        IO.File.Move(sFile, destFile)
    End Sub

    ''' <summary>
    ''' Starts the dialog in the folder of the previous file when that folder exists, otherwise in
    ''' sRootPath; a cancelled dialog leaves FileName empty, so the previous file name is returned.
    ''' </summary>
    Public Function OpenFile(ByVal sRootPath As String, ByVal sOldFile As String, ByVal sTitle As String, ByVal sFilter As String) As String
        Dim sNewFile As String

        sNewFile = ""
        Dim sPath As String = ""
        Dim openFileDialog1 As New OpenFileDialog()
        If sOldFile <> "" Then
            sPath = Mid(sOldFile, 1, InStrRev(sOldFile, "\", -1, vbTextCompare))
        End If
        With openFileDialog1
            .Title = sTitle
            If DirExist(sPath) Then
                .InitialDirectory = sPath
            Else
                .InitialDirectory = sRootPath
            End If
            .FileName = ""
            .Filter = sFilter
            .FilterIndex = 1
            .ShowDialog()
            sNewFile = .FileName
            If sNewFile = "" Then
                sNewFile = sOldFile
            End If
            .Dispose()
        End With
        Return sNewFile
    End Function

    ''' <summary>
    ''' Opens the dialog with the given printer preselected and returns the chosen printer's name,
    ''' or "" if the user cancels.
    ''' </summary>
    Public Function PrintDialog(ByVal sNomePrinter As String) As String
        Dim PrintDlg As New System.Windows.Forms.PrintDialog()
        With PrintDlg
            .PrinterSettings.PrinterName = sNomePrinter
            If .ShowDialog() = DialogResult.OK Then
                PrintDialog = .PrinterSettings.PrinterName
                .Dispose()
            Else
                PrintDialog = ""
            End If
        End With
    End Function


    ''' <summary>
    ''' Unlike SvuotaDirectory, each delete has its own Try, so one locked file does not stop the
    ''' rest from being removed; subfolders are still untouched.
    ''' </summary>
    Public Sub SvuotaDir(ByVal directory As String)
        Try
            Dim di As DirectoryInfo = New DirectoryInfo(directory)
            Dim fi As FileInfo
            For Each fi In di.GetFiles()
                Try
                    fi.Delete()
                Catch ex As Exception

                End Try
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns False only when the deletion throws; a name that is empty or not found counts as
    ''' success.
    ''' </summary>
    Public Function DeleteFile(ByVal sNomeFile As String) As Boolean
        Try
            If Len(sNomeFile) > 0 Then
                If Len(Dir(sNomeFile, FileAttribute.Normal)) > 0 Then
                    Kill(sNomeFile)
                End If
            End If
            DeleteFile = True
        Catch ex As Exception
            DeleteFile = False
        End Try
    End Function

    ''' <summary>
    ''' The extension includes its dot, for example ".pdf"; an invalid path gives "".
    ''' </summary>
    Public Function GetExtFile(ByVal sNomeFile As String) As String
        Try
            Dim fInfo As FileInfo
            fInfo = My.Computer.FileSystem.GetFileInfo(sNomeFile)
            GetExtFile = fInfo.Extension
        Catch ex As Exception
            GetExtFile = ""
        End Try
    End Function

    Public Function GetFileInfo(ByVal sNomeFile As String) As FileInfo
        Try
            Dim fInfo As FileInfo
            fInfo = My.Computer.FileSystem.GetFileInfo(sNomeFile)
            GetFileInfo = fInfo
        Catch ex As Exception
            GetFileInfo = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Path.GetTempFileName creates an empty file on disk and returns its full path, so the caller
    ''' is expected to delete it when done.
    ''' </summary>
    Public Function GetTempFile() As String
        Return System.IO.Path.GetTempFileName
    End Function

    ''' <summary>
    ''' Returns True when the folder, after FormattaDirectory adds a trailing backslash, can be
    ''' opened and its files listed, and False on any error.
    ''' </summary>
    Public Function CheckDirectory(ByVal sDirectory, ByVal iNumFileDir, ByVal iSizeFileDir) As Boolean
        Try
            Dim lFile As New DirectoryInfo(FormattaDirectory(sDirectory))
            iSizeFileDir = lFile.GetFiles().Length
            CheckDirectory = True
        Catch ex As Exception
            CheckDirectory = False
        End Try
    End Function

    ''' <summary>
    ''' Reads the extension key's default value under HKEY_CLASSES_ROOT to get the type name, then
    ''' that key's default value to get its description; if any step fails, for example an
    ''' unregistered extension, the extension itself is returned.
    ''' </summary>
    Public Function GetFileType(ByVal Ext As String) As String
        Dim ftype As String = String.Empty
        Dim fkey As String = String.Empty

        GetFileType = ""
        Try
            fkey = My.Computer.Registry.ClassesRoot.OpenSubKey(Ext).GetValue("").ToString
            ftype = My.Computer.Registry.ClassesRoot.OpenSubKey(fkey).GetValue("").ToString
        Catch ex As Exception
            ftype = Ext
        End Try

        Return ftype
    End Function

    ''' <summary>
    ''' Equal paths count as identical without opening anything; otherwise files of different length
    ''' differ, and equal-length files are compared byte by byte until a mismatch or until both
    ''' streams return -1 at the end.
    ''' </summary>
    Private Function CompareFiles(ByVal filePathOne As String, ByVal filePathTwo As String) As Boolean
        If filePathOne = filePathTwo Then
            Return True
        End If
        Dim fsOne As New FileStream(filePathOne, FileMode.Open)
        Dim fsTwo As New FileStream(filePathTwo, FileMode.Open)
        If fsOne.Length <> fsTwo.Length Then
            fsOne.Close()
            fsTwo.Close()
            Return False
        End If

        Dim b1, b2 As Integer
        Dim identical As Boolean = True
        Do
            b1 = fsOne.ReadByte()
            b2 = fsTwo.ReadByte()
            If b1 <> b2 Then
                identical = False
                Exit Do
            End If
        Loop While b1 <> -1

        fsOne.Close()
        fsTwo.Close()

        Return identical
    End Function

    ''' <summary>
    ''' Maps the platform and version numbers reported by Environment.OSVersion to a readable name;
    ''' versions that match no case give an empty string.
    ''' </summary>
    Public Function OS_Version() As String
        Dim os As String = ""
        Dim opsys As OperatingSystem
        Dim iMinVer As Integer

        OS_Version = ""
        Try
            opsys = Environment.OSVersion
            Select Case opsys.Platform
                Case PlatformID.Win32Windows
                    iMinVer = opsys.Version.Minor
                    Select Case iMinVer
                        Case 0
                            os = "Windows 95"
                        Case 10
                            Select Case opsys.Version.Revision.ToString()
                                Case "2222A"
                                    os = "Windows 98 Second Edition"
                                Case Else
                                    os = "Windows 98"
                            End Select
                        Case 90
                            os = "Windows Me"
                    End Select
                Case PlatformID.Win32NT
                    Select Case opsys.Version.Major
                        Case 3
                            os = "Windows NT 3.51"
                        Case 4
                            os = "Windows NT 4.0"
                        Case 5
                            If opsys.Version.Minor = 0 Then
                                os = "Windows 2000"
                            ElseIf opsys.Version.Minor = 1 Then
                                os = "Windows XP"
                            ElseIf opsys.Version.Minor = 2 Then
                                os = "Windows Server 2003"
                            Else
                                os = "Unknown Windows Version"
                            End If
                        Case 6
                            os = "Windows 7"
                    End Select
            End Select
            OS_Version = os
        Catch ex As Exception
            OS_Version = ""
        End Try
    End Function

    Public Function GetNameObjectOperatingSystem(ByVal sNome As String) As String
        Try
            Select Case UCase(System.Globalization.CultureInfo.CurrentCulture.TwoLetterISOLanguageName)
                Case "IT"
                    GetNameObjectOperatingSystem = ""
                Case "EG"
                    GetNameObjectOperatingSystem = ""
                Case Else
                    GetNameObjectOperatingSystem = ""
            End Select
        Catch ex As Exception
            GetNameObjectOperatingSystem = ""
        End Try
    End Function

    ''' <summary>
    ''' The buffer is sized to the whole stream length and filled with a single Read from the
    ''' stream's current position.
    ''' </summary>
    Public Function ConvertStreamFileToByteFile(ByVal oStream As Stream) As Byte()
        ' Create the byte array.
        Dim buffer() As Byte = New Byte(oStream.Length - 1) {}
        ' Read the file into a byte array.
        oStream.Read(buffer, 0, Convert.ToInt32(oStream.Length))
        Return buffer
    End Function

    Public Function ConvertByteFileToStreamFile(ByVal oByte() As Byte) As Stream
        '-- Convert Byte To Stream
        Dim ms As MemoryStream = Nothing
        ms = New MemoryStream(oByte)
        Return ms
    End Function

    ''' <summary>
    ''' The Using block closes the file even if reading it throws.
    ''' </summary>
    Public Function ReadFromDisk(ByVal sNomeFile As String) As Byte()
        Using fs As New FileStream(sNomeFile, FileMode.Open, FileAccess.Read)
            Return ConvertStreamFileToByteFile(fs)
        End Using
    End Function

    ''' <summary>
    ''' An existing file is deleted first because OpenOrCreate does not truncate, so writing a
    ''' shorter buffer over a longer file would otherwise leave old bytes at the end; write errors
    ''' are swallowed and the Finally always closes the stream.
    ''' </summary>
    Public Sub WriteToDisk(ByVal buf() As Byte, ByVal sFileExport As String)
        Dim fs As FileStream = Nothing
        Try
            If FileExists(sFileExport) Then
                DeleteFile(sFileExport)
            End If

            fs = New FileStream(sFileExport, FileMode.OpenOrCreate)
            ' Write the contents of the array to the file.
            fs.Write(buf, 0, buf.Length)
        Catch ex As Exception

        Finally
            If Not (fs Is Nothing) Then
                fs.Close()
                fs.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Treats any response to a request to a fixed web address within three seconds as a working
    ''' connection; a timeout, DNS failure or HTTP error status all give False, and the proxy is
    ''' used only when bProxyIsAttivo is set.
    ''' </summary>
    Public Function ConnectionInternetOn(ByVal oWebProxy As System.Net.IWebProxy, ByVal bProxyIsAttivo As Boolean) As Boolean
        Dim link As String = "http://www.connection-check.example/"
        Dim ObjResp As System.Net.WebResponse = Nothing
        Dim ObjReq As System.Net.WebRequest = Nothing
        Dim uriSite As New System.Uri(link)

        Try
            ObjReq = System.Net.WebRequest.Create(uriSite)
            If bProxyIsAttivo Then
                ObjReq.Proxy = oWebProxy
            End If
            ObjReq.Timeout = 3000 '3 Second
            ObjResp = ObjReq.GetResponse
            ObjResp.Close()
            ObjReq = Nothing
            ConnectionInternetOn = True
        Catch ex As Exception
            ObjReq = Nothing
            ConnectionInternetOn = False
        End Try
    End Function

    ''' <summary>
    ''' Reversible character transform: encoding maps each character code c to 2c+3 and builds the
    ''' result in reverse order, and decoding maps each code back with (c-3)/2, again reversing,
    ''' which restores the original order; for example "A" (65) encodes to the character with code
    ''' 133.
    ''' </summary>
    Public Function CryptDecryptStringa(ByVal Stringa As String, ByVal bAzione As Boolean) As String
        Dim PW2 As String
        Dim k As Integer

        Try
            PW2 = ""
            If Stringa <> "" Then
                If bAzione Then 'Cript
                    For k = 1 To Len(Stringa)
                        PW2 = Chr((Asc(Mid$(Stringa, k, 1)) * 2) + 3) & PW2
                    Next
                Else
                    For k = 1 To Len(Stringa)
                        PW2 = Chr((Asc(Mid$(Stringa, k, 1)) - 3) / 2) & PW2
                    Next
                End If
            End If

            CryptDecryptStringa = PW2
        Catch ex As Exception
            CryptDecryptStringa = ""
        End Try
    End Function

    ''' <summary>
    ''' Items are copied into a new Collection without their keys; if the iteration fails, the
    ''' Finally still returns the items copied so far.
    ''' </summary>
    Public Function CloneCollection(ByVal oCollection As Collection) As Collection
        Dim oReturn As New Collection

        Try
            For Each oItem In oCollection
                oReturn.Add(oItem)
            Next
        Catch ex As Exception

        Finally
            CloneCollection = oReturn
        End Try

    End Function

    ''' <summary>
    ''' Wraps MsgBox so every message box falls back to the application name as its title when none
    ''' is given.
    ''' </summary>
    Public Function MsgBox_EX(ByVal prompt As Object, Optional ByVal button As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional ByVal Title As String = "") As MsgBoxResult
        If Title = "" Then
            Title = "PeltaRel"
        End If
        Return MsgBox(prompt, button, Title)
    End Function

    ''' <summary>
    ''' A new PrinterSettings object refers to the system's default printer, so its name is that
    ''' printer's name.
    ''' </summary>
    Public Function DefaultPrinterName() As String
        Try
            Dim mySettings As New System.Drawing.Printing.PrinterSettings
            DefaultPrinterName = mySettings.PrinterName
        Catch ex As Exception
            DefaultPrinterName = ""
        End Try
    End Function

    ''' <summary>
    ''' SolidBrush holds a GDI+ resource, so the caller owns the returned brush and should dispose
    ''' it.
    ''' </summary>
    Public Function GetColorBrush(ByVal cColor As Color) As Brush
        Return New SolidBrush(cColor)
    End Function

    ''' <summary>
    ''' Creates each level of the path in turn, ignoring errors for levels that already exist or
    ''' cannot be created: "C:\a\b" tries "C:\", "C:\a\" and "C:\a\b\"; the result is True unless
    ''' the split itself fails.
    ''' </summary>
    Public Function CreaTreeDirectory(ByVal sPathDirectory As String) As Boolean
        Dim strCar As String()
        Dim i As Integer, iMin As Integer, iMax As Integer

        Dim sDir As String = ""
        Try
            '-- creazione sottocartella locale
            strCar = Split(sPathDirectory, "\", -1, CompareMethod.Text)
            iMin = 0
            iMax = strCar.Length - 1
            If iMin = -1 Then Err.Raise(1000)
            sDir = ""
            For i = iMin To iMax
                sDir = sDir & strCar(i) & "\"
                Try
                    MkDir(sDir)
                Catch ex As Exception
                End Try
            Next i
            CreaTreeDirectory = True
        Catch ex As Exception
            CreaTreeDirectory = False
        End Try
    End Function

    ''' <summary>
    ''' Counts occurrences case-insensitively by how much the string shrinks when the character is
    ''' removed: "Banana" with "a" gives 6 - 3 = 3; anything other than a single character gives 0.
    ''' </summary>
    Public Function NumOccorenzeChar(ByVal str As String, ByVal car As String) As Long
        If Len(car) <> 1 Then
            NumOccorenzeChar = 0
        Else
            NumOccorenzeChar = Len(str) - Len(Replace(str, car, "",,, vbTextCompare))
        End If
    End Function

    ''' <summary>
    ''' Doubles every single quote so the text can sit inside a quoted SQL literal: "l'anno" becomes
    ''' "l''anno"; Nothing becomes "".
    ''' </summary>
    Public Function ApiciQuerySql(ByVal Str)
        ' Raddoppia gli apici per le query sql
        ApiciQuerySql = Replace(C2Str(Str), "'", "''")
    End Function

    Public Sub SendKeyTab()
        SendKeys.Send("{TAB}")
    End Sub

    ''' <summary>
    ''' Returns the dialog result and passes the chosen folder back through sReturnPath with a
    ''' trailing backslash ("C:\Dati" becomes "C:\Dati\"); on cancel, or if the selection is empty,
    ''' sOldPath is passed back instead.
    ''' </summary>
    Public Function OpenFolder(ByVal sRootPath As String, ByVal sOldPath As String, ByRef sReturnPath As String, ByVal sTitle As String) As DialogResult
        Dim sNewFile As String = ""

        Dim folderBrowserDialog1 As New FolderBrowserDialog()
        With folderBrowserDialog1
            .Description = sTitle
            If sOldPath <> "" Then
                .SelectedPath = sOldPath
            Else
                .SelectedPath = sRootPath
            End If
            .ShowNewFolderButton = True
            OpenFolder = .ShowDialog()
            If OpenFolder = DialogResult.OK Then
                sNewFile = FormattaDirectory(.SelectedPath.ToString())
                If sNewFile = "" Or sNewFile = "\" Then sNewFile = sOldPath
                If sNewFile <> "" Then
                    ' Removes one backslash when the path ends in two, so a selection that already
                    ' ended in a separator is not doubled.
                    If Mid(sNewFile, Len(sNewFile) - 1) = "\\" Then
                        sNewFile = Mid(sNewFile, 1, Len(sNewFile) - 1)
                    End If
                End If
                .Dispose()
            Else
                sNewFile = sOldPath
            End If
        End With
        sReturnPath = sNewFile
    End Function

    ''' <summary>
    ''' Returns the full path the user chose, or "" if the dialog is cancelled; the default filter
    ''' shows all files.
    ''' </summary>
    Public Function SaveFile(ByVal sPathDefault As String, ByVal sNomeFile As String, Optional ByVal sFilter As String = "Tutti i File |*.*") As String
        Dim SaveFileDialog As New System.Windows.Forms.SaveFileDialog()
        With SaveFileDialog
            .InitialDirectory = sPathDefault
            .FileName = sNomeFile
            .Filter = sFilter
            If .ShowDialog() = DialogResult.OK Then
                SaveFile = .FileName
                .Dispose()
            Else
                SaveFile = ""
            End If
        End With
    End Function


End Module
