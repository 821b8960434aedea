Module ModINIOp
    ''' <summary>
    ''' Standard name of the application, used as the title of its messages: the assembly title,
    ''' else the assembly name.
    ''' </summary>
    Public ReadOnly Property StdAppName As String
        Get
            If My.Application.Info.Title <> "" Then Return My.Application.Info.Title
            Return My.Application.Info.AssemblyName
        End Get
    End Property
End Module
