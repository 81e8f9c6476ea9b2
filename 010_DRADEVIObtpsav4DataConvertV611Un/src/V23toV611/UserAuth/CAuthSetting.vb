' Converts user authentication settings from V2.3 to V6.11 through V3.0. Each method runs the
' V2.3-to-V3.0 converter with Nothing as the destination. It then hands the V3.0 result, together
' with the caller's dest, to the V3.0-to-V6.11 converter and returns that converter's output. One
' method covers the whole setting and one covers the Active Directory domain information.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth,
    DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth,
    DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth,
    DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV611.UserAuth,
    DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth

Namespace V23toV611.UserAuth
    ''' <summary>
    ''' AuthSetting  V23  to V611
    ''' </summary>
    Public Class CAuthSetting
        ''' <summary>
        ''' AuthSetting  V23  to V611
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CAuthSetting, ByVal IsMonochrom As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CAuthSetting
            Dim Temp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
            ' The monochrome flag plays no part in reaching V3.0. It is passed only to the V6.11
            ' stage.
            Temp = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing)

            Return DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV611.UserAuth.CAuthSetting.ConvertItem(Temp, dest, IsMonochrom)
        End Function


        ''' <summary>
        ''' ActiveDirectory List
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim Temp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Domain information goes through the same two stages. The ByRef dest is forwarded to
            ' stage two, whose result is returned.
            Temp = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, Nothing)

            Return DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV611.UserAuth.CAuthSetting.ConvertList(Temp, dest)
        End Function

    End Class
End Namespace
