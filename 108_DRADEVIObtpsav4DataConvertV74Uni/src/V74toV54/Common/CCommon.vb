' Holds shared value conversions between V74 and V54. GetEditFlag maps the edit-state enum one
' member at a time. ConvertFunctionLimitV74toV54forPrint turns a print function limit string into
' its V54 value. That value depends only on whether the source is "Off" and on whether the
' application options mark the device as color.
Imports DRADEVIO.bt.psa.v4
Namespace V74toV54.Common
    Public Class CCommon

        ''' <summary>
        ''' Each of the seven listed V74 members returns the V54 member of the same name. Any other
        ''' value falls through the Select and returns the never-assigned local, which holds the
        ''' enum's default zero value.
        ''' </summary>
        Public Shared Function GetEditFlag _
        (ByVal objEditFlag As DataObjectV74.Device.Common.CEnumDefine.EEditFlag) _
        As DataObjectV54.Device.Common.CEnumDefine.EEditFlag

            Dim EditFlag As DataObjectV54.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            Return EditFlag

        End Function

        ''' <summary>
        ''' 有料機能制限値(印刷)の変換
        ''' </summary>
        ''' <param name="source">変換元の値</param>
        ''' <param name="oAppOption">AppOption</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertFunctionLimitV74toV54forPrint _
        (ByVal source As String, _
         ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
        As String

            '印刷可否
            If ("Off").Equals(source) = True Then

                ' String.Equals is case-sensitive, and a Nothing source does not equal "Off". So
                ' only the exact text "Off" is kept as "Off"; Nothing and any other text go to the
                ' Else branch.
                ConvertFunctionLimitV74toV54forPrint = "Off"
            Else

                ' Past the "Off" check, the source value is not examined. On a color device both
                ' "All" and "BlackOnly" become "All"; otherwise both become "BlackOnly".
                ' oAppOption must be non-null. The result is returned through the function-name
                ' variable, not a Return statement.
                If (oAppOption.BulkFunctionConvertTrueIsColor = True) Then
                    'カラー複合機
                    '-------------------------------------------------------------------------------------------------------------------
                    'カラー無効設定ありの場合  → Black Only : 'All
                    'カラーの無効の設定なしの場合→ Ｆｕｌｌ  : 'BlackOnly
                    '-------------------------------------------------------------------------------------------------------------------
                    ConvertFunctionLimitV74toV54forPrint = "All"

                Else
                    'モノクロ複合機
                    '-------------------------------------------------------------------------------------------------------------------
                    'カラー無効設定ありの場合  → Black Only : 'BlackOnly'     Off: ''Off'
                    'カラーの無効の設定なしの場合→ Ｆｕｌｌ  : 'All'          On： ''BlackOnly'
                    '-------------------------------------------------------------------------------------------------------------------
                    ConvertFunctionLimitV74toV54forPrint = "BlackOnly"

                    ';appOptionに無効に対しての判定が無く、Onでカラー無効に対する設定をしていないので判定をしない。判定をしても混乱させるだけ。
                End If
            End If

        End Function

    End Class

End Namespace
