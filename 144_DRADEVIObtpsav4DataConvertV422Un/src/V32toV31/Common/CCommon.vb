
Namespace V32toV31.Common
    ''' <summary>
    ''' Forwards to the v3 DataConvertV32 class of the same name.
    ''' </summary>
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As Global.DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag) As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.Common.CCommon.GetEditFlag(objEditFlag)
        End Function

    End Class
End Namespace
