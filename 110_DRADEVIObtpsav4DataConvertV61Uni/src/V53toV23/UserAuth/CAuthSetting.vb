' Converts user-authentication settings from V53 down to V23 by chaining two converters, first V53
' to V30 and then V30 to V23. Neither method maps any field itself, so field changes belong in
' those two stages.
Namespace V53toV23.UserAuth

    Public Class CAuthSetting
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As v2.DataObjectV23.Device.UserAuth.CAuthSetting
            ' IsNeedTrack reaches only the first stage, and passing Nothing makes that stage build
            ' a new V30 object.
            Dim paramV30 As v3.DataObjectV30.Device.UserAuth.CAuthSetting = V53toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack)
            Dim returnV23 As v2.DataObjectV23.Device.UserAuth.CAuthSetting = v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(paramV30, dest)

            Return returnV23
        End Function

        Public Shared Function ConvertList(ByVal source As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Converts a single domain-info object, not a list, through the same two stages.
            Dim paramV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = V53toV30.UserAuth.CAuthSetting.ConvertList(source)
            Dim returnV23 As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(paramV30)

            Return returnV23
        End Function
    End Class
End Namespace
