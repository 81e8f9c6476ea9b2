' Maps the V421 edit-state flag onto the V54 flag of the same name, member by member, so
' converters can carry each record's edit state across versions.
Imports _DataObjectV421 = DRADEVIO.bt.psa.v4.DataObjectV421
Imports _DataObjectV54 = DRADEVIO.bt.psa.v4.DataObjectV54

Namespace V421toV54.Common

    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As _DataObjectV421.Device.Common.CEnumDefine.EEditFlag) As _DataObjectV54.Device.Common.CEnumDefine.EEditFlag

            ' Each of the seven listed members maps to its same-named counterpart; any other value
            ' leaves the Select without a Return, so the function yields the V54 enum's default
            ' value, zero.
            Select Case objEditFlag
                Case _DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return _DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified
                Case _DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return _DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended
                Case _DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return _DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case _DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return _DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered
                Case _DataObjectV421.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return _DataObjectV54.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case _DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return _DataObjectV54.Device.Common.CEnumDefine.EEditFlag.OnError
                Case _DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return _DataObjectV54.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

    End Class

End Namespace
