' Stand-in for the PDFView.PDFViewer control, a PDF renderer that is not to be had here: it keeps the
' members 009 sets (file, zoom, view mode, area and the renderer flags) and shows the name of the file
' it is given instead of drawing its pages.
Namespace PDFView

    Public Enum PDFViewModes
        SinglePage = 0
    End Enum

    Public Class PDFViewer
        Inherits UserControl

        Private ReadOnly lblFile As New Label With {.Dock = DockStyle.Fill, .TextAlign = Drawing.ContentAlignment.MiddleCenter}
        Private sFileName As String = ""

        Public Property Zoom As Integer = 100
        Public Property PDFViewMode As PDFViewModes = PDFViewModes.SinglePage
        Public Property SetArea As Integer
        Public Property UseXPDF As Boolean
        Public Property AllowBookmarks As Boolean
        Public Property LockOut As Boolean

        Public Sub New()
            BorderStyle = BorderStyle.FixedSingle
            Controls.Add(lblFile)
        End Sub

        ''' <summary>The file shown; "" or Nothing empties the viewer.</summary>
        Public Property FileName As String
            Get
                Return sFileName
            End Get
            Set(ByVal value As String)
                sFileName = If(value, "")
                lblFile.Text = If(sFileName = "", "", "PDF: " & IO.Path.GetFileName(sFileName.Replace("\", "/")) & Environment.NewLine & sFileName)
            End Set
        End Property
    End Class

End Namespace
