' Shared helpers for V67-to-V63 conversion. One translates edit flags name for name between the
' two versions' enums. The other turns a print function-limit setting into its V63 value according
' to an application option.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Namespace V67toV63.Common
    Public Class CCommon

        'editFlagの処理(V67 to V63)
        Public Shared Function GetEditFlag(objEditFlag As DataObjectV67.Device.Common.CEnumDefine.EEditFlag) As DataObjectV63.Device.Common.CEnumDefine.EEditFlag

            ' Each of the seven V67 flags listed maps to the V63 flag of the same name.
            Select Case objEditFlag
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

        '機能制限呼び出し時のコンバート
        '起動はアプリオプションの一括設定変換値 Bulk_Function_ConvertTrue_isColor が Trueの場合  "All"にコンバートしてV67として返す
        'Bulk_Function_ConvertTrue_isColor ＝「True」をグレー印刷としない
        Public Shared Function ConvertFunctionLimitV67toV63forPrint(source As String, oAppOption As AppOption.CAppOption) As String
            ''機能制限(Print)違う場合の場合に、AppOption値の読み込みを行う。
            If "Off".Equals(source) Then
                Return "Off"
            Else
                ' Every value other than the exact, case-sensitive "Off" arrives here, including
                ' Nothing, since "Off".Equals(Nothing) is False. For example, "Color" becomes
                ' "All" when BulkFunctionConvertTrueIsColor is True and "BlackOnly" when it is
                ' False.
                If oAppOption.BulkFunctionConvertTrueIsColor Then
                    Return "All"
                Else
                    Return "BlackOnly"
                End If
            End If
        End Function


    End Class
End Namespace
