
Namespace V34toV30.Common
    ''' <summary>
    ''' Forwards to the v4 DataConvertV34 class of the same name.
    ''' </summary>
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag) As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV30.Common.CCommon.GetEditFlag(objEditFlag)
        End Function

    End Class
End Namespace
