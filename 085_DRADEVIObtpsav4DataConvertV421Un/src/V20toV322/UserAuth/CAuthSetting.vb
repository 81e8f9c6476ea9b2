Namespace V20toV322.UserAuth
    Public Class CAuthSetting
        '各種設定
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As v4.DataObjectV322.Device.UserAuth.CAuthSetting) As v4.DataObjectV322.Device.UserAuth.CAuthSetting
            ' Nothing goes to both intermediate hops, so only the final step sees the caller's
            ' dest.
            Dim V23 As v2.DataObjectV23.Device.UserAuth.CAuthSetting = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
            Dim V40 As v4.DataObjectV40.Device.UserAuth.CAuthSetting = v4.DataConvertV421.UnityToUnity.V23toV40.UserAuth.CAuthSetting.ConvertItem(V23, Nothing)
            Return v4.DataConvertV421.UnityToUnity.V40toV322.UserAuth.CAuthSetting.ConvertItem(V40, dest)
        End Function

        'Microsoft アクティブ ディレクトリ／LDAPサーバー設定（LDAP、AD情報）
        Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Unlike the admin ConvertList methods, this one takes a destination. The two
            ' intermediate hops get Nothing, and dest is forwarded ByRef only to the final step,
            ' whose result is returned.
            Dim V23 As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing)
            Dim V40 As v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = v4.DataConvertV421.UnityToUnity.V23toV40.UserAuth.CAuthSetting.ConvertList(V23, Nothing)
            Return v4.DataConvertV421.UnityToUnity.V40toV322.UserAuth.CAuthSetting.ConvertList(V40, dest)
        End Function
    End Class
End Namespace
