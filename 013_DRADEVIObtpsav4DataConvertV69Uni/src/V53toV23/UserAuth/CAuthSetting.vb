' Converts user-authentication settings and Active Directory domain info from V53 to V23 by way of
' V30 intermediates, and holds no state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V53toV30

Namespace V53toV23.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' IsNeedTrack reaches only the V53-to-V30 stage. Unlike the weekly-timer converters, dest
        ''' is passed on unchanged, without a check for Nothing.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting, _
                ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) _
            As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting
            Dim ObjBuf30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = _
                V53toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack)

            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(ObjBuf30, dest)
        End Function

        ''' <summary>
        ''' Despite its name, this method takes and returns a single domain-info object, not a
        ''' collection. It converts that object through a V30 domain-info object.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim ObjBuf30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = _
                V53toV30.UserAuth.CAuthSetting.ConvertList(source)

            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(ObjBuf30)
        End Function

    End Class

End Namespace
