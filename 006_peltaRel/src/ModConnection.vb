''' <summary>
''' Holds a private check that returns True, or False on exception.
''' </summary>
Module ModConnection
    Private Function CheckConnection() As Boolean
        Try

            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function
End Module
