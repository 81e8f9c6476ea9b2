' Two shared string fields holding error code names; they are assignable fields, not constants.
Namespace SdkLibV41.ComSequence
Public Class COapError

    Public Shared PasswordMismatch As String = "OpenApiPasswordMismatch"
    Public Shared OverInspectLogLimit As String = "GeneralOverInspectLogLimit"

End Class
End Namespace
