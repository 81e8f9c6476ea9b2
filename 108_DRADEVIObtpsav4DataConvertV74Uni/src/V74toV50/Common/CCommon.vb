Namespace V74toV50.Common

    ''' <summary>
    ''' Shared helpers that map V74 values to their V50 counterparts.
    ''' </summary>
    Public Class CCommon
        ''' <summary>
        ''' 更新フラグをV50に変換
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV74.Device.Common.CEnumDefine.EEditFlag) As DataObjectV50.Device.Common.CEnumDefine.EEditFlag

            ' A flag not listed below leaves this at the enum's zero value, and that value is
            ' returned.
            Dim enumEditFlagV50 As DataObjectV50.Device.Common.CEnumDefine.EEditFlag

            ' 更新フラグの設定
            Select Case objEditFlag
                ' 変更
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modify
                    enumEditFlagV50 = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modify
                    ' 新規
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NewRegist
                    enumEditFlagV50 = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NewRegist
                    ' 削除
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Delete
                    enumEditFlagV50 = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Delete
                ' 新規(HDがない場合)
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NewRegistWithoutHD
                    enumEditFlagV50 = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NewRegistWithoutHD
                ' OnlyでもGetでもSetされないもの
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotEdit
                    enumEditFlagV50 = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NotEdit
                ' 変更(HDがない場合)
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.ModifyWithoutHD
                    enumEditFlagV50 = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.ModifyWithoutHD
                ' 削除(HDがない場合)
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.DeleteWithoutHD
                    enumEditFlagV50 = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.DeleteWithoutHD

            End Select

            Return enumEditFlagV50

        End Function

        ''' <summary>
        ''' ColorMode値 V74からV50への変換
        ''' </summary>
        ''' <param name="source">変換前の文字列</param>
        ''' <returns>変換後の文字列</returns>
        ''' <remarks>
        ''' 変換前一致条件：なし
        ''' 変換後一致条件：なし
        ''' </remarks>
        Public Shared Function ConvertFunctionLimitV74toV50forPrint(ByVal source As String, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
            ' Only the exact, case-sensitive "Off" is kept. Any other value, Nothing included,
            ' becomes "All" when BulkFunctionConvertTrueIsColor is set and "BlackOnly" otherwise;
            ' for example, "On" gives "BlackOnly" when the option is False. The option is read
            ' only for input other than "Off".
            If "Off".Equals(source) Then
                Return "Off"
            Else
                If oAppOption.BulkFunctionConvertTrueIsColor Then
                    Return "All"
                Else
                    Return "BlackOnly"
                End If
            End If
        End Function

    End Class

End Namespace
