' Holds two shared error identifier strings, one for a password mismatch and one for exceeding the
' inspect log limit. They are Shared fields, not constants, so they can be reassigned at run time.
Namespace SdkLibV521.ComSequence
    Public Class COapError
        '------------------------------------------------------------------------
        '  パスワード不一致エラー
        '------------------------------------------------------------------------
        Public Shared PasswordMismatch As String = "OpenApiPasswordMismatch"

        '------------------------------------------------------------------------
        '  インスペクトログ上限超過エラー
        '------------------------------------------------------------------------
        Public Shared OverInspectLogLimit As String = "GeneralOverInspectLogLimit"

    End Class
End Namespace
