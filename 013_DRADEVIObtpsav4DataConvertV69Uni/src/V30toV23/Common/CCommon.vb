Namespace V30toV23.Common
    Public Class CCommon

        ''' <summary>
        ''' Flags are mapped by member name, not by numeric value, so the two enums may number their
        ''' members differently.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag
            ' An unlisted value falls out of the Select, and the function returns zero without
            ' error. Add a Case whenever a flag is added to V30.
            Select Case objEditFlag
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.通常処理
                    Return v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.通常処理
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.実行依頼
                    Return v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.実行依頼
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.キャンセル
                    Return v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.キャンセル
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.操作登録_設定1
                    Return v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.操作登録_設定1
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.操作登録_設定2
                    Return v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.操作登録_設定2
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.操作登録_設定3
                    Return v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.操作登録_設定3
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.操作登録_削除
                    Return v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.操作登録_削除
            End Select
        End Function

    End Class
End Namespace
