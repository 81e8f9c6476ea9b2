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
                ' Flags are mapped by member name, not by numeric value, so the two enums may
                ' number their members differently. A value not listed here falls out of the
                ' Select, and the function then returns the default (zero) value of the V32 enum.
                Case CEnumDefine.EEditFlag.None
                    Return V32.Device.Common.CEnumDefine.EEditFlag.NONE
                Case CEnumDefine.EEditFlag.Add
                    Return V32.Device.Common.CEnumDefine.EEditFlag.ADD
                Case CEnumDefine.EEditFlag.Edit
                    Return V32.Device.Common.CEnumDefine.EEditFlag.EDIT
                Case CEnumDefine.EEditFlag.Program
                    Return V32.Device.Common.CEnumDefine.EEditFlag.PROGRAM
                Case CEnumDefine.EEditFlag.Group
                    Return V32.Device.Common.CEnumDefine.EEditFlag.GROUP
                Case CEnumDefine.EEditFlag.UserComment
                    Return V32.Device.Common.CEnumDefine.EEditFlag.USERCOMMENT
                Case CEnumDefine.EEditFlag.ExternalTransmission
                    Return V32.Device.Common.CEnumDefine.EEditFlag.EXTERNALTRANSMISSION
            End Select
            '[Chg] 2010/02/25 ⑦該当機能以外は、元ロジックその他の処理(既存コードの処理)は変更しない

        End Function

    End Class

End Namespace
