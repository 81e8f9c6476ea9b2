' Translates a V422 edit-flag enum value into the V32 edit-flag enum member of the same name, one
' case for each of the seven flags handled.
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common
Imports V32 = DRADEVIO.bt.psa.v3.DataObjectV32

Namespace V422toV32.Common

    ''' <summary>
    ''' 共通部分コンバータ
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' 編集フラグ区分取得
        ''' </summary>
        ''' <param name="objEditFlag">編集フラグ区分</param>
        ''' <returns>編集フラグ区分</returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV422.Device.Common.CEnumDefine.EEditFlag) As V32.Device.Common.CEnumDefine.EEditFlag

            '[Chg] 2010/02/25 ⑦該当機能以外は、元ロジックその他の処理(既存コードの処理)は変更しない
            '4-------------------------------------;
            Select Case objEditFlag
                ' Values are matched by member name rather than by casting the number, so the
                ' result does not depend on how either enum numbers its members. For example, V422
                ' Deleted always becomes V32 Deleted.
                Case CEnumDefine.EEditFlag.Modified
                    Return V32.Device.Common.CEnumDefine.EEditFlag.Modified
                Case CEnumDefine.EEditFlag.Appended
                    Return V32.Device.Common.CEnumDefine.EEditFlag.Appended
                Case CEnumDefine.EEditFlag.Deleted
                    Return V32.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case CEnumDefine.EEditFlag.Registered
                    Return V32.Device.Common.CEnumDefine.EEditFlag.Registered
                Case CEnumDefine.EEditFlag.NotRegistered
                    Return V32.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case CEnumDefine.EEditFlag.OnError
                    Return V32.Device.Common.CEnumDefine.EEditFlag.OnError
                ' A value that matches none of these cases leaves the Select without a Return. The
                ' function then yields the default of its enum return type, which is the V32
                ' enum's zero value.
                Case CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return V32.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            '[Chg] 2010/02/25 ⑦該当機能以外は、元ロジックその他の処理(既存コードの処理)は変更しない

        End Function

    End Class

End Namespace
