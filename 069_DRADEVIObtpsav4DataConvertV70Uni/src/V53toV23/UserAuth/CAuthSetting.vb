' Converts V53 authentication settings and Active Directory domain info to V23 in two steps, V53
' to V30 and then V30 to V23, using the V30 library for the second step.
Namespace V53toV23.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' IsNeedTrack is used only in the first step, and the caller's dest goes only to the second.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV53.Device.UserAuth.CAuthSetting, ByRef dest As v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As v2.DataObjectV23.Device.UserAuth.CAuthSetting
        Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
        objV30 = v4.DataConvertV70.UnityToUnity.V53toV30.UserAuth.CAuthSetting.ConvertItem(source, objV30, IsNeedTrack)
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(objV30, dest)
    End Function
    Public Shared Function ConvertList(ByVal source As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' Starts as Nothing and is replaced by the first step's result before the second step
        ' reads it.
        Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
        objV30 = v4.DataConvertV70.UnityToUnity.V53toV30.UserAuth.CAuthSetting.ConvertList(source)
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(objV30)
    End Function
End Class
End Namespace
