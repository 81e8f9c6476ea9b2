' Converts authentication settings and the directory-domain part from V23 to V401. It first runs
' the V23toV30 converter with no destination, then passes the V30 result and the caller's dest to
' the V30toV401 converter.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4

Namespace V23toV401.UserAuth
Public Class CAuthSetting
    ''' <summary>
    ''' V23からV4_01へ変換
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV401.Device.UserAuth.CAuthSetting) As DataObjectV401.Device.UserAuth.CAuthSetting
        Dim objV30 As DataObjectV30.Device.UserAuth.CAuthSetting
        Dim objV34 As DataObjectV401.Device.UserAuth.CAuthSetting

        objV30 = DataConvertV345.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
        objV34 = DataConvertV345.UnityToUnity.V30toV401.UserAuth.CAuthSetting.ConvertItem(objV30, dest)

        Return (objV34)


    End Function

    Public Shared Function ConvertList(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim objV30 As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim objV34 As DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ' The domain information follows the same chain; its second step alone receives dest, and
        ' its result is returned.
        objV30 = DataConvertV345.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, Nothing)
        objV34 = DataConvertV345.UnityToUnity.V30toV401.UserAuth.CAuthSetting.ConvertList(objV30, dest)

        Return (objV34)
    End Function

End Class
End Namespace
