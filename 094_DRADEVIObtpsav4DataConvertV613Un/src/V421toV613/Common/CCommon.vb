' Translates a V421 edit flag into the V613 edit flag of the same name, member by member, so the
' mapping holds even if the two enums assign different numeric values.
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common

Namespace V421toV613.Common
Public Class CCommon

    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV421.Device.Common.CEnumDefine.EEditFlag) As DataObjectV613.Device.Common.CEnumDefine.EEditFlag
        Dim objReturn As DataObjectV613.Device.Common.CEnumDefine.EEditFlag
        ' Example: V421 EEditFlag.Deleted returns V613 EEditFlag.Deleted. A value that matches
        ' none of the seven cases falls through to objReturn, which is never assigned and so holds
        ' the V613 enum's zero value.
        Select Case objEditFlag
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select


        Return objReturn

    End Function
End Class
End Namespace
