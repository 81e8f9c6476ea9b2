' Maps each 6.6 edit-flag value to the 6.11 enum member of the same name, one Case per value. A
' value matching no Case falls out of the Select without a Return, so the function yields the
' default of the 6.11 enum type, its zero value.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common

Imports OldCommon = DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Imports NewCommon = DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common

Namespace V66toV611.Common
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As OldCommon.CEnumDefine.EEditFlag) As NewCommon.CEnumDefine.EEditFlag

            ' Unqualified CEnumDefine in the Return lines resolves to the 6.11 type through the
            ' first Imports, while the Case labels name the 6.6 type explicitly.
            Select Case objEditFlag
                Case OldCommon.CEnumDefine.EEditFlag.Modified
                    Return CEnumDefine.EEditFlag.Modified
                Case OldCommon.CEnumDefine.EEditFlag.Appended
                    Return CEnumDefine.EEditFlag.Appended
                Case OldCommon.CEnumDefine.EEditFlag.Deleted
                    Return CEnumDefine.EEditFlag.Deleted
                Case OldCommon.CEnumDefine.EEditFlag.Registered
                    Return CEnumDefine.EEditFlag.Registered
                Case OldCommon.CEnumDefine.EEditFlag.NotRegistered
                    Return CEnumDefine.EEditFlag.NotRegistered
                Case OldCommon.CEnumDefine.EEditFlag.OnError
                    Return CEnumDefine.EEditFlag.OnError
                Case OldCommon.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

    End Class
End Namespace
