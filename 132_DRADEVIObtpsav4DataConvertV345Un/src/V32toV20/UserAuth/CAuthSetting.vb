' Downgrades user-authentication settings from the V32 object model to V20 by running them through
' existing single-step converters in order: V32 to V30, V30 to V23, then V23 to V20. Neither
' method maps fields itself; each hop's output becomes the next hop's input.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Namespace V32toV20.UserAuth
Public Class CAuthSetting

    Public Shared Function ConvertItem(ByVal source As DataObjectV32.Device.UserAuth.CAuthSetting, ByRef dest As DataObject.Device.UserAuth.CAuthSetting) As DataObject.Device.UserAuth.CAuthSetting
        Dim tmp1 As DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
        Dim tmp2 As DataObjectV23.Device.UserAuth.CAuthSetting = Nothing

        ' Both temporaries start as Nothing, so only the caller's dest is handed to a converter as
        ' an existing object; the intermediate objects are taken from each hop's return value.
        tmp1 = V32toV30.UserAuth.CAuthSetting.ConvertItem(source, tmp1)
        tmp2 = V30toV23.UserAuth.CAuthSetting.ConvertItem(tmp1, tmp2)
        Return V23toV20.UserAuth.CAuthSetting.ConvertItem(tmp2, dest)
    End Function

    Public Shared Function ConvertList(ByVal source As DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim tmp2 As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
        tmp2 = V30toV23.UserAuth.CAuthSetting.ConvertList(V32toV30.UserAuth.CAuthSetting.ConvertList(source))
        Return V23toV20.UserAuth.CAuthSetting.ConvertList(tmp2)
    End Function

#Region "Member Variable"

#End Region

End Class
End Namespace
