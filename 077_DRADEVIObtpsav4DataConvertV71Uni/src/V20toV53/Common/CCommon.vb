' Provides a shared helper that returns a V53 edit-flag enumeration value for a v2 edit-flag
' argument.
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject

Namespace V20toV53.Common
Public Class CCommon

    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV2.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
        Dim rtnFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag

        Return rtnFlag
    End Function
End Class
End Namespace
