' Translates an edit-state flag from the V67 enum to the V611 enum. Each known member is matched
' by name, so the mapping does not depend on the two enums sharing numeric values.
Namespace V67toV611.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV67.Device.Common.CEnumDefine.EEditFlag) As DataObjectV611.Device.Common.CEnumDefine.EEditFlag
            ' Seven members are mapped one to one. Any other value falls through the Select
            ' without a Return, and the function then yields the default value of the V611 enum
            ' type.
            Select Case objEditFlag
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function


    End Class

End Namespace
