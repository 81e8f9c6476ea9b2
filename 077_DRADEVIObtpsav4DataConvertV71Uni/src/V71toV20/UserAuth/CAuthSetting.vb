' Converts user authentication settings and Active Directory domain info from V71 to V20 by
' chaining the V71→V30, V30→V23 and V23→V20 converters.
Imports V71 = DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth

Imports Conv71to30 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV30
Imports Conv30to23 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V30toV23
Imports Conv23to20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20
Namespace V71toV20.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' IsNeedTrack is passed only to the V71→V30 stage. Both intermediate stages get Nothing as
    ''' their destination, so the caller's dest goes only to the final step.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As V71.CAuthSetting, ByRef dest As V20.CAuthSetting, ByVal IsNeedTrack As Boolean) As V20.CAuthSetting
        Return Conv23to20.UserAuth.CAuthSetting.ConvertItem(Conv30to23.UserAuth.CAuthSetting.ConvertItem(Conv71to30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack), Nothing), dest)

    End Function


    Public Shared Function ConvertList(ByVal source As V71.Parameter.CActiveDirectoryDomainInfo) As V20.Parameter.CActiveDirectoryDomainInfo
        Return Conv23to20.UserAuth.CAuthSetting.ConvertList(Conv30to23.UserAuth.CAuthSetting.ConvertList(Conv71to30.UserAuth.CAuthSetting.ConvertList(source)))

    End Function


End Class
End Namespace
