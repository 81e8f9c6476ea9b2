' Converts V4.0 user authentication settings and Active Directory domain info to V3.0. In each
' case a V40toV31 call's result is fed straight into the v3 V31toV30 call. ConvertList here takes
' a single domain-info object, not a collection, and returns the V3.0 domain-info object the
' second step yields.
Imports SrcParameter = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter
Imports DstParameter = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter

Namespace V40toV30.UserAuth
    ''' <summary>
    ''' V4.0 data reaches V3.0 through V3.1, as this part's V40toV30 CAbbr does: the V40toV31 step, then the v3 DataConvertV31 V31toV30 step.
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' Nothing is the first step's destination. Only dest reaches the V31toV30 step.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CAuthSetting.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV31.UserAuth.CAuthSetting.ConvertItem(source, Nothing), dest)
        End Function

        Public Shared Function ConvertList(ByVal source As SrcParameter.CActiveDirectoryDomainInfo) As DstParameter.CActiveDirectoryDomainInfo
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CAuthSetting.ConvertList(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV31.UserAuth.CAuthSetting.ConvertList(source))
        End Function
    End Class
End Namespace
