' Holds small shared mapping helpers for the V66 to V51 conversion. One translates edit-state enum
' values member by member. The other chooses a V51 print function limit string from a V66 string
' and an application option.
Namespace V66toV51.Common
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV66.Device.Common.CEnumDefine.EEditFlag _
                                           ) As DataObjectV51.Device.Common.CEnumDefine.EEditFlag
            ' Each listed V66 member maps to the V51 member of the same name. Any other value
            ' falls through to Return Nothing, which for an enum result gives the enum's default
            ' value.
            Select Case objEditFlag
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            Return Nothing
        End Function

        ''' <summary>
        ''' ファンクション制限に"BlackOnly"があった場合には、Trueがカラー付のデバイスであれば"All"に、それ以外は"BlackOnly"にコンバートする
        ''' あまりに汎用性がないかもしれない
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        ''' <remarks>返還元が5の場合でかつTrueに制限がある場合の特殊ロジック</remarks>
        Public Shared Function ConvertFunctionLimitV66toV51forPrint(ByVal source As String _
                                       , ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String

            ' "Off" is the only value returned as is. The comparison is exact, so "off" or Nothing
            ' goes on to the checks below.
            If "Off".Equals(source) Then Return "Off"

            'Bulkの一括データ変換処理でTrueA3カラー対応機の設定があればここに来る。Falseの場合は指定がされている設定となる
            If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                Return "All"
            End If

            'それ以外はBlackOnlyで返還
            Return "BlackOnly"

        End Function

    End Class

End Namespace
