
Namespace V322toV30.Common
    ''' <summary>
    ''' Forwards each member to this class in DataConvertV322.
    ''' </summary>
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV30.Common.CCommon.GetEditFlag(objEditFlag)
        End Function
    End Class
End Namespace
