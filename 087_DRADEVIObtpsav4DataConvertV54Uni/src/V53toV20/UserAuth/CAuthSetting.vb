' Converts V53 user authentication settings and Active Directory domain information to the V2
' model through three chained converters: V53 to V30, V30 to V23 and V23 to V20. Each intermediate
' object is kept only in a local of the calling method. The class holds no fields.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports V53UserAuth = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports V30UserAuth = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports V23UserAuth = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports V2Device = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V2UserAuth = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports V2UserAuthParameter = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter

Imports V53UserAuthParameter = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports V23UserAuthParameter = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter

Imports V53ConvertV30 = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V53toV30.UserAuth
Imports V30ConvertV23 = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V30toV23.UserAuth
Imports V23ConvertV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth

Namespace V53toV20.UserAuth
Public Class CAuthSetting
    '------------------------------------------------------------------------------------------
    ' CAuthSetting
    '------------------------------------------------------------------------------------------

    Public Shared Function ConvertItem(ByVal source As V53UserAuth.CAuthSetting, _
                                       ByRef dest As V2UserAuth.CAuthSetting, _
                                       ByVal IsNeedTrack As Boolean _
                                       ) As V2UserAuth.CAuthSetting

        Dim s4 As V53UserAuth.CAuthSetting = source
        ' IsNeedTrack is handed only to the V53-to-V30 stage, so its effect is fixed before the
        ' later stages run. Both intermediate stages get Nothing as their destination.
        Dim s5 As V30UserAuth.CAuthSetting = V53ConvertV30.CAuthSetting.ConvertItem(s4, Nothing, IsNeedTrack)
        Dim s6 As V23UserAuth.CAuthSetting = V30ConvertV23.CAuthSetting.ConvertItem(s5, Nothing)

        ' dest is forwarded exactly as received, even when Nothing, with no null check here.
        ' Because it is ByRef, anything the final stage assigns to it is visible to the caller.
        Return V23ConvertV20.CAuthSetting.ConvertItem(s6, dest)

    End Function

    ' ConvertCActiveDirectoryDomainInfo
    Public Shared Function ConvertList(ByVal source As V53UserAuthParameter.CActiveDirectoryDomainInfo) As V2UserAuthParameter.CActiveDirectoryDomainInfo

        Dim s5 As V23UserAuthParameter.CActiveDirectoryDomainInfo = V30ConvertV23.CAuthSetting.ConvertList(V53ConvertV30.CAuthSetting.ConvertList(source))

        Return V23ConvertV20.CAuthSetting.ConvertList(s5)

    End Function

End Class
End Namespace
