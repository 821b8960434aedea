' Helpers for a document service that convert loosely typed values, shape strings and dates, and
' build SQL literals and file bytes. The C2* converters rely on late-bound implicit conversion and
' return a neutral value such as 0 or "" instead of throwing, so callers can pass any Object.
' SQLGetValue uses Apici and the connection's GetSQL* methods to turn a value into SQL text
' according to its runtime type name. ExportToExcel drives a late-bound Excel object to write a
' DataTable to a temporary .xls file, then uses StreamFile to return the saved file's bytes.
Imports System.Data
Imports System.Data.SqlTypes


Imports System.Security.Cryptography
Imports TurboDocService.DBAdoNet.ClsDBAdoNet
Imports System.Diagnostics.Process
Imports System.Threading
Imports System.IO


Module ModUtility
    ''' <summary>
    ''' Relies on implicit late-bound conversion of v to Double; any failure, such as a non-numeric
    ''' string, yields 0 instead of an exception.
    ''' </summary>
    Function C2Dbl(ByVal v) As Double
        Try
            C2Dbl = v
        Catch ex As Exception
            C2Dbl = 0
            v = "0"
        End Try
    End Function
    Function C2Lng(ByVal v) As Long
        Try
            C2Lng = v
        Catch ex As Exception
            C2Lng = 0
            v = "0"
        End Try
    End Function

    Function C2Int(ByVal v) As Integer
        Try
            C2Int = v
        Catch ex As Exception
            C2Int = 0
            v = "0"
        End Try
    End Function

    ''' <summary>
    ''' Uses VB Format with a 24-hour pattern without a leading zero on the hour, so a Date at
    ''' 9:05:03 becomes "9:05:03"; failures return "".
    ''' </summary>
    Function C2Time(ByVal v) As String
        Try
            C2Time = Format(v, "H:mm:ss")
        Catch ex As Exception
            C2Time = ""
            v = ""
        End Try
    End Function
    Function C2Date(ByVal v) As Date
        Try
            ' The value is parsed with CDate, formatted as "dd/MM/yyyy", and that text is
            ' converted back to Date under the current culture, so only the date part survives.
            C2Date = Format(CDate(v), "dd/MM/yyyy")
        Catch ex As Exception
            C2Date = Nothing
            v = ""
        End Try
    End Function
    Function C2Str(ByVal v) As String
        Try
            C2Str = (v)
        Catch ex As Exception
            C2Str = ""
            v = ""
        End Try
    End Function
    ''' <summary>
    ''' Returns 1 only when v compares equal to True and 0 otherwise, including when the comparison
    ''' itself throws.
    ''' </summary>
    Function C2Bit(ByVal v) As Integer
        Try
            C2Bit = IIf(v = True, 1, 0)
        Catch ex As Exception
            C2Bit = 0
        End Try
    End Function
    ''' <summary>
    ''' Returns 1 or 0 as a Double; unary minus on True gives 1 in VB.
    ''' </summary>
    Function C2Bool(ByVal v) As Double
        Try
            If UCase(TypeName(v)) = "STRING" Then
                v = LCase(v)
                ' Strings are first matched against the Italian and English words, wrapped in
                ' dashes so that only whole words match: "FALSO" is lowercased to "falso" and
                ' gives 0, and "vero" gives 1.
                If InStr(1, "-vero-falso-true-false-", "-" & v & "-", vbTextCompare) > 0 Then
                    C2Bool = -(InStr(1, "-vero-true-", "-" & v & "-", vbTextCompare) > 0)
                    Exit Function
                End If
            End If
            ' Other values fall back to CBool, so the number 5 gives 1, and anything CBool rejects
            ' is caught and gives 0.
            C2Bool = -(CBool(v))
        Catch ex As Exception
            C2Bool = 0
            v = False
        End Try
    End Function
    ''' <summary>
    ''' Wraps MsgBox so that a failure to show the box returns 0 instead of throwing.
    ''' </summary>
    Function MsgBox_EX(ByVal prompt As Object, Optional ByVal button As MsgBoxStyle = vbOKOnly, Optional ByVal Title As Object = "Archiviazione Sostitutiva") As MsgBoxResult
        Try

            MsgBox_EX = MsgBox(prompt, button, Title)
        Catch ex As Exception
            MsgBox_EX = 0
        End Try
    End Function
    ''' <summary>
    ''' Trims the name and ensures a trailing backslash: "C:\a" becomes "C:\a\"; an empty or blank
    ''' name stays "".
    ''' </summary>
    Function FormattaDirectory(ByVal NomeDirectory As String) As String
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
    ''' Doubles single quotes so the text can sit inside a SQL string literal: "O'Brien" becomes
    ''' "O''Brien".
    ''' </summary>
    Function Apici(ByVal Str)
        Apici = Replace(C2Str(Str), "'", "''")
    End Function

    ''' <summary>
    ''' Turns shorthand typed dates into "dd/MM/yyyy", with any missing month or year taken from
    ''' dDateNow, which defaults to Now; any input that cannot become a date returns "".
    ''' </summary>
    Function FormattaData(ByVal vNewValue As String, Optional ByVal dDateNow As Date = Nothing) As String
        Dim ultimo As String = ""
        Try
            vNewValue = C2Str(vNewValue)
            If vNewValue = "" Then Throw New System.Exception
            If dDateNow = Nothing Then dDateNow = Now
            ' The loop makes at most two passes: only the slash-stripping path repeats, and the
            ' stripped text has no slash, so the next pass ends in one of the exiting branches.
            While True
                If IsDate(vNewValue) Then
                    FormattaData = (vNewValue)
                    Exit While
                End If
                If Len(vNewValue) = 0 Then
                    FormattaData = ""
                    Exit While
                End If
                ' Eight digits are read as ddMMyyyy: "25122023" becomes "25/12/2023".
                If Len(vNewValue) = 8 Then
                    FormattaData = vNewValue.Substring(0, 2) & "/" & Mid(vNewValue, 3, 2) & "/" & vNewValue.Substring(Len(vNewValue) - 4, 4)
                    Exit While
                End If
                ' One or two characters are a day in the reference month: "5" becomes
                ' "5/<month>/<year>".
                If Len(vNewValue) <= 2 Then
                    FormattaData = vNewValue & "/" & Month(dDateNow) & "/" & Year(dDateNow)
                    Exit While
                End If
                If Len(vNewValue) > 10 Then Err.Raise(1000)
                If InStr(vNewValue, "/") = 0 Then
                    ultimo = vNewValue.Substring(0, 2) & "/" & vNewValue.Substring(2)
                    If Len(vNewValue.Substring(2)) <= 2 Then
                        vNewValue = vNewValue.Substring(0, 2) & "/" & vNewValue.Substring(2) & "/" & Year(dDateNow)
                    Else
                        ' The two characters after the day are the month only if they are at most
                        ' 12: "251223" becomes "25/12/23", while "25323" becomes "25/3/23".
                        If C2Dbl(vNewValue.Substring(2, 2)) <= 12 Then
                            vNewValue = vNewValue.Substring(0, 2) & "/" & vNewValue.Substring(2, 2) & "/" & vNewValue.Substring(4)
                        Else
                            vNewValue = vNewValue.Substring(0, 2) & "/" & vNewValue.Substring(2, 1) & "/" & vNewValue.Substring(3)
                        End If
                    End If
                    FormattaData = vNewValue
                    Exit While
                End If
                ' Text with slashes that is not yet a valid date is stripped of them and parsed
                ' again: "25/13" becomes "2513", then "25/13/<year>", which CDate rejects, so the
                ' result is "".
                vNewValue = Replace(vNewValue, "/", "", , , vbTextCompare)
            End While

            FormattaData = Format(CDate(FormattaData), "dd/MM/yyyy")
            ' A result equal to the default Date is treated as no date and returned as "".
            If DateDiff(DateInterval.Day, CDate(FormattaData), #1/1/0001#) = 0 Then FormattaData = ""

        Catch ex As Exception
            FormattaData = ""
        End Try
    End Function


    ''' <summary>
    ''' Right-pads with spaces to the given width: ("ab", 5) gives "ab   "; longer strings are
    ''' returned unchanged.
    ''' </summary>
    Function FormattaString(ByVal sString As String, ByVal iLenString As Integer) As String
        If Len(sString) < iLenString Then
            FormattaString = String.Format("{0,-" & iLenString & "}", sString)
        Else
            FormattaString = sString
        End If

    End Function
    ''' <summary>
    ''' Returns "" for String columns and "CONTINUE" for every other type; the size, precision and
    ''' scale arguments do not change the result.
    ''' </summary>
    Public Function SQLGetDefaultValue(ByVal type As Object, ByVal columnSize As Integer, ByVal numericPrecision As Integer, ByVal numericScale As Integer) As String
        Select Case type.ToString
            Case "System.String" : Return ""
            Case "System.Decimal"
                If (numericScale > 0) Then
                    Return "CONTINUE"
                Else
                    If (numericPrecision > 10) Then
                        Return "CONTINUE"
                    Else
                        Return "CONTINUE"
                    End If
                End If
            Case "System.Double", "System.Single" : Return "CONTINUE"
            Case "System.Int64" : Return "CONTINUE"
            Case "System.Int16", "System.Int32" : Return "CONTINUE"
            Case "System.DateTime" : Return "CONTINUE"
            Case "System.Byte" : Return "CONTINUE"
            Case "System.Boolean" : Return "CONTINUE"
            Case Else : Return "CONTINUE"
        End Select
    End Function
    ''' <summary>
    ''' Builds SQL literal text by the runtime type name: strings are quoted and escaped, integers
    ''' pass through C2Lng, and floats, dates and booleans are formatted by the connection.
    ''' </summary>
    Function SQLGetValue(ByVal type As Object, ByRef sValue As Object, ByRef oConnection As TurboDocService.DBAdoNet.ClsDBAdoNet) As String

        Select Case type.ToString
            Case "System.String" : Return "'" & Apici(sValue) & "'"
            Case "System.Double", "System.Single", "System.Decimal" : Return oConnection.GetSQLFloat(sValue)
            Case "System.Int16", "System.Int32", "System.Int64" : Return C2Lng(sValue)
            Case "System.DateTime" : Return oConnection.GetSQLDateTime(sValue)
            Case "System.Boolean" : Return oConnection.GetSQLBool(sValue)
            Case Else : Return sValue
        End Select
    End Function

    ''' <summary>
    ''' Returns True and the file bytes on success; on any failure oFileExcel is Nothing and sError
    ''' holds the exception message.
    ''' </summary>
    Public Function ExportToExcel(ByVal oExcel As Object, ByVal objDT As DataTable, ByRef oFileExcel() As Byte, ByRef sError As String) As Boolean

        Dim c, r, riga, MaxLun, Lunghezza As Integer
        Dim PathDir, PathFile As String
        Dim myProcess As System.Diagnostics.Process
        Dim plist() As System.Diagnostics.Process

        Try


            ' If the setting is missing, the default folder is used; the value is concatenated
            ' directly, so it must end with a backslash.
            PathDir = If(System.Configuration.ConfigurationSettings.AppSettings("PathTmpFile"), "C:\TmpFile\")

            PathFile = PathDir & "tmpExcel.xls"
            MsgBox_EX(PathFile)
            ' An old temporary file is removed first; errors from the deletion are ignored.
            Try
                If File.Exists(PathFile) Then
                    File.Delete(PathFile)
                End If
            Catch ex As Exception
            End Try

            With oExcel

                .SheetsInNewWorkbook = 1
                .Workbooks.Add()
                .Worksheets(1).Select()

                .Worksheets(1).Columns.AutoFit
                ' Layout: the bold title is on row 2, bold column headers are on row 4, and data
                ' starts on row 5, with one sheet column per DataTable column.
                .cells(2, 1).value = "TurboDoc"
                .cells(2, 1).EntireRow.Font.Bold = True
                riga = 1
                For c = 0 To objDT.Columns.Count - 1

                    'Riempiamo la prima riga della datagrid 
                    .cells(4, riga).value = objDT.Columns(c).ColumnName
                    .cells(4, riga).EntireRow.Font.Bold = True
                    riga = riga + 1
                    'scrive l'intestazione  
                Next
                'Passiamo alla prima cella della seconda colonna() 
                riga = 5
                r = 1
                'qui dichiari e azzeri una variabile in cui mettere la lunghezza dei campi
                For c = 0 To objDT.Columns.Count - 1

                    riga = 5
                    MaxLun = 0
                    Lunghezza = 0
                    For rr = 0 To objDT.Rows.Count - 1 'ciclo per cercare il campo più lungo
                        'confronta la lun dell'attuale campo con l'ultimo campo
                        .Cells(riga, r).Value = objDT.Rows(rr).ItemArray(c)

                        If Len(C2Str(objDT.Rows(rr).ItemArray(c))) >= Lunghezza Then
                            MaxLun = riga
                        End If
                        riga = riga + 1
                    Next
                    .Cells(MaxLun, r).EntireColumn.autofit()
                    r = r + 1
                Next 'Passiamo alla colonna successiva()  

                MsgBox_EX("")
                .ActiveCell.Worksheet.SaveAs(PathFile)
            End With
            ' The COM reference is released before the file is read back.
            If System.Runtime.InteropServices.Marshal.IsComObject(oExcel) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(oExcel)
            oExcel = Nothing

            ' Every process named EXCEL on the machine is killed, not only the one this object
            ' started; the Finally block does this again on both the success and failure paths.
            plist = System.Diagnostics.Process.GetProcessesByName("EXCEL")
            For Each myProcess In plist
                myProcess.Kill()
            Next

            ' Waits one second after the kill before reading the saved file from disk.
            System.Threading.Thread.Sleep(1000)
            oFileExcel = StreamFile(PathFile)

            If oFileExcel Is Nothing Then Throw New System.Exception("Errore nella lettura del file da disco")

            Return True
        Catch ex As Exception
            oFileExcel = Nothing
            sError = ex.Message
            Return False
        Finally
            plist = System.Diagnostics.Process.GetProcessesByName("EXCEL")
            For Each myProcess In plist
                myProcess.Kill()
            Next
        End Try


    End Function

    ''' <summary>
    ''' Returns the whole file's bytes, or Nothing if the file does not exist; an empty file gives a
    ''' zero-length array because the bound is -1.
    ''' </summary>
    Public Function StreamFile(ByVal filename As String) As Byte()
        ' Open file for reading
        If System.IO.File.Exists(filename) Then
            Dim fs As New System.IO.FileStream(filename, System.IO.FileMode.Open, System.IO.FileAccess.Read)
            Dim br(CInt(fs.Length - 1)) As Byte
            fs.Read(br, 0, Convert.ToInt32(fs.Length))
            fs.Close()
            Return br
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the MD5 hash as 32 uppercase hex characters with BitConverter's dashes removed; on
    ''' failure, such as a Nothing array, it returns "" and puts the message in lErr.
    ''' </summary>
    Public Function GetHash(ByRef File As Byte(), ByRef lErr As String) As String
        Try
            Dim md5CSP As New MD5CryptoServiceProvider
            Dim bntMD5Hash As Byte() = md5CSP.ComputeHash(File)
            Return BitConverter.ToString(bntMD5Hash).Replace("-", "")
        Catch ex As Exception
            lErr = ex.Message
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Same quote doubling as Apici, for text placed inside SQL queries.
    ''' </summary>
    Function ApiciQuerySql(ByVal Str)
        ApiciQuerySql = Replace(C2Str(Str), "'", "''")
    End Function

End Module
