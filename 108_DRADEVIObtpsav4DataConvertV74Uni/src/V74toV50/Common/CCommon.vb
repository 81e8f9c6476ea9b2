' Holds shared V74 to V50 value mappings for the edit flag enumeration and for the print function
' limit string.
Namespace V74toV50.Common

    Public Class CCommon
        ''' <summary>
        ''' 更新フラグをV50に変換
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV74.Device.Common.CEnumDefine.EEditFlag) As DataObjectV50.Device.Common.CEnumDefine.EEditFlag

            ' Each of the seven known V74 flags maps to the V50 member of the same name. Any other
            ' value falls through to the end and returns this unassigned local, which holds the
            ' V50 enumeration's zero value.
            Dim enumEditFlagV50 As DataObjectV50.Device.Common.CEnumDefine.EEditFlag

            ' 更新フラグの設定
            Select Case objEditFlag
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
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
            ' The match is exact and case sensitive. A Nothing source is not an error: it simply
            ' does not match, so only the string Off keeps printing off.
            If "Off".Equals(source) Then
                Return "Off"
            Else
                ' Any value other than Off means printing is allowed, and the app option picks the
                ' V50 level. For example, On gives All when BulkFunctionConvertTrueIsColor is set
                ' and BlackOnly when it is cleared.
                If oAppOption.BulkFunctionConvertTrueIsColor Then
                    Return "All"
                Else
                    Return "BlackOnly"
                End If
            End If
        End Function

    End Class

End Namespace
