' Converts V53 authentication settings down to V23 in two steps: first to V30 with the V53toV30
' converter, then from V30 to V23. No direct V53-to-V23 mapping is kept here.
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30
Namespace V53toV23.UserAuth
Public Class CAuthSetting
#Region "Convert"

    ''' <summary>
    ''' The first step gets Nothing as its destination, so only the V30-to-V23 step writes into the
    ''' caller's dest.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV23.Device.UserAuth.CAuthSetting, IsNeedTrack As Boolean) As DataObjectV23.Device.UserAuth.CAuthSetting
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(DataConvertV65.UnityToUnity.V53toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack), dest)
    End Function

    Public Shared Function ConvertList(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(DataConvertV65.UnityToUnity.V53toV30.UserAuth.CAuthSetting.ConvertList(source))
    End Function

#End Region
End Class
End Namespace
