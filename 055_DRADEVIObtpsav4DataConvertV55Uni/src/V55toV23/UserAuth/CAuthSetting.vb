' Converts V55 user authentication settings to V23 through two stages. The V55→V30 converter runs
' first, followed by the V30→V23 converter imported from the v3 DataConvertV30 library.
' IsNeedTrack reaches only the first stage, and the caller's dest reaches only the second.
Imports V55UserAuth = DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth
Imports V23UserAuth = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports ConvV55toV30 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV30.UserAuth
Imports ConvV30toV23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth

Namespace V55toV23.UserAuth

  Public Class CAuthSetting

    Public Shared Function ConvertItem(ByVal source As V55UserAuth.CAuthSetting, ByRef dest As V23UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As V23UserAuth.CAuthSetting
      Return ConvV30toV23.CAuthSetting.ConvertItem(ConvV55toV30.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack), dest)
    End Function

    Public Shared Function ConvertList(ByVal source As V55UserAuth.Parameter.CActiveDirectoryDomainInfo) As V23UserAuth.Parameter.CActiveDirectoryDomainInfo
      Return ConvV30toV23.CAuthSetting.ConvertList(ConvV55toV30.CAuthSetting.ConvertList(source))
    End Function

  End Class

End Namespace
