' Translates edit-state flags from the V55 data model to the V421 one, for use by the other
' converters.
Namespace V55toV421.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each V55 edit flag to the V421 flag of the same name.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV55.Device.Common.CEnumDefine.EEditFlag) As DataObjectV421.Device.Common.CEnumDefine.EEditFlag
            ' The seven listed values are matched by name, not by number. Any other value leaves
            ' the Select without a Return, so the function yields the V421 enum's default (zero)
            ' value.
            Select Case objEditFlag
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function
    End Class
End Namespace
