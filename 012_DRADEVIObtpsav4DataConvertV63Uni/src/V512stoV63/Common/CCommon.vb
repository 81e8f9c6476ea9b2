' Maps a V512s edit-flag value to the V63 enum member of the same name, one Case per member.
Namespace V512stoV63.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV512s.Device.Common.CEnumDefine.EEditFlag) As DataObjectV63.Device.Common.CEnumDefine.EEditFlag

            ' A value that matches no Case falls out of the Select without a Return, so the
            ' function yields the V63 enum's default (zero) value.
            Select Case objEditFlag
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

    End Class
End Namespace
