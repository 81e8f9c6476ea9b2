#If SDKLIBV401 Then
Namespace SdkLibV401.ComSequence
#Else
Namespace SdkLibV40.ComSequence
#End If
    ''' <summary>
    ''' Error code strings, held as shared fields rather than Const values.
    ''' </summary>
    Public Class COapError
        Public Shared PasswordMismatch As String = "OpenApiPasswordMismatch"
        Public Shared OverInspectLogLimit As String = "GeneralOverInspectLogLimit"
    End Class
End Namespace
