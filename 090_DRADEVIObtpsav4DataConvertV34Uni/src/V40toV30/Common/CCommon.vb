
Namespace V40toV30.Common
    ''' <summary>
    ''' Forwards each member to this class in DataConvertV40.
    ''' </summary>
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.Common.CCommon.GetEditFlag(objEditFlag)
        End Function
    End Class
End Namespace
