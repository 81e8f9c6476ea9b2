' Declares a shared function taking a v2.0 edit-flag value and typed to return the v3.4 edit-flag
' enumeration.
Imports DataObjectV20 = DRADEVIO.bt.psa.v2.DataObject
Namespace V20toV34.Common
Public Class CCommon

#Region "EditFlag"

    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV20.Device.Common.CEnumDefine.EEditFlag) As DataObjectV34.Device.Common.CEnumDefine.EEditFlag

    End Function

#End Region

End Class
End Namespace
