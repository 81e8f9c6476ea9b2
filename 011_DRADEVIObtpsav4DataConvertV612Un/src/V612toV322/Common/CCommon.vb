' Translates an edit-state flag from the DataObjectV612 model into the DataObjectV322 EEditFlag
' enum.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine

Namespace V612toV322.Common
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag) As EEditFlag
            ' Each of the seven cases maps a member to the member with the same name, so the
            ' result does not depend on the enums' numeric values. A value that matches no case
            ' leaves the Select, and the function ends without a Return, yielding the default
            ' (zero) value of EEditFlag.
            Select Case objEditFlag
                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

    End Class
End Namespace
