
Namespace V34toV30.Common
    ''' <summary>
    ''' V3.4 data reaches V30 through V4.0: this part's V34toV40 step, then the V40toV30 step.
    ''' </summary>
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.Common.CCommon.GetEditFlag(DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV40.Common.CCommon.GetEditFlag(objEditFlag))
        End Function
    End Class
End Namespace
