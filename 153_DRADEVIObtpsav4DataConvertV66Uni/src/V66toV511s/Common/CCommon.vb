' Maps each V66 edit-flag enum value to the V511s member of the same name.
Namespace V66toV511s.Common
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV66.Device.Common.CEnumDefine.EEditFlag) As DataObjectV511s.Device.Common.CEnumDefine.EEditFlag

            ' Each of the seven listed values maps one to one. Any other value skips every Case,
            ' and the function then returns the default value of the enum type, whose underlying
            ' value is 0.
            Select Case objEditFlag

                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

    End Class

End Namespace
