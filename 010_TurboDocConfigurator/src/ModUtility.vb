Imports System.DirectoryServices


Module ModUtility

  Public Function OpenFolder(ByVal sRootPath As String, ByVal sOldPath As String, ByVal sTitle As String) As String

    Dim lTopFolder As New FolderBrowserDialog
    Dim sPath As String = ""

    With lTopFolder
      .Description = sTitle

      If sOldPath <> "" Then
        .SelectedPath = sOldPath
      Else
        .SelectedPath = sRootPath
      End If

      .ShowNewFolderButton = True

      If .ShowDialog() = DialogResult.OK Then

        ' The result always ends in one backslash: "C:\Archivio" becomes "C:\Archivio\".
        sPath = FormattaDirectory(.SelectedPath.ToString)

        ' An empty or root-only selection keeps the previous path.
        If sPath = "" Or sPath = "\" Then
          sPath = sOldPath
        End If

        If sPath <> "" Then
          ' TOGLIE UNO "\" IN CODA
          If Mid(sPath, Len(sPath) - 1) = "\\" Then
            sPath = Mid(sPath, 1, Len(sPath) - 1)
          End If
        End If

        .Dispose()
      Else
        ' Cancel returns "", not the old path.
        sPath = ""
        .Dispose()
      End If
    End With
    OpenFolder = sPath

    lTopFolder = Nothing
  End Function

  ''' <summary>
  ''' Blank input returns "", never a lone "\".
  ''' </summary>
  Public Function FormattaDirectory(ByVal NomeDirectory As String) As String

    NomeDirectory = Trim(NomeDirectory)

    'Se è stato inserito un nome di directory
    If NomeDirectory <> "" Then
      'Se è assente il backslash finale, lo aggiunge
      If Right(NomeDirectory, 1) <> "\" Then
        FormattaDirectory = NomeDirectory & "\"
      Else
        FormattaDirectory = NomeDirectory
      End If
    Else
      FormattaDirectory = NomeDirectory
    End If
  End Function

#Region "Copy Directory"
  Public Sub CopyDirectory(ByVal Dir As String, ByVal Destination As String)
    Dim Directories() As String

    'Prende tutte le sottocartelle della cartella selezionata
    Directories = System.IO.Directory.GetDirectories(Dir)

    Dim sFiles() As String
    'Prende tutti i file contenuti nella cartella selezionata
    sFiles = System.IO.Directory.GetFiles(Dir)

    ' Both listings are taken before Destination is created, so a new destination folder placed
    ' inside Dir is not copied into itself at this level.
    If Not System.IO.Directory.Exists(Destination) Then
      Try
        MkDir(Destination)
      Catch IOe As System.IO.IOException
        MsgBox("Errore di accesso alla cartella: assicurarsi che non esista una cartella con lo stesso nome e di non stare modificando la suddetta mentre vengono eseguite le azioni di copia, quindi riprovare.", MsgBoxStyle.Exclamation)
        Exit Sub
      End Try
    End If

    'Copia i file contenuti nella cartella corrente
    For Each F In sFiles

      ' Keeps the window repainting during long copies, but user input is also handled while the
      ' copy runs.
      Application.DoEvents()
      FileCopy(CStr(F), Destination & "\" & System.IO.Path.GetFileName(F)) ' Copio i files 
    Next
    'Copia le sottocartelle della cartella corrente e tutti i file in esse contenuti
    For Each Dr In Directories
      CopyDirectory(CStr(Dr), Destination & "\" & GetDirName(CStr(Dr)))
      'Ricorsivamente esegue la funzione chiamando la stessa funzione fino
      'all'esaurimento delle sottocartelle.
    Next
  End Sub
#End Region

  ''' <summary>
  ''' Returns the text after the last backslash or slash. "C:\Doc\Fatture" gives "Fatture", a trailing "\"
  ''' gives "", and a path with neither comes back whole.
  ''' </summary>
  Public Function GetDirName(ByVal Dir As String) As String
    ' Prende il nome del percorso

    GetDirName = Dir.Remove(0, Dir.LastIndexOfAny({"\"c, "/"c}) + 1)
  End Function

#Region "tipo di conversioni"

#Region "Converte in stringa"
  ''' <summary>
  ''' A value that cannot be converted, such as DBNull, gives "". Nothing stays Nothing.
  ''' </summary>
  Public Function C2Str(ByVal v As Object) As String
    ' Conversione in stringa
    Try
      C2Str = v
    Catch ex As Exception
      C2Str = ""
      v = ""
    End Try
  End Function
#End Region

#End Region

#Region "Controllo validità e connessione ai Server"
  ''' <summary>
  ''' HTTP error statuses, malformed addresses and non-HTTP schemes make Create, the cast or
  ''' GetResponse throw, so all of them return False.
  ''' </summary>
  Public Function CheckURL(ByVal URL As String, ByRef sError As String) As Boolean

    Try
      Dim Request As System.Net.HttpWebRequest
      Dim Response As System.Net.WebResponse = Nothing

      Request = CType(System.Net.WebRequest.Create(URL), System.Net.HttpWebRequest)
      Response = Request.GetResponse
      ' Closing releases the connection. Unclosed responses can use up the per-host connection
      ' limit and stall later checks.
      Response.Close()
      CheckURL = True
    Catch ex As Exception
      sError = Err.Description
      If TypeOf ex Is System.Net.WebException AndAlso CType(ex, System.Net.WebException).Response IsNot Nothing Then
        CType(ex, System.Net.WebException).Response.Close()
      End If
      CheckURL = False
    End Try
  End Function

  ''' <summary>
  ''' Logs into master, so this tests only the server and the credentials, not any archive database.
  ''' iNumErr and sDescErr change only on failure.
  ''' </summary>
  Public Function CheckConnection(ByVal sServer As String, ByVal sUser As String, ByVal sPwdUser As String, ByRef iNumErr As Integer, ByRef sDescErr As String) As Boolean
    'Controllo validità dei collegamenti ai Server
    Dim strConnect As String
    Dim conn As System.Data.OleDb.OleDbConnection = Nothing

    Try
      'stringa di connessione
      strConnect = "Provider=SQLOLEDB.1;Initial Catalog=master;Data Source=" & sServer & ";Use Procedure for Prepare=1;Auto Translate=True;Packet Size=4096;Use Encryption for Data=False;Tag with column collation when possible=False"
      Dim csb As New System.Data.OleDb.OleDbConnectionStringBuilder(strConnect)
      csb("User ID") = sUser
      csb("Password") = sPwdUser
      strConnect = csb.ConnectionString

      conn = New System.Data.OleDb.OleDbConnection()
      conn.ConnectionString = strConnect
      conn.Open()
      CheckConnection = True
    Catch ex As Exception
      iNumErr = Err.Number
      sDescErr = Err.Description
      CheckConnection = False
    Finally
      If Not conn Is Nothing Then
        conn.Close()
        conn.Dispose()
        conn = Nothing
      End If
    End Try
  End Function

#End Region

End Module
