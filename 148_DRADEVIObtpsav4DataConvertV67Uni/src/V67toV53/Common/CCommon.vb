' Shared helpers for the V67-to-V53 converters: a print function-limit value mapping driven by the
' app option, and a one-to-one edit-flag mapping used by the program key and track converters.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V67toV53.Common
    Public Class CCommon

        ' ##### 「無効」を除く機能制限値について値が I/F で異なる場合、変換する
        Public Shared Function ConvertFunctionLimitV67toV53forPrint(ByVal source As String, ByVal oAppOption As CAppOption) As String
            ' Only "Off" passes through. Any other value, including Nothing or an unknown string,
            ' is replaced according to the app option alone, so the source's own non-Off value is
            ' discarded. For example, a source of "BlackOnly" with BulkFunctionConvertTrueIsColor
            ' set returns "All".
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

        ''' <summary>
        ''' Maps by the numeric value of the V67 flag rather than by name, so the V67 numbering must
        ''' match the cases here.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV67.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            ' A flag that matches none of the cases falls out of the Select with no Return, so the
            ' function yields the default value of the V53 enum, numerically 0.
            Select Case objEditFlag
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

    End Class
End Namespace
