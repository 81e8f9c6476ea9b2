' Holds two shared error-name strings, readable and reassignable by any caller.
Namespace SdkLibV54.ComSequence
    Public Class COapError

        Public Shared PasswordMismatch As String = "OpenApiPasswordMismatch"

        Public Shared OverInspectLogLimit As String = "GeneralOverInspectLogLimit"

    End Class
End Namespace
