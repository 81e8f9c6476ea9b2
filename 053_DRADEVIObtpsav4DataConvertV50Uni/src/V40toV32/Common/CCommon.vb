' Translates a V40 edit flag into the V32 edit flag of the same name, so that converted device
' records keep their edit state.
Imports CV30 = DRADEVIO.bt.psa.v3.DataObjectV32

Namespace V40toV32.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag) As CV30.Device.Common.CEnumDefine.EEditFlag

            ' Flags are matched by member name, not by numeric value, so the two enums may number
            ' their members differently. For example, V40 Deleted falls into the third case and
            ' returns V32 Deleted.
            Select Case objEditFlag
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return CV30.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return CV30.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return CV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return CV30.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return CV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return CV30.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    ' A V40 value not listed here drops out of the Select, and the function then
                    ' returns the V32 enum's default value, zero, rather than raising an error.
                    Return CV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function
     End Class


End Namespace
