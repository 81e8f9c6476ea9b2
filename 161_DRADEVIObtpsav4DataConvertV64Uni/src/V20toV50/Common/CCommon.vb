' Holds one shared function that takes a v2.0 edit flag and is typed to return a v5.0 edit flag.
Namespace V20toV50.Common
Public Class CCommon

    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag

    End Function

End Class
End Namespace
