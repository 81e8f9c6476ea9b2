' Maps each V54 edit-flag value to the V611 value of the same name, one case per member. A value
' outside the listed cases matches no Case, so the function ends without a Return and yields the
' V611 enum's default value.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine

Namespace V54toV611.Common
    Public Class CCommon


        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV54.Device.Common.CEnumDefine.EEditFlag) As EEditFlag
            ' Matching is by member name, so the two enums need not share the same underlying
            ' numbers.
            Select Case objEditFlag
                Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return EEditFlag.Modified
                Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return EEditFlag.Appended
                Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return EEditFlag.Deleted
                Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return EEditFlag.Registered
                Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return EEditFlag.NotRegistered
                Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return EEditFlag.OnError
                Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return EEditFlag.OnErrorDuplicate
            End Select
        End Function

    End Class
End Namespace
