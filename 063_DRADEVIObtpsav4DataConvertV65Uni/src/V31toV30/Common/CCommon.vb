' Maps a V31 edit flag to the V30 edit flag enum by forwarding to the V31 converter library's
' shared helper and returning its result.
Imports EEditFlag30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
Imports EEditFlag31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag
Imports CCommonV31 = DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Common.CCommon

Namespace V31toV30.Common
Public Class CCommon

    Public Shared Function GetEditFlag(ByVal objEditFlag As EEditFlag31) As EEditFlag30
        Return CCommonV31.GetEditFlag(objEditFlag)
    End Function

End Class
End Namespace
