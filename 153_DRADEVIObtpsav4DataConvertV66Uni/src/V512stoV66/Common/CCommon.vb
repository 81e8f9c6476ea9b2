Namespace V512stoV66.Common
    ''' <summary>
    ''' Shared helpers for this conversion.
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' 【編集フラグ変換】
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV512s.Device.Common.CEnumDefine.EEditFlag) As DataObjectV66.Device.Common.CEnumDefine.EEditFlag
            ' Maps each older edit flag to the newer flag of the same name. A value not listed
            ' here falls out of the Select, and the function then returns the default value of the
            ' newer enum.
            Select Case objEditFlag
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Add : Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Add         ' 追加
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Normal : Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Normal       ' 通常
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Delete : Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Delete       ' 削除
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Log : Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Log             ' ログ
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Reuse : Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Reuse         ' 【改造】追加 2011.09.11
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Log_History : Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Log_History ' 【改造】追加 2011.09.11
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Log_List : Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Log_List     ' 【改造】追加 2011.09.11
            End Select
        End Function

    End Class
End Namespace
