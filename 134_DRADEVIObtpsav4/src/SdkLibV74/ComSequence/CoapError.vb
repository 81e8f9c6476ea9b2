' Exposes two shared string fields holding fixed error-name values.
Namespace SdkLibV74.ComSequence
Public Class COapError

    Public Shared PasswordMismatch As String = "OpenApiPasswordMismatch"
    Public Shared OverInspectLogLimit As String = "GeneralOverInspectLogLimit"

End Class
End Namespace
