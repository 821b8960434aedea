Imports Microsoft.VisualBasic

Imports System.Web
Imports System.Web.Security

Module ModGeneral

    Public Const KeyCryptoDecrypt As String = "TurboDoc"
    ''' <summary>
    ''' Session-state key under which the per-user ClInt holder is stored. Every member of GenClass
    ''' reads or writes only this one entry.
    ''' </summary>
    Private Const IDSESSION As String = "TDOCWEB"
    Public Class GenClass
        ''' <summary>
        ''' Returns True once either property setter has stored a holder for the current session. It
        ''' returns False again after DistruggiSessione runs or the session expires.
        ''' </summary>
        Public Function CheckSession() As Boolean
            Return (Not HttpContext.Current.Session(IDSESSION) Is Nothing)
        End Function
        Private Sub CreaSessione()

            ' If a holder already exists it is kept as is, so both setters share the same ClInt
            ' for the whole session.
            If HttpContext.Current.Session(IDSESSION) IsNot Nothing Then Return

            Me.DistruggiSessione()

            'crea nuova sessione
            HttpContext.Current.Session(IDSESSION) = New ClInt

        End Sub
        Public Sub DistruggiSessione()

            If HttpContext.Current.Session(IDSESSION) Is Nothing Then Exit Sub

            ' Both references are cleared before the entry is dropped, so the holder no longer
            ' points at either object.
            With CType(HttpContext.Current.Session(IDSESSION), ClInt)
                ._objSession = Nothing
                ._objClsTDoc = Nothing
            End With

            'distrugge la sessione
            HttpContext.Current.Session(IDSESSION) = Nothing

            ' Signing out of forms authentication here ends the login ticket at the same time as
            ' the session data.
            FormsAuthentication.SignOut()

        End Sub
        Public Property ObjClsTDoc() As ClsTurboDocWeb
            Get

                ' A missing holder is treated as a lost login: forms sign-out runs and Nothing is
                ' returned, so callers must test the result for Nothing.
                If CType(HttpContext.Current.Session(IDSESSION), ClInt) Is Nothing Then
                    FormsAuthentication.SignOut()
                    Dim sCookieDomain As String = FormsAuthentication.CookieDomain
                    Return Nothing
                End If

                Return CType(HttpContext.Current.Session(IDSESSION), ClInt)._objClsTDoc
            End Get
            Set(ByVal Value As ClsTurboDocWeb)

                Call Me.CreaSessione()

                ' Only an empty slot is filled. The first assignment wins, and later ones are
                ' ignored until DistruggiSessione clears the holder.
                If CType(HttpContext.Current.Session(IDSESSION), ClInt)._objClsTDoc Is Nothing Then
                    CType(HttpContext.Current.Session(IDSESSION), ClInt)._objClsTDoc = Value
                End If

            End Set
        End Property
        Public Property objSession() As ClsSession
            Get
                ' Same rule as ObjClsTDoc: with no holder, the user is signed out and Nothing
                ' comes back.
                If CType(HttpContext.Current.Session(IDSESSION), ClInt) Is Nothing Then
                    FormsAuthentication.SignOut()
                    Return Nothing
                End If

                Return CType(HttpContext.Current.Session(IDSESSION), ClInt)._objSession
            End Get
            Set(ByVal Value As ClsSession)

                Call Me.CreaSessione()

                ' First-write-wins, as for ObjClsTDoc.
                If CType(HttpContext.Current.Session(IDSESSION), ClInt)._objSession Is Nothing Then
                    CType(HttpContext.Current.Session(IDSESSION), ClInt)._objSession = Value
                End If

            End Set
        End Property
        ''' <summary>
        ''' Per-session container for the two objects exposed by GenClass. Its fields are public so
        ''' that the properties can read and fill them directly.
        ''' </summary>
        Public Class ClInt
            Public _objClsTDoc As ClsTurboDocWeb
            Public _objSession As ClsSession
        End Class
    End Class


End Module
