Namespace V31toV30.Common
    Public Class CCommon

        ''' <summary>
        ''' Convert edit flag from Unity v31 to Unity v30.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
            ' Forwards to DataConvertV31. CAbbr.Convert depends on this mapping for EditFlag.
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Common.CCommon.GetEditFlag(objEditFlag)
        End Function

    End Class
End Namespace
