' Wraps two Windows API calls: SetWindowPos from user32, used to put a form into or out of the
' topmost z-order, and GetTempFileName from kernel32, used to get a temporary file path whose
' extension can follow a chosen prefix. The constants are the flag bits and insert-after handles
' that SetWindowPos accepts.
Imports System.Runtime.InteropServices

Module ModAPI
    Public Const SWP_FRAMECHANGED = &H20
    Public Const HWND_TOP = 0
    Public Const HWND_TOPMOST = -1
    Public Const HWND_NOTOPMOST = -2
    Public Const SWP_DRAWFRAME = &H20
    Public Const SWP_HIDEWINDOW = &H80
    Public Const SWP_NOACTIVATE = &H10
    Public Const SWP_NOCOPYBITS = &H100
    Public Const SWP_NOMOVE = &H2
    Public Const SWP_NOOWNERZORDER = &H200
    Public Const SWP_NOREDRAW = &H8
    Public Const SWP_NOREPOSITION = &H200
    Public Const SWP_NOSIZE = &H1
    Public Const SWP_NOZORDER = &H4
    Public Const SWP_SHOWWINDOW = &H40

    ''' <summary>
    ''' hWndInsertAfter is declared as Int32 so the negative handles HWND_TOPMOST (-1) and
    ''' HWND_NOTOPMOST (-2) can be passed directly.
    ''' </summary>
    Public Declare Function SetWindowPos Lib "user32" _
                               (ByVal hwnd As IntPtr, _
                               ByVal hWndInsertAfter As Int32, _
                               ByVal x As Int32, _
                               ByVal y As Int32, _
                               ByVal cx As Int32, _
                               ByVal cy As Int32, _
                               ByVal wFlags As Int32) _
                               As IntPtr

    Private Declare Function GetTempFileName Lib "kernel32" _
                                               Alias "GetTempFileNameA" _
                                               (ByVal lpszPath As String, _
                                                ByVal lpPrefixString As String, _
                                                ByVal wUnique As Int32, _
                                                ByVal lpTempFileName As String) As Int32

    ''' <summary>
    ''' VF True makes the form topmost and False releases it; gCambiamento is always True, so the
    ''' ElseIf is simply VF = True. A form of Nothing is ignored.
    ''' </summary>
    Public Sub FormOnTop(ByVal frm As Form, ByVal VF As Boolean)
        Dim gCambiamento As Boolean = True
        If frm Is Nothing Then Exit Sub
        If VF = False Then
            ' SWP_NOSIZE Or SWP_NOMOVE: the zero position and size are ignored and only the
            ' z-order changes.
            SetWindowPos(frm.Handle, HWND_NOTOPMOST, 0, 0, 0, 0, SWP_NOSIZE Or SWP_NOMOVE Or SWP_NOACTIVATE Or SWP_SHOWWINDOW)
        ElseIf VF = gCambiamento Then
            SetWindowPos(frm.Handle, HWND_TOPMOST, 0, 0, 0, 0, SWP_NOSIZE Or SWP_NOMOVE Or SWP_NOACTIVATE Or SWP_SHOWWINDOW)
        End If

    End Sub
    Public Function GetFileTempName(ByVal sPercorso As String,
                                    Optional ByVal sFilePrefix As String = "TMP") As String
        Dim sNomeTmpWithFull As String
        Dim sNomeTmpFile As String
        Dim lRipVal As Long
        Dim sStr As String

        ' Preallocated buffer that the API writes a null-terminated path into; the text before the
        ' first Chr(0) is the name.
        sNomeTmpWithFull = Space(512)

        ' With wUnique = 0 the API creates an empty file to make the name unique. It returns 0
        ' when it fails (a folder that does not exist, say), and writes nothing: no name then.
        lRipVal = GetTempFileName(sPercorso,
                                  sFilePrefix,
                                  0,
                                  sNomeTmpWithFull)
        If lRipVal = 0 Then Return ""

        sStr = Left(sNomeTmpWithFull, InStr(1, sNomeTmpWithFull, Chr(0)) - 1)

        ' For a prefix other than TMP the extension is swapped case-insensitively, e.g. prefix XLS
        ' turns a name ending .tmp into one ending .XLS, while sStr keeps the name the API
        ' returned.
        If sFilePrefix <> "TMP" Then
            sNomeTmpWithFull = Replace(sNomeTmpWithFull, ".Tmp", "." & sFilePrefix, , , CompareMethod.Text)
        End If

        sNomeTmpFile = Left(sNomeTmpWithFull, InStr(1, sNomeTmpWithFull, Chr(0)) - 1)

        ' Deletes the empty file the API created, so only a path is returned and no file exists
        ' under it.
        If FileExists(sStr) Then
            Kill(sStr)
            Application.DoEvents()
        End If

        Return sNomeTmpFile
    End Function
End Module
