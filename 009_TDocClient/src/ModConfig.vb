Imports System.IO
Imports System.Xml
Imports C1.Win.C1TrueDBGrid

Module ModConfig

    ''' <summary>
    ''' Holds the settings in memory. ConfigExe is the single instance, filled by LoadDefaultsetting
    ''' and LoadSetting and written back by SaveSetting.
    ''' </summary>
    Public Structure StrConfig
        ''' <summary>
        ''' Url per i servizi Web
        ''' </summary>
        ''' <remarks></remarks>
        Public URLService As String
        ''' <summary>
        ''' Utente per l'accesso ai servizi Web
        ''' </summary>
        ''' <remarks></remarks>
        Public ServiceUser As String
        ''' <summary>
        ''' Password per l'accesso ai servizi Web
        ''' </summary>
        ''' <remarks></remarks>
        Public ServicePwd As String

        ''' <summary>
        ''' Utente in cui è attivo t_doc
        ''' </summary>
        ''' <remarks></remarks>
        Public Utente As String

        ''' <summary>
        ''' Societ in cui è attivo t_doc
        ''' </summary>
        ''' <remarks></remarks>
        Public Societa As String

        ''' <summary>
        ''' Tipo di documento gestito (Fatture Clienti, DDT, Ordini Clienti ecc.)
        ''' </summary>
        ''' <remarks></remarks>
        Public TipoDocumento As String

        ''' <summary>
        ''' Directory di trasferimento e recupero dei file PDF tra t_doc e Tdoc
        ''' </summary>
        ''' <remarks></remarks>
        Public PathPDF As String

        ''' <summary>
        ''' Path da cui viene inviato file in tdoc mediante comando SendTo
        ''' </summary>
        ''' <remarks></remarks>
        Public PathPDFSendTo As String

        ''' <summary>
        ''' Setting zoom del lettore PDF
        ''' </summary>
        ''' <remarks></remarks>
        Public CfgZoom As String

        ''' <summary>
        ''' Setting configuration pdfViewMode del lettore PDF
        ''' </summary>
        ''' <remarks></remarks>
        Public CfgViewMode As Int32

        ''' <summary>
        ''' Setting configuration pdfArea del lettore PDF
        ''' </summary>
        ''' <remarks></remarks>
        Public CfgArea As Int32

        ''' <summary>
        ''' Setting campo visibile nella form Fatture di Acquisto
        ''' </summary>
        ''' <remarks></remarks>
        Public CfgCC As Boolean
        ''' <summary>
        ''' ''' Setting campo visibile nella form Fatture di Acquisto
        ''' </summary>
        ''' <remarks></remarks>
        Public CfgCM As Boolean
        ''' <summary>
        ''' ''' Setting campo visibile nella form Fatture di Acquisto
        ''' </summary>
        ''' <remarks></remarks>
        Public CfgSC As Boolean

        ''' <summary>
        ''' Lista filtro da utilizzare se visibile il campo CC
        ''' </summary>
        ''' <remarks></remarks>
        Public CodLstCC As String
        ''' <summary>
        ''' ''' lista filtro da utilizzare se visibile il campo CM
        ''' </summary>
        ''' <remarks></remarks>
        Public CodLstCM As String
    End Structure
    '''<summary>
    '''Struttura per la gestione della configurazione dei campi disponibili per il calcolo dell'importo
    '''</summary>
    Public Structure StrField
        ''' <summary>
        ''' FldIndex is the position in CollFieldDocument: the built-in fields take 0 onwards and
        ''' the configured ones continue after them.
        ''' </summary>
        Public FldIndex As Integer
        Public FldDatabase As String
        Public FldLabel As String
        Public FldTipo As String
        Public ListName As String
        Public FldParent As String
        Public FldChild As String
        Public Visibile As Boolean
        Public Width As Integer
        ''' <summary>
        ''' FldDefault is True for the built-in fields and False for those read from Field nodes.
        ''' </summary>
        Public FldDefault As Boolean
        Public FldObbigatorio As Boolean
        Public MultiLine As Boolean
        Public Level As Integer
    End Structure
    '''<summary>
    '''Struttura per la gestione della configurazione dei campi disponibili nella lista caricamento
    '''</summary>
    Public Structure StrList
        Public oFldList As StrField
        Public bCallFromGrid As Boolean
    End Structure

    ''' <summary>
    ''' Rebuilt on every LoadSetting. It is keyed by FldLabel and holds the built-in fields first.
    ''' </summary>
    Public CollFieldDocument As Collection

    ''' <summary>
    ''' Key di sicurezza utilizzata per criptare password
    ''' </summary>
    ''' <remarks></remarks>
    Public KEY_ENCRYPT As String = "<ENCRYPTION_KEY>"

    ''' <summary>
    ''' Percorso di partneza utilizzato per la ricerca del file di configurazione
    ''' </summary>
    ''' <remarks></remarks>
    Public sPathRoot As String = ""

    Public ConfigExe As StrConfig

    ''' <summary>
    ''' Nome del database xml utilizzato dal client di Tdoc
    ''' </summary>
    ''' <remarks></remarks>
    Public XMLCLIENTDB As String = "TDocClientDB.xml"

    ''' <summary>
    ''' Nome del file xml storico dei documenti trasferiti
    ''' </summary>
    ''' <remarks></remarks>
    Public XMLDBSTORICO As String = "Trasferiti_Generale.xml"

    ''' <summary>
    ''' Nome del file di configurazione del software
    ''' </summary>
    ''' <remarks></remarks>
    Public XMLCONFIGGENERAL As String = "TDocClientConf.xml"

    ''' <summary>
    ''' Template definizione del file xmL temporaneo stand-by generale
    ''' </summary>
    ''' <remarks></remarks>
    Public XMLLSTGEN As String = "LSTTMP@.xml"


    ''' <summary>
    ''' Configuration Default da inserire all'interno del file Xml
    ''' </summary>
    ''' <remarks></remarks>
    Public MyXMLCfgImplement() As String = {"ZoomSetting|100",
                                            "PdfViewMode|0",
                                            "ViewArea|0"}

    ''' <summary>
    ''' ''' Configuration Default Fatture da inserire all'interno del file Xml
    ''' </summary>
    ''' <remarks></remarks>
    Public MyXMLCfgImplementFATT() As String = {"FlgCC|False",
                                                "FlgCM|False",
                                                "FlgSC|False"}

    ''' <summary>
    ''' Percorso della cartella di configurazione generale di Tdoc
    ''' </summary>
    ''' <remarks></remarks>
    Public sPathConfigGeneral As String

    ''' <summary>
    ''' Percorso del Percorso del file xml contenete le impostazione generali di comunicazione con Tdoc
    ''' </summary>
    ''' <remarks></remarks>
    Public sFileConfigGeneral As String
    ''' <summary>
    ''' Set by LoadDefaultFields to the index of the last built-in field.
    ''' </summary>
    Public IndiceCampi As Integer


    ''' <summary>
    ''' Veriica l'esistenza del file XML
    ''' </summary> 
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CheckConfigXML() As Boolean
        Try
            ' Raising here only sends the missing-file case into the Catch. Any error from
            ' FileExists also returns False.
            If Not FileExists(sFileConfigGeneral) Then Err.Raise(1000)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    '''<summary>
    '''Crea file di configurazione Xml
    '''</summary>
    Public Sub CreateConfigFile()
        Dim oXmlW As XmlWriter
        Dim oXmlWSet As New XmlWriterSettings

        oXmlW = Nothing
        Try
            ' An existing file is never overwritten; entries missing from an older file are added
            ' by UpgradeSetting.
            If Not System.IO.File.Exists(sFileConfigGeneral) Then
                oXmlWSet.Indent = True
                oXmlWSet.IndentChars = ("    ")
                oXmlW = XmlWriter.Create(sFileConfigGeneral, oXmlWSet)
                oXmlW.WriteComment("Configurazione TDocClient")

                oXmlW.WriteStartElement("TDocClient")

                oXmlW.WriteComment("Impostazioni Connection")
                oXmlW.WriteStartElement("Connection")

                oXmlW.WriteStartElement("UrlService")
                oXmlW.WriteAttributeString("Value", "")
                oXmlW.WriteEndElement()

                oXmlW.WriteStartElement("UserService")
                oXmlW.WriteAttributeString("Value", "")
                oXmlW.WriteEndElement()

                oXmlW.WriteStartElement("PasswordService")
                oXmlW.WriteAttributeString("Value", "")
                oXmlW.WriteEndElement()

                oXmlW.WriteEndElement()

                oXmlW.WriteComment("Impostazioni Generali")
                oXmlW.WriteStartElement("Setting")

                oXmlW.WriteStartElement("Societa")
                oXmlW.WriteAttributeString("Value", "")
                oXmlW.WriteEndElement()

                oXmlW.WriteStartElement("Utente")
                oXmlW.WriteAttributeString("Value", "")
                oXmlW.WriteEndElement()

                oXmlW.WriteStartElement("PathPDF")
                oXmlW.WriteAttributeString("Value", "")
                oXmlW.WriteEndElement()

                oXmlW.WriteStartElement("ZoomSetting")
                ' These defaults match MyXMLCfgImplement, so a new file and an upgraded one start
                ' with the same viewer values.
                oXmlW.WriteAttributeString("Value", "100")
                oXmlW.WriteEndElement()

                oXmlW.WriteStartElement("PdfViewMode")
                oXmlW.WriteAttributeString("Value", "0")
                oXmlW.WriteEndElement()

                oXmlW.WriteStartElement("ViewArea")
                oXmlW.WriteAttributeString("Value", "0")
                oXmlW.WriteEndElement()

                ' The flag nodes are written only if TipoDocumento already holds one of the two
                ' invoice types before the call. The comparison ignores case.
                If UCase(ConfigExe.TipoDocumento) = "FATTURA DI VENDITA" Or UCase(ConfigExe.TipoDocumento) = "FATTURA DI ACQUISTO" Then
                    oXmlW.WriteStartElement("FlgCC")
                    oXmlW.WriteAttributeString("Value", "False")
                    oXmlW.WriteEndElement()

                    oXmlW.WriteStartElement("FlgCM")
                    oXmlW.WriteAttributeString("Value", "False")
                    oXmlW.WriteEndElement()

                    oXmlW.WriteStartElement("FlgSC")
                    oXmlW.WriteAttributeString("Value", "False")
                    oXmlW.WriteEndElement()
                End If

                ' Setting ends here: Documento is a child of TDocClient, where LoadSetting reads it.
                oXmlW.WriteEndElement()

                oXmlW.WriteComment("Struttura Documento")
                oXmlW.WriteStartElement("Documento")
                ' The document type is written empty; LoadSetting reads it from this attribute.
                oXmlW.WriteAttributeString("TipoDocumento", "")
                oXmlW.WriteEndElement()

                oXmlW.WriteEndElement()
                oXmlW.Flush()
                oXmlW.Close()
            End If
        Catch ex As Exception
        Finally
            oXmlW = Nothing
        End Try

    End Sub

    '''<summary>
    '''Carica Configurazione Default generale
    '''</summary>
    '''<remarks></remarks>
    Public Sub LoadDefaultsetting()
        ' Sets in-memory defaults only; the file is not touched, and errors are discarded.
        Try
            'Connessione
            ConfigExe.URLService = ""
            ConfigExe.ServiceUser = ""
            ConfigExe.ServicePwd = ""
            'Impostazioni
            ConfigExe.Societa = ""
            ConfigExe.Utente = ""
            ConfigExe.TipoDocumento = "" 'Non gestito a configurazione
            'Path PDF
            ConfigExe.PathPDF = FormattaDirectory(Application.StartupPath)

            ' The concatenation assumes PathPDF ends with a separator. PathPDFSendTo is set only
            ' here, so it stays under the startup folder even when LoadSetting later reads a
            ' different PathPDF.
            ConfigExe.PathPDFSendTo = ConfigExe.PathPDF & "DocSendTo\"
            If Not DirExist(ConfigExe.PathPDFSendTo) Then
                MkDir(ConfigExe.PathPDFSendTo)
            End If

            ' If creating the folder fails, these three flags are not reset. CfgZoom, CfgViewMode
            ' and CfgArea are never reset here; they keep their current values until LoadSetting
            ' reads the file.
            ConfigExe.CfgCC = False
            ConfigExe.CfgCM = False
            ConfigExe.CfgSC = False
        Catch ex As Exception

        End Try


    End Sub


    '''<summary>
    '''Carica configurazione utente
    '''</summary>
    '''<returns></returns>
    '''<remarks></remarks>
    Public Function LoadSetting() As Boolean
        ' Reads Connection, then Setting, then rebuilds CollFieldDocument from the defaults plus
        ' the Field children of Documento. Connection, Setting and Documento must all exist: with
        ' an empty list, oXmlNodeList(0) is Nothing and the load returns False.
        Dim oXmlDoc As New XmlDocument
        Dim oXmlNode As System.Xml.XmlNode = Nothing
        Dim oXmlNodeList As XmlNodeList = Nothing
        Dim oFld As StrField
        Dim iIndex As Integer

        Try
            oXmlDoc.Load(sFileConfigGeneral)

            'Preleva nodo Session
            oXmlNodeList = oXmlDoc.SelectNodes("TDocClient/Connection")
            'Legge Impostazioni caricamenti
            For Each oXmlNode In oXmlNodeList(0).ChildNodes
                Select Case oXmlNode.Name
                    Case "UrlService"
                        ConfigExe.URLService = C2Str(oXmlNode.Attributes("Value").Value)
                    Case "UserService"
                        ConfigExe.ServiceUser = C2Str(oXmlNode.Attributes("Value").Value)
                    Case "PasswordService"
                        Dim sKey As String = C2Str(oXmlNode.Attributes("Value").Value)
                        ' The file holds the encrypted form. Decrypt must use the same KEY_ENCRYPT
                        ' that SaveSetting passes to Encrypt.
                        ConfigExe.ServicePwd = Cryptography.ClsCryptography.Decrypt(sKey, KEY_ENCRYPT)
                End Select
            Next

            'Preleva nodo Script
            oXmlNodeList = oXmlDoc.SelectNodes("TDocClient/Setting")
            'Legge Impostazioni caricamenti
            For Each oXmlNode In oXmlNodeList(0).ChildNodes
                Select Case oXmlNode.Name
                    Case "Societa"
                        ConfigExe.Societa = C2Str(oXmlNode.Attributes("Value").Value)
                    Case "Utente"
                        ConfigExe.Utente = C2Str(oXmlNode.Attributes("Value").Value)
                    Case "PathPDF"
                        ConfigExe.PathPDF = C2Str(oXmlNode.Attributes("Value").Value)
                    Case "ZoomSetting"
                        ConfigExe.CfgZoom = C2Str(oXmlNode.Attributes("Value").Value)
                    Case "PdfViewMode"
                        ConfigExe.CfgViewMode = C2Int(oXmlNode.Attributes("Value").Value)
                    Case "ViewArea"
                        ConfigExe.CfgArea = C2Int(oXmlNode.Attributes("Value").Value)
                    Case "FlgCC"
                        ' FlgCC and FlgCM may carry a List attribute naming the list of codes; the
                        ' nodes that CreateConfigFile and UpgradeSetting add have none, so it reads "".
                        ConfigExe.CfgCC = (C2Bool(oXmlNode.Attributes("Value").Value) <> 0)
                        ConfigExe.CodLstCC = C2Str(oXmlNode.Attributes("List")?.Value)
                    Case "FlgCM"
                        ConfigExe.CfgCM = (C2Bool(oXmlNode.Attributes("Value").Value) <> 0)
                        ConfigExe.CodLstCM = C2Str(oXmlNode.Attributes("List")?.Value)
                    Case "FlgSC"
                        ConfigExe.CfgSC = (C2Bool(oXmlNode.Attributes("Value").Value) <> 0)
                End Select
            Next


            CollFieldDocument = Nothing
            CollFieldDocument = New Collection
            ' LoadDefaultFields reads CfgCC, CfgCM and CfgSC to decide whether Sca is visible, so
            ' it must run after the Setting loop above.
            Call LoadDefaultFields(Codice:=0)
            ' Configured fields are numbered after the built-in ones. Codice 0 adds 8 defaults
            ' (indexes 0 to 7), so the first Field node gets FldIndex 8.
            iIndex = CollFieldDocument.Count


            ' The document type is read from the TipoDocumento attribute of Documento, not from a
            ' child of Setting.
            oXmlNode = oXmlDoc.SelectSingleNode("TDocClient/Documento")
            ConfigExe.TipoDocumento = C2Str(oXmlNode.Attributes("TipoDocumento").Value)

            'Preleva nodo Documento
            oXmlNodeList = oXmlDoc.SelectNodes("TDocClient/Documento")
            'Legge Impostazioni 
            For Each oXmlNode In oXmlNodeList(0).ChildNodes
                'Carica collezione dei campi configurati
                If UCase(oXmlNode.Name) = "FIELD" Then
                    oFld.FldIndex = iIndex
                    ' The attribute names differ from the member names: LstName fills ListName,
                    ' FldWidth fills Width and FldObb fills FldObbigatorio.
                    oFld.FldDatabase = C2Str(oXmlNode.Attributes("FldDatabase").Value)
                    oFld.FldLabel = C2Str(oXmlNode.Attributes("FldLabel").Value)
                    oFld.FldTipo = C2Str(oXmlNode.Attributes("FldTipo").Value)
                    oFld.ListName = C2Str(oXmlNode.Attributes("LstName").Value)
                    oFld.FldParent = C2Str(oXmlNode.Attributes("FldParent").Value)
                    oFld.FldChild = C2Str(oXmlNode.Attributes("FldChild").Value)
                    oFld.Width = C2Lng(oXmlNode.Attributes("FldWidth").Value)
                    oFld.FldObbigatorio = (C2Bool(oXmlNode.Attributes("FldObb").Value) <> 0)
                    ' Configured fields are always visible and never default; only the built-in
                    ' columns have FldDefault True.
                    oFld.Visibile = True
                    oFld.FldDefault = False
                    oFld.MultiLine = (C2Bool(oXmlNode.Attributes("MultiLine").Value) <> 0)
                    oFld.Level = C2Lng(oXmlNode.Attributes("Level").Value)

                    ' The key is FldLabel. A repeated label, or one equal to a built-in label such
                    ' as Sel or Stato, makes Add throw, and the whole load returns False. Visual
                    ' Basic Collection keys compare without regard to case. oFld is a structure,
                    ' so Add stores a copy and the same variable can be refilled for the next
                    ' node.
                    CollFieldDocument.Add(oFld, oFld.FldLabel)
                    iIndex = iIndex + 1
                End If
            Next

            oXmlDoc = Nothing

            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    '''<summary>
    '''Carica configurazione utente
    '''</summary>
    '''<remarks></remarks>
    Public Function LoadSetting(ByVal Codice As Integer) As Boolean
        Dim oXmlDoc As New XmlDocument
        Dim oXmlNode As System.Xml.XmlNode = Nothing
        Dim oXmlNodeList As XmlNodeList = Nothing
        Dim oFld As StrField
        Dim iIndex As Integer

        Try
            oXmlDoc.Load(sFileConfigGeneral)
            'Preleva nodo Session
            oXmlNodeList = oXmlDoc.SelectNodes("TDocClient/Connection")
            'Legge Impostazioni caricamenti
            For Each oXmlNode In oXmlNodeList(0).ChildNodes
                Select Case oXmlNode.Name
                    Case "UrlService"
                        ConfigExe.URLService = C2Str(oXmlNode.Attributes("Value").Value)
                    Case "UserService"
                        ConfigExe.ServiceUser = C2Str(oXmlNode.Attributes("Value").Value)
                    Case "PasswordService"
                        Dim sKey As String = C2Str(oXmlNode.Attributes("Value").Value)
                        ConfigExe.ServicePwd = Cryptography.ClsCryptography.Decrypt(sKey, KEY_ENCRYPT)
                End Select
            Next


            'Preleva nodo Script
            oXmlNodeList = oXmlDoc.SelectNodes("TDocClient/Setting")
            'Legge Impostazioni caricamenti
            For Each oXmlNode In oXmlNodeList(0).ChildNodes
                Select Case oXmlNode.Name
                    Case "Societa"
                        ConfigExe.Societa = C2Str(oXmlNode.Attributes("Value").Value)
                    Case "Utente"
                        ConfigExe.Utente = C2Str(oXmlNode.Attributes("Value").Value)
                    Case "PathPDF"
                        ConfigExe.PathPDF = C2Str(oXmlNode.Attributes("Value").Value)
                    Case "ZoomSetting"
                        ConfigExe.CfgZoom = C2Str(oXmlNode.Attributes("Value").Value)
                    Case "PdfViewMode"
                        ConfigExe.CfgViewMode = C2Int(oXmlNode.Attributes("Value").Value)
                    Case "ViewArea"
                        ConfigExe.CfgArea = C2Int(oXmlNode.Attributes("Value").Value)
                    Case "FlgCC"
                        ConfigExe.CfgCC = (C2Bool(oXmlNode.Attributes("Value").Value) <> 0)
                    Case "FlgCM"
                        ConfigExe.CfgCM = (C2Bool(oXmlNode.Attributes("Value").Value) <> 0)
                    Case "FlgSC"
                        ConfigExe.CfgSC = (C2Bool(oXmlNode.Attributes("Value").Value) <> 0)
                End Select
            Next

            CollFieldDocument = Nothing
            CollFieldDocument = New Collection
            ' This overload always builds the defaults with Codice 1. Sca is hidden and Data
            ' Storicizzazione is added, giving 9 defaults, so the first Field node gets FldIndex
            ' 9. No List attribute is read here, so CodLstCC and CodLstCM keep their earlier
            ' values.
            Call LoadDefaultFields(Codice:=1)
            iIndex = CollFieldDocument.Count

            oXmlNode = oXmlDoc.SelectSingleNode("TDocClient/Documento")
            ConfigExe.TipoDocumento = C2Str(oXmlNode.Attributes("TipoDocumento").Value)

            'Preleva nodo Documento
            oXmlNodeList = oXmlDoc.SelectNodes("TDocClient/Documento")
            'Legge Impostazioni 
            For Each oXmlNode In oXmlNodeList(0).ChildNodes
                'Carica collezione dei campi configurati
                If UCase(oXmlNode.Name) = "FIELD" Then
                    oFld.FldIndex = iIndex
                    oFld.FldDatabase = C2Str(oXmlNode.Attributes("FldDatabase").Value)
                    oFld.FldLabel = C2Str(oXmlNode.Attributes("FldLabel").Value)
                    oFld.FldTipo = C2Str(oXmlNode.Attributes("FldTipo").Value)
                    oFld.ListName = C2Str(oXmlNode.Attributes("LstName").Value)
                    oFld.FldParent = C2Str(oXmlNode.Attributes("FldParent").Value)
                    oFld.FldChild = C2Str(oXmlNode.Attributes("FldChild").Value)
                    oFld.Width = C2Lng(oXmlNode.Attributes("FldWidth").Value)
                    oFld.FldObbigatorio = (C2Bool(oXmlNode.Attributes("FldObb").Value) <> 0)
                    oFld.Visibile = True
                    oFld.FldDefault = False
                    oFld.MultiLine = (C2Bool(oXmlNode.Attributes("MultiLine").Value) <> 0)
                    oFld.Level = C2Lng(oXmlNode.Attributes("Level").Value)

                    CollFieldDocument.Add(oFld, oFld.FldLabel)
                    iIndex = iIndex + 1
                End If
            Next

            oXmlDoc = Nothing

            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    Private Sub LoadDefaultFields(ByVal Codice As Integer)
        Dim oFld As StrField
        Dim iIndex As Integer = 0

        oFld.FldIndex = iIndex
        oFld.FldDatabase = ""
        oFld.FldLabel = "Sca"
        oFld.FldTipo = "String"
        oFld.ListName = ""
        oFld.Width = 25
        ' Sca shows only when Codice is not 1 and at least one of CfgCC, CfgCM and CfgSC is True.
        ' For example, Codice 0 with only CfgSC True makes it visible.
        oFld.Visibile = (Codice <> 1) And (ConfigExe.CfgCC Or ConfigExe.CfgCM Or ConfigExe.CfgSC)
        oFld.FldDefault = True
        oFld.FldParent = ""
        oFld.FldChild = ""
        oFld.MultiLine = False
        oFld.Level = 0

        CollFieldDocument.Add(oFld, oFld.FldLabel)
        iIndex = iIndex + 1


        oFld.FldIndex = iIndex
        oFld.FldDatabase = ""
        oFld.FldLabel = "Sel"
        oFld.FldTipo = "Boolean"
        oFld.ListName = ""
        oFld.Width = 35
        oFld.Visibile = True
        oFld.FldDefault = True
        oFld.FldParent = ""
        oFld.FldChild = ""
        oFld.MultiLine = False
        oFld.Level = 0

        CollFieldDocument.Add(oFld, oFld.FldLabel)
        iIndex = iIndex + 1

        oFld.FldIndex = iIndex
        oFld.FldDatabase = ""
        oFld.FldLabel = "PrgDoc"
        oFld.FldTipo = "Integer"
        oFld.ListName = ""
        ' Width 0 together with Visibile False keeps these fields in the collection without
        ' showing them.
        oFld.Width = 0
        oFld.Visibile = False
        oFld.FldDefault = True
        oFld.FldParent = ""
        oFld.FldChild = ""
        oFld.MultiLine = False
        oFld.Level = 0

        CollFieldDocument.Add(oFld, oFld.FldLabel)
        iIndex = iIndex + 1

        oFld.FldIndex = iIndex
        oFld.FldDatabase = ""
        oFld.FldLabel = "PathFile"
        oFld.FldTipo = "String"
        oFld.ListName = ""
        oFld.Width = 0
        oFld.Visibile = False
        oFld.FldDefault = True
        oFld.FldParent = ""
        oFld.FldChild = ""
        oFld.MultiLine = False
        oFld.Level = 0

        CollFieldDocument.Add(oFld, oFld.FldLabel)
        iIndex = iIndex + 1

        oFld.FldIndex = iIndex
        oFld.FldDatabase = ""
        oFld.FldLabel = "NomeFile"
        oFld.FldTipo = "String"
        oFld.ListName = ""
        oFld.Width = 0
        oFld.Visibile = False
        oFld.FldDefault = True
        oFld.FldParent = ""
        oFld.FldChild = ""
        oFld.MultiLine = False
        oFld.Level = 0

        CollFieldDocument.Add(oFld, oFld.FldLabel)
        iIndex = iIndex + 1


        oFld.FldIndex = iIndex
        oFld.FldDatabase = ""
        oFld.FldLabel = "Stato"
        oFld.FldTipo = "Integer"
        oFld.ListName = ""
        oFld.Width = 0
        oFld.Visibile = False
        oFld.FldDefault = True
        oFld.FldParent = ""
        oFld.FldChild = ""
        oFld.MultiLine = False
        oFld.Level = 0

        CollFieldDocument.Add(oFld, oFld.FldLabel)
        iIndex = iIndex + 1

        oFld.FldIndex = iIndex
        oFld.FldDatabase = ""
        oFld.FldLabel = "DescrizioneStato"
        oFld.FldTipo = "String"
        oFld.ListName = ""
        oFld.Width = 0
        oFld.Visibile = False
        oFld.FldDefault = True
        oFld.FldParent = ""
        oFld.FldChild = ""
        oFld.MultiLine = False
        oFld.Level = 0

        CollFieldDocument.Add(oFld, oFld.FldLabel)
        iIndex = iIndex + 1

        oFld.FldIndex = iIndex
        oFld.FldDatabase = ""
        oFld.FldLabel = "Scadenziario"
        oFld.FldTipo = "String"
        oFld.ListName = ""
        oFld.Width = 0
        oFld.Visibile = False
        oFld.FldDefault = True
        oFld.FldParent = ""
        oFld.FldChild = ""
        oFld.MultiLine = False
        oFld.Level = 0

        CollFieldDocument.Add(oFld, oFld.FldLabel)

        ' The increment after Scadenziario happens only here, so without Codice 1 iIndex stays on
        ' the last field added.
        If Codice = 1 Then
            iIndex = iIndex + 1

            'Impostazione della data di storicizzazione
            oFld.FldIndex = iIndex
            oFld.FldDatabase = ""
            oFld.FldLabel = "Data Storicizzazione"
            oFld.FldTipo = "String"
            oFld.ListName = ""
            oFld.Width = 120
            oFld.Visibile = True
            oFld.FldDefault = True
            oFld.FldParent = ""
            oFld.FldChild = ""
            oFld.MultiLine = False
            oFld.Level = 0

            CollFieldDocument.Add(oFld, oFld.FldLabel)
        End If

        ' IndiceCampi holds the index of the last built-in field, not their count: 7 for Codice 0
        ' and 8 for Codice 1.
        IndiceCampi = iIndex

    End Sub

    '''<summary>
    '''Salva configurazione utente
    '''</summary>
    '''<remarks></remarks>
    Public Sub SaveSetting()
        ' Loads the file, overwrites the values of the Connection and Setting nodes it finds, and
        ' saves it again. Errors are discarded.
        Dim oXmlNode As System.Xml.XmlNode = Nothing
        Dim oXmlNodeList As XmlNodeList = Nothing
        Dim oXmlDoc As New XmlDocument

        Try
            oXmlDoc.Load(sFileConfigGeneral)
            'Preleva nodo Session
            oXmlNodeList = oXmlDoc.SelectNodes("TDocClient/Connection")

            If oXmlNodeList(0).ChildNodes.Count > 0 Then
                For Each oXmlNode In oXmlNodeList(0).ChildNodes

                    ' Only nodes already in the file are updated. A missing node is not added
                    ' here; UpgradeSetting adds the missing viewer and flag nodes.
                    Select Case oXmlNode.Name
                        Case "UrlService"
                            oXmlNode.Attributes("Value").Value = ConfigExe.URLService
                        Case "UserService"
                            oXmlNode.Attributes("Value").Value = ConfigExe.ServiceUser
                        Case "PasswordService"
                            Dim sKey As String = ConfigExe.ServicePwd
                            ' The password is encrypted on each save with the same key that
                            ' LoadSetting decrypts with.
                            oXmlNode.Attributes("Value").Value = Cryptography.ClsCryptography.Encrypt(sKey, KEY_ENCRYPT)
                    End Select
                Next
            End If

            'Preleva nodo Script
            oXmlNodeList = oXmlDoc.SelectNodes("TDocClient/Setting")

            If oXmlNodeList(0).ChildNodes.Count > 0 Then
                For Each oXMLNode In oXmlNodeList(0).ChildNodes

                    Select Case oXMLNode.Name
                        Case "Societa"
                            oXMLNode.Attributes("Value").Value = ConfigExe.Societa
                        Case "Utente"
                            oXMLNode.Attributes("Value").Value = ConfigExe.Utente
                        Case "PathPDF"
                            oXMLNode.Attributes("Value").Value = ConfigExe.PathPDF
                        Case "ZoomSetting"
                            oXMLNode.Attributes("Value").Value = ConfigExe.CfgZoom
                        Case "PdfViewMode"
                            ' Integer and Boolean values are converted to text when assigned.
                            ' CfgViewMode 0 becomes "0" and CfgCC False becomes "False", the same
                            ' forms CreateConfigFile writes.
                            oXMLNode.Attributes("Value").Value = ConfigExe.CfgViewMode
                        Case "ViewArea"
                            oXMLNode.Attributes("Value").Value = ConfigExe.CfgArea
                        Case "FlgCC"
                            oXMLNode.Attributes("Value").Value = ConfigExe.CfgCC
                        Case "FlgCM"
                            oXMLNode.Attributes("Value").Value = ConfigExe.CfgCM
                        Case "FlgSC"
                            oXMLNode.Attributes("Value").Value = ConfigExe.CfgSC
                    End Select
                Next
            End If

            ' The document type is kept on the TipoDocumento attribute of Documento, where
            ' LoadSetting reads it.
            oXmlDoc.SelectSingleNode("TDocClient/Documento").Attributes("TipoDocumento").Value = ConfigExe.TipoDocumento

            oXmlDoc.Save(sFileConfigGeneral)

            oXmlDoc = Nothing
        Catch ex As Exception

        End Try

    End Sub


    '''<summary>
    '''Salva configurazione utente
    '''</summary>
    '''<remarks></remarks>
    Public Sub SaveSetting(ByVal Griglia As C1.Win.C1TrueDBGrid.C1TrueDBGrid)
        ' Writes the same values as SaveSetting, then stores the grid column widths in the
        ' FldWidth attributes of the matching Field nodes.
        Dim oXmlNode As System.Xml.XmlNode = Nothing
        Dim oXmlNodeList As XmlNodeList = Nothing
        Dim oXmlDoc As New XmlDocument
        Dim i As Integer

        Try
            oXmlDoc.Load(sFileConfigGeneral)
            'Preleva nodo Connection
            oXmlNodeList = oXmlDoc.SelectNodes("TDocClient/Connection")

            If oXmlNodeList(0).ChildNodes.Count > 0 Then
                For Each oXmlNode In oXmlNodeList(0).ChildNodes
                    Select Case oXmlNode.Name
                        Case "UrlService"
                            oXmlNode.Attributes("Value").Value = ConfigExe.URLService
                        Case "UserService"
                            oXmlNode.Attributes("Value").Value = ConfigExe.ServiceUser
                        Case "PasswordService"
                            Dim sKey As String = ConfigExe.ServicePwd
                            oXmlNode.Attributes("Value").Value = Cryptography.ClsCryptography.Encrypt(sKey, KEY_ENCRYPT)
                    End Select
                Next
            End If

            'Preleva nodo Script
            oXmlNodeList = oXmlDoc.SelectNodes("TDocClient/Setting")

            If oXmlNodeList(0).ChildNodes.Count > 0 Then
                For Each oXMLNode In oXmlNodeList(0).ChildNodes

                    Select Case oXMLNode.Name
                        Case "Societa"
                            oXMLNode.Attributes("Value").Value = ConfigExe.Societa
                        Case "Utente"
                            oXMLNode.Attributes("Value").Value = ConfigExe.Utente
                        Case "PathPDF"
                            oXMLNode.Attributes("Value").Value = ConfigExe.PathPDF
                        Case "ZoomSetting"
                            oXMLNode.Attributes("Value").Value = ConfigExe.CfgZoom
                        Case "PdfViewMode"
                            oXMLNode.Attributes("Value").Value = ConfigExe.CfgViewMode
                        Case "ViewArea"
                            oXMLNode.Attributes("Value").Value = ConfigExe.CfgArea
                        Case "FlgCC"
                            oXMLNode.Attributes("Value").Value = ConfigExe.CfgCC
                        Case "FlgCM"
                            oXMLNode.Attributes("Value").Value = ConfigExe.CfgCM
                        Case "FlgSC"
                            oXMLNode.Attributes("Value").Value = ConfigExe.CfgSC
                    End Select
                Next
            End If

            'Preleva nodo Documento
            i = 0
            oXmlNode = oXmlDoc.SelectSingleNode("TDocClient/Documento")
            ' The document type is kept on the TipoDocumento attribute of Documento, where
            ' LoadSetting reads it.
            oXmlNode.Attributes("TipoDocumento").Value = ConfigExe.TipoDocumento

            oXmlNodeList = oXmlDoc.SelectNodes("TDocClient/Documento")
            ' Only the display columns of the first split are saved. Documento must hold only
            ' Field elements: any other child node, such as an XML comment, has no attributes, and
            ' reading FldLabel from it throws.
            For Each oField As C1DisplayColumn In Griglia.Splits(0).DisplayColumns
                ' Fields are matched by position. Grid column i is compared only with the i-th
                ' child of Documento, and i moves on only when they match, so the Field nodes must
                ' be in the same order as their columns in the grid. Columns with no Field node,
                ' such as the built-in ones and all of them when Documento has no Field, are
                ' passed over without moving i.
                If i < oXmlNodeList(0).ChildNodes.Count AndAlso oField.Name = oXmlNodeList(0).ChildNodes(i).Attributes("FldLabel").Value Then
                    oXmlNode = oXmlNodeList(0).ChildNodes(i)
                    ' The width is stored as text; LoadSetting reads it back with C2Lng.
                    oXmlNode.Attributes("FldWidth").Value = CStr(oField.Width)
                    i = i + 1
                End If
            Next

            ' The file is saved only after every step above has succeeded. Any exception earlier
            ' leaves the file as it was and the caller is not told.
            oXmlDoc.Save(sFileConfigGeneral)
            oXmlDoc = Nothing
        Catch ex As Exception

        End Try

    End Sub

    '''<summary>
    '''Permette di aggiornare all'interno dell'xml di configurazione i valori always on Setting
    '''</summary>
    '''<remarks></remarks>
    Public Sub UpgradeSetting()
        ' Adds to an existing file any Setting entries it lacks. The invoice flags are added only
        ' for invoice document types, and the file is saved even if nothing was added.
        Dim oXmlDoc As XmlDocument = Nothing
        Dim oXmlNode As XmlNode = Nothing
        Dim Trovato As Integer = 0

        Try
            oXmlDoc = New XmlDocument
            oXmlDoc.Load(sFileConfigGeneral)

            'Preleva nodo Script
            Dim oXmlNodeList As XmlNodeList = oXmlDoc.SelectNodes("TDocClient/Setting")

            'Controlla la configurazione generale del programma --------------------------------
            For Each MyData As String In MyXMLCfgImplement

                ' "ZoomSetting|100" gives Key ZoomSetting and Value 100. Each entry needs a "|",
                ' or GetValue(1) throws.
                Dim Key As String = MyData.Split("|"c).GetValue(0)
                Dim Value As String = MyData.Split("|"c).GetValue(1)
                Trovato = 0

                For Each oXmlNode In oXmlNodeList(0).ChildNodes
                    If oXmlNode.Name = Key Then
                        ' Only whether the count is zero matters; duplicate nodes are left as they
                        ' are.
                        Trovato += 1
                    End If
                Next

                'Se non lo trova lo aggiunge
                If Trovato = 0 Then
                    ' A missing key is appended at the end of Setting with its default value.
                    ' Existing nodes keep their values, so a second run changes nothing once every
                    ' key is present.
                    Dim oXmlAttribute As XmlAttribute = oXmlDoc.CreateAttribute("Value")
                    oXmlAttribute.Value = Value

                    Dim Xel As XmlElement = oXmlDoc.CreateElement(Key)
                    Xel.Attributes.Append(oXmlAttribute)
                    oXmlNodeList(0).AppendChild(Xel)
                End If
            Next

            'Controlla la configurazione generale dei documenti di tipo fattura  --------------------------------
            If UCase(ConfigExe.TipoDocumento) = "FATTURA DI ACQUISTO" Or UCase(ConfigExe.TipoDocumento) = "FATTURA DI VENDITA" Then
                For Each MyData As String In MyXMLCfgImplementFATT

                    Dim Key As String = MyData.Split("|"c).GetValue(0)
                    Dim Value As String = MyData.Split("|"c).GetValue(1)
                    Trovato = 0

                    For Each oXmlNode In oXmlNodeList(0).ChildNodes
                        If oXmlNode.Name = Key Then
                            Trovato += 1
                        End If
                    Next

                    'Se non lo trova lo aggiunge
                    If Trovato = 0 Then
                        Dim oXmlAttribute As XmlAttribute = oXmlDoc.CreateAttribute("Value")
                        oXmlAttribute.Value = Value

                        Dim Xel As XmlElement = oXmlDoc.CreateElement(Key)
                        Xel.Attributes.Append(oXmlAttribute)
                        oXmlNodeList(0).AppendChild(Xel)
                    End If
                Next
            End If

            'Save e chiude xmldoc
            oXmlDoc.Save(sFileConfigGeneral)
            oXmlDoc = Nothing
        Catch ex As Exception

        End Try
    End Sub

    '''<summary>
    '''Update genericamente i nodi di setting del sistema
    '''</summary>
    '''<param name="sSession"></param>
    '''<param name="sNomeTag"></param>
    '''<param name="sValueTag"></param>
    '''<remarks></remarks>
    Public Sub UpdateSetting(ByVal sSession As String, ByVal sNomeTag As String, ByVal sValueTag As String)
        ' Changes the Value attribute of one named node in the given section and saves the file.
        Dim oXmlDoc As XmlDocument = Nothing
        Dim oXmlNode As XmlNode = Nothing

        Try
            oXmlDoc = New XmlDocument
            oXmlDoc.Load(sFileConfigGeneral)
            'Preleva nodo Script
            Dim oXmlNodeList As XmlNodeList = oXmlDoc.SelectNodes("TDocClient/" & sSession)

            If oXmlNodeList(0).ChildNodes.Count > 0 Then
                For Each oXmlNode In oXmlNodeList(0).ChildNodes
                    If oXmlNode.Name = sNomeTag Then
                        ' Every child with this name is updated. When none matches, nothing is
                        ' added, but the file is still saved. The value is stored as given: for
                        ' PasswordService the caller must pass it already encrypted, because
                        ' LoadSetting decrypts it.
                        oXmlNode.Attributes("Value").Value = sValueTag
                    End If
                Next
            End If
            oXmlDoc.Save(sFileConfigGeneral)
            oXmlDoc = Nothing
        Catch ex As Exception

        End Try
    End Sub


End Module
