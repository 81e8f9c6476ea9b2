' Shared with SdkLibV67, which compiles this file with SDKLIBV67 defined.
#If SDKLIBV67 Then
Namespace SdkLibV67.ComSequence
#Else
Namespace SdkLibV66.ComSequence
#End If

    ''' <summary>
    ''' OAPプロトコルエラー定義クラス
    ''' </summary>
    Public Class COapError

        ' パスワード間違い時
        Public Shared PasswordMismatch As String = "OpenApiPasswordMismatch"

        ' アドレス、グループアドレス、プログラムキー、アドレス帳のユーザー認証、追跡利用で使われる
        ' 機器の限界値を超えてしまっている場合
        Public Shared OverInspectLogLimit As String = "GeneralOverInspectLogLimit"

    End Class


End Namespace
