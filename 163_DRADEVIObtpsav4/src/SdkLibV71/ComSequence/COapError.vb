Namespace SdkLibV71.ComSequence
    ''' <summary>
    ''' SDKとしてのエラー項目
    ''' </summary>
    ''' <remarks></remarks>
    Public Class COapError

        ''' <summary>
        ''' パスワード不一致
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared PasswordMismatch As String = "OpenApiPasswordMismatch"

        ''' <summary>
        ''' VerifyPasswords最大数超過
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared OverInspectLogLimit As String = "GeneralOverInspectLogLimit"

    End Class

End Namespace
