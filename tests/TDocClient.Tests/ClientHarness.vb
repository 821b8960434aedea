Imports System.Reflection

''' <summary>
''' Runs 009's main form as the program does (New Main, Show: Main_Load reads TDocClientConf.xml beside
''' the running executable, here the test's child process) and answers its modal windows: message boxes from the queue Answers
''' (OK when it is empty), the project's own dialogs through OnDialog (closed with Cancel when unset).
''' </summary>
Public NotInheritable Class ClientHarness
    Implements IDisposable

    Public Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
    Public Shared ReadOnly Root As String = Application.StartupPath & "/"
    Public Shared ReadOnly Here As String = Path.GetDirectoryName(New Uri(GetType(ClientHarness).Assembly.CodeBase).LocalPath) & "/"
    Public Shared ReadOnly Docs As String = Path.Combine(Path.GetTempPath(), "tdocclient-pdf") & "/"

    Public ReadOnly Client As TDocClient.Main
    Public ReadOnly Messages As New List(Of String)
    Public ReadOnly Dialogs As New List(Of String)
    Public ReadOnly Answers As New Queue(Of DialogResult)
    Public OnDialog As Action(Of Form)
    Private ReadOnly oHandled As New HashSet(Of Form)
    Private WithEvents oTimer As New Timer With {.Interval = 50}

    ''' <summary>conf is the text of TDocClientConf.xml (Nothing: the program creates it);
    ''' bCheckSetting leaves the start-up check of the settings on.</summary>
    Public Sub New(Optional ByVal conf As String = Nothing, Optional ByVal bCheckSetting As Boolean = False)
        Clean()
        If conf IsNot Nothing Then File.WriteAllText(Root & "TDocClientConf.xml", conf)
        oTimer.Start()
        Client = New TDocClient.Main
        Client.Show()
        If Not bCheckSetting Then GetValue(Of Timer)("TimerCheckSetting").Enabled = False
        Pump()
    End Sub

    Public Shared Sub Clean()
        For Each sName As String In {"TDocClientConf.xml", "TDocClientDB.xml", "LogTrasf.log", "LSTTMP2.xml"}
            File.Delete(Root & sName)
        Next
        For Each sDir As String In {Root & "DEMO", Root & "DocSendTo", Docs}
            If Directory.Exists(sDir) Then Directory.Delete(sDir, True)
        Next
        Directory.CreateDirectory(Docs)
    End Sub

    ''' <summary>The example configuration (fatture di acquisto of DEMO) on the service at TURBODOC_URL,
    ''' with the PDF folder Docs.</summary>
    Public Shared Function Conf(Optional ByVal sUrl As String = Nothing) As String
        If sUrl Is Nothing Then sUrl = If(Environment.GetEnvironmentVariable("TURBODOC_URL"), "http://127.0.0.1:8088") & "/TurboDocService/Service.asmx"
        Return File.ReadAllText(Here & "TDocClientConf.esempio.xml") _
            .Replace("http://127.0.0.1:8088/TurboDocService/Service.asmx", sUrl) _
            .Replace("<PathPDF Value="""" />", "<PathPDF Value=""" & Docs.TrimEnd("/"c) & """ />")
    End Function

    ''' <summary>Writes a one-page PDF into Docs and gives its path.</summary>
    Public Shared Function MakePdf(ByVal sName As String) As String
        File.Copy(Here & "Immagine non  presente.pdf", Docs & sName, True)
        Return Docs & sName
    End Function

    Public Function GetValue(Of T)(ByVal sName As String) As T
        Return Part(Of T)(Client, sName)
    End Function

    ''' <summary>A control, field or property of any of the client's forms, Friend or Private.</summary>
    Public Shared Function Part(Of T)(ByVal o As Object, ByVal sName As String) As T
        Dim oProp As PropertyInfo = o.GetType().GetProperty(sName, Flags)
        If oProp IsNot Nothing Then Return CType(oProp.GetValue(o), T)
        Return CType(o.GetType().GetField(sName, Flags).GetValue(o), T)
    End Function

    ''' <summary>Calls a method of any of the client's objects.</summary>
    Public Shared Function CallOn(ByVal o As Object, ByVal sName As String, ParamArray args() As Object) As Object
        Return o.GetType().GetMethod(sName, Flags).Invoke(o, args)
    End Function

    Public Sub SetValue(ByVal sName As String, ByVal oValue As Object)
        GetType(TDocClient.Main).GetField(sName, Flags).SetValue(Client, oValue)
    End Sub

    ''' <summary>Calls a method of Main (a handler with its sender and EventArgs, or any other).</summary>
    Public Function Invoke(ByVal sName As String, ParamArray args() As Object) As Object
        Dim oResult As Object = GetType(TDocClient.Main).GetMethod(sName, Flags).Invoke(Client, args)
        Pump()
        Return oResult
    End Function

    Public Function Click(ByVal sHandler As String) As Object
        Return Invoke(sHandler, Client, EventArgs.Empty)
    End Function

    Public ReadOnly Property Grid As C1.Win.C1TrueDBGrid.C1TrueDBGrid
        Get
            Return GetValue(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)("GrdFiles")
        End Get
    End Property

    Public ReadOnly Property Table As DataTable
        Get
            Return GetValue(Of DataTable)("oTblDocument")
        End Get
    End Property

    Public Function FieldBox(ByVal sLabel As String) As TextBox
        Dim oBox As GroupBox = GetValue(Of GroupBox)("BoxDocument")
        For Each oLabel As Control In oBox.Controls
            If oLabel.Name.StartsWith("lbl") And oLabel.Text = sLabel Then Return CType(oBox.Controls("txt" & oLabel.Name.Substring(3)), TextBox)
        Next
        Return Nothing
    End Function

    ''' <summary>A public field of one of the client's modules (ModConfig, ModConnectionTD, ...).</summary>
    Public Shared Function ModuleValue(ByVal sModule As String, ByVal sField As String) As Object
        Return GetType(TDocClient.Main).Assembly.GetType("TDocClient." & sModule).GetField(sField).GetValue(Nothing)
    End Function

    Public Shared Sub Pump(Optional ByVal iTimes As Integer = 20)
        For i As Integer = 1 To iTimes
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Next
    End Sub

    ' Runs inside the modal loops too, so it answers the windows the program opens.
    Private Sub oTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles oTimer.Tick
        For Each oOpen As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If oOpen Is Client OrElse Not oOpen.Modal OrElse Not oHandled.Add(oOpen) Then Continue For
            If oOpen.GetType().Name = "MessageBoxForm" Then
                Messages.Add(CStr(oOpen.GetType().GetField("msgbox_text", Flags).GetValue(oOpen)))
                oOpen.DialogResult = If(Answers.Count > 0, Answers.Dequeue(), DialogResult.OK)
            Else
                Dialogs.Add(oOpen.GetType().Name)
                If OnDialog IsNot Nothing Then OnDialog(oOpen) Else oOpen.DialogResult = DialogResult.Cancel
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not Client.IsDisposed Then Client.Close()
        Pump()
        oTimer.Stop()
        Client.Dispose()
        Clean()
    End Sub

End Class
