' Holds two shared error-code strings, one per named error condition.
Namespace SdkLibV322
    Public Class COapError
        Public Shared PasswordMismatch As String = "OpenApiPasswordMismatch"
        Public Shared OverInspectLogLimit As String = "GeneralOverInspectLogLimit"

    End Class
End Namespace
