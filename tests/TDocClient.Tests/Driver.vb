Imports System.Reflection

''' <summary>
''' Each test runs in a child process of its own, this assembly started with no argument: the client
''' reads its command line (any argument starts the "Send To" mode, which ends the process) and keeps
''' its files beside the executable, and in the test host both would be the host's.
''' </summary>
Public Module Driver

    Private Const SCENARIO As String = "TDOCCLIENT_TEST"

    ''' <summary>In the test host: runs the calling test in a child process and returns True. In the
    ''' child: returns False, and the test goes on.</summary>
    Public Function RunInChild() As Boolean
        If Environment.GetEnvironmentVariable(SCENARIO) IsNot Nothing Then Return False
        Dim oTest As MethodBase = New StackFrame(1).GetMethod()
        Dim oInfo As New ProcessStartInfo("mono", """" & New Uri(GetType(Driver).Assembly.CodeBase).LocalPath & """")
        oInfo.UseShellExecute = False
        oInfo.RedirectStandardOutput = True
        oInfo.RedirectStandardError = True
        oInfo.EnvironmentVariables(SCENARIO) = oTest.DeclaringType.FullName & "|" & oTest.Name
        ' The client opens its log with the desktop's program (xdg-open): here, none.
        oInfo.EnvironmentVariables("BROWSER") = "true"
        Using p As Process = Process.Start(oInfo)
            Dim sErr As Threading.Tasks.Task(Of String) = p.StandardError.ReadToEndAsync()
            Dim sOut As String = p.StandardOutput.ReadToEnd()
            Assert.True(p.WaitForExit(240000), "timed out: " & sOut)
            Assert.True(p.ExitCode = 0, sOut & sErr.Result)
        End Using
        Return True
    End Function

    <STAThread>
    Public Sub Main()
        Dim sTest() As String = Split(Environment.GetEnvironmentVariable(SCENARIO), "|")
        Try
            Dim oType As Type = GetType(Driver).Assembly.GetType(sTest(0))
            oType.GetMethod(sTest(1)).Invoke(Activator.CreateInstance(oType), Nothing)
        Catch ex As TargetInvocationException
            Console.Error.WriteLine(ex.InnerException.ToString())
            Environment.Exit(1)
        End Try
        Environment.Exit(0)
    End Sub

End Module
