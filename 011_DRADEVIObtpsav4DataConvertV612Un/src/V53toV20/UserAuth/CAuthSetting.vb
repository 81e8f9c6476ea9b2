' Converts V53 user-authentication settings and Active Directory domain info to V20 by passing
' each object through the V30 and then the V23 converters.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V53toV20.UserAuth

    Public Class CAuthSetting

        ''' <summary>
        ''' IsNeedTrack reaches only the V53-to-V30 hop. The intermediate hops get Nothing as their
        ''' destination, so only dest, which goes to the final V23-to-V20 step, can receive the
        ''' caller's object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DataObject.Device.UserAuth.CAuthSetting, _
                                           ByVal IsNeedTrack As Boolean) As DataObject.Device.UserAuth.CAuthSetting
            Dim s As DataObjectV53.Device.UserAuth.CAuthSetting = source
            Dim v30 As DataObjectV30.Device.UserAuth.CAuthSetting = DataConvertV612.UnityToUnity.V53toV30.UserAuth.CAuthSetting.ConvertItem(s, Nothing, IsNeedTrack)
            Dim v23 As DataObjectV23.Device.UserAuth.CAuthSetting = DataConvertV612.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(v30, Nothing)
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(v23, dest)
        End Function

        ''' <summary>
        ''' Uses the same three-hop chain as ConvertItem, but no step is given a destination or a
        ''' tracking flag.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim list_23 As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = DataConvertV612.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(DataConvertV612.UnityToUnity.V53toV30.UserAuth.CAuthSetting.ConvertList(source))
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(list_23)
        End Function

    End Class

End Namespace
