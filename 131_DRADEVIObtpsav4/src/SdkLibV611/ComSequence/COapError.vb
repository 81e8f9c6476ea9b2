' Shared with SdkLibV613, which compiles this file with SDKLIBV613 defined.
#If SDKLIBV613 Then
Namespace SdkLibV613.ComSequence
#Else
Namespace SdkLibV611.ComSequence
#End If
    ''' <summary>
    ''' OAPエラー定数クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class COapError

        ''' <summary>パスワード不一致</summary>
        ''' <remarks></remarks>
        Public Shared PasswordMismatch As String = "OpenApiPasswordMismatch"

        ''' <summary>ログが上限を越えた</summary>
        ''' <remarks></remarks>
        Public Shared OverInspectLogLimit As String = "GeneralOverInspectLogLimit"

    End Class
End Namespace
