' Declares a shared function from a v2.0 edit flag to a v4.1 edit flag.
Namespace V20toV41.Common
Public Class CCommon
    Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As DataObjectV41.Device.Common.CEnumDefine.EEditFlag

    End Function
End Class
End Namespace
