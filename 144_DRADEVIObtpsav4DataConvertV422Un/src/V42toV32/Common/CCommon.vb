' Maps the V42 edit-flag enumeration to the V32 one member by member, with no delegation and no
' state. Each V42 member listed in the Select Case picks the V32 member of the same name. The
' mapping therefore stays right even if the two enums number their members differently.
Imports DRADEVIO.bt.psa.v3

Namespace V42toV32.Common
    Public Class CCommon

        ''' <summary>
        ''' 列挙定数をV3列挙定数に変換する
        ''' </summary>
        ''' <param name="objEditFlag">変換対象</param>
        ''' <returns>変換結果</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV42.Device.Common.CEnumDefine.EEditFlag) As DataObjectV32.Device.Common.CEnumDefine.EEditFlag

            ' Keeps its default, the enum's zero value, when the input matches no Case. A V42 flag
            ' with no listed counterpart therefore comes back as that default and raises no error.
            Dim objResult As DataObjectV32.Device.Common.CEnumDefine.EEditFlag

            '--------------------------------------------------
            'データの変換
            '--------------------------------------------------
            Select Case objEditFlag
                ' Each Case compares against a named V42 member and assigns the same-named V32
                ' member. For example, V42 Deleted gives V32 Deleted whatever numbers lie behind
                ' them.
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                    objResult = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
                    objResult = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
                    objResult = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                    objResult = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    objResult = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnError
                    objResult = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnError
                ' When adding a member to the V42 enum, add a Case here too. Otherwise it silently
                ' maps to the zero-valued default.
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    objResult = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            '-------------------------------------------------------------------
            '結果を返す
            '-------------------------------------------------------------------
            Return objResult

        End Function

    End Class
End Namespace
