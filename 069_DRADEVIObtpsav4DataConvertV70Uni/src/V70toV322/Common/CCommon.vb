' Converts a V70 device edit flag to the V322 edit flag with the same member name. Because the
' cases match by name, the mapping holds even if the two enums number their members differently.
Namespace V70toV322.Common
Public Class CCommon

    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV70.Device.Common.CEnumDefine.EEditFlag) As DataObjectV322.Device.Common.CEnumDefine.EEditFlag
        ' retEditFlag is never assigned. A V70 value that matches none of the seven cases
        ' therefore reaches the final Return with the V322 enum's zero value, whichever member
        ' that is, instead of failing.
        Dim retEditFlag As DataObjectV322.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag
            Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

        Return retEditFlag
    End Function
End Class
End Namespace
