' Converts authentication settings and Active Directory domain info from V50 data objects down to
' V20 ones by chaining three existing converters: V50 to V30, V30 to V23, then V23 to V20. Each
' step's result is the only input of the next, so the V30 and V23 objects live only inside a
' single call.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports Param50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports Param20 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth

Namespace V50toV20.UserAuth
    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As Param50.CAuthSetting, _
                                           ByRef dest As Param20.CAuthSetting, _
                                           ByVal IsNeedTrack As Boolean) As Param20.CAuthSetting

            Dim dist30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
            Dim dist23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing

            ' IsNeedTrack reaches only this first step; the V30-to-V23 and V23-to-V20 steps take
            ' no such flag.
            dist30 = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V50toV30.UserAuth.CAuthSetting.ConvertItem(source, dist30, IsNeedTrack)
            dist23 = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(dist30, dist23)
            ' Only this last step sees the caller's dest, so whether dest is filled in or replaced
            ' is decided there.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(dist23, dest)

        End Function

        Public Shared Function ConvertList(ByVal source As Param50.Parameter.CActiveDirectoryDomainInfo) As Param20.Parameter.CActiveDirectoryDomainInfo

            Dim dist30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            Dim dist23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing

            dist30 = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V50toV30.UserAuth.CAuthSetting.ConvertList(source)
            dist23 = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(dist30)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(dist23)

        End Function

    End Class
End Namespace
