' Forwards V23→V30 conversion of authentication settings and of Active Directory domain info to
' the V3 DataConvertV30 library's CAuthSetting, with no logic here.
Namespace V23toV30.UserAuth

    ''' <summary>認証情報登録変換処理</summary>
    Public Class CAuthSetting

        ''' <summary>デバイス認証処理への適用設定変換処理</summary>
        ''' <param name="source">変換元オブジェクトのインスタンス（V2.CAuthSettingクラス）</param>
        ''' <returns>変換先オブジェクトのインスタンス（v3.CAuthSettingクラス）</returns>
        Public Overloads Shared Function ConvertItem(ByVal source As V2.DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As V3.DataObjectV30.Device.UserAuth.CAuthSetting) As V3.DataObjectV30.Device.UserAuth.CAuthSetting
            ' dest is forwarded along with source, and the returned V30 object is the library's.
            Return (V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, dest))
        End Function

        ''' <summary>Active Directoryドメイン設定リスト変換処理</summary>
        ''' <param name="source">変換元オブジェクトのインスタンス（V2.CActiveDirectoryDomainInfoクラス）</param>
        ''' <returns>変換先オブジェクトのインスタンス（v3.CActiveDirectoryDomainInfoクラス）</returns>
        Public Overloads Shared Function ConvertList(ByVal source As V2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As V3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Takes and returns a single CActiveDirectoryDomainInfo, passing source and dest
            ' straight to the library.
            Return (V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, dest))
        End Function

    End Class
End Namespace
