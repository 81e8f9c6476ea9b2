' Converts V53 user-authentication settings and Active Directory domain info to their V20 forms by
' chaining three one-step converters: V53 to V30, then V30 to V23, then V23 to V20. Each method
' feeds the result of one step straight into the next.
Namespace V53toV20.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' IsNeedTrack affects only the first step. The V30 and V23 intermediates start as Nothing and
    ''' are handed to each converter as its destination, and only the V20 step receives the caller's
    ''' dest.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV53.Device.UserAuth.CAuthSetting, ByRef dest As v2.DataObject.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As v2.DataObject.Device.UserAuth.CAuthSetting
        Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
        objV30 = v4.DataConvertV70.UnityToUnity.V53toV30.UserAuth.CAuthSetting.ConvertItem(source, objV30, IsNeedTrack)
        Dim obj As v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(v4.DataConvertV70.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(objV30, obj), dest)
    End Function
    Public Shared Function ConvertList(ByVal source As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(v4.DataConvertV70.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(v4.DataConvertV70.UnityToUnity.V53toV30.UserAuth.CAuthSetting.ConvertList(source)))
    End Function
End Class
End Namespace
