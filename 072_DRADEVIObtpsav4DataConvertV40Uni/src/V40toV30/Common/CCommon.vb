
Namespace V40toV30.Common
    ''' <summary>
    ''' V4.0 data reaches V3.0 through V3.1, as this part's V40toV30 CAbbr does: the V40toV31 step, then the v3 DataConvertV31 V31toV30 step.
    ''' </summary>
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Common.CCommon.GetEditFlag(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV31.Common.CCommon.GetEditFlag(objEditFlag))
        End Function
    End Class
End Namespace
