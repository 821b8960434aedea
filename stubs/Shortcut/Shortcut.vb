' Stand-in for the Windows shell link (.lnk) that 009 puts in the user's "Send To" folder; Windows'
' shell is not to be had here. Compiled into 009 (no namespace of its own). Save writes a plain text
' file with the link's target and description, and fails like the shell when the folder is missing
' (on Linux the "Send To" folder does not exist).
Public Class Shortcut

    Public Enum ShortcutWindowsStyle
        Normal = 1
        Maximized = 3
        NormalNoFocus = 4
    End Enum

    Private ReadOnly sPath As String

    Public Property WindowStyle As ShortcutWindowsStyle = ShortcutWindowsStyle.Normal
    Public Property Description As String = ""
    Public Property TargetPath As String = ""

    Public Sub New(ByVal sLinkPath As String)
        sPath = sLinkPath
    End Sub

    Public Sub Save()
        Dim sFolder As String = System.IO.Path.GetDirectoryName(sPath)
        If String.IsNullOrEmpty(sFolder) OrElse Not System.IO.Directory.Exists(sFolder) Then
            Throw New System.IO.DirectoryNotFoundException(sPath)
        End If
        System.IO.File.WriteAllText(sPath, "[Shortcut]" & vbCrLf & "Target=" & TargetPath & vbCrLf & "Description=" & Description & vbCrLf & "WindowStyle=" & CInt(WindowStyle) & vbCrLf)
    End Sub

End Class
