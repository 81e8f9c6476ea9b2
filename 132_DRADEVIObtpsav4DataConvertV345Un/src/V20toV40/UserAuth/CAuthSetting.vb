' Upgrades v2 user-authentication settings and Active Directory domain info to their v4 forms by
' chaining three single-version converters: V20 to V23, V23 to V30, then V30 to V40. Each hop
' consumes the previous hop's result, so the order cannot change. Only the last hop is given the
' caller's dest, and the earlier hops get Nothing as their destination.
Namespace V20toV40.UserAuth
''' <summary>
''' 構造体を変換するCAuthSettingクラスです。
''' </summary>
''' <remarks></remarks>
Public Class CAuthSetting

    ''' <summary>
    ''' 変換するCAuthSettingクラスです。
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As DataObjectV40.Device.UserAuth.CAuthSetting) _
        As DataObjectV40.Device.UserAuth.CAuthSetting

        ' The first hop comes from the v2 DataConvertV23 library, and its output is the V23 object
        ' that the next hop expects.
        Dim v23Ret As v2.DataObjectV23.Device.UserAuth.CAuthSetting
        v23Ret = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing)

        Dim v30Ret As v3.DataObjectV30.Device.UserAuth.CAuthSetting
        v30Ret = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(v23Ret, Nothing)

        Dim v40Ret As DataObjectV40.Device.UserAuth.CAuthSetting
        ' Only this hop receives dest, so any existing v4 object the caller passed is handed to
        ' the final converter.
        v40Ret = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV40.UserAuth.CAuthSetting.ConvertItem(v30Ret, dest)

        Return v40Ret
    End Function

    Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                       ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
        As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        Dim v23Ret As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        v23Ret = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing)

        Dim v30Ret As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        v30Ret = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(v23Ret, Nothing)

        Dim v40Ret As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        v40Ret = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV40.UserAuth.CAuthSetting.ConvertList(v30Ret, dest)

        Return v40Ret
    End Function
End Class
End Namespace
