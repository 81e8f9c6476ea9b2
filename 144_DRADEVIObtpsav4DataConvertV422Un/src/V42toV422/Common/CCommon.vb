Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine

Namespace V42toV422.Common
Public Class CCommon

#Region "Enum値コンバート"

    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV42.Device.Common.CEnumDefine.EEditFlag) As DataObjectV422.Device.Common.CEnumDefine.EEditFlag
        ' New on an enum gives its zero value, and that is what is returned for any source value
        ' not listed below.
        Dim Flag As New DataObjectV422.Device.Common.CEnumDefine.EEditFlag
        ' Values are matched by member name, not by number, so the mapping holds even if the two
        ' enums number their members differently.
        Select Case objEditFlag
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Admin
                Flag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Admin
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Device
                Flag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Device
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Net
                Flag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Net
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Power
                Flag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Power
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.UserAuth
                Flag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.UserAuth
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.MAX
                Flag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.MAX
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Address
                Flag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Address
        End Select
        Return Flag
    End Function

#End Region

End Class
End Namespace
