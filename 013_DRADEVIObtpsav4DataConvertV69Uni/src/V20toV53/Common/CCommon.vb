' Declares a shared helper whose signature takes a V20 edit-flag enum value and returns a V53
' edit-flag enum value.
Namespace V20toV53.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            Return Nothing
        End Function
    End Class
End Namespace
