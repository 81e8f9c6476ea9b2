' Translates an edit-state flag from the V50 enumeration to the matching member of the V53
' enumeration.
Namespace V50toV53.Common
Public Class CCommon

    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV50.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
        ' Each case maps by member name, not by numeric value, so the two enumerations need not
        ' share underlying numbers; for example, V50 Deleted always becomes V53 Deleted.
        Select Case objEditFlag

            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

    End Function

End Class
End Namespace
