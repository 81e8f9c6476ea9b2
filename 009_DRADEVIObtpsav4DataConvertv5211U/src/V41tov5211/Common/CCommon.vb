Namespace V41tov5211.Common

    ''' <summary>
    ''' デバイス情報関連項目で横断的に使う値の共通変換を行うクラス
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        '''  編集状態を変換
        ''' </summary>
        ''' <param name="objEditFlag">[in]編集状態</param>
        ''' <returns>編集状態</returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV41.Device.Common.CEnumDefine.EEditFlag) As DataObjectV5211.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.ADD
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.ADD
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.DELETE
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.DELETE
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.EDIT
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.EDIT
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.ENABLE
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.ENABLE
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.No
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.No
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.None
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.None
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Yes
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Yes
            End Select

        End Function


    End Class

End Namespace
