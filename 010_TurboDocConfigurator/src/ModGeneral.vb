' Keeps the configurator's shared settings in module-level variables and stores them in a
' Config.xml file beside the executable. CreateConfigFile must run first. It sets
' sFileConfigurator, the path that every other routine loads, and it writes a skeleton file only
' when none exists. ReadImpostazioni copies the XML into RootSite and the path variables.
' SaveImpostazioni writes those values back into the RootSite elements, and UpdateTabConfig
' changes one named element under any top-level section. Each save reloads the file and edits the
' Value attributes of existing elements, so it never adds an element that the skeleton lacks.
Imports System.Net
Imports System.Xml
Module ModGeneral

    ''' <summary>
    ''' ModIIS reads this value. NomeSito names the site and its app pool there, and a non-empty
    ''' Username makes getDirectoryEntry pass credentials.
    ''' </summary>
    Public RootSite As StrRootSite
    Public sPathEXE As String
    Public sNomePC As String
    Public sPathSitoBase As String
    Public sPathServizioBase As String
    ''' <summary>
    ''' CreateConfigFile sets this before its existence check, so the path is filled even when no
    ''' file is written.
    ''' </summary>
    Public sFileConfigurator As String

    ''' <summary>
    ''' Each read resets this to 1. It stays 1 if the file cannot be loaded or the ListView element
    ''' is missing.
    ''' </summary>
    Public iListView As Integer 'Valori 1 Listview 2 Lista

    Public Enum eStates
        Start = 2
        [Stop] = 4
        Pause = 6
        Restart = 8
    End Enum

    ''' <summary>
    ''' Writes the skeleton that ReadImpostazioni expects. The root element TurboDocConfigurator
    ''' holds RootSite, with seven children that each have an empty Value attribute, and
    ''' Setting/ListView, whose Value is 1.
    ''' </summary>
    Public Sub CreateConfigFile()
        Dim objConfigXMLWriterSetting As XmlWriterSettings = New XmlWriterSettings()
        Dim objConfigXMLWriter As XmlWriter = Nothing
        Dim ex As Exception
        Try
            sFileConfigurator = FormattaDirectory(My.Application.Info.DirectoryPath) & "Config.xml"
            ' An existing file is left untouched, so values saved earlier survive. Defaults are
            ' written only when the file is missing.
            If Not IO.File.Exists(sFileConfigurator) Then

                objConfigXMLWriterSetting.Indent = True
                objConfigXMLWriterSetting.IndentChars = "    "
                objConfigXMLWriter = XmlWriter.Create(sFileConfigurator, objConfigXMLWriterSetting)
                objConfigXMLWriter.WriteComment("Configurazione TurboDocConfigurator")

                'Scrittura del file
                objConfigXMLWriter.WriteStartElement("TurboDocConfigurator")

                objConfigXMLWriter.WriteComment("Informazioni Root Site")
                objConfigXMLWriter.WriteStartElement("RootSite")

                'Informazioni generali su installazione
                objConfigXMLWriter.WriteStartElement("NomeSito")
                objConfigXMLWriter.WriteAttributeString("Value", "")
                objConfigXMLWriter.WriteEndElement()

                objConfigXMLWriter.WriteStartElement("Tipo")
                objConfigXMLWriter.WriteAttributeString("Value", "")
                objConfigXMLWriter.WriteEndElement()

                objConfigXMLWriter.WriteStartElement("Server")
                objConfigXMLWriter.WriteAttributeString("Value", "")
                objConfigXMLWriter.WriteEndElement()

                objConfigXMLWriter.WriteStartElement("Porta")
                objConfigXMLWriter.WriteAttributeString("Value", "")
                objConfigXMLWriter.WriteEndElement()

                objConfigXMLWriter.WriteStartElement("PathSito")
                objConfigXMLWriter.WriteAttributeString("Value", "")
                objConfigXMLWriter.WriteEndElement()

                objConfigXMLWriter.WriteStartElement("PathSitoBase")
                objConfigXMLWriter.WriteAttributeString("Value", "")
                objConfigXMLWriter.WriteEndElement()

                objConfigXMLWriter.WriteStartElement("PathServizioBase")
                objConfigXMLWriter.WriteAttributeString("Value", "")
                objConfigXMLWriter.WriteEndElement()

                ' Closes RootSite so that Setting becomes its sibling, which matches the
                ' TurboDocConfigurator/RootSite and TurboDocConfigurator/Setting paths used by the
                ' readers.
                objConfigXMLWriter.WriteEndElement()

                objConfigXMLWriter.WriteComment("Impostazioni Generali")
                objConfigXMLWriter.WriteStartElement("Setting")
                objConfigXMLWriter.WriteStartElement("ListView")
                objConfigXMLWriter.WriteAttributeString("Value", "1")
                objConfigXMLWriter.WriteEndElement()
                objConfigXMLWriter.WriteEndElement()

                ' The root element has no matching WriteEndElement. XmlWriter.Close ends any
                ' elements still open.
                objConfigXMLWriter.Flush()
                objConfigXMLWriter.Close()

            End If
        Catch ex
        Finally
            ' Writer errors end in the empty Catch, so the caller finds out about them only when a
            ' later Load fails.
            objConfigXMLWriter = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Matches child elements by name, so their order does not matter and unknown names are
    ''' ignored. A load or lookup error leaves the Try early and keeps the values read so far. The
    ''' lines after the Try still run on every call.
    ''' </summary>
    Public Sub ReadImpostazioni()

        Dim objConfigXMLDoc As New XmlDocument
        Dim objConfigXMLNode As XmlNode = Nothing
        Dim objConfigXMLList As XmlNodeList = Nothing

        Try

            ' Reset before loading so that a failed read leaves the list-view mode at 1.
            iListView = 1

            objConfigXMLDoc.Load(sFileConfigurator)

            'Leggiamo le informazioni del Root Site
            objConfigXMLList = objConfigXMLDoc.SelectNodes("TurboDocConfigurator/RootSite")
            ' Only the first RootSite section is read. If there is none, objConfigXMLList(0) is
            ' Nothing, and the exception skips the rest of the Try, including Setting.
            For Each objConfigXMLNode In objConfigXMLList(0).ChildNodes


                Select Case objConfigXMLNode.Name
                    Case "NomeSito"
                        ' An element without a Value attribute throws here and stops the read at
                        ' this point.
                        RootSite.NomeSito = C2Str(objConfigXMLNode.Attributes("Value").Value)

                    Case "Tipo"
                        ' Per verificare se è la LAN o il Sito Remoto
                        RootSite.Tipo = C2Str(objConfigXMLNode.Attributes("Value").Value)

                    Case "Server"
                        ' Se è un server remoto ci sarà il Server senza il dominio altrimenti è il nome della LAN
                        RootSite.Server = C2Str(objConfigXMLNode.Attributes("Value").Value)

                    Case "Porta"
                        ' La Porta
                        RootSite.Porta = C2Str(objConfigXMLNode.Attributes("Value").Value)

                    Case "PathSito"
                        'Path del sito
                        RootSite.PathSito = C2Str(objConfigXMLNode.Attributes("Value").Value)

                    Case "PathSitoBase"
                        sPathSitoBase = C2Str(objConfigXMLNode.Attributes("Value").Value)

                    Case "PathServizioBase"
                        sPathServizioBase = C2Str(objConfigXMLNode.Attributes("Value").Value)
                End Select

            Next

            objConfigXMLList = objConfigXMLDoc.SelectNodes("TurboDocConfigurator/Setting")
            For Each objConfigXMLNode In objConfigXMLList(0).ChildNodes
                Select Case objConfigXMLNode.Name
                    Case "ListView"
                        ' CInt throws on a non-numeric value such as "abc", and iListView then
                        ' keeps its default of 1.
                        iListView = CInt(objConfigXMLNode.Attributes("Value").Value)
                End Select

            Next

            objConfigXMLDoc = Nothing

        Catch ex As Exception

        End Try

        ' Credentials are never read from the file. They are blanked after every read, so
        ' getDirectoryEntry opens entries without explicit credentials until Username is set
        ' elsewhere.
        RootSite.Username = ""
        RootSite.Password = ""

        sNomePC = Dns.GetHostName()

        sPathEXE = FormattaDirectory(My.Application.Info.DirectoryPath)

    End Sub

    ''' <summary>
    ''' Saves the whole document, so Setting and any other content are kept. Username and Password
    ''' are not written. Unlike the other routines here, this one rethrows errors to the caller.
    ''' </summary>
    Public Sub SaveImpostazioni()

        Dim objConfigXMLDoc As New XmlDocument
        Dim objConfigXMLNode As XmlNode = Nothing
        Dim objConfigXMLList As XmlNodeList

        Try

            objConfigXMLDoc.Load(sFileConfigurator)

            objConfigXMLList = objConfigXMLDoc.SelectNodes("TurboDocConfigurator/RootSite")
            ' A RootSite with no children skips the loop, but the file is still re-saved. A
            ' missing RootSite section throws, and the error is rethrown.
            If objConfigXMLList(0).ChildNodes.Count > 0 Then
                For Each objConfigXMLNode In objConfigXMLList(0).ChildNodes
                    Select Case objConfigXMLNode.Name
                        Case "NomeSito"
                            objConfigXMLNode.Attributes("Value").Value = RootSite.NomeSito

                        Case "Tipo"
                            objConfigXMLNode.Attributes("Value").Value = RootSite.Tipo

                        Case "Server"
                            objConfigXMLNode.Attributes("Value").Value = RootSite.Server

                        Case "Porta"
                            objConfigXMLNode.Attributes("Value").Value = RootSite.Porta

                        Case "PathSito"
                            objConfigXMLNode.Attributes("Value").Value = RootSite.PathSito

                        Case "PathSitoBase"
                            objConfigXMLNode.Attributes("Value").Value = sPathSitoBase

                        Case "PathServizioBase"
                            objConfigXMLNode.Attributes("Value").Value = sPathServizioBase

                    End Select
                Next
            End If



            objConfigXMLDoc.Save(sFileConfigurator)

            objConfigXMLDoc = Nothing

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Sets Value on every child of the first TurboDocConfigurator/sSession element whose name is
    ''' sNomeTag. For example, ("Setting", "ListView", "2") stores the list-view choice. Only the
    ''' file changes, not iListView or RootSite. If nothing matches, the file is saved unchanged,
    ''' and errors are ignored.
    ''' </summary>
    Public Sub UpdateTabConfig(ByVal sSession As String, ByVal sNomeTag As String, ByVal sValueTag As String)

        Dim objConfigXMLDoc As XmlDocument = Nothing
        Dim objConfigXMLNode As XmlNode = Nothing
        Dim objConfigXMLList As XmlNodeList

        Try
            objConfigXMLDoc = New XmlDocument

            objConfigXMLDoc.Load(sFileConfigurator)

            ' sSession is joined into the XPath unescaped, so it must be a plain element name.
            objConfigXMLList = objConfigXMLDoc.SelectNodes("TurboDocConfigurator/" & sSession)

            If objConfigXMLList(0).ChildNodes.Count > 0 Then
                For Each objConfigXMLNode In objConfigXMLList(0).ChildNodes
                    If objConfigXMLNode.Name = sNomeTag Then
                        objConfigXMLNode.Attributes("Value").Value = sValueTag
                    End If
                Next
            End If

            objConfigXMLDoc.Save(sFileConfigurator)

            objConfigXMLDoc = Nothing

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' A value type, so assigning RootSite to another variable copies all seven strings.
    ''' </summary>
    Public Structure StrRootSite
        Dim NomeSito As String
        Dim Tipo As String
        Dim Server As String 'Sia server sia IP Secondo il server
        Dim Porta As String
        Dim PathSito As String
        Dim Username As String
        Dim Password As String
    End Structure

End Module
