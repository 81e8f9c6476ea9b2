' Maps a V62 edit-flag enum value to the V72 member of the same name, using one case for each of
' seven members.
Imports DRADEVIO.bt.psa.v4.DataObjectV72
Imports DRADEVIO.bt.psa.v4.DataObjectV62

Namespace V62toV72.Common
Public Class CCommon

    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV62.Device.Common.CEnumDefine.EEditFlag) _
    As DataObjectV72.Device.Common.CEnumDefine.EEditFlag

        Dim oEditFlag As DataObjectV72.Device.Common.CEnumDefine.EEditFlag

        ' A value outside the seven cases falls through to oEditFlag, which is never assigned, so
        ' the result is the V72 enum's zero value.
        Select Case objEditFlag
            Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

        Return oEditFlag

    End Function

End Class
End Namespace
