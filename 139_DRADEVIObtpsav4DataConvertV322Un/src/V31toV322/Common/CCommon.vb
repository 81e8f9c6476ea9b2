Namespace V31toV322.Common
    ''' <summary>
    ''' V3.1 edit flags reach V3.2.2 through V4.0, as this part's other V3x converters do.
    ''' </summary>
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag
            Return V40toV322.Common.CCommon.GetEditFlag(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V31toV40.Common.CCommon.GetEditFlag(objEditFlag))
        End Function
    End Class
End Namespace
