' Appends text lines to LogTrasf.log under ModConfig.sPathRoot. WriteLog opens and closes the file
' on each call, so the file stays closed between writes. CreateNewLog deletes the file so the next
' write starts a new one, and ShowErrorLog opens the file through the shell when it exists.
Option Strict On

Imports System.IO

Module ModErrorLog

    Private filePath As String
    Private fileStream As FileStream
    Private streamWriter As StreamWriter

    Public Sub WriteLog(ByVal strComments As String)
        OpenFileLog()
        streamWriter.WriteLine(strComments)
        CloseFileLog()
    End Sub

    Public Sub OpenFileLog()

        ' The local variable hides the module-level filePath, which stays unassigned.
        Dim filePath As String = ModConfig.sPathRoot & "LogTrasf.log"

        If File.Exists(filePath) Then
            'apro e casoi appendo
            fileStream = New FileStream(filePath, FileMode.Append, FileAccess.Write)
        Else
            fileStream = New FileStream(filePath, FileMode.Create, FileAccess.Write)
        End If

        streamWriter = New StreamWriter(fileStream)

    End Sub

    Public Sub CloseFileLog()
        ' Closing the writer flushes its buffered text and also closes fileStream, so the second
        ' Close has nothing left to do.
        streamWriter.Close()
        fileStream.Close()
    End Sub

    Public Sub CreateNewLog()
        Dim filePath As String = ModConfig.sPathRoot & "LogTrasf.log"

        Try
            ModUtility.DeleteFile(filePath)
        Catch ex As Exception

        End Try


    End Sub

    Public Sub ShowErrorLog()
        Dim filePath As String = ModConfig.sPathRoot & "LogTrasf.log"

        If File.Exists(filePath) Then
            'lancio il blocco notes
            Dim procDEBUG As Process

            procDEBUG = ApriConShell(filePath)

        End If
    End Sub

End Module
