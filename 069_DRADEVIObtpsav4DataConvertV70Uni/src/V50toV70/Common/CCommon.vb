' Maps a V50 edit flag to the V70 edit flag of the same name.
Namespace V50toV70.Common
Public Class CCommon

    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag
        ' Members are matched by name, not by numeric value, so the two enums may number their
        ' members differently. A value not listed here leaves the Select with no Return, so the
        ' function yields the V70 enum's default value of zero.
        Select Case objEditFlag
            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function
End Class
End Namespace
