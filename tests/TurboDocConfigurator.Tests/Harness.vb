Imports TurboDocConfigurator

''' <summary>
''' Each test gets its own folder: the IIS metabase file ($TURBODOC_IIS), the SQL server folder
''' ($TURBODOC_SQLDATA, server "localhost"), the sites' root and two small base folders (with the Web.config that 011 and 004 ship, and a nested folder), and a
''' Config.xml that names them. The forms run in this process, so the tests run one at a time.
''' </summary>
Friend Module Harness

    Public Const PORTA As String = "8099"

    Public Function NewRoot() As String
        Dim sRoot As String = Path.Combine(Path.GetTempPath(), "td010-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(sRoot, "sql", "localhost"))
        Environment.SetEnvironmentVariable("TURBODOC_IIS", Path.Combine(sRoot, "metabase.xml"))
        Environment.SetEnvironmentVariable("TURBODOC_SQLDATA", Path.Combine(sRoot, "sql"))
        WriteBase(Path.Combine(sRoot, "base", "site"), "Default.aspx", "011_TurboDocWebSite")
        WriteBase(Path.Combine(sRoot, "base", "service"), "Service.asmx", "004_TurboDocService")

        CreateConfigFile()
        RootSite.NomeSito = "TurboDocWeb"
        RootSite.Tipo = "http"
        RootSite.Server = "localhost"
        RootSite.Porta = PORTA
        RootSite.PathSito = FormattaDirectory(Path.Combine(sRoot, "www"))
        sPathSitoBase = FormattaDirectory(Path.Combine(sRoot, "base", "site"))
        sPathServizioBase = FormattaDirectory(Path.Combine(sRoot, "base", "service"))
        SaveImpostazioni()
        ReadImpostazioni()
        Return sRoot
    End Function

    ''' <summary>A small base folder with the Web.config that the part (011 or 004) ships.</summary>
    Private Sub WriteBase(ByVal sDir As String, ByVal sPage As String, ByVal sPart As String)
        Directory.CreateDirectory(Path.Combine(sDir, "bin"))
        File.WriteAllText(Path.Combine(sDir, sPage), "<%@ Page %>")
        File.WriteAllText(Path.Combine(sDir, "bin", "App.dll"), "dll")
        Directory.CreateDirectory(Path.Combine(sDir, "My", "Resources"))
        File.WriteAllText(Path.Combine(sDir, "My", "Resources", "Logo.gif"), "gif")
        Dim sRepo As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", ".."))
        File.Copy(Path.Combine(sRepo, sPart, "src", "Web.config"), Path.Combine(sDir, "Web.config"))
    End Sub

    ''' <summary>The appSettings of a Web.config as key -> value.</summary>
    Public Function Settings(ByVal sFile As String) As Dictionary(Of String, String)
        Dim oDoc As New Xml.XmlDocument()
        oDoc.Load(sFile)
        Return oDoc.SelectNodes("configuration/appSettings/add").Cast(Of Xml.XmlElement)().ToDictionary(Function(e) e.GetAttribute("key"), Function(e) e.GetAttribute("value"))
    End Function

    ''' <summary>Key path -> property name -> value of every key in the metabase file.</summary>
    Public Function Metabase() As Dictionary(Of String, Dictionary(Of String, String))
        Dim oDoc As New Xml.XmlDocument()
        oDoc.Load(Environment.GetEnvironmentVariable("TURBODOC_IIS"))
        Dim oKeys As New Dictionary(Of String, Dictionary(Of String, String))
        For Each oKey As Xml.XmlElement In oDoc.DocumentElement.ChildNodes
            Dim oProps As New Dictionary(Of String, String) From {{"Class", oKey.GetAttribute("Class")}}
            For Each oProp As Xml.XmlElement In oKey.ChildNodes
                oProps(oProp.GetAttribute("Name")) = oProp.GetAttribute("Value")
            Next
            oKeys(oKey.GetAttribute("Path")) = oProps
        Next
        Return oKeys
    End Function

    ''' <summary>
    ''' Runs the action with the form shown, answers each message box or dialog it opens with OK and returns
    ''' their texts (Mono's message box keeps its text in msgbox_text).
    ''' </summary>
    Public Function Messages(ByVal frm As Form, ByVal oAction As Action) As List(Of String)
        Dim lTexts As New List(Of String)
        Dim oTimer As New Timer With {.Interval = 100}
        AddHandler oTimer.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                        If TypeOf f IsNot FrmMain AndAlso f.GetType().Namespace = "System.Windows.Forms" Then
                                            Dim oField = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                            If oField IsNot Nothing Then lTexts.Add(CStr(oField.GetValue(f)))
                                            Dim oOk As Button = f.AcceptButton
                                            If oOk IsNot Nothing Then oOk.PerformClick() Else f.Close()
                                        End If
                                    Next
                                End Sub
        If Not frm.Visible Then frm.Show()
        oTimer.Start()
        Try
            oAction()
        Finally
            oTimer.Stop()
        End Try
        Return lTexts
    End Function

    ''' <summary>Brings the button's tab to the front, as the user does, and clicks it.</summary>
    Public Sub Click(ByVal btn As Button)
        Dim c As Control = btn
        While c IsNot Nothing
            If TypeOf c Is TabPage Then CType(c.Parent, TabControl).SelectedTab = CType(c, TabPage)
            c = c.Parent
        End While
        btn.PerformClick()
    End Sub

    ''' <summary>A new-site form filled as the user does for the alias.</summary>
    Public Function NewSiteForm(ByVal sAlias As String) As FrmWebSite
        Dim frm As New FrmWebSite With {.StatoForm = "I"}
        frm.Show()
        frm.TxtAliasSito.Text = sAlias
        frm.txtServiceUser.Text = "turbodoc"
        frm.txtServicePwd.Text = "segreta"
        frm.cboServer.Text = "localhost"
        frm.txtMasterUser.Text = "sa"
        frm.txtMasterPassword.Text = "pwd"
        Return frm
    End Function

    ''' <summary>Job 2 on the root site as job 1 makes it: the messages it gives.</summary>
    Public Function InstallSite(ByVal sAlias As String) As List(Of String)
        CreateRootSite()
        Dim frm As FrmWebSite = NewSiteForm(sAlias)
        Return Messages(frm, Sub() Click(frm.cmdConferma))
    End Function

    ''' <summary>The root site as job 1 makes it.</summary>
    Public Sub CreateRootSite()
        Assert.True(CreateWebSite(RootSite.NomeSito, RootSite.PathSito, RootSite.Server, RootSite.Porta))
    End Sub

End Module
