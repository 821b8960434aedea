' STAND-IN for the IIS metabase that 010 (ModIIS) reaches through System.DirectoryServices and the
' "IIS://<server>/..." ADSI provider. IIS is a host that is not here, and Mono's DirectoryEntry knows only
' LDAP. This file, compiled into 010, holds only the members ModIIS calls: it keeps the metabase keys
' (sites, virtual folders, application pools, the schema entry ModIIS reads) with their class and
' properties in one XML file, $TURBODOC_IIS (default: metabase.xml beside the program). Only this
' machine's metabase is kept: a server that is not this machine is unavailable, as for ADSI.
Imports System.Xml

Namespace Global.System.DirectoryServices

    Public Class DirectoryEntry
        Implements IDisposable

        Private Shared ReadOnly ClassNames() As String = {"IIsWebService", "IIsWebServer", "IIsWebVirtualDir", "IIsWebDirectory", "IIsApplicationPools", "IIsApplicationPool"}
        Private ReadOnly sKey As String
        Private sClass As String
        Private ReadOnly oProperties As New PropertyCollection()
        Private bLoaded As Boolean

        Public Sub New(ByVal path As String)
            Dim oMatch = Text.RegularExpressions.Regex.Match(path, "^IIS://([^/]+)/?(.*)$", Text.RegularExpressions.RegexOptions.IgnoreCase)
            ' The path is checked, and a server other than this machine refused, while the object
            ' is being built; the framework's DirectoryEntry binds only on first use, so its
            ' constructor does not throw for a bad path.
            If Not oMatch.Success Then Throw New Runtime.InteropServices.COMException("Unknown error (0x80005000)", &H80005000)
            Dim sServer As String = oMatch.Groups(1).Value
            If Array.IndexOf({"localhost", "127.0.0.1", "::1", ".", Environment.MachineName.ToLowerInvariant(), Net.Dns.GetHostName().ToLowerInvariant()}, sServer.ToLowerInvariant()) < 0 Then
                Throw New Runtime.InteropServices.COMException("The RPC server is unavailable. (" & sServer & ")", &H800706BA)
            End If
            sKey = oMatch.Groups(2).Value.TrimEnd("/"c)
        End Sub

        ''' <summary>
        ''' The user name and password are ignored here.
        ''' </summary>
        Public Sub New(ByVal path As String, ByVal username As String, ByVal password As String)
            Me.New(path)
        End Sub

        Private Sub New(ByVal key As String, ByVal schemaClass As String)
            sKey = key
            sClass = schemaClass
            bLoaded = True
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return sKey.Substring(sKey.LastIndexOf("/"c) + 1)
            End Get
        End Property

        Public ReadOnly Property SchemaClassName() As String
            Get
                Load()
                Return sClass
            End Get
        End Property

        Public ReadOnly Property Properties() As PropertyCollection
            Get
                Load()
                Return oProperties
            End Get
        End Property

        Public ReadOnly Property Children() As DirectoryEntries
            Get
                Load()
                Dim lChildren As New List(Of DirectoryEntry)
                For Each oNode As XmlElement In Metabase.Open().DocumentElement.ChildNodes
                    Dim sPath As String = oNode.GetAttribute("Path")
                    If sPath.StartsWith(sKey & "/", StringComparison.OrdinalIgnoreCase) AndAlso sPath.IndexOf("/"c, sKey.Length + 1) < 0 Then
                        lChildren.Add(FromNode(oNode))
                    End If
                Next
                Return New DirectoryEntries(Me, lChildren)
            End Get
        End Property

        ''' <summary>The ADSI methods ModIIS calls: Create, Put, SetInfo, Delete and AppCreate.</summary>
        Public Function Invoke(ByVal methodName As String, ByVal ParamArray args() As Object) As Object
            Load()
            Select Case methodName.ToLowerInvariant()
                Case "create"
                    Return NewChild(CStr(args(1)), CStr(args(0)))
                Case "put"
                    oProperties(CStr(args(0))).Value = args(1)
                Case "setinfo"
                    CommitChanges()
                Case "delete"
                    Dim oDoc As XmlDocument = Metabase.Open()
                    Dim sChild As String = (sKey & "/" & CStr(args(1))).ToLowerInvariant()
                    Dim bFound As Boolean = False
                    For Each oNode As XmlElement In New List(Of XmlElement)(oDoc.DocumentElement.ChildNodes.OfType(Of XmlElement)())
                        Dim sPath As String = oNode.GetAttribute("Path").ToLowerInvariant()
                        If sPath = sChild OrElse sPath.StartsWith(sChild & "/") Then
                            oDoc.DocumentElement.RemoveChild(oNode)
                            bFound = True
                        End If
                    Next
                    If Not bFound Then Throw New Runtime.InteropServices.COMException("The system cannot find the path specified.", &H80070003)
                    Metabase.Save(oDoc)
                Case "appcreate"
                    oProperties("AppRoot").Value = "/LM/" & sKey
                    oProperties("AppIsolated").Value = If(CBool(args(0)), 0, 2)
                    CommitChanges()
                Case Else
                    Throw New Runtime.InteropServices.COMException("Unknown name. (" & methodName & ")", &H80020006)
            End Select
            Return Nothing
        End Function

        ''' <summary>Writes this key and its properties into the metabase file; its parent must exist.</summary>
        Public Sub CommitChanges()
            Load()
            Dim oDoc As XmlDocument = Metabase.Open()
            If sKey.Contains("/") AndAlso Find(oDoc, sKey.Substring(0, sKey.LastIndexOf("/"c))) Is Nothing Then
                Throw New Runtime.InteropServices.COMException("The system cannot find the path specified.", &H80070003)
            End If
            Dim oNode As XmlElement = Find(oDoc, sKey)
            If oNode Is Nothing Then
                oNode = oDoc.CreateElement("Key")
                oDoc.DocumentElement.AppendChild(oNode)
            End If
            oNode.RemoveAll()
            oNode.SetAttribute("Path", sKey)
            oNode.SetAttribute("Class", sClass)
            For Each sName As String In oProperties.Names
                For Each oValue As Object In oProperties(sName).Values
                    Dim oProp As XmlElement = oDoc.CreateElement("Property")
                    oProp.SetAttribute("Name", sName)
                    ' Each value is stored as invariant-culture text, and FromNode reads it back
                    ' as a String, so a number put before a reload comes back as text, where ADSI
                    ' returns the property's own type.
                    oProp.SetAttribute("Value", Convert.ToString(oValue, Globalization.CultureInfo.InvariantCulture))
                    oNode.AppendChild(oProp)
                Next
            Next
            Metabase.Save(oDoc)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

        Friend Function NewChild(ByVal name As String, ByVal schemaClass As String) As DirectoryEntry
            Dim iClass As Integer = Array.FindIndex(ClassNames, Function(s) String.Equals(s, schemaClass, StringComparison.OrdinalIgnoreCase))
            ' Only the six classes in ClassNames can be created; the IIS schema defines more, such
            ' as IIsFtpServer.
            If iClass < 0 Then Throw New Runtime.InteropServices.COMException("The specified directory service attribute or value does not exist. (" & schemaClass & ")", &H8000500D)
            Return New DirectoryEntry(sKey & "/" & name, ClassNames(iClass))
        End Function

        Private Shared Function FromNode(ByVal oNode As XmlElement) As DirectoryEntry
            Dim oEntry As New DirectoryEntry(oNode.GetAttribute("Path"), oNode.GetAttribute("Class"))
            For Each oProp As XmlElement In oNode.ChildNodes
                oEntry.oProperties(oProp.GetAttribute("Name")).Values.Add(oProp.GetAttribute("Value"))
            Next
            Return oEntry
        End Function

        ''' <summary>Binds to the key on first use: a key that is not in the metabase fails as ADSI does.</summary>
        Private Sub Load()
            If bLoaded Then Return
            Dim oNode As XmlElement = Find(Metabase.Open(), sKey)
            If oNode Is Nothing Then Throw New Runtime.InteropServices.COMException("The system cannot find the path specified.", &H80070003)
            Dim oEntry As DirectoryEntry = FromNode(oNode)
            sClass = oEntry.sClass
            For Each sName As String In oEntry.oProperties.Names
                oProperties(sName).Values.AddRange(oEntry.oProperties(sName).Values)
            Next
            bLoaded = True
        End Sub

        Private Shared Function Find(ByVal oDoc As XmlDocument, ByVal sPath As String) As XmlElement
            For Each oNode As XmlElement In oDoc.DocumentElement.ChildNodes
                If String.Equals(oNode.GetAttribute("Path"), sPath, StringComparison.OrdinalIgnoreCase) Then Return oNode
            Next
            Return Nothing
        End Function

    End Class

    Public Class DirectoryEntries
        Implements IEnumerable

        Private ReadOnly oParent As DirectoryEntry
        Private ReadOnly lEntries As List(Of DirectoryEntry)

        Friend Sub New(ByVal parent As DirectoryEntry, ByVal entries As List(Of DirectoryEntry))
            oParent = parent
            lEntries = entries
        End Sub

        ''' <summary>The new key is written by its CommitChanges.</summary>
        Public Function Add(ByVal name As String, ByVal schemaClassName As String) As DirectoryEntry
            Return oParent.NewChild(name, schemaClassName)
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return lEntries.GetEnumerator()
        End Function
    End Class

    Public Class PropertyCollection
        Private ReadOnly oValues As New Dictionary(Of String, PropertyValueCollection)(StringComparer.OrdinalIgnoreCase)

        Default Public ReadOnly Property Item(ByVal propertyName As String) As PropertyValueCollection
            Get
                If Not oValues.ContainsKey(propertyName) Then oValues(propertyName) = New PropertyValueCollection()
                Return oValues(propertyName)
            End Get
        End Property

        Friend ReadOnly Property Names() As IEnumerable(Of String)
            Get
                Return oValues.Keys
            End Get
        End Property
    End Class

    Public Class PropertyValueCollection
        Friend ReadOnly Values As New List(Of Object)

        ''' <summary>Nothing when unset, the value when there is one, an array when there are several.</summary>
        Public Property Value() As Object
            Get
                If Values.Count = 0 Then Return Nothing
                If Values.Count = 1 Then Return Values(0)
                Return Values.ToArray()
            End Get
            Set(ByVal v As Object)
                Values.Clear()
                ' Setting Nothing keeps one empty value here, while the framework's
                ' PropertyValueCollection clears the property.
                Values.Add(v)
            End Set
        End Property

        ''' <summary>Setting the first value of an unset property gives it that value.</summary>
        Default Public Property Item(ByVal index As Integer) As Object
            Get
                Return Values(index)
            End Get
            Set(ByVal v As Object)
                ' An index equal to Count appends here; the framework's PropertyValueCollection
                ' throws ArgumentOutOfRangeException for it.
                If index = Values.Count Then Values.Add(v) Else Values(index) = v
            End Set
        End Property
    End Class

    ''' <summary>The metabase file: a fresh one holds what an IIS installation starts with that ModIIS reads.</summary>
    Friend Module Metabase
        Public Const FileVariable As String = "TURBODOC_IIS"

        Private Function FilePath() As String
            Dim sFile As String = Environment.GetEnvironmentVariable(FileVariable)
            If String.IsNullOrEmpty(sFile) Then sFile = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "metabase.xml")
            Return sFile
        End Function

        Public Function Open() As XmlDocument
            Dim oDoc As New XmlDocument()
            If IO.File.Exists(FilePath()) Then
                oDoc.Load(FilePath())
            Else
                oDoc.LoadXml("<Metabase><Key Path=""W3SVC"" Class=""IIsWebService"" /><Key Path=""W3SVC/AppPools"" Class=""IIsApplicationPools"" />" &
                             "<Key Path=""Schema"" Class=""Schema"" /><Key Path=""Schema/AppIsolated"" Class=""Property""><Property Name=""Syntax"" Value=""Integer"" /></Key></Metabase>")
            End If
            Return oDoc
        End Function

        Public Sub Save(ByVal oDoc As XmlDocument)
            oDoc.Save(FilePath())
        End Sub
    End Module

End Namespace
