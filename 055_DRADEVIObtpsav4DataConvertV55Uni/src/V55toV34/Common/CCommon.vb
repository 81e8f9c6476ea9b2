' Maps a V55 edit flag onto the V34 flag of the same name, one Case per value. The unqualified
' CEnumDefine on the Return lines is the V34 enum, matching the return type. A value not listed
' falls out of the Select without a Return, so the function yields the V34 enum's zero value.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common

Namespace V55toV34.Common
Public Class CCommon

    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV55.Device.Common.CEnumDefine.EEditFlag) As DataObjectV34.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                Return CEnumDefine.EEditFlag.Modified
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended
                Return CEnumDefine.EEditFlag.Appended
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return CEnumDefine.EEditFlag.Deleted
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
                Return CEnumDefine.EEditFlag.Registered
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnError
                Return CEnumDefine.EEditFlag.OnError
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function
End Class
End Namespace
