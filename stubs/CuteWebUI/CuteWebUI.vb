' Stand-in for the CuteWebUI upload controls used by 011 (TurboDocWebSite): a file input that
' posts one or more files; each file is saved into a temp file whose path the events hand over.
' Written on System.Web's own file upload; not the vendor's control.

Public Class UploaderEventArgs
    Inherits EventArgs
    Private ReadOnly _name As String, _path As String, _size As Long

    Public Sub New(ByVal fileName As String, ByVal tempPath As String, ByVal size As Long)
        _name = fileName
        _path = tempPath
        _size = size
    End Sub

    Public ReadOnly Property FileName As String
        Get
            Return _name
        End Get
    End Property

    Public ReadOnly Property FileSize As Long
        Get
            Return _size
        End Get
    End Property

    Public Function GetTempFilePath() As String
        Return _path
    End Function

    Public Function OpenStream() As Stream
        Return File.OpenRead(_path)
    End Function
End Class

Public Delegate Sub UploaderEventHandler(ByVal sender As Object, ByVal args As UploaderEventArgs)
Public Delegate Sub UploadCompletedEventHandler(ByVal sender As Object, ByVal args() As UploaderEventArgs)

''' <summary>A file input (several files at once) with its button; on the post the files are
''' saved into temp files, FileUploaded is raised for each and UploadCompleted for all.</summary>
Public Class Uploader
    Inherits WebControl
    Implements IPostBackDataHandler

    Public Event FileUploaded As UploaderEventHandler
    Public Event UploadCompleted As UploadCompletedEventHandler
    Private _posted As New List(Of UploaderEventArgs)

    Public Property InsertText As String
        Get
            Return If(CStr(ViewState("InsertText")), "Carica")
        End Get
        Set(ByVal value As String)
            ViewState("InsertText") = value
        End Set
    End Property

    Public Property MultipleFilesUpload As Boolean
        Get
            Return ViewState("Multiple") Is Nothing OrElse CBool(ViewState("Multiple"))
        End Get
        Set(ByVal value As Boolean)
            ViewState("Multiple") = value
        End Set
    End Property

    Protected Overrides Sub OnInit(ByVal e As EventArgs)
        MyBase.OnInit(e)
        Page.RegisterRequiresPostBack(Me)
    End Sub

    Public Function LoadPostData(ByVal postDataKey As String, ByVal postCollection As System.Collections.Specialized.NameValueCollection) As Boolean Implements IPostBackDataHandler.LoadPostData
        Dim files As HttpFileCollection = Page.Request.Files
        For i As Integer = 0 To files.Count - 1
            If files.AllKeys(i) = UniqueID AndAlso files(i).FileName <> "" Then
                Dim dir As String = Path.Combine(Path.GetTempPath(), "CuteWebUI")
                Directory.CreateDirectory(dir)
                Dim tmp As String = Path.Combine(dir, Guid.NewGuid().ToString("N") & ".tmp")
                files(i).SaveAs(tmp)
                _posted.Add(New UploaderEventArgs(Path.GetFileName(files(i).FileName), tmp, files(i).ContentLength))
            End If
        Next
        Return _posted.Count > 0
    End Function

    Public Sub RaisePostDataChangedEvent() Implements IPostBackDataHandler.RaisePostDataChangedEvent
        For Each a As UploaderEventArgs In _posted
            OnFileUploaded(a)
        Next
        RaiseEvent UploadCompleted(Me, _posted.ToArray())
    End Sub

    Protected Overridable Sub OnFileUploaded(ByVal args As UploaderEventArgs)
        RaiseEvent FileUploaded(Me, args)
    End Sub

    Protected Overrides Sub OnPreRender(ByVal e As EventArgs)
        MyBase.OnPreRender(e)
        If Page.Form IsNot Nothing Then Page.Form.Enctype = "multipart/form-data"
    End Sub

    Protected Overrides Sub RenderContents(ByVal writer As HtmlTextWriter)
        writer.Write("<input type=""file"" name=""" & UniqueID & """ id=""" & ClientID & "_file""" & If(MultipleFilesUpload, " multiple", "") & " />")
        writer.Write("<input type=""submit"" id=""" & ClientID & "_send"" value=""" & HttpUtility.HtmlAttributeEncode(InsertText) & """ />")
    End Sub
End Class

''' <summary>One uploaded file kept by UploadAttachments.</summary>
Public Class AttachmentItem
    Friend ReadOnly Data As String()
    Private ReadOnly _owner As AttachmentItemCollection

    Friend Sub New(ByVal owner As AttachmentItemCollection, ByVal data As String())
        _owner = owner
        Me.Data = data
    End Sub

    Public ReadOnly Property FileName As String
        Get
            Return Data(0)
        End Get
    End Property

    Public ReadOnly Property FileSize As Integer
        Get
            Return CInt(Data(2))
        End Get
    End Property

    Public Property Checked As Boolean
        Get
            Return Data(3) = "1"
        End Get
        Set(ByVal value As Boolean)
            Data(3) = If(value, "1", "0")
        End Set
    End Property

    Public Function OpenStream() As Stream
        Return File.OpenRead(Data(1))
    End Function

    Public Sub Remove()
        _owner.Remove(Me)
    End Sub
End Class

Public Class AttachmentItemCollection
    Implements IEnumerable(Of AttachmentItem)
    Friend ReadOnly List As List(Of String())

    Friend Sub New(ByVal list As List(Of String()))
        Me.List = list
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return List.Count
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal index As Integer) As AttachmentItem
        Get
            Return New AttachmentItem(Me, List(index))
        End Get
    End Property

    Friend Sub Remove(ByVal it As AttachmentItem)
        List.Remove(it.Data)
    End Sub

    Public Function GetEnumerator() As IEnumerator(Of AttachmentItem) Implements IEnumerable(Of AttachmentItem).GetEnumerator
        Dim l As New List(Of AttachmentItem)
        For Each d In List
            l.Add(New AttachmentItem(Me, d))
        Next
        Return l.GetEnumerator()
    End Function

    Private Function GetEnumerator1() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return GetEnumerator()
    End Function
End Class

Public Class AttachmentItemEventArgs
    Inherits EventArgs
    Private ReadOnly _item As AttachmentItem

    Public Sub New(ByVal item As AttachmentItem)
        _item = item
    End Sub

    Public ReadOnly Property Item As AttachmentItem
        Get
            Return _item
        End Get
    End Property
End Class

Public Delegate Sub AttachmentItemEventHandler(ByVal sender As Object, ByVal args As AttachmentItemEventArgs)

''' <summary>An Uploader that keeps the uploaded files across posts as a checked list (Items);
''' new files are added checked and AttachmentAdded is raised for each.</summary>
Public Class UploadAttachments
    Inherits Uploader

    Public Event AttachmentAdded As AttachmentItemEventHandler
    Private _items As AttachmentItemCollection

    Public ReadOnly Property Items As AttachmentItemCollection
        Get
            If _items Is Nothing Then
                Dim l As List(Of String()) = TryCast(ViewState("Items"), List(Of String()))
                _items = New AttachmentItemCollection(If(l, New List(Of String())))
            End If
            Return _items
        End Get
    End Property

    Protected Overrides Sub OnFileUploaded(ByVal args As UploaderEventArgs)
        Dim d As String() = {args.FileName, args.GetTempFilePath(), CStr(args.FileSize), "1"}
        Items.List.Add(d)
        MyBase.OnFileUploaded(args)
        RaiseEvent AttachmentAdded(Me, New AttachmentItemEventArgs(New AttachmentItem(Items, d)))
    End Sub

    Protected Overrides Function SaveViewState() As Object
        ViewState("Items") = Items.List
        ViewState.SetItemDirty("Items", True)
        Return MyBase.SaveViewState()
    End Function
End Class
