
Namespace V322toV30.Common
    ''' <summary>
    ''' V3.2.2 data reaches V3.0 through V4.0, as this direction's CAbbr does: the V322toV40 step, then the V40toV30 step of DataConvertV40.
    ''' </summary>
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.Common.CCommon.GetEditFlag(DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.Common.CCommon.GetEditFlag(objEditFlag))
        End Function
    End Class
End Namespace
