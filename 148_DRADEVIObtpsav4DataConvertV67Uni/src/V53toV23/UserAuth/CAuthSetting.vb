' Converts user-authentication settings from the V53 object model to V23 by chaining two existing
' converters, with V30 as the intermediate form. The V53-to-V30 converter runs first, and its
' output is handed to the V30-to-V23 converter. Neither method maps any field itself, so all
' mapping rules live in those two converters.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V53toV30.UserAuth
Imports PV2 = DRADEVIO.bt.psa.v2
Imports PV3 = DRADEVIO.bt.psa.v3
Imports PV4 = DRADEVIO.bt.psa.v4
Imports PV2DC = DRADEVIO.bt.psa.v2.DataConvertV23
Imports PV2Auth = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports PV3Auth = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports PV4Auth = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity


Namespace V53toV23.UserAuth

    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As PV4Auth.CAuthSetting, ByRef dest As PV2Auth.CAuthSetting, ByVal IsNeedTrack As Boolean) As PV2Auth.CAuthSetting
            ' Nothing is passed as the V30 destination, so the intermediate object comes from the
            ' first stage; IsNeedTrack reaches only this stage because the V30-to-V23 call takes
            ' no such flag.
            Dim pv3Src As PV3Auth.CAuthSetting = V53toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack)
            Return V30toV23.UserAuth.CAuthSetting.ConvertItem(pv3Src, dest)
        End Function
        'V15SP1_INI
        Public Shared Function ConvertList(source As PV4Auth.Parameter.CActiveDirectoryDomainInfo) As PV2Auth.Parameter.CActiveDirectoryDomainInfo
            ' The domain info goes through the same two-stage path.
            Dim pv3Src As PV3Auth.Parameter.CActiveDirectoryDomainInfo = V53toV30.UserAuth.CAuthSetting.ConvertList(source)
            Return V30toV23.UserAuth.CAuthSetting.ConvertList(pv3Src)
        End Function
    End Class

End Namespace
