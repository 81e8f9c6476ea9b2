' Holds two shared string values that name error codes; PasswordMismatch and OverInspectLogLimit
' carry their text exactly as written.
Namespace SdkLibV62.ComSequence
    Public Class COapError
        ''' <summary>OAPメソッド実行時に発生するエラー</summary>
        ''' <remarks></remarks>
        Public Shared PasswordMismatch As [String] = "OpenApiPasswordMismatch"
        ''' <summary>OAPメソッド実行時ログ数超過</summary>
        ''' <remarks></remarks>
        Public Shared OverInspectLogLimit As [String] = "GeneralOverInspectLogLimit"
    End Class
End Namespace
