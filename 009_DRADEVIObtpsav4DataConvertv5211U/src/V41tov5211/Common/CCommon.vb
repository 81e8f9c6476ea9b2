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
            ' Each of the seven handled members is matched by name rather than by numeric value,
            ' so the conversion still holds if the two enums number their members differently; any
            ' other input falls through the Select and the function returns the target enum's
            ' default value, zero.
            Select Case objEditFlag
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnError
                ' The duplicate-error state is converted as its own member rather than merged into
                ' the general error state.
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function


    End Class

End Namespace
