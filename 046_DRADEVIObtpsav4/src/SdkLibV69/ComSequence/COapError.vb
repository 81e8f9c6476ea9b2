Namespace SdkLibV69.ComSequence
''' <summary>
''' OpenAPIのエラーコード一覧
''' </summary>
''' <remarks>service Name</remarks>
Public Class COapError
    ''' <summary>
    ''' These are Shared fields, not Const, so they can be reassigned.
    ''' </summary>
    Public Shared PasswordMismatch As String = "OpenApiPasswordMismatch"        '指定されたパスワードが機器のものと一致しない(12001)
    Public Shared OverInspectLogLimit As String = "GeneralOverInspectLogLimit"  '指定された件数が上限をこえている(12008)
End Class
End Namespace
