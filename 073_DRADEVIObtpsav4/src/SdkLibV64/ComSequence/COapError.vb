' Shared with SdkLibV65, which compiles this file with SDKLIBV65 defined.
#If SDKLIBV65 Then
Namespace SdkLibV65.ComSequence
#Else
Namespace SdkLibV64.ComSequence
#End If
    ''' <summary>OpenApiエラーコードの定義</summary>
    Public Class COapError
        ''' <summary>
        ''' These are Shared fields, not constants, so any code can reassign these error codes.
        ''' </summary>
        Public Shared PasswordMismatch As String = "OpenApiPasswordMismatch"
        Public Shared OverInspectLogLimit As String = "GeneralOverInspectLogLimit"
    End Class
End Namespace
