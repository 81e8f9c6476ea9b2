' A shared helper whose signature maps a V20 edit-flag enumeration value to the V66 edit-flag
' enumeration type.
Namespace V20toV66.Common
    '''<summary>共通のコンバート関数</summary>
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag
            Dim returnEditFlag As v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag

            Return returnEditFlag
        End Function
    End Class
End Namespace
