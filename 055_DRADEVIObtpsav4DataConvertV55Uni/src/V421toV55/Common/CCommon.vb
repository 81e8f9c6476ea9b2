' Maps v4.2.1 edit-state flags onto the v55 edit-flag enum of the same name, for use by the other
' converters.
Namespace V421toV55.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV421.Device.Common.CEnumDefine.EEditFlag) As DataObjectV55.Device.Common.CEnumDefine.EEditFlag
            ' Each of the seven known flags maps to the member with the same name. Any other value
            ' skips the Select, and the function then returns the default value of the v55 enum
            ' type, which is zero.
            Select Case objEditFlag
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function
    End Class
End Namespace
