' Holds shared value mappings for converting V61 settings to V54. One method translates edit-state
' enum members. The other collapses a V61 print function limit into a V54 string, choosing the
' result from an application option.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V61toV54.Common

    Public Class CCommon

        ''' <summary>
        ''' Maps Appended, Modified and Registered to the V54 member of the same name. Any value
        ''' that is not listed reaches End Function without a Return, so it yields the default value
        ''' of the V54 enum type.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV61.Device.Common.CEnumDefine.EEditFlag) As DataObjectV54.Device.Common.CEnumDefine.EEditFlag

            '暫定対応(V5.4の該当Enum_EditFlag値が、V5.4に準拠しない)
            Select Case objEditFlag
                Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' FunctionLimitをV5.4に準拠した値に変換する
        ''' </summary>
        ''' <returns>V5.4に準拠した値</returns>
        ''' <remarks></remarks>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertFunctionLimitV61toV54forPrint(ByVal source As String, _
                                                                 ByVal oAppOption As CAppOption) As String

            ' Offの場合はそのまま返却
            If "Off".Equals(source) Then
                ' The comparison is ordinal and case-sensitive, so only the exact string "Off" is
                ' passed through. "off", any other text and Nothing all take the Else branch.
                Return "Off"
            Else
                '下記の条件で変換してV5.4への一括変換を行う
                If oAppOption.BulkFunctionConvertTrueIsColor Then
                    ' Every value other than "Off" becomes "All" when the option treats true as
                    ' color, and "BlackOnly" otherwise. For example, "On" with
                    ' BulkFunctionConvertTrueIsColor False returns "BlackOnly". oAppOption is only
                    ' read on this branch, so it must be non-null here.
                    Return "All"
                Else
                    Return "BlackOnly"
                End If
            End If
        End Function
    End Class
End Namespace
