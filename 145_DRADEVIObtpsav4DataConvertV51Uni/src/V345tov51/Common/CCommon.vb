' Translates edit-state flags from the V345 enumeration to the V51 one, matching members by name.
Imports DRADEVIO.bt.psa.v4.DataObjectV51

Namespace V345tov51.Common
Public Class CCommon

    ''' <summary>
    ''' Each of the seven V345 flags maps to the V51 member of the same name, so the mapping holds
    ''' even if the two enums number their members differently. A value outside those seven falls
    ''' out of the Select, and the function returns the V51 enum's default, whose underlying value
    ''' is 0.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV345.Device.Common.CEnumDefine.EEditFlag) As DataObjectV51.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function


End Class
End Namespace
