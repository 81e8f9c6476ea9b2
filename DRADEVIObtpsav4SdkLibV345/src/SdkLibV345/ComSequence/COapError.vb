' Holds shared string codes for the OpenAPI password-mismatch and inspect-log-limit errors.
Namespace SdkLibV345.ComSequence
    Public Class COapError
        Public Shared PasswordMismatch As String = "OpenApiPasswordMismatch"
        Public Shared OverInspectLogLimit As String = "GeneralOverInspectLogLimit"
    End Class
End Namespace
