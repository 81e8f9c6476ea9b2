' Maps the V4.1 edit-state enumeration to the V6.1 one member by member, by name, so the mapping
' does not depend on the two enums sharing numeric values.
Imports SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports DestCommon = DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common

Namespace V41toV611.Common
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As SrcCommon.CEnumDefine.EEditFlag) As DestCommon.CEnumDefine.EEditFlag

            ' A value outside the seven listed cases falls out of the Select with no Return, so
            ' the function yields the default value 0 of the V6.1 enum type.
            Select Case objEditFlag
                Case SrcCommon.CEnumDefine.EEditFlag.Modified
                    Return DestCommon.CEnumDefine.EEditFlag.Modified
                Case SrcCommon.CEnumDefine.EEditFlag.Appended
                    Return DestCommon.CEnumDefine.EEditFlag.Appended
                Case SrcCommon.CEnumDefine.EEditFlag.Deleted
                    Return DestCommon.CEnumDefine.EEditFlag.Deleted
                Case SrcCommon.CEnumDefine.EEditFlag.Registered
                    Return DestCommon.CEnumDefine.EEditFlag.Registered
                Case SrcCommon.CEnumDefine.EEditFlag.NotRegistered
                    Return DestCommon.CEnumDefine.EEditFlag.NotRegistered
                Case SrcCommon.CEnumDefine.EEditFlag.OnError
                    Return DestCommon.CEnumDefine.EEditFlag.OnError
                Case SrcCommon.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DestCommon.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

    End Class
End Namespace
