' Maps each V345 edit-flag value to the V67 enum member of the same name.
Namespace V345toV67.Common
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV345.Device.Common.CEnumDefine.EEditFlag) As DataObjectV67.Device.Common.CEnumDefine.EEditFlag
            ' The seven named values map one-to-one by name, not by numeric value. Any other value
            ' leaves the Select without reaching a Return, so the function yields the default of
            ' the V67 enum type, which is zero.
            Select Case objEditFlag
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

    End Class
End Namespace
