' Converts V30 authentication settings and Active Directory domain info to V20 by first converting
' them to V23 and then from V23 to V20. Both hops are done by existing converters, and no state is
' kept.
Namespace V30toV20.UserAuth
    Public Class CAuthSetting
        ' 認証設定パラメータの変換(V30->V20)
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CAuthSetting, ByRef dest As v2.DataObject.Device.UserAuth.CAuthSetting) As v2.DataObject.Device.UserAuth.CAuthSetting
            ' The V23 intermediate is built with Nothing as its destination. The ByRef dest is
            ' given only to the V23toV20 step, which may replace the caller's object.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(v4.DataConvertV611.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), dest)
        End Function
        ' Active Directoryドメイン情報構造体の変換(V30->V20)
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Converts a single domain info object through V23 without any destination, so each
            ' step returns a new result.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(v4.DataConvertV611.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(source))
        End Function
    End Class
End Namespace
