' Maps a V31 edit flag to its V30 counterpart by returning what the library V31-to-V30 GetEditFlag
' gives for it.
Imports DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30

Namespace V31toV30.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag) As bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
            Return bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Common.CCommon.GetEditFlag(objEditFlag)
        End Function
    End Class
End Namespace
