Imports System.DirectoryServices
Module ModIIS
    ' Crea la WebSite can radice pathToRoot
    Public Function CreateWebSite(ByVal webSiteName As String, ByVal pathToRoot As String, ByVal server As String, ByVal port As String) As Boolean
        Try
            ' The physical folder is created before the site. It is not removed if a later step
            ' fails.
            If Not IO.Directory.Exists(pathToRoot) Then IO.Directory.CreateDirectory(pathToRoot)

            Dim root As New DirectoryEntry("IIS://" + server + "/W3SVC")
            ' The new ID is one above the highest existing site ID. For example, with sites 1 and
            ' 3 the new site gets 4.
            Dim newSiteId As Integer = 1

            For Each vDir As DirectoryEntry In root.Children
                ' Only IIsWebServer children are compared and have their Name parsed as a site ID.
                ' Other children of W3SVC are skipped.
                If vDir.SchemaClassName = "IIsWebServer" Then
                    'else is top-level directory
                    If UCase(vDir.Properties("ServerComment").Value.ToString()) = UCase(webSiteName) Then
                        Return True
                    End If

                    ' Convert.ToInt32 throws on a non-numeric name, and the whole function then
                    ' returns False.
                    Dim vSiteId As Integer = Convert.ToInt32(vDir.Name)
                    If vSiteId >= newSiteId Then
                        'new site id must be greater then all other
                        newSiteId = vSiteId + 1
                    End If
                End If
            Next

            Dim newSite As DirectoryEntry = DirectCast(root.Invoke("Create", "IISWebServer", newSiteId), DirectoryEntry)

            newSite.Invoke("Put", "ServerComment", webSiteName)
            newSite.Invoke("Put", "KeyType", "IIsWebServer")
            ' The ServerBindings format is IP:Port:Host, so empty IP and host parts bind all
            ' addresses. For example, port "8080" gives ":8080:".
            newSite.Invoke("Put", "ServerBindings", ":" + port + ":")
            newSite.Invoke("Put", "ServerState", 2)
            newSite.Invoke("Put", "FrontPageWeb", 1)
            newSite.Invoke("Put", "DefaultDoc", "default.htm,default.asp,default.aspx")
            newSite.Invoke("Put", "ServerAutoStart", 1)
            newSite.Invoke("Put", "ServerSize", 1)


            ' Commit
            newSite.Invoke("SetInfo", New Object() {})


            '' Create and Configure Home Directory

            Dim newDir As DirectoryEntry = newSite.Children.Add("Root", "IISWebVirtualDir")

            ' AppRoot has to use the same newSiteId as the site. For example, site 4 gives
            ' LM/W3SVC/4/Root.
            newDir.Properties("AppIsolated")(0) = 2
            newDir.Properties("Path")(0) = pathToRoot
            newDir.Properties("AccessFlags")(0) = 513
            newDir.Properties("FrontPageWeb")(0) = 1
            newDir.Properties("AppRoot")(0) = "LM/W3SVC/" & newSiteId & "/Root"
            newDir.Properties("AppFriendlyName")(0) = "Root"

            '' Commit new site and directory
            newDir.CommitChanges()
            ' The site is committed again after its Root child, so both are stored.
            newSite.CommitChanges()

            ' The pool takes the site's name, which is the name CreateVirtualDir later sets as
            ' AppPoolId through RootSite.NomeSito. The object is late-bound through GetObject, and
            ' any failure here is ignored.
            Try
                Dim newAppPool As Object = GetObject("IIS://" + server + "/w3svc/AppPools")
                newAppPool = newAppPool.Create("IIsApplicationPool", webSiteName)
                newAppPool.LogonMethod = 1
                newAppPool.AppPoolIdentityType = 1
                ' This property is set in its own Try, so a server that rejects it still gets the
                ' pool saved by SetInfo.
                Try
                    newAppPool.enable32BitAppOnWin64 = True
                Catch ex As Exception

                End Try
                newAppPool.SetInfo()
            Catch ex As Exception

            End Try
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function CreateVirtualDir(ByVal WebSite As String, ByVal AppName As String, ByVal Path As String) As Boolean

        ' Seleziono un filtro se abilita i percorsi Windows
        Dim DirDefault As New DirectoryEntry("IIS://" & WebSite & "/Schema/AppIsolated")
        Dim FiltroWindows As Boolean = False
        FiltroWindows = DirDefault.Properties("Syntax").Value.ToString.ToUpper <> "BOOLEAN"
        DirDefault.Dispose()

        If FiltroWindows Then
            Try
                ' Recupero il Site ID
                Dim SiteID As Integer = getSiteIdByName(WebSite, RootSite.NomeSito)
                ' Inizializzo la Directory Root
                Dim objDirectoryRoot As DirectoryEntry = New DirectoryEntry("IIS://" & WebSite & "/W3SVC/" & SiteID & "/Root")

                'Creo la directory fisica se non esiste
                If Not IO.Directory.Exists(Path) Then
                    IO.Directory.CreateDirectory(Path)
                End If


                'Cancello eventuali cartelle virtuali che non servono
                For Each objDirectory As DirectoryEntry In objDirectoryRoot.Children
                    ' Only the first entry with this name is deleted, by class and name. The
                    ' deletion is committed before the new entry is added. Exit For stops the loop
                    ' right after Children has changed.
                    If objDirectory.Name = AppName Then
                        objDirectoryRoot.Invoke("Delete", New String() {objDirectory.SchemaClassName, AppName})
                        objDirectoryRoot.CommitChanges()
                        Exit For
                    End If
                Next

                ' Creo la directory virtuale 

                Dim objNewDirectory As DirectoryEntry = objDirectoryRoot.Children.Add(AppName, "IIsWebVirtualDir")
                objNewDirectory.Properties("Path")(0) = Path
                objNewDirectory.Properties("AppFriendlyName")(0) = AppName
                objNewDirectory.Properties("EnableDirBrowsing")(0) = False
                objNewDirectory.Properties("AccessRead")(0) = True
                objNewDirectory.Properties("AccessExecute")(0) = True
                objNewDirectory.Properties("AccessWrite")(0) = False
                objNewDirectory.Properties("AccessScript")(0) = True
                objNewDirectory.Properties("AuthNTLM")(0) = True
                objNewDirectory.Properties("EnableDefaultDoc")(0) = True
                objNewDirectory.Properties("DefaultDoc")(0) = "default.htm,default.aspx,default.asp"
                objNewDirectory.Properties("AspEnableParentPaths")(0) = True
                ' Links the directory to the pool named after the site, which CreateWebSite
                ' creates.
                objNewDirectory.Properties("AppPoolId")(0) = RootSite.NomeSito

                objNewDirectory.CommitChanges()
                ' AppCreate runs after CommitChanges, so the entry already exists when it is made
                ' an application.
                objNewDirectory.Invoke("AppCreate", 1)

                Return True

            Catch ex As Exception

                ' On any failure the folder and its contents are deleted, even if the folder
                ' existed before this call.
                If IO.Directory.Exists(Path) Then IO.Directory.Delete(Path, True)

                MsgBox(Err.Description, MsgBoxStyle.Exclamation)

                Return False

            End Try

        Else

        End If

    End Function

    ''' <summary>
    ''' Returns the site ID as the entry's Name string, or Nothing when no site matches. Unlike the
    ''' other functions here, it opens W3SVC through getDirectoryEntry, so it uses the RootSite
    ''' credentials when Username is set.
    ''' </summary>
    Public Function getSiteIdByName(ByVal server As String, ByVal siteName As String) As String
        Dim root As DirectoryEntry = getDirectoryEntry("IIS://" + server + "/W3SVC")

        For Each vDir As DirectoryEntry In root.Children
            If vDir.SchemaClassName = "IIsWebServer" Then
                With vDir
                    ' The comparison is ordinal and ignores case. A site with no ServerComment
                    ' value throws on ToString.
                    If .Properties("ServerComment").Value.ToString.Equals(siteName, StringComparison.OrdinalIgnoreCase) Then
                        Return .Name
                    End If
                End With
            End If
        Next
        'return null if not found
        Return Nothing
    End Function

    Private Function getDirectoryEntry(ByVal path As String) As DirectoryEntry
        ' Username must not be Nothing here. ReadImpostazioni sets it to an empty string.
        If (RootSite.Username.Length > 0) Then
            Return New DirectoryEntry(path, RootSite.Username, RootSite.Password)
        Else
            Return New DirectoryEntry(path)
        End If
    End Function

    ''' <summary>
    ''' Returns "success" after creating the pool, or "Duplicate AppPool found" when a pool with the
    ''' same name exists regardless of case, in which case that pool is left unchanged. Exceptions
    ''' are not caught here and reach the caller.
    ''' </summary>
    Public Function CreateAppPool(ByVal StrMachine As String, ByVal AppName As String, ByVal UserName As String, ByVal Password As String) As String
        Dim strAppPools As String
        Dim objAppPool As DirectoryServices.DirectoryEntry
        Dim objAppPoolsRoot As DirectoryServices.DirectoryEntry
        Dim objAppPools As DirectoryServices.DirectoryEntries
        Dim NewAppPoolCreato As Object
        Dim Exist As Boolean
        Exist = False
        ' Assigning to the function name sets the default result, which the Else branch below
        ' overrides.
        CreateAppPool = "success"
        'Apro l'AppPool 
        strAppPools = "IIS://" & StrMachine & "/w3svc/AppPools"
        objAppPoolsRoot = New DirectoryServices.DirectoryEntry(strAppPools)
        objAppPools = objAppPoolsRoot.Children

        ' The whole collection is scanned even after a match. Exist can only change from False to
        ' True.
        For Each objAppPool In objAppPools

            If UCase(objAppPool.Name) = UCase(AppName) Then
                Exist = True
            End If
        Next

        If Not Exist Then
            ' Declared As Object, so the Properties and CommitChanges calls below are late-bound.
            NewAppPoolCreato = objAppPoolsRoot.Children.Add(AppName, "IIsApplicationPool")
            ' 3: the pool runs as the account given by WAMUserName and WAMUserPass.
            NewAppPoolCreato.Properties("AppPoolIdentityType").Item(0) = 3
            NewAppPoolCreato.Properties("WAMUserName").Item(0) = UserName
            NewAppPoolCreato.Properties("WAMUserPass").Item(0) = Password
            NewAppPoolCreato.CommitChanges()
            NewAppPoolCreato = Nothing
        Else
            CreateAppPool = "Duplicate AppPool found"
        End If


        objAppPoolsRoot = Nothing
        objAppPools = Nothing

    End Function

End Module
