' Translates a V52 edit-flag enum value into the V64 enum member of the same name. The mapping
' goes by member name, not numeric value, so it holds even if the two enums number their members
' differently.
Imports DRADEVIO.bt.psa.v4

Namespace V52toV64.Common
Public Class CCommon
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV52.Device.Common.CEnumDefine.EEditFlag) As DataObjectV64.Device.Common.CEnumDefine.EEditFlag
        ' A value outside these seven cases falls out of the Select with no Return. The function
        ' then yields the default of the V64 enum, numeric 0.
        Select Case objEditFlag
            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV64.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV64.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV64.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function
End Class
End Namespace
