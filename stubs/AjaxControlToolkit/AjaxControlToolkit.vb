' Stand-in for the AjaxControlToolkit controls used by 011 (TurboDocWebSite): the script manager,
' a modal popup that shows and hides a panel, and tabs that switch on the client and post back
' the active tab. Written on System.Web / System.Web.Extensions; not the toolkit itself.

''' <summary>The toolkit's script manager: the framework's ScriptManager.</summary>
Public Class ToolkitScriptManager
    Inherits ScriptManager
End Class

''' <summary>Shows the panel named by PopupControlID over the page, when Show is called on the
''' server or when the control named by TargetControlID is clicked; Hide (or CancelControlID)
''' hides it again.</summary>
<ParseChildren(True), PersistChildren(False)>
Public Class ModalPopupExtender
    Inherits Control

    Public Property TargetControlID As String
        Get
            Return CStr(ViewState("Target"))
        End Get
        Set(ByVal value As String)
            ViewState("Target") = value
        End Set
    End Property

    Public Property PopupControlID As String
        Get
            Return CStr(ViewState("Popup"))
        End Get
        Set(ByVal value As String)
            ViewState("Popup") = value
        End Set
    End Property

    Public Property CancelControlID As String
        Get
            Return CStr(ViewState("Cancel"))
        End Get
        Set(ByVal value As String)
            ViewState("Cancel") = value
        End Set
    End Property

    Public Property BackgroundCssClass As String
        Get
            Return CStr(ViewState("Bg"))
        End Get
        Set(ByVal value As String)
            ViewState("Bg") = value
        End Set
    End Property

    Private ReadOnly Property Shown As Boolean
        Get
            Return ViewState("Shown") IsNot Nothing AndAlso CBool(ViewState("Shown"))
        End Get
    End Property

    Public Sub Show()
        ViewState("Shown") = True
    End Sub

    Public Sub Hide()
        ViewState("Shown") = False
    End Sub

    Private Function Find(ByVal id As String) As Control
        If String.IsNullOrEmpty(id) Then Return Nothing
        Dim c As Control = NamingContainer.FindControl(id)
        If c Is Nothing AndAlso Page IsNot Nothing Then c = Page.FindControl(id)
        Return c
    End Function

    Protected Overrides Sub OnPreRender(ByVal e As EventArgs)
        MyBase.OnPreRender(e)
        Dim popup As WebControl = TryCast(Find(PopupControlID), WebControl)
        If popup Is Nothing Then Return
        popup.Style("position") = "fixed"
        popup.Style("left") = "50%"
        popup.Style("top") = "50%"
        popup.Style("transform") = "translate(-50%,-50%)"
        popup.Style("z-index") = "10001"
        popup.Style("display") = If(Shown, "block", "none")
    End Sub

    Protected Overrides Sub Render(ByVal writer As HtmlTextWriter)
        Dim popup As Control = Find(PopupControlID)
        If popup Is Nothing Then Return
        Dim bg As String = ClientID & "_bg"
        writer.Write("<div id=""" & bg & """ class=""" & BackgroundCssClass & """ style=""position:fixed;left:0;top:0;width:100%;height:100%;z-index:10000;background:rgba(0,0,0,0.4);display:" & If(Shown, "block", "none") & """></div>")
        Dim js As String = "<script type=""text/javascript"">(function(){var p=document.getElementById('" & popup.ClientID & "'),b=document.getElementById('" & bg & "');" &
            "function s(v){p.style.display=v?'block':'none';b.style.display=v?'block':'none';return false;}"
        Dim t As Control = Find(TargetControlID)
        If t IsNot Nothing Then js &= "var t=document.getElementById('" & t.ClientID & "');if(t)t.onclick=function(){return s(true);};"
        Dim c As Control = Find(CancelControlID)
        If c IsNot Nothing Then js &= "var c=document.getElementById('" & c.ClientID & "');if(c)c.onclick=function(){return s(false);};"
        writer.Write(js & "})();</script>")
    End Sub
End Class

''' <summary>One tab of a TabContainer: a panel with a header text.</summary>
<ParseChildren(False), PersistChildren(True)>
Public Class TabPanel
    Inherits Panel
    Implements INamingContainer

    Public Property HeaderText As String
        Get
            Return CStr(ViewState("Header"))
        End Get
        Set(ByVal value As String)
            ViewState("Header") = value
        End Set
    End Property
End Class

''' <summary>Tabs: a row of headers, one TabPanel shown at a time. The active tab switches on the
''' client and is posted back in a hidden field, so ActiveTabIndex tells the server which is shown.</summary>
<ParseChildren(False), PersistChildren(True)>
Public Class TabContainer
    Inherits WebControl
    Implements IPostBackDataHandler, INamingContainer

    Public Sub New()
        MyBase.New(HtmlTextWriterTag.Div)
    End Sub

    Public Property ActiveTabIndex As Integer
        Get
            If ViewState("Active") Is Nothing Then Return 0
            Return CInt(ViewState("Active"))
        End Get
        Set(ByVal value As Integer)
            ViewState("Active") = value
        End Set
    End Property

    Public ReadOnly Property Tabs As System.Collections.Generic.List(Of TabPanel)
        Get
            ' Each call builds a new list filtered from Controls, so adding to it or removing from
            ' it changes no tabs, whereas the toolkit's Tabs collection adds and removes panels of
            ' the container.
            Dim l As New System.Collections.Generic.List(Of TabPanel)
            For Each c As Control In Controls
                If TypeOf c Is TabPanel Then l.Add(CType(c, TabPanel))
            Next
            Return l
        End Get
    End Property

    Public Property ActiveTab As TabPanel
        Get
            Dim l = Tabs
            If ActiveTabIndex >= 0 AndAlso ActiveTabIndex < l.Count Then Return l(ActiveTabIndex)
            Return Nothing
        End Get
        Set(ByVal value As TabPanel)
            ActiveTabIndex = Tabs.IndexOf(value)
        End Set
    End Property

    Protected Overrides Sub OnInit(ByVal e As EventArgs)
        MyBase.OnInit(e)
        Page.RegisterRequiresPostBack(Me)
    End Sub

    Public Function LoadPostData(ByVal postDataKey As String, ByVal postCollection As System.Collections.Specialized.NameValueCollection) As Boolean Implements IPostBackDataHandler.LoadPostData
        Dim v As Integer
        If Integer.TryParse(postCollection(UniqueID & "$active"), v) Then ActiveTabIndex = v
        ' This always returns False, so RaisePostDataChangedEvent is never called and a tab
        ' switched on the client raises no event, whereas the toolkit's TabContainer raises
        ' ActiveTabChanged when the posted tab differs.
        Return False
    End Function

    Public Sub RaisePostDataChangedEvent() Implements IPostBackDataHandler.RaisePostDataChangedEvent
    End Sub

    Protected Overrides Sub RenderContents(ByVal writer As HtmlTextWriter)
        Dim l = Tabs
        Dim f As String = ClientID & "_active"
        writer.Write("<input type=""hidden"" id=""" & f & """ name=""" & UniqueID & "$active"" value=""" & ActiveTabIndex & """ />")
        writer.Write("<div class=""ajax__tab_header"">")
        For i As Integer = 0 To l.Count - 1
            writer.Write("<a href=""#"" class=""ajax__tab_tab" & If(i = ActiveTabIndex, " ajax__tab_active", "") & """ style=""margin-right:6px;padding:2px 8px;border:1px solid #999;" & If(i = ActiveTabIndex, "font-weight:bold;", "") & """ onclick=""return " & ClientID & "_sel(" & i & ");"">" & System.Web.HttpUtility.HtmlEncode(l(i).HeaderText) & "</a>")
        Next
        writer.Write("</div><div class=""ajax__tab_body"">")
        For i As Integer = 0 To l.Count - 1
            l(i).Style("display") = If(i = ActiveTabIndex, "block", "none")
            l(i).RenderControl(writer)
        Next
        writer.Write("</div>")
        Dim ids As String = ""
        For i As Integer = 0 To l.Count - 1
            ids &= If(i > 0, ",", "") & "'" & l(i).ClientID & "'"
        Next
        writer.Write("<script type=""text/javascript"">function " & ClientID & "_sel(n){var p=[" & ids & "];for(var i=0;i<p.length;i++){document.getElementById(p[i]).style.display=(i==n)?'block':'none';}" &
            "var a=document.getElementById('" & ClientID & "').getElementsByTagName('a');for(var j=0;j<p.length;j++){a[j].style.fontWeight=(j==n)?'bold':'normal';}" &
            "document.getElementById('" & f & "').value=n;return false;}</script>")
    End Sub
End Class
