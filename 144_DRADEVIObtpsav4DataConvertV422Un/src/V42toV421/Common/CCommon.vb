' Translates an edit-state flag from the V42 enumeration to the V421 one by matching each member
' to the member of the same name.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV421

Namespace V42toV421.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV42.Device.Common.CEnumDefine.EEditFlag) As DataObjectV421.Device.Common.CEnumDefine.EEditFlag

            ' Seven members are mapped one to one; for example, V42 Deleted gives V421 Deleted. A
            ' value not listed leaves the Select without a Return, so the function yields the
            ' enum's default value of zero, whichever member that is.
            Select Case objEditFlag
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

    End Class
End Namespace
