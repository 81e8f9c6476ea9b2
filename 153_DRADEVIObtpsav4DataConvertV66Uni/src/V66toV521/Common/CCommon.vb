' Holds shared helpers used across the V66-to-V521 conversion. One maps the edit-state enum
' between the two object models, and the other turns a V66 print function-limit string into its
' V521 form.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device

Namespace V66toV521.Common
    ''' <summary>
    '''     共通変換書式を定める静的クラス
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' V66の編集フラグをV521の型に変換するメソッド
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag) As DataObjectV521.Device.Common.CEnumDefine.EEditFlag
            ' Each known V66 flag maps to the V521 member of the same name. Any other value falls
            ' to Case Else, which returns the V521 enum's zero value.
            Select Case objEditFlag
                Case v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnError
                Case v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Case Else
                    Return New DataObjectV521.Device.Common.CEnumDefine.EEditFlag
            End Select
        End Function

        ''' <summary>
        ''' V66からV521への変換　提携プリント機能用
        ''' </summary>
        Public Shared Function ConvertFunctionLimitV66toV521forPrint(ByVal source As String, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String


            ' Only the exact string "Off" passes through unchanged. Every other value, Nothing
            ' included, becomes "All" when BulkFunctionConvertTrueIsColor is set and "BlackOnly"
            ' otherwise; for example, "On" with that option False gives "BlackOnly". oAppOption is
            ' read only in that branch.
            Select Case source
                Case "Off"
                    Return "Off"
                Case Else
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        Return "All"
                    Else
                        Return "BlackOnly"
                    End If
            End Select
        End Function

    End Class
End Namespace
