' Converts user-authentication settings and LDAP relay domain info from the V66 model to V20 by
' chaining three converters, V66 to V30, V30 to V23 and V23 to V20, with each stage's output
' feeding the next.
Namespace V66toV20.UserAuth
Public Class CAuthSetting

    '認証の設定クラスを変換します。
    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV66.Device.UserAuth.CAuthSetting, ByRef dest As v2.DataObject.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As v2.DataObject.Device.UserAuth.CAuthSetting

        Dim V30 As v3.DataObjectV30.Device.UserAuth.CAuthSetting
        ' Only this first stage receives IsNeedTrack. Both intermediate objects are created fresh
        ' because Nothing is passed as their destination, and only the caller's dest reaches the
        ' last stage.
        V30 = v4.DataConvertV66.UnityToUnity.V66toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack)
        Dim V23 As v2.DataObjectV23.Device.UserAuth.CAuthSetting
        V23 = v4.DataConvertV66.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(V30, Nothing)

        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(V23, dest)
    End Function

    '認証連携(LDAP)中継クラスを変換する
    Public Shared Function ConvertList(ByVal source As v4.DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ConvertList = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(v4.DataConvertV66.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(v4.DataConvertV66.UnityToUnity.V66toV30.UserAuth.CAuthSetting.ConvertList(source)))
    End Function

End Class
End Namespace
