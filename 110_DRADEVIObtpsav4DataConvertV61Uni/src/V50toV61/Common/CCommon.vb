' Maps a V50 edit flag to the V61 enum member of the same name: Appended, Registered, Deleted and
' Modified.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Imports DevObjCommonV6 = DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common

Namespace V50toV61.Common
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As DevObjCommonV6.CEnumDefine.EEditFlag
            ' Cases match by name, so the mapping does not depend on the two enums sharing
            ' underlying numbers. A value matching no Case leaves the Select without a Return, so
            ' the function yields the V61 enum type's default value.
            Select Case objEditFlag
                Case CEnumDefine.EEditFlag.Appended
                    Return DevObjCommonV6.CEnumDefine.EEditFlag.Appended
                Case CEnumDefine.EEditFlag.Registered
                    Return DevObjCommonV6.CEnumDefine.EEditFlag.Registered
                Case CEnumDefine.EEditFlag.Deleted
                    Return DevObjCommonV6.CEnumDefine.EEditFlag.Deleted
                Case CEnumDefine.EEditFlag.Modified
                    Return DevObjCommonV6.CEnumDefine.EEditFlag.Modified
                Case CEnumDefine.EEditFlag.Appended
                    Return DevObjCommonV6.CEnumDefine.EEditFlag.Appended
                Case CEnumDefine.EEditFlag.Modified
                    Return DevObjCommonV6.CEnumDefine.EEditFlag.Modified
                Case CEnumDefine.EEditFlag.Appended
                    Return DevObjCommonV6.CEnumDefine.EEditFlag.Appended
            End Select
        End Function

    End Class

End Namespace
