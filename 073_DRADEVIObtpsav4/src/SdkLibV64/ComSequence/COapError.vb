Namespace SdkLibV64.ComSequence
    ''' <summary>OpenApiエラーコードの定義</summary>
    Public Class COapError
        ''' <summary>
        ''' These are Shared fields, not constants, so any code can reassign these error codes.
        ''' </summary>
        Public Shared PasswordMismatch As String = "OpenApiPasswordMismatch"
        Public Shared OverInspectLogLimit As String = "GeneralOverInspectLogLimit"
    End Class
End Namespace
