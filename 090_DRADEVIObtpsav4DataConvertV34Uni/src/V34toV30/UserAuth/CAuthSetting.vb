' Converts V3.4 user-authentication settings, and their Active Directory domain info, to V30. It
' runs the V34toV40 converter and passes its V4.0 result to the V40toV30 converter, storing
' nothing between the steps.
Imports SrcParameter = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter
Imports DstParameter = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter

Namespace V34toV30.UserAuth
    ''' <summary>
    ''' V3.4 data reaches V30 through V4.0: this part's V34toV40 step, then the V40toV30 step.
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' Only the V40toV30 step sees the caller's dest; the V34toV40 step is given Nothing.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.UserAuth.CAuthSetting.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV40.UserAuth.CAuthSetting.ConvertItem(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' Each step takes and returns one domain-info object, with no destination argument.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As SrcParameter.CActiveDirectoryDomainInfo) As DstParameter.CActiveDirectoryDomainInfo
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.UserAuth.CAuthSetting.ConvertList(DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV40.UserAuth.CAuthSetting.ConvertList(source))
        End Function
    End Class
End Namespace
