' Maps the V421 edit flag enumeration onto the V34 one member by member, by name rather than by
' numeric value. Seven members are handled explicitly.
Namespace V421toV34.Common
Public Class CCommon

    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV421.Device.Common.CEnumDefine.EEditFlag) As DataObjectV34.Device.Common.CEnumDefine.EEditFlag
        ' A value matching none of the cases falls out of the Select without a Return, so the
        ' function returns the V34 enum's zero value.
        Select Case objEditFlag
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

    End Function
End Class
End Namespace
