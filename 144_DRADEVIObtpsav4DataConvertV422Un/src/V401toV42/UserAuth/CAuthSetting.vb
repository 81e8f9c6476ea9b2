' Converts V401 authentication settings and Active Directory domain information into their V42
' forms by forwarding each call to the matching shared function in the DataConvertV42 library. The
' class holds no state, and each method returns the library's result unchanged. Option Strict On
' forbids implicit narrowing conversions in these calls.
Option Strict On
Namespace V401toV42.UserAuth
    ''' <summary>
    ''' データ変換実行クラス
    ''' </summary>
    Public Class CAuthSetting
        ''' <summary>
        ''' CAuthSetting   [認証項目(ユーザー・案分・部門)設定情報]  変換処理
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換後(外部でインスタンス作成したものを参照渡しで引き渡し)</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV401.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DataObjectV42.Device.UserAuth.CAuthSetting) As DataObjectV42.Device.UserAuth.CAuthSetting
            ' Because dest is ByRef here and is handed straight on, a replacement the library
            ' makes through a by-reference parameter reaches the caller as well.
            Dim objReturn As DataObjectV42.Device.UserAuth.CAuthSetting = _
                            DataConvertV42.UnityToUnity.V401toV42.UserAuth.CAuthSetting.ConvertItem(source, dest)
            Return objReturn
        End Function
        ''' <summary>
        ''' CActiveDirectoryDomainInfo   [ActiveDirectoryドメイン情報]  変換処理
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' A Nothing source is forwarded without a check, so its handling is left to the
            ' library.
            Dim objReturn As DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = _
                            DataConvertV42.UnityToUnity.V401toV42.UserAuth.CAuthSetting.ConvertList(source)
            Return objReturn
        End Function
    End Class
End Namespace
