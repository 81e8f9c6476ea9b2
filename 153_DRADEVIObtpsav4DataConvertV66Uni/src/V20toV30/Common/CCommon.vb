' Holds GetEditFlag, which takes a V20 edit flag and yields the V30 enum type.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common

Namespace V20toV30.Common
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag
        End Function

    End Class
End Namespace
