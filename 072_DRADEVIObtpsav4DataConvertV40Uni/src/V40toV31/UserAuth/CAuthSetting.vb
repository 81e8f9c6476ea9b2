' Converts V40 authentication settings and domain information to V31 by feeding this component's
' V32 result into the v3 V32-to-V31 step. Nothing is stored between calls.
Imports DataObjectV40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports DataObjectV31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports DataConvertV40 = DRADEVIO.bt.psa.v4.DataConvertV40

Namespace V40toV31.UserAuth
    ''' <summary>
    ''' V4.0 data reaches V3.1 through V3.2: this part's V40toV32 step, then the v3 DataConvertV32 V32toV31 step.
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' The V32 step gets Nothing as its destination, so only the V31 step sees the caller's
        ''' dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV31.Device.UserAuth.CAuthSetting) As DataObjectV31.Device.UserAuth.CAuthSetting
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.UserAuth.CAuthSetting.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.UserAuth.CAuthSetting.ConvertItem(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' Takes and returns one domain information object, which is routed through V32 in the same
        ''' way.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.UserAuth.CAuthSetting.ConvertList(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.UserAuth.CAuthSetting.ConvertList(source))
        End Function
    End Class
End Namespace
