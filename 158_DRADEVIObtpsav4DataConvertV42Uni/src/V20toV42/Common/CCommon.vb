' Declares a shared conversion from the v2 edit-flag enumeration to the V4.2 one.
Imports DRADEVIO.bt.psa.v4

Namespace V20toV42.Common
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As DataObjectV42.Device.Common.CEnumDefine.EEditFlag

        End Function

    End Class
End Namespace
