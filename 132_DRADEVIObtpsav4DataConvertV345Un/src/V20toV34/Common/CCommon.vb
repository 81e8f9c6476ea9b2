' Declares a shared function that takes a v2 edit-flag value and returns a v34 edit-flag type.
Namespace V20toV34.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag
        End Function
    End Class
End Namespace
