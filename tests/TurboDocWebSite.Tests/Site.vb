''' <summary>
''' A browser session on the running site ($TURBODOC_URL, default http://127.0.0.1:8088; host/webhost.sh on a
''' database made by create-db.sh, whose folder is $TURBODOC_SQLDATA): cookies, GET, posted forms with their
''' hidden fields, files. Db reads and writes the SQLite files behind the service, to check what a job stored.
''' </summary>
Public Class Site
    Implements IDisposable

    ''' <summary>
    ''' The trailing slash is trimmed and exactly one put back, so relative page names resolve from
    ''' the site root.
    ''' </summary>
    Public Shared ReadOnly Url As String = If(Environment.GetEnvironmentVariable("TURBODOC_URL"), "http://127.0.0.1:8088").TrimEnd("/"c) & "/"
    ''' <summary>
    ''' Given to the handler, so each request carries the cookies set by earlier replies. Tests read
    ''' it and copy cookies out of it.
    ''' </summary>
    Public ReadOnly Cookies As New Net.CookieContainer()
    Private ReadOnly oClient As HttpClient
    ''' <summary>
    ''' Html and Page are overwritten by every GetPage and Post through Answer. Fields, Post,
    ''' RowCheckBox and the tests all read the latest values.
    ''' </summary>
    Public Html As String = ""
    Public Page As String = ""

    Public Sub New()
        ' Redirects are followed automatically, so the reply and Page belong to the last page
        ' reached. Requests wait up to 120 seconds.
        oClient = New HttpClient(New HttpClientHandler With {.CookieContainer = Cookies, .AllowAutoRedirect = True}) With {.BaseAddress = New Uri(Url), .Timeout = TimeSpan.FromSeconds(120)}
    End Sub

    Public Function GetPage(ByVal sPage As String) As String
        ' Blocks on Result. A reply without a success status fails the test in Answer.
        Return Answer(oClient.GetAsync(sPage).Result)
    End Function

    ''' <summary>
    ''' Unlike GetPage, this leaves Html and Page untouched and does not check the status. sType
    ''' gets the media type, or "" when there is no Content-Type.
    ''' </summary>
    Public Function GetBytes(ByVal sPage As String, Optional ByRef sType As String = "") As Byte()
        Dim oReply = oClient.GetAsync(sPage).Result
        sType = If(oReply.Content.Headers.ContentType Is Nothing, "", oReply.Content.Headers.ContentType.MediaType)
        Return oReply.Content.ReadAsByteArrayAsync().Result
    End Function

    Private Function Answer(ByVal oReply As HttpResponseMessage) As String
        Html = oReply.Content.ReadAsStringAsync().Result
        ' Taken from the last request the handler sent, so after a redirect it is the final page's
        ' path.
        Page = oReply.RequestMessage.RequestUri.AbsolutePath
        ' The failure message carries the page, the status code and the first 3000 characters of
        ' the body, with tags turned into spaces.
        Assert.True(oReply.IsSuccessStatusCode, Page & ": " & CInt(oReply.StatusCode) & " " & Left(Regex.Replace(Html, "<[^>]+>", " "), 3000))
        Return Html
    End Function

    ''' <summary>The hidden fields of the last page, and the value of each text field, list and checked box.</summary>
    Public Function Fields() As Dictionary(Of String, String)
        Dim d As New Dictionary(Of String, String)
        ' Inputs without a name are skipped. Hidden, text and untyped inputs give their
        ' HTML-decoded value. Checkboxes and radios count only when the tag contains "checked";
        ' one without a value gives "on", as a browser sends it.
        For Each m As Match In Regex.Matches(Html, "<input\b[^>]*>", RegexOptions.IgnoreCase)
            Dim sName = Attr(m.Value, "name"), sType = Attr(m.Value, "type").ToLower()
            If sName = "" Then Continue For
            If sType = "hidden" OrElse sType = "text" OrElse sType = "" Then d(sName) = Net.WebUtility.HtmlDecode(Attr(m.Value, "value"))
            If (sType = "checkbox" OrElse sType = "radio") AndAlso m.Value.Contains("checked") Then d(sName) = If(Attr(m.Value, "value") = "", "on", Attr(m.Value, "value"))
        Next
        ' The lazy (.*?) stops at the first </select>. Only an option written exactly as
        ' selected="selected" value="..." counts, so a list with no selected option sends nothing.
        For Each m As Match In Regex.Matches(Html, "<select\b[^>]*name=""([^""]+)""[^>]*>(.*?)</select>", RegexOptions.Singleline)
            Dim oSel = Regex.Match(m.Groups(2).Value, "<option selected=""selected"" value=""([^""]*)""")
            If oSel.Success Then d(m.Groups(1).Value) = Net.WebUtility.HtmlDecode(oSel.Groups(1).Value)
        Next
        Return d
    End Function

    Private Shared Function Attr(ByVal sTag As String, ByVal sName As String) As String
        ' Only double-quoted values are found, ignoring case; a missing attribute gives "".
        Dim m = Regex.Match(sTag, "\b" & sName & "=""([^""]*)""", RegexOptions.IgnoreCase)
        Return If(m.Success, m.Groups(1).Value, "")
    End Function

    ''' <summary>Posts the last page's form back to it, as a click on sButton ("name" or an image button's "name.x").</summary>
    Public Function Post(ByVal sButton As String, Optional ByVal oValues As Dictionary(Of String, String) = Nothing, Optional ByVal oFiles As Dictionary(Of String, Tuple(Of String, Byte())) = Nothing) As String
        ' Starts from the page's own fields, so hidden state fields go back as they came.
        ' __EVENTTARGET is dropped, so only a caller that sets it fires a postback event.
        Dim d = Fields()
        d.Remove("__EVENTTARGET")
        If oValues IsNot Nothing Then
            For Each kv In oValues
                ' A Nothing value removes the field, so a test can send the form without it.
                If kv.Value Is Nothing Then d.Remove(kv.Key) Else d(kv.Key) = kv.Value
            Next
        End If
        ' An image button becomes two fields. For "ORD_NumDoc.x" they are ORD_NumDoc.x=1 and
        ' ORD_NumDoc.y=1. A plain button is sent as name=x, and an empty name sends no button,
        ' only the fields.
        If sButton.EndsWith(".x") Then
            d(sButton) = "1" : d(sButton.Substring(0, sButton.Length - 1) & "y") = "1"
        ElseIf sButton <> "" Then
            d(sButton) = "x"
        End If
        ' The form's action is HTML-decoded and resolved against the current page. With Page
        ' "/Ricerca.aspx" and action "./Ricerca.aspx", the post goes to the site root plus
        ' "Ricerca.aspx", where a browser would send it.
        Dim sAction = Net.WebUtility.HtmlDecode(Regex.Match(Html, "<form [^>]*action=""([^""]*)""").Groups(1).Value)
        Dim sTarget = New Uri(New Uri(Url.TrimEnd("/"c) & Page), sAction).ToString()
        ' The body is always multipart, so fields and files travel together; each field is a UTF-8
        ' text part.
        Dim oMulti As New MultipartFormDataContent()
        For Each kv In d
            oMulti.Add(New StringContent(kv.Value, Text.Encoding.UTF8), kv.Key)
        Next
        If oFiles IsNot Nothing Then
            For Each kv In oFiles
                ' Each file part carries its form field name and the file name the server sees.
                oMulti.Add(New ByteArrayContent(kv.Value.Item2), kv.Key, kv.Value.Item1)
            Next
        End If
        Return Answer(oClient.PostAsync(sTarget, oMulti).Result)
    End Function

    ''' <summary>
    ''' Reads name, value, name, value and so on; a repeated name keeps the later value. An odd
    ''' count throws on the last pair.
    ''' </summary>
    Public Shared Function Values(ParamArray a() As String) As Dictionary(Of String, String)
        Dim d As New Dictionary(Of String, String)
        For i As Integer = 0 To a.Length - 1 Step 2
            d(a(i)) = a(i + 1)
        Next
        Return d
    End Function

    Public Shared Function Files(ByVal sField As String, ByVal sName As String, ByVal aBytes As Byte()) As Dictionary(Of String, Tuple(Of String, Byte()))
        Return New Dictionary(Of String, Tuple(Of String, Byte())) From {{sField, Tuple.Create(sName, aBytes)}}
    End Function

    ''' <summary>Logs in and chooses the company DEMOTDOC and the document type, as the main page does.</summary>
    Public Shared Function Open(Optional ByVal sDoc As String = "Fattura di Acquisto", Optional ByVal sUser As String = "admin", Optional ByVal sPwd As String = "admin") As Site
        Dim s As New Site()
        s.GetPage("Login.aspx")
        s.Post("CmdLogin", Values("txtUser", sUser, "TxtPwd", sPwd))
        s.GetPage("Main.aspx")
        ' The choice goes through the hidden fields HSocSel and HDocSel, and CboLock 1 locks the
        ' selectors.
        s.Post("CmdSelSoc", Values("HSocSel", "DEMOTDOC", "HDocSel", sDoc, "CboLock", "1"))
        Return s
    End Function

    ''' <summary>Inserts a document through Inserimento.aspx, with its file and an attachment; returns its id.</summary>
    Public Function Insert(ByVal sNumDoc As String, ByVal aPdf As Byte(), Optional ByVal sCausale As String = "Causale di prova", Optional ByVal sImporto As String = "300,00") As Integer
        ' Three round trips on the same form: the attachment, then the document file, then
        ' CmdInserisci with the fields. The earlier posts are what give the document its file and
        ' its attachment.
        GetPage("Inserimento.aspx")
        Post("CmdVisAll", Nothing, Files("FileUpload1", "nota.txt", Text.Encoding.ASCII.GetBytes("allegato " & sNumDoc)))
        Post("CmdVisDoc", Nothing, Files("FileUpload2", sNumDoc & ".pdf", aPdf))
        Post("CmdInserisci", Values("TXT_0_2", sNumDoc, "TXT_1_3", "10/12/2026", "TXT_0_4", "F001", "TXT_0_5", "Cartiera Rossi S.r.l.", "TXT_0_6", sCausale, "TXT_2_7", sImporto))
        Assert.Contains("Inserimento Avvenuto Correttamente", Html)
        ' MAX(ID) picks the newest document with that number.
        Return CInt(Db.Value("DEMOTDOC", "SELECT MAX(ID) FROM DOCUMENTI WHERE NumDoc=?", sNumDoc))
    End Function

    ''' <summary>Runs the search page with the given form values and opens the results page.</summary>
    Public Function Search(Optional ByVal oValues As Dictionary(Of String, String) = Nothing) As String
        GetPage("Ricerca.aspx")
        Post("CmdRicerca", oValues)
        ' The search post answers only with a script call. The results come from Visualizza.aspx,
        ' which is fetched next.
        Assert.Contains("Ricerca();", Html)
        Return GetPage("Visualizza.aspx")
    End Function

    ''' <summary>A document number (or file name) no other test uses.</summary>
    Public Shared Function NewNum(ByVal sPrefix As String) As String
        ' The prefix plus eight hex characters of a new GUID, e.g. "INS-3f2a9c1d".
        Return sPrefix & "-" & Guid.NewGuid().ToString("N").Substring(0, 8)
    End Function

    ''' <summary>The name of the check box on the row of the page's file list that shows sFile.</summary>
    Public Function RowCheckBox(ByVal sFile As String) As String
        ' Finds a CHK_n name followed by sFile before the row's </tr>. The tempered group
        ' (?:(?!</tr>).)* keeps the match inside one row, so another row's box is never taken.
        ' Gives "" when nothing matches.
        Return Regex.Match(Html, "name=""(CHK_\d+)""(?:(?!</tr>).)*" & Regex.Escape(sFile), RegexOptions.Singleline).Groups(1).Value
    End Function

    Public Shared Function Pdf(ByVal sText As String) As Byte()
        ' A small PDF whose comment line holds sText, so different texts give different bytes to
        ' compare.
        Return Text.Encoding.ASCII.GetBytes("%PDF-1.4" & vbLf & "% " & sText & vbLf & "1 0 obj<</Type/Catalog>>endobj" & vbLf & "trailer<</Root 1 0 R>>" & vbLf & "%%EOF" & vbLf)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        oClient.Dispose()
    End Sub
End Class

''' <summary>The databases behind the service (the SQLite files of $TURBODOC_SQLDATA/localhost).</summary>
Public Module Db
    Private Function Open(ByVal sDb As String) As Mono.Data.Sqlite.SqliteConnection
        Dim sFolder = Environment.GetEnvironmentVariable("TURBODOC_SQLDATA")
        Assert.False(String.IsNullOrEmpty(sFolder), "TURBODOC_SQLDATA is not set")
        ' The file is the lower-cased database name plus .sqlite under the localhost folder;
        ' DEMOTDOC becomes demotdoc.sqlite.
        Dim c As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & IO.Path.Combine(sFolder, "localhost", sDb.ToLower() & ".sqlite"))
        c.Open()
        Return c
    End Function

    ''' <summary>
    ''' Parameters are bound by position to each ? in turn. ExecuteScalar gives the first column of
    ''' the first row, DBNull for SQL NULL, and Nothing when there is no row.
    ''' </summary>
    Public Function Value(ByVal sDb As String, ByVal sSql As String, ParamArray aPar() As Object) As Object
        Using c = Open(sDb), cmd = c.CreateCommand()
            cmd.CommandText = sSql
            For Each p In aPar
                cmd.Parameters.Add(New Mono.Data.Sqlite.SqliteParameter With {.Value = p})
            Next
            Return cmd.ExecuteScalar()
        End Using
    End Function

    Public Sub Execute(ByVal sDb As String, ByVal sSql As String, ParamArray aPar() As Object)
        ' Each call opens and closes its own connection, so no connection is held open between a
        ' test's steps.
        Using c = Open(sDb), cmd = c.CreateCommand()
            cmd.CommandText = sSql
            For Each p In aPar
                cmd.Parameters.Add(New Mono.Data.Sqlite.SqliteParameter With {.Value = p})
            Next
            cmd.ExecuteNonQuery()
        End Using
    End Sub
End Module
