' Maps the V54 edit flag enumeration onto the V613 one, member by member, using matching names.
Namespace V54toV613.Common
    Public Class CCommon
        ''' <summary>
        ''' Convert Enum Edit Flag 54 to 613
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV54.Device.Common.CEnumDefine.EEditFlag) As DataObjectV613.Device.Common.CEnumDefine.EEditFlag
            ' Each of the seven named V54 flags returns the V613 member of the same name. Any
            ' other value falls through without a Return, so the function returns the default
            ' value of the V613 enum type, which is its zero value.
            Select Case CType(objEditFlag, DataObjectV54.Device.Common.CEnumDefine.EEditFlag)
                Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function
    End Class
End Namespace
