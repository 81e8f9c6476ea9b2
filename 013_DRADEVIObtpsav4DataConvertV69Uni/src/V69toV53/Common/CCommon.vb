' Holds shared value mappings used across the V69-to-V53 conversion: a print function-limit value
' chosen by an application option, and an edit-flag translation between the two enumerations.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V69toV53.Common
    Public Class CCommon

        ' ##### 「無効」を除く機能制限値について値が I/F で異なる場合、変換する
        Public Shared Function ConvertFunctionLimitV69toV53forPrint(ByVal source As String, ByVal oAppOption As CAppOption) As String
            ' The comparison starts from the literal, so a Nothing source does not throw. Any
            ' value other than exactly "Off" (case-sensitive) is replaced, not copied; for example
            ' "BlackOnly" with BulkFunctionConvertTrueIsColor set comes out as "All".
            If "Off".Equals(source) Then
                Return "Off"
            ElseIf oAppOption.BulkFunctionConvertTrueIsColor Then
                ' ユーザー作成
                Return "All" ' V34 All = V1.0 Color
            Else
                ' シナリオ作成
                Return "BlackOnly" ' V34 BlackOnly = V1.0 BW
            End If
        End Function

        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV69.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            ' Source values 0, 1 and 2 all become Deleted, and 3 to 6 all become Appended. Any
            ' other value matches no case, so the function returns the V53 enum's default value.
            Select Case objEditFlag
                Case 1
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case 0
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case 2
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case 3
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case 4
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case 5
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case 6
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select
        End Function

    End Class
End Namespace
