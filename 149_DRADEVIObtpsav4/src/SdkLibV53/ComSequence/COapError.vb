' Exposes two shared, reassignable string fields holding error identifier names.
Namespace SdkLibV53.ComSequence
Public Class COapError

    Public Shared PasswordMismatch As String = "OpenApiPasswordMismatch"
    Public Shared OverInspectLogLimit As String = "GeneralOverInspectLogLimit"

End Class
End Namespace
