' Declares a shared method that takes a v2 edit flag and returns the V53 EEditFlag held in Result.
Namespace V20toV53.Common
Public Class CCommon
    Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
        Dim Result As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
        Return Result
    End Function
End Class
End Namespace
