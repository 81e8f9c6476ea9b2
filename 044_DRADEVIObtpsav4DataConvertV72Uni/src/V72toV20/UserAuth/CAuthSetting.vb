' Converts v7.2 user authentication settings and Active Directory domain info to v2.0 by chaining
' the V72toV30, V30toV23 and V23toV20 converters, each taking the previous stage's output.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth

Namespace V72toV20.UserAuth
Public Class CAuthSetting
    ''' <summary>
    ''' IsNeedTrack is given only to the V72toV30 stage. The v3.0 and v2.3 intermediates start as
    ''' Nothing and serve as destinations for the first two stages, while the caller's dest goes to
    ''' the last.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting
        Dim source30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
        Dim dest23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(DataConvertV72.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(DataConvertV72.UnityToUnity.V72toV30.UserAuth.CAuthSetting.ConvertItem(source, source30, IsNeedTrack), dest23), dest)
    End Function
    ''' <summary>
    ''' Domain info takes the same three-stage path, without destination objects.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(DataConvertV72.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(DataConvertV72.UnityToUnity.V72toV30.UserAuth.CAuthSetting.ConvertList(source)))
    End Function
End Class
End Namespace
